Namespace PMT
Partial Public Class rsqtSmehrstufig
    Inherits System.Windows.Forms.Form

#Region " Member Variables "

#End Region

End Class
End Namespace
