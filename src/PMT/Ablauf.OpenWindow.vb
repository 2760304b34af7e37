' Sets how the Ablauf form is placed and sized when opened.
Namespace PMT
Partial Public Class Ablauf
    Inherits System.Windows.Forms.Form

    Public Sub fensteroeffnen()
        ' StartPosition only applies if set before the form is first shown.
        Me.StartPosition = FormStartPosition.CenterParent
        Me.WindowState = FormWindowState.Maximized
    End Sub

End Class
End Namespace
