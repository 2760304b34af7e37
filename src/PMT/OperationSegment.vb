Namespace PMT
''' <summary>
''' One part of an operation bar: its share (Weight) of the operation's duration, an optional
''' style of its own, and the rectangle and half gap the layout computes for it.
''' </summary>
Public Class OperationSegment
    Public Property Weight As Double = 1.0
    Public Property Style As GanttProperties.OperationProperties
    Public Property Rectangle As RectangleF
    Public Property HalfGap As Single = Single.NaN

    Public Sub New()
    End Sub

    Public Sub New(ByVal segmentWeight As Double)
        Weight = segmentWeight
    End Sub

    Public Sub New(ByVal segmentWeight As Double, ByVal segmentStyle As GanttProperties.OperationProperties)
        Weight = segmentWeight
        Style = segmentStyle
    End Sub
End Class

''' <summary>
''' What a mouse drag on the chart does: nothing, zoom to the dragged range, or select it.
''' </summary>
Public Enum GanttHitArea
    None = 0
    ZoomArea
    SelectionArea
End Enum
End Namespace
