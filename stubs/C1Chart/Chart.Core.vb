' Stand-in for the platform-neutral part of ComponentOne FlexChart (namespace C1.Chart):
' the enums, option classes and interfaces that C1.Win.Chart.FlexChart uses.
' Only the members that the modules use (see shared/thirdparty/C1Chart_FlexChart.md) plus a
' few companions of the same real API are declared. Values are kept, nothing is animated.

Imports System.ComponentModel

Namespace C1.Chart

    Public Enum AnimationDirection
        X = 0
        Y = 1
    End Enum

    Public Enum AnimationSettings
        None = 0
        Load = 1
        Update = 2
        Axes = 4
        All = 7
    End Enum

    Public Enum AnimationType
        All = 0
        Points = 1
        Series = 2
    End Enum

    Public Enum AxisGroupSeparator
        None = 0
        Grid = 1
        Horizontal = 2
        Vertical = 3
    End Enum

    ' Numeric values follow the casts in the modules' designer code (CType(0, ...) = Center).
    Public Enum AxisLabelAlignment
        Center = 0
        Left = 1
        Right = 2
        Top = 3
        Bottom = 4
    End Enum

    ''' <summary>Chart types of FlexChart. Column draws vertical bars; Bar is drawn as columns too.</summary>
    Public Enum ChartType
        Column = 0
        Bar = 1
        Scatter = 2
        Line = 3
        LineSymbols = 4
        Area = 5
        Bubble = 6
        Candlestick = 7
        HighLowOpenClose = 8
        Spline = 9
        SplineSymbols = 10
        SplineArea = 11
        [Step] = 12
        StepSymbols = 13
        StepArea = 14
    End Enum

    Public Enum ChartSelectionMode
        None = 0
        Series = 1
        Point = 2
    End Enum

    Public Enum ContentOptions
        None = 0
        WordWrap = 1
        Trim = 2
    End Enum

    Public Enum Easing
        Linear = 0
        Swing = 1
        EaseInQuad = 2
        EaseOutQuad = 3
        EaseInOutQuad = 4
    End Enum

    Public Enum ElementSizeType
        Percentage = 0
        Pixel = 1
    End Enum

    Public Enum LabelOverlapping
        Show = 0
        Hide = 1
    End Enum

    Public Enum LabelOverlappingOptions
        OverlapDataPoints = 0
        OutsidePlotArea = 1
        OutsidePointArea = 2
    End Enum

    Public Enum LabelPosition
        None = 0
        Left = 1
        Top = 2
        Right = 3
        Bottom = 4
        Center = 5
        Auto = 6
    End Enum

    Public Enum LegendScrollBars
        None = 0
        Auto = 1
    End Enum

    Public Enum Orientation
        Auto = 0
        Vertical = 1
        Horizontal = 2
    End Enum

    ' Numeric values follow the casts in the modules' designer code:
    ' AxisX.Position = CType(3, Position) (bottom), AxisY.Position = CType(0, Position) (left).
    Public Enum Position
        Left = 0
        Top = 1
        Right = 2
        Bottom = 3
        None = 4
        Auto = 5
    End Enum

    Public Enum SeriesVisibility
        Visible = 0
        Plot = 1
        Legend = 2
        Hidden = 3
    End Enum

    Public Enum Stacking
        None = 0
        Stacked = 1
        Stacked100pc = 2
    End Enum

    Public Enum TextWrapping
        None = 0
        Wrap = 1
        Truncate = 2
    End Enum

    Public Enum TickMark
        None = 0
        Outside = 1
        Inside = 2
        Cross = 3
    End Enum

    Public Enum TimeUnits
        Day = 0
        Week = 1
        Month = 2
        Quarter = 3
        Year = 4
    End Enum

    ''' <summary>Animation settings: kept, not played.</summary>
    Public Class AnimationOptions
        Public Property Duration As Integer = 400
        Public Property Easing As Easing = Easing.Swing
        Public Property Type As AnimationType = AnimationType.All
    End Class

    Public Class AnimationLoadOptions
        Inherits AnimationOptions
        Public Property Direction As AnimationDirection = AnimationDirection.Y
    End Class

    ''' <summary>A size given in percent or pixels (ChartOptions.ClusterSize).</summary>
    Public Class ElementSize
        Public Property SizeType As ElementSizeType = ElementSizeType.Percentage
        Public Property Value As Double = 70
    End Class

    ''' <summary>Anything that an axis can belong to (FlexChart, and the classic C1Chart too).</summary>
    Public Interface IChart
    End Interface

    ''' <summary>Provider of axis label groups. Kept by Axis.GroupProvider, not evaluated.</summary>
    Public Interface IAxisGroupProvider
        Function GetLevels(range As Object) As Integer
        Function GetRanges(range As Object, level As Integer) As IList
    End Interface

    ''' <summary>
    ''' Drawing surface handed to the Rendering/Rendered handlers (RenderEventArgs.Engine).
    ''' Coordinates are pixels of the chart control (see FlexChart.DataToPoint).
    ''' </summary>
    Public Interface IRenderEngine
        ''' <summary>Fill for the next shapes: a Brush, a Color or an ARGB Integer.</summary>
        Sub SetFill(fill As Object)
        ''' <summary>Outline for the next shapes: a Brush, a Pen, a Color or an ARGB Integer.</summary>
        Sub SetStroke(stroke As Object)
        Sub SetStrokeThickness(thickness As Double)
        Sub SetStrokePattern(pattern As Single())
        Sub SetFont(font As Font)
        Sub SetTextFill(fill As Object)
        Sub DrawRect(x As Double, y As Double, w As Double, h As Double)
        Sub DrawRectangle(x As Double, y As Double, w As Double, h As Double)
        Sub DrawEllipse(cx As Double, cy As Double, rx As Double, ry As Double)
        Sub DrawLine(x1 As Double, y1 As Double, x2 As Double, y2 As Double)
        Sub DrawLines(xs As Double(), ys As Double())
        Sub DrawPolygon(xs As Double(), ys As Double())
        Sub DrawString(s As String, x As Double, y As Double)
        Function MeasureString(s As String) As SizeF
    End Interface

    ''' <summary>Common part of a series: its name, stacking group and visibility.</summary>
    Public MustInherit Class SeriesBase
        Private _name As String
        Private _stackingGroup As Integer = -1
        Private _visibility As SeriesVisibility = SeriesVisibility.Visible

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
                OnChanged()
            End Set
        End Property

        ''' <summary>Series with the same group are stacked together (-1: all in one group).</summary>
        Public Property StackingGroup As Integer
            Get
                Return _stackingGroup
            End Get
            Set(value As Integer)
                _stackingGroup = value
                OnChanged()
            End Set
        End Property

        Public Property Visibility As SeriesVisibility
            Get
                Return _visibility
            End Get
            Set(value As SeriesVisibility)
                _visibility = value
                OnChanged()
            End Set
        End Property

        ''' <summary>Values of one dimension: 0 = Y, 1 = X (as in C1's SeriesBase.GetValues).</summary>
        Public MustOverride Function GetValues(dimension As Integer) As Double()

        Protected MustOverride Sub OnChanged()

        Public Overrides Function ToString() As String
            Return If(_name, MyBase.ToString())
        End Function
    End Class

End Namespace

Namespace C1.Chart.Annotation

    Public Enum AnnotationAttachment
        Absolute = 0
        Relative = 1
        DataCoordinate = 2
        DataIndex = 3
    End Enum

    Public Enum AnnotationPosition
        Center = 0
        Top = 1
        Bottom = 2
        Left = 4
        Right = 8
    End Enum

End Namespace
