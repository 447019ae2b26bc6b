' Lets the user pick a country and region, marks days on the three ucCalender controls, and
' outputs the result as HTML. Picking a country in cmsCountry rebuilds cmsBLKT from that country's
' region list, reloads holiday and vacation data and restores the saved region. Picking a region
' sets CurrBLKT and the calendars' CountryCode. Day, week-number and weekday clicks and the
' Outlook import all add to or toggle the shared DatesToMark collection, and the calendars are
' redrawn through UpdateCal or GotoDate. The region name and the included-holiday list are saved
' per country under the setting keys "<country>/BLKT" and "<country>/InclFTs".
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The "edit" tag reloads holidays, opens the editor and redraws. Any other tag is taken as a
    ''' country code, and only DE, AT and CH go on. For another tag the handler exits after
    ''' CurrCountry, the button image and the check marks have already changed.
    ''' </summary>
    Private Sub cmsCountry_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsCountry.ItemClicked
        Dim ImgKey As String

        ' strBLKT is used first as the loop variable over the region entries and later to hold the
        ' GetInclFTs result.
        Dim strBLKT As String = ""
        Dim theBLKT As String = ""
        Dim theTag As String
        Dim arrKKZ = Nothing

        Dim Img As Image = Nothing

        ' Any runtime error skips to the next statement, so a failed step does not stop the rest
        ' of the handler.
        On Error Resume Next
        DoEvents()
        If e.ClickedItem.Tag = "edit" Then
            On Error Resume Next
            DoEvents()
            Cursor.Current = Cursors.WaitCursor
            DoEvents()
            Call FeiertageLaden(CurrCountry, CurrYear, False)

            ShowEditFeiertage()

            ' A trailing ";" is appended, so an empty setting gives exactly ";". The country
            ' branch below treats that value as "no list saved".
            strInclFTs = GetSetting("DranoNia", "OlMonatsKal", CurrCountry & "/InclFTs", "") & ";"

            ' Going to each calendar's own selected date re-renders it, so edited holidays appear.
            ucCal_1.GotoDate(ucCal_1.SelectedDate)
            ucCal_2.GotoDate(ucCal_2.SelectedDate)
            ucCal_3.GotoDate(ucCal_3.SelectedDate)
            DoEvents()
            Cursor.Current = Cursors.Default
            DoEvents()
        Else

            CurrCountry = e.ClickedItem.Tag
            cbFeiertage.Image = e.ClickedItem.Image

            ' Only the menu item whose Tag equals the new country gets a check mark; separators
            ' and other item types are skipped.
            For Each itm As Object In cmsCountry.Items
                If TypeOf (itm) Is ToolStripMenuItem Then
                    itm.Checked = (itm.Tag = CurrCountry)
                End If
            Next

            ' arrKKZ receives the country's region list, whose entries are split below as
            ' "code;name".
            Select Case CurrCountry
                Case "DE"
                    arrKKZ = arrBLKuerzelDE
                    CurrCountryName = "Deutschland"
                    dbtnFeiertage.Text = "Deutschland"
                    lBundeslandKanton.Text = "Bundesland:"


                Case "AT"
                    arrKKZ = arrBLKuerzelAT
                    CurrCountryName = "Österreich"
                    dbtnFeiertage.Text = "Österreich"
                    lBundeslandKanton.Text = "Bundesland:"

                Case "CH"
                    arrKKZ = arrKTKuerzelCH
                    CurrCountryName = "Schweiz"
                    dbtnFeiertage.Text = "Schweiz"
                    lBundeslandKanton.Text = "Kanton:"

                Case Else
                    Exit Sub

            End Select

            Call FerienLaden(CurrCountry)
            Call FeiertageLaden(CurrCountry, CurrYear, False)

            ' The stored value is the region's display name, as saved further down and in
            ' cmsBLKT_ItemClicked. BLKTKuerzel turns it into the code kept in CurrBLKT.
            theBLKT = GetSetting("DranoNia", "OlMonatsKal", CurrCountry & "/BLKT", "")
            If theBLKT <> "" Then CurrBLKT = BLKTKuerzel(CurrCountry, theBLKT)

            strInclFTs = GetSetting("DranoNia", "OlMonatsKal", CurrCountry & "/InclFTs", "") & ";"

            With cmsBLKT
                .Items.Clear()
                For Each strBLKT In arrKKZ
                    ' An entry such as "BY;Bayern" gives the menu text "Bayern", the Tag "BY" and
                    ' the resource key "DE_BY" for its image.
                    With DirectCast(.Items.Add(Split(strBLKT, ";")(1)), ToolStripMenuItem)
                        .Tag = Split(strBLKT, ";")(0)

                        ImgKey = CurrCountry & "_" & Split(strBLKT, ";")(0)
                        Img = My.Resources.ResourceManager.GetObject(ImgKey)

                        With Img
                            ' Images 10 px tall are copied onto a new 16x16 bitmap, which starts
                            ' transparent. They are drawn at y=3, leaving 3 px above and 3 px
                            ' below (3+10+3=16), so they match the size of the other menu images.
                            If .Height = 10 Then

                                Dim bm As New Bitmap(Img)
                                Dim bm2 As New Bitmap(16, 16)


                                Dim gr As Graphics = Graphics.FromImage(bm2)

                                Dim srcBounds As New Rectangle(0, 0, 16, 10)
                                Dim DestBounds As New Rectangle(0, 3, 16, 10)
                                gr.DrawImage(bm, DestBounds, srcBounds, GraphicsUnit.Pixel)
                                gr.Dispose()
                                bm.Dispose()


                                Img = bm2


                            End If
                        End With

                        .Image = Img

                        ' The text is matched against the saved display name, so the saved region
                        ' gets the check mark and its image also goes on cbFerien.
                        If .Text = theBLKT Then
                            .Checked = True
                            cbFerien.Image = Img
                        End If
                    End With
                Next

                ' Falls back to the first region when no region name or no holiday list is stored.
                ' Both settings are then overwritten with the first entry's name and its
                ' GetInclFTs list. Items(0) requires the region list to be non-empty.
                If theBLKT = "" Or strInclFTs = ";" Then
                    Dim tmpitem As ToolStripMenuItem = .Items(0)

                    theBLKT = tmpitem.Text
                    tmpitem.Checked = True
                    Img = tmpitem.Image
                    cbFerien.Image = Img

                    SaveSetting("DranoNia", "OlMonatsKal", CurrCountry & "/BLKT", theBLKT)

                    theTag = tmpitem.Tag
                    CurrBLKT = theTag

                    strBLKT = GetInclFTs(theTag)

                    SaveSetting("DranoNia", "OlMonatsKal", CurrCountry & "/InclFTs", strBLKT)
                    strInclFTs = strBLKT & ";"

                End If

            End With

            ttForm.SetToolTip(cbFeiertage, "Feiertage für: " & CurrCountryName)
            ttForm.SetToolTip(cbFerien, "Ferien für: " & theBLKT)

            ttForm.SetToolTip(dbtnFerien, "Ferien für: " & theBLKT)

            ' A line break is inserted after each hyphen, so "Baden-Württemberg" shows as "Baden-"
            ' over "Württemberg" on the button.
            dbtnFerien.Text = Replace(theBLKT, "-", "-" & vbNewLine)

            CurrBLKTName = theBLKT


            ' The vacation overview is available for DE and AT only.
            btnFerienuebersicht.Enabled = (CurrCountry <> "CH")

            ' During startup the handler stops here, before the calendars' CountryCode and the
            ' "Country" setting are touched.
            If Startup Then Exit Sub


            If cbFerien.Checked Or cbFeiertage.Checked Then

                ' The code is derived again from the display name, giving a value such as "DE-BY".
                ' It is only pushed while the holiday or the vacation checkbox is checked.
                ucCal_1.CountryCode = CurrCountry & "-" & BLKTKuerzel(CurrCountry, theBLKT)
                ucCal_2.CountryCode = CurrCountry & "-" & BLKTKuerzel(CurrCountry, theBLKT)
                ucCal_3.CountryCode = CurrCountry & "-" & BLKTKuerzel(CurrCountry, theBLKT)
            End If

            Call SaveSetting("DranoNia", "OlMonatsKal", "Country", CurrCountry)

        End If
    End Sub

    ''' <summary>
    ''' Opens the region menu directly below the button, left-aligned with it.
    ''' </summary>
    Private Sub dbtnFerien_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dbtnFerien.Click
        cmsBLKT.Show(dbtnFerien, 0, dbtnFerien.Height)
    End Sub


    Private Sub cmsBLKT_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsBLKT.Opening

    End Sub


    ''' <summary>
    ''' The "uebersicht" tag opens the same overview dialog as btnFerienuebersicht_Click. Any other
    ''' item's Text is the region's display name and its Tag the code, which end up in CurrBLKTName
    ''' and CurrBLKT.
    ''' </summary>
    Private Sub cmsBLKT_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsBLKT.ItemClicked
        Dim blkt As String
        Dim blktCode As String

        On Error Resume Next
        DoEvents()

        If e.ClickedItem.Tag = "uebersicht" Then

            DoEvents()
            Me.Cursor = Cursors.WaitCursor
            DoEvents()


            Dim frm As New frmFerienUebersicht

            With frm
                With .clYear

                    ' The year list covers MinJahrFerien through MaxJahrFerien inclusive, and its
                    ' text starts at the current year.
                    For i = MinJahrFerien To MaxJahrFerien
                        .Items.Add(i)
                    Next

                    .Text = Now.Year.ToString

                End With


                ' ShowDialog blocks until the dialog closes. A form shown modally is not disposed
                ' on close, hence the explicit Dispose.
                .ShowDialog()
                .Dispose()
            End With

            DoEvents()
            Me.Cursor = Cursors.Default
            DoEvents()

        Else

            blkt = e.ClickedItem.Text
            blktCode = e.ClickedItem.Tag
            CurrBLKT = blktCode

            cbFerien.Image = e.ClickedItem.Image

            ttForm.SetToolTip(dbtnFerien, "Ferien für: " & blkt)
            ttForm.SetToolTip(cbFerien, "Ferien für: " & blkt)

            dbtnFerien.Text = Replace(blkt, "-", "-" & vbNewLine)
            CurrBLKTName = blkt


            ' The check mark moves to the item whose Tag equals the new code.
            For Each itm As Object In cmsBLKT.Items
                If TypeOf (itm) Is ToolStripMenuItem Then
                    itm.Checked = (itm.Tag = CurrBLKT)
                End If
            Next

            ' During startup only the menu, button and tooltips are updated. Data reloads and
            ' setting writes are skipped.
            If Startup Then Exit Sub

            Call FeiertageLaden(CurrCountry, CurrYear, False)
            Call FerienLaden(CurrCountry)
            ' Kept with a trailing ";" in the same form as in cmsCountry_ItemClicked.
            strInclFTs = GetInclFTs(blktCode) & ";"

            If cbFerien.Checked Or cbFeiertage.Checked Then


                ucCal_1.CountryCode = CurrCountry & "-" & blktCode
                ucCal_2.CountryCode = CurrCountry & "-" & blktCode
                ucCal_3.CountryCode = CurrCountry & "-" & blktCode


            End If

            ' The display name is stored, not the code, because cmsCountry_ItemClicked matches it
            ' against item Text.
            Call SaveSetting("DranoNia", "OlMonatsKal", CurrCountry & "/BLKT", blkt)

            blkt = GetInclFTs(blktCode)

            Call SaveSetting("DranoNia", "OlMonatsKal", CurrCountry & "/InclFTs", blkt)

        End If

    End Sub
    ''' <summary>
    ''' Wraps the string in double quotes (Chr(34)) for the Restrict filter below. With no As clause
    ''' the function returns Object.
    ''' </summary>
    Function Quote(ByVal aStr As String)
        Quote = Chr(34) & aStr & Chr(34)
    End Function

    ''' <summary>
    ''' For each calendar whose InsertCalendar is set, reads the appointments of its selected month
    ''' from the default Outlook calendar and adds their start dates to DatesToMark. A message then
    ''' reports the count.
    ''' </summary>
    Private Sub btnAppsFromOutl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAppsFromOutl.Click
        Dim theDate As Date


        Dim ucCals() As ucCalender = {ucCal_1, ucCal_2, ucCal_3}

        Dim objCalFolder = gobjOutlook.GetNamespace("MAPI").GetDefaultFolder(Outlook.OlDefaultFolders.olFolderCalendar)
        Dim objItems As Outlook.Items = objCalFolder.Items

        Dim objOLRest As Outlook.Items = Nothing
        Dim objAP As Outlook.AppointmentItem = Nothing

        Dim Cnt_Marked As Integer
        Dim Cnt_Already As Integer
        Dim strFilter As String

        Dim dStart As Date
        Dim dEnd As Date


        On Error Resume Next
        DoEvents()
        Me.Cursor = Cursors.WaitCursor
        DoEvents()

        ' Outlook expands recurring appointments into single occurrences only when the collection
        ' is sorted by [Start] before IncludeRecurrences is set, so this order matters.
        objItems.Sort("[Start]", False)
        objItems.IncludeRecurrences = True

        For Each ucCal In ucCals

            If ucCal.InsertCalendar Then

                ' For a selected date in February of a leap year, dStart is the 1st and dEnd the
                ' 29th, so the End bound in the filter becomes 1 March at 00:00.
                dStart = DateSerial(ucCal.SelectedDate.Year, ucCal.SelectedDate.Month, 1)
                dEnd = DateSerial(ucCal.SelectedDate.Year, ucCal.SelectedDate.Month, Date.DaysInMonth(ucCal.SelectedDate.Year, ucCal.SelectedDate.Month))


                ' The filter uses the local short date format. Only appointments that start and
                ' end inside the month match (an all-day one on the last day ends at midnight
                ' after it), so ones crossing the month's first or last day are not read.
                strFilter = "[Start] >= " & Quote(Format(dStart, "Short Date") & " 00:00") & " AND [End] <= " & Quote(Format(dEnd.AddDays(1), "Short Date") & " 00:00")


                objOLRest = objItems.Restrict(strFilter)


                If Not (objOLRest Is Nothing _
                    OrElse objOLRest.Count = 0) Then

                    pbStatus.Visible = True

                    For Each objAP In objOLRest
                        DoEvents()

                        ' Only the start day counts, so an appointment spanning several days marks
                        ' only its first day.
                        theDate = objAP.Start.Date

                        ' Checked before the Add below, so a second appointment on a day first
                        ' marked in this loop also counts as already marked.
                        If DatesToMark.Contains(theDate) Then Cnt_Already += 1


                        ' Timed appointments with zero duration are ignored; all-day events always
                        ' count.
                        If (objAP.AllDayEvent Or objAP.Duration > 0) And Not DatesToMark.Contains(theDate) Then
                            DatesToMark.Add(theDate)
                            Cnt_Marked += 1
                        End If

                        ' Each item's COM reference is released inside the loop instead of waiting
                        ' for garbage collection.
                        Marshal.ReleaseComObject(objAP) : objAP = Nothing
                        DoEvents()
                    Next
                End If
                If Not objOLRest Is Nothing Then Marshal.ReleaseComObject(objOLRest) : objOLRest = Nothing
            End If

            DoEvents()
        Next

        pbStatus.Visible = False

        ' The "nothing found" message appears only when no appointment was new or already marked.
        If Cnt_Marked = 0 And Cnt_Already = 0 Then
            Call MsgBoxInfo("In den von den Kalendern abgedeckten Zeiträumen wurden keine Termine gefunden, die als 'Belegt' gekennzeichnet werden können. Ein Tag wird als 'Belegt' angesehen, wenn dafür ein oder mehrere Termine vorhanden sind...", "", 0, Nothing, "", False)
        Else
            ucCal_1.UpdateCal()
            ucCal_2.UpdateCal()
            ucCal_3.UpdateCal()


            ' When every found day was already marked, the message reports the total number of
            ' marked dates instead.
            If Cnt_Marked = 0 Then Cnt_Marked = DatesToMark.Count

            DoEvents()
            Call MsgBoxInfo(Cnt_Marked.ToString("###,###,###") & " Termin(e) markiert...", "", 0, Nothing, "", False)
        End If

        ' Releases the folder and any references still held. After a normal run objOLRest and
        ' objAP are already Nothing.
        Marshal.ReleaseComObject(objCalFolder) : objCalFolder = Nothing


        If Not objItems Is Nothing Then Marshal.ReleaseComObject(objItems) : objItems = Nothing
        If Not objOLRest Is Nothing Then Marshal.ReleaseComObject(objOLRest) : objOLRest = Nothing
        If Not objAP Is Nothing Then Marshal.ReleaseComObject(objAP) : objAP = Nothing

        pbStatus.Visible = False

        DoEvents()
        Me.Cursor = Cursors.Default
        DoEvents()

    End Sub

    Private Sub ucCal_1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ucCal_1.Load

    End Sub


    ''' <summary>
    ''' Toggles a single date and re-renders only the clicked calendar.
    ''' </summary>
    Private Sub ucCal_X_DayClicked(ByVal sender As ucCalender, ByVal theDate As Date) Handles ucCal_1.DayClicked, ucCal_2.DayClicked, ucCal_3.DayClicked
        On Error Resume Next

        If DatesToMark.Contains(theDate) Then
            DatesToMark.Remove(theDate)
        Else
            DatesToMark.Add(theDate)
        End If

        sender.GotoDate(theDate)

    End Sub

    ''' <summary>
    ''' Toggles each day within 7 days of theDate whose WOY equals theDate's. That 15-day window
    ''' contains every day of a seven-day week around theDate. Days are toggled one by one, so in a
    ''' partly marked week each day flips. All three calendars are redrawn because a week can cross
    ''' into another month.
    ''' </summary>
    Private Sub ucCal_X_WoYClicked(ByVal sender As ucCalender, ByVal theDate As Date) Handles ucCal_1.WoYClicked, ucCal_2.WoYClicked, ucCal_3.WoYClicked
        On Error Resume Next

        Dim i_Date As Date
        Dim i_Date_Start As Date
        Dim i_Date_End As Date

        Dim theWoy As Integer

        i_Date_Start = theDate.AddDays(-7)
        i_Date_End = theDate.AddDays(7)


        theWoy = WOY(theDate)

        i_Date = i_Date_Start

        Do Until i_Date > i_Date_End
            If WOY(i_Date) = theWoy Then
                If DatesToMark.Contains(i_Date) Then
                    DatesToMark.Remove(i_Date)
                Else
                    DatesToMark.Add(i_Date)
                End If
            End If

            i_Date = i_Date.AddDays(1)
        Loop

        ucCal_1.UpdateCal()
        ucCal_2.UpdateCal()
        ucCal_3.UpdateCal()


    End Sub

    Private Sub ucCal_X_DoWClicked(ByVal sender As ucCalender, ByVal theDate As Date, ByVal theDay As Integer) Handles ucCal_1.DoWClicked, ucCal_2.DoWClicked, ucCal_3.DoWClicked
        On Error Resume Next

        Dim i As Integer
        Dim i_Date As Date

        ' The incoming weekday number runs up to 7, which is mapped to 0 to match DayOfWeek, where
        ' Sunday is 0 and Monday through Saturday are 1 to 6. So 7 selects Sundays.
        If theDay = 7 Then theDay = 0

        ' Walks every day of theDate's month and toggles the four or five days on the chosen
        ' weekday.
        i_Date = DateSerial(theDate.Year, theDate.Month, 1)
        For i = 1 To Date.DaysInMonth(i_Date.Year, i_Date.Month)
            If i_Date.DayOfWeek = theDay Then
                If DatesToMark.Contains(i_Date) Then
                    DatesToMark.Remove(i_Date)
                Else
                    DatesToMark.Add(i_Date)
                End If
            End If

            i_Date = i_Date.AddDays(1)

        Next i

        ucCal_1.UpdateCal()
        ucCal_2.UpdateCal()
        ucCal_3.UpdateCal()

    End Sub

    ''' <summary>
    ''' Reads the calendar number from the last character of the sender's name, so "ucCal_2" gives
    ''' 2. The other calendars are found by name inside pnlSelectMonth. Only a warning is shown, and
    ''' it names the first clash. The displayed month is not reverted.
    ''' </summary>
    Private Sub ucCal_X_MonthChanged(ByVal sender As ucCalender, ByVal Y As Integer, ByVal M As Integer) Handles ucCal_1.YearChanged, ucCal_1.MonthChanged, ucCal_2.MonthChanged, ucCal_2.YearChanged, ucCal_3.YearChanged, ucCal_3.MonthChanged
        On Error Resume Next
        Dim i As Integer
        Dim mLabel As String
        Dim mydate As Date

        DoEvents()

        For i = 1 To 3

            If i <> CInt(Strings.Right(sender.Name, 1)) Then
                With DirectCast(tlpDates.Controls("pnlSelectMonth").Controls("ucCal_" & i.ToString), ucCalender)

                    If .CurrDate.Year = Y And .CurrDate.Month = M Then

                        mydate = DateSerial(Y, M, 1)
                        ' The month name and year follow the current culture.
                        mLabel = mydate.ToString("MMMM yyyy")

                        Call MsgBoxError("'" & mLabel & "' wird bereits im " & i.ToString & ". Kalender verwendet!", "", "", False)
                        Exit For
                    End If
                End With
            End If
        Next i

    End Sub


    Private Sub btnResetDates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetDates.Click
        On Error Resume Next

        ' Beeps and does nothing when no dates are marked. Otherwise it clears all marks after
        ' confirmation and redraws through GotoDate.
        If DatesToMark.Count = 0 Then Beep() : Exit Sub
        If Not MsgBoxJN("Alle markierten Termine zurücksetzen?", eIcons.vbQuestion, "") Then Exit Sub

        DatesToMark.Clear()

        ucCal_1.GotoDate(ucCal_1.SelectedDate)
        ucCal_2.GotoDate(ucCal_2.SelectedDate)
        ucCal_3.GotoDate(ucCal_3.SelectedDate)

    End Sub


    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim strText As String = ""
        Dim strReturn As String

        On Error Resume Next

        ' When CheckLicenses returns True, the handler ends without producing any output.
        If modLicense.CheckLicenses Then Exit Sub

        ' Two <br> tags go before the calendar HTML only in "newmail" mode, where the HTML goes to
        ' CurrHTML instead of the clipboard.
        If CurrMode = "newmail" Then
            strText = "<br><br>"
        End If

        strText = strText & GetHTMLCode(ucCal_1, ucCal_2, ucCal_3, "", "")

        Err.Clear()
        DoEvents()
        If CurrMode = "newmail" Then
            CurrHTML = strText
        Else
            ' The clipboard gets the Windows HTML clipboard format: a header of UTF-8 byte offsets,
            ' then the document. Each placeholder is ten characters long and is replaced by a
            ' ten-digit number, so the header keeps its length and offsets measured while
            ' placeholders remain still hold.
            strReturn = "Version:1.0" & vbNewLine & _
                "StartHTML:aaaaaaaaaa" & vbNewLine & _
                "EndHTML:bbbbbbbbbb" & vbNewLine & _
                "StartFragment:cccccccccc" & vbNewLine & _
                "EndFragment:dddddddddd" & vbNewLine & _
                "<HTML><BODY>" & strText & "</BODY></HTML>"

            ' StartHTML is the header length: 13+22+20+26+24 = 105 characters with CRLF line ends,
            ' giving 0000000105. The header is all ASCII, so Len equals the byte count.
            strReturn = Replace(strReturn, "aaaaaaaaaa", Format(Len("Version:1.0" & vbNewLine & _
                "StartHTML:aaaaaaaaaa" & vbNewLine & _
                "EndHTML:bbbbbbbbbb" & vbNewLine & _
                "StartFragment:cccccccccc" & vbNewLine & _
                "EndFragment:dddddddddd" & vbNewLine), "0000000000"))

            ' EndHTML is the UTF-8 length of the whole string, which includes the closing
            ' "</BODY></HTML>". Only "aaaaaaaaaa" has been replaced at this point, which does not
            ' change the length.
            strReturn = Replace(strReturn, "bbbbbbbbbb", Format(System.Text.Encoding.UTF8.GetByteCount(strReturn), "0000000000"))
            ' StartFragment adds the 12 characters of "<HTML><BODY>" to the 105, giving
            ' 0000000117.
            strReturn = Replace(strReturn, "cccccccccc", Format(Len("Version:1.0" & vbNewLine & _
                "StartHTML:aaaaaaaaaa" & vbNewLine & _
                "EndHTML:bbbbbbbbbb" & vbNewLine & _
                "StartFragment:cccccccccc" & vbNewLine & _
                "EndFragment:dddddddddd" & vbNewLine & _
                "<HTML><BODY>"), "0000000000"))

            ' EndFragment is 117 plus the UTF-8 length of strText. For example, a 4000-byte
            ' calendar body gives 0000004117.
            strReturn = Replace(strReturn, "dddddddddd", Format(System.Text.Encoding.UTF8.GetByteCount("Version:1.0" & vbNewLine & _
                "StartHTML:aaaaaaaaaa" & vbNewLine & _
                "EndHTML:bbbbbbbbbb" & vbNewLine & _
                "StartFragment:cccccccccc" & vbNewLine & _
                "EndFragment:dddddddddd" & vbNewLine & _
                "<HTML><BODY>" & strText), "0000000000"))
            ' Err is cleared just before SetText so that Err.Number reflects only the clipboard
            ' call.
            Err.Clear()
            My.Computer.Clipboard.SetText(strReturn, TextDataFormat.Html)
            If Err.Number Then MsgBoxError("Problem beim Zugriff auf Zwischenablage: " & Err.Description, "", "", False)
            Err.Clear()
        End If

        ' Runs in both modes, after CurrHTML or the clipboard has been set and before the form
        ' closes through btnDone_Click.
        AddinModule.CurrentInstance.SendMessage(2222, IntPtr.Zero, IntPtr.Zero)
        Call btnDone_Click(btnDone, Nothing)


        DoEvents()
    End Sub

    ''' <summary>
    ''' Opens the same overview dialog as the "uebersicht" menu item. This handler has no On Error,
    ''' so errors are not suppressed here.
    ''' </summary>
    Private Sub btnFerienuebersicht_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFerienuebersicht.Click

        DoEvents()
        Me.Cursor = Cursors.WaitCursor
        DoEvents()

        Dim frm As New frmFerienUebersicht

        With frm
            With .clYear

                For i = MinJahrFerien To MaxJahrFerien
                    .Items.Add(i)
                Next

                .Text = Now.Year.ToString

            End With
            .ShowDialog()
            .Dispose()
        End With

        DoEvents()
        Me.Cursor = Cursors.Default
        DoEvents()

    End Sub


    ''' <summary>
    ''' Repeats the "edit" branch of cmsCountry_ItemClicked step for step, so a change to one likely
    ''' belongs in the other too.
    ''' </summary>
    Private Sub btnFeiertageBearbeiten_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFeiertageBearbeiten.Click
        On Error Resume Next

        DoEvents()
        Cursor.Current = Cursors.WaitCursor
        DoEvents()

        Call FeiertageLaden(CurrCountry, CurrYear, False)

        ShowEditFeiertage()

        strInclFTs = GetSetting("DranoNia", "OlMonatsKal", CurrCountry & "/InclFTs", "") & ";"

        ucCal_1.GotoDate(ucCal_1.SelectedDate)
        ucCal_2.GotoDate(ucCal_2.SelectedDate)
        ucCal_3.GotoDate(ucCal_3.SelectedDate)
        DoEvents()
        Cursor.Current = Cursors.Default
        DoEvents()

    End Sub

End Class
