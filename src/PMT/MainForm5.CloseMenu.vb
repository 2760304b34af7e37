' Handles the menu's exit item click by passing this form to CloseForm.
Namespace PMT
Partial Class MainForm5
    Inherits System.Windows.Forms.Form

    Private Sub OnExitClick(a As Object, b As System.EventArgs) Handles EndeToolStripMenuItem.Click
        CloseForm(Me)
    End Sub
End Class
End Namespace
