Namespace PMT
Partial Class StaticUncertaintyRollend
    Inherits System.Windows.Forms.Form

End Class
End Namespace
