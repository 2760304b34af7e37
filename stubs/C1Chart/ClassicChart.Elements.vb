' Stand-in for the object model of the classic ComponentOne chart (C1.Win.C1Chart):
' chart groups with their data (series of X/Y values), the chart area with its axes, titles,
' legend and styles. Values are kept as set; what changes the picture redraws the chart.
' Types whose names the modules never write (ChartGroupsCollection, ChartGroup, ChartData,
' ChartDataArray, LineStyle, SymbolStyle, FillStyle, Legend, AxisGrid, AxisScrollBar,
' ValueLabelsCollection, ValueLabel) carry the names of the real library where known.

Imports System.Collections.ObjectModel
Imports System.Globalization

Namespace C1.Win.C1Chart

    ' ------------------------------------------------------------------ enums

    Public Enum AnnotationMethodEnum
        Values = 0
        ValueLabels = 1
        Mixed = 2
        DateTimeFormat = 3
    End Enum

    Public Enum BorderStyleEnum
        None = 0
        Empty = 1
        Solid = 2
        Dashed = 3
        Dotted = 4
        DashDot = 5
        DashDotDot = 6
        [Double] = 7
        Raised = 8
        Inset = 9
        RaisedBevel = 10
        InsetBevel = 11
        Opaque = 12
        Flat = 13
    End Enum

    Public Enum Chart2DTypeEnum
        XYPlot = 0
        Pie = 1
        Bar = 2
        Area = 3
        Polar = 4
        Radar = 5
        Bubble = 6
        HiLo = 7
        HiLoOpenClose = 8
        Candle = 9
        Gantt = 10
        [Step] = 11
        Histogram = 12
    End Enum

    ' CType(1, CompassEnum) is the modules' legend position: East.
    Public Enum CompassEnum
        North = 0
        East = 1
        South = 2
        West = 3
    End Enum

    Public Enum FillTypeEnum
        Solid = 0
        Gradient = 1
        Hatch = 2
        Texture = 3
    End Enum

    Public Enum FormatEnum
        NumericGeneral = 0
        NumericManual = 1
        NumericCurrency = 2
        NumericPercentage = 3
        NumericScientific = 4
        DateGeneral = 5
        DateShort = 6
        DateLong = 7
        DateManual = 8
    End Enum

    Public Enum GradientStyleEnum
        None = 0
        Horizontal = 1
        Vertical = 2
        DiagonalLeft = 3
        DiagonalRight = 4
        ForwardDiagonal = 5
        BackwardDiagonal = 6
        Radial = 7
    End Enum

    Public Enum PrintScaleEnum
        None = 0
        Actual = 1
        Fit = 2
        MaxFit = 3
        ScaleToFit = 4
        StretchToFit = 5
        ScaleToHeight = 6
        ScaleToWidth = 7
        Left = 8
        Top = 9
    End Enum

    Public Enum ScrollBarAppearanceEnum
        Normal = 0
        Flat = 1
        XP = 2
    End Enum

    Public Enum SymbolShapeEnum
        None = 0
        Dot = 1
        Box = 2
        Tri = 3
        Diamond = 4
        Star = 5
        VerticalLine = 6
        HorizontalLine = 7
        Cross = 8
        Circle = 9
        Square = 10
        InvertedTri = 11
    End Enum

    Public Enum TickMarksEnum
        None = 0
        Cross = 1
        Inside = 2
        Outside = 3
    End Enum

    Public Enum ValueLabelAppearanceEnum
        Standard = 0
        TriangleMarker = 1
        ArrowMarker = 2
        SquareMarker = 3
    End Enum

    ' ------------------------------------------------------------------ styles

    Public Class Rounding
        Friend Changed As Action
        Private _all As Integer

        Public Property All As Integer
            Get
                Return _all
            End Get
            Set(value As Integer)
                _all = value
                LeftTop = value : RightTop = value : LeftBottom = value : RightBottom = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property LeftTop As Integer
        Public Property RightTop As Integer
        Public Property LeftBottom As Integer
        Public Property RightBottom As Integer
    End Class

    Public Class Border
        Friend Changed As Action
        Private _style As BorderStyleEnum = BorderStyleEnum.None
        Private _color As Color = Color.Black
        Private _thickness As Integer = 1

        Public Sub New()
            Rounding = New Rounding()
        End Sub

        Private Sub Touch()
            If Changed IsNot Nothing Then Changed()
        End Sub

        Public Property BorderStyle As BorderStyleEnum
            Get
                Return _style
            End Get
            Set(value As BorderStyleEnum)
                _style = value : Touch()
            End Set
        End Property

        Public Property Color As Color
            Get
                Return _color
            End Get
            Set(value As Color)
                _color = value : Touch()
            End Set
        End Property

        Public Property Thickness As Integer
            Get
                Return _thickness
            End Get
            Set(value As Integer)
                _thickness = value : Touch()
            End Set
        End Property

        Public ReadOnly Property Rounding As Rounding

        Friend ReadOnly Property IsVisible As Boolean
            Get
                Return _style <> BorderStyleEnum.None AndAlso _style <> BorderStyleEnum.Empty AndAlso _thickness > 0
            End Get
        End Property
    End Class

    ''' <summary>Look of a title, the legend, an area or the chart.</summary>
    Public Class Style
        Friend Changed As Action
        Private _font As Font
        Private _backColor As Color = Color.Empty
        Private _backColor2 As Color = Color.Empty
        Private _foreColor As Color = Color.Empty

        Public Sub New()
            Border = New Border()
        End Sub

        Private Sub Touch()
            If Changed IsNot Nothing Then Changed()
        End Sub

        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                _font = value : Touch()
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value : Touch()
            End Set
        End Property

        Public Property BackColor2 As Color
            Get
                Return _backColor2
            End Get
            Set(value As Color)
                _backColor2 = value : Touch()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value : Touch()
            End Set
        End Property

        Public Property GradientStyle As GradientStyleEnum = GradientStyleEnum.None
        Public Property HorizontalAlignment As StringAlignment = StringAlignment.Center
        Public ReadOnly Property Border As Border

        Friend Sub Wire(a As Action)
            Changed = a
            Border.Changed = a
            Border.Rounding.Changed = a
        End Sub
    End Class

    ''' <summary>Header or footer.</summary>
    Public Class Title
        Friend Changed As Action
        Private _visible As Boolean = True
        Private _text As String = ""

        Public Sub New()
            Style = New Style()
        End Sub

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property Compass As CompassEnum = CompassEnum.North
        Public ReadOnly Property Style As Style

        Friend Sub Wire(a As Action)
            Changed = a
            Style.Wire(a)
        End Sub
    End Class

    ''' <summary>Legend of the classic chart (hidden until Visible). Also keeps FlexChart-style settings.</summary>
    Public Class Legend
        Friend Changed As Action
        Private _visible As Boolean
        Private _compass As CompassEnum = CompassEnum.East

        Public Sub New()
            Style = New Style()
        End Sub

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property Compass As CompassEnum
            Get
                Return _compass
            End Get
            Set(value As CompassEnum)
                _compass = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property Text As String
        Public ReadOnly Property Style As Style
        Public Property ItemMaxWidth As Integer
        Public Property Orientation As C1.Chart.Orientation = C1.Chart.Orientation.Auto
        Public Property Position As C1.Chart.Position = C1.Chart.Position.Right
        Public Property Reversed As Boolean
        Public Property ScrollBars As C1.Chart.LegendScrollBars = C1.Chart.LegendScrollBars.None
        Public Property TextWrapping As C1.Chart.TextWrapping = C1.Chart.TextWrapping.None
        Public Property Title As String

        Friend Sub Wire(a As Action)
            Changed = a
            Style.Wire(a)
        End Sub
    End Class

    Public Class PlotArea
        Friend Changed As Action
        Private _backColor As Color = Color.Empty
        Private _backColor2 As Color = Color.Empty

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property BackColor2 As Color
            Get
                Return _backColor2
            End Get
            Set(value As Color)
                _backColor2 = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property GradientStyle As GradientStyleEnum = GradientStyleEnum.None
        Public Property Boxed As Boolean
    End Class

    ' ------------------------------------------------------------------ axes

    Public Class AxisGrid
        Public Property Visible As Boolean
        Public Property Color As Color = Color.LightGray
        Public Property Thickness As Integer = 1
    End Class

    ''' <summary>Scrollbar of an axis: shows Scale x (Max - Min) of the range starting at Value.</summary>
    Public Class AxisScrollBar
        Friend Changed As Action
        Private _visible As Boolean
        Private _value As Double
        Private _scale As Double = 1

        Private Sub Touch()
            If Changed IsNot Nothing Then Changed()
        End Sub

        Public Property Min As Double
        Public Property Max As Double

        Public Property Scale As Double
            Get
                Return _scale
            End Get
            Set(value As Double)
                _scale = value : Touch()
            End Set
        End Property

        Public Property Value As Double
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value : Touch()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value : Touch()
            End Set
        End Property

        Public Property Appearance As ScrollBarAppearanceEnum = ScrollBarAppearanceEnum.Normal
        Public Property Buttons As Boolean = True
    End Class

    ''' <summary>A text shown on an axis at a value (when AnnoMethod is ValueLabels).</summary>
    Public Class ValueLabel
        Friend Changed As Action
        Private _text As String
        Private _value As Double

        Public Property NumericValue As Double
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property DateTimeValue As DateTime
            Get
                Return DateTime.FromOADate(_value)
            End Get
            Set(value As DateTime)
                NumericValue = value.ToOADate()
            End Set
        End Property

        Public Property Appearance As ValueLabelAppearanceEnum = ValueLabelAppearanceEnum.Standard
        Public Property Moveable As Boolean
        Public Property GridLine As Boolean
        Public Property MarkerSize As Integer = 10
        Public Property Color As Color = Color.Black
        Public Property Visible As Boolean = True
    End Class

    Public Class ValueLabelsCollection
        Inherits Collection(Of ValueLabel)
        Friend Changed As Action

        Public Overloads Function Add(value As Double, text As String) As ValueLabel
            Dim v As New ValueLabel() With {.NumericValue = value, .Text = text}
            Add(v)
            Return v
        End Function

        Public Overloads Function Add(value As DateTime, text As String) As ValueLabel
            Return Add(value.ToOADate(), text)
        End Function

        Public Function AddNewLabel() As ValueLabel
            Dim v As New ValueLabel()
            Add(v)
            Return v
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As ValueLabel)
            MyBase.InsertItem(index, item)
            If item IsNot Nothing Then item.Changed = Changed
            If Changed IsNot Nothing Then Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            If Changed IsNot Nothing Then Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If Changed IsNot Nothing Then Changed()
        End Sub
    End Class

    ''' <summary>An axis of the chart area. Min/Max are automatic until set (or AutoMin/AutoMax = False).</summary>
    Public Class Axis
        Friend Changed As Action
        Friend Owner As C1Chart
        Friend IsX As Boolean
        Private _min As Double = Double.NaN
        Private _max As Double = Double.NaN
        Private _unitMajor As Double = Double.NaN
        Private _text As String = ""
        Private _annoMethod As AnnotationMethodEnum = AnnotationMethodEnum.Values
        Private _visible As Boolean = True
        Friend LastActualMin As Double = Double.NaN
        Friend LastActualMax As Double = Double.NaN

        Public Sub New()
            GridMajor = New AxisGrid()
            GridMinor = New AxisGrid()
            ValueLabels = New ValueLabelsCollection()
            ScrollBar = New AxisScrollBar()
        End Sub

        Friend Sub Wire(a As Action)
            Changed = a
            ValueLabels.Changed = a
            ScrollBar.Changed = a
        End Sub

        Private Sub Touch()
            If Changed IsNot Nothing Then Changed()
        End Sub

        Private Sub Measure()
            If Owner IsNot Nothing AndAlso Double.IsNaN(LastActualMin) Then Owner.EnsureLayout()
        End Sub

        ''' <summary>Lowest value shown (the automatic one until set).</summary>
        Public Property Min As Double
            Get
                If Not Double.IsNaN(_min) Then Return _min
                Measure()
                Return LastActualMin
            End Get
            Set(value As Double)
                _min = value : Touch()
            End Set
        End Property

        ''' <summary>Highest value shown (the automatic one until set).</summary>
        Public Property Max As Double
            Get
                If Not Double.IsNaN(_max) Then Return _max
                Measure()
                Return LastActualMax
            End Get
            Set(value As Double)
                _max = value : Touch()
            End Set
        End Property

        ''' <summary>True: Min follows the data. Setting False keeps the current minimum.</summary>
        Public Property AutoMin As Boolean
            Get
                Return Double.IsNaN(_min)
            End Get
            Set(value As Boolean)
                If value Then
                    _min = Double.NaN
                ElseIf Double.IsNaN(_min) Then
                    Measure()
                    _min = LastActualMin
                End If
                Touch()
            End Set
        End Property

        ''' <summary>True: Max follows the data. Setting False keeps the current maximum.</summary>
        Public Property AutoMax As Boolean
            Get
                Return Double.IsNaN(_max)
            End Get
            Set(value As Boolean)
                If value Then
                    _max = Double.NaN
                ElseIf Double.IsNaN(_max) Then
                    Measure()
                    _max = LastActualMax
                End If
                Touch()
            End Set
        End Property

        Public Property UnitMajor As Double
            Get
                Return _unitMajor
            End Get
            Set(value As Double)
                _unitMajor = value : Touch()
            End Set
        End Property

        Public Property AutoMajor As Boolean
            Get
                Return Double.IsNaN(_unitMajor)
            End Get
            Set(value As Boolean)
                If value Then _unitMajor = Double.NaN
                Touch()
            End Set
        End Property

        Public Property UnitMinor As Double = Double.NaN

        ''' <summary>Axis title.</summary>
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value : Touch()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value : Touch()
            End Set
        End Property

        Public Property AnnoMethod As AnnotationMethodEnum
            Get
                Return _annoMethod
            End Get
            Set(value As AnnotationMethodEnum)
                _annoMethod = value : Touch()
            End Set
        End Property

        Public Property AnnotationMethod As AnnotationMethodEnum
            Get
                Return AnnoMethod
            End Get
            Set(value As AnnotationMethodEnum)
                AnnoMethod = value
            End Set
        End Property

        Public Property AnnoFormat As FormatEnum = FormatEnum.NumericGeneral
        Public Property AnnoFormatString As String
        Public Property Font As Font
        Public Property ForeColor As Color = Color.Empty
        Public Property Reversed As Boolean
        Public Property Thickness As Integer = 1
        Public Property TickMajor As TickMarksEnum = TickMarksEnum.Outside
        Public Property TickMinor As TickMarksEnum = TickMarksEnum.None
        Public Property Compass As CompassEnum
        Public Property Origin As Double = Double.NaN
        Public ReadOnly Property GridMajor As AxisGrid
        Public ReadOnly Property GridMinor As AxisGrid
        ''' <summary>Texts at values, used when AnnoMethod is ValueLabels (or Mixed).</summary>
        Public ReadOnly Property ValueLabels As ValueLabelsCollection
        Public ReadOnly Property ScrollBar As AxisScrollBar

        Friend ReadOnly Property MinSet As Double
            Get
                Return _min
            End Get
        End Property

        Friend ReadOnly Property MaxSet As Double
            Get
                Return _max
            End Get
        End Property

        Friend Function FormatString(ByRef isDate As Boolean) As String
            isDate = False
            Select Case AnnoFormat
                Case FormatEnum.NumericManual : Return AnnoFormatString
                Case FormatEnum.NumericCurrency : Return "C"
                Case FormatEnum.NumericPercentage : Return "P0"
                Case FormatEnum.NumericScientific : Return "E2"
                Case FormatEnum.DateGeneral, FormatEnum.DateShort : isDate = True : Return "d"
                Case FormatEnum.DateLong : isDate = True : Return "D"
                Case FormatEnum.DateManual : isDate = True : Return AnnoFormatString
                Case Else : Return Nothing
            End Select
        End Function
    End Class

    ''' <summary>The plot region of the chart with its axes.</summary>
    Public Class Area
        Public Sub New()
            AxisX = New Axis() With {.IsX = True}
            AxisY = New Axis()
            AxisY2 = New Axis() With {.Visible = False}
            PlotArea = New PlotArea()
            Style = New Style()
        End Sub

        Public ReadOnly Property AxisX As Axis
        Public ReadOnly Property AxisY As Axis
        Public ReadOnly Property AxisY2 As Axis
        Public ReadOnly Property PlotArea As PlotArea
        Public ReadOnly Property Style As Style
        Public Property Inverted As Boolean

        ''' <summary>An axis by name: "AxisY2"/"Y2", "AxisY"/"Y", otherwise the x axis.</summary>
        Public ReadOnly Property Axes(name As String) As Axis
            Get
                Dim n = If(name, "").Trim().ToUpperInvariant()
                If n.EndsWith("Y2", StringComparison.Ordinal) Then Return AxisY2
                If n.EndsWith("Y", StringComparison.Ordinal) Then Return AxisY
                Return AxisX
            End Get
        End Property

        Public ReadOnly Property Axes(index As Integer) As Axis
            Get
                Select Case index
                    Case 1 : Return AxisY
                    Case 2 : Return AxisY2
                    Case Else : Return AxisX
                End Select
            End Get
        End Property

        Friend Sub Wire(a As Action, owner As C1Chart)
            AxisX.Wire(a) : AxisX.Owner = owner
            AxisY.Wire(a) : AxisY.Owner = owner
            AxisY2.Wire(a) : AxisY2.Owner = owner
            PlotArea.Changed = a
            Style.Wire(a)
        End Sub
    End Class

    ' ------------------------------------------------------------------ data

    ''' <summary>Values of one dimension of a series (X, Y …), indexed from 0. Unset values are holes.</summary>
    Public Class ChartDataArray
        Implements IEnumerable

        Friend Changed As Action
        Private ReadOnly _values As New List(Of Object)
        Private ReadOnly _series As ChartDataSeries
        Private ReadOnly _isPointData As Boolean

        Friend Sub New(series As ChartDataSeries, isPointData As Boolean)
            _series = series
            _isPointData = isPointData
        End Sub

        ''' <summary>Number of values; setting it resizes (PointData: every dimension of the series).</summary>
        Public Property Length As Integer
            Get
                If _isPointData Then Return _series.Length
                Return _values.Count
            End Get
            Set(value As Integer)
                If _isPointData Then
                    _series.SetLength(value)
                Else
                    Resize(value)
                End If
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Friend Sub Resize(n As Integer)
            n = Math.Max(0, n)
            While _values.Count > n
                _values.RemoveAt(_values.Count - 1)
            End While
            While _values.Count < n
                _values.Add(Nothing)
            End While
        End Sub

        ''' <summary>The value at index (Nothing if unset or past the end). Setting past the end lengthens the array.</summary>
        Default Public Property Item(index As Integer) As Object
            Get
                If _isPointData Then Return New PointF(CSng(_series.XValue(index)), CSng(_series.YValue(index)))
                If index < 0 Then Throw New IndexOutOfRangeException()
                Return If(index < _values.Count, _values(index), Nothing)
            End Get
            Set(value As Object)
                If index < 0 Then Throw New IndexOutOfRangeException()
                If _isPointData Then
                    Dim p As PointF = If(TypeOf value Is PointF, DirectCast(value, PointF), PointF.Empty)
                    _series.X(index) = CDbl(p.X)
                    _series.Y(index) = CDbl(p.Y)
                    Return
                End If
                If index >= _values.Count Then Resize(index + 1)
                _values(index) = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        ''' <summary>Replaces all values with the elements of an array or list.</summary>
        Public Sub CopyDataIn(values As Object)
            _values.Clear()
            If TypeOf values Is IEnumerable AndAlso Not TypeOf values Is String Then
                For Each v In DirectCast(values, IEnumerable)
                    _values.Add(v)
                Next
            ElseIf values IsNot Nothing Then
                _values.Add(values)
            End If
            If Changed IsNot Nothing Then Changed()
        End Sub

        ''' <summary>The values as an array of objects.</summary>
        Public Function CopyDataOut() As Object()
            Return _values.ToArray()
        End Function

        ''' <summary>The values as numbers (NaN for holes).</summary>
        Public Function ToDoubleArray() As Double()
            Return _values.Select(Function(v) ToNumber(v)).ToArray()
        End Function

        Friend Shared Function ToNumber(v As Object) As Double
            Dim isDate, ok As Boolean
            Return C1.Win.Chart.Internal.DataBinder.ToDouble(v, isDate, ok)
        End Function

        Friend ReadOnly Property RawCount As Integer
            Get
                Return _values.Count
            End Get
        End Property

        Friend Function RawValue(i As Integer) As Object
            Return If(i >= 0 AndAlso i < _values.Count, _values(i), Nothing)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _values.GetEnumerator()
        End Function
    End Class

    Public Class LineStyle
        Friend Changed As Action
        Private _color As Color = Color.Empty
        Private _thickness As Integer = 1

        Public Property Color As Color
            Get
                Return _color
            End Get
            Set(value As Color)
                _color = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property Thickness As Integer
            Get
                Return _thickness
            End Get
            Set(value As Integer)
                _thickness = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property
    End Class

    Public Class SymbolStyle
        Friend Changed As Action
        Private _shape As SymbolShapeEnum = SymbolShapeEnum.Dot

        Public Property Shape As SymbolShapeEnum
            Get
                Return _shape
            End Get
            Set(value As SymbolShapeEnum)
                _shape = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property Size As Integer = 5
        Public Property Color As Color = Color.Empty
        Public Property OutlineColor As Color = Color.Empty
    End Class

    Public Class FillStyle
        Friend Changed As Action
        Private _color1 As Color = Color.Empty

        Public Property Color1 As Color
            Get
                Return _color1
            End Get
            Set(value As Color)
                _color1 = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property Color2 As Color = Color.Empty
        Public Property FillType As FillTypeEnum = FillTypeEnum.Solid
        Public Property GradientStyle As GradientStyleEnum = GradientStyleEnum.None
        Public Property Alpha As Integer = 255
    End Class

    ''' <summary>One series of a chart group: X/Y values, line, symbol and fill style, legend label.</summary>
    Public Class ChartDataSeries
        Friend Changed As Action
        Private _label As String = ""

        Friend Sub New(changed As Action)
            Me.Changed = changed
            X = New ChartDataArray(Me, False) With {.Changed = changed}
            Y = New ChartDataArray(Me, False) With {.Changed = changed}
            Y1 = New ChartDataArray(Me, False) With {.Changed = changed}
            Y2 = New ChartDataArray(Me, False) With {.Changed = changed}
            Y3 = New ChartDataArray(Me, False) With {.Changed = changed}
            PointData = New ChartDataArray(Me, True) With {.Changed = changed}
            LineStyle = New LineStyle() With {.Changed = changed}
            SymbolStyle = New SymbolStyle() With {.Changed = changed}
            FillStyle = New FillStyle() With {.Changed = changed}
        End Sub

        Public ReadOnly Property X As ChartDataArray
        Public ReadOnly Property Y As ChartDataArray
        Public ReadOnly Property Y1 As ChartDataArray
        Public ReadOnly Property Y2 As ChartDataArray
        Public ReadOnly Property Y3 As ChartDataArray
        ''' <summary>The (x, y) points; its Length sets the length of every dimension.</summary>
        Public ReadOnly Property PointData As ChartDataArray
        Public ReadOnly Property LineStyle As LineStyle
        Public ReadOnly Property SymbolStyle As SymbolStyle
        Public ReadOnly Property FillStyle As FillStyle
        Public Property LegendEntry As Boolean = True
        Public Property Visible As Boolean = True
        Public Property Tag As Object

        ''' <summary>Legend text.</summary>
        Public Property Label As String
            Get
                Return _label
            End Get
            Set(value As String)
                _label = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        ''' <summary>Number of points.</summary>
        Public Property Length As Integer
            Get
                Return Math.Max(X.RawCount, Y.RawCount)
            End Get
            Set(value As Integer)
                SetLength(value)
            End Set
        End Property

        Friend Sub SetLength(n As Integer)
            X.Resize(n) : Y.Resize(n) : Y1.Resize(n) : Y2.Resize(n) : Y3.Resize(n)
            If Changed IsNot Nothing Then Changed()
        End Sub

        Friend Function XValue(i As Integer) As Double
            If X.RawCount = 0 OrElse Enumerable.Range(0, X.RawCount).All(Function(k) X.RawValue(k) Is Nothing) Then Return i
            Return ChartDataArray.ToNumber(X.RawValue(i))
        End Function

        Friend Function YValue(i As Integer) As Double
            Return ChartDataArray.ToNumber(Y.RawValue(i))
        End Function

        Private Function Values(useX As Boolean) As IEnumerable(Of Double)
            Return Enumerable.Range(0, Length).Select(Function(i) If(useX, XValue(i), YValue(i))).Where(Function(v) Not Double.IsNaN(v))
        End Function

        Public ReadOnly Property MinX As Double
            Get
                Dim v = Values(True)
                Return If(v.Any(), v.Min(), Double.NaN)
            End Get
        End Property

        Public ReadOnly Property MaxX As Double
            Get
                Dim v = Values(True)
                Return If(v.Any(), v.Max(), Double.NaN)
            End Get
        End Property

        Public ReadOnly Property MinY As Double
            Get
                Dim v = Values(False)
                Return If(v.Any(), v.Min(), Double.NaN)
            End Get
        End Property

        Public ReadOnly Property MaxY As Double
            Get
                Dim v = Values(False)
                Return If(v.Any(), v.Max(), Double.NaN)
            End Get
        End Property
    End Class

    Public Class ChartDataSeriesCollection
        Inherits Collection(Of ChartDataSeries)
        Friend Changed As Action

        ''' <summary>Adds an empty series and returns it.</summary>
        Public Function AddNewSeries() As ChartDataSeries
            Dim s As New ChartDataSeries(Changed)
            Add(s)
            Return s
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As ChartDataSeries)
            MyBase.InsertItem(index, item)
            If Changed IsNot Nothing Then Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            If Changed IsNot Nothing Then Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If Changed IsNot Nothing Then Changed()
        End Sub
    End Class

    Public Class ChartData
        Friend Sub New(changed As Action)
            SeriesList = New ChartDataSeriesCollection() With {.Changed = changed}
        End Sub

        Public ReadOnly Property SeriesList As ChartDataSeriesCollection
        ''' <summary>Value that marks a missing point.</summary>
        Public Property Hole As Object
    End Class

    ''' <summary>A group of series drawn the same way (ChartType) on the x axis and AxisY (group 0) or AxisY2 (group 1).</summary>
    Public Class ChartGroup
        Friend Changed As Action
        Private _chartType As Chart2DTypeEnum = Chart2DTypeEnum.XYPlot

        Friend Sub New(name As String, changed As Action)
            Me.Name = name
            Me.Changed = changed
            ChartData = New ChartData(changed)
        End Sub

        Public Property Name As String
        Public ReadOnly Property ChartData As ChartData
        Public Property Stacked As Boolean
        Public Property Visible As Boolean = True

        Public Property ChartType As Chart2DTypeEnum
            Get
                Return _chartType
            End Get
            Set(value As Chart2DTypeEnum)
                _chartType = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property
    End Class

    Public Class ChartGroupsCollection
        Implements IEnumerable

        Private ReadOnly _groups As ChartGroup()

        Friend Sub New(changed As Action)
            _groups = {New ChartGroup("Group0", changed), New ChartGroup("Group1", changed)}
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As ChartGroup
            Get
                Return _groups(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As ChartGroup
            Get
                Return If(_groups.FirstOrDefault(Function(g) String.Equals(g.Name, name, StringComparison.OrdinalIgnoreCase)), _groups(0))
            End Get
        End Property

        Public ReadOnly Property Group0 As ChartGroup
            Get
                Return _groups(0)
            End Get
        End Property

        Public ReadOnly Property Group1 As ChartGroup
            Get
                Return _groups(1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _groups.Length
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _groups.GetEnumerator()
        End Function
    End Class

End Namespace
