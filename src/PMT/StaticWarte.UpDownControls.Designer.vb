Namespace PMT
Partial Class StaticWarte
    Inherits System.Windows.Forms.Form

    Private WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Private WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
End Class
End Namespace
