Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmsBLKT = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsBLKTDummy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsCountry = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsCountryDummy = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnDone = New System.Windows.Forms.Button()
        Me.ttForm = New System.Windows.Forms.ToolTip(Me.components)
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnInfo = New System.Windows.Forms.Button()
        Me.btnLicense = New System.Windows.Forms.Button()
        Me.btnChooseSigFolder = New System.Windows.Forms.Button()
        Me.btnOpenSigFolder = New System.Windows.Forms.Button()
        Me.btnResetDates = New System.Windows.Forms.Button()
        Me.btnFeiertageBearbeiten = New System.Windows.Forms.Button()
        Me.btnFerienuebersicht = New System.Windows.Forms.Button()
        Me.pbiCalInfo = New System.Windows.Forms.PictureBox()
        Me.txtHeader = New System.Windows.Forms.TextBox()
        Me.cbInsHeaderText = New System.Windows.Forms.CheckBox()
        Me.btnAppsFromOutl = New System.Windows.Forms.Button()
        Me.btnUpdateCalendar = New System.Windows.Forms.Button()
        Me.btnRemoveCalendar = New System.Windows.Forms.Button()
        Me.btnAddCalendar = New System.Windows.Forms.Button()
        Me.lblSigPath = New TalriTia.BorderedLabel()
        Me.regMain = New System.Windows.Forms.TabControl()
        Me.pgMain = New System.Windows.Forms.TabPage()
        Me.tlpMailContent = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpMailContentTop = New System.Windows.Forms.TableLayoutPanel()
        Me.lblMailContent = New System.Windows.Forms.Label()
        Me.pbMailContent = New System.Windows.Forms.PictureBox()
        Me.pnlMailContent = New System.Windows.Forms.Panel()
        Me.lblSigTXT = New System.Windows.Forms.Label()
        Me.clSig = New TalriTia.MyImageComboBox()
        Me.tlpiCal = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpiCalTop = New System.Windows.Forms.TableLayoutPanel()
        Me.lbliCalHeading = New System.Windows.Forms.Label()
        Me.pbiCalDates = New System.Windows.Forms.PictureBox()
        Me.pnliCal = New System.Windows.Forms.Panel()
        Me.dgviCalendars = New System.Windows.Forms.DataGridView()
        Me.dgvcShowDates = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dgvcDateColor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcDateTitle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcDateURL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcDateipfad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tlpHolidays = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpHolidaysTop = New System.Windows.Forms.TableLayoutPanel()
        Me.lblHolidaysHeading = New System.Windows.Forms.Label()
        Me.pbHolidays = New System.Windows.Forms.PictureBox()
        Me.pnlHolidays = New System.Windows.Forms.Panel()
        Me.lBundeslandKanton = New System.Windows.Forms.Label()
        Me.lLand = New System.Windows.Forms.Label()
        Me.dbtnFeiertage = New System.Windows.Forms.Button()
        Me.cbFerien = New System.Windows.Forms.CheckBox()
        Me.dbtnFerien = New System.Windows.Forms.Button()
        Me.cbFeiertage = New System.Windows.Forms.CheckBox()
        Me.tlpDates = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlSelectMonth = New System.Windows.Forms.Panel()
        Me.pbStatus = New System.Windows.Forms.ProgressBar()
        Me.ucCal_1 = New TalriTia.ucCalender()
        Me.ucCal_2 = New TalriTia.ucCalender()
        Me.ucCal_3 = New TalriTia.ucCalender()
        Me.lErklärung = New System.Windows.Forms.Label()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.tlpMailTop = New System.Windows.Forms.TableLayoutPanel()
        Me.lblMailHeading = New System.Windows.Forms.Label()
        Me.picLeft_1 = New System.Windows.Forms.PictureBox()
        Me.pgOptions = New System.Windows.Forms.TabPage()
        Me.grpMisc = New System.Windows.Forms.GroupBox()
        Me.lblSigPathTXT = New System.Windows.Forms.Label()
        Me.ucCommOptions = New TalriTia.ucCommonOptions()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.cdBackgroundColor = New System.Windows.Forms.ColorDialog()
        Me.cmsBLKT.SuspendLayout()
        Me.cmsCountry.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbiCalInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.regMain.SuspendLayout()
        Me.pgMain.SuspendLayout()
        Me.tlpMailContent.SuspendLayout()
        Me.tlpMailContentTop.SuspendLayout()
        CType(Me.pbMailContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMailContent.SuspendLayout()
        Me.tlpiCal.SuspendLayout()
        Me.tlpiCalTop.SuspendLayout()
        CType(Me.pbiCalDates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnliCal.SuspendLayout()
        CType(Me.dgviCalendars, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpHolidays.SuspendLayout()
        Me.tlpHolidaysTop.SuspendLayout()
        CType(Me.pbHolidays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHolidays.SuspendLayout()
        Me.tlpDates.SuspendLayout()
        Me.pnlSelectMonth.SuspendLayout()
        Me.tlpMailTop.SuspendLayout()
        CType(Me.picLeft_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pgOptions.SuspendLayout()
        Me.grpMisc.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.tlpMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsBLKT
        '
        Me.cmsBLKT.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cmsBLKT.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsBLKTDummy})
        Me.cmsBLKT.Name = "cmsBLKT"
        Me.cmsBLKT.ShowCheckMargin = True
        Me.cmsBLKT.Size = New System.Drawing.Size(140, 26)
        '
        'cmsBLKTDummy
        '
        Me.cmsBLKTDummy.Name = "cmsBLKTDummy"
        Me.cmsBLKTDummy.Size = New System.Drawing.Size(139, 22)
        Me.cmsBLKTDummy.Text = "Dummy"
        '
        'cmsCountry
        '
        Me.cmsCountry.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cmsCountry.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsCountryDummy})
        Me.cmsCountry.Name = "cmsCountry"
        Me.cmsCountry.ShowCheckMargin = True
        Me.cmsCountry.Size = New System.Drawing.Size(140, 26)
        '
        'cmsCountryDummy
        '
        Me.cmsCountryDummy.Name = "cmsCountryDummy"
        Me.cmsCountryDummy.Size = New System.Drawing.Size(139, 22)
        Me.cmsCountryDummy.Text = "Dummy"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.AutoSize = True
        Me.btnOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOK.Image = My.Resources.Resources.CalOk_24
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.Location = New System.Drawing.Point(567, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Padding = New System.Windows.Forms.Padding(2)
        Me.btnOK.Size = New System.Drawing.Size(145, 34)
        Me.btnOK.TabIndex = 17
        Me.btnOK.Text = " Nachricht anlegen"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttForm.SetToolTip(Me.btnOK, "Neue Nachricht mit Monatskalender wie eingestellt anlegen")
        '
        'btnDone
        '
        Me.btnDone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDone.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDone.Location = New System.Drawing.Point(718, 3)
        Me.btnDone.Name = "btnDone"
        Me.btnDone.Padding = New System.Windows.Forms.Padding(2)
        Me.btnDone.Size = New System.Drawing.Size(100, 34)
        Me.btnDone.TabIndex = 114
        Me.btnDone.Text = "Abbrechen"
        Me.ttForm.SetToolTip(Me.btnDone, "Dialog schließen, zurück zu Outlook")
        '
        'picLogo
        '
        Me.picLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picLogo.Image = My.Resources.Resources.OBVATOLogo
        Me.picLogo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picLogo.Location = New System.Drawing.Point(3, 7)
        Me.picLogo.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(122, 27)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picLogo.TabIndex = 138
        Me.picLogo.TabStop = False
        Me.picLogo.Tag = ""
        Me.ttForm.SetToolTip(Me.picLogo, "Klicken Sie hier, um uns im Internet zu besuchen...")
        '
        'btnHelp
        '
        Me.btnHelp.AutoSize = True
        Me.btnHelp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHelp.Image = My.Resources.Resources.Help_16
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnHelp.Location = New System.Drawing.Point(129, 6)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Padding = New System.Windows.Forms.Padding(2)
        Me.btnHelp.Size = New System.Drawing.Size(62, 29)
        Me.btnHelp.TabIndex = 135
        Me.btnHelp.Text = "Hilfe"
        Me.btnHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttForm.SetToolTip(Me.btnHelp, "Klicken Sie hier, um die Dokumentation zum Add-In anzuzeigen")
        '
        'btnInfo
        '
        Me.btnInfo.AutoSize = True
        Me.btnInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnInfo.Image = My.Resources.Resources.Info_16
        Me.btnInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnInfo.Location = New System.Drawing.Point(196, 6)
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Padding = New System.Windows.Forms.Padding(2)
        Me.btnInfo.Size = New System.Drawing.Size(58, 29)
        Me.btnInfo.TabIndex = 136
        Me.btnInfo.Text = "Info"
        Me.btnInfo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttForm.SetToolTip(Me.btnInfo, "Klicken Sie hier, um Informationen zum Add-In anzuzeigen")
        '
        'btnLicense
        '
        Me.btnLicense.AutoSize = True
        Me.btnLicense.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnLicense.Image = My.Resources.Resources.License_16
        Me.btnLicense.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLicense.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnLicense.Location = New System.Drawing.Point(257, 6)
        Me.btnLicense.Name = "btnLicense"
        Me.btnLicense.Padding = New System.Windows.Forms.Padding(2)
        Me.btnLicense.Size = New System.Drawing.Size(69, 29)
        Me.btnLicense.TabIndex = 137
        Me.btnLicense.Text = "Lizenz"
        Me.btnLicense.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttForm.SetToolTip(Me.btnLicense, "Klicken Sie hier, um Ihre Lizenz verwalten")
        '
        'btnChooseSigFolder
        '
        Me.btnChooseSigFolder.AutoSize = True
        Me.btnChooseSigFolder.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnChooseSigFolder.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnChooseSigFolder.Image = My.Resources.Resources.OpenFolder_16
        Me.btnChooseSigFolder.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnChooseSigFolder.Location = New System.Drawing.Point(622, 18)
        Me.btnChooseSigFolder.Name = "btnChooseSigFolder"
        Me.btnChooseSigFolder.Padding = New System.Windows.Forms.Padding(2)
        Me.btnChooseSigFolder.Size = New System.Drawing.Size(26, 26)
        Me.btnChooseSigFolder.TabIndex = 12
        Me.ttForm.SetToolTip(Me.btnChooseSigFolder, "Ordner mit Signaturen wählen," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Strg+Klick= Standard")
        '
        'btnOpenSigFolder
        '
        Me.btnOpenSigFolder.AutoSize = True
        Me.btnOpenSigFolder.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOpenSigFolder.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnOpenSigFolder.Image = My.Resources.Resources.Explorer_16
        Me.btnOpenSigFolder.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOpenSigFolder.Location = New System.Drawing.Point(654, 18)
        Me.btnOpenSigFolder.Name = "btnOpenSigFolder"
        Me.btnOpenSigFolder.Padding = New System.Windows.Forms.Padding(2)
        Me.btnOpenSigFolder.Size = New System.Drawing.Size(26, 26)
        Me.btnOpenSigFolder.TabIndex = 11
        Me.ttForm.SetToolTip(Me.btnOpenSigFolder, "Ordner im Windows-Explorer öffnen")
        '
        'btnResetDates
        '
        Me.btnResetDates.AutoSize = True
        Me.btnResetDates.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnResetDates.BackColor = System.Drawing.SystemColors.Control
        Me.btnResetDates.Image = My.Resources.Resources.MonthDel_16
        Me.btnResetDates.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnResetDates.Location = New System.Drawing.Point(233, 328)
        Me.btnResetDates.Name = "btnResetDates"
        Me.btnResetDates.Padding = New System.Windows.Forms.Padding(2)
        Me.btnResetDates.Size = New System.Drawing.Size(151, 29)
        Me.btnResetDates.TabIndex = 2
        Me.btnResetDates.Text = "Termine zurücksetzen"
        Me.btnResetDates.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttForm.SetToolTip(Me.btnResetDates, "Markierte Termine zurücksetzen")
        Me.btnResetDates.UseVisualStyleBackColor = False
        '
        'btnFeiertageBearbeiten
        '
        Me.btnFeiertageBearbeiten.AutoSize = True
        Me.btnFeiertageBearbeiten.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnFeiertageBearbeiten.BackColor = System.Drawing.SystemColors.Control
        Me.btnFeiertageBearbeiten.Image = My.Resources.Resources.ListEdit_16
        Me.btnFeiertageBearbeiten.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFeiertageBearbeiten.Location = New System.Drawing.Point(180, 93)
        Me.btnFeiertageBearbeiten.Name = "btnFeiertageBearbeiten"
        Me.btnFeiertageBearbeiten.Padding = New System.Windows.Forms.Padding(2)
        Me.btnFeiertageBearbeiten.Size = New System.Drawing.Size(144, 29)
        Me.btnFeiertageBearbeiten.TabIndex = 11
        Me.btnFeiertageBearbeiten.Text = "Feiertage bearbeiten"
        Me.btnFeiertageBearbeiten.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttForm.SetToolTip(Me.btnFeiertageBearbeiten, "Die Auswahl der einzutragenden Feiertage bearbeiten")
        Me.btnFeiertageBearbeiten.UseVisualStyleBackColor = False
        '
        'btnFerienuebersicht
        '
        Me.btnFerienuebersicht.AutoSize = True
        Me.btnFerienuebersicht.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnFerienuebersicht.BackColor = System.Drawing.SystemColors.Control
        Me.btnFerienuebersicht.Image = My.Resources.Resources.ListInfo_16
        Me.btnFerienuebersicht.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFerienuebersicht.Location = New System.Drawing.Point(6, 93)
        Me.btnFerienuebersicht.Name = "btnFerienuebersicht"
        Me.btnFerienuebersicht.Padding = New System.Windows.Forms.Padding(2)
        Me.btnFerienuebersicht.Size = New System.Drawing.Size(168, 29)
        Me.btnFerienuebersicht.TabIndex = 10
        Me.btnFerienuebersicht.Text = "Ferienübersicht anzeigen"
        Me.btnFerienuebersicht.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttForm.SetToolTip(Me.btnFerienuebersicht, "Übersicht mit den Ferien der einzelnen Bundesländer/Kantons anzeigen")
        Me.btnFerienuebersicht.UseVisualStyleBackColor = False
        '
        'pbiCalInfo
        '
        Me.pbiCalInfo.BackColor = System.Drawing.Color.Transparent
        Me.pbiCalInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbiCalInfo.Image = My.Resources.Resources.Help_16
        Me.pbiCalInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbiCalInfo.Location = New System.Drawing.Point(376, 8)
        Me.pbiCalInfo.Margin = New System.Windows.Forms.Padding(8)
        Me.pbiCalInfo.Name = "pbiCalInfo"
        Me.pbiCalInfo.Size = New System.Drawing.Size(16, 16)
        Me.pbiCalInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbiCalInfo.TabIndex = 6
        Me.pbiCalInfo.TabStop = False
        Me.ttForm.SetToolTip(Me.pbiCalInfo, "Optionen einstellen")
        '
        'txtHeader
        '
        Me.txtHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHeader.Font = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeader.Location = New System.Drawing.Point(9, 34)
        Me.txtHeader.MinimumSize = New System.Drawing.Size(785, 75)
        Me.txtHeader.Multiline = True
        Me.txtHeader.Name = "txtHeader"
        Me.txtHeader.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHeader.Size = New System.Drawing.Size(785, 75)
        Me.txtHeader.TabIndex = 33
        Me.txtHeader.Text = "Sehr geehrter Herr Müller," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "hier zur Abstimmung die Übersicht bereits belegter Termine:"
        Me.ttForm.SetToolTip(Me.txtHeader, "Doppelklick ins Feld= Feld vergrößern/verkleinern")
        '
        'cbInsHeaderText
        '
        Me.cbInsHeaderText.AutoSize = True
        Me.cbInsHeaderText.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cbInsHeaderText.Location = New System.Drawing.Point(9, 9)
        Me.cbInsHeaderText.Name = "cbInsHeaderText"
        Me.cbInsHeaderText.Size = New System.Drawing.Size(248, 19)
        Me.cbInsHeaderText.TabIndex = 36
        Me.cbInsHeaderText.Text = "Text über den Monatskalendern einfügen: "
        Me.ttForm.SetToolTip(Me.cbInsHeaderText, "Unten eingegebenen Text über den Monatskalendern einfügen")
        Me.cbInsHeaderText.UseVisualStyleBackColor = True
        '
        'btnAppsFromOutl
        '
        Me.btnAppsFromOutl.AutoSize = True
        Me.btnAppsFromOutl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnAppsFromOutl.Image = My.Resources.Resources.ApptsOutlook_16
        Me.btnAppsFromOutl.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAppsFromOutl.Location = New System.Drawing.Point(6, 328)
        Me.btnAppsFromOutl.Name = "btnAppsFromOutl"
        Me.btnAppsFromOutl.Padding = New System.Windows.Forms.Padding(2)
        Me.btnAppsFromOutl.Size = New System.Drawing.Size(221, 29)
        Me.btnAppsFromOutl.TabIndex = 24
        Me.btnAppsFromOutl.Text = " Termine aus Outlook übernehmen"
        Me.btnAppsFromOutl.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttForm.SetToolTip(Me.btnAppsFromOutl, "Termine aus Outlook in Monatskalendern markieren")
        '
        'btnUpdateCalendar
        '
        Me.btnUpdateCalendar.AutoSize = True
        Me.btnUpdateCalendar.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnUpdateCalendar.Enabled = False
        Me.btnUpdateCalendar.Image = My.Resources.Resources.Update_16
        Me.btnUpdateCalendar.Location = New System.Drawing.Point(69, 99)
        Me.btnUpdateCalendar.Name = "btnUpdateCalendar"
        Me.btnUpdateCalendar.Padding = New System.Windows.Forms.Padding(2)
        Me.btnUpdateCalendar.Size = New System.Drawing.Size(26, 26)
        Me.btnUpdateCalendar.TabIndex = 17
        Me.ttForm.SetToolTip(Me.btnUpdateCalendar, "iCal-Kalender aktualisieren")
        Me.btnUpdateCalendar.UseVisualStyleBackColor = True
        '
        'btnRemoveCalendar
        '
        Me.btnRemoveCalendar.AutoSize = True
        Me.btnRemoveCalendar.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnRemoveCalendar.Enabled = False
        Me.btnRemoveCalendar.Image = My.Resources.Resources.Delete_16
        Me.btnRemoveCalendar.Location = New System.Drawing.Point(37, 99)
        Me.btnRemoveCalendar.Name = "btnRemoveCalendar"
        Me.btnRemoveCalendar.Padding = New System.Windows.Forms.Padding(2)
        Me.btnRemoveCalendar.Size = New System.Drawing.Size(26, 26)
        Me.btnRemoveCalendar.TabIndex = 19
        Me.ttForm.SetToolTip(Me.btnRemoveCalendar, "iCal-Kalender entfernen")
        Me.btnRemoveCalendar.UseVisualStyleBackColor = True
        '
        'btnAddCalendar
        '
        Me.btnAddCalendar.AutoSize = True
        Me.btnAddCalendar.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnAddCalendar.Image = My.Resources.Resources.Add_16
        Me.btnAddCalendar.Location = New System.Drawing.Point(5, 99)
        Me.btnAddCalendar.Name = "btnAddCalendar"
        Me.btnAddCalendar.Padding = New System.Windows.Forms.Padding(2)
        Me.btnAddCalendar.Size = New System.Drawing.Size(26, 26)
        Me.btnAddCalendar.TabIndex = 18
        Me.ttForm.SetToolTip(Me.btnAddCalendar, "iCal-Kalender hinzufügen")
        Me.btnAddCalendar.UseVisualStyleBackColor = True
        '
        'lblSigPath
        '
        Me.lblSigPath.BackColor = System.Drawing.Color.Transparent
        Me.lblSigPath.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSigPath.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblSigPath.ForeColor = System.Drawing.Color.Blue
        Me.lblSigPath.Location = New System.Drawing.Point(145, 24)
        Me.lblSigPath.Name = "lblSigPath"
        Me.lblSigPath.Size = New System.Drawing.Size(471, 22)
        Me.lblSigPath.TabIndex = 13
        Me.lblSigPath.Text = "<Ordner wählen>"
        Me.ttForm.SetToolTip(Me.lblSigPath, "<Ordner wählen>")
        Me.lblSigPath.UseForegroundColor = True
        '
        'regMain
        '
        Me.regMain.Controls.Add(Me.pgMain)
        Me.regMain.Controls.Add(Me.pgOptions)
        Me.regMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.regMain.Location = New System.Drawing.Point(0, 0)
        Me.regMain.Name = "regMain"
        Me.regMain.SelectedIndex = 0
        Me.regMain.Size = New System.Drawing.Size(822, 624)
        Me.regMain.TabIndex = 2
        '
        'pgMain
        '
        Me.pgMain.Controls.Add(Me.tlpMailContent)
        Me.pgMain.Controls.Add(Me.tlpiCal)
        Me.pgMain.Controls.Add(Me.tlpHolidays)
        Me.pgMain.Controls.Add(Me.tlpDates)
        Me.pgMain.Location = New System.Drawing.Point(4, 24)
        Me.pgMain.Name = "pgMain"
        Me.pgMain.Size = New System.Drawing.Size(814, 596)
        Me.pgMain.TabIndex = 0
        Me.pgMain.Text = "Monatskalender einrichten"
        Me.pgMain.UseVisualStyleBackColor = True
        '
        'tlpMailContent
        '
        Me.tlpMailContent.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpMailContent.ColumnCount = 1
        Me.tlpMailContent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMailContent.Controls.Add(Me.tlpMailContentTop, 0, 0)
        Me.tlpMailContent.Controls.Add(Me.pnlMailContent, 0, 1)
        Me.tlpMailContent.Location = New System.Drawing.Point(3, 410)
        Me.tlpMailContent.Name = "tlpMailContent"
        Me.tlpMailContent.RowCount = 2
        Me.tlpMailContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpMailContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMailContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMailContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMailContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMailContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMailContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMailContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMailContent.Size = New System.Drawing.Size(806, 183)
        Me.tlpMailContent.TabIndex = 15
        '
        'tlpMailContentTop
        '
        Me.tlpMailContentTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.tlpMailContentTop.ColumnCount = 2
        Me.tlpMailContentTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpMailContentTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMailContentTop.Controls.Add(Me.lblMailContent, 1, 0)
        Me.tlpMailContentTop.Controls.Add(Me.pbMailContent, 0, 0)
        Me.tlpMailContentTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMailContentTop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.tlpMailContentTop.Location = New System.Drawing.Point(0, 0)
        Me.tlpMailContentTop.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpMailContentTop.Name = "tlpMailContentTop"
        Me.tlpMailContentTop.RowCount = 1
        Me.tlpMailContentTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpMailContentTop.Size = New System.Drawing.Size(806, 32)
        Me.tlpMailContentTop.TabIndex = 0
        '
        'lblMailContent
        '
        Me.lblMailContent.AutoSize = True
        Me.lblMailContent.BackColor = System.Drawing.Color.Transparent
        Me.lblMailContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMailContent.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.lblMailContent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.lblMailContent.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMailContent.Location = New System.Drawing.Point(37, 5)
        Me.lblMailContent.Margin = New System.Windows.Forms.Padding(5)
        Me.lblMailContent.Name = "lblMailContent"
        Me.lblMailContent.Size = New System.Drawing.Size(764, 22)
        Me.lblMailContent.TabIndex = 0
        Me.lblMailContent.Text = "Inhalt der E-Mail festlegen"
        Me.lblMailContent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbMailContent
        '
        Me.pbMailContent.BackColor = System.Drawing.Color.Transparent
        Me.pbMailContent.Image = CType(resources.GetObject("pbMailContent.Image"), System.Drawing.Image)
        Me.pbMailContent.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbMailContent.Location = New System.Drawing.Point(4, 4)
        Me.pbMailContent.Margin = New System.Windows.Forms.Padding(4)
        Me.pbMailContent.Name = "pbMailContent"
        Me.pbMailContent.Size = New System.Drawing.Size(24, 24)
        Me.pbMailContent.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbMailContent.TabIndex = 1
        Me.pbMailContent.TabStop = False
        '
        'pnlMailContent
        '
        Me.pnlMailContent.AutoSize = True
        Me.pnlMailContent.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlMailContent.Controls.Add(Me.cbInsHeaderText)
        Me.pnlMailContent.Controls.Add(Me.txtHeader)
        Me.pnlMailContent.Controls.Add(Me.lblSigTXT)
        Me.pnlMailContent.Controls.Add(Me.clSig)
        Me.pnlMailContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMailContent.Location = New System.Drawing.Point(3, 35)
        Me.pnlMailContent.Name = "pnlMailContent"
        Me.pnlMailContent.Size = New System.Drawing.Size(800, 145)
        Me.pnlMailContent.TabIndex = 1
        '
        'lblSigTXT
        '
        Me.lblSigTXT.AutoSize = True
        Me.lblSigTXT.Location = New System.Drawing.Point(6, 118)
        Me.lblSigTXT.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.lblSigTXT.Name = "lblSigTXT"
        Me.lblSigTXT.Size = New System.Drawing.Size(54, 15)
        Me.lblSigTXT.TabIndex = 34
        Me.lblSigTXT.Text = "Signatur:"
        '
        'clSig
        '
        Me.clSig.FormattingEnabled = True
        Me.clSig.Location = New System.Drawing.Point(98, 115)
        Me.clSig.Name = "clSig"
        Me.clSig.SelectedItem = Nothing
        Me.clSig.Size = New System.Drawing.Size(696, 24)
        Me.clSig.TabIndex = 35
        '
        'tlpiCal
        '
        Me.tlpiCal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpiCal.ColumnCount = 1
        Me.tlpiCal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpiCal.Controls.Add(Me.tlpiCalTop, 0, 0)
        Me.tlpiCal.Controls.Add(Me.pnliCal, 0, 1)
        Me.tlpiCal.Location = New System.Drawing.Point(409, 181)
        Me.tlpiCal.Name = "tlpiCal"
        Me.tlpiCal.RowCount = 2
        Me.tlpiCal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpiCal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpiCal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpiCal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpiCal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpiCal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpiCal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpiCal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpiCal.Size = New System.Drawing.Size(400, 169)
        Me.tlpiCal.TabIndex = 14
        '
        'tlpiCalTop
        '
        Me.tlpiCalTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.tlpiCalTop.ColumnCount = 3
        Me.tlpiCalTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpiCalTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpiCalTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpiCalTop.Controls.Add(Me.lbliCalHeading, 1, 0)
        Me.tlpiCalTop.Controls.Add(Me.pbiCalDates, 0, 0)
        Me.tlpiCalTop.Controls.Add(Me.pbiCalInfo, 2, 0)
        Me.tlpiCalTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpiCalTop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.tlpiCalTop.Location = New System.Drawing.Point(0, 0)
        Me.tlpiCalTop.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpiCalTop.Name = "tlpiCalTop"
        Me.tlpiCalTop.RowCount = 1
        Me.tlpiCalTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpiCalTop.Size = New System.Drawing.Size(400, 32)
        Me.tlpiCalTop.TabIndex = 0
        '
        'lbliCalHeading
        '
        Me.lbliCalHeading.AutoSize = True
        Me.lbliCalHeading.BackColor = System.Drawing.Color.Transparent
        Me.lbliCalHeading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbliCalHeading.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.lbliCalHeading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.lbliCalHeading.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbliCalHeading.Location = New System.Drawing.Point(37, 5)
        Me.lbliCalHeading.Margin = New System.Windows.Forms.Padding(5)
        Me.lbliCalHeading.Name = "lbliCalHeading"
        Me.lbliCalHeading.Size = New System.Drawing.Size(326, 22)
        Me.lbliCalHeading.TabIndex = 0
        Me.lbliCalHeading.Text = "iCal-Kalendertermine übernehmen"
        Me.lbliCalHeading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbiCalDates
        '
        Me.pbiCalDates.BackColor = System.Drawing.Color.Transparent
        Me.pbiCalDates.Image = My.Resources.Resources.iCal_24
        Me.pbiCalDates.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbiCalDates.Location = New System.Drawing.Point(4, 4)
        Me.pbiCalDates.Margin = New System.Windows.Forms.Padding(4)
        Me.pbiCalDates.Name = "pbiCalDates"
        Me.pbiCalDates.Size = New System.Drawing.Size(24, 24)
        Me.pbiCalDates.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbiCalDates.TabIndex = 1
        Me.pbiCalDates.TabStop = False
        '
        'pnliCal
        '
        Me.pnliCal.AutoSize = True
        Me.pnliCal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnliCal.Controls.Add(Me.btnUpdateCalendar)
        Me.pnliCal.Controls.Add(Me.dgviCalendars)
        Me.pnliCal.Controls.Add(Me.btnRemoveCalendar)
        Me.pnliCal.Controls.Add(Me.btnAddCalendar)
        Me.pnliCal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnliCal.Location = New System.Drawing.Point(3, 35)
        Me.pnliCal.Name = "pnliCal"
        Me.pnliCal.Size = New System.Drawing.Size(394, 131)
        Me.pnliCal.TabIndex = 1
        '
        'dgviCalendars
        '
        Me.dgviCalendars.AllowUserToAddRows = False
        Me.dgviCalendars.AllowUserToDeleteRows = False
        Me.dgviCalendars.AllowUserToResizeColumns = False
        Me.dgviCalendars.AllowUserToResizeRows = False
        Me.dgviCalendars.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgviCalendars.BackgroundColor = System.Drawing.Color.White
        Me.dgviCalendars.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgviCalendars.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgviCalendars.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcShowDates, Me.dgvcDateColor, Me.dgvcDateTitle, Me.dgvcDateURL, Me.dgvcDateipfad})
        Me.dgviCalendars.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgviCalendars.Location = New System.Drawing.Point(6, 4)
        Me.dgviCalendars.MultiSelect = False
        Me.dgviCalendars.Name = "dgviCalendars"
        Me.dgviCalendars.RowHeadersVisible = False
        Me.dgviCalendars.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgviCalendars.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgviCalendars.ShowCellErrors = False
        Me.dgviCalendars.ShowEditingIcon = False
        Me.dgviCalendars.ShowRowErrors = False
        Me.dgviCalendars.Size = New System.Drawing.Size(382, 89)
        Me.dgviCalendars.TabIndex = 16
        '
        'dgvcShowDates
        '
        Me.dgvcShowDates.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.dgvcShowDates.HeaderText = ""
        Me.dgvcShowDates.MinimumWidth = 25
        Me.dgvcShowDates.Name = "dgvcShowDates"
        Me.dgvcShowDates.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvcShowDates.Width = 25
        '
        'dgvcDateColor
        '
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.Transparent
        Me.dgvcDateColor.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvcDateColor.FillWeight = 18.49894!
        Me.dgvcDateColor.HeaderText = ""
        Me.dgvcDateColor.MinimumWidth = 25
        Me.dgvcDateColor.Name = "dgvcDateColor"
        Me.dgvcDateColor.ReadOnly = True
        Me.dgvcDateColor.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvcDateColor.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgvcDateTitle
        '
        Me.dgvcDateTitle.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvcDateTitle.FillWeight = 108.7738!
        Me.dgvcDateTitle.HeaderText = "iCal-Kalender"
        Me.dgvcDateTitle.Name = "dgvcDateTitle"
        Me.dgvcDateTitle.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgvcDateURL
        '
        Me.dgvcDateURL.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvcDateURL.FillWeight = 172.7273!
        Me.dgvcDateURL.HeaderText = "URL"
        Me.dgvcDateURL.Name = "dgvcDateURL"
        Me.dgvcDateURL.ReadOnly = True
        Me.dgvcDateURL.Visible = False
        '
        'dgvcDateipfad
        '
        Me.dgvcDateipfad.HeaderText = "Dateipfad"
        Me.dgvcDateipfad.Name = "dgvcDateipfad"
        Me.dgvcDateipfad.Visible = False
        '
        'tlpHolidays
        '
        Me.tlpHolidays.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpHolidays.ColumnCount = 1
        Me.tlpHolidays.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpHolidays.Controls.Add(Me.tlpHolidaysTop, 0, 0)
        Me.tlpHolidays.Controls.Add(Me.pnlHolidays, 0, 1)
        Me.tlpHolidays.Location = New System.Drawing.Point(409, 3)
        Me.tlpHolidays.Name = "tlpHolidays"
        Me.tlpHolidays.RowCount = 2
        Me.tlpHolidays.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpHolidays.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpHolidays.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpHolidays.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpHolidays.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpHolidays.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpHolidays.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpHolidays.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpHolidays.Size = New System.Drawing.Size(400, 166)
        Me.tlpHolidays.TabIndex = 13
        '
        'tlpHolidaysTop
        '
        Me.tlpHolidaysTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.tlpHolidaysTop.ColumnCount = 2
        Me.tlpHolidaysTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpHolidaysTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpHolidaysTop.Controls.Add(Me.lblHolidaysHeading, 1, 0)
        Me.tlpHolidaysTop.Controls.Add(Me.pbHolidays, 0, 0)
        Me.tlpHolidaysTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpHolidaysTop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.tlpHolidaysTop.Location = New System.Drawing.Point(0, 0)
        Me.tlpHolidaysTop.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpHolidaysTop.Name = "tlpHolidaysTop"
        Me.tlpHolidaysTop.RowCount = 1
        Me.tlpHolidaysTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpHolidaysTop.Size = New System.Drawing.Size(400, 32)
        Me.tlpHolidaysTop.TabIndex = 0
        '
        'lblHolidaysHeading
        '
        Me.lblHolidaysHeading.AutoSize = True
        Me.lblHolidaysHeading.BackColor = System.Drawing.Color.Transparent
        Me.lblHolidaysHeading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHolidaysHeading.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.lblHolidaysHeading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.lblHolidaysHeading.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblHolidaysHeading.Location = New System.Drawing.Point(37, 5)
        Me.lblHolidaysHeading.Margin = New System.Windows.Forms.Padding(5)
        Me.lblHolidaysHeading.Name = "lblHolidaysHeading"
        Me.lblHolidaysHeading.Size = New System.Drawing.Size(358, 22)
        Me.lblHolidaysHeading.TabIndex = 0
        Me.lblHolidaysHeading.Text = "Ferien && Feiertage hervorheben"
        Me.lblHolidaysHeading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbHolidays
        '
        Me.pbHolidays.BackColor = System.Drawing.Color.Transparent
        Me.pbHolidays.Image = My.Resources.Resources.CalRLDHLD_24
        Me.pbHolidays.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbHolidays.Location = New System.Drawing.Point(4, 4)
        Me.pbHolidays.Margin = New System.Windows.Forms.Padding(4)
        Me.pbHolidays.Name = "pbHolidays"
        Me.pbHolidays.Size = New System.Drawing.Size(24, 24)
        Me.pbHolidays.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbHolidays.TabIndex = 1
        Me.pbHolidays.TabStop = False
        '
        'pnlHolidays
        '
        Me.pnlHolidays.AutoSize = True
        Me.pnlHolidays.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlHolidays.Controls.Add(Me.btnFeiertageBearbeiten)
        Me.pnlHolidays.Controls.Add(Me.btnFerienuebersicht)
        Me.pnlHolidays.Controls.Add(Me.lBundeslandKanton)
        Me.pnlHolidays.Controls.Add(Me.lLand)
        Me.pnlHolidays.Controls.Add(Me.dbtnFeiertage)
        Me.pnlHolidays.Controls.Add(Me.cbFerien)
        Me.pnlHolidays.Controls.Add(Me.dbtnFerien)
        Me.pnlHolidays.Controls.Add(Me.cbFeiertage)
        Me.pnlHolidays.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlHolidays.Location = New System.Drawing.Point(3, 35)
        Me.pnlHolidays.Name = "pnlHolidays"
        Me.pnlHolidays.Size = New System.Drawing.Size(394, 128)
        Me.pnlHolidays.TabIndex = 1
        '
        'lBundeslandKanton
        '
        Me.lBundeslandKanton.AutoSize = True
        Me.lBundeslandKanton.Location = New System.Drawing.Point(202, 9)
        Me.lBundeslandKanton.Name = "lBundeslandKanton"
        Me.lBundeslandKanton.Size = New System.Drawing.Size(72, 15)
        Me.lBundeslandKanton.TabIndex = 6
        Me.lBundeslandKanton.Text = "Bundesland:"
        '
        'lLand
        '
        Me.lLand.AutoSize = True
        Me.lLand.Location = New System.Drawing.Point(6, 9)
        Me.lLand.Name = "lLand"
        Me.lLand.Size = New System.Drawing.Size(36, 15)
        Me.lLand.TabIndex = 5
        Me.lLand.Text = "Land:"
        '
        'dbtnFeiertage
        '
        Me.dbtnFeiertage.AutoSize = True
        Me.dbtnFeiertage.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.dbtnFeiertage.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.dbtnFeiertage.FlatAppearance.BorderSize = 0
        Me.dbtnFeiertage.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dbtnFeiertage.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dbtnFeiertage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dbtnFeiertage.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.dbtnFeiertage.Image = CType(resources.GetObject("dbtnFeiertage.Image"), System.Drawing.Image)
        Me.dbtnFeiertage.Location = New System.Drawing.Point(46, 4)
        Me.dbtnFeiertage.Margin = New System.Windows.Forms.Padding(1, 3, 3, 3)
        Me.dbtnFeiertage.Name = "dbtnFeiertage"
        Me.dbtnFeiertage.Size = New System.Drawing.Size(99, 25)
        Me.dbtnFeiertage.TabIndex = 6
        Me.dbtnFeiertage.Text = "Deutschland"
        Me.dbtnFeiertage.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.dbtnFeiertage.UseVisualStyleBackColor = True
        '
        'cbFerien
        '
        Me.cbFerien.AutoSize = True
        Me.cbFerien.Location = New System.Drawing.Point(9, 40)
        Me.cbFerien.Margin = New System.Windows.Forms.Padding(24, 8, 3, 3)
        Me.cbFerien.Name = "cbFerien"
        Me.cbFerien.Size = New System.Drawing.Size(114, 19)
        Me.cbFerien.TabIndex = 8
        Me.cbFerien.Text = "Ferien markieren"
        Me.cbFerien.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbFerien.UseVisualStyleBackColor = True
        '
        'dbtnFerien
        '
        Me.dbtnFerien.AutoSize = True
        Me.dbtnFerien.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.dbtnFerien.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.dbtnFerien.FlatAppearance.BorderSize = 0
        Me.dbtnFerien.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dbtnFerien.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dbtnFerien.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dbtnFerien.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.dbtnFerien.Image = CType(resources.GetObject("dbtnFerien.Image"), System.Drawing.Image)
        Me.dbtnFerien.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.dbtnFerien.Location = New System.Drawing.Point(278, 4)
        Me.dbtnFerien.Margin = New System.Windows.Forms.Padding(1, 3, 3, 3)
        Me.dbtnFerien.MaximumSize = New System.Drawing.Size(125, 0)
        Me.dbtnFerien.Name = "dbtnFerien"
        Me.dbtnFerien.Size = New System.Drawing.Size(110, 25)
        Me.dbtnFerien.TabIndex = 7
        Me.dbtnFerien.Text = "Niedersachsen"
        Me.dbtnFerien.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.dbtnFerien.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.dbtnFerien.UseVisualStyleBackColor = True
        '
        'cbFeiertage
        '
        Me.cbFeiertage.AutoSize = True
        Me.cbFeiertage.BackColor = System.Drawing.Color.Transparent
        Me.cbFeiertage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cbFeiertage.Location = New System.Drawing.Point(9, 65)
        Me.cbFeiertage.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.cbFeiertage.Name = "cbFeiertage"
        Me.cbFeiertage.Size = New System.Drawing.Size(130, 19)
        Me.cbFeiertage.TabIndex = 9
        Me.cbFeiertage.Text = "Feiertage markieren"
        Me.cbFeiertage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbFeiertage.UseVisualStyleBackColor = False
        '
        'tlpDates
        '
        Me.tlpDates.ColumnCount = 1
        Me.tlpDates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDates.Controls.Add(Me.pnlSelectMonth, 0, 1)
        Me.tlpDates.Controls.Add(Me.tlpMailTop, 0, 0)
        Me.tlpDates.Location = New System.Drawing.Point(3, 3)
        Me.tlpDates.Name = "tlpDates"
        Me.tlpDates.RowCount = 2
        Me.tlpDates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpDates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDates.Size = New System.Drawing.Size(400, 401)
        Me.tlpDates.TabIndex = 0
        '
        'pnlSelectMonth
        '
        Me.pnlSelectMonth.AutoSize = True
        Me.pnlSelectMonth.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlSelectMonth.Controls.Add(Me.pbStatus)
        Me.pnlSelectMonth.Controls.Add(Me.btnAppsFromOutl)
        Me.pnlSelectMonth.Controls.Add(Me.ucCal_1)
        Me.pnlSelectMonth.Controls.Add(Me.ucCal_2)
        Me.pnlSelectMonth.Controls.Add(Me.ucCal_3)
        Me.pnlSelectMonth.Controls.Add(Me.btnResetDates)
        Me.pnlSelectMonth.Controls.Add(Me.lErklärung)
        Me.pnlSelectMonth.Controls.Add(Me.btnPrev)
        Me.pnlSelectMonth.Controls.Add(Me.btnNext)
        Me.pnlSelectMonth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSelectMonth.Location = New System.Drawing.Point(3, 35)
        Me.pnlSelectMonth.Name = "pnlSelectMonth"
        Me.pnlSelectMonth.Size = New System.Drawing.Size(394, 363)
        Me.pnlSelectMonth.TabIndex = 2
        '
        'pbStatus
        '
        Me.pbStatus.Location = New System.Drawing.Point(7, 310)
        Me.pbStatus.MarqueeAnimationSpeed = 50
        Me.pbStatus.Name = "pbStatus"
        Me.pbStatus.Size = New System.Drawing.Size(379, 12)
        Me.pbStatus.Step = 1
        Me.pbStatus.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbStatus.TabIndex = 31
        Me.pbStatus.Visible = False
        '
        'ucCal_1
        '
        Me.ucCal_1.AutoSize = True
        Me.ucCal_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ucCal_1.BackColor = System.Drawing.Color.Transparent
        Me.ucCal_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ucCal_1.CountryCode = "DE-SH"
        Me.ucCal_1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucCal_1.InsertCalendar = True
        Me.ucCal_1.Location = New System.Drawing.Point(52, 51)
        Me.ucCal_1.Margin = New System.Windows.Forms.Padding(0, 24, 0, 0)
        Me.ucCal_1.MarkHLDs = False
        Me.ucCal_1.MarkRLDs = False
        Me.ucCal_1.MyCalNum = 0
        Me.ucCal_1.Name = "ucCal_1"
        Me.ucCal_1.RaggedImage = TalriTia.ucCalender.eRaggedImage.imgRaggedNone
        Me.ucCal_1.SelectedDate = New Date(2012, 11, 13, 0, 0, 0, 0)
        Me.ucCal_1.ShowBtnAdd = False
        Me.ucCal_1.ShowBtnRemove = False
        Me.ucCal_1.ShowPrevNextButtons = False
        Me.ucCal_1.Size = New System.Drawing.Size(260, 256)
        Me.ucCal_1.TabIndex = 10
        '
        'ucCal_2
        '
        Me.ucCal_2.AutoSize = True
        Me.ucCal_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ucCal_2.BackColor = System.Drawing.Color.Transparent
        Me.ucCal_2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ucCal_2.CountryCode = "DE-SH"
        Me.ucCal_2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucCal_2.InsertCalendar = True
        Me.ucCal_2.Location = New System.Drawing.Point(52, 51)
        Me.ucCal_2.Margin = New System.Windows.Forms.Padding(10, 24, 0, 0)
        Me.ucCal_2.MarkHLDs = False
        Me.ucCal_2.MarkRLDs = False
        Me.ucCal_2.MyCalNum = 0
        Me.ucCal_2.Name = "ucCal_2"
        Me.ucCal_2.RaggedImage = TalriTia.ucCalender.eRaggedImage.imgRaggedNone
        Me.ucCal_2.SelectedDate = New Date(2012, 11, 13, 0, 0, 0, 0)
        Me.ucCal_2.ShowBtnAdd = False
        Me.ucCal_2.ShowBtnRemove = False
        Me.ucCal_2.ShowPrevNextButtons = False
        Me.ucCal_2.Size = New System.Drawing.Size(260, 256)
        Me.ucCal_2.TabIndex = 9
        '
        'ucCal_3
        '
        Me.ucCal_3.AutoSize = True
        Me.ucCal_3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ucCal_3.BackColor = System.Drawing.Color.Transparent
        Me.ucCal_3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ucCal_3.CountryCode = "DE-SH"
        Me.ucCal_3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucCal_3.InsertCalendar = True
        Me.ucCal_3.Location = New System.Drawing.Point(52, 51)
        Me.ucCal_3.Margin = New System.Windows.Forms.Padding(10, 24, 0, 0)
        Me.ucCal_3.MarkHLDs = False
        Me.ucCal_3.MarkRLDs = False
        Me.ucCal_3.MyCalNum = 0
        Me.ucCal_3.Name = "ucCal_3"
        Me.ucCal_3.RaggedImage = TalriTia.ucCalender.eRaggedImage.imgRaggedNone
        Me.ucCal_3.SelectedDate = New Date(2012, 11, 13, 0, 0, 0, 0)
        Me.ucCal_3.ShowBtnAdd = False
        Me.ucCal_3.ShowBtnRemove = False
        Me.ucCal_3.ShowPrevNextButtons = False
        Me.ucCal_3.Size = New System.Drawing.Size(260, 256)
        Me.ucCal_3.TabIndex = 8
        '
        'lErklärung
        '
        Me.lErklärung.Location = New System.Drawing.Point(3, 10)
        Me.lErklärung.Name = "lErklärung"
        Me.lErklärung.Size = New System.Drawing.Size(386, 46)
        Me.lErklärung.TabIndex = 7
        Me.lErklärung.Text = "Markieren Sie per Mausklick beliebige Tage/Wochen, um Belegungen, Termine, Urlaub" & _
            " usw. für bis zu 3 Monate kenntlich zu machen."
        '
        'btnPrev
        '
        Me.btnPrev.AutoSize = True
        Me.btnPrev.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnPrev.BackColor = System.Drawing.Color.Transparent
        Me.btnPrev.Enabled = False
        Me.btnPrev.FlatAppearance.BorderSize = 0
        Me.btnPrev.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrev.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPrev.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrev.Image = My.Resources.Resources.MonthPrev_24
        Me.btnPrev.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrev.Location = New System.Drawing.Point(10, 66)
        Me.btnPrev.Margin = New System.Windows.Forms.Padding(3, 24, 3, 3)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(30, 30)
        Me.btnPrev.TabIndex = 0
        Me.btnPrev.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.AutoSize = True
        Me.btnNext.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.FlatAppearance.BorderSize = 0
        Me.btnNext.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNext.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNext.Image = My.Resources.Resources.MonthNext_24
        Me.btnNext.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNext.Location = New System.Drawing.Point(350, 66)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(3, 24, 3, 3)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(30, 30)
        Me.btnNext.TabIndex = 1
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'tlpMailTop
        '
        Me.tlpMailTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.tlpMailTop.ColumnCount = 2
        Me.tlpMailTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpMailTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMailTop.Controls.Add(Me.lblMailHeading, 1, 0)
        Me.tlpMailTop.Controls.Add(Me.picLeft_1, 0, 0)
        Me.tlpMailTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMailTop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.tlpMailTop.Location = New System.Drawing.Point(0, 0)
        Me.tlpMailTop.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpMailTop.Name = "tlpMailTop"
        Me.tlpMailTop.RowCount = 1
        Me.tlpMailTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpMailTop.Size = New System.Drawing.Size(400, 32)
        Me.tlpMailTop.TabIndex = 1
        '
        'lblMailHeading
        '
        Me.lblMailHeading.AutoSize = True
        Me.lblMailHeading.BackColor = System.Drawing.Color.Transparent
        Me.lblMailHeading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMailHeading.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!)
        Me.lblMailHeading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.lblMailHeading.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMailHeading.Location = New System.Drawing.Point(37, 5)
        Me.lblMailHeading.Margin = New System.Windows.Forms.Padding(5)
        Me.lblMailHeading.Name = "lblMailHeading"
        Me.lblMailHeading.Size = New System.Drawing.Size(358, 22)
        Me.lblMailHeading.TabIndex = 0
        Me.lblMailHeading.Text = "Monate auswählen und Termine markieren"
        Me.lblMailHeading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picLeft_1
        '
        Me.picLeft_1.BackColor = System.Drawing.Color.Transparent
        Me.picLeft_1.Image = My.Resources.Resources.Select_24
        Me.picLeft_1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picLeft_1.Location = New System.Drawing.Point(4, 4)
        Me.picLeft_1.Margin = New System.Windows.Forms.Padding(4)
        Me.picLeft_1.Name = "picLeft_1"
        Me.picLeft_1.Size = New System.Drawing.Size(24, 24)
        Me.picLeft_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picLeft_1.TabIndex = 1
        Me.picLeft_1.TabStop = False
        '
        'pgOptions
        '
        Me.pgOptions.Controls.Add(Me.grpMisc)
        Me.pgOptions.Controls.Add(Me.ucCommOptions)
        Me.pgOptions.Location = New System.Drawing.Point(4, 24)
        Me.pgOptions.Name = "pgOptions"
        Me.pgOptions.Padding = New System.Windows.Forms.Padding(16)
        Me.pgOptions.Size = New System.Drawing.Size(814, 596)
        Me.pgOptions.TabIndex = 1
        Me.pgOptions.Text = "Optionen"
        Me.pgOptions.UseVisualStyleBackColor = True
        '
        'grpMisc
        '
        Me.grpMisc.Controls.Add(Me.lblSigPath)
        Me.grpMisc.Controls.Add(Me.btnChooseSigFolder)
        Me.grpMisc.Controls.Add(Me.btnOpenSigFolder)
        Me.grpMisc.Controls.Add(Me.lblSigPathTXT)
        Me.grpMisc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpMisc.Location = New System.Drawing.Point(16, 146)
        Me.grpMisc.Margin = New System.Windows.Forms.Padding(5)
        Me.grpMisc.Name = "grpMisc"
        Me.grpMisc.Padding = New System.Windows.Forms.Padding(8)
        Me.grpMisc.Size = New System.Drawing.Size(697, 76)
        Me.grpMisc.TabIndex = 4
        Me.grpMisc.TabStop = False
        Me.grpMisc.Text = "Sonstiges"
        Me.grpMisc.Visible = False
        '
        'lblSigPathTXT
        '
        Me.lblSigPathTXT.AutoSize = True
        Me.lblSigPathTXT.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblSigPathTXT.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSigPathTXT.Location = New System.Drawing.Point(11, 24)
        Me.lblSigPathTXT.Name = "lblSigPathTXT"
        Me.lblSigPathTXT.Size = New System.Drawing.Size(128, 15)
        Me.lblSigPathTXT.TabIndex = 10
        Me.lblSigPathTXT.Text = "Ordner mit Signaturen:"
        '
        'ucCommOptions
        '
        Me.ucCommOptions.ArrangeVertically = False
        Me.ucCommOptions.AutoSize = True
        Me.ucCommOptions.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ucCommOptions.BackColor = System.Drawing.Color.Transparent
        Me.ucCommOptions.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ucCommOptions.HideLanguageSettings = False
        Me.ucCommOptions.Location = New System.Drawing.Point(16, 16)
        Me.ucCommOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.ucCommOptions.Name = "ucCommOptions"
        Me.ucCommOptions.Size = New System.Drawing.Size(510, 130)
        Me.ucCommOptions.TabIndex = 0
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.picLogo)
        Me.pnlBottom.Controls.Add(Me.btnDone)
        Me.pnlBottom.Controls.Add(Me.btnOK)
        Me.pnlBottom.Controls.Add(Me.btnLicense)
        Me.pnlBottom.Controls.Add(Me.btnHelp)
        Me.pnlBottom.Controls.Add(Me.btnInfo)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(3, 633)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(822, 41)
        Me.pnlBottom.TabIndex = 139
        '
        'pnlTop
        '
        Me.pnlTop.AutoSize = True
        Me.pnlTop.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlTop.Controls.Add(Me.regMain)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTop.Location = New System.Drawing.Point(3, 3)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(822, 624)
        Me.pnlTop.TabIndex = 140
        '
        'tlpMain
        '
        Me.tlpMain.ColumnCount = 1
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.Controls.Add(Me.pnlTop, 0, 0)
        Me.tlpMain.Controls.Add(Me.pnlBottom, 0, 1)
        Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMain.Location = New System.Drawing.Point(8, 8)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 2
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.Size = New System.Drawing.Size(828, 677)
        Me.tlpMain.TabIndex = 141
        '
        'cdBackgroundColor
        '
        Me.cdBackgroundColor.AnyColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnDone
        Me.ClientSize = New System.Drawing.Size(844, 693)
        Me.Controls.Add(Me.tlpMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DranoNia Monatskalender"
        Me.cmsBLKT.ResumeLayout(False)
        Me.cmsCountry.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbiCalInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.regMain.ResumeLayout(False)
        Me.pgMain.ResumeLayout(False)
        Me.tlpMailContent.ResumeLayout(False)
        Me.tlpMailContent.PerformLayout()
        Me.tlpMailContentTop.ResumeLayout(False)
        Me.tlpMailContentTop.PerformLayout()
        CType(Me.pbMailContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMailContent.ResumeLayout(False)
        Me.pnlMailContent.PerformLayout()
        Me.tlpiCal.ResumeLayout(False)
        Me.tlpiCal.PerformLayout()
        Me.tlpiCalTop.ResumeLayout(False)
        Me.tlpiCalTop.PerformLayout()
        CType(Me.pbiCalDates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnliCal.ResumeLayout(False)
        Me.pnliCal.PerformLayout()
        CType(Me.dgviCalendars, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpHolidays.ResumeLayout(False)
        Me.tlpHolidays.PerformLayout()
        Me.tlpHolidaysTop.ResumeLayout(False)
        Me.tlpHolidaysTop.PerformLayout()
        CType(Me.pbHolidays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHolidays.ResumeLayout(False)
        Me.pnlHolidays.PerformLayout()
        Me.tlpDates.ResumeLayout(False)
        Me.tlpDates.PerformLayout()
        Me.pnlSelectMonth.ResumeLayout(False)
        Me.pnlSelectMonth.PerformLayout()
        Me.tlpMailTop.ResumeLayout(False)
        Me.tlpMailTop.PerformLayout()
        CType(Me.picLeft_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pgOptions.ResumeLayout(False)
        Me.pgOptions.PerformLayout()
        Me.grpMisc.ResumeLayout(False)
        Me.grpMisc.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.tlpMain.ResumeLayout(False)
        Me.tlpMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
