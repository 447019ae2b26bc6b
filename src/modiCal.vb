' Placeholder until the iCal subscriptions are written (issue 5).
Public Module modiCal
    Public Structure tiCalTermin
        Public DTSTART As Date
        Public DTEND As Date
        Public SUMMARY As String
    End Structure

    Public Class tiCalCalenderUnit
        Public LegendColor As Color
        Public ToolTip As String
    End Class

    Public DatesFromiCal As New Dictionary(Of Integer, List(Of tiCalTermin))
    Public iCalDatesToMark As New Dictionary(Of Date, tiCalCalenderUnit)
    Public iCalLegends As New Dictionary(Of String, Color)

    Public Function GetFileNameOfiCal(strURL As String) As String
        Return ""
    End Function

    Public Sub DownloadiCal(strURL As String)
    End Sub

    Public Function AddiCalDates(intRow As Integer, strFile As String) As Boolean
        Return False
    End Function

    Public Sub RemoveiCalDates(intRow As Integer, blnShift As Boolean)
    End Sub
End Module
