' Closes the form from its menu and opens help, either when HilfeAufrufen is called or when the
' HelpRequested event fires.
Namespace PMT
Partial Class Warte
    Inherits System.Windows.Forms.Form

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    Public Sub HilfeAufrufen()
        ' Same path as the IsReady branch of HandleHelpRequested, so change both together.
        Dim helpPath As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(33100)
        Help.ShowHelp(Me, helpPath)
    End Sub

    Private Sub HandleHelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        If Helpers.FlexGridHelpers.IsReady Then
            Dim helpPath As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(33100)
            Help.ShowHelp(Me, helpPath)
        Else
            ' When not ready, opens ContentTopic at the topic ID that LookupResource returns
            ' instead.
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, LookupResource(305888))
        End If
    End Sub
End Class
End Namespace
