' Implements a folder-picker dialog. The caller calls InitDialog with a prompt and a start path,
' then shows the form. Load fills a location combo with the Documents folder plus any detected
' Dropbox, OneDrive/SkyDrive and Google Drive folders, then selects the entry that contains the
' start path. Picking a combo entry, typing a path and pressing Enter, or clicking in the shell
' tree all move the tree selection, and AfterSelect copies that selection into the text box. OK
' checks any hand-typed path, then returns the folder in Tag with DialogResult OK, while Cancel
' leaves Tag empty.
Imports System.IO

Public Class frmChooseFolder
    ''' <summary>
    ''' True while Load adds items and sets SelectedIndex, so clSaveAt_SelectedIndexChanged returns
    ''' early instead of moving the tree; Load sets it to False at the end.
    ''' </summary>
    Private Startup As Boolean = True
    ''' <summary>
    ''' Set by InitDialog, so InitDialog must run before Load; Load uses it to pick the combo entry
    ''' and the refresh button uses it to reselect.
    ''' </summary>
    Dim StartupFolder As String
    ''' <summary>
    ''' Load and the combo items look up images in this list by the keys "LocalFolder", "DropBox",
    ''' "OneDrive" and "GDrive".
    ''' </summary>
    Dim ilIcons As New ImageList With {.ColorDepth = ColorDepth.Depth32Bit, .ImageSize = New Size(16, 16)}

    Private Sub frmChooseFolder_HandleCreated(sender As Object, e As System.EventArgs) Handles Me.HandleCreated
        ' The handle is created before Load runs, so the keyed images exist when the combo items
        ' are built.
        Call InitImageList(ilIcons, "ilChooseFolder")
    End Sub

    Private Sub frmChooseFolder_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' With this in place, a failing registry read or link resolve skips only that statement
        ' and the remaining locations are still added.
        On Error Resume Next

        Dim strFolder As String
        Dim strPath As String
        Dim intCount As Integer

        Startup = True

        Me.Text = IIf(CurrLang = ciDE, "Ordner wählen", "Choose folder")
        lblStorageTXT.Text = IIf(CurrLang = ciDE, "Speicherort:", "Save to:")
        btnNewFolder.Text = IIf(CurrLang = ciDE, "Neuer Ordner", "New folder")
        btnCancel.Text = IIf(CurrLang = ciDE, "Abbrechen", "Cancel")

        ttForm.SetToolTip(txtSelectedPath, IIf(CurrLang = ciDE, "Pfad eingeben oder einfügen und Return drücken", "Enter or paste path and press return"))

        ' The Documents entry is always added first, so index 0 is the fallback selection.
        strFolder = My.Computer.FileSystem.SpecialDirectories.MyDocuments

        clSaveAt.Items.Add(New ImageComboBoxItem(IIf(CurrLang = ciDE, "Festplatte/Netzwerk", "Harddisk/Network"), ilIcons.Images("LocalFolder"), strFolder))

        ' This registry value only tests whether Dropbox is present; the folder itself comes from
        ' resolving the Links\Dropbox.lnk shortcut in the user profile.
        strPath = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\DropBox", "InstallPath", ""))
        If strPath <> "" Then
            strPath = Path.Combine(Environ("UserProfile"), "Links\Dropbox.lnk")
            If File.Exists(strPath) Then
                strFolder = ResolveLink(strPath)
            Else
                ' An empty path makes Directory.Exists False, so no Dropbox entry is added.
                strFolder = ""
            End If

            If Directory.Exists(strFolder) Then clSaveAt.Items.Add(New ImageComboBoxItem("DropBox", ilIcons.Images("DropBox"), strFolder))
        End If

        ' The SkyDrive and OneDrive keys are checked independently and both get the label
        ' "OneDrive". If both folders exist, two entries appear.
        strPath = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\SkyDrive", "Version", ""))
        If strPath <> "" Then
            strFolder = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\SkyDrive", "UserFolder", ""))
            If strFolder = "" Then strFolder = AddSlash(Environ("USERPROFILE")) & "SkyDrive"

            If Directory.Exists(strFolder) Then clSaveAt.Items.Add(New ImageComboBoxItem("OneDrive", ilIcons.Images("OneDrive"), strFolder))
        End If

        strPath = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\OneDrive", "Version", ""))
        If strPath <> "" Then
            strFolder = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\OneDrive", "UserFolder", ""))
            If strFolder = "" Then strFolder = AddSlash(Environ("USERPROFILE")) & "OneDrive"

            If Directory.Exists(strFolder) Then clSaveAt.Items.Add(New ImageComboBoxItem("OneDrive", ilIcons.Images("OneDrive"), strFolder))
        End If

        ' Installed is compared case-insensitively with "true", and the folder is assumed to be
        ' "Google Drive" under the profile.
        strPath = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Google\Drive", "Installed", ""))
        If LCase(strPath) = "true" Then
            strFolder = AddSlash(Environ("USERPROFILE")) & "Google Drive"
            If Directory.Exists(strFolder) Then clSaveAt.Items.Add(New ImageComboBoxItem("GDrive", ilIcons.Images("GDrive"), strFolder))
        End If

        clSaveAt.SelectedIndex = 0

        intCount = 0
        ' The first entry whose Tag is a case-insensitive prefix of StartupFolder wins. For
        ' example, "C:\Users\A\Dropbox\Docs" matches a Dropbox Tag of "C:\Users\A\Dropbox" and
        ' selects that index.
        For Each obj As ImageComboBoxItem In clSaveAt.Items
            If StartupFolder.ToLower.StartsWith(obj.Tag.ToLower) Then
                clSaveAt.SelectedIndex = intCount
                Exit For
            End If
            intCount += 1
        Next

        ' Pending messages are processed while Startup is still True, so queued selection changes
        ' do not move the tree.
        DoEvents()

        Startup = False

    End Sub

    ''' <summary>
    ''' The New folder button stays hidden unless the caller asks for it. The tree is moved to
    ''' strPath and that node is expanded.
    ''' </summary>
    Public Sub InitDialog(strPrompt As String, strPath As String, Optional ShowNewFolderButton As Boolean = False)

        On Error Resume Next

        lblPrompt.Text = strPrompt
        StartupFolder = strPath

        stvChooseFolder.SelectedPath = strPath

        btnNewFolder.Visible = ShowNewFolderButton

        If stvChooseFolder.SelectedNode IsNot Nothing Then stvChooseFolder.SelectedNode.Expand()

        DoEvents()

    End Sub

    Private Sub clSaveAt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles clSaveAt.SelectedIndexChanged

        On Error Resume Next

        If Startup Then Exit Sub

        Dim strPath As String

        ' Each combo item's Tag holds that location's root folder.
        strPath = CStr(clSaveAt.SelectedItem.Tag)

        stvChooseFolder.SelectedPath = strPath

        If stvChooseFolder.SelectedNode IsNot Nothing Then stvChooseFolder.SelectedNode.Expand()

        DoEvents()

    End Sub

    Private Sub btnNewFolder_Click(sender As Object, e As EventArgs) Handles btnNewFolder.Click

        On Error Resume Next

        Dim strPath As String
        Dim strName As String

        ' A selected folder is needed as the parent. Without one, the method beeps only when
        ' sounds are enabled.
        If stvChooseFolder.SelectedPath = "" Then
            If DoSounds Then Beep()
            Exit Sub
        End If

        strPath = stvChooseFolder.SelectedPath

        If CurrLang = ciDE Then
            strName = InpBoxEx("Bitte den Namen für den neuen Ordner eingeben, der in '" & LastPathName(strPath, "") & "' angelegt werden soll:",
                           txtTitel, "Neuer Ordner", eIcons.vbQuestion, "Anlegen", "", False, "", False, False)
        Else
            strName = InpBoxEx("Enter new name for folder to be created in '" & LastPathName(strPath, "") & "':",
                           txtTitel, "New folder", eIcons.vbQuestion, "Create", "", False, "", False, False)
        End If

        ' An empty name is treated as the user cancelling.
        If strName = "" Then Exit Sub

        ' The name is passed through FileSysName before it is appended to the parent path.
        strPath = AddSlash(strPath) & FileSysName(strName)

        CreatePathDirs(strPath)

        ' Siblings are refreshed so the new folder's node exists before it is selected.
        stvChooseFolder.Refresh(Jam.Shell.RefreshLevel.RefreshSiblings)
        stvChooseFolder.SelectedPath = strPath
        DoEvents()
        If stvChooseFolder.SelectedNode IsNot Nothing Then
            stvChooseFolder.SelectedNode.Expand()
            stvChooseFolder.SelectedNode.EnsureVisible()
        End If

    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click

        On Error Resume Next

        ' After the full reload, the tree goes back to StartupFolder, not to the previous
        ' selection.
        stvChooseFolder.FullRefresh()

        DoEvents()

        stvChooseFolder.SelectedPath = StartupFolder

        If stvChooseFolder.SelectedNode IsNot Nothing Then
            stvChooseFolder.SelectedNode.Expand()
            stvChooseFolder.SelectedNode.EnsureVisible()
        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' Tag is cleared so a caller that reads Tag gets no path.
        Me.Tag = ""
        Me.Close()

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        On Error Resume Next

        Dim strSel As String

        ' A tag of "!" means the text was edited after the tree last set it. Only then is the
        ' typed path checked and pushed into the tree.
        If txtSelectedPath.Tag = "!" Then
            strSel = (txtSelectedPath.Text & "")
            If strSel <> "" Then
                If Not Directory.Exists(strSel) Then
                    ' DialogResult None keeps the dialog open so the user can correct the path.
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    MsgBoxError(String.Format(My.Resources.Resources.ErrInvalidPath), "", "", False)
                    Me.ActiveControl = txtSelectedPath
                    txtSelectedPath.Select()
                    txtSelectedPath.SelectAll()
                    Exit Sub
                Else
                    stvChooseFolder.SelectedPath = strSel
                    DoEvents()
                End If
            End If
        End If

        If stvChooseFolder.SelectedPath = "" Then
            Me.DialogResult = Windows.Forms.DialogResult.None
            MsgBoxError(String.Format(My.Resources.Resources.ErrNoPathSelected), "", "", False)
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' The caller reads the chosen folder from Tag.
        Me.Tag = stvChooseFolder.SelectedPath
        Me.Close()

    End Sub

    Private Sub stvChooseFolder_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles stvChooseFolder.AfterSelect

        On Error Resume Next

        Dim strPath As String

        strPath = (stvChooseFolder.SelectedPath & "")
        ' Setting Text fires TextChanged, which sets the tag to "!". The tag is cleared only after
        ' the assignment, so swapping these lines would leave the text marked as edited.
        txtSelectedPath.Text = strPath
        txtSelectedPath.Tag = ""

    End Sub

    Private Sub txtSelectedPath_TextChanged(sender As Object, e As EventArgs) Handles txtSelectedPath.TextChanged

        ' Marks the text as edited so btnOK_Click checks it.
        txtSelectedPath.Tag = "!"

    End Sub

    Private Sub txtSelectedPath_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSelectedPath.KeyDown

        Dim strPath As String

        On Error Resume Next

        ' Enter only moves the tree, without checking that the path exists. Handled stops the key
        ' from being processed further.
        If e.KeyCode = Keys.Enter Then
            strPath = (txtSelectedPath.Text & "")
            stvChooseFolder.SelectedPath = strPath
            e.Handled = True
        End If

    End Sub

End Class
