Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' iCal-Abonnements: herunterladen, Termine (VEVENT) einlesen und je Zeile des Grids merken.
''' </summary>
Public Module modiCal

    Public Structure tiCalTermin
        Public DTSTART As Date
        ''' <summary>Letzter Tag bzw. Endzeitpunkt, einschließlich (ganztägig: Tag vor dem DTEND der Datei).</summary>
        Public DTEND As Date
        Public SUMMARY As String
    End Structure

    Public Class tiCalCalenderUnit
        Public LegendColor As Color
        Public ToolTip As String
    End Class

    ''' <summary>Die Termine jeder Grid-Zeile, nach Zeilenindex.</summary>
    Public DatesFromiCal As New Dictionary(Of Integer, List(Of tiCalTermin))
    Public iCalDatesToMark As New Dictionary(Of Date, tiCalCalenderUnit)
    Public iCalLegends As New Dictionary(Of String, Color)

    ''' <summary>
    ''' Dateiname im Ordner iCal: aus der ganzen URL gebildet, damit gleich benannte Dateien
    ''' verschiedener Server (z. B. basic.ics) sich nicht überschreiben.
    ''' </summary>
    Public Function GetFileNameOfiCal(strURL As String) As String
        Dim bytHash() As Byte

        Using objMD5 As MD5 = MD5.Create()
            bytHash = objMD5.ComputeHash(Encoding.UTF8.GetBytes(strURL & ""))
        End Using
        GetFileNameOfiCal = "iCal_" & BitConverter.ToString(bytHash).Replace("-", "") & ".ics"
    End Function

    ''' <summary>
    ''' Lädt den Kalender nach AppDataPath\iCal\; wirft bei einem Fehler. Die Datei wird erst nach
    ''' erfolgreichem Download geschrieben, eine ältere Fassung bleibt sonst erhalten.
    ''' </summary>
    Public Sub DownloadiCal(strURL As String)
        Dim bytData() As Byte
        Dim strPath As String = Path.Combine(AppDataPath, "iCal")

        Using objWeb As New WebClient
            bytData = objWeb.DownloadData(strURL)
        End Using
        CreatePathDirs(strPath)
        File.WriteAllBytes(Path.Combine(strPath, GetFileNameOfiCal(strURL)), bytData)
    End Sub

    ''' <summary>
    ''' Liest die VEVENTs der Datei als Termine der Zeile intRow. False, wenn die Datei fehlt oder
    ''' keinen Kalender (BEGIN:VCALENDAR) enthält. Ein bloßer Dateiname meint die Datei in
    ''' AppDataPath\iCal.
    ''' </summary>
    Public Function AddiCalDates(intRow As Integer, strFile As String) As Boolean
        Dim lstTermine As New List(Of tiCalTermin)
        Dim hTermin As tiCalTermin = Nothing
        Dim strLine, strName, strValue As String
        Dim blnCalendar, blnInEvent, blnStartDate, blnEndDate As Boolean
        Dim intNested, intPos As Integer
        Dim blnQuoted As Boolean

        If Path.GetFileName(strFile) = strFile Then strFile = Path.Combine(AppDataPath, "iCal", strFile)
        If Not File.Exists(strFile) Then Return False

        ' gefaltete Zeilen (Zeilenumbruch gefolgt von Leerzeichen oder Tab) zusammenfügen
        For Each strLine In File.ReadAllText(strFile).Replace(vbCrLf, vbLf).Replace(vbLf & " ", "").Replace(vbLf & vbTab, "").Split(vbLf)
            ' Name, Parameter und Wert trennen; ein Doppelpunkt in Anführungszeichen gehört zu den Parametern
            blnQuoted = False
            For intPos = 0 To strLine.Length - 1
                If strLine(intPos) = """"c Then blnQuoted = Not blnQuoted
                If strLine(intPos) = ":"c And Not blnQuoted Then Exit For
            Next
            If intPos >= strLine.Length Then Continue For
            ' Parameter wie ;VALUE=DATE oder ;TZID=... werden übergangen, die Form des Werts genügt
            strValue = strLine.Substring(intPos + 1)
            strName = strLine.Substring(0, intPos).Split(";"c)(0).ToUpperInvariant()

            If strName = "BEGIN" And strValue.ToUpperInvariant() = "VCALENDAR" Then blnCalendar = True
            If Not blnInEvent Then
                If strName = "BEGIN" And strValue.ToUpperInvariant() = "VEVENT" And blnCalendar Then
                    blnInEvent = True
                    intNested = 0
                    blnStartDate = False
                    blnEndDate = False
                    hTermin = New tiCalTermin With {.DTSTART = Date.MinValue, .DTEND = Date.MinValue, .SUMMARY = ""}
                End If
                Continue For
            End If

            ' Eigenschaften eingebetteter Komponenten (z. B. VALARM) gehören nicht zum Termin
            Select Case strName
                Case "BEGIN"
                    intNested += 1
                Case "END"
                    If intNested > 0 Then
                        intNested -= 1
                    Else
                        blnInEvent = False
                        If hTermin.DTSTART <> Date.MinValue Then
                            If blnStartDate Then
                                ' ganztägig: DTEND der Datei ist der Tag nach dem letzten Tag
                                If blnEndDate And hTermin.DTEND > hTermin.DTSTART Then
                                    hTermin.DTEND = hTermin.DTEND.AddDays(-1)
                                Else
                                    hTermin.DTEND = hTermin.DTSTART
                                End If
                            ElseIf hTermin.DTEND < hTermin.DTSTART Then
                                hTermin.DTEND = hTermin.DTSTART
                            End If
                            lstTermine.Add(hTermin)
                        End If
                    End If
                Case "DTSTART", "DTEND", "SUMMARY"
                    If intNested = 0 Then
                        If strName = "SUMMARY" Then
                            hTermin.SUMMARY = UnescapeText(strValue)
                        ElseIf strName = "DTSTART" Then
                            hTermin.DTSTART = ParseDate(strValue, blnStartDate)
                        Else
                            hTermin.DTEND = ParseDate(strValue, blnEndDate)
                        End If
                    End If
            End Select
        Next

        If Not blnCalendar Then Return False

        DatesFromiCal(intRow) = lstTermine
        Return True
    End Function

    ''' <summary>
    ''' Datum (JJJJMMTT) oder Datum mit Uhrzeit (JJJJMMTTThhmmss, mit Z in UTC); Date.MinValue,
    ''' wenn der Wert keines davon ist. Eine Zeit mit TZID gilt als Ortszeit.
    ''' </summary>
    Private Function ParseDate(strValue As String, ByRef blnDateOnly As Boolean) As Date
        Dim dtValue As Date

        blnDateOnly = (strValue.Length = 8)
        If Date.TryParseExact(strValue, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, dtValue) Then Return dtValue
        If Date.TryParseExact(strValue, "yyyyMMdd'T'HHmmss'Z'", CultureInfo.InvariantCulture, DateTimeStyles.AssumeUniversal, dtValue) Then Return dtValue
        If Date.TryParseExact(strValue, "yyyyMMdd'T'HHmmss", CultureInfo.InvariantCulture, DateTimeStyles.None, dtValue) Then Return dtValue
        Return Date.MinValue
    End Function

    Private Function UnescapeText(strValue As String) As String
        Return RegularExpressions.Regex.Replace(strValue, "\\(.)", Function(m) If(m.Groups(1).Value.ToUpperInvariant() = "N", vbCrLf, m.Groups(1).Value))
    End Function

    ''' <summary>
    ''' Entfernt die Termine der Zeile intRow; mit blnShift rücken die Termine der folgenden Zeilen
    ''' um einen Index auf, wie die Zeilen des Grids.
    ''' </summary>
    Public Sub RemoveiCalDates(intRow As Integer, blnShift As Boolean)
        DatesFromiCal.Remove(intRow)
        If blnShift Then
            For Each intKey As Integer In DatesFromiCal.Keys.Where(Function(k) k > intRow).OrderBy(Function(k) k).ToList()
                DatesFromiCal(intKey - 1) = DatesFromiCal(intKey)
                DatesFromiCal.Remove(intKey)
            Next
        End If
    End Sub
End Module
