' Shows this form's help, on call or on a help request, by opening a built path or, when not
' ready, a topic ID.
Namespace PMT
Partial Public Class tssimul
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Always opens the path form of help, without checking IsReady first.
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim itmp As String

        itmp = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(26800)
        Call ShowControlHelp(Me, itmp)

    End Sub
    Private Sub ShowHelpForRequest(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Dim itmp As String

        ' When IsReady is false, no path is built and the topic is opened through
        ' HelpNavigator.TopicId instead.
        If Helpers.FlexGridHelpers.IsReady Then
            itmp = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(26800)
            Call ShowControlHelp(Me, itmp)
        Else
            Call ShowControlHelpNavigated(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, GetResourceByIndex(302964))
        End If


    End Sub
End Class
End Namespace
