Namespace PMT
Partial Public Class flabgl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This sub has no Handles clause, so it runs only once AddHandler attaches it to an event. It
    ''' ignores sender and e.
    ''' </summary>
    Private Sub HandleFormAction(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        CloseWindow(Me)
    End Sub
End Class
End Namespace
