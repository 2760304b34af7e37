Namespace Localization
Partial Module SharedState
    ''' <summary>
    ''' Texts the screens of issue 16 read from the shared state. Their hidden texts are not in the
    ''' tree: each holds a placeholder made from its own name, as the string pool's stand-in does, so
    ''' texts that steer a screen (a button caption that names its next step) stay distinct.
    ''' </summary>
    Public Button1Caption As String = "[Button1Caption]"
    Public ColumnCountCaption As String = "[ColumnCountCaption]"
    Public CornerCaption As String = "[CornerCaption]"
    Public DegenerateText As String = "[DegenerateText]"
    Public DemanderCountText As String = "[DemanderCountText]"
    Public DigitsOnlyMessage As String = "[DigitsOnlyMessage]"
    Public Example1Text As String = "[Example1Text]"
    Public Example2Text As String = "[Example2Text]"
    Public Example3Text As String = "[Example3Text]"
    Public ExamplesText As String = "[ExamplesText]"
    Public InitialSolutionText As String = "[InitialSolutionText]"
    Public InputCaption As String = "[InputCaption]"
    Public IterationLimitText As String = "[IterationLimitText]"
    Public NextCaption As String = "[NextCaption]"
    Public NextStepText As String = "[NextStepText]"
    Public NumericOnlyMessage As String = "[NumericOnlyMessage]"
    Public OptimalSolutionText As String = "[OptimalSolutionText]"
    Public OptimizeText As String = "[OptimizeText]"
    Public ResetCaption As String = "[ResetCaption]"
    Public ResultCaption As String = "[ResultCaption]"
    Public RowCountCaption As String = "[RowCountCaption]"
    Public StartCaption As String = "[StartCaption]"
    Public StepText As String = "[StepText]"
    Public TrprobTitle As String = "[TrprobTitle]"
End Module
End Namespace
