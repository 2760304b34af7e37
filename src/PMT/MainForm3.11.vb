Namespace PMT
Partial Public Class MainForm3
    Inherits System.Windows.Forms.Form

End Class
End Namespace
