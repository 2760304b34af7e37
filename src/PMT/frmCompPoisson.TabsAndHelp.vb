' Shows the Vein control and lblSuche only while the second tab is selected, and passes help
' requests to HilfeAufrufen.
Namespace PMT
    Partial Class frmCompPoisson
        Inherits System.Windows.Forms.Form

        Private Sub OnTabControlSelected(sender As Object, e As TabControlEventArgs) Handles TabControl1.Selected
            Dim index As Integer = e.TabPageIndex
            ' Only indexes 0 and 1 change visibility; any other tab leaves both controls as they
            ' were.
            If index = 0 Then
                Vein.Visible = False
                lblSuche.Visible = False
            ElseIf index = 1 Then
                Vein.Visible = True
                lblSuche.Visible = True
            End If
        End Sub

        Private Sub OnHelpRequested(sender As Object, e As EventArgs)
            HilfeAufrufen()
        End Sub
    End Class
End Namespace
