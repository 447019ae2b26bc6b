''' <summary>
''' Auswahlliste, die bei jedem ImageComboBoxItem dessen Bild vor den Text zeichnet.
''' </summary>
Public Class MyImageComboBox
    Inherits ComboBox

    Public Sub New()
        ' Owner drawing routes every item through OnDrawItem, and DropDownList keeps the user from
        ' typing free text.
        DrawMode = DrawMode.OwnerDrawFixed
        DropDownStyle = ComboBoxStyle.DropDownList
        ' An 18-pixel row leaves a 1-pixel margin around each 16-pixel icon.
        ItemHeight = 18
    End Sub

    Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
        Dim intLeft As Integer = e.Bounds.Left + 2
        Dim objImage As Image = Nothing

        e.DrawBackground()
        ' Index is -1 when the empty box is drawn; then only the background and focus rectangle
        ' are painted.
        If e.Index >= 0 And e.Index < Items.Count Then
            If TypeOf Items(e.Index) Is ImageComboBoxItem Then objImage = Items(e.Index).Image
            If objImage IsNot Nothing Then
                ' The icon is centred vertically, e.g. (18 - 16) \ 2 = 1 pixel from the top, and
                ' the text then starts 20 pixels further right.
                e.Graphics.DrawImage(objImage, intLeft, e.Bounds.Top + (e.Bounds.Height - 16) \ 2, 16, 16)
                intLeft += 20
            End If
            TextRenderer.DrawText(e.Graphics, Items(e.Index).ToString, e.Font, New Rectangle(intLeft, e.Bounds.Top, e.Bounds.Right - intLeft, e.Bounds.Height),
                                  e.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
        End If
        e.DrawFocusRectangle()
        MyBase.OnDrawItem(e)
    End Sub
End Class

''' <summary>
''' Eintrag der MyImageComboBox: Text, Bild und ein beliebiger Wert (Tag).
''' </summary>
Public Class ImageComboBoxItem
    Public Property Text As String
    Public Property Image As Image
    Public Property Tag As Object

    Public Sub New(strText As String, objImage As Image, objTag As Object)
        Text = strText
        Image = objImage
        Tag = objTag
    End Sub

    ''' <summary>
    ''' The combo box shows ToString, so an item's caption is its Text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
