Namespace PMT
Partial Public Class flabgl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the Ende menu item is clicked, and closes the window. It
    ''' ignores sender and e.
    ''' </summary>
    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        CloseWindow(Me)
    End Sub
End Class
End Namespace
