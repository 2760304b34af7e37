Namespace PMT
Partial Class sspol
    Inherits System.Windows.Forms.Form

    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents List2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents List1 As C1.Win.C1FlexGrid.C1FlexGrid

    ''' <summary>
    ''' Has no Handles clause, so it runs only where attached with AddHandler.
    ''' </summary>
    Private Sub OnFormEvent(sender As Object, e As EventArgs)
        CloseWindow(Me)
    End Sub
End Class
End Namespace
