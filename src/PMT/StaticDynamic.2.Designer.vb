Namespace PMT
Partial Class StaticDynamic
    Inherits System.Windows.Forms.Form

End Class
End Namespace
