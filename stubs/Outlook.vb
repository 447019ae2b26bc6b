' Stand-in for Outlook's object model (Microsoft.Office.Interop.Outlook): the application, its
' calendar folder and items with a working Restrict filter, mail items and the inspector window
' that shows a displayed mail; and for Office's CommandBarButton (Microsoft.Office.Core).
' Only what the add-in and the host call.
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem = 0
        olAppointmentItem = 1
    End Enum

    Public Enum OlBodyFormat
        olFormatUnspecified = 0
        olFormatPlain = 1
        olFormatHTML = 2
        olFormatRichText = 3
    End Enum

    Public Enum OlDefaultFolders
        olFolderCalendar = 9
    End Enum

    Public Class _Application
        Private ReadOnly objSession As New [NameSpace]
        Private objActiveInspector As Inspector

        ''' <summary>Raised when a mail's Display opens its inspector window.</summary>
        Public Event NewInspector(Inspector As Inspector)

        ''' <summary>
        ''' Fixed here, whereas Outlook reports the version of the running installation.
        ''' </summary>
        Public ReadOnly Property Version As String = "16.0.0.0"

        Public Function CreateItem(ItemType As OlItemType) As Object
            If ItemType = OlItemType.olMailItem Then Return New MailItem(Me)
            Return New AppointmentItem
        End Function

        ''' <summary>
        ''' Type is ignored here, whereas Outlook accepts only "MAPI".
        ''' </summary>
        Public Function GetNamespace(Type As String) As [NameSpace]
            Return objSession
        End Function

        Public Function ActiveInspector() As Inspector
            Return objActiveInspector
        End Function

        Friend Sub ShowInspector(objInspector As Inspector)
            AddHandler objInspector.Activated, Sub() objActiveInspector = objInspector
            AddHandler objInspector.FormClosed, Sub() If objActiveInspector Is objInspector Then objActiveInspector = Nothing
            objActiveInspector = objInspector
            RaiseEvent NewInspector(objInspector)
            objInspector.Show()
        End Sub
    End Class

    Public Class Application
        Inherits _Application
    End Class

    Public Class [NameSpace]
        Private ReadOnly objCalendar As New MAPIFolder

        ''' <summary>
        ''' FolderType is ignored and the one calendar folder comes back for any request; Outlook
        ''' returns the default folder of the requested type.
        ''' </summary>
        Public Function GetDefaultFolder(FolderType As OlDefaultFolders) As MAPIFolder
            Return objCalendar
        End Function
    End Class

    Public Class MAPIFolder
        Public ReadOnly Property Items As New Items
    End Class

    Public Class Items
        Implements IEnumerable

        Private ReadOnly lstItems As New List(Of AppointmentItem)

        Public Property IncludeRecurrences As Boolean

        Public ReadOnly Property Count As Integer
            Get
                Return lstItems.Count
            End Get
        End Property

        Public Function Add() As Object
            Add = New AppointmentItem
            lstItems.Add(Add)
        End Function

        Public Sub Sort([Property] As String, Descending As Boolean)
            Dim strName = [Property].Trim("["c, "]"c)
            lstItems.Sort(Function(a, b) Comparer.Default.Compare(CallByName(a, strName, CallType.Get), CallByName(b, strName, CallType.Get)))
            If Descending Then lstItems.Reverse()
        End Sub

        ''' <summary>
        ''' Filters by conditions such as [Start] &gt;= "date time" joined by AND; the dates are
        ''' read in the current culture.
        ''' </summary>
        Public Function Restrict(Filter As String) As Items
            ' IncludeRecurrences is only carried over and expands nothing here; in Outlook it
            ' makes the result hold each occurrence of a recurring appointment.
            Dim objResult As New Items With {.IncludeRecurrences = IncludeRecurrences}
            ' Each matched condition is ANDed with the others, whatever joins them, even OR, and
            ' each is compared as a Date; Outlook's Restrict also handles OR, NOT and text
            ' properties.
            Dim colConds = Regex.Matches(Filter, "\[(\w+)\]\s*(>=|<=|<>|=|>|<)\s*""([^""]*)""")
            If colConds.Count = 0 Then Throw New ArgumentException("Ungültiger Filter: " & Filter)
            For Each objItem In lstItems
                Dim blnMatch = True
                For Each m As Match In colConds
                    Dim intCmp = Date.Compare(CallByName(objItem, m.Groups(1).Value, CallType.Get), Date.Parse(m.Groups(3).Value, CultureInfo.CurrentCulture))
                    Select Case m.Groups(2).Value
                        Case ">=" : blnMatch = blnMatch And intCmp >= 0
                        Case "<=" : blnMatch = blnMatch And intCmp <= 0
                        Case ">" : blnMatch = blnMatch And intCmp > 0
                        Case "<" : blnMatch = blnMatch And intCmp < 0
                        Case "=" : blnMatch = blnMatch And intCmp = 0
                        Case Else : blnMatch = blnMatch And intCmp <> 0
                    End Select
                Next
                If blnMatch Then objResult.lstItems.Add(objItem)
            Next
            Return objResult
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return lstItems.GetEnumerator()
        End Function
    End Class

    Public Class AppointmentItem
        Public Property Subject As String = ""
        Public Property Start As Date
        Public Property [End] As Date
        Public Property AllDayEvent As Boolean

        ''' <summary>Length in minutes.</summary>
        Public ReadOnly Property Duration As Integer
            Get
                ' Computed from Start and End and read-only here; in Outlook, Duration can also be
                ' set.
                Return CInt([End].Subtract(Start).TotalMinutes)
            End Get
        End Property
    End Class

    Public Class MailItem
        Private ReadOnly objApp As _Application

        Friend Sub New(app As _Application)
            objApp = app
        End Sub

        Public Property BodyFormat As OlBodyFormat = OlBodyFormat.olFormatHTML
        Public Property HTMLBody As String = ""

        Public Sub Display()
            objApp.ShowInspector(New Inspector(Me))
        End Sub
    End Class

    ''' <summary>The window of a displayed mail; it shows the mail's HTMLBody.</summary>
    Public Class Inspector
        Inherits Form

        Public ReadOnly Property CurrentItem As Object
        Public ReadOnly txtBody As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Both}

        Friend Sub New(objMail As MailItem)
            CurrentItem = objMail
            Text = "Nachricht"
            Size = New Size(700, 500)
            txtBody.Text = objMail.HTMLBody
            Controls.Add(txtBody)
        End Sub

        ''' <summary>Inserts HTML into the mail's HTMLBody at the cursor of the window.</summary>
        Friend Sub InsertHTML(strHTML As String)
            Dim intPos = Math.Min(txtBody.SelectionStart, CurrentItem.HTMLBody.Length)
            CurrentItem.HTMLBody = CurrentItem.HTMLBody.Insert(intPos, strHTML)
            txtBody.Text = CurrentItem.HTMLBody
            txtBody.SelectionStart = intPos + strHTML.Length
        End Sub
    End Class

End Namespace

Namespace Microsoft.Office.Core
    ' Stand-in for Office's command bar button; the add-in only declares and releases one.
    Public Class CommandBarButton
    End Class
End Namespace
