Namespace AppResources
    ''' <summary>
    ''' The demand during lead time worked out last (DDLTFALT): the lead times and their
    ''' probabilities, the demand values and probabilities, and the points of the distribution.
    ''' </summary>
    Partial Friend Module FontDefaults
        Public InputCount As Integer
        Public InputNodes(11) As Integer
        Public InputWeights(11) As Single
        Public ResultCount As Integer
        Public ResultNodes(1000) As Integer
        Public ResultValues(1000) As Single
        Public PointCount As Integer
        Public PointPositions As Object = New Integer(1000) {}
        Public PointValues As Object = New Single(1000) {}
    End Module
End Namespace
