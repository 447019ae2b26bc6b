Imports System.IO
Imports System.Text

Public Module Func

    Private ReadOnly PathSeps() As Char = {"\"c, "/"c}

    Public Function AddSlash(strPath As String) As String
        AddSlash = strPath & ""
        If Not AddSlash.EndsWith("\") And Not AddSlash.EndsWith("/") Then AddSlash &= Path.DirectorySeparatorChar
    End Function

    ''' <summary>
    ''' Kürzt einen Pfad auf die Breite des Steuerelements (oder intWidth), indem die Ordner nach
    ''' dem ersten durch "..." ersetzt werden.
    ''' </summary>
    Public Function AdjustedPath(strPath As String, ctlTarget As Control, blnUnused As Boolean, intWidth As Integer, fntText As Font) As String
        Dim strParts() As String = strPath.Split(PathSeps)
        Dim i As Integer

        If intWidth = 0 Then intWidth = ctlTarget.Width
        If fntText Is Nothing Then fntText = ctlTarget.Font

        AdjustedPath = strPath
        i = 1
        Do While TextRenderer.MeasureText(AdjustedPath, fntText).Width > intWidth And i < strParts.Length - 1
            AdjustedPath = strParts(0) & Path.DirectorySeparatorChar & "..." & Path.DirectorySeparatorChar & String.Join(Path.DirectorySeparatorChar, strParts, i + 1, strParts.Length - i - 1)
            i += 1
        Loop
    End Function

    ''' <summary>
    ''' Name des letzten Ordners im Pfad, strDefault wenn der Pfad keinen hat.
    ''' </summary>
    Public Function LastPathName(strPath As String, strDefault As String) As String
        LastPathName = Path.GetFileName((strPath & "").TrimEnd(PathSeps))
        If LastPathName = "" Then LastPathName = strDefault
    End Function

    ''' <summary>
    ''' Ersetzt Zeichen, die in Datei- und Ordnernamen nicht erlaubt sind, durch "_".
    ''' </summary>
    Public Function FileSysName(strName As String) As String
        Dim chrInvalid As Char

        FileSysName = strName & ""
        For Each chrInvalid In Path.GetInvalidFileNameChars().Concat("\/:*?""<>|")
            FileSysName = FileSysName.Replace(chrInvalid, "_"c)
        Next
        FileSysName = Trim(FileSysName)
    End Function

    Public Sub CreatePathDirs(strPath As String)
        Directory.CreateDirectory(strPath)
    End Sub

    ''' <summary>
    ''' Zielordner einer Verknüpfung (.lnk): lokaler Basispfad und gemeinsames Pfadende aus dem
    ''' LinkInfo-Block; "" wenn die Verknüpfung keinen lokalen Pfad hat.
    ''' </summary>
    Public Function ResolveLink(strLinkFile As String) As String
        Dim bytLink() As Byte = File.ReadAllBytes(strLinkFile)
        Dim intFlags As Integer = BitConverter.ToInt32(bytLink, &H14)
        Dim intPos As Integer = &H4C

        ' HasLinkTargetIDList: die ID-Liste überspringen
        If (intFlags And 1) <> 0 Then intPos += 2 + BitConverter.ToUInt16(bytLink, intPos)
        ' HasLinkInfo oder darin VolumeIDAndLocalBasePath fehlt: kein lokaler Pfad
        If (intFlags And 2) = 0 OrElse (BitConverter.ToInt32(bytLink, intPos + 8) And 1) = 0 Then Return ""

        ResolveLink = LinkString(bytLink, intPos + BitConverter.ToInt32(bytLink, intPos + 16)) & LinkString(bytLink, intPos + BitConverter.ToInt32(bytLink, intPos + 24))
    End Function

    Private Function LinkString(bytLink() As Byte, intPos As Integer) As String
        Return Encoding.Default.GetString(bytLink, intPos, Array.IndexOf(bytLink, CByte(0), intPos) - intPos)
    End Function

    Public Sub SaveTextFile(strText As String, strFile As String, objEncoding As Encoding)
        File.WriteAllText(strFile, strText, If(objEncoding, Encoding.UTF8))
    End Sub

    ''' <summary>
    ''' Öffnet eine Adresse, eine Datei oder einen Ordner mit dem Programm des Systems.
    ''' </summary>
    Public Sub runURL(strURL As String, intStyle As ProcessWindowStyle, blnWait As Boolean)
        Dim objInfo As New ProcessStartInfo(strURL.Trim(""""c)) With {.UseShellExecute = True, .WindowStyle = intStyle}

        ' Unter Unix übernimmt xdg-open die Rolle der Windows-Shell.
        If Environment.OSVersion.Platform = PlatformID.Unix Then objInfo = New ProcessStartInfo("xdg-open", """" & objInfo.FileName & """") With {.UseShellExecute = False}
        Try
            Dim objProcess = Process.Start(objInfo)
            If blnWait And objProcess IsNot Nothing Then objProcess.WaitForExit()
        Catch ex As Exception
            MsgBoxError("'" & strURL & "' kann nicht geöffnet werden: " & ex.Message, "", "runURL", True)
        End Try
    End Sub

    Public Sub MsgBoxError(strMsg As String, strTitle As String, strSource As String, blnLog As Boolean)
        WriteLOG(strSource & " " & strMsg, blnLog, 0)
        MessageBox.Show(strMsg, IIf(strTitle = "", txtTitel, strTitle), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Public Sub MsgBoxInfo(strMsg As String, strTitle As String, intUnused As Integer, objOwner As IWin32Window, strSource As String, blnLog As Boolean)
        WriteLOG(strSource & " " & strMsg, blnLog, 0)
        MessageBox.Show(objOwner, strMsg, IIf(strTitle = "", txtTitel, strTitle), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Ja/Nein-Frage; True bei Ja.
    ''' </summary>
    Public Function MsgBoxJN(strMsg As String, intIcon As eIcons, strTitle As String) As Boolean
        Return MsgBox(strMsg, MsgBoxStyle.YesNo Or intIcon, IIf(strTitle = "", txtTitel, strTitle)) = MsgBoxResult.Yes
    End Function

    ''' <summary>
    ''' Eingabedialog mit Text, Titel, Vorgabe, Symbol und Beschriftung des OK-Knopfs; "" bei
    ''' Abbrechen.
    ''' </summary>
    Public Function InpBoxEx(strPrompt As String, strTitle As String, strDefault As String, intIcon As eIcons, strOKText As String,
                             strCancelText As String, blnPassword As Boolean, strUnused As String, blnUnused1 As Boolean, blnUnused2 As Boolean) As String
        Dim frmInput As New Form With {.Text = strTitle, .FormBorderStyle = FormBorderStyle.FixedDialog, .MinimizeBox = False, .MaximizeBox = False,
                                       .StartPosition = FormStartPosition.CenterScreen, .ClientSize = New Size(420, 130), .ShowInTaskbar = False}
        Dim picIcon As New PictureBox With {.Location = New Point(10, 10), .Size = New Size(32, 32), .Image = SystemIcons.Question.ToBitmap, .Visible = (intIcon = eIcons.vbQuestion)}
        Dim lblPrompt As New Label With {.Text = strPrompt, .Location = New Point(50, 10), .Size = New Size(360, 45)}
        Dim intShift As Integer = Math.Max(0, lblPrompt.GetPreferredSize(New Size(360, 0)).Height - 45)
        Dim txtInput As New TextBox With {.Text = strDefault, .Location = New Point(50, 60 + intShift), .Width = 360, .UseSystemPasswordChar = blnPassword}
        Dim btnOK As New Button With {.Text = IIf(strOKText = "", "OK", strOKText), .DialogResult = DialogResult.OK, .Location = New Point(230, 95 + intShift)}
        Dim btnCancel As New Button With {.Text = IIf(strCancelText = "", "Abbrechen", strCancelText), .DialogResult = DialogResult.Cancel, .Location = New Point(320, 95 + intShift)}

        lblPrompt.Height += intShift
        frmInput.Height += intShift
        frmInput.Controls.AddRange({picIcon, lblPrompt, txtInput, btnOK, btnCancel})
        frmInput.AcceptButton = btnOK
        frmInput.CancelButton = btnCancel
        InpBoxEx = IIf(frmInput.ShowDialog() = DialogResult.OK, txtInput.Text, "")
        frmInput.Dispose()
    End Function

    ''' <summary>
    ''' Kalenderwoche nach ISO 8601: die Woche, in der der Donnerstag liegt.
    ''' </summary>
    Public Function WOY(dtDate As Date) As Integer
        Dim dtThursday As Date = dtDate.Date.AddDays(3 - ((dtDate.DayOfWeek + 6) Mod 7))
        Return (dtThursday.DayOfYear - 1) \ 7 + 1
    End Function

    ''' <summary>
    ''' OLE-Farbe (BGR) als HTML-Farbe #RRGGBB.
    ''' </summary>
    Public Function RGB2HTMLColor(lngColor As Integer) As String
        Return "#" & (lngColor And &HFF).ToString("X2") & ((lngColor >> 8) And &HFF).ToString("X2") & ((lngColor >> 16) And &HFF).ToString("X2")
    End Function

    ''' <summary>
    ''' Zeigt den Ordnerdialog; gibt den gewählten Ordner zurück, "" bei Abbrechen.
    ''' </summary>
    Public Function ChooseFolder(strPrompt As String, strPath As String, blnNewFolder As Boolean) As String
        Using frm As New frmChooseFolder
            frm.InitDialog(strPrompt, strPath, blnNewFolder)
            If frm.ShowDialog() = DialogResult.OK Then Return frm.Tag & ""
        End Using
        Return ""
    End Function

    ''' <summary>
    ''' Füllt die Bildliste des Ordnerdialogs mit den Symbolen der Speicherorte.
    ''' </summary>
    Public Sub InitImageList(ilTarget As ImageList, strList As String)
        ilTarget.Images.Add("LocalFolder", My.Resources.OpenFolder_16)
        ' Für die Cloud-Speicher gibt es keine eigenen Bilder.
        For Each strKey In {"DropBox", "OneDrive", "GDrive"}
            ilTarget.Images.Add(strKey, New Bitmap(16, 16))
        Next
    End Sub

    Public Sub ShowHideTabPage(tcTabs As TabControl, tpPage As TabPage, blnShow As Boolean, intIndex As Integer)
        If blnShow Then
            If Not tcTabs.TabPages.Contains(tpPage) Then tcTabs.TabPages.Insert(intIndex, tpPage)
        Else
            tcTabs.TabPages.Remove(tpPage)
        End If
    End Sub

    Public Sub SetFormOptics(frm As Form, blnTitle As Boolean, objIcon As Icon, blnTopMost As Boolean)
        If blnTitle Then frm.Text = txtTitel
        If objIcon IsNot Nothing Then frm.Icon = objIcon
        frm.TopMost = blnTopMost
    End Sub

    ''' <summary>
    ''' Hängt eine Zeile mit Zeitstempel an LOGFile an, solange protokolliert wird (oder immer,
    ''' wenn blnForce).
    ''' </summary>
    Public Sub WriteLOG(strText As String, blnForce As Boolean, intErrNum As Integer)
        If Not (DoProto Or blnForce) Then Exit Sub
        File.AppendAllText(AppDataPath() & LOGFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & strText & IIf(intErrNum <> 0, " (" & intErrNum & ")", "") & vbNewLine)
    End Sub

End Module
