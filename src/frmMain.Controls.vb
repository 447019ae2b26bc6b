Partial Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Startup and InitDone are set before InitializeComponent, so any change handlers the designer
    ''' code raises see Startup as True and skip their SaveSetting calls.
    ''' </summary>
    Public Sub New()
        Startup = True
        ' False lets the first InitDialog call shrink the form by the hidden mail-content panel
        ' exactly once.
        InitDone = False
        ' InitDialog replaces this; any mode other than "insert" labels btnOK " Nachricht
        ' anlegen".
        CurrMode = "newmail"
        CurrCalNum = 1
        RandomGenerator = New Random()
        iCalColors = New List(Of Color) From {GetRandomColor(), GetRandomColor(), GetRandomColor()}
        ' Visual styles are enabled before InitializeComponent creates the controls, so those
        ' controls are drawn with them.
        Application.EnableVisualStyles()
        InitializeComponent()
    End Sub

    Friend WithEvents ttForm As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Closes the form; reads "Abbrechen" on pgMain and "Schließen" on other tabs, and is the
    ''' cancel button again after the header box collapses.
    ''' </summary>
    Friend WithEvents btnDone As System.Windows.Forms.Button
    Friend WithEvents ucCommOptions As ucCommonOptions
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cmsBLKT As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsBLKTDummy As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Load clears the designer items and adds DE, AT and CH entries; dbtnFeiertage opens it just
    ''' below itself.
    ''' </summary>
    Friend WithEvents cmsCountry As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsCountryDummy As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The tab being shown decides whether btnOK is visible and what btnDone reads.
    ''' </summary>
    Friend WithEvents regMain As System.Windows.Forms.TabControl
    Friend WithEvents pgOptions As System.Windows.Forms.TabPage
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnInfo As System.Windows.Forms.Button
    Friend WithEvents btnLicense As System.Windows.Forms.Button
    Friend WithEvents grpMisc As System.Windows.Forms.GroupBox
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnChooseSigFolder As System.Windows.Forms.Button
    Friend WithEvents btnOpenSigFolder As System.Windows.Forms.Button
    Friend WithEvents lblSigPathTXT As System.Windows.Forms.Label
    ''' <summary>
    ''' Shows the shortened path, while its tooltip holds the full path that the folder buttons read
    ''' back.
    ''' </summary>
    Friend WithEvents lblSigPath As Global.TalriTia.BorderedLabel
    Friend WithEvents pgMain As System.Windows.Forms.TabPage
    Friend WithEvents tlpHolidays As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpHolidaysTop As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblHolidaysHeading As System.Windows.Forms.Label
    Friend WithEvents pbHolidays As System.Windows.Forms.PictureBox
    Friend WithEvents pnlHolidays As System.Windows.Forms.Panel
    Friend WithEvents btnFeiertageBearbeiten As System.Windows.Forms.Button
    Friend WithEvents btnFerienuebersicht As System.Windows.Forms.Button
    Friend WithEvents lBundeslandKanton As System.Windows.Forms.Label
    Friend WithEvents lLand As System.Windows.Forms.Label
    Friend WithEvents dbtnFeiertage As System.Windows.Forms.Button
    ''' <summary>
    ''' Both checkboxes pass their state to all three calendars, but only after startup and while
    ''' the form is visible.
    ''' </summary>
    Friend WithEvents cbFerien As System.Windows.Forms.CheckBox
    Friend WithEvents dbtnFerien As System.Windows.Forms.Button
    Friend WithEvents cbFeiertage As System.Windows.Forms.CheckBox
    Friend WithEvents tlpDates As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlSelectMonth As System.Windows.Forms.Panel
    ''' <summary>
    ''' The three calendars show consecutive months; only ucCal_1 keeps its previous button and only
    ''' ucCal_3 its next button.
    ''' </summary>
    Friend WithEvents ucCal_1 As ucCalender
    Friend WithEvents ucCal_2 As ucCalender
    Friend WithEvents ucCal_3 As ucCalender
    Friend WithEvents btnResetDates As System.Windows.Forms.Button
    Friend WithEvents lErklärung As System.Windows.Forms.Label
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents tlpMailTop As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblMailHeading As System.Windows.Forms.Label
    Friend WithEvents picLeft_1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' InitDialog hides this panel; double-clicking the header box grows or shrinks it by 300
    ''' pixels.
    ''' </summary>
    Friend WithEvents tlpMailContent As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpMailContentTop As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblMailContent As System.Windows.Forms.Label
    Friend WithEvents pbMailContent As System.Windows.Forms.PictureBox
    Friend WithEvents pnlMailContent As System.Windows.Forms.Panel
End Class
