' Focuses lblAnzahlPerioden once the form is shown, and passes help requests to HilfeAufrufen.
Namespace PMT
Partial Class StaticWarte
    Inherits System.Windows.Forms.Form

    Private Sub OnFormShown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Any error from Select is swallowed, so showing the form cannot fail here.
        Try
            lblAnzahlPerioden.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnHelpRequested(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub
End Class
End Namespace
