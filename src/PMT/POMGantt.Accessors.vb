Imports System.Drawing.Drawing2D
Imports Scheduling

Namespace PMT
Partial Public Class POMGantt

#Region "Property accessors of the Gantt's own types"

    ' GanttProperties and its parts
    Friend Shared Function GetChartProperties(target As GanttProperties) As GanttProperties.ChartProperties
        Return target.ChartStore
    End Function
    Friend Shared Function GetGanttOperationProperties(target As GanttProperties) As GanttProperties.OperationProperties
        Return target.OperationStore
    End Function
    Friend Shared Function GetGanttResourceProperties(target As GanttProperties) As GanttProperties.ResourceProperties
        Return target.m_Resource
    End Function
    Friend Shared Function GetGanttTimeSpanProperties(target As GanttProperties) As GanttProperties.TimeSpanProperties
        Return target.TimeSpanStore
    End Function
    Friend Shared Function GetChartCaptionType(target As GanttProperties.ChartProperties) As GanttProperties.CaptionTypes
        Return target.CaptionTypeStore
    End Function
    Friend Shared Function GetChartFixedArea(target As GanttProperties.ChartProperties) As GanttProperties.FixedAreaProperties
        Return target.FixedArea
    End Function
    Friend Shared Function GetChartMajorTickStep(target As GanttProperties.ChartProperties) As GanttProperties.TickStep
        Return target.MajorTickStepStore
    End Function
    Friend Shared Function GetChartMinorTickStep(target As GanttProperties.ChartProperties) As GanttProperties.TickStep
        Return target.MinorTickStepStore
    End Function
    Friend Shared Function GetChartResourceHighlighting(target As GanttProperties.ChartProperties) As GanttProperties.ResourceHighlightingProperties
        Return target.ResourceHighlighting
    End Function
    Friend Shared Function GetChartTickLabelVerticalSpacing(target As GanttProperties.ChartProperties) As Single
        Return target.TickLabelVerticalSpacingStore
    End Function
    Friend Shared Function GetHorizontalScrollBarMode(target As GanttProperties.ChartProperties) As GanttProperties.ScrollBarMode
        Return target.HScrollBarModeStore
    End Function
    Friend Shared Function GetVerticalScrollBarMode(target As GanttProperties.ChartProperties) As GanttProperties.ScrollBarMode
        Return target.m_VScrollBarMode
    End Function
    Friend Shared Function GetFixedAreaBackgroundBrush(target As GanttProperties.FixedAreaProperties) As Brush
        Return target.BackgroundBrush
    End Function
    Friend Shared Function GetFixedAreaShadowStartColor(target As GanttProperties.FixedAreaProperties) As Color
        Return target.ShadowStartColor
    End Function
    Friend Shared Function GetFixedAreaShadowEndColor(target As GanttProperties.FixedAreaProperties) As Color
        Return target.ShadowEndColor
    End Function
    Friend Shared Function GetFixedAreaShadowLength(target As GanttProperties.FixedAreaProperties) As Single
        Return target.ShadowLength
    End Function
    Friend Shared Function GetResourceHighlightBackgroundBrush(target As GanttProperties.ResourceHighlightingProperties) As Brush
        Return target.BackgroundBrush
    End Function
    Friend Shared Function GetTickStepTime(target As GanttProperties.TickStep) As Single
        Return target.Time
    End Function
    Friend Shared Function GetTickStepCapacity(target As GanttProperties.TickStep) As Single
        Return target.Capacity
    End Function
    Friend Shared Function GetTickStepDateFormat(target As GanttProperties.TickStep) As String
        Return target.DateFormatText
    End Function
    Friend Shared Function GetTickStepGridPen(target As GanttProperties.TickStep) As Pen
        Return target.GridPen
    End Function
    Friend Shared Function GetTickStepLabelFont(target As GanttProperties.TickStep) As Font
        Return target.LabelFont
    End Function
    Friend Shared Function GetTickStepLabelFormat(target As GanttProperties.TickStep) As StringFormat
        Return target.LabelFormat
    End Function
    Friend Shared Function GetTickStepLabelShift(target As GanttProperties.TickStep) As Single
        Return target.LabelShift
    End Function
    Friend Shared Function GetResourceLabelFont(target As GanttProperties.ResourceProperties) As Font
        Return target.LabelFont
    End Function
    Friend Shared Function GetResourceLabelFormat(target As GanttProperties.ResourceProperties) As StringFormat
        Return target.LabelFormat
    End Function
    Friend Shared Function GetResourceLoadLabelFont(target As GanttProperties.ResourceProperties) As Font
        Return target.LoadLabelFont
    End Function
    Friend Shared Function GetResourceLoadLabelFormat(target As GanttProperties.ResourceProperties) As StringFormat
        Return target.LoadLabelFormat
    End Function
    Friend Shared Function GetResourceMajorTickStep(target As GanttProperties.ResourceProperties) As Single
        Return target.MajorTickStep
    End Function
    Friend Shared Function GetOperationRoundRectRadius(target As GanttProperties.OperationProperties) As Single
        Return target.RoundRectRadius
    End Function
    Friend Shared Function GetOperationSeparatorPen(target As GanttProperties.OperationProperties) As Pen
        Return target.SeparatorPen
    End Function
    Friend Shared Function GetOperationBorderPen(target As GanttProperties.OperationProperties) As Pen
        Return target.BorderPen
    End Function
    Friend Shared Function GetOperationFillColors(target As GanttProperties.OperationProperties) As Color()
        Return target.FillColors
    End Function
    Friend Shared Function GetOperationFillMode(target As GanttProperties.OperationProperties) As LinearGradientMode
        Return target.FillMode
    End Function
    Friend Shared Function GetOperationShadowFill(target As GanttProperties.OperationProperties) As ColorBlend
        Return target.ShadowFill
    End Function
    Friend Shared Function GetOperationTimeSpanFill(target As GanttProperties.OperationProperties) As ColorBlend
        Return target.TimeSpanFill
    End Function
    Friend Shared Function GetOperationHeight(target As GanttProperties.OperationProperties) As Single
        Return target.HeightStore
    End Function
    Friend Shared Function GetTimeSpanFillBlend(target As GanttProperties.TimeSpanProperties) As ColorBlend
        Return target.FillBlend
    End Function

    ' CanvasInfo
    Friend Shared Function GetTickSpacingX(target As CanvasInfo) As Single
        Return target.TickSpacingX
    End Function
    Friend Shared Function GetMinorTickLabelHeight(target As CanvasInfo) As Single
        Return target.MinorTickLabelHeight
    End Function
    Friend Shared Function GetMajorTickLabelHeight(target As CanvasInfo) As Single
        Return target.MajorTickLabelHeight
    End Function
    Friend Shared Function GetLabelWidthY(target As CanvasInfo) As Single
        Return target.LabelWidthY
    End Function
    Friend Shared Function GetResourceScaleWidth(target As CanvasInfo) As Single
        Return target.ResourceScaleWidth
    End Function
    ' Height taken by rows of fixed (absolute) height, and the sum of the relative row heights.
    Friend Shared Function GetTotalResourceHeight(target As CanvasInfo) As Single
        Return CSng(target.GetTotalResourceHeight)
    End Function
    Friend Shared Function GetTotalRowHeight(target As CanvasInfo) As Double
        Return CDbl(target.GetTotalRowHeight)
    End Function

    ' Resource
    Friend Shared Function GetResourceRectangle(target As Resource) As RectangleF
        Return target.Rectangle
    End Function
    Friend Shared Sub SetResourceRectangle(target As Resource, value As RectangleF)
        target.Rectangle = value
    End Sub
    Friend Shared Function GetResourceInnerRectangle(target As Resource) As Rectangle
        Return target.InnerRectangle
    End Function
    Friend Shared Sub SetResourceInnerRectangle(target As Resource, value As Rectangle)
        target.InnerRectangle = value
    End Sub
    Friend Shared Function IsResourceVisible(target As Resource) As Boolean
        Return target.Visible
    End Function
    Friend Shared Function IsResourceSelected(target As Resource) As Boolean
        Return target.Selected
    End Function
    Friend Shared Function GetResourceStyle(target As Resource) As GanttProperties.ResourceProperties
        Return target.Style
    End Function
    Friend Shared Function GetResourceCaption(target As Resource) As String
        Return target.Caption
    End Function
    Friend Shared Function GetResourceViewType(target As Resource) As Resource.ViewTypes
        Return target.ViewType
    End Function
    Friend Shared Function GetResourceOperations(target As Resource) As Operation()
        Return target.Operations
    End Function
    Friend Shared Function GetResourceTimeSpanCount(target As Resource) As Integer
        Return target.TimeSpanCount
    End Function
    Friend Shared Function GetResourceTimeSpan(target As Resource, index As Integer) As TimeSpan
        Return target.TimeSpan(index)
    End Function
    Friend Shared Function GetResourceLineCount(target As List(Of ResourceLineData)) As Integer
        Return target.Count
    End Function
    Friend Shared Function GetResourceLineData(target As ResourceLineData) As Point()
        Return target.GetPixelPoints()
    End Function
    Friend Shared Function GetResourceLineStyle(target As ResourceLineData) As Pen
        Return target.LineStyle
    End Function
    Friend Shared Sub ComputeLinePixelPoints(line As ResourceLineData, slicerStart As Double, slicerEnd As Double, chartMinimum As Double, chartMaximum As Double, info As CanvasInfo, chartBottom As Double, chartTop As Double, maxExtreme As Double)
        line.ComputePixelPoints(slicerStart, slicerEnd, chartMinimum, chartMaximum, info, chartBottom, chartTop, maxExtreme)
    End Sub

    ' Operation, Job, TimeSpan, OperationSegment
    Friend Shared Function GetOperationRectangle(target As Operation) As RectangleF
        Return target.Rectangle
    End Function
    Friend Shared Sub SetOperationRectangle(target As Operation, value As RectangleF)
        target.Rectangle = value
    End Sub
    Friend Shared Function GetOperationStartDate(target As Operation) As Double
        Return target.StartDate
    End Function
    Friend Shared Function GetOperationEndDate(target As Operation) As Double
        Return target.EndDate
    End Function
    Friend Shared Function GetOperationStyle(target As Operation) As GanttProperties.OperationProperties
        Return target.Style
    End Function
    Friend Shared Function GetOperationBackgroundStyle(target As Operation) As GanttProperties.OperationProperties
        Return target.BackgroundStyle
    End Function
    Friend Shared Sub SetOperationBackgroundStyle(target As Operation, value As GanttProperties.OperationProperties)
        target.BackgroundStyle = value
    End Sub
    Friend Shared Function GetOperationTypeId(target As Operation) As Integer
        Return target.TypeId
    End Function
    Friend Shared Function GetOperationJob(target As Operation) As String
        Return target.Job
    End Function
    Friend Shared Function GetOperationCaption(target As Operation) As String
        Return target.Caption
    End Function
    Friend Shared Function GetOperationNonProductiveSpanCount(target As Operation) As Integer
        Return target.NonProductiveSpanCount
    End Function
    Friend Shared Function GetOperationSpan(target As Operation, index As Integer) As TimeSpan
        Return target.NonProductiveSpan(index)
    End Function
    Friend Shared Function IsOperationVisible(target As Operation) As Boolean
        Return target.Visible
    End Function
    Friend Shared Sub SetOperationVisible(target As Operation, value As Boolean)
        target.Visible = value
    End Sub
    Friend Shared Function GetOperationSegmentCount(target As List(Of OperationSegment)) As Integer
        Return target.Count
    End Function
    Friend Shared Function GetJobOperationStyle(target As Job) As GanttProperties.OperationProperties
        Return target.OperationStyle
    End Function
    Friend Shared Function GetJobOperationTypeId(target As Job) As Integer
        Return target.OperationTypeId
    End Function
    Friend Shared Function GetTimeSpanStartPeriod(target As TimeSpan) As Double
        Return target.StartPeriod
    End Function
    Friend Shared Function GetTimeSpanEndPeriod(target As TimeSpan) As Double
        Return target.EndPeriod
    End Function
    Friend Shared Function GetTimeSpanStyle(target As TimeSpan) As GanttProperties.TimeSpanProperties
        Return target.Style
    End Function
    Friend Shared Function GetSegmentWeight(target As OperationSegment) As Double
        Return target.Weight
    End Function
    Friend Shared Function GetSegmentStyle(target As OperationSegment) As GanttProperties.OperationProperties
        Return target.Style
    End Function
    Friend Shared Sub SetSegmentStyle(target As OperationSegment, value As GanttProperties.OperationProperties)
        target.Style = value
    End Sub
    Friend Shared Function GetSegmentRectangle(target As OperationSegment) As RectangleF
        Return target.Rectangle
    End Function
    Friend Shared Sub SetSegmentRectangle(target As OperationSegment, value As RectangleF)
        target.Rectangle = value
    End Sub
    Friend Shared Function GetSegmentHalfGap(target As OperationSegment) As Single
        Return target.HalfGap
    End Function
    Friend Shared Sub SetSegmentHalfGap(target As OperationSegment, value As Single)
        target.HalfGap = value
    End Sub

    ' ViewportState, used as a (start, end, count) range by MergeOverlappingRanges
    Friend Shared Function GetRangeStart(target As ViewportState) As Double
        Return target.GetStartPeriod()
    End Function
    Friend Shared Sub SetRangeStart(target As ViewportState, value As Double)
        target.SetStartPeriod(value)
    End Sub
    Friend Shared Function GetRangeEnd(target As ViewportState) As Double
        Return target.GetEndPeriod()
    End Function
    Friend Shared Sub SetRangeEnd(target As ViewportState, value As Double)
        target.SetEndPeriod(value)
    End Sub
    Friend Shared Function GetRangeCount(target As ViewportState) As Integer
        Return target.Count
    End Function
    Friend Shared Sub SetRangeCount(target As ViewportState, value As Integer)
        target.Count = value
    End Sub

#End Region

#Region "Small operations"

    Friend Shared Function GetArrayValue(target As Single(,), index1 As Integer, index2 As Integer) As Single
        Return target(index1, index2)
    End Function
    Friend Shared Function GetArrayUpperBound(target As Array, dimension As Integer) As Integer
        Return target.GetUpperBound(dimension)
    End Function
    Friend Shared Sub RemoveListItemAt(target As System.Collections.IList, index As Integer)
        target.RemoveAt(index)
    End Sub
    Friend Shared Function GetAbsoluteDouble(value As Double) As Double
        Return Math.Abs(value)
    End Function
    Friend Shared Function GetLargerSingle(a As Single, b As Single) As Single
        Return Math.Max(a, b)
    End Function
    Friend Shared Function GetSmallerDouble(a As Double, b As Double) As Double
        Return Math.Min(a, b)
    End Function
    Friend Shared Function ConvertToSingle(value As Object) As Single
        Return CSng(value)
    End Function
    Friend Shared Function ConvertToString3(value As Object) As Object
        Return CStr(value)
    End Function
    Friend Shared Function MultiplyValues(a As Object, b As Object) As Object
        Return a * b
    End Function
    Friend Shared Function SelectByCondition(condition As Boolean, whenTrue As Object, whenFalse As Object) As Object
        Return If(condition, whenTrue, whenFalse)
    End Function
    Friend Shared Function LateGetMember(ByVal instance As Object, ByVal type As Type, ByVal memberName As Object, ByVal arguments As Object, ByVal argumentNames As Object, ByVal typeArguments As Object, ByVal copyBack As Object) As Object
        Return Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(instance, type, CStr(memberName), CType(arguments, Object()), CType(argumentNames, String()), CType(typeArguments, Type()), CType(copyBack, Boolean()))
    End Function
    Friend Shared Function GetClientBounds(target As Control) As Rectangle
        Return target.ClientRectangle
    End Function
    Friend Shared Sub InvalidateRegion(target As Control, region As Rectangle)
        target.Invalidate(region)
    End Sub
    Friend Shared Function GetPenWidth(target As Pen) As Single
        Return target.Width
    End Function
    Friend Shared Function GetGrayPen() As Pen
        Return Pens.Gray
    End Function
    Friend Shared Sub SetLinearGradientInterpolation(target As LinearGradientBrush, value As ColorBlend)
        target.InterpolationColors = value
    End Sub
    Friend Shared Sub FillRectangleFWithBrush(g As Graphics, brush As Brush, rect As RectangleF)
        g.FillRectangle(brush, rect)
    End Sub
    Friend Shared Sub FillGraphicsRectangle(g As Graphics, brush As Brush, x As Single, y As Single, width As Single, height As Single)
        g.FillRectangle(brush, x, y, width, height)
    End Sub
    Friend Shared Sub DrawGraphicsRectangle(g As Graphics, pen As Pen, x As Single, y As Single, width As Single, height As Single)
        g.DrawRectangle(pen, x, y, width, height)
    End Sub
    Friend Shared Sub DrawGraphicsLine(g As Graphics, pen As Pen, p1 As Point, p2 As Point)
        g.DrawLine(pen, p1, p2)
    End Sub
    Friend Shared Sub DrawLineSegment(g As Graphics, pen As Pen, x1 As Single, y1 As Single, x2 As Single, y2 As Single)
        g.DrawLine(pen, x1, y1, x2, y2)
    End Sub
    Friend Shared Sub DrawGraphicsPath(g As Graphics, pen As Pen, path As GraphicsPath)
        g.DrawPath(pen, path)
    End Sub
    Friend Shared Sub AddPathLine(path As GraphicsPath, x1 As Single, y1 As Single, x2 As Single, y2 As Single)
        path.AddLine(x1, y1, x2, y2)
    End Sub
    Friend Shared Sub ClosePathFigure(path As GraphicsPath)
        path.CloseFigure()
    End Sub
    Friend Shared Sub DrawTextString(g As Graphics, text As String, font As Font, brush As Brush, x As Single, y As Single, format As StringFormat)
        g.DrawString(text, font, brush, x, y, format)
    End Sub

#End Region

#Region "Add methods under the names the scheduling screens call them"

    ''' <summary>Creates a resource (NEHnonPertub: AddResource).</summary>
    Public Function AddResource(ByVal resourceKey As String, ByVal resourceCaption As String) As Resource
        Return CreateResource(resourceKey, resourceCaption)
    End Function

    ''' <summary>Creates an operation type (NEHnonPertub: AddOperationType).</summary>
    Public Function AddOperationType() As GanttProperties.OperationType
        Return CreateType()
    End Function

    ''' <summary>Creates an operation (NEHnonPertub: AddOperation).</summary>
    Public Function AddOperation(operationKey As String, resourceKey As String, jobKey As String, operationName As String, operationStartDate As Double, operationEndDate As Double, typeId As Integer) As Operation
        Return CreateOperation(operationKey, resourceKey, jobKey, operationName, operationStartDate, operationEndDate, typeId)
    End Function

#End Region

End Class
End Namespace
