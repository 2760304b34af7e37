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
End Module
End Namespace
