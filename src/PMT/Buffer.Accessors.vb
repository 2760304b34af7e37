Namespace PMT
Partial Public Class Buffer

    ' Older names of the buffer's properties, still used by the designer's pieces.
    Public Property VerticalOffset As Integer
        Get
            Return VerticalOffsetPosition
        End Get
        Set(value As Integer)
            VerticalOffsetPosition = value
        End Set
    End Property

    Public Property Successor As Station
        Get
            Return SuccessorStation
        End Get
        Set(value As Station)
            SuccessorStation = value
        End Set
    End Property

    Public Function serializeXML() As String
        Return toXML()
    End Function

End Class
End Namespace
