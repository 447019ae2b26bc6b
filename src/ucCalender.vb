''' <summary>
''' Monatskalender: sechs Wochen zu sieben Tagen ab Montag (btn1 bis btn42 in pnlButtons), die
''' Wochentage (lblDay1 bis lblDay7) und Kalenderwochen (lblKW1 bis lblKW6); Tage außerhalb des
''' Monats bleiben leer. Klicks auf Tag, Woche und Wochentag melden die Ereignisse, das Markieren
''' selbst macht der Aufrufer (frmMain). modMiniCals liest die Steuerelemente über ihre Namen.
''' </summary>
Public Class ucCalender

    Public Enum eRaggedImage
        imgRaggedNone
        imgRaggedLeft
        imgRaggedRight
        imgRaggedBoth
    End Enum

    Private Const txtMonths As String = "Januar,Februar,März,April,Mai,Juni,Juli,August,September,Oktober,November,Dezember"
    Private Const txtDays As String = "Mo,Di,Mi,Do,Fr,Sa,So"

    Private ReadOnly colWeekend As Color = Color.FromArgb(192, 0, 0)

    Private mCurrDate As Date
    Private mSelectedDate As Date
    Private mInsertCalendar As Boolean = True
    Private mMarkHLDs As Boolean
    Private mMarkRLDs As Boolean
    Private mCountryCode As String = ""
    Private mRaggedImage As eRaggedImage = eRaggedImage.imgRaggedNone

    Public Event DayClicked(ByVal sender As ucCalender, ByVal theDate As Date)
    Public Event WoYClicked(ByVal sender As ucCalender, ByVal theDate As Date)
    Public Event DoWClicked(ByVal sender As ucCalender, ByVal theDate As Date, ByVal theDay As Integer)
    Public Event MonthChanged(ByVal sender As ucCalender, ByVal Y As Integer, ByVal M As Integer)
    Public Event YearChanged(ByVal sender As ucCalender, ByVal Y As Integer, ByVal M As Integer)

    Public Sub New()
        Dim i As Integer
        Dim lbl As Label
        Dim btn As Button

        InitializeComponent()

        ' Wochentage Mo bis So, das Wochenende in eigener Farbe
        For i = 1 To 7
            lbl = New Label With {.Name = "lblDay" & i, .Text = Split(txtDays, ",")(i - 1), .Location = New Point(28 + (i - 1) * 32, 30),
                                  .Size = New Size(32, 20), .TextAlign = ContentAlignment.MiddleCenter, .Tag = i,
                                  .ForeColor = IIf(i > 5, colWeekend, Color.Black)}
            AddHandler lbl.Click, AddressOf lblDay_Click
            Controls.Add(lbl)
        Next i

        ' Kalenderwochen, eine je Zeile
        For i = 1 To 6
            lbl = New Label With {.Name = "lblKW" & i, .Location = New Point(0, 50 + (i - 1) * 28), .Size = New Size(28, 28),
                                  .TextAlign = ContentAlignment.MiddleCenter, .ForeColor = lblKW.ForeColor}
            AddHandler lbl.Click, AddressOf lblKWx_Click
            Controls.Add(lbl)
        Next i

        ' die Tage: 6 Wochen zu 7 Tagen, zeilenweise
        For i = 1 To 42
            btn = New Button With {.Name = "btn" & i, .Location = New Point(((i - 1) Mod 7) * 32, ((i - 1) \ 7) * 28), .Size = New Size(32, 28),
                                   .FlatStyle = FlatStyle.Flat, .Margin = New Padding(0), .TabStop = False,
                                   .ForeColor = IIf((i - 1) Mod 7 > 4, colWeekend, Color.Black)}
            btn.FlatAppearance.BorderColor = Color.Gainsboro
            AddHandler btn.Click, AddressOf btnDay_Click
            pnlButtons.Controls.Add(btn)
        Next i

        For i = 1 To 12
            cmsMonth.Items.Add(Split(txtMonths, ",")(i - 1), Nothing, AddressOf mnuMonth_Click).Tag = i
        Next i

        GotoDate(Today)
    End Sub

#Region "Eigenschaften"

    ''' <summary>Land und Region der Feiertage/Ferien, z. B. "DE-SH"; die Daten liefert ModFerienFeiertage.</summary>
    Public Property CountryCode As String
        Get
            Return mCountryCode
        End Get
        Set(value As String)
            mCountryCode = value
            UpdateCal()
        End Set
    End Property

    ''' <summary>
    ''' False: der Kalender kommt nicht in die Nachricht, er wird grau und btnAddCal ersetzt
    ''' btnDelCal. Blättern bleibt möglich, da alle Kalender gemeinsam blättern.
    ''' </summary>
    Public Property InsertCalendar As Boolean
        Get
            Return mInsertCalendar
        End Get
        Set(value As Boolean)
            mInsertCalendar = value
            For Each ctl As Control In Controls
                If ctl IsNot btnPrev AndAlso ctl IsNot btnNext AndAlso ctl IsNot btnAddCal AndAlso ctl IsNot btnDelCal Then
                    ctl.Enabled = value
                End If
            Next
            btnDelCal.Visible = value
            btnAddCal.Visible = Not value
        End Set
    End Property

    ''' <summary>Ferien markieren (GetMarkColor(1)).</summary>
    Public Property MarkHLDs As Boolean
        Get
            Return mMarkHLDs
        End Get
        Set(value As Boolean)
            mMarkHLDs = value
            UpdateCal()
        End Set
    End Property

    ''' <summary>Feiertage markieren (GetMarkColor(3)).</summary>
    Public Property MarkRLDs As Boolean
        Get
            Return mMarkRLDs
        End Get
        Set(value As Boolean)
            mMarkRLDs = value
            UpdateCal()
        End Set
    End Property

    Public Property MyCalNum As Integer

    ''' <summary>Hintergrundbild mit ausgefranstem Rand (links, rechts, beidseitig) oder keines.</summary>
    Public Property RaggedImage As eRaggedImage
        Get
            Return mRaggedImage
        End Get
        Set(value As eRaggedImage)
            mRaggedImage = value
            Select Case value
                Case eRaggedImage.imgRaggedLeft
                    BackgroundImage = My.Resources.RaggedLeft
                Case eRaggedImage.imgRaggedRight
                    BackgroundImage = My.Resources.RaggedRight
                Case eRaggedImage.imgRaggedBoth
                    BackgroundImage = My.Resources.RaggedBoth
                Case Else
                    BackgroundImage = Nothing
            End Select
        End Set
    End Property

    ''' <summary>Der gewählte Tag; setzen zeigt seinen Monat (wie GotoDate).</summary>
    Public Property SelectedDate As Date
        Get
            Return mSelectedDate
        End Get
        Set(value As Date)
            GotoDate(value)
        End Set
    End Property

    ''' <summary>Erster Tag des angezeigten Monats.</summary>
    Public ReadOnly Property CurrDate As Date
        Get
            Return mCurrDate
        End Get
    End Property

    ' Die drei Schalter werden nur gemerkt: welche Knöpfe sichtbar sind, legt der Aufrufer über
    ' deren Visible fest (frmMain_Load blendet die aus, die es nicht will).
    Public Property ShowBtnAdd As Boolean
    Public Property ShowBtnRemove As Boolean
    Public Property ShowPrevNextButtons As Boolean

#End Region

    ''' <summary>Zeigt den Monat von theDate, wählt den Tag und zeichnet neu.</summary>
    Public Sub GotoDate(ByVal theDate As Date)
        mSelectedDate = theDate
        mCurrDate = DateSerial(theDate.Year, theDate.Month, 1)
        UpdateCal()
    End Sub

    ''' <summary>
    ''' Zeichnet Monat, Jahr, Kalenderwochen und Tage neu. Farbe eines Tags, in dieser Rangfolge:
    ''' markiert (DatesToMark), iCal-Termin (Farbe des iCal-Kalenders), Feiertag (bei MarkRLDs),
    ''' Ferien (bei MarkHLDs), sonst keine.
    ''' </summary>
    Public Sub UpdateCal()
        Dim dtFirst, dtDay As Date
        Dim i As Integer
        Dim btn As Button
        Dim lbl As Label

        ' der Montag der ersten Zeile
        dtFirst = mCurrDate.AddDays(-((mCurrDate.DayOfWeek + 6) Mod 7))

        dbtnMonth.Text = Split(txtMonths, ",")(mCurrDate.Month - 1)
        dbtnYear.Text = mCurrDate.Year.ToString

        For i = 1 To 6
            dtDay = dtFirst.AddDays((i - 1) * 7)
            lbl = Controls("lblKW" & i)
            ' Zeilen ganz außerhalb des Monats bleiben ohne Woche
            If dtDay.Month = mCurrDate.Month Or dtDay.AddDays(6).Month = mCurrDate.Month Then
                lbl.Text = WOY(dtDay).ToString
                lbl.Tag = dtDay
            Else
                lbl.Text = ""
                lbl.Tag = Nothing
            End If
        Next i

        For i = 1 To 42
            dtDay = dtFirst.AddDays(i - 1)
            btn = pnlButtons.Controls("btn" & i)
            If dtDay.Month = mCurrDate.Month Then
                btn.Text = dtDay.Day.ToString
                btn.Tag = dtDay
                btn.BackColor = GetDayColor(dtDay)
                ttCal.SetToolTip(btn, If(iCalDatesToMark.ContainsKey(dtDay), iCalDatesToMark(dtDay).ToolTip, ""))
            Else
                btn.Text = ""
                btn.Tag = Nothing
                btn.BackColor = Color.Empty
                ttCal.SetToolTip(btn, "")
            End If
        Next i
    End Sub

    Private Function GetDayColor(ByVal dtDay As Date) As Color
        If DatesToMark.Contains(dtDay) Then Return GetMarkColor(2)
        If iCalDatesToMark.ContainsKey(dtDay) Then Return iCalDatesToMark(dtDay).LegendColor
        If mMarkRLDs AndAlso GetFeiertag(dtDay) <> "" Then Return GetMarkColor(3)
        If mMarkHLDs AndAlso GetFerien(dtDay) <> "" Then Return GetMarkColor(1)
        Return Color.Empty
    End Function

    Private Sub btnDay_Click(sender As Object, e As EventArgs)
        If sender.Tag Is Nothing Then Exit Sub
        RaiseEvent DayClicked(Me, sender.Tag)
    End Sub

    Private Sub lblKWx_Click(sender As Object, e As EventArgs)
        ' gemeldet wird der Montag der Woche, auch wenn er im Vormonat liegt
        If sender.Tag Is Nothing Then Exit Sub
        RaiseEvent WoYClicked(Me, sender.Tag)
    End Sub

    Private Sub lblDay_Click(sender As Object, e As EventArgs)
        RaiseEvent DoWClicked(Me, mCurrDate, sender.Tag)
    End Sub

    ''' <summary>Blättert alle Monatskalender desselben Containers gemeinsam um einen Monat, ohne Ereignisse.</summary>
    Private Sub btnPrevNext_Click(sender As Object, e As EventArgs) Handles btnPrev.Click, btnNext.Click
        Dim intStep As Integer = IIf(sender Is btnPrev, -1, 1)

        For Each ucCal As ucCalender In Parent.Controls.OfType(Of ucCalender)()
            ucCal.GotoDate(ucCal.SelectedDate.AddMonths(intStep))
        Next
    End Sub

    Private Sub btnDelCal_Click(sender As Object, e As EventArgs) Handles btnDelCal.Click
        InsertCalendar = False
    End Sub

    Private Sub btnAddCal_Click(sender As Object, e As EventArgs) Handles btnAddCal.Click
        InsertCalendar = True
    End Sub

    Private Sub dbtnMonth_Click(sender As Object, e As EventArgs) Handles dbtnMonth.Click
        For Each itm As ToolStripMenuItem In cmsMonth.Items
            itm.Checked = (itm.Tag = mCurrDate.Month)
        Next
        cmsMonth.Show(dbtnMonth, 0, dbtnMonth.Height)
    End Sub

    Private Sub dbtnYear_Click(sender As Object, e As EventArgs) Handles dbtnYear.Click
        Dim i As Integer

        ' zwei Jahre vor und nach dem angezeigten
        cmsYear.Items.Clear()
        For i = mCurrDate.Year - 2 To mCurrDate.Year + 2
            With DirectCast(cmsYear.Items.Add(i.ToString, Nothing, AddressOf mnuYear_Click), ToolStripMenuItem)
                .Tag = i
                .Checked = (i = mCurrDate.Year)
            End With
        Next i
        cmsYear.Show(dbtnYear, 0, dbtnYear.Height)
    End Sub

    Private Sub mnuMonth_Click(sender As Object, e As EventArgs)
        GotoDate(DateSerial(mCurrDate.Year, sender.Tag, 1))
        RaiseEvent MonthChanged(Me, mCurrDate.Year, mCurrDate.Month)
    End Sub

    Private Sub mnuYear_Click(sender As Object, e As EventArgs)
        GotoDate(DateSerial(sender.Tag, mCurrDate.Month, 1))
        RaiseEvent YearChanged(Me, mCurrDate.Year, mCurrDate.Month)
    End Sub

End Class
