<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucCommonOptions
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpLanguage = New System.Windows.Forms.GroupBox()
        Me.clLanguage = New System.Windows.Forms.ComboBox()
        Me.grpLog = New System.Windows.Forms.GroupBox()
        Me.cbDoProto = New System.Windows.Forms.CheckBox()
        Me.grpLanguage.SuspendLayout()
        Me.grpLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLanguage
        '
        Me.grpLanguage.Controls.Add(Me.clLanguage)
        Me.grpLanguage.Location = New System.Drawing.Point(0, 0)
        Me.grpLanguage.Name = "grpLanguage"
        Me.grpLanguage.Size = New System.Drawing.Size(250, 60)
        Me.grpLanguage.TabIndex = 0
        Me.grpLanguage.TabStop = False
        Me.grpLanguage.Text = "Sprache"
        '
        'clLanguage
        '
        Me.clLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.clLanguage.Items.AddRange(New Object() {"Deutsch", "English"})
        Me.clLanguage.Location = New System.Drawing.Point(11, 24)
        Me.clLanguage.Name = "clLanguage"
        Me.clLanguage.Size = New System.Drawing.Size(228, 23)
        Me.clLanguage.TabIndex = 0
        '
        'grpLog
        '
        Me.grpLog.Controls.Add(Me.cbDoProto)
        Me.grpLog.Location = New System.Drawing.Point(260, 0)
        Me.grpLog.Name = "grpLog"
        Me.grpLog.Size = New System.Drawing.Size(250, 60)
        Me.grpLog.TabIndex = 1
        Me.grpLog.TabStop = False
        Me.grpLog.Text = "Protokoll"
        '
        'cbDoProto
        '
        Me.cbDoProto.AutoSize = True
        Me.cbDoProto.Location = New System.Drawing.Point(11, 26)
        Me.cbDoProto.Name = "cbDoProto"
        Me.cbDoProto.Size = New System.Drawing.Size(180, 19)
        Me.cbDoProto.TabIndex = 0
        Me.cbDoProto.Text = "Fehlerprotokoll schreiben"
        Me.cbDoProto.UseVisualStyleBackColor = True
        '
        'ucCommonOptions
        '
        Me.Controls.Add(Me.grpLanguage)
        Me.Controls.Add(Me.grpLog)
        Me.Name = "ucCommonOptions"
        Me.Size = New System.Drawing.Size(510, 130)
        Me.grpLanguage.ResumeLayout(False)
        Me.grpLog.ResumeLayout(False)
        Me.grpLog.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpLanguage As System.Windows.Forms.GroupBox
    Friend WithEvents clLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents grpLog As System.Windows.Forms.GroupBox
    Friend WithEvents cbDoProto As System.Windows.Forms.CheckBox
End Class
