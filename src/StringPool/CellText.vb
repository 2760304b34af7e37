Namespace ResourceKeys
    ''' <summary>
    ''' Named strings of the time-series report, each a placeholder made from its own name.
    ''' </summary>
    Partial Friend NotInheritable Class CellText
        Friend Shared ResultHeader As String = "[ResultHeader]"
        Friend Shared InterceptLabel As String = "[InterceptLabel]"
        Friend Shared SlopeLabel As String = "[SlopeLabel]"
        Friend Shared TotalSquaresLabel As String = "[TotalSquaresLabel]"
        Friend Shared ExplainedSquaresLabel As String = "[ExplainedSquaresLabel]"
        Friend Shared DeterminationLabel As String = "[DeterminationLabel]"
    End Class
End Namespace
