Imports System.IO

Public Module modLicense

    ''' <summary>
    ''' True, solange kein vom Lizenzserver angenommener Schlüssel vorliegt.
    ''' </summary>
    Public GratisVers As Boolean = True

    Private objLICChecker As LicenseServer.LicenseClient
    Private strLICKey As String = ""

    ''' <summary>
    ''' Liest den Schlüssel aus LICFile und lässt ihn vom Lizenzserver prüfen. Läuft im
    ''' BackgroundWorker, darf also keine Oberfläche anfassen.
    ''' </summary>
    Public Sub InitLICChecker()
        objLICChecker = New LicenseServer.LicenseClient
        strLICKey = ""
        If File.Exists(AppDataPath() & LICFile) Then strLICKey = File.ReadAllText(AppDataPath() & LICFile).Trim
        GratisVers = (strLICKey = "") OrElse Not objLICChecker.CheckKey(txtProdCodeSingle, strLICKey)
    End Sub

    Public Sub ResetLICChecker()
        objLICChecker = Nothing
    End Sub

    Public Function GetLICStateText() As String
        If strLICKey = "" Then Return "Gratisversion (kein Lizenzschlüssel)"
        Return IIf(GratisVers, "Lizenzschlüssel '" & strLICKey & "' wurde nicht angenommen", "lizenziert")
    End Function

    ''' <summary>
    ''' True, wenn ein Lizenzschlüssel vorliegt, der Lizenzserver ihn aber abgelehnt hat; das
    ''' wird gemeldet. Ohne Schlüssel läuft das Add-In als Gratisversion weiter (False).
    ''' </summary>
    Public Function CheckLicenses() As Boolean
        If objLICChecker Is Nothing Then InitLICChecker()
        If strLICKey <> "" And GratisVers Then
            MsgBoxError("Ihr Lizenzschlüssel wurde vom Lizenzserver nicht angenommen. Bitte prüfen Sie ihn unter 'Lizenz'.", "", "CheckLicenses", False)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Zeigt den Lizenzstatus und nimmt einen Schlüssel an, der in LICFile gespeichert und geprüft
    ''' wird.
    ''' </summary>
    Public Sub ShowLICDialog(frmOwner As Form, blnUnused As Boolean)
        Dim strKey As String

        strKey = InpBoxEx("Lizenzstatus: " & GetLICStateText() & vbNewLine & vbNewLine & "Lizenzschlüssel eingeben:", txtTitel, strLICKey, eIcons.vbQuestion, "Prüfen", "", False, "", False, False).Trim
        If strKey = "" Then Exit Sub

        SaveTextFile(strKey, AppDataPath() & LICFile, Nothing)
        InitLICChecker()
        If GratisVers Then
            MsgBoxError("Der Lizenzschlüssel wurde vom Lizenzserver nicht angenommen.", "", "ShowLICDialog", False)
        Else
            MsgBoxInfo("Vielen Dank, der Lizenzschlüssel wurde angenommen.", "", 0, frmOwner, "", False)
        End If
    End Sub

End Module
