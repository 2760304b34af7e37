Imports System.Windows.Forms
Imports PMT

Namespace PMT
Partial Class RCPSPinventory
    Inherits System.Windows.Forms.Form

End Class
End Namespace
