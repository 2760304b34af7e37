Namespace PMT
Partial Class sspol
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Has no Handles clause, so it runs only where attached with AddHandler.
    ''' </summary>
    Private Sub OnFormEvent(sender As Object, e As EventArgs) Handles EndeMenuItem.Click
        CloseForm(Me)
    End Sub
End Class
End Namespace
