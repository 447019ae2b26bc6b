''' <summary>
''' Allgemeine Einstellungen auf der Optionsseite: Sprache und Fehlerprotokoll. Änderungen werden
''' sofort übernommen und gespeichert; AddinModule liest sie beim nächsten Start.
''' </summary>
Public Class ucCommonOptions

    ''' <summary>
    ''' Starts as True so that change events raised while the designer sets up the controls do
    ''' nothing; the Load handler sets it again around its own assignments.
    ''' </summary>
    Private Startup As Boolean = True

    ''' <summary>
    ''' Ordnet die Gruppen untereinander statt nebeneinander an.
    ''' </summary>
    Public Property ArrangeVertically As Boolean
        Get
            ' No field backs this property: it reads True only while grpLog sits lower than
            ' grpLanguage.
            Return grpLog.Top > grpLanguage.Top
        End Get
        Set(value As Boolean)
            ' Only grpLog moves. Vertically it goes 6 px below grpLanguage at the left edge;
            ' otherwise it goes 10 px to the right of grpLanguage at the top.
            grpLog.Location = IIf(value, New Point(0, grpLanguage.Bottom + 6), New Point(grpLanguage.Right + 10, 0))
        End Set
    End Property

    Public Property HideLanguageSettings As Boolean
        Get
            Return Not grpLanguage.Visible
        End Get
        Set(value As Boolean)
            grpLanguage.Visible = Not value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ucCommonOptions_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Setting SelectedIndex and Checked below raises the change handlers, and this flag keeps
        ' them from saving the values they were just loaded from.
        Startup = True
        clLanguage.SelectedIndex = CurrLang
        cbDoProto.Checked = DoProto
        Startup = False
    End Sub

    Private Sub clLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles clLanguage.SelectedIndexChanged
        If Startup Then Exit Sub
        CurrLang = clLanguage.SelectedIndex
        Call GetTitleText()
        SaveSetting(txtApp, txtCommSect, "CurrLang", CStr(CurrLang))
    End Sub

    Private Sub cbDoProto_CheckedChanged(sender As Object, e As EventArgs) Handles cbDoProto.CheckedChanged
        If Startup Then Exit Sub
        DoProto = cbDoProto.Checked
        ' The Boolean is saved as "1" or "0".
        SaveSetting(txtApp, txtCommSect, "DoProto", IIf(DoProto, "1", "0"))
    End Sub

End Class
