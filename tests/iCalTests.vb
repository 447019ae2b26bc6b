Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>iCal subscriptions in frmMain's grid: add, show, colour, update, remove, persist, info.</summary>
Public Class iCalTests

    ''' <summary>
    ''' Per-process temp folder, named with the process id, so separate test processes don't write
    ''' into each other's .ics files. FileURL creates it when it is first needed.
    ''' </summary>
    Private Shared ReadOnly strDir As String = Path.Combine(Path.GetTempPath(), "ics-" & Process.GetCurrentProcess().Id)

    ''' <summary>A calendar holding the given VEVENT bodies.</summary>
    Private Shared Function ICS(ParamArray strEvents() As String) As String
        ' Builds a minimal VCALENDAR with CRLF line endings. Each argument is one VEVENT body in
        ' which "|" stands for a line break, so ICS("SUMMARY:A|DTSTART:x") gives BEGIN:VEVENT,
        ' SUMMARY:A, DTSTART:x, END:VEVENT. A "|" followed by a space produces a folded
        ' continuation line, and a literal pipe cannot appear in an event.
        Return "BEGIN:VCALENDAR" & vbCrLf & "VERSION:2.0" & vbCrLf &
               String.Concat(strEvents.Select(Function(s) "BEGIN:VEVENT" & vbCrLf & s.Replace("|", vbCrLf) & vbCrLf & "END:VEVENT" & vbCrLf)) & "END:VCALENDAR" & vbCrLf
    End Function

    ''' <summary>Writes the text into a temp file and returns its file: URL.</summary>
    Private Shared Function FileURL(strName As String, strText As String) As String
        ' CreateDirectory does nothing when the folder already exists, so FileURL can be called
        ' repeatedly.
        Directory.CreateDirectory(strDir)
        ' WriteAllText replaces an existing file. The update and reopen tests rely on this to
        ' change what an already added URL delivers.
        File.WriteAllText(Path.Combine(strDir, strName), strText)
        Return New Uri(Path.Combine(strDir, strName)).AbsoluteUri
    End Function

    Private Shared Function OpenDialog() As HostWindow
        ' Assigning to the function name sets the return value. The host is then used for the
        ' ribbon click that opens the form the other helpers reach through CurrForm.
        OpenDialog = StartHost()
        ClickRibbon(OpenDialog.pnlRibbon, "Nachricht mit Monatskalendern")
    End Function

    ''' <summary>"+" answered with the URL in frmInputiCal and the title in the input box.</summary>
    Private Shared Sub AddCalendar(strURL As String, strTitle As String, ParamArray objMore() As Action(Of Form))
        ' Handlers are registered before the button click that opens the dialogs, in the order the
        ' dialogs are expected: first the URL form, then Enter(strTitle) for the title prompt,
        ' then any extra handlers.
        Answer(Sub(f)
                   ' With a different form in front, this conversion throws, so an unexpected
                   ' dialog order fails the test.
                   Dim frm As frmInputiCal = f
                   frm.txtInput.Text = strURL
                   frm.btnOK.PerformClick()
               End Sub, Enter(strTitle))
        ' Extra handlers come after the two standard answers, so they serve dialogs that open
        ' later, such as the error notice after a failed download.
        Answer(objMore)
        CurrForm.btnAddCalendar.PerformClick()
    End Sub

    Private Shared Function Marked() As String
        ' Sorts the marked dates and joins them as dd.MM. with spaces. Marks on 10 and 9 March
        ' give "09.03. 10.03.", independent of dictionary insertion order.
        Return String.Join(" ", iCalDatesToMark.Keys.OrderBy(Function(d) d).Select(Function(d) d.ToString("dd.MM.")))
    End Function

    Private Shared Function Grid() As DataGridView
        Return CurrForm.dgviCalendars
    End Function

    ''' <summary>Serves the texts by path on 127.0.0.1 (a free port) until disposed; others give 404.</summary>
    Private Class IcsServer
        Implements IDisposable
        ''' <summary>
        ''' Maps a request path without its leading slash, such as "ferien.ics", to the body sent
        ''' back. It is concurrent because the test thread writes entries while the server thread
        ''' reads them.
        ''' </summary>
        Public ReadOnly Files As New Concurrent.ConcurrentDictionary(Of String, String)
        Public ReadOnly BaseURL As String
        Private ReadOnly objListener As New HttpListener

        Public Sub New()
            ' Port 0 lets the operating system pick a free port. The port is read and released at
            ' once so that HttpListener can use it.
            Dim objPort As New TcpListener(IPAddress.Loopback, 0)
            objPort.Start()
            ' HttpListener prefixes must end with a slash, and tests append file names directly to
            ' BaseURL.
            BaseURL = "http://127.0.0.1:" & CType(objPort.LocalEndpoint, IPEndPoint).Port & "/"
            objPort.Stop()
            objListener.Prefixes.Add(BaseURL)
            objListener.Start()
            ' A background thread, so a GetContext call blocked on a request cannot keep the test
            ' process alive.
            Call New Thread(AddressOf Serve) With {.IsBackground = True}.Start()
        End Sub

        Private Sub Serve()
            Try
                Do
                    ' GetContext blocks until a request arrives. Once Dispose closes the listener
                    ' it throws, and the empty Catch ends the loop and the thread.
                    Dim objContext = objListener.GetContext()
                    Dim strText As String = Nothing
                    ' AbsolutePath excludes any query string. Unknown paths get a 404 with an
                    ' empty body, which is how "fehlt.ics" becomes an unreachable address.
                    If Files.TryGetValue(objContext.Request.Url.AbsolutePath.TrimStart("/"c), strText) Then
                        Dim bytText = Text.Encoding.UTF8.GetBytes(strText)
                        objContext.Response.OutputStream.Write(bytText, 0, bytText.Length)
                    Else
                        objContext.Response.StatusCode = 404
                    End If
                    ' Closing the response sends it; until then the client keeps waiting.
                    objContext.Response.Close()
                Loop
            Catch
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Closing the listener makes the blocked GetContext in Serve throw, which stops the
            ' server thread.
            objListener.Close()
        End Sub
    End Class

    <Fact> Public Sub AddDownloadsMarksDaysWithTooltipsAndJoinsLegendOfMail()
        OnUI(Sub()
                 Using objServer As New IcsServer
                     ' DTEND of a date-only event is exclusive: 9 to 11 March marks only the 9th
                     ' and 10th, as asserted below.
                     objServer.Files("ferien.ics") = ICS("DTSTART;VALUE=DATE:20260309|DTEND;VALUE=DATE:20260311|SUMMARY:Osterferien")
                     Dim objHost = OpenDialog()
                     AddCalendar(objServer.BaseURL & "ferien.ics", "Schulferien")

                     Assert.Equal(1, Grid().Rows.Count)
                     Dim objRow = Grid().Rows(0)
                     Assert.Equal("Schulferien", objRow.Cells(CurrForm.dgvcDateTitle.Index).Value)
                     Grid().CurrentCell = objRow.Cells(CurrForm.dgvcDateTitle.Index)
                     Assert.True(objRow.Cells(CurrForm.dgvcShowDates.Index).Value)
                     Assert.True(File.Exists(Path.Combine(AppDataPath(), "iCal", objRow.Cells(CurrForm.dgvcDateipfad.Index).Value)))
                     Assert.Equal("09.03. 10.03.", Marked())
                     Assert.Equal("Osterferien", iCalDatesToMark(#3/10/2026#).ToolTip)
                     ' Shows March 2026 so the day buttons exist, then takes the first button
                     ' labelled "10".
                     CurrForm.ucCal_1.GotoDate(#3/1/2026#)
                     Dim btnDay = CurrForm.ucCal_1.pnlButtons.Controls.Cast(Of Control).First(Function(b) b.Text = "10")
                     Assert.Equal(objRow.Cells(CurrForm.dgvcDateColor.Index).Style.BackColor, btnDay.BackColor)

                     CurrForm.btnOK.PerformClick()
                     ' Gives the message loop 300 ms to finish creating the mail before its HTML
                     ' body is read.
                     Pump(300)
                     ' The legend is expected to pair the character g inside a font tag with the
                     ' calendar title.
                     Assert.Contains(">g</font> = Schulferien", objHost.OutlookApp.ActiveInspector().CurrentItem.HTMLBody)
                     objHost.Close()
                 End Using
             End Sub)
    End Sub

    <Theory>
    <InlineData("fehlt.ics", "Titel", True)>
    <InlineData("", "Titel", False)>
    <InlineData("ok.ics", "", False)>
    Public Sub AddWithUnreachableURLOrEmptyInputLeavesGridUnchanged(strURL As String, strTitle As String, blnError As Boolean)
        OnUI(Sub()
                 Using objServer As New IcsServer
                     Dim objHost = OpenDialog()
                     If strURL <> "" Then strURL = objServer.BaseURL & strURL
                     ' An empty title is paired with a valid file, so only the missing title can
                     ' keep the row out of the grid.
                     If strTitle = "" Then strURL = FileURL("ok.ics", ICS("DTSTART:20260310T100000|SUMMARY:x"))
                     ' Reply(OK) closes the error notice in the case where one appears.
                     AddCalendar(strURL, strTitle, Reply(DialogResult.OK))
                     Assert.Equal(0, Grid().Rows.Count)
                     Assert.Equal(blnError, DialogTexts.Any(Function(s) s.StartsWith("Unter der angegebenen Adresse konnte kein iCal-Kalender")))
                     objHost.Close()
                 End Using
             End Sub)
    End Sub

    <Fact> Public Sub ParsesDateOnlyAndDateTimeEventsFoldedLinesAndSkipsAlarms()
        OnUI(Sub()
                 Dim objHost = OpenDialog()
                 AddCalendar(FileURL("regeln.ics", ICS(
                     "DTSTART;VALUE=DATE:20260302|DTEND;VALUE=DATE:20260303|SUMMARY;LANGUAGE=de:Ferien\, An| fang",
                     "DTSTART;VALUE=DATE:20260309|DTEND;VALUE=DATE:20260312|SUMMARY:Mehrtägig|BEGIN:VALARM|SUMMARY:Alarm|END:VALARM",
                     "DTSTART;TZID=""Europe/Berlin"":20260316T100000|DTEND;TZID=Europe/Berlin:20260316T110000|SUMMARY:Termin",
                     "DTSTART:20260318T120000Z|DTEND:20260320T120000Z|SUMMARY:Tagung",
                     "DTSTART;VALUE=DATE:20260325|SUMMARY:Ohne Ende",
                     "DTSTART:kaputt|SUMMARY:Ungültig")), "Regeln")

                 ' Trace: 02.03 (end exclusive), 09 to 11.03 (end 12 exclusive), 16.03 (short
                 ' timed event), 18 to 20.03 (timed end at noon on the 20th counts), 25.03 (no
                 ' DTEND, one day). DTSTART "kaputt" adds nothing.
                 Assert.Equal("02.03. 09.03. 10.03. 11.03. 16.03. 18.03. 19.03. 20.03. 25.03.", Marked())
                 ' Expects the folded " fang" line joined without the space and "\," unescaped to
                 ' a comma; the LANGUAGE parameter on SUMMARY is ignored.
                 Assert.Equal("Ferien, Anfang", iCalDatesToMark(#3/2/2026#).ToolTip)
                 ' The VALARM's own SUMMARY must not replace the event's title.
                 Assert.Equal("Mehrtägig", iCalDatesToMark(#3/11/2026#).ToolTip)
                 objHost.Close()
             End Sub)
    End Sub

    <Theory>
    <InlineData("BEGIN:VCALENDAR|VERSION:2.0|END:VCALENDAR", 1)>
    <InlineData("<html><body>Kein Kalender</body></html>", 0)>
    Public Sub FileWithoutEventsIsKeptEmptyButNoCalendarIsDropped(strText As String, intRows As Integer)
        OnUI(Sub()
                 Dim objHost = OpenDialog()
                 AddCalendar(FileURL("leer.ics", strText.Replace("|", vbCrLf)), "Leer")
                 ' An empty but valid calendar keeps its row; an HTML page adds none. Neither case
                 ' marks days or adds a legend.
                 Assert.Equal(intRows, Grid().Rows.Count)
                 Assert.Empty(iCalDatesToMark)
                 Assert.Empty(iCalLegends)
                 objHost.Close()
             End Sub)
    End Sub

    <Fact> Public Sub UntickingHidesDaysAndLegendAndTickingBringsThemBack()
        OnUI(Sub()
                 Dim objHost = OpenDialog()
                 AddCalendar(FileURL("a.ics", ICS("DTSTART;VALUE=DATE:20260310|SUMMARY:A")), "A")
                 ' Column 0 is set directly; unticking is expected to clear both the marks and the
                 ' legend entry at once.
                 Grid().Rows(0).Cells(0).Value = False
                 Assert.Empty(iCalDatesToMark)
                 Assert.Empty(iCalLegends)
                 Grid().Rows(0).Cells(0).Value = True
                 Assert.Equal("10.03.", Marked())
                 Assert.Equal({"A"}, iCalLegends.Keys)
                 objHost.Close()
             End Sub)
    End Sub

    <Fact> Public Sub ColourCellOpensColourDialogAndNewColourIsUsedAtOnce()
        OnUI(Sub()
                 Dim objHost = OpenDialog()
                 AddCalendar(FileURL("a.ics", ICS("DTSTART;VALUE=DATE:20260310|SUMMARY:A")), "A")
                 Answer(Sub(f)
                            CurrForm.cdBackgroundColor.Color = Color.Red
                            f.DialogResult = DialogResult.OK
                        End Sub)
                 ' Calls the grid's protected OnCellClick as a click on row 0's colour cell would.
                 ' The queued handler answers the colour dialog with red and OK.
                 Raise(Grid(), "OnCellClick", New DataGridViewCellEventArgs(CurrForm.dgvcDateColor.Index, 0))

                 ' Colours are compared via ToArgb because Color equality also compares names, so
                 ' Color.Red and the same ARGB value otherwise differ.
                 Assert.Equal(Color.Red.ToArgb(), Grid().Rows(0).Cells(CurrForm.dgvcDateColor.Index).Style.BackColor.ToArgb())
                 Assert.Equal(Color.Red.ToArgb(), iCalDatesToMark(#3/10/2026#).LegendColor.ToArgb())
                 Assert.Equal(Color.Red.ToArgb(), iCalLegends("A").ToArgb())
                 objHost.Close()
             End Sub)
    End Sub

    <Fact> Public Sub UpdateDownloadsAgainShowsNewEventsAndDropsCalendarsThatAreNoLongerOne()
        OnUI(Sub()
                 Dim objHost = OpenDialog()
                 Dim strA = FileURL("a.ics", ICS("DTSTART;VALUE=DATE:20260310|SUMMARY:A"))
                 Dim strB = FileURL("b.ics", ICS("DTSTART;VALUE=DATE:20260320|SUMMARY:B"))
                 AddCalendar(strA, "A")
                 AddCalendar(strB, "B")
                 ' A now delivers HTML and B a moved event. The update is expected to drop A and
                 ' replace B's dates.
                 FileURL("a.ics", "<html></html>")
                 FileURL("b.ics", ICS("DTSTART;VALUE=DATE:20260321|SUMMARY:B neu"))
                 Answer(Reply(DialogResult.OK))
                 CurrForm.btnUpdateCalendar.PerformClick()

                 Assert.Equal("iCal-Kalender erfolgreich aktualisiert!", DialogTexts.Last())
                 Assert.Equal(1, Grid().Rows.Count)
                 Assert.Equal("B", Grid().Rows(0).Cells(CurrForm.dgvcDateTitle.Index).Value)
                 Assert.Equal("21.03.", Marked())
                 Assert.Equal("B neu", iCalDatesToMark(#3/21/2026#).ToolTip)
                 objHost.Close()
             End Sub)
    End Sub

    <Fact> Public Sub RemoveDropsSelectedCalendarAndLaterRowsKeepTheirDaysEvenOffline()
        OnUI(Sub()
                 Dim objHost = OpenDialog()
                 AddCalendar(FileURL("a.ics", ICS("DTSTART;VALUE=DATE:20260310|SUMMARY:A")), "A")
                 AddCalendar(FileURL("b.ics", ICS("DTSTART;VALUE=DATE:20260320|SUMMARY:B")), "B")
                 AddCalendar(FileURL("c.ics", ICS("DTSTART;VALUE=DATE:20260330|SUMMARY:C")), "C")
                 ' B's file is deleted before row A is removed. The assertions expect B's days to
                 ' stay, so removing a row must not depend on downloading the later rows again.
                 File.Delete(Path.Combine(strDir, "b.ics"))
                 Grid().ClearSelection()
                 Grid().Rows(0).Selected = True
                 Answer(Reply(DialogResult.OK))
                 CurrForm.btnRemoveCalendar.PerformClick()

                 Assert.Equal({"B", "C"}, Grid().Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(CurrForm.dgvcDateTitle.Index).Value)))
                 Assert.Equal("20.03. 30.03.", Marked())
                 Assert.Equal("B", iCalDatesToMark(#3/20/2026#).ToolTip)
                 objHost.Close()
             End Sub)
    End Sub

    <Fact> Public Sub ClosingSavesDefinitionsAndNextOpeningBringsThemBackAndDownloads()
        OnUI(Sub()
                 Dim objHost = OpenDialog()
                 Dim strA = FileURL("a.ics", ICS("DTSTART;VALUE=DATE:20260310|SUMMARY:A"))
                 AddCalendar(strA, "A")
                 Dim intColor = Grid().Rows(0).Cells(CurrForm.dgvcDateColor.Index).Style.BackColor.ToArgb()
                 ' Done is expected to write iCalDefinitions.xml with Title, colour as an ARGB
                 ' integer, and URL, in that order.
                 CurrForm.btnDone.PerformClick()
                 Dim xdDefs = XDocument.Load(Path.Combine(AppDataPath(), "iCalDefinitions.xml"))
                 Assert.Equal({"A", intColor.ToString(), strA}, xdDefs.Root.Element("Definition").Elements().Select(Function(x) x.Value))

                 ' New content before reopening; the expected 11.03 shows that reopening downloads
                 ' the calendar again.
                 FileURL("a.ics", ICS("DTSTART;VALUE=DATE:20260311|SUMMARY:A neu"))
                 ClickRibbon(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 Dim objRow = Grid().Rows(0)
                 Assert.Equal("A", objRow.Cells(CurrForm.dgvcDateTitle.Index).Value)
                 Assert.Equal(strA, objRow.Cells(CurrForm.dgvcDateURL.Index).Value)
                 Assert.Equal(intColor, objRow.Cells(CurrForm.dgvcDateColor.Index).Style.BackColor.ToArgb())
                 ' The reloaded row's tick is set explicitly before the marks are checked.
                 objRow.Cells(0).Value = True
                 Assert.Equal("11.03.", Marked())
                 objHost.Close()
             End Sub)
    End Sub

    <Fact> Public Sub LoadOfSavedDefinitionsDropsEntriesWhoseFileHoldsNoCalendar()
        OnUI(Sub()
                 StartHost().Close()
                 Dim strA = FileURL("a.ics", "kein Kalender")
                 Dim strB = FileURL("b.ics", ICS("DTSTART;VALUE=DATE:20260320|SUMMARY:B"))
                 ' Both URLs are downloaded into the local store first, so the definitions written
                 ' next refer to files that already exist.
                 DownloadiCal(strA)
                 DownloadiCal(strB)
                 ' Colours are stored as ARGB integers; -65536 equals Color.Red.ToArgb(), which
                 ' the colour assertion for row B expects.
                 File.WriteAllText(Path.Combine(AppDataPath(), "iCalDefinitions.xml"),
                     "<iCalDefinitions><Definition><Title>A</Title><Color>-16776961</Color><URL>" & strA & "</URL></Definition>" &
                     "<Definition><Title>B</Title><Color>-65536</Color><URL>" & strB & "</URL></Definition></iCalDefinitions>")
                 Dim objHost = StartHost(blnFresh:=False)
                 ClickRibbon(objHost.pnlRibbon, "Nachricht mit Monatskalendern")

                 Assert.Equal(1, Grid().Rows.Count)
                 Assert.Equal("B", Grid().Rows(0).Cells(CurrForm.dgvcDateTitle.Index).Value)
                 Assert.Equal(Color.Red.ToArgb(), Grid().Rows(0).Cells(CurrForm.dgvcDateColor.Index).Style.BackColor.ToArgb())
                 ' DatesFromiCal(0) holds the events of the only remaining row, here B's single
                 ' start on 20 March.
                 Assert.Equal({#3/20/2026#}, DatesFromiCal(0).Select(Function(t) t.DTSTART))
                 objHost.Close()
             End Sub)
    End Sub

    <Fact> Public Sub InfoPictureOpensInfoDialogWhoseLinksOpenThroughRunURL()
        OnUI(Sub()
                 Dim objHost = OpenDialog()
                 Dim strTitle As String = ""
                 Answer(Sub(f)
                            Dim frm As frmInfoiCal = f
                            strTitle = frm.Text
                            For Each objLink In {frm.llLink1, frm.llLink2, frm.llLink3}
                                ' Each link label is clicked through its first link.
                                Raise(objLink, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(objLink.Links(0)))
                            Next
                            frm.btnOK.PerformClick()
                        End Sub)
                 Raise(CurrForm.pbiCalInfo, "OnClick", EventArgs.Empty)
                 Assert.Equal("iCal-Kalender", strTitle)
                 ' WaitFor polls, so URLs opened after a delay still count.
                 Assert.True(WaitFor(Function() OpenedURLs().Length = 3))
                 ' Sorted before comparing because the order in which the three links are opened
                 ' is not fixed.
                 Assert.Equal({"http://www.bundesliga.com/de/bundesliga/news/hol-dir-den-bundesliga-spielplan-auf-dein-smartphone-ical-outlook.jsp", "https://calovo.de", "https://www.wann-is-was.de"}, OpenedURLs().OrderBy(Function(s) s))
                 objHost.Close()
             End Sub)
    End Sub

End Class
