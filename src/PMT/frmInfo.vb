' Paints the form's background as a diagonal light-to-deep blue gradient, then lays a translucent
' white panel over it.
Namespace PMT
Public Class frmInfo

   Sub New()
      InitializeComponent()

   End Sub

   Private Sub OnPaint(ByVal o As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
      Dim lgd As Drawing2D.LinearGradientBrush
      lgd = New Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(Me.Width, Me.Height), Color.FromArgb(192, 192, 255), Color.FromArgb(0, 0, 255))
      e.Graphics.FillRectangle(lgd, 0, 0, Me.Width, Me.Height)
      lgd.Dispose()
      Using sb As New SolidBrush(Color.FromArgb(192, 255, 255, 255))
         ' For example, a 300×200 form gets a 274×157 panel starting at (10,10).
         e.Graphics.FillRectangle(sb, 10, 10, Me.Width - 26, Me.Height - 43)
      End Using
   End Sub

End Class
End Namespace
