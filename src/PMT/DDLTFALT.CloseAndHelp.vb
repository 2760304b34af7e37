Namespace PMT
Partial Public Class DDLTFALT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the Ende menu item is clicked, and closes the form.
    ''' </summary>
    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        CloseForm(Me)
    End Sub

    Public Sub HilfeAufrufen()
        ' The help topic key is put together from two shared helper values each time help is
        ' opened, so changing either value changes which topic opens. CStr makes the concatenated
        ' result a String for ShowControlHelp.
        Dim HelpCtxt As String = CStr(ConcatStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(26310)))
        ShowControlHelp(Me, HelpCtxt)
    End Sub

End Class
End Namespace
