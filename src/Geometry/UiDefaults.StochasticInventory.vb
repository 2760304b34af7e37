Namespace Geometry
Partial Module UiDefaults
    ''' <summary>
    ''' The caption of the module form shown last (set in its Load).
    ''' </summary>
    Public CurrentTitle As String = ""
    Public CurrentFormKey As String = ""
    ''' <summary>
    ''' Width and height in pixels of a chart picture saved or copied (FlexChart.SaveImage).
    ''' </summary>
    Public DefaultDpi As Integer = 1200
    Public DefaultDpiY As Integer = 800
    ''' <summary>
    ''' The last (s,q) policy worked out (StockPolicyForm), for the forms that take it up.
    ''' </summary>
    Public OrderQuantity As Single
    Public ReorderPoint As Single
    Public LeadTime As Single
    Public Demand As Single
    Public DemandDeviation As Single
    ''' <summary>
    ''' Figures a form starts with when they are above zero (demand, lead time, its deviation,
    ''' order quantity).
    ''' </summary>
    Public EvaluationRightDefault As Single
    Public EvaluationLeftDefault As Single
    Public ServiceRightDefault As Single
    Public OrderQuantityDefault As Single
    ''' <summary>
    ''' The last (t,S) policy worked out (tspol); the form starts with them when they are above
    ''' zero.
    ''' </summary>
    Public EvRValue As Single
    Public SvRValue As Single
    Public LeadtimeEvValue As Single
    Public LevelValue As Single
    Public SavedCycle As Integer
    Public OrderUpToLevel As Single
    Public CurrentFormCode As String = ""
    Public ime_tabl As String = ""
    Public ActiveFormKey As String = ""
    Public ReportCaption As String = ""
    ''' <summary>
    ''' Separators of a report line that a grid's AddItem splits into cells (sspol).
    ''' </summary>
    Public ColumnSeparator As String = vbTab
    Public ValueSeparator As String = vbTab
End Module
End Namespace
