Namespace PMT
Partial Class Editor
    Inherits System.Windows.Forms.Form

    Friend WithEvents fgPuffer As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ZurückToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents NeuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KnotenEinfügenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KnotenLöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PfeilEinfügenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PfeilLöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnsichtToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GrößerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerkleinernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
