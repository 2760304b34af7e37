Namespace PMT
Partial Class MaschRep
    Inherits System.Windows.Forms.Form

End Class
End Namespace
