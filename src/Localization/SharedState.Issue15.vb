Namespace Localization
''' <summary>Texts of the project-scheduling screens (issue 15); their language setting fills them.</summary>
Partial Module SharedState
    Public ActivityHeading As String = "[ActivityHeading]"
    Public BackwardPassCaption As String = "[BackwardPassCaption]"
    Public BothText As String = "[BothText]"
    Public Column1Header As String = "[Column1Header]"
    Public Column2Header As String = "[Column2Header]"
    Public Column3Header As String = "[Column3Header]"
    Public ComputeHeading As String = "[ComputeHeading]"
    Public CornerHeader As String = "[CornerHeader]"
    Public CriticalPathCaption As String = "[CriticalPathCaption]"
    Public CurrentFileTitle As String = "[CurrentFileTitle]"
    Public DiagramCopyText As String = "[DiagramCopyText]"
    Public DiagramPrintText As String = "[DiagramPrintText]"
    Public DiagramSaveText As String = "[DiagramSaveText]"
    Public EarliestText As String = "[EarliestText]"
    Public EarlyFinishLabel As String = "[EarlyFinishLabel]"
    Public EarlyStartLabel As String = "[EarlyStartLabel]"
    Public FirstColumnTitle As String = "[FirstColumnTitle]"
    Public ForwardPassCaption As String = "[ForwardPassCaption]"
    Public GanttText As String = "[GanttText]"
    Public Header0Text As String = "[Header0Text]"
    Public Header1Text As String = "[Header1Text]"
    Public Header2Text As String = "[Header2Text]"
    Public Header3Text As String = "[Header3Text]"
    Public Header4Text As String = "[Header4Text]"
    Public Header5Text As String = "[Header5Text]"
    Public LabelSuffix As String = "[LabelSuffix]"
    Public LagLabel As String = "[LagLabel]"
    Public LateFinishLabel As String = "[LateFinishLabel]"
    Public LateFinishPrompt As String = "[LateFinishPrompt]"
    Public LateStartLabel As String = "[LateStartLabel]"
    Public LatestText As String = "[LatestText]"
    Public NetworkPlanText As String = "[NetworkPlanText]"
    Public NoPredecessorsText As String = "[NoPredecessorsText]"
    Public NoSuccessorsText As String = "[NoSuccessorsText]"
    Public NodeEnlargeText As String = "[NodeEnlargeText]"
    Public NodeShrinkText As String = "[NodeShrinkText]"
    Public PredecessorLabel As String = "[PredecessorLabel]"
    Public ResultTitle1 As String = "[ResultTitle1]"
    Public ResultTitle2 As String = "[ResultTitle2]"
    Public ResultTitle3 As String = "[ResultTitle3]"
    Public ResultTitle4 As String = "[ResultTitle4]"
    Public ResultTitle5 As String = "[ResultTitle5]"
    Public SuccessorLabel As String = "[SuccessorLabel]"
    Public SystemColumn2Header As String = "[SystemColumn2Header]"
    Public SystemValueTitle As String = "[SystemValueTitle]"
    Public TaskCountText As String = "[TaskCountText]"
    Public ToggleCaption As String = "[ToggleCaption]"
    Public TooFewItemsMessage As String = "[TooFewItemsMessage]"
    Public TotalLabel As String = "[TotalLabel]"
    ''' <summary>
    ''' The caption MainForm6's button gets at load. Its next click tests it against StartCaption,
    ''' so it is the start caption under another name.
    ''' </summary>
    Public Property VersionText As String
        Get
            Return StartCaption
        End Get
        Set(value As String)
            StartCaption = value
        End Set
    End Property
    Public XAxisCaption As String = "[XAxisCaption]"
    Public YAxisCaption As String = "[YAxisCaption]"
End Module
End Namespace
