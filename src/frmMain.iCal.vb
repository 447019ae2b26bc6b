' Manages the grid of iCal calendars on the main form and turns their appointments into day marks
' on the three month controls. Adding a calendar downloads it, takes a color from the front of
' iCalColors, stores the URL, the local file name and the title in a row, and loads the
' appointments with AddiCalDates. Ticking a row's show box commits the edit at once and raises
' CellValueChanged, which rebuilds iCalDatesToMark and iCalLegends from DatesFromiCal and redraws
' the controls. The grid is written to XML in AppDataPath when the form closes and read back by
' LoadiCalDefinitions. Any row whose dates cannot be loaded is removed.
Imports System.Xml.XPath

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a calendar. The dialog returns the URL in its Tag, and an empty Tag or an empty
    ''' description ends the handler with the grid unchanged.
    ''' </summary>
    Private Sub btnAddCalendar_Click(sender As Object, e As EventArgs) Handles btnAddCalendar.Click
        Dim frmInpiCal As frmInputiCal
        Dim strCalUrl As String = String.Empty
        Dim strTitle As String = String.Empty

        Dim hRow As DataGridViewRow = Nothing
        Dim iCalRow As Integer = -1

        Dim ie As Integer
        frmInpiCal = New frmInputiCal
        frmInpiCal.Text = txtTitel
        frmInpiCal.ShowDialog()

        strCalUrl = CStr(frmInpiCal.Tag)
        frmInpiCal.Dispose()
        If strCalUrl <> String.Empty Then
            strTitle = InpBoxEx("Bitte geben Sie eine Beschreibung des iCal-Kalenders ein:", txtTitel, "", eIcons.vbQuestion, "OK", "", False, "", False, False)
            If strTitle <> String.Empty Then
                Try
                    ' Reuses the first row that has no URL. If there is none, iCalRow stays -1 and
                    ' a new row is appended further down.
                    For ie = 0 To dgviCalendars.Rows.Count - 1
                        If String.IsNullOrEmpty(dgviCalendars.Rows(ie).Cells(dgvcDateURL.Index).Value) Then
                            iCalRow = ie
                            Exit For
                        End If
                    Next ie

                    ' download
                    DownloadiCal(strCalUrl)
                    ' The download runs before any row is created, so if the URL fails, the Catch
                    ' shows the error and the grid has no new row.
                    If iCalRow = -1 Then
                        iCalRow = dgviCalendars.Rows.Add()
                    End If


                    hRow = dgviCalendars.Rows(iCalRow)
                    ' Treats iCalColors as a rotating queue. The first color is used, and a random
                    ' one is appended in its place, so the list keeps its length.
                    hRow.Cells(dgvcDateColor.Index).Style.BackColor = iCalColors(0)
                    iCalColors.RemoveAt(0)
                    iCalColors.Add(GetRandomColor)

                    hRow.Cells(dgvcDateURL.Index).Value = strCalUrl
                    ' The local file name comes from the URL. It is combined with AppDataPath\iCal
                    ' when the dates are loaded.
                    hRow.Cells(dgvcDateipfad.Index).Value = GetFileNameOfiCal(strCalUrl)
                    hRow.Cells(dgvcDateTitle.Index).Value = strTitle

                    ' Kalenderdaten extrahieren und abspeichern
                    If Not (AddiCalDates(iCalRow, IO.Path.Combine(AppDataPath, "iCal", hRow.Cells(dgvcDateipfad.Index).Value))) Then
                        ' AddiCalDates returns False when the file gives no usable calendar. The
                        ' half-filled row is then dropped, including a reused empty row.
                        dgviCalendars.Rows.Remove(hRow)
                    Else
                        ' Checking the row raises CellValueChanged, which rebuilds the marks
                        ' unless Startup is set; EndEdit first, or a checkbox left in edit mode reverts it.
                        dgviCalendars.EndEdit()
                        dgviCalendars.Rows(iCalRow).Cells(dgvcShowDates.Index).Value = True
                    End If

                Catch ex As Exception
                    MsgBoxError("Unter der angegebenen Adresse konnte kein iCal-Kalender heruntergeladen werden. Bitte überprüfen Sie die URL und probieren Sie es erneut.", "", "", False)
                End Try
            End If
        End If

        ' Counts only rows with a URL, so blank placeholder rows do not enable the update button.
        btnUpdateCalendar.Enabled = (GetCurrentRowCount() > 0)
    End Sub
    ''' <summary>
    ''' Returns the number of grid rows whose URL cell is non-empty, that is, the configured
    ''' calendars.
    ''' </summary>
    Private Function GetCurrentRowCount() As Integer
        Dim hRow As DataGridViewRow
        GetCurrentRowCount = 0

        For Each hRow In dgviCalendars.Rows
            If Not (String.IsNullOrEmpty(hRow.Cells(dgvcDateURL.Index).Value)) Then
                GetCurrentRowCount += 1
            End If
        Next

    End Function

    Private Function GetRandomColor() As Color
        ' The upper bound of Next is exclusive, so each channel falls in 0..255. FromArgb with
        ' three arguments gives an opaque color.
        Return Color.FromArgb(RandomGenerator.Next(0, 256), RandomGenerator.Next(0, 256), RandomGenerator.Next(0, 256))
    End Function

    Private Sub dgviCalendars_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgviCalendars.CellValueChanged
        ' Startup suppresses the rebuild while the grid is being filled programmatically.
        If Startup Then
            Exit Sub
        End If

        RefreshSelectediCalDates()
    End Sub

    ''' <summary>
    ''' Recomputes every mark from scratch. Both dictionaries are cleared first, so unticked
    ''' calendars simply drop out, and the month controls are redrawn at the end.
    ''' </summary>
    Private Sub RefreshSelectediCalDates()
        Dim cDatVon As Date = Date.MinValue
        Dim cDatBis As Date = Date.MinValue
        Dim hRow As DataGridViewRow
        Dim hiCalTermin As tiCalTermin

        ' Daten aus den selektierten iCal-Kalendern merken
        iCalDatesToMark.Clear()
        iCalLegends.Clear()

        For Each hRow In dgviCalendars.Rows
            If (hRow.Cells(dgvcShowDates.Index).Value = True) Then
                ' alle Daten Anzeigen
                For Each hiCalTermin In DatesFromiCal(hRow.Index)
                    ' The walk starts at DTSTART's time of day and steps by whole days while the
                    ' date is still at or before DTEND. From 3rd 10:00 to 5th 09:00 it marks the
                    ' 3rd and the 4th: the step to the 5th at 10:00 is already past the end.
                    cDatVon = hiCalTermin.DTSTART
                    cDatBis = hiCalTermin.DTEND
                    Do While cDatVon <= cDatBis
                        If Not (iCalDatesToMark.ContainsKey(cDatVon.Date)) Then
                            iCalDatesToMark.Add(cDatVon.Date, New tiCalCalenderUnit)
                        End If
                        ' When several ticked calendars share a day, the row processed last sets
                        ' the color. Tooltips from all of them accumulate, one summary per line.
                        iCalDatesToMark(cDatVon.Date).LegendColor = hRow.Cells(dgvcDateColor.Index).Style.BackColor
                        If Not (String.IsNullOrEmpty(iCalDatesToMark(cDatVon.Date).ToolTip)) Then
                            iCalDatesToMark(cDatVon.Date).ToolTip &= vbCrLf
                        End If
                        iCalDatesToMark(cDatVon.Date).ToolTip &= hiCalTermin.SUMMARY
                        ' The legend is keyed by title, so two calendars with the same title show
                        ' once, with the color of the first one.
                        If Not (iCalLegends.ContainsKey(hRow.Cells(dgvcDateTitle.Index).Value)) Then
                            iCalLegends.Add(hRow.Cells(dgvcDateTitle.Index).Value, hRow.Cells(dgvcDateColor.Index).Style.BackColor)
                        End If

                        cDatVon = cDatVon.AddDays(1)
                    Loop
                Next

            End If
        Next

        UpdateCalendarControls()
    End Sub

    ''' <summary>
    ''' Commits a checkbox as soon as it is clicked. Without this, CellValueChanged would fire only
    ''' after the cell loses focus.
    ''' </summary>
    Private Sub dgviCalendars_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgviCalendars.CurrentCellDirtyStateChanged
        ' get changes from active control
        If (dgviCalendars.IsCurrentCellDirty) Then
            dgviCalendars.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub UpdateCalendarControls()
        ucCal_1.UpdateCal()
        ucCal_2.UpdateCal()
        ucCal_3.UpdateCal()
    End Sub

    ''' <summary>
    ''' Re-downloads every configured calendar and replaces its dates in turn. An error on one row
    ''' is shown and the loop moves on to the next row.
    ''' </summary>
    Private Sub UpdateiCalCalendars()
        Dim lstRemoveiCalRows As New List(Of DataGridViewRow)

        ' The button states are computed from the rows as they are before this refresh.
        btnUpdateCalendar.Enabled = (GetCurrentRowCount() > 0)
        btnRemoveCalendar.Enabled = (GetCurrentRowCount() > 0)

        ' alle iCal-Kalender updaten
        For Each hRow As DataGridViewRow In dgviCalendars.Rows
            Try
                If String.IsNullOrEmpty(hRow.Cells(dgvcDateURL.Index).Value) Then
                    ' an der Stelle gibt es keinen Kalender
                Else
                    ' download iCal-Kalender
                    DownloadiCal(hRow.Cells(dgvcDateURL.Index).Value)

                    ' Termine Löschen
                    RemoveiCalDates(hRow.Index, False)

                    ' Alle Termine anzeigen
                    If Not (AddiCalDates(hRow.Index, IO.Path.Combine(AppDataPath, "iCal", hRow.Cells(dgvcDateipfad.Index).Value))) Then
                        ' Failed rows are only collected here and removed after the loop, because
                        ' removing rows from dgviCalendars.Rows while enumerating it would break
                        ' the For Each.
                        lstRemoveiCalRows.Add(hRow)
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        Next

        ' alle Kalender, die nicht nutzbar waren, löschen
        For Each hRow As DataGridViewRow In lstRemoveiCalRows
            ' The dates are removed while the row still exists, because RemoveiCalDates is keyed
            ' by the row index.
            RemoveiCalDates(hRow.Index, True)
            dgviCalendars.Rows.Remove(hRow)
        Next

        RefreshSelectediCalDates()
    End Sub

    Private Sub btnUpdateCalendar_Click(sender As Object, e As EventArgs) Handles btnUpdateCalendar.Click
        UpdateiCalCalendars()
        ' The message appears after the refresh returns, including when single rows reported
        ' errors or were dropped.
        MsgBoxInfo("iCal-Kalender erfolgreich aktualisiert!", "", 0, Nothing, "", False)
    End Sub

    Private Sub btnRemoveCalendar_Click(sender As Object, e As EventArgs) Handles btnRemoveCalendar.Click
        ' Each selected row has its dates dropped by index before the row leaves the grid. The
        ' remaining calendars are then refreshed, which also recomputes the marks and the button
        ' states.
        For Each hRow As DataGridViewRow In dgviCalendars.SelectedRows
            RemoveiCalDates(hRow.Index, True)
            dgviCalendars.Rows.Remove(hRow)
        Next

        UpdateiCalCalendars()
    End Sub

    ''' <summary>
    ''' Writes one Definition element per row that has a URL: its title, its color as a signed ARGB
    ''' integer, and its URL. The whole file is replaced each time.
    ''' </summary>
    Private Sub SaveiCalDefinitions()
        Dim iCalDefinitionRoot As XElement
        Dim definitionRoot As XElement
        Dim xd As XDocument
        Dim strPath As String

        xd = New XDocument(New XDeclaration("1.0", "utf-8", "true"))
        iCalDefinitionRoot = New XElement("iCalDefinitions")

        definitionRoot = Nothing

        strPath = IO.Path.Combine(AppDataPath, "iCalDefinitions.xml")

        For Each hRow As DataGridViewRow In dgviCalendars.Rows
            If String.IsNullOrEmpty(hRow.Cells(dgvcDateURL.Index).Value) Then
                Continue For
            End If

            ' ToArgb packs alpha, red, green and blue into one Integer, and Color.FromArgb in
            ' LoadiCalDefinitions unpacks it.
            definitionRoot = New XElement("Definition",
                                         New XElement("Title", hRow.Cells(dgvcDateTitle.Index).Value),
                                         New XElement("Color", hRow.Cells(dgvcDateColor.Index).Style.BackColor.ToArgb),
                                         New XElement("URL", hRow.Cells(dgvcDateURL.Index).Value))
            iCalDefinitionRoot.Add(definitionRoot)
        Next

        xd.Add(iCalDefinitionRoot)

        xd.Save(strPath)

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the saved XML. DatesFromiCal is cleared first, so a missing file or a
    ''' missing root element leaves an empty date store.
    ''' </summary>
    Private Sub LoadiCalDefinitions()
        Dim hDgvrNewRow As DataGridViewRow = Nothing
        Dim xdiCalDefinition As XDocument = Nothing
        Dim xlMainElement As XElement = Nothing

        ' Kalenderdaten abräumen
        DatesFromiCal.Clear()

        ' Definitions laden
        If Not (IO.File.Exists(IO.Path.Combine(AppDataPath, "iCalDefinitions.xml"))) Then
            ' keine Konfiguration vorhanden
            Exit Sub
        End If

        ' xml-Dokument laden
        xdiCalDefinition = XDocument.Load(IO.Path.Combine(AppDataPath, "iCalDefinitions.xml"))

        ' Einträge anzeigen
        xlMainElement = xdiCalDefinition.XPathSelectElement("./iCalDefinitions")
        ' A document without the iCalDefinitions root is treated as no configuration.
        If xlMainElement Is Nothing Then
            ' fehlerhafte Daten
            Exit Sub
        End If

        For Each xlDefinition As XElement In xlMainElement.XPathSelectElements("./Definition")
            ' Rows.Add returns the new index, so the row is appended and then filled.
            hDgvrNewRow = dgviCalendars.Rows(dgviCalendars.Rows.Add())
            hDgvrNewRow.Cells(dgvcDateColor.Index).Style.BackColor = Color.FromArgb(CInt(xlDefinition.XPathSelectElement("./Color").Value))
            hDgvrNewRow.Cells(dgvcDateURL.Index).Value = xlDefinition.XPathSelectElement("./URL").Value
            hDgvrNewRow.Cells(dgvcDateTitle.Index).Value = xlDefinition.XPathSelectElement("./Title").Value
            hDgvrNewRow.Cells(dgvcDateipfad.Index).Value = GetFileNameOfiCal(hDgvrNewRow.Cells(dgvcDateURL.Index).Value)

            ' The new row is the last one, so Count - 1 is its index for AddiCalDates. A row that
            ' fails to load is removed again.
            If Not (AddiCalDates(dgviCalendars.Rows.Count - 1, hDgvrNewRow.Cells(dgvcDateipfad.Index).Value)) Then
                ' Kalender konnte nicht geladen werden, entfernen
                dgviCalendars.Rows.Remove(hDgvrNewRow)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only the first selected row decides: removing is offered only if that row holds a calendar.
    ''' </summary>
    Private Sub dgviCalendars_SelectionChanged(sender As Object, e As EventArgs) Handles dgviCalendars.SelectionChanged
        If dgviCalendars.SelectedRows.Count > 0 Then
            If Not (String.IsNullOrEmpty(dgviCalendars.SelectedRows(0).Cells(dgvcDateURL.Index).Value)) Then
                btnRemoveCalendar.Enabled = True
            Else
                btnRemoveCalendar.Enabled = False
            End If
        Else
            btnRemoveCalendar.Enabled = False
        End If
    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Persisting on FormClosing keeps the definitions without an explicit save command.
        SaveiCalDefinitions()
    End Sub

    Private Sub btnPrevNext_Click(sender As Object, e As EventArgs) Handles btnPrev.Click, btnNext.Click
        On Error Resume Next

        Dim newCalNum As Integer
        Dim oCalControls() As ucCalender
        ' CurrCalNum moves within 1 to 3. Prev is disabled on reaching 1 and Next on reaching 3,
        ' so the opposite button is always re-enabled.
        If sender Is btnPrev Then
            btnNext.Enabled = True
            newCalNum = CurrCalNum - 1
            If newCalNum = 1 Then
                btnPrev.Enabled = False
            Else
                btnPrev.Enabled = True
            End If
        Else
            btnPrev.Enabled = True
            newCalNum = CurrCalNum + 1
            If newCalNum = 3 Then
                btnNext.Enabled = False
            Else
                btnNext.Enabled = True
            End If
        End If
        CurrCalNum = newCalNum

        Dim lNum As Integer

        oCalControls = New ucCalender() {ucCal_1, ucCal_2, ucCal_3}
        For Each oCal As ucCalender In oCalControls
            ' Takes the number after the underscore in the control name. For "ucCal_2", InStr
            ' gives 6, Mid from 7 yields "2", and only the control matching CurrCalNum stays
            ' visible.
            lNum = CInt(Mid(oCal.Name, InStr(oCal.Name, "_") + 1))
            oCal.Visible = (lNum = CurrCalNum)
        Next oCal
    End Sub

    Private Sub dgviCalendars_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgviCalendars.CellClick
        ' RowIndex -1 is the header row.
        If e.RowIndex = -1 Then
            Exit Sub
        End If

        ' A click on a row without a URL starts the add dialog. Success is detected by that same
        ' row now having a URL, because the add flow fills the first empty row.
        If (String.IsNullOrEmpty(dgviCalendars.Rows(e.RowIndex).Cells(dgvcDateURL.Index).Value)) Then
            ' no calendar here, add one
            btnAddCalendar_Click(btnAddCalendar, Nothing)

            ' check, if iCal has been added
            If Not (String.IsNullOrEmpty(dgviCalendars.Rows(e.RowIndex).Cells(dgvcDateURL.Index).Value)) Then
                ' success -> enable editing
                dgviCalendars.Rows(e.RowIndex).ReadOnly = False
                ' The row now holds a calendar, so removal is enabled without waiting for a
                ' selection change.
                btnRemoveCalendar.Enabled = True
            End If
        Else
            ' click cell
            If e.ColumnIndex = dgvcDateColor.Index Then
                ' open color dialog
                cdBackgroundColor.Color = dgviCalendars.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor
                ' Only a confirmed dialog changes the color. Cancel leaves both the row and the
                ' marks untouched.
                If cdBackgroundColor.ShowDialog = Windows.Forms.DialogResult.OK Then
                    dgviCalendars.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = cdBackgroundColor.Color

                    ' force repaint to view color on screen
                    dgviCalendars.ClearSelection()
                    ' Clearing the selection and pumping messages lets the grid paint the new back
                    ' color, which the selection highlight would otherwise hide. The row is then
                    ' reselected.
                    DoEvents()
                    dgviCalendars.Rows(e.RowIndex).Selected = True

                    ' enforce recalculation because of new color
                    RefreshSelectediCalDates()
                End If
            End If
        End If

    End Sub

    Private Sub pbiCalInfo_Click(sender As Object, e As EventArgs) Handles pbiCalInfo.Click
        Dim nfoFrm As frmInfoiCal

        ' The info form is shown modally and disposed as soon as it closes.
        nfoFrm = New frmInfoiCal
        nfoFrm.ShowDialog()
        nfoFrm.Dispose()
    End Sub
End Class
