Imports System.IO
Imports System.Reflection
Imports System.Text
Imports Microsoft.Win32

''' <summary>The folder dialog (ChooseFolder, frmChooseFolder) and the options' signature-folder chooser.</summary>
Public Class FolderTests

    ''' <summary>A folder outside HOME, so that the disk entry (My Documents) is not the start folder's storage.</summary>
    Private Shared ReadOnly strTemp As String = Path.Combine(Path.GetTempPath(), "Ordner-" & Process.GetCurrentProcess().Id)

    ''' <summary>
    ''' Runs the steps on the folder dialog once its Load (which lets messages run) has ended, from a
    ''' timer of its own, so that the harness answers the dialogs the steps open.
    ''' </summary>
    Private Shared Function OnDialog(steps As Action(Of frmChooseFolder)) As Action(Of Form)
        ' The private Startup field is read by reflection. While it reads True, the steps are held
        ' back, so they run only after the form has finished starting up.
        Dim fldStartup = GetType(frmChooseFolder).GetField("Startup", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return Sub(f)
                   ' A new timer is made for each dialog and ticks every 50 ms. Only the tick
                   ' handler below refers to it, and that handler disposes it.
                   Dim tmrSteps As New Timer With {.Interval = 50, .Enabled = True}
                   AddHandler tmrSteps.Tick, Sub()
                                                 ' The form is still starting, so leave this tick and
                                                 ' try again 50 ms later.
                                                 If fldStartup.GetValue(f) Then Exit Sub
                                                 ' The timer is disposed before the steps run. The
                                                 ' steps open modal boxes whose message loops would
                                                 ' otherwise let this timer tick again and start the
                                                 ' steps a second time.
                                                 tmrSteps.Dispose()
                                                 steps(f)
                                             End Sub
               End Sub
    End Function

    ''' <summary>A shortcut (.lnk) whose LinkInfo holds a local base path and a common path suffix.</summary>
    Private Shared Sub WriteLink(strFile As String, strBase As String, strSuffix As String)
        ' Both strings end in a null byte, as LinkInfo stores zero-terminated strings. Their byte
        ' lengths feed the offsets written below.
        Dim bytBase = Encoding.Default.GetBytes(strBase & vbNullChar)
        Dim bytSuffix = Encoding.Default.GetBytes(strSuffix & vbNullChar)
        ' New Byte(&H4B) holds indices 0 to &H4B, so the list starts as a 76-byte zeroed shell
        ' link header, and its first byte is set to that size.
        Dim lstLink As New List(Of Byte)(New Byte(&H4B) {})
        lstLink(0) = &H4C
        lstLink(&H14) = 2 ' HasLinkInfo
        ' LinkInfo: size, header size, VolumeIDAndLocalBasePath, VolumeID, LocalBasePath, network link, CommonPathSuffix
        For Each intValue In {&H1C + bytBase.Length + bytSuffix.Length, &H1C, 1, 0, &H1C, 0, &H1C + bytBase.Length}
            ' Each value becomes four bytes in the machine's byte order. Seven values make the
            ' 28-byte (&H1C) LinkInfo header, so LocalBasePath starts right after it and the
            ' suffix right after the base. Example: a 16-byte base and the 8-byte "Dropbox" suffix
            ' give a size of 28+16+8 = 52 and a suffix offset of 28+16 = 44.
            lstLink.AddRange(BitConverter.GetBytes(intValue))
        Next
        ' The strings are appended in the order the offsets above assume: base first, then suffix.
        lstLink.AddRange(bytBase)
        lstLink.AddRange(bytSuffix)
        ' The Links folder under the test folder may not exist yet.
        Directory.CreateDirectory(Path.GetDirectoryName(strFile))
        File.WriteAllBytes(strFile, lstLink.ToArray())
    End Sub

    ''' <summary>
    ''' Builds a profile in strTemp with a start folder inside a Dropbox folder, a OneDrive folder
    ''' holding the typed target, a Google Drive folder, the registry keys and a Dropbox shortcut.
    ''' It then drives the dialog through a storage choice, a typed path and a new folder, and
    ''' checks each state the dialog passed through.
    ''' </summary>
    <Fact> Public Sub ChooseFolderShowsStartFolderStoragesTypedPathAndNewFolder()
        OnUI(Sub()
                 Dim strDropbox = Path.Combine(strTemp, "Dropbox")
                 Dim strOneDrive = Path.Combine(strTemp, "Mein OneDrive")
                 Dim strGDrive = Path.Combine(strTemp, "Google Drive")
                 Dim strStart = Path.Combine(strDropbox, "Signaturen")
                 Dim strTyped = Path.Combine(strOneDrive, "Vorlagen")
                 ' The dialog steps only record values. The asserts run on what they captured,
                 ' after ChooseFolder has returned.
                 Dim strTree = "", strStorage = "", strAfterStorage = "", strAfterEnter = "", strAfterNew = ""
                 Dim arrItems() As String = Nothing
                 Dim colDrawn As Color
                 Directory.CreateDirectory(strStart)
                 Directory.CreateDirectory(strGDrive)
                 Directory.CreateDirectory(strTyped)
                 ' The shortcut sits in Links under the profile set below and points at strTemp
                 ' plus the suffix "Dropbox", which is strDropbox.
                 WriteLink(Path.Combine(strTemp, "Links", "Dropbox.lnk"), strTemp & Path.DirectorySeparatorChar, "Dropbox")
                 ' DropBox gets an install path and OneDrive a version and a user folder, while
                 ' Google Drive gets only an Installed flag. The expected GDrive entry is
                 ' therefore the Google Drive folder that lies in the profile.
                 Registry.CurrentUser.CreateSubKey("Software\DropBox").SetValue("InstallPath", strDropbox)
                 Registry.CurrentUser.CreateSubKey("Software\Microsoft\OneDrive").SetValue("Version", "1")
                 Registry.CurrentUser.CreateSubKey("Software\Microsoft\OneDrive").SetValue("UserFolder", strOneDrive)
                 Registry.CurrentUser.CreateSubKey("Software\Google\Drive").SetValue("Installed", "True")
                 ' The dialog reads both spellings, which under Linux are two variables.
                 Environment.SetEnvironmentVariable("UserProfile", strTemp)
                 Environment.SetEnvironmentVariable("USERPROFILE", strTemp)
                 Try
                     Dim objHost = StartHost()
                     ' The responders are used in queue order: first the folder dialog itself,
                     ' then the name prompt that New folder opens, which is answered with a name
                     ' containing a colon.
                     Answer(OnDialog(Sub(frm)
                                         strTree = frm.stvChooseFolder.SelectedPath
                                         strStorage = frm.clSaveAt.Text
                                         ' Each entry is recorded as text=tag so that storage
                                         ' names and their folders are compared together.
                                         arrItems = frm.clSaveAt.Items.Cast(Of ImageComboBoxItem).Select(Function(i) $"{i.Text}={i.Tag}").ToArray()
                                         ' The art is blank: a red image shows where the entry's image is drawn.
                                         Using bmpItem As New Bitmap(120, 18), g = Graphics.FromImage(bmpItem), bmpRed As New Bitmap(16, 16)
                                             Graphics.FromImage(bmpRed).Clear(Color.Red)
                                             ' Item 1 is the DropBox entry. Pixel (8, 9) of its
                                             ' 120×18 row is red only if the 16×16 image is drawn
                                             ' over that spot.
                                             frm.clSaveAt.Items(1).Image = bmpRed
                                             Raise(frm.clSaveAt, "OnDrawItem", New DrawItemEventArgs(g, frm.Font, New Rectangle(0, 0, 120, 18), 1, DrawItemState.None))
                                             colDrawn = bmpItem.GetPixel(8, 9)
                                         End Using
                                         ' Index 3 is the GDrive entry, and choosing it moves the
                                         ' tree to strGDrive.
                                         frm.clSaveAt.SelectedIndex = 3
                                         strAfterStorage = frm.stvChooseFolder.SelectedPath
                                         frm.txtSelectedPath.Text = strTyped
                                         ' Enter in the path box moves the tree to the typed
                                         ' folder.
                                         Raise(frm.txtSelectedPath, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                                         strAfterEnter = frm.stvChooseFolder.SelectedPath
                                         ' The new folder is made under the current selection, the
                                         ' typed folder. The prompt's "Briefe: alt" comes back as
                                         ' "Briefe_ alt", with the colon replaced.
                                         frm.btnNewFolder.PerformClick()
                                         strAfterNew = frm.stvChooseFolder.SelectedPath
                                         ' OK closes the dialog on the new folder, which
                                         ' ChooseFolder then returns.
                                         frm.btnOK.PerformClick()
                                     End Sub), Enter("Briefe: alt"))
                     ' The start folder argument is what the tree shows first, recorded as
                     ' strTree.
                     Dim strResult = ChooseFolder("Ordner wählen:", strStart, True)
                     objHost.Close()

                     Assert.Equal(strStart, strTree)
                     ' The disk entry points at My Documents, not at the changed profile.
                     Assert.Equal({"Festplatte/Netzwerk=" & My.Computer.FileSystem.SpecialDirectories.MyDocuments, "DropBox=" & strDropbox,
                                   "OneDrive=" & strOneDrive, "GDrive=" & strGDrive}, arrItems)
                     Assert.Equal(Color.Red.ToArgb(), colDrawn.ToArgb())
                     ' The start folder lies inside strDropbox, so DropBox is the storage shown at
                     ' first.
                     Assert.Equal("DropBox", strStorage)
                     Assert.Equal(strGDrive, strAfterStorage)
                     Assert.Equal(strTyped, strAfterEnter)
                     Assert.Equal(Path.Combine(strTyped, "Briefe_ alt"), strAfterNew)
                     Assert.True(Directory.Exists(strAfterNew))
                     Assert.Equal(strAfterNew, strResult)
                 Finally
                     ' Cleanup clears both spellings, deletes the keys without failing when they
                     ' are missing, and removes strTemp with everything below it, the shortcut
                     ' included.
                     Environment.SetEnvironmentVariable("UserProfile", Nothing)
                     Environment.SetEnvironmentVariable("USERPROFILE", Nothing)
                     For Each strKey In {"Software\DropBox", "Software\Microsoft\OneDrive", "Software\Google\Drive"}
                         Registry.CurrentUser.DeleteSubKeyTree(strKey, False)
                     Next
                     Directory.Delete(strTemp, True)
                 End Try
             End Sub)
    End Sub

    ''' <summary>
    ''' With no start folder, OK shows an error box and leaves the dialog open. A path that does not
    ''' exist does the same with another message, and Cancel then makes ChooseFolder return an empty
    ''' string.
    ''' </summary>
    <Fact> Public Sub OkWithoutSelectionOrWithMissingTypedPathShowsErrorAndKeepsDialog()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 Dim intResult1, intResult2 As DialogResult
                 Answer(OnDialog(Sub(frm)
                                     ' No responders are left, so the harness cancels the error
                                     ' box. DialogResult stays None, which keeps the form shown.
                                     frm.btnOK.PerformClick()
                                     intResult1 = frm.DialogResult
                                     frm.txtSelectedPath.Text = Path.Combine(strTemp, "fehlt")
                                     frm.btnOK.PerformClick()
                                     intResult2 = frm.DialogResult
                                     frm.btnCancel.PerformClick()
                                 End Sub))
                 Dim strResult = ChooseFolder("Ordner wählen:", "", False)
                 objHost.Close()

                 Assert.Equal("", strResult)
                 Assert.Equal({DialogResult.None, DialogResult.None}, {intResult1, intResult2})
                 ' Entry 0 of DialogTexts is the folder dialog itself, and the two error boxes
                 ' follow in order.
                 Assert.Equal({Global.TalriTia.My.Resources.ErrNoPathSelected, Global.TalriTia.My.Resources.ErrInvalidPath}, DialogTexts.Skip(1))
             End Sub)
    End Sub

    ''' <summary>
    ''' Opens the options form, picks a deep folder through the chooser, and checks the tooltip, the
    ''' saved setting, the shortened label and its separator. It then opens the folder and
    ''' Ctrl-clicks to reset to the default Signatures folder under AppData.
    ''' </summary>
    <Fact> Public Sub OptionsChooserShowsSavesAndOpensFolderAndCtrlClickResetsIt()
        OnUI(Sub()
                 ' The long folder names force the label to shorten the path with an ellipsis
                 ' while keeping its last part.
                 Dim strChosen = Path.Combine(strTemp, "Ein recht langer Ordnername", "Noch ein langer Ordnername", "Signaturen")
                 Dim strDefault = AddSlash(Environ("AppData")) & "Microsoft\Signatures\"
                 Directory.CreateDirectory(strChosen)
                 Try
                     Dim objHost = StartHost()
                     ' The ribbon button opens the form that CurrForm then refers to.
                     ClickRibbon(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                     Dim lblPath = CurrForm.lblSigPath
                     Answer(OnDialog(Sub(frm)
                                         frm.stvChooseFolder.SelectedPath = strChosen
                                         frm.btnOK.PerformClick()
                                     End Sub))
                     ' Clicking the label opens the chooser, which the responder above answers.
                     Raise(lblPath, "OnClick", EventArgs.Empty)

                     Assert.Equal(strChosen, CurrForm.ttForm.GetToolTip(lblPath))
                     Assert.Equal(strChosen, GetSetting(txtApp, txtSect, "SigPath", ""))
                     Assert.Contains("...", lblPath.Text)
                     Assert.EndsWith("Signaturen", lblPath.Text)
                     ' The shortened text must be non-empty and fit within the label's width.
                     Assert.InRange(TextRenderer.MeasureText(lblPath.Text, lblPath.Font).Width, 1, lblPath.Width)
                     ' a repaint of the upper half alone still draws the separator on the label's bottom row
                     Using bmpLabel As New Bitmap(lblPath.Width, lblPath.Height), g = Graphics.FromImage(bmpLabel)
                         ' Height \ 2 is integer division, so the clip ends above the pixel (Width
                         ' \ 2, Height - 1) that is checked next.
                         Raise(lblPath, "OnPaint", New PaintEventArgs(g, New Rectangle(0, 0, lblPath.Width, lblPath.Height \ 2)))
                         Assert.Equal(Color.Blue.ToArgb(), bmpLabel.GetPixel(lblPath.Width \ 2, lblPath.Height - 1).ToArgb())
                     End Using

                     Raise(CurrForm.btnOpenSigFolder, "OnClick", EventArgs.Empty)
                     ' The fake xdg-open logs each address, and exactly one entry, the chosen
                     ' folder, is expected.
                     Assert.Equal({strChosen}, OpenedURLs())

                     ' With Ctrl held down, the click resets the path instead of opening the
                     ' chooser.
                     WithCtrl(CurrForm, Sub() Raise(lblPath, "OnClick", EventArgs.Empty))
                     Assert.Equal(strDefault, CurrForm.ttForm.GetToolTip(lblPath))
                     Assert.Equal(strDefault, GetSetting(txtApp, txtSect, "SigPath", ""))
                     ' Only the chooser from the first click was recorded, which shows the
                     ' Ctrl-click opened no dialog.
                     Assert.Single(DialogTexts)
                     objHost.Close()
                 Finally
                     Directory.Delete(strTemp, True)
                 End Try
             End Sub)
    End Sub

End Class
