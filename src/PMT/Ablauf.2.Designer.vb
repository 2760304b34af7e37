Namespace PMT
Partial Class Ablauf
    Inherits System.Windows.Forms.Form

End Class
End Namespace
