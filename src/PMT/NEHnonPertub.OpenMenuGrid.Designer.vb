Namespace PMT
Partial Class NEHnonPertub
    Inherits System.Windows.Forms.Form

    Friend WithEvents ÖffnenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid
End Class
End Namespace
