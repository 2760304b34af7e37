' Flat button that draws a one-pixel border in a settable color over the normal button paint,
' skipped while the color is Transparent.
Namespace PMT
Public Class MyButton : Inherits System.Windows.Forms.Button

    Private _BorderColor As System.Drawing.Color = System.Drawing.Color.Transparent

    Sub New()
        Me.FlatStyle = FlatStyle.Flat
    End Sub

    Property BorderColor() As System.Drawing.Color
        Get
            Return _BorderColor
        End Get
        Set(value As System.Drawing.Color)
            _BorderColor = value
            ' Repaints so the new border shows at once.
            Me.Invalidate()

        End Set
    End Property

    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        If _BorderColor <> Color.Transparent Then
            Using p As New System.Drawing.Pen(_BorderColor)
                ' Minus one keeps the outline inside the control, e.g. a 75x23 button draws from
                ' 0..74 by 0..22.
                e.Graphics.DrawRectangle(p, 0, 0, Me.Width - 1, Me.Height - 1)
            End Using
        End If
    End Sub
End Class
End Namespace
