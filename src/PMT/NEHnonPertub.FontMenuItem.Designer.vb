Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Class NEHnonPertub
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents ZeichenVergrößernToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
