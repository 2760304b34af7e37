Namespace PMT
Partial Public Class QualKon
    Inherits System.Windows.Forms.Form

    Friend Function GetErrorProvider1() As ErrorProvider
        Return ErrorProvider1
    End Function
End Class
End Namespace
