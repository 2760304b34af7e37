Namespace PMT
Partial Class NIPPA
    Inherits System.Windows.Forms.Form

End Class
End Namespace
