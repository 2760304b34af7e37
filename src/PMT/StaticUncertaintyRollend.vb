Namespace PMT
Partial Class StaticUncertaintyRollend
    Inherits System.Windows.Forms.Form

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens help from the menu; unlike OnHelpRequested, it builds the path without checking
    ''' IsReady first.
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim helpPath As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(27110)
        Help.ShowHelp(Me, helpPath)
    End Sub

    ''' <summary>
    ''' F1 handler: uses the same path as HilfeAufrufen once FlexGridHelpers.IsReady is true;
    ''' otherwise it falls back to the fixed UiDefaults.ContentTopic.
    ''' </summary>
    Private Sub OnHelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        If Helpers.FlexGridHelpers.IsReady Then
            Dim helpPath As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(27110)
            Help.ShowHelp(Me, helpPath)
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic)
        End If
    End Sub

    Private Sub OnInputKeyPress(sender As Object, e As KeyPressEventArgs)
    End Sub
End Class
End Namespace
