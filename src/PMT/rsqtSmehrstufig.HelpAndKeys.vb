' Handles help requests for the form by opening a fixed help topic, and passes each key press to
' berechnungsKey.
Imports System.Resources

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Namespace PMT
Partial Public Class rsqtSmehrstufig
    Inherits System.Windows.Forms.Form



    Private Sub rsqtSmehrstufig_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs)

        ' Every help request from this form opens topic 228000.
        Call WinHLP(Me, HilfeDatei, HelpNavigator.TopicId, 228000)

    End Sub

    Private Sub rsqpolnorm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' The handler itself filters no keys.
        Call berechnungsKey(e)

    End Sub

End Class
End Namespace
