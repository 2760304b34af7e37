Namespace PMT
Partial Class sspol
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs when the Ende menu item is clicked, and closes the form.
    ''' </summary>
    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeMenuItem.Click
        CloseForm(Me)
    End Sub
End Class
End Namespace
