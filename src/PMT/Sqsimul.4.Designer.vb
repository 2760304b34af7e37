Namespace PMT
Partial Class sqsimul
    Inherits System.Windows.Forms.Form

End Class
End Namespace
