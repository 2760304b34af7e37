' Closes the form from its end menu item and shows help, either at a topic ID or as a whole help
' file depending on a readiness flag.
Imports C1.Win.Chart
Imports C1.Win.Chart.Printing
Imports PMT
Namespace PMT
Partial Public Class ChartGridForm
    Inherits System.Windows.Forms.Form

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndMenuItem.Click
        CloseForm(Me)
    End Sub

    Public Sub HilfeAufrufen()
        ' The help file path is built by joining HelpFilePath with entry 22100 of ColorNames.
        Dim HelpDatei As String = CStr(ConcatStrings(Global.Helpers.FlexGridHelpers.HelpFilePath, Global.Helpers.FlexGridHelpers.ColorNames(22100)))
        Call ShowControlHelp(Me, HelpDatei)
    End Sub

    Private Sub ShowHelpTopic(sender As Object, e As HelpEventArgs) Handles Me.HelpRequested

        ' When FlexGridHelpers is not ready, help opens at the topic ID from resource 118086;
        ' otherwise it uses the same file lookup as HilfeAufrufen.
        If Not Global.Helpers.FlexGridHelpers.IsReady Then
            Call ShowControlHelpTopic(Me, Global.Geometry.UiDefaults.ContentTopic, System.Windows.Forms.HelpNavigator.TopicId, GetResourceObject(118086))
        Else
            Dim HelpDatei As String = CStr(ConcatStrings(Global.Helpers.FlexGridHelpers.HelpFilePath, Global.Helpers.FlexGridHelpers.ColorNames(22100)))
            Call ShowControlHelp(Me, HelpDatei)
        End If

    End Sub

End Class
End Namespace
