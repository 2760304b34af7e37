Namespace PMT
Partial Class DISPOSTF
    Inherits System.Windows.Forms.Form

End Class
End Namespace
