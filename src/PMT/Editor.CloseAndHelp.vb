' Handles the editor form's close, help requests, Escape on the flow control and a font check.
' Help opens either a topic in a default content file or a path built from two helper values,
' chosen by whether the helper reports ready.
Namespace PMT
    Partial Class Editor
        Inherits System.Windows.Forms.Form


        Private Sub OnEditorFormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
            ToolStripStatusLabel1.Text = ""
            ClearFlow(AddFlow1)
        End Sub

        Public Sub HilfeAufrufen()
            Dim helpFile As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(81000)
            Help.ShowHelp(Me, helpFile)
        End Sub

        Private Sub OnHelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
            Dim helpFile As String
            ' Falls back to a topic ID while the helper is not ready.
            If Not Helpers.FlexGridHelpers.IsReady Then
                Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, GetResourceByIndex(53928))
            Else
                helpFile = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(81000)
                Help.ShowHelp(Me, helpFile)
            End If
        End Sub

        Private Sub OnKeyPressClearSelection(sender As Object, e As KeyPressEventArgs) Handles AddFlow1.KeyPress
            ' ChrW(27) is Escape, which only deselects the flow items.
            If e.KeyChar = ChrW(27) Then
                AddFlow1.SelectedItems.Clear()
            End If
        End Sub

        Private Function IsFontAvailable(fontName As String) As Boolean
            Dim isAvailable As Boolean
            Dim testFont As Object = New Font(fontName, 8.0F)
            Try
                ' Late-bound read of a property named by a resource; the font counts as available
                ' only if that value matches the requested name, ignoring case.
                isAvailable = String.Compare(fontName, CStr(CallByName(testFont, GetResourceByIndex(51016), CallType.Get)), StringComparison.InvariantCultureIgnoreCase) = 0
            Finally
                If testFont IsNot Nothing Then
                    DirectCast(testFont, IDisposable).Dispose()
                End If
            End Try
            Return isAvailable
        End Function
    End Class
End Namespace
