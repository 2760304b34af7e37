Namespace PMT
Partial Class StaticWarte
    Inherits System.Windows.Forms.Form

End Class
End Namespace
