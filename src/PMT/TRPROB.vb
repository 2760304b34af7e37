' Menu-driven form part: each example menu item calls LoadExample with its own choice number, and
' the exit item passes the form itself to CloseForm. The grids, file dialogs and menu items are
' held as WithEvents fields, so handler methods can bind to their events through Handles clauses.
Namespace PMT
Partial Class TRPROB
    Inherits System.Windows.Forms.Form

    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Because this grid is declared WithEvents, any method in this or another part of this partial
    ''' class can subscribe to its events with a Handles clause instead of calling AddHandler.
    ''' </summary>
    Friend WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ergeb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' The three selection handlers differ only in the choice number passed to LoadExample, so
    ''' that number alone tells the selections apart.
    ''' </summary>
    Private Sub OnExample1Click(sender As Object, e As System.EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        LoadExample(1)
    End Sub

    Private Sub OnExample2Click(sender As Object, e As System.EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        LoadExample(2)
    End Sub

    Private Sub OnExample3Click(sender As Object, e As System.EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        LoadExample(3)
    End Sub

    Private Sub OnExitClick(sender As Object, e As System.EventArgs) Handles EndeToolStripMenuItem.Click
        CloseForm(Me)
    End Sub
End Class
End Namespace
