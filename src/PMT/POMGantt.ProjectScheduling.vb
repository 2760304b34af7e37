Namespace PMT
Partial Public Class POMGantt
    ''' <summary>
    ''' The operation at the given 1-based position, in the order they were created (the project
    ''' scheduling forms recolour linked operations through it).
    ''' </summary>
    Public Function GetOperation(ByVal index As Integer) As Operation
        Return CType(_operations(index), Operation)
    End Function
End Class
End Namespace
