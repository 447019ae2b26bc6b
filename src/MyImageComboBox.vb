' Placeholder until the image combo box is written (issue 6).
Public Class MyImageComboBox
    Inherits ComboBox
End Class

Public Class ImageComboBoxItem
    Public Property Text As String
    Public Property Image As Image
    Public Property Tag As Object

    Public Sub New(strText As String, objImage As Image, objTag As Object)
        Text = strText
        Image = objImage
        Tag = objTag
    End Sub

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
