' Code-behind for the main dialog: it loads and saves its options in the per-user settings store,
' shows three month calendars side by side and lets the user pick a holiday country, a signature
' folder, a signature and an optional header text. Load fills the controls with Startup set, so
' the change handlers it calls or triggers skip saving. InitDialog is called separately to set the
' mode and signature path. The tooltip of lblSigPath holds the full signature path, which the
' folder handlers read back. Escape, CancelButton and the header double-click work together to
' expand or collapse the header box.
Imports System.ComponentModel
Imports TalriTia.ModFerienFeiertage

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The And operator evaluates both sides, which is harmless here because both are plain
    ''' property reads.
    ''' </summary>
    Private Sub frmMain_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Escape first collapses an expanded header box, as a double-click does (label, list, panel
        ' and form move back up and btnDone is cancel button again), instead of closing the dialog.
        If e.KeyCode = Keys.Escape And txtHeader.Height > txtHeader.MinimumSize.Height Then
            e.Handled = True
            txtHeader_DoubleClick(txtHeader, EventArgs.Empty)
        End If

    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim strValue As String
        Dim dtToday As Date
        Dim mitCountry As ToolStripMenuItem
        Dim itCountry As ToolStripItemClickedEventArgs = Nothing

        ' Any failing step is skipped and loading continues, so a missing resource or setting does
        ' not stop the dialog from opening.
        On Error Resume Next

        ' While Startup is True, the change handlers exit early and do not write settings back.
        Startup = True

        SetFormOptics(Me, True, Nothing, False)

        ttForm.SetToolTip(btnDone, "Dialog schließen, zurück zu " & GetApplicationName())

        ' The stored country code defaults to "DE". A stored code that matches none of the three
        ' Tags leaves every item unchecked and triggers no country click.
        strValue = GetSetting("DranoNia", "OlMonatsKal", "Country", "DE")
        CurrCountry = strValue

        With cmsCountry
            .Items.Clear()

            ' For each country, the item whose Tag equals the stored code is checked. That item
            ' also sets the button text and checkbox image and runs the click handler, as if the
            ' user had chosen it.
            mitCountry = .Items.Add("Deutschland", My.Resources.Germany_16)
            mitCountry.Tag = "DE"
            mitCountry.Checked = (CurrCountry = mitCountry.Tag)
            If mitCountry.Checked Then
                dbtnFeiertage.Text = "Deutschland"
                cbFeiertage.Image = mitCountry.Image
                itCountry = New ToolStripItemClickedEventArgs(mitCountry)
                cmsCountry_ItemClicked(mitCountry, itCountry)
            End If
            mitCountry = .Items.Add("Österreich", My.Resources.Austria_16)
            mitCountry.Tag = "AT"
            mitCountry.Checked = (CurrCountry = mitCountry.Tag)
            If mitCountry.Checked Then
                dbtnFeiertage.Text = "Österreich"
                cbFeiertage.Image = mitCountry.Image
                itCountry = New ToolStripItemClickedEventArgs(mitCountry)
                cmsCountry_ItemClicked(mitCountry, itCountry)
            End If
            mitCountry = .Items.Add("Schweiz", My.Resources.Switzerland_16)
            mitCountry.Tag = "CH"
            mitCountry.Checked = (CurrCountry = mitCountry.Tag)
            If mitCountry.Checked Then
                dbtnFeiertage.Text = "Schweiz"
                cbFeiertage.Image = mitCountry.Image
                itCountry = New ToolStripItemClickedEventArgs(mitCountry)
                cmsCountry_ItemClicked(mitCountry, itCountry)
            End If
        End With

        CurrYear = Now().Year
        ' Navigation is hidden per calendar so that only the first can go back and only the last
        ' can go forward, and the three stay in step.
        ucCal_1.btnAddCal.Visible = False
        ucCal_1.btnDelCal.Visible = False
        ucCal_1.btnNext.Visible = False
        ucCal_2.btnAddCal.Visible = False
        ucCal_2.btnPrev.Visible = False
        ucCal_2.btnNext.Visible = False
        ucCal_3.btnAddCal.Visible = False
        ucCal_3.btnPrev.Visible = False

        DatesToMark.Clear()

        ' The calendars show the current month and the next two. Adding a month clamps the day:
        ' starting on Jan 31 gives Feb 28 (or 29), then Mar 28, so the months stay consecutive.
        dtToday = Now()
        ucCal_1.GotoDate(dtToday)
        dtToday = dtToday.AddMonths(1)
        ucCal_2.GotoDate(dtToday)
        dtToday = dtToday.AddMonths(1)
        ucCal_3.GotoDate(dtToday)

        strValue = GetSetting("DranoNia", "OlMonatsKal", "InsHeaderText", "1")
        cbInsHeaderText.Checked = (strValue = "1")
        strValue = GetSetting("DranoNia", "OlMonatsKal", "HeaderText", "Sehr geehrter Herr Müller," & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "hier zur Abstimmung die Übersicht bereits belegter Termine:")
        txtHeader.Text = strValue
        ' The handler is called directly so that txtHeader.Enabled matches the loaded value even
        ' if CheckedChanged did not fire. Because Startup is still True, nothing is saved.
        cbInsHeaderText_CheckedChanged(cbInsHeaderText, Nothing)

        ' The grid is emptied before the definitions are loaded, and the calendars are updated
        ' only afterwards, so they use the freshly loaded list.
        dgviCalendars.Rows.Clear()
        LoadiCalDefinitions()
        UpdateiCalCalendars()

        Startup = False

    End Sub

    Public Sub InitDialog(strMode As String)

        Dim strValue As String

        On Error Resume Next

        CurrMode = strMode

        tlpMailContent.Visible = False

        ' The form is shortened by the hidden mail panel only on the first call. Later calls would
        ' otherwise shrink it again.
        If Not InitDone Then
            InitDone = True

            Me.Height -= tlpMailContent.Height + tlpMailContent.Margin.Top
        End If

        ttForm.SetToolTip(btnOK, "Monatskalender in Nachricht einfügen")
        If CurrMode = "insert" Then
            btnOK.Text = "Einfügen"
        Else
            btnOK.Text = " Nachricht anlegen"
        End If

        ' An empty stored path falls back to the Signatures folder under the roaming AppData
        ' folder. The label shows a shortened form, and the tooltip keeps the full path.
        strValue = GetSetting("DranoNia", "OlMonatsKal", "SigPath", "")
        If strValue = "" Then
            strValue = Environ("AppData")
            strValue = AddSlash(strValue) & "Microsoft\Signatures\"
        End If
        lblSigPath.Text = AdjustedPath(strValue, lblSigPath, False, 0, Nothing)
        ttForm.SetToolTip(lblSigPath, strValue)
        CurrSigPath = strValue

        ' btnOK is hidden on pgOptions, and the cancel wording is used only on pgMain.
        btnOK.Visible = (regMain.SelectedTab IsNot pgOptions)
        btnDone.Text = IIf(regMain.SelectedTab Is pgMain, "Abbrechen", "Schließen")

    End Sub

    Private Sub regMain_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles regMain.Selecting

        ' When switching tabs, btnOK is shown only on pgMain, which matches the button text chosen
        ' here.
        btnOK.Visible = (e.TabPage Is pgMain)
        btnDone.Text = IIf(e.TabPage Is pgMain, "Abbrechen", "Schließen")

    End Sub

    Private Sub picLogo_Click(sender As Object, e As EventArgs) Handles picLogo.Click
        Call runURL("http://www.vendor.example/katalog#" & LCase(GetApplicationName()), ProcessWindowStyle.Maximized, False)
    End Sub

    Private Sub btnInfo_Click(sender As Object, e As EventArgs) Handles btnInfo.Click
        Call ShowInfo("", "")
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub btnDone_Click(sender As Object, e As EventArgs) Handles btnDone.Click

        On Error Resume Next

        Me.Close()

    End Sub

    Private Sub btnLicense_Click(sender As Object, e As EventArgs) Handles btnLicense.Click
        Call ShowLICDialog(Me, False)
    End Sub

    Private Sub ucCommOptions_Load(sender As Object, e As EventArgs) Handles ucCommOptions.Load

    End Sub

    Private Sub btnChooseSigFolder_Click(sender As Object, e As EventArgs) Handles btnChooseSigFolder.Click, lblSigPath.Click

        Dim strNewFolder As String
        Dim strText As String = ""

        On Error Resume Next

        ' Holding Ctrl resets the path to the default Signatures folder without opening the folder
        ' dialog. Otherwise the dialog starts at the current path, and an empty result counts as
        ' cancel.
        If My.Computer.Keyboard.CtrlKeyDown Then
            strNewFolder = Environ("AppData")
            strNewFolder = AddSlash(strNewFolder) & "Microsoft\Signatures\"
        Else
            strNewFolder = ttForm.GetToolTip(lblSigPath)
            strText = "Ordner für Signaturen wählen:"
        End If

        If Not My.Computer.Keyboard.CtrlKeyDown Then
            strNewFolder = ChooseFolder(strText, strNewFolder, False)
            If strNewFolder = "" Then Exit Sub
        End If

        lblSigPath.Text = AdjustedPath(strNewFolder, lblSigPath, False, 0, Nothing)
        ttForm.SetToolTip(lblSigPath, strNewFolder)
        ' Only the label, its tooltip and the stored setting are updated here, while CurrSigPath
        ' is set in InitDialog.
        SaveSetting("DranoNia", "OlMonatsKal", "SigPath", strNewFolder)

    End Sub

    Private Sub btnOpenSigFolder_Click(sender As Object, e As EventArgs) Handles btnOpenSigFolder.Click

        Dim strPath As String = ""

        On Error Resume Next

        strPath = ttForm.GetToolTip(lblSigPath)

        ' A tooltip value starting with "<" is treated as not being a real path, so the handler
        ' only beeps.
        If strPath.StartsWith("<") Then
            Beep()
        Else
            ' The path is quoted so that folders containing spaces open as one argument.
            runURL("""" & strPath & """", ProcessWindowStyle.Normal, False)
        End If

    End Sub

    Private Sub cbInsHeaderText_CheckedChanged(sender As Object, e As EventArgs) Handles cbInsHeaderText.CheckedChanged

        txtHeader.Enabled = cbInsHeaderText.Checked

        If Startup Then Exit Sub

        SaveSetting("DranoNia", "OlMonatsKal", "InsHeaderText", IIf(cbInsHeaderText.Checked, "1", "0"))

    End Sub

    Private Sub txtHeader_Validated(sender As Object, e As EventArgs) Handles txtHeader.Validated

        If Startup Then Exit Sub

        SaveSetting("DranoNia", "OlMonatsKal", "HeaderText", If(txtHeader.Text, ""))

    End Sub

    Private Sub txtHeader_DoubleClick(sender As Object, e As EventArgs) Handles txtHeader.DoubleClick

        ' Each state change moves the label, the list, the panel and the form by 300 pixels.
        ' Collapsing assumes the box is its minimum height plus 300.
        If txtHeader.Height > txtHeader.MinimumSize.Height Then
            With txtHeader
                .Height -= 300
            End With
            lblSigTXT.Location = New Point(lblSigTXT.Location.X, lblSigTXT.Location.Y - 300)
            clSig.Location = New Point(clSig.Location.X, clSig.Location.Y - 300)
            With tlpMailContent
                .Height -= 300
            End With
            Me.Height -= 300
            Me.CancelButton = btnDone

        Else
            ' To expand, the box is first reset to its minimum height so that it ends up exactly
            ' 300 taller. CancelButton is cleared so that Escape reaches frmMain_KeyDown instead
            ' of closing the dialog.
            txtHeader.Height = txtHeader.MinimumSize.Height
            lblSigTXT.Location = New Point(lblSigTXT.Location.X, lblSigTXT.Location.Y + 300)
            clSig.Location = New Point(clSig.Location.X, clSig.Location.Y + 300)
            With tlpMailContent
                .Height += 300
            End With
            Me.Height += 300
            With txtHeader
                .Height += 300
            End With
            Me.CancelButton = Nothing

        End If

    End Sub

    Private Sub clSig_SelectedIndexChanged(sender As Object, e As EventArgs) Handles clSig.SelectedIndexChanged

        If Startup Then Exit Sub

        ' With Ctrl held, the selected item's Tag is shown. The selection is saved by its display
        ' text.
        If My.Computer.Keyboard.CtrlKeyDown Then
            MsgBox(clSig.SelectedItem.Tag & "")
        End If
        SaveSetting("DranoNia", "OlMonatsKal", "LastSig", clSig.SelectedItem.ToString)

    End Sub

    Private Sub cbFerien_CheckedChanged(sender As Object, e As EventArgs) Handles cbFerien.CheckedChanged

        ' Changes are ignored during loading or while the form is hidden. Otherwise all three
        ' calendars get the same setting.
        If Startup Or Not Visible Then Exit Sub

        ucCal_1.MarkHLDs = cbFerien.Checked
        ucCal_2.MarkHLDs = cbFerien.Checked
        ucCal_3.MarkHLDs = cbFerien.Checked

    End Sub

    Private Sub cbFeiertage_CheckedChanged(sender As Object, e As EventArgs) Handles cbFeiertage.CheckedChanged

        If Startup Or Not Visible Then Exit Sub

        ucCal_1.MarkRLDs = cbFeiertage.Checked
        ucCal_2.MarkRLDs = cbFeiertage.Checked
        ucCal_3.MarkRLDs = cbFeiertage.Checked

    End Sub

    Private Sub dbtnFeiertage_Click(sender As Object, e As EventArgs) Handles dbtnFeiertage.Click
        ' The country menu opens directly below the button, aligned with its left edge.
        cmsCountry.Show(dbtnFeiertage, 0, dbtnFeiertage.Height)
    End Sub

    Private Sub cmsCountry_Opening(sender As Object, e As CancelEventArgs) Handles cmsCountry.Opening

    End Sub

End Class
