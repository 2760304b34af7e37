Namespace PMT
Partial Public Class Warte
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses receive these boxes' events, even after reassignment.
    ''' </summary>
    Friend WithEvents mebc As TextBox
    Friend WithEvents mebN As TextBox
End Class
End Namespace
