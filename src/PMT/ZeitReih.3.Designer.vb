Namespace PMT
Partial Class ZeitReih
    Inherits System.Windows.Forms.Form

End Class
End Namespace
