' Stand-in for the parts of ComponentOne FlexChart (C1.Win.Chart) that belong to a chart:
' styles, titles, legend, data labels, axes, series and the series collection.
' Every value the code sets is kept and can be read back; what changes the picture redraws the
' owning chart.

Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports C1.Win.Chart.Internal

Namespace C1.Win.Chart

    ''' <summary>Image formats of SaveImage. Png, Jpg and Svg as in C1; the others are extras that GDI+ writes.</summary>
    Public Enum ImageFormat
        Png = 0
        Jpg = 1
        Svg = 2
        Jpeg = 3
        Bmp = 4
        Gif = 5
        Tiff = 6
    End Enum

    ''' <summary>Stroke, fill and font of a chart element.</summary>
    Public Class ChartStyle
        Friend Changed As Action

        Private _strokeColor As Color = Color.Empty
        Private _fillColor As Color = Color.Empty
        Private _strokeWidth As Single = Single.NaN
        Private _font As Font
        Private _dash As Single()
        Private _fill As Brush
        Private _stroke As Brush

        Private Sub Touch()
            If Changed IsNot Nothing Then Changed()
        End Sub

        Public Property StrokeColor As Color
            Get
                Return _strokeColor
            End Get
            Set(value As Color)
                _strokeColor = value : Touch()
            End Set
        End Property

        Public Property FillColor As Color
            Get
                Return _fillColor
            End Get
            Set(value As Color)
                _fillColor = value : Touch()
            End Set
        End Property

        ''' <summary>Line width in pixels (1 until set; unset series lines are drawn 2 px wide).</summary>
        Public Property StrokeWidth As Single
            Get
                Return If(Single.IsNaN(_strokeWidth), 1.0F, _strokeWidth)
            End Get
            Set(value As Single)
                _strokeWidth = value : Touch()
            End Set
        End Property

        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                _font = value : Touch()
            End Set
        End Property

        Public Property StrokeDashPattern As Single()
            Get
                Return _dash
            End Get
            Set(value As Single())
                _dash = value : Touch()
            End Set
        End Property

        Public Property Fill As Brush
            Get
                Return _fill
            End Get
            Set(value As Brush)
                _fill = value
                If TypeOf value Is SolidBrush Then _fillColor = DirectCast(value, SolidBrush).Color
                Touch()
            End Set
        End Property

        Public Property Stroke As Brush
            Get
                Return _stroke
            End Get
            Set(value As Brush)
                _stroke = value
                If TypeOf value Is SolidBrush Then _strokeColor = DirectCast(value, SolidBrush).Color
                Touch()
            End Set
        End Property

        Friend Function WidthOr(fallback As Single) As Single
            Return If(Single.IsNaN(_strokeWidth), fallback, _strokeWidth)
        End Function
    End Class

    ''' <summary>Header or footer of a chart.</summary>
    Public Class ChartTitle
        Friend Changed As Action
        Private _content As String

        Public Sub New()
            Style = New ChartStyle()
        End Sub

        Public Property Content As String
            Get
                Return _content
            End Get
            Set(value As String)
                _content = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public ReadOnly Property Style As ChartStyle
        Public Property Border As Boolean
    End Class

    Public Class ChartToolTip
        ''' <summary>Text template ({seriesName}, {x}, {y}, {value}, {pointIndex}); empty = no tooltip.</summary>
        Public Property Content As String
        Public Property Active As Boolean = True
        Public Property ShowDelay As Integer = 500
    End Class

    Public Class ChartOptions
        Public Property ClusterSize As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Public Property InterpolateNulls As Boolean
    End Class

    Public Class Legend
        Friend Changed As Action
        Private _position As C1.Chart.Position = C1.Chart.Position.Right
        Private _title As String

        Public Sub New()
            Style = New ChartStyle()
            GroupHeaderStyle = New ChartStyle()
            TitleStyle = New ChartStyle()
        End Sub

        Public Property Position As C1.Chart.Position
            Get
                Return _position
            End Get
            Set(value As C1.Chart.Position)
                _position = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property Title As String
            Get
                Return _title
            End Get
            Set(value As String)
                _title = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property ItemMaxWidth As Integer
        Public Property Orientation As C1.Chart.Orientation = C1.Chart.Orientation.Auto
        Public Property Reversed As Boolean
        Public Property TextWrapping As C1.Chart.TextWrapping = C1.Chart.TextWrapping.None
        Public Property ScrollBars As C1.Chart.LegendScrollBars = C1.Chart.LegendScrollBars.None
        Public ReadOnly Property Style As ChartStyle
        Public ReadOnly Property GroupHeaderStyle As ChartStyle
        Public ReadOnly Property TitleStyle As ChartStyle
    End Class

    ''' <summary>
    ''' Data label settings. Content is a template: {y}, {x}, {value}, {seriesName}, {pointIndex},
    ''' optionally with a .NET format ({y:0.00}).
    ''' </summary>
    Public Class DataLabelBase
        Friend Changed As Action
        Private _content As String

        Public Sub New()
            Style = New ChartStyle()
        End Sub

        Public Property Content As String
            Get
                Return _content
            End Get
            Set(value As String)
                _content = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property Border As Boolean
        Public Property ConnectingLine As Boolean
        Public Property Offset As Integer
        Public ReadOnly Property Style As ChartStyle

        Private Shared ReadOnly TokenRx As New Regex("\{(\w+)(?::([^}]*))?\}", RegexOptions.Compiled)

        ''' <summary>Fills a content template for one point.</summary>
        Friend Shared Function FormatContent(template As String, seriesName As String, x As Double, y As Double, index As Integer, xLabel As String, xIsDate As Boolean) As String
            If template Is Nothing Then Return Nothing
            Return TokenRx.Replace(template,
                Function(m As Match) As String
                    Dim fmt = If(m.Groups(2).Success, m.Groups(2).Value, Nothing)
                    Select Case m.Groups(1).Value.ToLowerInvariant()
                        Case "y", "value"
                            Return FormatNumber(y, fmt, False)
                        Case "x"
                            If xLabel IsNot Nothing Then Return xLabel
                            Return FormatNumber(x, fmt, xIsDate)
                        Case "seriesname"
                            Return If(seriesName, "")
                        Case "pointindex"
                            Return index.ToString(CultureInfo.CurrentCulture)
                        Case Else
                            Return m.Value
                    End Select
                End Function)
        End Function

        Private Shared Function FormatNumber(v As Double, fmt As String, isDate As Boolean) As String
            If String.IsNullOrEmpty(fmt) Then Return PlotPainter.FormatValue(v, Nothing, isDate)
            Try
                If isDate Then Return DateTime.FromOADate(v).ToString(fmt, CultureInfo.CurrentCulture)
                Return v.ToString(fmt, CultureInfo.CurrentCulture)
            Catch ex As Exception
                Return PlotPainter.FormatValue(v, Nothing, isDate)
            End Try
        End Function
    End Class

    Public Class DataLabel
        Inherits DataLabelBase
        Private _position As C1.Chart.LabelPosition = C1.Chart.LabelPosition.None

        Public Property Position As C1.Chart.LabelPosition
            Get
                Return _position
            End Get
            Set(value As C1.Chart.LabelPosition)
                _position = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property Angle As Integer
        Public Property ContentOptions As C1.Chart.ContentOptions = C1.Chart.ContentOptions.WordWrap
        Public Property MaxAutoLabels As Integer = 100
        Public Property MaxLines As Integer
        Public Property MaxWidth As Integer
        Public Property Overlapping As C1.Chart.LabelOverlapping = C1.Chart.LabelOverlapping.Show
        Public Property OverlappingOptions As C1.Chart.LabelOverlappingOptions = C1.Chart.LabelOverlappingOptions.OverlapDataPoints
    End Class

    ''' <summary>An axis of a FlexChart (AxisX, AxisY, or a series' own axis).</summary>
    Public Class Axis
        Friend Changed As Action
        Private _min As Double = Double.NaN
        Private _max As Double = Double.NaN
        Private _majorUnit As Double = Double.NaN
        Private _title As String
        Private _format As String
        Private _position As C1.Chart.Position = C1.Chart.Position.Auto
        Private _reversed As Boolean
        Private _labelAngle As Double
        Private _dataSource As Object
        Private _binding As String
        Private _labels As Boolean = True
        Private _majorGrid As Boolean
        Private _axisLine As Boolean = True

        ''' <summary>Range found by the last drawing (NaN before the first one).</summary>
        Friend LastActualMin As Double = Double.NaN
        Friend LastActualMax As Double = Double.NaN

        Public Sub New()
            Style = New ChartStyle()
            TitleStyle = New ChartStyle()
            MajorGridStyle = New ChartStyle()
            MinorGridStyle = New ChartStyle()
        End Sub

        Friend Sub New(position As C1.Chart.Position, majorGrid As Boolean, axisLine As Boolean)
            Me.New()
            _position = position
            _majorGrid = majorGrid
            _axisLine = axisLine
        End Sub

        Private Sub Touch()
            If Changed IsNot Nothing Then Changed()
        End Sub

        ''' <summary>Lowest value shown; NaN (the default) means "from the data".</summary>
        Public Property Min As Double
            Get
                Return _min
            End Get
            Set(value As Double)
                _min = value : Touch()
            End Set
        End Property

        ''' <summary>Highest value shown; NaN (the default) means "from the data".</summary>
        Public Property Max As Double
            Get
                Return _max
            End Get
            Set(value As Double)
                _max = value : Touch()
            End Set
        End Property

        ''' <summary>Lowest value of the range last drawn (Min when set, else from the data).</summary>
        Public ReadOnly Property ActualMin As Double
            Get
                Return If(Double.IsNaN(_min), LastActualMin, _min)
            End Get
        End Property

        Public ReadOnly Property ActualMax As Double
            Get
                Return If(Double.IsNaN(_max), LastActualMax, _max)
            End Get
        End Property

        Public Property MajorUnit As Double
            Get
                Return _majorUnit
            End Get
            Set(value As Double)
                _majorUnit = value : Touch()
            End Set
        End Property

        Public Property MinorUnit As Double = Double.NaN

        Public Property Title As String
            Get
                Return _title
            End Get
            Set(value As String)
                _title = value : Touch()
            End Set
        End Property

        ''' <summary>.NET format string of the labels (e.g. "0.00", "n1", "dd.MM").</summary>
        Public Property Format As String
            Get
                Return _format
            End Get
            Set(value As String)
                _format = value : Touch()
            End Set
        End Property

        Public Property Position As C1.Chart.Position
            Get
                Return _position
            End Get
            Set(value As C1.Chart.Position)
                _position = value : Touch()
            End Set
        End Property

        Public Property Reversed As Boolean
            Get
                Return _reversed
            End Get
            Set(value As Boolean)
                _reversed = value : Touch()
            End Set
        End Property

        Public Property LabelAngle As Double
            Get
                Return _labelAngle
            End Get
            Set(value As Double)
                _labelAngle = value : Touch()
            End Set
        End Property

        Public Property Labels As Boolean
            Get
                Return _labels
            End Get
            Set(value As Boolean)
                _labels = value : Touch()
            End Set
        End Property

        Public Property MajorGrid As Boolean
            Get
                Return _majorGrid
            End Get
            Set(value As Boolean)
                _majorGrid = value : Touch()
            End Set
        End Property

        Public Property AxisLine As Boolean
            Get
                Return _axisLine
            End Get
            Set(value As Boolean)
                _axisLine = value : Touch()
            End Set
        End Property

        ''' <summary>Items whose text labels the axis positions 0, 1, 2 … (or value/text pairs with Binding "Value,Text").</summary>
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value : Touch()
            End Set
        End Property

        Public Property Binding As String
            Get
                Return _binding
            End Get
            Set(value As String)
                _binding = value : Touch()
            End Set
        End Property

        Public Property MinorGrid As Boolean
        Public Property MajorTickMarks As C1.Chart.TickMark = C1.Chart.TickMark.Outside
        Public Property MinorTickMarks As C1.Chart.TickMark = C1.Chart.TickMark.None
        Public Property LabelAlignment As C1.Chart.AxisLabelAlignment = C1.Chart.AxisLabelAlignment.Center
        Public Property LabelMin As Boolean
        Public Property LabelMax As Boolean
        Public Property LogBase As Double = Double.NaN
        Public Property Origin As Double = Double.NaN
        Public Property GroupProvider As C1.Chart.IAxisGroupProvider
        Public Property GroupSeparator As C1.Chart.AxisGroupSeparator = C1.Chart.AxisGroupSeparator.None
        Public Property GroupTitleAlignment As C1.Chart.AxisLabelAlignment = C1.Chart.AxisLabelAlignment.Center
        Public Property GroupVisibilityLevel As Integer
        Public Property PlotAreaName As String
        Public Property TimeUnit As C1.Chart.TimeUnits = C1.Chart.TimeUnits.Day
        ''' <summary>The chart the axis belongs to (set by the designer code; kept).</summary>
        Public Property Chart As C1.Chart.IChart
        Public ReadOnly Property Style As ChartStyle
        Public ReadOnly Property TitleStyle As ChartStyle
        Public ReadOnly Property MajorGridStyle As ChartStyle
        Public ReadOnly Property MinorGridStyle As ChartStyle

        ''' <summary>Copies the settings into the drawing core's axis description.</summary>
        Friend Function ToPlotAxis(defaultSide As Side, baseFont As Font) As PlotAxis
            Dim a As New PlotAxis()
            a.Title = _title
            a.Format = _format
            a.Min = _min
            a.Max = _max
            a.MajorUnit = _majorUnit
            a.MajorGrid = _majorGrid
            a.MinorGrid = MinorGrid
            a.AxisLine = _axisLine
            a.Labels = _labels
            a.MajorTicks = MajorTickMarks <> C1.Chart.TickMark.None
            a.Reversed = _reversed
            a.LabelAngle = _labelAngle
            a.TitleFont = If(TitleStyle.Font, Nothing)
            a.TitleColor = TitleStyle.StrokeColor
            a.LabelFont = Style.Font
            a.LabelColor = Style.StrokeColor
            a.LineColor = Style.StrokeColor
            a.LineWidth = Style.WidthOr(1)
            If Not MajorGridStyle.StrokeColor.IsEmpty Then a.GridColor = MajorGridStyle.StrokeColor
            a.GridWidth = MajorGridStyle.WidthOr(1)
            Select Case _position
                Case C1.Chart.Position.None : a.Position = Side.None
                Case C1.Chart.Position.Left : a.Position = Side.Left
                Case C1.Chart.Position.Right : a.Position = Side.Right
                Case C1.Chart.Position.Top : a.Position = Side.Top
                Case C1.Chart.Position.Bottom : a.Position = Side.Bottom
                Case Else : a.Position = defaultSide
            End Select
            If _dataSource IsNot Nothing Then
                Dim names = If(_binding, "").Split(","c)
                If names.Length >= 2 Then
                    Dim items = DataBinder.Items(_dataSource)
                    a.ValueLabels = New List(Of KeyValuePair(Of Double, String))
                    For Each it In items
                        Dim isDate, ok As Boolean
                        Dim v = DataBinder.ToDouble(DataBinder.GetValue(it, names(0)), isDate, ok)
                        If Not Double.IsNaN(v) Then a.ValueLabels.Add(New KeyValuePair(Of Double, String)(v, Convert.ToString(DataBinder.GetValue(it, names(1)), CultureInfo.CurrentCulture)))
                    Next
                Else
                    a.CategoryLabels = DataBinder.Texts(_dataSource, _binding)
                End If
            End If
            Return a
        End Function
    End Class

    ''' <summary>What a series needs from the chart that holds it.</summary>
    Friend Interface ISeriesHost
        ReadOnly Property HostDataSource As Object
        ReadOnly Property HostBindingX As String
        ReadOnly Property HostBinding As String
        ReadOnly Property HostChartType As C1.Chart.ChartType
        Sub HostChanged()
    End Interface

    ''' <summary>
    ''' A FlexChart series. Its points come from SetData/Bind/SetValues/AddRange (x and y arrays)
    ''' or from DataSource (own or the chart's) with Binding (y) and BindingX (x) names.
    ''' </summary>
    Public Class Series
        Inherits C1.Chart.SeriesBase

        Friend Host As ISeriesHost
        Private _x As Double()
        Private _y As Double()
        Private _yMore As Double()()
        Private _explicit As Boolean
        Private _dataSource As Object
        Private _binding As String
        Private _bindingX As String
        Private _chartType As C1.Chart.ChartType?
        Private _dataLabel As DataLabel
        Private _symbolSize As Integer = 8
        Private _axisX As Axis
        Private _axisY As Axis

        Public Sub New()
            Style = New ChartStyle() With {.Changed = AddressOf OnChanged}
            SymbolStyle = New ChartStyle() With {.Changed = AddressOf OnChanged}
        End Sub

        Public Sub New(name As String)
            Me.New()
            Me.Name = name
        End Sub

        Protected Overrides Sub OnChanged()
            If Host IsNot Nothing Then Host.HostChanged()
        End Sub

        ''' <summary>Sets the points: x values and y values (x Nothing: 0, 1, 2 …).</summary>
        Public Sub SetData(x As Double(), y As Double())
            _x = If(x Is Nothing, Nothing, DirectCast(x.Clone(), Double()))
            _y = If(y Is Nothing, New Double() {}, DirectCast(y.Clone(), Double()))
            _yMore = Nothing
            _explicit = True
            OnChanged()
        End Sub

        ''' <summary>Sets the points: x values and one or more sets of y values (the first is plotted).</summary>
        Public Sub SetData(x As Double(), y As Double()())
            If y Is Nothing OrElse y.Length = 0 Then
                SetData(x, New Double() {})
                Return
            End If
            SetData(x, y(0))
            _yMore = y.Skip(1).Select(Function(a) If(a Is Nothing, New Double() {}, DirectCast(a.Clone(), Double()))).ToArray()
        End Sub

        ''' <summary>Sets the points from any lists of numbers.</summary>
        Public Sub SetData(x As IEnumerable, y As IEnumerable)
            SetData(If(x Is Nothing, Nothing, DataBinder.ToDoubles(x)), DataBinder.ToDoubles(y))
        End Sub

        Public Sub Bind(x As Double(), y As Double()())
            SetData(x, y)
        End Sub

        Public Sub Bind(x As Double(), y As Double())
            SetData(x, y)
        End Sub

        Public Sub SetValues(x As Double(), y As Double())
            SetData(x, y)
        End Sub

        ''' <summary>Appends points.</summary>
        Public Sub AddRange(x As Double(), y As Double())
            Dim cur = Resolve()
            Dim n = If(y Is Nothing, 0, y.Length)
            Dim xs = cur.X.ToList()
            Dim ys = cur.Y.ToList()
            For i = 0 To n - 1
                xs.Add(If(x IsNot Nothing AndAlso i < x.Length, x(i), xs.Count))
                ys.Add(y(i))
            Next
            SetData(xs.ToArray(), ys.ToArray())
        End Sub

        ''' <summary>Values of one dimension as plotted: 0 = Y, 1 = X, 2.. = further y sets of SetData.</summary>
        Public Overrides Function GetValues(dimension As Integer) As Double()
            Dim r = Resolve()
            If dimension = 0 Then Return r.Y
            If dimension = 1 Then Return r.X
            If _yMore IsNot Nothing AndAlso dimension - 2 < _yMore.Length Then Return _yMore(dimension - 2)
            Return Nothing
        End Function

        ''' <summary>Number of points.</summary>
        Public ReadOnly Property Length As Integer
            Get
                Return Resolve().Y.Length
            End Get
        End Property

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value : OnChanged()
            End Set
        End Property

        ''' <summary>Name of the y value(s), e.g. "Sales" or "High,Low" (first one plotted).</summary>
        Public Property Binding As String
            Get
                Return _binding
            End Get
            Set(value As String)
                _binding = value : OnChanged()
            End Set
        End Property

        Public Property BindingX As String
            Get
                Return _bindingX
            End Get
            Set(value As String)
                _bindingX = value : OnChanged()
            End Set
        End Property

        ''' <summary>Chart type of this series; the chart's ChartType until set.</summary>
        Public Property ChartType As C1.Chart.ChartType
            Get
                If _chartType.HasValue Then Return _chartType.Value
                If Host IsNot Nothing Then Return Host.HostChartType
                Return C1.Chart.ChartType.Column
            End Get
            Set(value As C1.Chart.ChartType)
                _chartType = value : OnChanged()
            End Set
        End Property

        Public Property DataLabel As DataLabel
            Get
                Return _dataLabel
            End Get
            Set(value As DataLabel)
                _dataLabel = value
                If value IsNot Nothing AndAlso value.Changed Is Nothing Then value.Changed = AddressOf OnChanged
                OnChanged()
            End Set
        End Property

        Public Property SymbolSize As Integer
            Get
                Return _symbolSize
            End Get
            Set(value As Integer)
                _symbolSize = value : OnChanged()
            End Set
        End Property

        ''' <summary>Own x axis of the series (Nothing: the chart's).</summary>
        Public Property AxisX As Axis
            Get
                Return _axisX
            End Get
            Set(value As Axis)
                _axisX = value
                If value IsNot Nothing AndAlso value.Changed Is Nothing Then value.Changed = AddressOf OnChanged
                OnChanged()
            End Set
        End Property

        ''' <summary>Own y axis of the series, drawn beside the plot (Nothing: the chart's).</summary>
        Public Property AxisY As Axis
            Get
                Return _axisY
            End Get
            Set(value As Axis)
                _axisY = value
                If value IsNot Nothing AndAlso value.Changed Is Nothing Then value.Changed = AddressOf OnChanged
                OnChanged()
            End Set
        End Property

        Public ReadOnly Property Style As ChartStyle
        Public ReadOnly Property SymbolStyle As ChartStyle
        Public Property Tooltip As String
        Public Property TooltipText As String
        Public Property LegendGroup As String
        Public Property AltStyle As ChartStyle

        ''' <summary>The points as plotted (explicit arrays first, else the bound data source).</summary>
        Friend Function Resolve() As ResolvedData
            If _explicit Then
                Dim r As New ResolvedData()
                r.Y = If(_y, New Double() {})
                If _x Is Nothing Then
                    r.X = Enumerable.Range(0, r.Y.Length).Select(Function(i) CDbl(i)).ToArray()
                Else
                    r.X = _x
                End If
                Return r
            End If
            Dim src = If(_dataSource, If(Host Is Nothing, Nothing, Host.HostDataSource))
            If src Is Nothing Then Return New ResolvedData()
            Dim bx = If(String.IsNullOrEmpty(_bindingX), If(Host Is Nothing, Nothing, Host.HostBindingX), _bindingX)
            Dim by = If(String.IsNullOrEmpty(_binding), If(Host Is Nothing, Nothing, Host.HostBinding), _binding)
            Return DataBinder.Bind(src, bx, by)
        End Function

        Friend Shared Function KindOf(t As C1.Chart.ChartType) As PlotKind
            Select Case t
                Case C1.Chart.ChartType.Column, C1.Chart.ChartType.Bar, C1.Chart.ChartType.Candlestick, C1.Chart.ChartType.HighLowOpenClose
                    Return PlotKind.Column
                Case C1.Chart.ChartType.Scatter, C1.Chart.ChartType.Bubble : Return PlotKind.Scatter
                Case C1.Chart.ChartType.LineSymbols : Return PlotKind.LineSymbols
                Case C1.Chart.ChartType.Area : Return PlotKind.Area
                Case C1.Chart.ChartType.Spline : Return PlotKind.Spline
                Case C1.Chart.ChartType.SplineSymbols : Return PlotKind.SplineSymbols
                Case C1.Chart.ChartType.SplineArea : Return PlotKind.SplineArea
                Case C1.Chart.ChartType.Step : Return PlotKind.StepLine
                Case C1.Chart.ChartType.StepSymbols : Return PlotKind.StepSymbols
                Case C1.Chart.ChartType.StepArea : Return PlotKind.StepArea
                Case Else : Return PlotKind.Line
            End Select
        End Function
    End Class

    ''' <summary>The series of a chart (FlexChart.Series). Adding or removing redraws the chart.</summary>
    Public Class SeriesCollection
        Inherits Collection(Of Series)

        Private ReadOnly _host As ISeriesHost

        Friend Sub New(host As ISeriesHost)
            _host = host
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Series)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            MyBase.InsertItem(index, item)
            item.Host = _host
            _host.HostChanged()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As Series)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            If Me(index) IsNot item AndAlso Not Contains(Me(index)) Then Me(index).Host = Nothing
            MyBase.SetItem(index, item)
            item.Host = _host
            _host.HostChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim s = Me(index)
            MyBase.RemoveItem(index)
            If Not Contains(s) Then s.Host = Nothing
            _host.HostChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each s In Me
                s.Host = Nothing
            Next
            MyBase.ClearItems()
            _host.HostChanged()
        End Sub

        Public Sub AddRange(items As IEnumerable(Of Series))
            For Each s In items
                Add(s)
            Next
        End Sub
    End Class

    Public Delegate Sub RenderEventHandler(sender As Object, e As RenderEventArgs)

    ''' <summary>Arguments of Rendering/Rendered: the engine to draw on, in chart pixels.</summary>
    Public Class RenderEventArgs
        Inherits EventArgs

        Public Sub New(engine As C1.Chart.IRenderEngine)
            Me.Engine = engine
        End Sub

        Public ReadOnly Property Engine As C1.Chart.IRenderEngine
    End Class

    Public Delegate Sub RenderDataLabelEventHandler(sender As Object, e As RenderDataLabelEventArgs)

    ''' <summary>Raised for each data label before it is drawn; Cancel hides it, Text changes it.</summary>
    Public Class RenderDataLabelEventArgs
        Inherits RenderEventArgs

        Public Sub New(engine As C1.Chart.IRenderEngine, series As Series, index As Integer, x As Double, y As Double, text As String)
            MyBase.New(engine)
            Me.Series = series
            Me.Index = index
            Me.X = x
            Me.Y = y
            Me.Text = text
        End Sub

        Public ReadOnly Property Series As Series
        Public ReadOnly Property Index As Integer
        Public ReadOnly Property X As Double
        Public ReadOnly Property Y As Double
        Public ReadOnly Property Value As Double
            Get
                Return Y
            End Get
        End Property
        Public Property Text As String
        Public Property Cancel As Boolean
    End Class

End Namespace
