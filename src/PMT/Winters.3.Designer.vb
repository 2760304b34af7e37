Namespace PMT
Partial Class Winters
    Inherits System.Windows.Forms.Form

End Class
End Namespace
