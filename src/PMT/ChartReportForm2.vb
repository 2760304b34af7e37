Namespace PMT
Partial Class ChartReportForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Without a Handles clause, this runs only when attached through AddHandler.
    ''' </summary>
    Private Sub HandleFormLoad(sender As Object, e As System.EventArgs) Handles EndeToolStripMenuItem.Click
        CloseForm(Me)
    End Sub
End Class
End Namespace
