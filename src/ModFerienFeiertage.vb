Imports System.Globalization

''' <summary>
''' Feiertage und Schulferien für Deutschland, Österreich und die Schweiz. Die Daten stehen als
''' Textzeilen (Felder durch ";" getrennt, "#" leitet einen Kommentar ein) in den Ressourcen
''' Feiertage und Ferien_DE, Ferien_AT, Ferien_CH.
''' </summary>
Public Module ModFerienFeiertage
    Public CurrCountry As String = "DE"
    Public CurrCountryName As String = ""
    Public CurrBLKT As String = ""
    Public CurrBLKTName As String = ""
    Public CurrYear As Integer = Now.Year
    ' Die zu markierenden Feiertage, jeder mit ";" abgeschlossen, z.B. "Neujahr;Karfreitag;".
    Public strInclFTs As String = ""

    ' "Kürzel;Name" jeder Region; das Kürzel benennt auch die Flagge "<Land>_<Kürzel>".
    Public arrBLKuerzelDE() As String = {"BW;Baden-Württemberg", "BY;Bayern", "BE;Berlin", "BB;Brandenburg",
        "HB;Bremen", "HH;Hamburg", "HE;Hessen", "MV;Mecklenburg-Vorpommern", "NI;Niedersachsen",
        "NW;Nordrhein-Westfalen", "RP;Rheinland-Pfalz", "SL;Saarland", "SN;Sachsen", "ST;Sachsen-Anhalt",
        "SH;Schleswig-Holstein", "TH;Thüringen"}
    Public arrBLKuerzelAT() As String = {"BL;Burgenland", "KT;Kärnten", "NÖ;Niederösterreich", "OÖ;Oberösterreich",
        "SB;Salzburg", "SM;Steiermark", "TR;Tirol", "VB;Vorarlberg", "WN;Wien"}
    Public arrKTKuerzelCH() As String = {"AG;Aargau", "AR;Appenzell Ausserrhoden", "AI;Appenzell Innerrhoden",
        "BL;Basel-Landschaft", "BS;Basel-Stadt", "BE;Bern", "FR;Freiburg", "GE;Genf", "GL;Glarus", "GR;Graubünden",
        "JU;Jura", "FL;Liechtenstein", "LU;Luzern", "NE;Neuenburg", "NW;Nidwalden", "OW;Obwalden", "SH;Schaffhausen",
        "SZ;Schwyz", "SO;Solothurn", "SG;St. Gallen", "TI;Tessin", "TG;Thurgau", "UR;Uri", "VD;Waadt", "VS;Wallis",
        "ZG;Zug", "ZH;Zürich"}

    ' Die Jahre, für die Ferien_DE, Ferien_AT und Ferien_CH Schulferien enthalten.
    Public Const MinJahrFerien As Integer = 2026
    Public Const MaxJahrFerien As Integer = 2027

    Public Structure tFerien
        Dim Region As String
        Dim Name As String
        Dim Von As Date
        Dim Bis As Date
    End Structure

    ' Die Schulferien aller Regionen von strFerienLand; GetFerien wählt die von CurrBLKT aus, so
    ' dass FerienLaden auch vor dem Setzen von CurrBLKT laufen darf.
    Public lstFerien As New List(Of tFerien)
    Private strFerienLand As String = ""

    ' Die Feiertage von strFTLand als {Name, Regel, Regionen} und ihre Daten in den Jahren
    ' lstFTJahre (Datum -> Namen, durch ";" getrennt, falls zwei auf einen Tag fallen).
    Private lstFTRegeln As New List(Of String())
    Private strFTLand As String = ""
    Private ReadOnly dicFTs As New Dictionary(Of Date, String)
    Private ReadOnly lstFTJahre As New List(Of Integer)

    ''' <summary>Die Datenzeilen der Ressource, in ihre Felder zerlegt.</summary>
    Private Function ResZeilen(strName As String) As List(Of String())
        Dim lstZeilen As New List(Of String())
        For Each strZeile In Split(My.Resources.ResourceManager.GetString(strName) & "", vbLf)
            strZeile = Trim(Replace(strZeile, vbCr, ""))
            If strZeile <> "" And Not strZeile.StartsWith("#") Then lstZeilen.Add(Split(strZeile, ";"))
        Next
        Return lstZeilen
    End Function

    ''' <summary>Die Regionen des Landes ("Kürzel;Name").</summary>
    Public Function Regionen(strCountry As String) As String()
        Select Case strCountry
            Case "AT" : Return arrBLKuerzelAT
            Case "CH" : Return arrKTKuerzelCH
            Case Else : Return arrBLKuerzelDE
        End Select
    End Function

    ''' <summary>Das Kürzel der Region mit diesem Namen, "" wenn es sie nicht gibt.</summary>
    Public Function BLKTKuerzel(strCountry As String, strName As String) As String
        For Each strBLKT In Regionen(strCountry)
            If Split(strBLKT, ";")(1) = strName Then Return Split(strBLKT, ";")(0)
        Next
        Return ""
    End Function

    ''' <summary>Die Feiertage von CurrCountry, die in der Region gelten, durch ";" getrennt.</summary>
    Public Function GetInclFTs(strBLKT As String) As String
        If strFTLand <> CurrCountry Then FeiertageLaden(CurrCountry, CurrYear, False)
        Return Join(lstFTRegeln.Where(Function(a) a(2) = "" OrElse Split(a(2), ",").Contains(strBLKT)).Select(Function(a) a(0)).ToArray(), ";")
    End Function

    ''' <summary>Lädt die Schulferien aller Regionen des Landes aus der Ressource Ferien_&lt;Land&gt;.</summary>
    Public Sub FerienLaden(strCountry As String)
        lstFerien.Clear()
        For Each arrF In ResZeilen("Ferien_" & strCountry)
            lstFerien.Add(New tFerien With {.Region = arrF(0), .Name = arrF(1), .Von = Datum(arrF(2)), .Bis = Datum(arrF(3))})
        Next
        strFerienLand = strCountry
    End Sub

    Private Function Datum(strDatum As String) As Date
        Return Date.ParseExact(strDatum, "dd.MM.yyyy", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Lädt die Feiertage des Landes aus der Ressource Feiertage und berechnet ihre Daten im Jahr.
    ''' blnAdd False beginnt neu; True fügt das Jahr den schon geladenen hinzu (ein anderes Land
    ''' beginnt immer neu).
    ''' </summary>
    Public Sub FeiertageLaden(strCountry As String, intYear As Integer, blnAdd As Boolean)
        Dim dtFT As Date

        If Not blnAdd Or strCountry <> strFTLand Then
            lstFTRegeln = ResZeilen("Feiertage").Where(Function(a) a(0) = strCountry).Select(Function(a) New String() {a(1), a(2), a(3)}).ToList()
            strFTLand = strCountry
            dicFTs.Clear()
            lstFTJahre.Clear()
        End If
        If lstFTJahre.Contains(intYear) Then Exit Sub
        lstFTJahre.Add(intYear)

        For Each arrFT In lstFTRegeln
            dtFT = FTDatum(arrFT(1), intYear)
            dicFTs(dtFT) = If(dicFTs.ContainsKey(dtFT), dicFTs(dtFT) & ";", "") & arrFT(0)
        Next
    End Sub

    ''' <summary>
    ''' Das Datum einer Feiertagsregel im Jahr: "TT.MM" fest, "O+n"/"O-n" Tage ab Ostersonntag,
    ''' "TT.MM+Wn" der erste Wochentag n (1 = Montag ... 7 = Sonntag) ab TT.MM.
    ''' </summary>
    Private Function FTDatum(strRegel As String, intYear As Integer) As Date
        Dim dtFT As Date

        If strRegel.StartsWith("O") Then Return Ostersonntag(intYear).AddDays(CInt(Mid(strRegel, 2)))

        dtFT = New Date(intYear, CInt(Mid(strRegel, 4, 2)), CInt(Left(strRegel, 2)))
        If strRegel.Length > 5 Then
            ' DayOfWeek zählt ab Sonntag = 0, daher wird 7 zu 0.
            Do Until dtFT.DayOfWeek = CInt(Right(strRegel, 1)) Mod 7
                dtFT = dtFT.AddDays(1)
            Loop
        End If
        Return dtFT
    End Function

    ''' <summary>Ostersonntag im gregorianischen Kalender (Gaußsche Osterformel, Form nach Meeus).</summary>
    Private Function Ostersonntag(intYear As Integer) As Date
        Dim a = intYear Mod 19, b = intYear \ 100, c = intYear Mod 100
        Dim h = (19 * a + b - b \ 4 - (b - (b + 8) \ 25 + 1) \ 3 + 15) Mod 30
        Dim l = (32 + 2 * (b Mod 4) + 2 * (c \ 4) - h - c Mod 4) Mod 7
        Dim m = (a + 11 * h + 22 * l) \ 451
        Return New Date(intYear, (h + l - 7 * m + 114) \ 31, (h + l - 7 * m + 114) Mod 31 + 1)
    End Function

    ''' <summary>
    ''' Ein Dialog mit einem Kästchen je Feiertag von CurrCountry (mit seinem Datum in CurrYear),
    ''' die in strInclFTs enthaltenen angehakt; OK speichert die Auswahl als "&lt;Land&gt;/InclFTs".
    ''' </summary>
    Public Sub ShowEditFeiertage()
        Dim frm As New Form
        Dim clbFTs As New CheckedListBox
        Dim btnOK As New Button
        Dim btnCancel As New Button
        Dim lstAuswahl As New List(Of String)

        If strFTLand <> CurrCountry Then FeiertageLaden(CurrCountry, CurrYear, False)

        With clbFTs
            .Location = New Point(12, 12)
            .Size = New Size(296, 380)
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            .CheckOnClick = True
            For Each arrFT In lstFTRegeln
                .Items.Add(arrFT(0) & " (" & FTDatum(arrFT(1), CurrYear).ToString("ddd dd.MM.yyyy", New CultureInfo("de-DE")) & ")", InStr(";" & strInclFTs, ";" & arrFT(0) & ";") > 0)
            Next
        End With
        With btnOK
            .Text = "OK"
            .DialogResult = DialogResult.OK
            .Location = New Point(152, 402)
            .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        End With
        With btnCancel
            .Text = "Abbrechen"
            .DialogResult = DialogResult.Cancel
            .Location = New Point(233, 402)
            .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        End With
        With frm
            .Text = "Feiertage bearbeiten: " & CurrCountryName
            .ClientSize = New Size(320, 437)
            .Controls.AddRange({clbFTs, btnOK, btnCancel})
            .AcceptButton = btnOK
            .CancelButton = btnCancel
            .MinimizeBox = False
            .MaximizeBox = False
            .ShowInTaskbar = False
            .StartPosition = FormStartPosition.CenterParent

            If .ShowDialog() = DialogResult.OK Then
                For Each i As Integer In clbFTs.CheckedIndices
                    lstAuswahl.Add(lstFTRegeln(i)(0))
                Next
                SaveSetting("DranoNia", "OlMonatsKal", CurrCountry & "/InclFTs", String.Join(";", lstAuswahl))
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>Name of the public holiday on that date if it is in strInclFTs, else "".</summary>
    Public Function GetFeiertag(dtDate As Date) As String
        Dim strNamen As String = ""

        ' Ein Kalender kann ein anderes Jahr zeigen als CurrYear, z.B. über den Jahreswechsel.
        If strFTLand <> CurrCountry Or Not lstFTJahre.Contains(dtDate.Year) Then FeiertageLaden(CurrCountry, dtDate.Year, True)
        If Not dicFTs.TryGetValue(dtDate.Date, strNamen) Then Return ""

        Return String.Join(", ", Split(strNamen, ";").Where(Function(s) InStr(";" & strInclFTs, ";" & s & ";") > 0))
    End Function

    ''' <summary>Name of CurrBLKT's school holidays on that date, else "".</summary>
    Public Function GetFerien(dtDate As Date) As String
        If strFerienLand <> CurrCountry Then FerienLaden(CurrCountry)

        For Each objF In lstFerien
            If objF.Region = CurrBLKT And dtDate.Date >= objF.Von And dtDate.Date <= objF.Bis Then Return objF.Name
        Next
        Return ""
    End Function
End Module
