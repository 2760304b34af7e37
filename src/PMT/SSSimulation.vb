' Shows help for this form, either as a page built by joining the help file path with an entry
' from ColorNames, or by navigating to a topic ID.
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Imports Helpers
Imports Geometry

Namespace PMT
Partial Public Class SSSimul
    Inherits System.Windows.Forms.Form


    Public Sub HilfeAufrufen()
        Dim helpUrl As String = CStr(ConcatStrings(FlexGridHelpers.HelpFilePath, FlexGridHelpers.ColorNames(26900)))
        ShowControlHelp(Me, helpUrl)
    End Sub

    Private Sub OnHelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Dim helpUrl As String
        ' When AutoSave is set, F1 opens the same page as HilfeAufrufen; otherwise it navigates by
        ' topic ID, using a localized resource.
        If FlexGridHelpers.AutoSave Then
            helpUrl = CStr(ConcatStrings(FlexGridHelpers.HelpFilePath, FlexGridHelpers.ColorNames(26900)))
            ShowControlHelp(Me, helpUrl)
        Else
            ShowControlHelpNavigated(Me, UiDefaults.ContentTopic, System.Windows.Forms.HelpNavigator.TopicId, GetLocalizedResource(287480))
        End If
    End Sub
End Class
End Namespace
