Namespace PMT
Partial Public Class DDLTFALT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This sub has no Handles clause, so it runs only when it is attached to an event at run time.
    ''' </summary>
    Private Sub HandleClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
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
