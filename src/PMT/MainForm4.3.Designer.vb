Namespace PMT
Partial Class MainForm4
    Inherits System.Windows.Forms.Form

End Class
End Namespace
