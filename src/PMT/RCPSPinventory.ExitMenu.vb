' Handles an exit click by disposing the form, then closing it.
Namespace PMT
Partial Class RCPSPinventory
    Inherits System.Windows.Forms.Form

    Private Sub OnExitClick(sender As Object, e As EventArgs)
        Me.Dispose()
        Me.Close()
    End Sub
End Class
End Namespace
