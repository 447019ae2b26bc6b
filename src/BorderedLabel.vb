Imports System.Windows.Forms
Imports System.Drawing

''' <summary>
''' Eigener Borderedlabel, der als Trenner in der Selektbox dient
''' </summary>
Public Class BorderedLabel
    Inherits Label

    Public Property UseForegroundColor As Boolean = False

    Public Sub New()

        SetStyle(
                ControlStyles.DoubleBuffer Or
                ControlStyles.AllPaintingInWmPaint Or
                ControlStyles.ResizeRedraw Or
                ControlStyles.UserPaint Or
                ControlStyles.SupportsTransparentBackColor, True)
        UpdateStyles()

        ' This needs SupportsTransparentBackColor set above; without it, Transparent is rejected.
        BackColor = Color.Transparent
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)

        Dim borderColor As Color

        ' Disabled wins over UseForegroundColor.
        If Not Enabled Then
            borderColor = Color.Gray
        ElseIf UseForegroundColor Then
            borderColor = ForeColor
        Else
            borderColor = Color.Black
        End If
        With e.Graphics
            ' The rectangle starts on the control's last row and runs below it, so only its top
            ' edge is visible, as a single line along the bottom.
            Using borderPen As New Pen(borderColor)
                .DrawRectangle(borderPen, New Rectangle(ClientRectangle.X, ClientRectangle.Y + ClientRectangle.Height - 1, ClientRectangle.Width - 1, ClientRectangle.Height - 1))
            End Using
        End With
    End Sub

End Class
