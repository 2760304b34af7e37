Namespace PMT
Partial Class rsqtSmehrstufig
    Inherits System.Windows.Forms.Form

    'Aus Kompatibilität mit dem Windows Form-Designer erforderlich
    Private components As System.ComponentModel.IContainer 'Erforderlich für den Windows Form-Designer

End Class
End Namespace
