' Placeholder until the month calendar control is written (issue 3).
Public Class ucCalender
    Inherits UserControl

    Public Enum eRaggedImage
        imgRaggedNone
    End Enum

    Friend WithEvents dbtnMonth, dbtnYear, btnPrev, btnNext, btnAddCal, btnDelCal As Button
    Friend WithEvents lblKW As Label
    Friend WithEvents pnlButtons As Panel

    Public Event DayClicked(sender As ucCalender, theDate As Date)
    Public Event WoYClicked(sender As ucCalender, theDate As Date)
    Public Event DoWClicked(sender As ucCalender, theDate As Date, theDay As Integer)
    Public Event MonthChanged(sender As ucCalender, Y As Integer, M As Integer)
    Public Event YearChanged(sender As ucCalender, Y As Integer, M As Integer)

    Public Property CountryCode As String
    Public Property InsertCalendar As Boolean
    Public Property MarkHLDs As Boolean
    Public Property MarkRLDs As Boolean
    Public Property MyCalNum As Integer
    Public Property RaggedImage As eRaggedImage
    Public Property SelectedDate As Date
    Public Property CurrDate As Date
    Public Property ShowBtnAdd As Boolean
    Public Property ShowBtnRemove As Boolean
    Public Property ShowPrevNextButtons As Boolean

    Public Sub GotoDate(theDate As Date)
    End Sub

    Public Sub UpdateCal()
    End Sub
End Class
