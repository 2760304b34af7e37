Namespace PMT
Partial Class RCPSPinventory
    Inherits System.Windows.Forms.Form


End Class
End Namespace
