Namespace PMT
Partial Public Class Station

    ' Older names of the station's properties, still used by the designer's pieces.
    Public Property Bearbeitungsrate As Decimal
        Get
            Return ServiceRate
        End Get
        Set(value As Decimal)
            ServiceRate = value
        End Set
    End Property

    Public Property Variationskoeffizient As Decimal
        Get
            Return CoefficientOfVariation
        End Get
        Set(value As Decimal)
            CoefficientOfVariation = value
        End Set
    End Property

    Public Property MTTF As Decimal
        Get
            Return MeanTimeToFailure
        End Get
        Set(value As Decimal)
            MeanTimeToFailure = value
        End Set
    End Property

    Public Property MTTR As Decimal
        Get
            Return MeanTimeToRepair
        End Get
        Set(value As Decimal)
            MeanTimeToRepair = value
        End Set
    End Property

    Public Property CoefficientOfVariation_TR As Decimal
        Get
            Return CoefficientOfVariationOfRepairTime
        End Get
        Set(value As Decimal)
            CoefficientOfVariationOfRepairTime = value
        End Set
    End Property

    Public Property Location As Point
        Get
            Return Position
        End Get
        Set(value As Point)
            Position = value
        End Set
    End Property

    Public Function serializeXML() As String
        Return toXML()
    End Function

End Class
End Namespace
