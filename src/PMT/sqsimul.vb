' Closes the form from its exit menu item and shows help two ways: a public method opens the help
' file path joined with an entry from ColorNames, and the form's help request does the same unless
' the helpers report not ready.
Imports C1.Win.Chart

Namespace PMT
Partial Public Class sqsimul
    Inherits System.Windows.Forms.Form

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        ' The counter is zeroed before the form closes.
        _elapsedTicks2 = 0
        CloseForm(Me)
    End Sub

    Public Sub HilfeAufrufen()
        Dim HilfeText As String = CStr(ConcatStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(26700)))
        ShowControlHelp(Me, HilfeText)
    End Sub

    Private Sub OnHelpRequested(sender As Object, e As HelpEventArgs) Handles MyBase.HelpRequested
        Dim HilfeText As String
        ' When not ready, help opens by topic ID through a navigator instead of the joined path.
        If Helpers.FlexGridHelpers.IsReady = False Then
            ShowControlHelpWithNavigator(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, GetCaqrcObject(285818))
        Else
            HilfeText = CStr(ConcatStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(26700)))
            ShowControlHelp(Me, HilfeText)
        End If

    End Sub

End Class
End Namespace
