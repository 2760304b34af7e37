' Exit click handler passes this form to DisposeComponent, then to CloseForm.
Namespace PMT
Partial Class MainForm6
    Inherits System.Windows.Forms.Form

    Private Sub OnExitClick(sender As Object, e As EventArgs)
        DisposeComponent(Me)
        CloseForm(Me)
    End Sub

End Class
End Namespace
