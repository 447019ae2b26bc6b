''' <summary>Public holidays and school holidays: frmMain's country and region menus, marking, the
''' edit dialog and the overview, and the date rules they rest on.</summary>
Public Class HolidayTests

    ''' <summary>Clicks the menu item as a user does: the menu raises ItemClicked.</summary>
    Private Shared Sub ClickMenu(cms As ContextMenuStrip, strText As String)
        ' First throws when no item has the text, so a misspelt caption fails the test at once.
        ' The pump lets the redraws triggered by the click run.
        Dim itm = cms.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = strText)
        Raise(cms, "OnItemClicked", New ToolStripItemClickedEventArgs(itm))
        Pump(50)
    End Sub

    ''' <summary>The day button's mark: 1 = Ferien, 3 = Feiertag, 0 = none of them.</summary>
    Private Shared Function Mark(ucCal As ucCalender, dtDay As Date) As Integer
        ' The day buttons carry their date in Tag. First throws if the shown month lacks the day,
        ' which is why the tests move the calendars with GotoDate first.
        Dim clrDay = ucCal.pnlButtons.Controls.OfType(Of Button)().First(Function(b) dtDay.Equals(b.Tag)).BackColor
        ' Only the two mark colours count, and any other back colour maps to 0.
        Return If(clrDay = GetMarkColor(1), 1, If(clrDay = GetMarkColor(3), 3, 0))
    End Function

    Private Shared Function Setting(strKey As String) As String
        ' The default is empty, so a key that was never written reads as "", which the last step
        ' of the edit-dialog test relies on.
        Return GetSetting("DranoNia", "OlMonatsKal", strKey, "")
    End Function

    ''' <summary>
    ''' Germany is the start country, with Baden-Württemberg as its region. Switching to Austria and
    ''' then Switzerland changes the region count, the label and the overview button, and the choice
    ''' survives closing and reopening the form.
    ''' </summary>
    <Fact> Public Sub CountryMenuSwitchesRegionsAndLabelsAndIsRestored()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 ClickRibbon(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 Assert.Equal({"Deutschland", "Österreich", "Schweiz"}, CurrForm.cmsCountry.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
                 ' There are 16 German states, and the region button breaks the long name over two
                 ' lines.
                 Assert.Equal(16, CurrForm.cmsBLKT.Items.Count)
                 Assert.Equal("Baden-" & vbNewLine & "Württemberg", CurrForm.dbtnFerien.Text)

                 ClickMenu(CurrForm.cmsCountry, "Österreich")
                 ' Austria has 9 states, and its overview button is enabled.
                 Assert.Equal(9, CurrForm.cmsBLKT.Items.Count)
                 Assert.Equal("Bundesland:", CurrForm.lBundeslandKanton.Text)
                 ' The first region (Burgenland) is chosen, although its school holidays were loaded before.
                 Assert.Equal("Semesterferien", GetFerien(#2/9/2026#))
                 Assert.True(CurrForm.btnFerienuebersicht.Enabled)

                 ClickMenu(CurrForm.cmsCountry, "Schweiz")
                 ' Switzerland lists 27 cantons, each with an image, and its overview is disabled.
                 Assert.Equal(27, CurrForm.cmsBLKT.Items.Count)
                 Assert.All(CurrForm.cmsBLKT.Items.Cast(Of ToolStripItem), Sub(i) Assert.NotNull(i.Image))
                 Assert.Equal("Kanton:", CurrForm.lBundeslandKanton.Text)
                 Assert.False(CurrForm.btnFerienuebersicht.Enabled)
                 ClickMenu(CurrForm.cmsBLKT, "Zürich")

                 ' Closing and reopening rebuilds the form from the saved settings, so the
                 ' country, label, canton and its short code all return.
                 CurrForm.Close()
                 ClickRibbon(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 Assert.Equal("Schweiz", CurrForm.dbtnFeiertage.Text)
                 Assert.Equal("Kanton:", CurrForm.lBundeslandKanton.Text)
                 Assert.Equal("Zürich", CurrForm.dbtnFerien.Text)
                 Assert.Equal("ZH", CurrBLKT)
                 Assert.False(CurrForm.btnFerienuebersicht.Enabled)
                 objHost.Close()
             End Sub)
    End Sub

    ''' <summary>
    ''' Baden-Württemberg is the start region. Switching to Bavaria and then Saxony reloads both the
    ''' holidays and the school holidays, and writes the region and its holiday list to the
    ''' settings.
    ''' </summary>
    <Fact> Public Sub RegionMenuLoadsRegionsHolidaysAndSavesThem()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 ClickRibbon(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 Assert.Equal("Weihnachtsferien", GetFerien(#12/23/2026#))
                 ClickMenu(CurrForm.cmsBLKT, "Bayern")
                 Assert.Equal("Bayern", Setting("DE/BLKT"))
                 ' The saved holiday list equals the region's default list as GetInclFTs builds
                 ' it.
                 Assert.Equal(GetInclFTs("BY"), Setting("DE/InclFTs"))
                 Assert.Equal("Mariä Himmelfahrt", GetFeiertag(#8/15/2026#))
                 ' 31 October is not a Bavarian holiday, but it is one in Saxony below.
                 Assert.Equal("", GetFeiertag(#10/31/2026#))
                 Assert.Equal("Weihnachtsferien", GetFerien(#12/24/2026#))
                 ' Bavaria's Christmas break starts a day later than the start region's, so 23
                 ' December is empty.
                 Assert.Equal("", GetFerien(#12/23/2026#))

                 ClickMenu(CurrForm.cmsBLKT, "Sachsen")
                 Assert.Equal("Reformationstag", GetFeiertag(#10/31/2026#))
                 Assert.Equal("Buß- und Bettag", GetFeiertag(#11/18/2026#))
                 Assert.Equal("", GetFeiertag(#8/15/2026#))
                 ' Saxony's winter break covers 9 February, a date that is Semesterferien in
                 ' Austria's first state.
                 Assert.Equal("Winterferien", GetFerien(#2/9/2026#))
                 objHost.Close()
             End Sub)
    End Sub

    ''' <summary>
    ''' Three calendars show December 2026 to February 2027, so marking is checked across the year
    ''' change. Holidays are marked 3 and school holidays 1, and unticking both boxes clears the
    ''' marks.
    ''' </summary>
    <Fact> Public Sub MarkingColoursHolidaysInAllCalendarsAcrossNewYear()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 ClickRibbon(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 With CurrForm
                     .ucCal_1.GotoDate(#12/1/2026#)
                     .ucCal_2.GotoDate(#1/1/2027#)
                     .ucCal_3.GotoDate(#2/1/2027#)
                     .cbFeiertage.Checked = True
                     ' Christmas Day and Epiphany carry the holiday mark while only holidays are
                     ' ticked, and 23 December has none yet.
                     Assert.Equal(3, Mark(.ucCal_1, #12/25/2026#))
                     Assert.Equal(3, Mark(.ucCal_2, #1/6/2027#))
                     Assert.Equal(0, Mark(.ucCal_1, #12/23/2026#))

                     .cbFerien.Checked = True
                     ' With school holidays ticked too, the Christmas break marks both 23 December
                     ' and 8 January in the next year's calendar.
                     Assert.Equal(1, Mark(.ucCal_1, #12/23/2026#))
                     Assert.Equal(1, Mark(.ucCal_2, #1/8/2027#))
                     Assert.Equal(0, Mark(.ucCal_3, #2/8/2027#))
                     ' A region switch redraws with the new region's holidays and school holidays.
                     ClickMenu(.cmsBLKT, "Bayern")
                     ' After the switch to Bavaria, 23 December leaves the break and 8 February
                     ' enters one.
                     Assert.Equal(0, Mark(.ucCal_1, #12/23/2026#))
                     Assert.Equal(1, Mark(.ucCal_3, #2/8/2027#))

                     .cbFeiertage.Checked = False
                     .cbFerien.Checked = False
                     Assert.Equal(0, Mark(.ucCal_1, #12/25/2026#))
                     Assert.Equal(0, Mark(.ucCal_3, #2/8/2027#))
                 End With
                 objHost.Close()
             End Sub)
    End Sub

    ''' <summary>
    ''' The edit dialog lists the country's 19 holidays with the region's defaults ticked. OK saves
    ''' the ticked ones and remarks the calendar, Cancel saves nothing, and unticking every entry
    ''' saves an empty list.
    ''' </summary>
    <Fact> Public Sub EditDialogListsCountrysHolidaysAndSavesTheTickedOnes()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 ClickRibbon(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 CurrForm.ucCal_1.GotoDate(#12/1/2026#)
                 CurrForm.cbFeiertage.Checked = True
                 Dim intItems, intTicked As Integer
                 Answer(Sub(f)
                            Dim clb = AllControls(f).OfType(Of CheckedListBox)().First()
                            intItems = clb.Items.Count
                            intTicked = clb.CheckedItems.Count
                            ' Items.Count - 2 is the entry the asserts expect to be 1.
                            ' Weihnachtstag: afterwards it is gone from the saved list, and 25
                            ' December is unmarked while 26 December stays marked.
                            clb.SetItemChecked(clb.Items.Count - 2, False)
                            f.DialogResult = DialogResult.OK
                        End Sub, Reply(DialogResult.Cancel))
                 CurrForm.btnFeiertageBearbeiten.PerformClick()
                 Assert.Equal(19, intItems)
                 ' The ticked count equals the number of entries in BW's default list, split at
                 ' semicolons.
                 Assert.Equal(Split(GetInclFTs("BW"), ";").Length, intTicked)
                 Assert.DoesNotContain("1. Weihnachtstag", Setting("DE/InclFTs"))
                 Assert.Equal(0, Mark(CurrForm.ucCal_1, #12/25/2026#))
                 Assert.Equal(3, Mark(CurrForm.ucCal_1, #12/26/2026#))

                 Dim strBefore = Setting("DE/InclFTs")
                 ' This second opening is answered by Cancel, so the saved list must stay as it
                 ' was.
                 CurrForm.btnFeiertageBearbeiten.PerformClick()
                 Assert.Equal(strBefore, Setting("DE/InclFTs"))
                 ' DialogTexts(1) is the second dialog, and its title names the country.
                 Assert.StartsWith("Feiertage bearbeiten: Deutschland", DialogTexts(1))

                 Answer(Sub(f)
                            Dim clb = AllControls(f).OfType(Of CheckedListBox)().First()
                            ' The checked indices are copied first, since unticking changes
                            ' CheckedIndices while it is being looped over.
                            For Each i As Integer In clb.CheckedIndices.Cast(Of Integer)().ToArray()
                                clb.SetItemChecked(i, False)
                            Next
                            f.DialogResult = DialogResult.OK
                        End Sub)
                 CurrForm.btnFeiertageBearbeiten.PerformClick()
                 Assert.Equal("", Setting("DE/InclFTs"))
                 Assert.Equal(0, Mark(CurrForm.ucCal_1, #12/26/2026#))
                 objHost.Close()
             End Sub)
    End Sub

    ''' <summary>
    ''' In Austria the overview lists one row per state in arrBLKuerzelAT's order and shows the
    ''' chosen year's dates. A year beyond the data leaves every date cell empty.
    ''' </summary>
    <Fact> Public Sub OverviewListsEveryRegionAndFollowsTheYear()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 ClickRibbon(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 ClickMenu(CurrForm.cmsCountry, "Österreich")
                 Dim lstRegions As New List(Of String)
                 Dim strSummer2026 As String = "", strSummer2027 As String = "", strOutside As String = ""
                 Answer(Sub(f)
                            Dim frm As frmFerienUebersicht = f
                            With frm.dgvFerien
                                lstRegions = .Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToList()
                                frm.clYear.SelectedItem = 2026
                                ' Row 8 is the ninth and last Austrian state, and its summer break
                                ' is read by column name with the year in front.
                                strSummer2026 = frm.clYear.Text & " " & .Rows(8).Cells("Sommerferien").Value
                                frm.clYear.SelectedItem = 2027
                                strSummer2027 = frm.clYear.Text & " " & .Rows(8).Cells("Sommerferien").Value
                                ' MaxJahrFerien + 2 is not among the offered years, so it is added
                                ' before it is chosen.
                                frm.clYear.Items.Add(MaxJahrFerien + 2)
                                frm.clYear.SelectedItem = MaxJahrFerien + 2
                                ' Every cell after the name column is concatenated. Empty or
                                ' Nothing values add nothing, so the result is empty when no dates
                                ' exist for that year.
                                strOutside = String.Concat(.Rows(8).Cells.Cast(Of DataGridViewCell).Skip(1).Select(Function(c) c.Value))
                            End With
                            f.DialogResult = DialogResult.Cancel
                        End Sub)
                 CurrForm.btnFerienuebersicht.PerformClick()
                 ' Each arrBLKuerzelAT entry is semicolon-separated, and its second field is the
                 ' name shown in the grid.
                 Assert.Equal(arrBLKuerzelAT.Select(Function(s) Split(s, ";")(1)), lstRegions)
                 Assert.Equal("2026 04.07. - 06.09.", strSummer2026)
                 Assert.Equal("2027 03.07. - 05.09.", strSummer2027)
                 Assert.Equal("", strOutside)
                 objHost.Close()
             End Sub)
    End Sub

    ''' <summary>Easter-based and weekday-based holidays in several years, two on one day, and
    ''' a year the school holiday data do not cover.</summary>
    <Theory>
    <InlineData(2024, "2024-03-29", "Karfreitag")>
    <InlineData(2025, "2025-04-21", "Ostermontag")>
    <InlineData(2027, "2027-05-27", "Fronleichnam")>
    <InlineData(2038, "2038-06-14", "Pfingstmontag")>
    <InlineData(2008, "2008-05-01", "Tag der Arbeit, Christi Himmelfahrt")>
    <InlineData(2030, "2030-11-20", "Buß- und Bettag")>
    Public Sub HolidayRulesGiveTheRightDates(intYear As Integer, strDate As String, strName As String)
        ' Runs without a host: it sets the country, the included-holiday list and the region
        ' directly, then loads one year's holidays.
        OnUI(Sub()
                 CurrCountry = "DE"
                 ' Buß- und Bettag is appended to BW's default list so the 2030 row can find it.
                 strInclFTs = GetInclFTs("BW") & ";Buß- und Bettag;"
                 CurrBLKT = "BW"
                 FeiertageLaden("DE", intYear, False)
                 ' In 2008 two holidays fall on 1 May, and GetFeiertag joins their names with a
                 ' comma and a space.
                 Assert.Equal(strName, GetFeiertag(Date.Parse(strDate)))
                 ' The previous day must carry no holiday, so a rule that is one day early fails.
                 Assert.Equal("", GetFeiertag(Date.Parse(strDate).AddDays(-1)))
                 ' For years past MaxJahrFerien no school holiday data exist, so mid-August reads
                 ' as empty.
                 If intYear > MaxJahrFerien Then Assert.Equal("", GetFerien(New Date(intYear, 8, 15)))
             End Sub)
    End Sub

End Class
