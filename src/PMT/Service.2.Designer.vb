Namespace PMT
Partial Class Service
    Inherits System.Windows.Forms.Form

End Class
End Namespace
