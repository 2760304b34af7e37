Namespace PMT
Partial Class Inst1
    Inherits System.Windows.Forms.Form

End Class
End Namespace
