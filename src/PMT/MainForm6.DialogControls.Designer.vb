Namespace PMT
Partial Class MainForm6
    Inherits System.Windows.Forms.Form

    Friend WithEvents ZeichenVerkleinernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Public WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Public WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
End Namespace
