Namespace PMT
Partial Class RCPSPinventory
    Inherits System.Windows.Forms.Form

    Private Sub OnFormLoad(sender As Object, e As EventArgs)
        Me.Dispose()
        Me.Close()
    End Sub
End Class
End Namespace
