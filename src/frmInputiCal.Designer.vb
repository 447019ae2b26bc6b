<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInputiCal
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInputiCal))
        Me.lblOutro = New System.Windows.Forms.Label()
        Me.llLink3 = New System.Windows.Forms.LinkLabel()
        Me.llLink2 = New System.Windows.Forms.LinkLabel()
        Me.llLink1 = New System.Windows.Forms.LinkLabel()
        Me.lblIntro = New System.Windows.Forms.Label()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.txtInput = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblOutro
        '
        resources.ApplyResources(Me.lblOutro, "lblOutro")
        Me.lblOutro.Name = "lblOutro"
        '
        'llLink3
        '
        resources.ApplyResources(Me.llLink3, "llLink3")
        Me.llLink3.Name = "llLink3"
        Me.llLink3.TabStop = True
        Me.llLink3.UseCompatibleTextRendering = True
        Me.llLink3.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'llLink2
        '
        resources.ApplyResources(Me.llLink2, "llLink2")
        Me.llLink2.Name = "llLink2"
        Me.llLink2.TabStop = True
        Me.llLink2.UseCompatibleTextRendering = True
        Me.llLink2.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'llLink1
        '
        resources.ApplyResources(Me.llLink1, "llLink1")
        Me.llLink1.Name = "llLink1"
        Me.llLink1.TabStop = True
        Me.llLink1.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'lblIntro
        '
        resources.ApplyResources(Me.lblIntro, "lblIntro")
        Me.lblIntro.Name = "lblIntro"
        '
        'picIcon
        '
        Me.picIcon.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.picIcon, "picIcon")
        Me.picIcon.Name = "picIcon"
        Me.picIcon.TabStop = False
        '
        'txtInput
        '
        resources.ApplyResources(Me.txtInput, "txtInput")
        Me.txtInput.Name = "txtInput"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseMnemonic = False
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseMnemonic = False
        '
        'frmInputiCal
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtInput)
        Me.Controls.Add(Me.lblOutro)
        Me.Controls.Add(Me.llLink3)
        Me.Controls.Add(Me.llLink2)
        Me.Controls.Add(Me.llLink1)
        Me.Controls.Add(Me.lblIntro)
        Me.Controls.Add(Me.picIcon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInputiCal"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblOutro As System.Windows.Forms.Label
    Friend WithEvents llLink3 As System.Windows.Forms.LinkLabel
    Friend WithEvents llLink2 As System.Windows.Forms.LinkLabel
    Friend WithEvents llLink1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblIntro As System.Windows.Forms.Label
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button

End Class
