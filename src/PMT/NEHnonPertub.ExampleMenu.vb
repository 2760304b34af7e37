Namespace PMT
Partial Public Class NEHnonPertub
    Inherits Form

    ''' <summary>
    ''' Each step button passes only its own number, 1 to 4, to FillGridCells.
    ''' </summary>
    Private Sub OnStep1Clicked(sender As Object, e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        FillGridCells(1)
    End Sub

    Private Sub OnStep2Clicked(sender As Object, e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        FillGridCells(2)
    End Sub

    Private Sub OnStep3Clicked(sender As Object, e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        FillGridCells(3)
    End Sub

    Private Sub OnStep4Clicked(sender As Object, e As EventArgs) Handles Beispiel4ToolStripMenuItem.Click
        FillGridCells(4)
    End Sub

End Class
End Namespace
