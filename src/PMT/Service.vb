' Closes this form when the EndeToolStripMenuItem menu entry is clicked.
Namespace PMT
Partial Class Service
    Inherits System.Windows.Forms.Form

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
End Namespace
