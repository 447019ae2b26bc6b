Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>The month calendars in frmMain: marking, paging, Outlook's appointments and the mail.</summary>
Public Class CalendarTests

    ''' <summary>Opens the main dialog from the ribbon and shows December 2026 to February 2027.</summary>
    Private Function OpenMain(objRibbon As Control, strCaption As String) As frmMain
        ClickRibbon(objRibbon, strCaption)
        ' Each calendar is moved to a fixed month, so day numbers and week labels in the tests do
        ' not depend on today's date.
        CurrForm.ucCal_1.GotoDate(#12/1/2026#)
        CurrForm.ucCal_2.GotoDate(#1/1/2027#)
        CurrForm.ucCal_3.GotoDate(#2/1/2027#)
        Return CurrForm
    End Function

    Private Function DayBtn(ucCal As ucCalender, intDay As Integer) As Button
        ' The day's button is found by its caption; First throws when the month shown has no such
        ' day.
        Return ucCal.pnlButtons.Controls.OfType(Of Button)().First(Function(b) b.Text = CStr(intDay))
    End Function

    Private Function IsMarked(ucCal As ucCalender, intDay As Integer) As Boolean
        ' Colours are compared as ARGB because Color equality also compares names, so a named
        ' colour and the same value built from numbers would differ.
        Return DayBtn(ucCal, intDay).BackColor.ToArgb() = GetMarkColor(2).ToArgb()
    End Function

    ''' <summary>A mouse click on a label (week number or weekday header).</summary>
    Private Sub ClickLabel(ucCal As ucCalender, strName As String)
        ' Raise is given the name of the label's protected OnClick, since a Label has no
        ' PerformClick.
        Raise(ucCal.Controls(strName), "OnClick", EventArgs.Empty)
    End Sub

    Private Function NewMail(objHost As HostWindow) As Outlook.Inspector
        ' Neue E-Mail is the host's own button: it creates a mail item and displays it, and the
        ' inspector that is then active is returned.
        ClickRibbon(objHost.pnlRibbon, "Neue E-Mail")
        Return objHost.OutlookApp.ActiveInspector()
    End Function

    Private Function InspRibbon(objInsp As Outlook.Inspector) As Control
        ' The first FlowLayoutPanel of the inspector is expected to be the one
        ' OutlookApp_NewInspector filled with each add-in's mail-compose ribbon buttons.
        Return objInsp.Controls.OfType(Of FlowLayoutPanel)().First()
    End Function

    <Fact> Public Sub MarkDayWeekAndWeekdayThenReset()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 Dim f = OpenMain(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 ' A day button toggles that single day; 9 December 2026 is a Wednesday in the
                 ' second row.
                 DayBtn(f.ucCal_1, 9).PerformClick()
                 Assert.True(IsMarked(f.ucCal_1, 9))
                 ' December 2026 begins on a Tuesday, so with weeks starting on Monday the third
                 ' row, lblKW3, runs from Monday 14 to Sunday 20.
                 ClickLabel(f.ucCal_1, "lblKW3")
                 Assert.True({14, 15, 16, 17, 18, 19, 20}.All(Function(d) IsMarked(f.ucCal_1, d)))
                 ' lblDay3 is Wednesday and each Wednesday is toggled on its own: of 2, 9, 16, 23
                 ' and 30, the already marked 9 and 16 are cleared and the other three get marked.
                 ClickLabel(f.ucCal_1, "lblDay3")
                 Assert.Equal({2, 23, 30}, {2, 9, 16, 23, 30}.Where(Function(d) IsMarked(f.ucCal_1, d)))

                 ' Yes answers the confirmation; the reset then empties DatesToMark and repaints
                 ' the days.
                 Answer(Reply(DialogResult.Yes))
                 f.btnResetDates.PerformClick()
                 Assert.Equal({"Alle markierten Termine zurücksetzen?"}, DialogTexts)
                 Assert.Empty(DatesToMark)
                 Assert.False(IsMarked(f.ucCal_1, 16))
                 ' A second reset with nothing marked must not ask again, so after Pump there is
                 ' still only the one dialog text.
                 f.btnResetDates.PerformClick()
                 Pump(200)
                 Assert.Equal(1, DialogTexts.Count)
                 objHost.Close()
             End Sub)
    End Sub

    <Fact> Public Sub WeekAndWeekdayToggleAcrossMonthBorders()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 Dim f = OpenMain(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 ' January 2027's first row is week 53, Monday 28 December 2026 to Sunday 3 January
                 Assert.Equal("53", f.ucCal_2.Controls("lblKW1").Text)
                 ' Marking this row marks all seven dates, four of them in December, which
                 ' calendar 1 shows.
                 ClickLabel(f.ucCal_2, "lblKW1")
                 Assert.True({28, 29, 30, 31}.All(Function(d) IsMarked(f.ucCal_1, d)))
                 Assert.True({1, 2, 3}.All(Function(d) IsMarked(f.ucCal_2, d)))
                 Assert.Equal(7, DatesToMark.Count)
                 ' a row without a day of the month has no week and does nothing
                 Assert.Equal("", f.ucCal_3.Controls("lblKW6").Text)
                 ' February 2027 starts on a Monday and has 28 days, so it fills exactly four rows
                 ' and row 6 stays empty.
                 ClickLabel(f.ucCal_3, "lblKW6")
                 Assert.Equal(7, DatesToMark.Count)
                 ' the Fridays of January only: 1 January is cleared, 25 December stays unmarked
                 ClickLabel(f.ucCal_2, "lblDay5")
                 Assert.Equal({2, 3, 8, 15, 22, 29}, Enumerable.Range(1, 31).Where(Function(d) IsMarked(f.ucCal_2, d)))
                 Assert.Equal({28, 29, 30, 31}, Enumerable.Range(1, 31).Where(Function(d) IsMarked(f.ucCal_1, d)))
                 objHost.Close()
             End Sub)
    End Sub

    <Fact> Public Sub DayColoursFollowPrecedence()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 Dim f = OpenMain(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 Try
                     ' Both iCal entries share the legend colour blue; 11 December is also marked
                     ' by hand through DatesToMark.
                     iCalDatesToMark(#12/10/2026#) = New tiCalCalenderUnit With {.LegendColor = Color.Blue, .ToolTip = "Abgabe"}
                     iCalDatesToMark(#12/11/2026#) = New tiCalCalenderUnit With {.LegendColor = Color.Blue, .ToolTip = "Messe"}
                     DatesToMark.Add(#12/11/2026#)
                     f.ucCal_1.MarkHLDs = True
                     f.ucCal_1.MarkRLDs = True

                     ' Day 10 has only an iCal entry and takes its legend colour, day 11 has both
                     ' and shows the mark colour with the iCal tooltip, and day 12 has neither: a
                     ' manual mark outranks an iCal colour.
                     Assert.Equal(Color.Blue.ToArgb(), DayBtn(f.ucCal_1, 10).BackColor.ToArgb())
                     Assert.Equal("Abgabe", f.ucCal_1.ttCal.GetToolTip(DayBtn(f.ucCal_1, 10)))
                     Assert.True(IsMarked(f.ucCal_1, 11))
                     Assert.Equal("Messe", f.ucCal_1.ttCal.GetToolTip(DayBtn(f.ucCal_1, 11)))
                     Assert.Equal(Color.White.ToArgb(), DayBtn(f.ucCal_1, 12).BackColor.ToArgb())
                     Assert.Equal("", f.ucCal_1.ttCal.GetToolTip(DayBtn(f.ucCal_1, 12)))
                 Finally
                     ' iCalDatesToMark is cleared in Finally, so other tests do not see these
                     ' entries even when an assert fails.
                     iCalDatesToMark.Clear()
                     objHost.Close()
                 End Try
             End Sub)
    End Sub

    <Fact> Public Sub MonthsPageAsBlockMenusWarnSwitchAndTakeOut()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 Dim f = OpenMain(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 ' fnShown joins the month and year captions of the three calendars, in calendar
                 ' order, into one string.
                 Dim fnShown = Function() String.Join(" ", {f.ucCal_1, f.ucCal_2, f.ucCal_3}.Select(Function(c) c.dbtnMonth.Text & " " & c.dbtnYear.Text))
                 ' choosing the month that calendar 3 shows warns; paging the block afterwards does not
                 Answer(Reply(DialogResult.OK))
                 ' Item 1 of the month menu is February, which calendar 3 already shows, so the
                 ' one warning comes; the switch still happens, as the paging result below shows.
                 f.ucCal_2.dbtnMonth.PerformClick()
                 f.ucCal_2.cmsMonth.Items(1).PerformClick()
                 Pump(200)
                 ' A calendar's own Prev pages all three by one month: December, February,
                 ' February becomes November, January, January.
                 f.ucCal_1.btnPrev.PerformClick()
                 Assert.Equal("November 2026 Januar 2027 Januar 2027", fnShown())
                 f.ucCal_3.btnNext.PerformClick()
                 f.ucCal_3.btnNext.PerformClick()
                 ' After two Next clicks the block reads January, March, March 2027; the year menu
                 ' then changes only calendar 3, to March 2028.
                 f.ucCal_3.dbtnYear.PerformClick()
                 f.ucCal_3.cmsYear.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = "2028").PerformClick()
                 Pump(200)
                 Assert.Equal("Januar 2027 März 2027 März 2028", fnShown())
                 ' Only the month choice warned: neither paging nor the year menu added a text,
                 ' though calendars 2 and 3 both showed March 2027 after paging.
                 Assert.Equal(1, DialogTexts.Count)
                 Assert.Contains("wird bereits im 3. Kalender verwendet!", DialogTexts(0))

                 f.btnNext.PerformClick()
                 Assert.Equal({False, True, False}, {f.ucCal_1.Visible, f.ucCal_2.Visible, f.ucCal_3.Visible})
                 ' btnDelCal takes calendar 2 out: InsertCalendar turns False, its day buttons are
                 ' disabled and btnAddCal replaces the delete button; btnAddCal undoes all three.
                 f.ucCal_2.btnDelCal.PerformClick()
                 Assert.False(f.ucCal_2.InsertCalendar)
                 Assert.False(f.ucCal_2.pnlButtons.Enabled)
                 Assert.Equal({False, True}, {f.ucCal_2.btnDelCal.Visible, f.ucCal_2.btnAddCal.Visible})
                 f.ucCal_2.btnAddCal.PerformClick()
                 Assert.True(f.ucCal_2.InsertCalendar)
                 Assert.True(f.ucCal_2.pnlButtons.Enabled)
                 Assert.Equal({True, False}, {f.ucCal_2.btnDelCal.Visible, f.ucCal_2.btnAddCal.Visible})

                 ' At the third calendar the form's Next is disabled, and two Prev clicks lead
                 ' back to calendar 1.
                 f.btnNext.PerformClick()
                 Assert.Equal({False, False, True}, {f.ucCal_1.Visible, f.ucCal_2.Visible, f.ucCal_3.Visible})
                 Assert.False(f.btnNext.Enabled)
                 f.btnPrev.PerformClick()
                 f.btnPrev.PerformClick()
                 Assert.Equal({True, False, False}, {f.ucCal_1.Visible, f.ucCal_2.Visible, f.ucCal_3.Visible})
                 objHost.Close()
             End Sub)
    End Sub

    <Fact> Public Sub AppointmentsFromOutlookMarkDaysOfShownMonths()
        OnUI(Sub()
                 Dim strFile = Path.GetTempFileName()
                 ' The comment line is skipped; the rest is a timed meeting on 17 December, an
                 ' all-day entry from 6 to 7 January, a zero-length entry on 3 February and one in
                 ' March, outside the months shown.
                 File.WriteAllLines(strFile, {"# Termine",
                                              "2026-12-17 10:00;2026-12-17 11:30;Besprechung",
                                              "2027-01-06;2027-01-07;Dreikönig;ganztägig",
                                              "2027-02-03 09:00;2027-02-03 09:00;Erinnerung",
                                              "2027-03-02 09:00;2027-03-02 10:00;März"})
                 ' StartHost is given the file, and the host's LoadCalendar adds each appointment
                 ' to its calendar folder before the add-in is loaded.
                 Dim objHost = StartHost(strFile)
                 Dim f = OpenMain(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 ' Two OK replies, one for each import's message box.
                 Answer(Reply(DialogResult.OK), Reply(DialogResult.OK))
                 f.btnAppsFromOutl.PerformClick()
                 ' Only 17 December and 6 January are marked: the all-day entry ending 7 January
                 ' marks just its start day, and neither the zero-length entry nor the March one
                 ' counts.
                 Assert.Equal({#12/17/2026#, #1/6/2027#}, DatesToMark)
                 Assert.True(IsMarked(f.ucCal_1, 17))
                 Assert.True(IsMarked(f.ucCal_2, 6))

                 ' Three Prev clicks move the block to September, October and November 2026,
                 ' months without any appointment, so the second import reports none.
                 f.ucCal_1.btnPrev.PerformClick()
                 f.ucCal_1.btnPrev.PerformClick()
                 f.ucCal_1.btnPrev.PerformClick()
                 f.btnAppsFromOutl.PerformClick()
                 objHost.Close()
                 File.Delete(strFile)

                 Assert.Equal(2, DialogTexts.Count)
                 Assert.Equal("2 Termin(e) markiert...", DialogTexts(0))
                 Assert.Contains("wurden keine Termine gefunden", DialogTexts(1))
             End Sub)
    End Sub

    <Fact> Public Sub NewMailHoldsCalendarsMarksLegendAndFreeLine()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 Dim f = OpenMain(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 DayBtn(f.ucCal_1, 24).PerformClick()
                 f.btnOK.PerformClick()
                 ' The mail may appear only after the click returns, so WaitFor polls until an
                 ' inspector is active.
                 Assert.True(WaitFor(Function() objHost.OutlookApp.ActiveInspector() IsNot Nothing))
                 Dim objMail As Outlook.MailItem = objHost.OutlookApp.ActiveInspector().CurrentItem
                 Dim strBody = objMail.HTMLBody
                 objHost.Close()

                 Assert.Equal(Outlook.OlBodyFormat.olFormatHTML, objMail.BodyFormat)
                 Assert.StartsWith("<br><br><table", strBody)
                 ' The bold month captions show one table for each month shown, in the order
                 ' December, January, February.
                 Assert.Equal({"Dezember 2026", "Januar 2027", "Februar 2027"}, Regex.Matches(strBody, "<b>([^<]+)</b></font>").Cast(Of Match)().Select(Function(m) m.Groups(1).Value))
                 ' The marked 24 December cell is the only one with bgcolor #FFA07A, so that
                 ' colour appears only on marked days.
                 Assert.Equal(1, Regex.Matches(strBody, "bgcolor=#FFA07A><font color=#000000 face=""Calibri"" size=2>24<").Count)
                 Assert.Equal(1, Regex.Matches(strBody, "bgcolor=#FFA07A").Count)
                 Assert.Contains("g</font> = Termine vorhanden", strBody)
                 ' In these tests the add-in runs as the free version, whose mail carries the
                 ' ...erstellt mit dem kostenlosen line.
                 Assert.Contains("...erstellt mit dem kostenlosen", strBody)
                 Assert.True(f.IsDisposed)
             End Sub)
    End Sub

    <Fact> Public Sub EscapeCollapsesExpandedHeaderBoxWithLabelListPanelAndForm()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 Dim f = OpenMain(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 ' fnLayout takes five measures, so the comparison below catches any control left
                 ' moved or resized.
                 Dim fnLayout = Function() {f.txtHeader.Height, f.lblSigTXT.Top, f.clSig.Top, f.tlpMailContent.Height, f.Height}
                 Dim intBefore = fnLayout()
                 ' While the header box is expanded the form has no CancelButton, so Escape is not
                 ' taken by btnDone and reaches the form's OnKeyDown.
                 Raise(f.txtHeader, "OnDoubleClick", EventArgs.Empty)
                 Assert.Null(f.CancelButton)
                 Raise(f, "OnKeyDown", New KeyEventArgs(Keys.Escape))
                 Dim intAfter = fnLayout()
                 objHost.Close()

                 ' Collapsing must restore all five measures exactly and give CancelButton back to
                 ' btnDone.
                 Assert.Equal(intBefore, intAfter)
                 Assert.Same(f.btnDone, f.CancelButton)
             End Sub)
    End Sub

    <Fact> Public Sub HtmlTablesFollowMonthOrderNotCalendarOrder()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 Dim f = OpenMain(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 f.ucCal_1.GotoDate(#3/1/2027#)
                 f.ucCal_3.GotoDate(#12/1/2026#)
                 ' Calendar 1 now shows March 2027, calendar 2 January 2027 and calendar 3
                 ' December 2026, yet the tables come out in date order, December first.
                 Dim strAll = GetHTMLCode(f.ucCal_1, f.ucCal_2, f.ucCal_3, "", "")
                 ' A calendar taken out with btnDelCal is left out of the HTML, so December and
                 ' March remain.
                 f.ucCal_2.btnDelCal.PerformClick()
                 Dim strTwo = GetHTMLCode(f.ucCal_1, f.ucCal_2, f.ucCal_3, "", "")
                 objHost.Close()

                 Dim fnMonths = Function(s As String) Regex.Matches(s, "<b>([^<]+)</b></font>").Cast(Of Match)().Select(Function(m) m.Groups(1).Value)
                 ' Umlauts are written as HTML entities, so März appears as M&auml;rz.
                 Assert.Equal({"Dezember 2026", "Januar 2027", "M&auml;rz 2027"}, fnMonths(strAll))
                 Assert.Equal({"Dezember 2026", "M&auml;rz 2027"}, fnMonths(strTwo))
             End Sub)
    End Sub

    <Fact> Public Sub InsertModePastesHtmlFragmentAtCursorFromMailRibbonAndCtrlClick()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 Dim objInsp = NewMail(objHost)
                 ' The same text goes into the mail item's HTMLBody and into the inspector's
                 ' txtBody, whose SelectionStart is the insert point.
                 objInsp.CurrentItem.HTMLBody = "<p>A</p><p>B</p>"
                 objInsp.txtBody.Text = "<p>A</p><p>B</p>"
                 ' Offset 8 lies right after <p>A</p>, so the calendars are expected between the
                 ' two paragraphs.
                 objInsp.txtBody.SelectionStart = 8
                 Dim f = OpenMain(InspRibbon(objInsp), "Monatskalender einfügen")
                 Assert.Equal("Einfügen", f.btnOK.Text)
                 ' The legend entry is set before both the expected HTML and the insert are built,
                 ' so both come from the same state; it is cleared again after the wait.
                 iCalLegends("Straßenfest") = Color.Red
                 Dim strCals = GetHTMLCode(f.ucCal_1, f.ucCal_2, f.ucCal_3, "", "")
                 f.btnOK.PerformClick()
                 ' 16 is the length of the original body, so any growth means the paste arrived.
                 Assert.True(WaitFor(Function() objInsp.CurrentItem.HTMLBody.Length > 16))
                 iCalLegends.Clear()
                 Assert.Equal("<p>A</p>" & strCals & "<p>B</p>", objInsp.CurrentItem.HTMLBody)

                 ' the clipboard's HTML format: header offsets in UTF-8 bytes framing the document and the fragment
                 Dim strClip = Clipboard.GetText(TextDataFormat.Html)
                 Dim bytClip = Text.Encoding.UTF8.GetBytes(strClip)
                 ' fnOffset reads the ten-digit number after a key; the offsets count UTF-8 bytes,
                 ' so the fragment is cut from bytClip rather than from the string, which would
                 ' differ once umlauts appear.
                 Dim fnOffset = Function(strKey As String) CInt(Regex.Match(strClip, strKey & ":(\d{10})").Groups(1).Value)
                 Assert.StartsWith("Version:1.0" & vbNewLine & "StartHTML:", strClip)
                 Assert.StartsWith("<HTML><BODY>", strClip.Substring(fnOffset("StartHTML")))
                 ' EndHTML equals the whole byte count, so nothing follows the closing tags.
                 Assert.Equal(bytClip.Length, fnOffset("EndHTML"))
                 Assert.Equal(strCals, Text.Encoding.UTF8.GetString(bytClip, fnOffset("StartFragment"), fnOffset("EndFragment") - fnOffset("StartFragment")))
                 Assert.EndsWith("</BODY></HTML>", strClip)

                 ' With the cursor at 0 and a Ctrl-click on the Explorer ribbon, the dialog again
                 ' opens in insert mode and the calendars must land at the start of the body
                 ' without any message.
                 objInsp.txtBody.SelectionStart = 0
                 WithCtrl(objHost, Sub() ClickRibbon(objHost.pnlRibbon, "Nachricht mit Monatskalendern"))
                 Assert.Equal("Einfügen", CurrForm.btnOK.Text)
                 CurrForm.btnOK.PerformClick()
                 Assert.True(WaitFor(Function() objInsp.CurrentItem.HTMLBody.StartsWith("<table")))
                 Assert.Empty(DialogTexts)
                 objHost.Close()
             End Sub)
    End Sub

    <Theory>
    <InlineData("geschlossen", "Kein Fenster mit neuer Nachricht gefunden...")>
    <InlineData("Termin", "Element ist keine neue Nachricht!")>
    <InlineData("Text", "Nachricht muss im HTML-Format sein!")>
    Public Sub InsertModeWithoutOpenHtmlMailShowsError(strCase As String, strMessage As String)
        OnUI(Sub()
                 Dim objHost = StartHost()
                 Dim objInsp = NewMail(objHost)
                 Dim f = OpenMain(InspRibbon(objInsp), "Monatskalender einfügen")
                 Select Case strCase
                     Case "geschlossen"
                         ' geschlossen closes the inspector before OK, Termin makes its current
                         ' item an appointment and Text switches the mail to plain text.
                         objInsp.Close()
                     Case "Termin"
                         ' The appointment is put into the inspector's private _CurrentItem field
                         ' by reflection.
                         GetType(Outlook.Inspector).GetField("_CurrentItem", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(objInsp, New Outlook.AppointmentItem)
                     Case "Text"
                         objInsp.CurrentItem.BodyFormat = Outlook.OlBodyFormat.olFormatPlain
                 End Select
                 Answer(Reply(DialogResult.OK))
                 f.btnOK.PerformClick()
                 ' WaitFor gets 3000 as its limit and its result is not asserted; the DialogTexts
                 ' check below decides.
                 WaitFor(Function() DialogTexts.Count > 0, 3000)
                 Dim objMail = TryCast(objInsp.CurrentItem, Outlook.MailItem)
                 objHost.Close()

                 Assert.Equal({strMessage}, DialogTexts)
                 ' The mail, if there still is one, must keep an empty HTML body; the If turns a
                 ' missing mail or body into an empty string.
                 Assert.Equal("", If(objMail?.HTMLBody, ""))
             End Sub)
    End Sub

End Class
