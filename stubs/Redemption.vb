' Stand-in for Redemption (RedemptionLoader, SafeInspector): the safe inspector's editor pastes
' the HTML fragment of the clipboard's HTML format into the inspector's mail at the cursor.
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop.Outlook

Namespace Redemption

    Public Class RedemptionLoader
        Public Shared Property DllLocation32Bit As String = ""
        Public Shared Property DllLocation64Bit As String = ""

        Public Shared Function new_SafeInspector() As SafeInspector
            Return New SafeInspector
        End Function

        Public Shared Sub Cleanup()
            DllLocation32Bit = ""
            DllLocation64Bit = ""
        End Sub
    End Class

    Public Class SafeInspector
        Public Property Item As Object

        ''' <summary>The editor of the inspector's mail; Nothing when no inspector is set.</summary>
        Public ReadOnly Property WordEditor As Object
            Get
                If TypeOf Item Is Inspector Then Return New SafeEditor(Item)
                Return Nothing
            End Get
        End Property

        Public Sub FocusEditor()
            Item.Activate()
            Item.txtBody.Focus()
        End Sub
    End Class

    ''' <summary>Plays the editor's document, its Parent and that one's Selection.</summary>
    Public Class SafeEditor
        Private ReadOnly objInspector As Inspector

        Friend Sub New(objInsp As Inspector)
            objInspector = objInsp
        End Sub

        Public ReadOnly Property Parent As SafeEditor
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Selection As SafeEditor
            Get
                Return Me
            End Get
        End Property

        ''' <summary>Pastes the fragment between the StartFragment and EndFragment offsets, counted in UTF-8 bytes.</summary>
        Public Sub Paste()
            Dim strData = Clipboard.GetText(TextDataFormat.Html)
            Dim intStart = CInt(Regex.Match(strData, "StartFragment:(\d+)").Groups(1).Value)
            Dim intEnd = CInt(Regex.Match(strData, "EndFragment:(\d+)").Groups(1).Value)
            objInspector.InsertHTML(Text.Encoding.UTF8.GetString(Text.Encoding.UTF8.GetBytes(strData), intStart, intEnd - intStart))
        End Sub
    End Class

End Namespace
