<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucCalender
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
        Me.components = New System.ComponentModel.Container()
        Me.ttCal = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmsMonth = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsYear = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.dbtnMonth = New System.Windows.Forms.Button()
        Me.dbtnYear = New System.Windows.Forms.Button()
        Me.btnDelCal = New System.Windows.Forms.Button()
        Me.btnAddCal = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.lblKW = New System.Windows.Forms.Label()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'cmsMonth
        '
        Me.cmsMonth.Name = "cmsMonth"
        Me.cmsMonth.ShowCheckMargin = True
        Me.cmsMonth.ShowImageMargin = False
        '
        'cmsYear
        '
        Me.cmsYear.Name = "cmsYear"
        Me.cmsYear.ShowCheckMargin = True
        Me.cmsYear.ShowImageMargin = False
        '
        'btnPrev
        '
        Me.btnPrev.Image = My.Resources.Resources.ArrowLeft_16
        Me.btnPrev.Location = New System.Drawing.Point(0, 0)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(26, 26)
        Me.btnPrev.TabIndex = 0
        Me.ttCal.SetToolTip(Me.btnPrev, "Alle Kalender einen Monat zurück")
        Me.btnPrev.UseVisualStyleBackColor = True
        '
        'dbtnMonth
        '
        Me.dbtnMonth.FlatAppearance.BorderSize = 0
        Me.dbtnMonth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dbtnMonth.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.dbtnMonth.Location = New System.Drawing.Point(28, 0)
        Me.dbtnMonth.Name = "dbtnMonth"
        Me.dbtnMonth.Size = New System.Drawing.Size(106, 26)
        Me.dbtnMonth.TabIndex = 1
        Me.dbtnMonth.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttCal.SetToolTip(Me.dbtnMonth, "Monat wählen")
        Me.dbtnMonth.UseVisualStyleBackColor = True
        '
        'dbtnYear
        '
        Me.dbtnYear.FlatAppearance.BorderSize = 0
        Me.dbtnYear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dbtnYear.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.dbtnYear.Location = New System.Drawing.Point(134, 0)
        Me.dbtnYear.Name = "dbtnYear"
        Me.dbtnYear.Size = New System.Drawing.Size(62, 26)
        Me.dbtnYear.TabIndex = 2
        Me.dbtnYear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttCal.SetToolTip(Me.dbtnYear, "Jahr wählen")
        Me.dbtnYear.UseVisualStyleBackColor = True
        '
        'btnDelCal
        '
        Me.btnDelCal.Image = My.Resources.Resources.MonthDel_16
        Me.btnDelCal.Location = New System.Drawing.Point(198, 0)
        Me.btnDelCal.Name = "btnDelCal"
        Me.btnDelCal.Size = New System.Drawing.Size(26, 26)
        Me.btnDelCal.TabIndex = 3
        Me.ttCal.SetToolTip(Me.btnDelCal, "Diesen Kalender nicht in die Nachricht übernehmen")
        Me.btnDelCal.UseVisualStyleBackColor = True
        '
        'btnAddCal
        '
        Me.btnAddCal.Image = My.Resources.Resources.Add_16
        Me.btnAddCal.Location = New System.Drawing.Point(198, 0)
        Me.btnAddCal.Name = "btnAddCal"
        Me.btnAddCal.Size = New System.Drawing.Size(26, 26)
        Me.btnAddCal.TabIndex = 4
        Me.ttCal.SetToolTip(Me.btnAddCal, "Diesen Kalender wieder in die Nachricht übernehmen")
        Me.btnAddCal.UseVisualStyleBackColor = True
        Me.btnAddCal.Visible = False
        '
        'btnNext
        '
        Me.btnNext.Image = My.Resources.Resources.ArrowRight_16
        Me.btnNext.Location = New System.Drawing.Point(226, 0)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(26, 26)
        Me.btnNext.TabIndex = 5
        Me.ttCal.SetToolTip(Me.btnNext, "Alle Kalender einen Monat vor")
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'lblKW
        '
        Me.lblKW.ForeColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.lblKW.Location = New System.Drawing.Point(0, 30)
        Me.lblKW.Name = "lblKW"
        Me.lblKW.Size = New System.Drawing.Size(28, 20)
        Me.lblKW.TabIndex = 6
        Me.lblKW.Text = "KW"
        Me.lblKW.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.Color.White
        Me.pnlButtons.Location = New System.Drawing.Point(28, 50)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(224, 168)
        Me.pnlButtons.TabIndex = 7
        '
        'ucCalender
        '
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.dbtnMonth)
        Me.Controls.Add(Me.dbtnYear)
        Me.Controls.Add(Me.btnDelCal)
        Me.Controls.Add(Me.btnAddCal)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.lblKW)
        Me.Controls.Add(Me.pnlButtons)
        Me.Name = "ucCalender"
        Me.Size = New System.Drawing.Size(252, 218)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ttCal As System.Windows.Forms.ToolTip
    Friend WithEvents cmsMonth As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsYear As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents dbtnMonth As System.Windows.Forms.Button
    Friend WithEvents dbtnYear As System.Windows.Forms.Button
    Friend WithEvents btnDelCal As System.Windows.Forms.Button
    Friend WithEvents btnAddCal As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents lblKW As System.Windows.Forms.Label
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
End Class
