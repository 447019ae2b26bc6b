<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFerienUebersicht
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
        Me.lblYear = New System.Windows.Forms.Label()
        Me.clYear = New System.Windows.Forms.ComboBox()
        Me.dgvFerien = New System.Windows.Forms.DataGridView()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvFerien, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblYear
        '
        Me.lblYear.AutoSize = True
        Me.lblYear.Location = New System.Drawing.Point(12, 15)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(30, 13)
        Me.lblYear.TabIndex = 0
        Me.lblYear.Text = "Jahr:"
        '
        'clYear
        '
        Me.clYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.clYear.Location = New System.Drawing.Point(52, 12)
        Me.clYear.Name = "clYear"
        Me.clYear.Size = New System.Drawing.Size(80, 21)
        Me.clYear.TabIndex = 1
        '
        'dgvFerien
        '
        Me.dgvFerien.AllowUserToAddRows = False
        Me.dgvFerien.AllowUserToDeleteRows = False
        Me.dgvFerien.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvFerien.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvFerien.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvFerien.Location = New System.Drawing.Point(12, 42)
        Me.dgvFerien.Name = "dgvFerien"
        Me.dgvFerien.ReadOnly = True
        Me.dgvFerien.RowHeadersVisible = False
        Me.dgvFerien.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFerien.Size = New System.Drawing.Size(860, 470)
        Me.dgvFerien.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(772, 522)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 27)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Schließen"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmFerienUebersicht
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.dgvFerien)
        Me.Controls.Add(Me.clYear)
        Me.Controls.Add(Me.lblYear)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFerienUebersicht"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ferienübersicht"
        CType(Me.dgvFerien, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents clYear As System.Windows.Forms.ComboBox
    Friend WithEvents dgvFerien As System.Windows.Forms.DataGridView
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
