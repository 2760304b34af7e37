' Closes the form from its menu and opens a help file built from two helper values.
Namespace PMT
Partial Class StaticUncertainty
    Inherits System.Windows.Forms.Form

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    Public Sub HilfeAufrufen()
        ' The path is plain concatenation, so no separator is added between the two parts.
        Dim a As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(27110)
        Help.ShowHelp(Me, a)
    End Sub
End Class
End Namespace
