<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChooseFolder
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        If disposing Then ilIcons.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChooseFolder))
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.stvChooseFolder = New Jam.Shell.ShellTreeView()
        Me.lblPrompt = New System.Windows.Forms.Label()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnNewFolder = New System.Windows.Forms.Button()
        Me.pnlStorage = New System.Windows.Forms.Panel()
        Me.clSaveAt = New TalriTia.MyImageComboBox()
        Me.lblStorageTXT = New System.Windows.Forms.Label()
        Me.txtSelectedPath = New System.Windows.Forms.TextBox()
        Me.ttForm = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpMain.SuspendLayout()
        CType(Me.stvChooseFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.pnlStorage.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpMain
        '
        Me.tlpMain.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpMain, "tlpMain")
        Me.tlpMain.Controls.Add(Me.stvChooseFolder, 0, 2)
        Me.tlpMain.Controls.Add(Me.lblPrompt, 0, 0)
        Me.tlpMain.Controls.Add(Me.pnlButtons, 0, 4)
        Me.tlpMain.Controls.Add(Me.pnlStorage, 0, 1)
        Me.tlpMain.Controls.Add(Me.txtSelectedPath, 0, 3)
        Me.tlpMain.Name = "tlpMain"
        '
        'stvChooseFolder
        '
        Me.stvChooseFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.stvChooseFolder.ChangeDelay = 500
        resources.ApplyResources(Me.stvChooseFolder, "stvChooseFolder")
        Me.stvChooseFolder.FileSystemOnly = True
        Me.stvChooseFolder.LabelEdit = True
        Me.stvChooseFolder.Name = "stvChooseFolder"
        Me.stvChooseFolder.RootedAt = Jam.Shell.ShellFolder.Desktop
        Me.stvChooseFolder.RootedAtFileSystemFolder = ""
        Me.stvChooseFolder.SelectedPath = ""
        Me.stvChooseFolder.ShellContextMenu = False
        Me.stvChooseFolder.ShowColorCompressed = System.Drawing.Color.Blue
        Me.stvChooseFolder.ShowColorEncrypted = System.Drawing.Color.Fuchsia
        Me.stvChooseFolder.ShowContextMenu = False
        Me.stvChooseFolder.ShowRecycleBin = False
        Me.stvChooseFolder.Sorted = True
        Me.stvChooseFolder.SpecialFolder = Jam.Shell.ShellFolder.Desktop
        '
        'lblPrompt
        '
        resources.ApplyResources(Me.lblPrompt, "lblPrompt")
        Me.lblPrompt.Name = "lblPrompt"
        '
        'pnlButtons
        '
        resources.ApplyResources(Me.pnlButtons, "pnlButtons")
        Me.pnlButtons.Controls.Add(Me.btnRefresh)
        Me.pnlButtons.Controls.Add(Me.btnOK)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnNewFolder)
        Me.pnlButtons.Name = "pnlButtons"
        '
        'btnRefresh
        '
        resources.ApplyResources(Me.btnRefresh, "btnRefresh")
        Me.btnRefresh.Name = "btnRefresh"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Name = "btnOK"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        '
        'btnNewFolder
        '
        resources.ApplyResources(Me.btnNewFolder, "btnNewFolder")
        Me.btnNewFolder.Name = "btnNewFolder"
        '
        'pnlStorage
        '
        resources.ApplyResources(Me.pnlStorage, "pnlStorage")
        Me.pnlStorage.Controls.Add(Me.clSaveAt)
        Me.pnlStorage.Controls.Add(Me.lblStorageTXT)
        Me.pnlStorage.Name = "pnlStorage"
        '
        'clSaveAt
        '
        Me.clSaveAt.FormattingEnabled = True
        resources.ApplyResources(Me.clSaveAt, "clSaveAt")
        Me.clSaveAt.Name = "clSaveAt"
        Me.clSaveAt.SelectedItem = Nothing
        '
        'lblStorageTXT
        '
        resources.ApplyResources(Me.lblStorageTXT, "lblStorageTXT")
        Me.lblStorageTXT.Name = "lblStorageTXT"
        '
        'txtSelectedPath
        '
        resources.ApplyResources(Me.txtSelectedPath, "txtSelectedPath")
        Me.txtSelectedPath.Name = "txtSelectedPath"
        Me.ttForm.SetToolTip(Me.txtSelectedPath, resources.GetString("txtSelectedPath.ToolTip"))
        '
        'frmChooseFolder
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.tlpMain)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChooseFolder"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.tlpMain.ResumeLayout(False)
        Me.tlpMain.PerformLayout()
        CType(Me.stvChooseFolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlButtons.PerformLayout()
        Me.pnlStorage.ResumeLayout(False)
        Me.pnlStorage.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents stvChooseFolder As Jam.Shell.ShellTreeView
    Friend WithEvents lblPrompt As System.Windows.Forms.Label
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnNewFolder As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents ttForm As System.Windows.Forms.ToolTip
    Friend WithEvents pnlStorage As System.Windows.Forms.Panel
    Friend WithEvents clSaveAt As TalriTia.MyImageComboBox
    Friend WithEvents lblStorageTXT As System.Windows.Forms.Label
    Friend WithEvents txtSelectedPath As System.Windows.Forms.TextBox
End Class
