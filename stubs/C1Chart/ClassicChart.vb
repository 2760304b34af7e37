' Stand-in for the classic ComponentOne chart control (C1.Win.C1Chart.C1Chart, base class
' C1.Win.C1ChartBase.baseChart). It keeps ChartGroups/ChartData/SeriesList with X/Y values, the
' chart area with its axes, header, footer, legend and styles, and draws the series as lines
' (XYPlot), bars, areas or steps on axes scaled to the data or to Min/Max.
' It also keeps the FlexChart-style members that designer code sets on it (AxisX, AxisY,
' DataLabel, Series …); FlexChart-style series in Series are drawn on the same axes.

Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO
Imports C1.Win.Chart.Internal

Namespace C1.Win.C1ChartBase

    ''' <summary>Common base of the classic chart controls.</summary>
    <ToolboxItem(False)>
    Public Class baseChart
        Inherits Control
        Implements ISupportInitialize

        Private _initializing As Boolean

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            Invalidate()
        End Sub

        Protected ReadOnly Property Initializing As Boolean
            Get
                Return _initializing
            End Get
        End Property
    End Class

End Namespace

Namespace C1.Win.C1Chart

    <ToolboxItem(True)>
    Public Class C1Chart
        Inherits C1.Win.C1ChartBase.baseChart
        Implements C1.Chart.IChart, C1.Win.Chart.ISeriesHost

        Private _chartArea As Area
        Private _header As Title
        Private _footer As Title
        Private _legend As Legend
        Private _style As Style
        Private _groups As ChartGroupsCollection
        Private _invalidatePending As Boolean
        Private _layout As PlotLayout
        Private ReadOnly _hscroll As New HScrollBar()
        Private _syncingScroll As Boolean

        Public Sub New()
            MyBase.New()
            BackColor = Color.White
            Size = New Size(300, 200)
            Series = New C1.Win.Chart.SeriesCollection(Me)
            AxisX = New C1.Win.Chart.Axis() With {.Changed = AddressOf ChartChanged, .Chart = Me}
            AxisY = New C1.Win.Chart.Axis() With {.Changed = AddressOf ChartChanged, .Chart = Me}
            DataLabel = New C1.Win.Chart.DataLabel() With {.Changed = AddressOf ChartChanged}
            SelectionStyle = New C1.Win.Chart.ChartStyle()
            ToolTip = New C1.Win.Chart.ChartToolTip()
            Options = New C1.Win.Chart.ChartOptions()
            AnimationLoad = New C1.Chart.AnimationLoadOptions()
            AnimationUpdate = New C1.Chart.AnimationOptions()
            _hscroll.Dock = DockStyle.Bottom
            _hscroll.Visible = False
            _hscroll.Minimum = 0
            _hscroll.Maximum = 1000
            AddHandler _hscroll.Scroll, AddressOf OnAxisScroll
            Controls.Add(_hscroll)
            ResetModel()
        End Sub

        Private Sub ResetModel()
            _chartArea = New Area()
            _chartArea.Wire(AddressOf ChartChanged, Me)
            _header = New Title()
            _header.Wire(AddressOf ChartChanged)
            _footer = New Title()
            _footer.Wire(AddressOf ChartChanged)
            _legend = New Legend()
            _legend.Wire(AddressOf ChartChanged)
            _style = New Style()
            _style.Wire(AddressOf ChartChanged)
            _groups = New ChartGroupsCollection(AddressOf ChartChanged)
        End Sub

        ''' <summary>Back to an empty chart: no series, default axes, titles, legend and styles.</summary>
        Public Sub Reset()
            ResetModel()
            Series.Clear()
            ChartChanged()
        End Sub

        ' ------------------------------------------------------------ classic members

        Public ReadOnly Property ChartArea As Area
            Get
                Return _chartArea
            End Get
        End Property

        Public ReadOnly Property Header As Title
            Get
                Return _header
            End Get
        End Property

        Public ReadOnly Property Footer As Title
            Get
                Return _footer
            End Get
        End Property

        Public ReadOnly Property Legend As Legend
            Get
                Return _legend
            End Get
        End Property

        Public ReadOnly Property Style As Style
            Get
                Return _style
            End Get
        End Property

        ''' <summary>Group 0 (on AxisY) and group 1 (on AxisY2), each with ChartData.SeriesList.</summary>
        Public ReadOnly Property ChartGroups As ChartGroupsCollection
            Get
                Return _groups
            End Get
        End Property

        ' ------------------------------------------------------------ FlexChart-style members

        Public ReadOnly Property Series As C1.Win.Chart.SeriesCollection
        Public ReadOnly Property AxisX As C1.Win.Chart.Axis
        Public ReadOnly Property AxisY As C1.Win.Chart.Axis
        Public ReadOnly Property DataLabel As C1.Win.Chart.DataLabel
        Public ReadOnly Property SelectionStyle As C1.Win.Chart.ChartStyle
        Public ReadOnly Property ToolTip As C1.Win.Chart.ChartToolTip
        Public ReadOnly Property Options As C1.Win.Chart.ChartOptions
        Public ReadOnly Property AnimationLoad As C1.Chart.AnimationLoadOptions
        Public ReadOnly Property AnimationUpdate As C1.Chart.AnimationOptions
        Public Property AnimationSettings As C1.Chart.AnimationSettings = C1.Chart.AnimationSettings.None
        Public Property PlotMargin As Padding = Padding.Empty
        Public Property SelectedSeries As C1.Win.Chart.Series
        Public Property DataSource As Object
        Public Property BindingX As String
        Public Property Binding As String

        Private ReadOnly Property HostDataSource As Object Implements C1.Win.Chart.ISeriesHost.HostDataSource
            Get
                Return DataSource
            End Get
        End Property

        Private ReadOnly Property HostBindingX As String Implements C1.Win.Chart.ISeriesHost.HostBindingX
            Get
                Return BindingX
            End Get
        End Property

        Private ReadOnly Property HostBinding As String Implements C1.Win.Chart.ISeriesHost.HostBinding
            Get
                Return Binding
            End Get
        End Property

        Private ReadOnly Property HostChartType As C1.Chart.ChartType Implements C1.Win.Chart.ISeriesHost.HostChartType
            Get
                Return C1.Chart.ChartType.Line
            End Get
        End Property

        Private Sub HostChanged() Implements C1.Win.Chart.ISeriesHost.HostChanged
            ChartChanged()
        End Sub

        ' ------------------------------------------------------------ redraw

        Friend Sub ChartChanged()
            If Initializing OrElse _invalidatePending OrElse Not IsHandleCreated OrElse IsDisposed Then Return
            _invalidatePending = True
            If InvokeRequired Then
                Try
                    BeginInvoke(New MethodInvoker(AddressOf Invalidate))
                Catch ex As Exception
                    _invalidatePending = False
                End Try
            Else
                Invalidate()
            End If
        End Sub

        ' ------------------------------------------------------------ drawing

        Private Shared Function ToSide(c As CompassEnum) As Side
            Select Case c
                Case CompassEnum.North : Return Side.Top
                Case CompassEnum.South : Return Side.Bottom
                Case CompassEnum.West : Return Side.Left
                Case Else : Return Side.Right
            End Select
        End Function

        Private Function AxisOf(a As Axis, defaultSide As Side, flexTitle As String) As PlotAxis
            Dim p As New PlotAxis()
            p.Title = If(String.IsNullOrEmpty(a.Text), flexTitle, a.Text)
            p.Min = a.MinSet
            p.Max = a.MaxSet
            p.MajorUnit = a.UnitMajor
            Dim isDate As Boolean
            p.Format = a.FormatString(isDate)
            p.IsDate = isDate
            p.MajorGrid = a.GridMajor.Visible
            If Not a.GridMajor.Color.IsEmpty Then p.GridColor = a.GridMajor.Color
            p.GridWidth = Math.Max(1, a.GridMajor.Thickness)
            p.MajorTicks = a.TickMajor <> TickMarksEnum.None
            p.Reversed = a.Reversed
            p.LabelFont = a.Font
            p.TitleFont = a.Font
            p.LabelColor = a.ForeColor
            p.TitleColor = a.ForeColor
            p.LineWidth = Math.Max(1, a.Thickness)
            p.Visible = a.Visible
            p.Position = defaultSide
            If a.AnnoMethod <> AnnotationMethodEnum.Values AndAlso a.ValueLabels.Count > 0 Then
                p.ValueLabels = a.ValueLabels.Where(Function(v) v.Visible).Select(Function(v) New KeyValuePair(Of Double, String)(v.NumericValue, v.Text)).ToList()
                p.MixedLabels = a.AnnoMethod = AnnotationMethodEnum.Mixed
            End If
            Return p
        End Function

        Private Shared Function KindOf(t As Chart2DTypeEnum) As PlotKind
            Select Case t
                Case Chart2DTypeEnum.Bar, Chart2DTypeEnum.Histogram, Chart2DTypeEnum.HiLo, Chart2DTypeEnum.HiLoOpenClose, Chart2DTypeEnum.Candle, Chart2DTypeEnum.Gantt, Chart2DTypeEnum.Pie
                    Return PlotKind.Column
                Case Chart2DTypeEnum.Area : Return PlotKind.Area
                Case Chart2DTypeEnum.Step : Return PlotKind.StepLine
                Case Chart2DTypeEnum.Bubble : Return PlotKind.Scatter
                Case Else : Return PlotKind.Line
            End Select
        End Function

        Friend Function BuildModel() As PlotModel
            Dim m As New PlotModel()
            m.Font = Font
            m.ForeColor = ForeColor
            m.BackColor = If(_style.BackColor.IsEmpty, BackColor, _style.BackColor)
            If _style.Border.IsVisible Then
                m.BorderColor = _style.Border.Color
                m.BorderWidth = _style.Border.Thickness
            End If
            If _header.Visible AndAlso Not String.IsNullOrEmpty(_header.Text) Then
                m.Header = _header.Text
                m.HeaderFont = _header.Style.Font
                m.HeaderColor = If(_header.Style.ForeColor.IsEmpty, ForeColor, _header.Style.ForeColor)
                m.HeaderBack = _header.Style.BackColor
                m.HeaderBack2 = If(_header.Style.GradientStyle = GradientStyleEnum.None, Color.Empty, _header.Style.BackColor2)
                If _header.Style.Border.IsVisible Then
                    m.HeaderBorder = _header.Style.Border.Color
                    m.HeaderBorderWidth = _header.Style.Border.Thickness
                End If
            End If
            If _footer.Visible AndAlso Not String.IsNullOrEmpty(_footer.Text) Then
                m.Footer = _footer.Text
                m.FooterFont = _footer.Style.Font
                m.FooterColor = If(_footer.Style.ForeColor.IsEmpty, ForeColor, _footer.Style.ForeColor)
            End If
            m.LegendSide = If(_legend.Visible, ToSide(_legend.Compass), Side.None)
            m.LegendTitle = If(String.IsNullOrEmpty(_legend.Text), _legend.Title, _legend.Text)
            m.LegendFont = _legend.Style.Font
            m.LegendColor = If(_legend.Style.ForeColor.IsEmpty, ForeColor, _legend.Style.ForeColor)
            m.PlotMargin = PlotMargin
            m.PlotBack = _chartArea.PlotArea.BackColor
            m.PlotBack2 = If(_chartArea.PlotArea.GradientStyle = GradientStyleEnum.None, Color.Empty, _chartArea.PlotArea.BackColor2)
            m.AxisX = AxisOf(_chartArea.AxisX, Side.Bottom, AxisX.Title)
            m.AxisY = AxisOf(_chartArea.AxisY, Side.Left, AxisY.Title)
            Dim y2 = AxisOf(_chartArea.AxisY2, Side.Right, Nothing)
            ' axis scrollbar: the visible x range is Scale x (Max - Min) from Value
            Dim sb = _chartArea.AxisX.ScrollBar
            If sb.Visible AndAlso sb.Max > sb.Min AndAlso sb.Scale > 0 AndAlso sb.Scale < 1 Then
                Dim w = (sb.Max - sb.Min) * sb.Scale
                Dim start = Math.Max(sb.Min, Math.Min(sb.Max - w, sb.Value))
                m.AxisX.Min = start
                m.AxisX.Max = start + w
            End If
            Dim index = 0
            For g = 0 To 1
                Dim grp = _groups(g)
                If Not grp.Visible Then Continue For
                Dim hole = grp.ChartData.Hole
                Dim holeValue = If(hole Is Nothing, Double.NaN, ChartDataArray.ToNumber(hole))
                For Each s In grp.ChartData.SeriesList
                    Dim n = s.Length
                    Dim ps As New PlotSeries()
                    ps.Source = s
                    ps.Index = index
                    ps.Name = s.Label
                    ps.Kind = KindOf(grp.ChartType)
                    ps.X = New Double(n - 1) {}
                    ps.Y = New Double(n - 1) {}
                    For i = 0 To n - 1
                        ps.X(i) = s.XValue(i)
                        Dim yv = s.YValue(i)
                        ps.Y(i) = If(Not Double.IsNaN(holeValue) AndAlso yv = holeValue, Double.NaN, yv)
                    Next
                    ps.Stroke = s.LineStyle.Color
                    ps.StrokeWidth = Math.Max(0, s.LineStyle.Thickness)
                    If ps.Kind = PlotKind.Column OrElse ps.Kind = PlotKind.Area Then
                        ps.Fill = s.FillStyle.Color1
                        If ps.Fill.IsEmpty Then ps.Fill = s.LineStyle.Color
                    Else
                        ps.Fill = s.SymbolStyle.Color
                    End If
                    ps.ShowSymbols = s.SymbolStyle.Shape <> SymbolShapeEnum.None
                    If ps.ShowSymbols AndAlso ps.Kind = PlotKind.Line Then ps.Kind = PlotKind.LineSymbols
                    If ps.ShowSymbols AndAlso ps.Kind = PlotKind.StepLine Then ps.Kind = PlotKind.StepSymbols
                    ps.SymbolSize = Math.Max(2, s.SymbolStyle.Size)
                    ps.InPlot = s.Visible
                    ps.InLegend = s.Visible AndAlso s.LegendEntry
                    ps.Stacked = grp.Stacked
                    ps.StackGroup = g
                    If g = 1 Then ps.AxisY = y2
                    m.Series.Add(ps)
                    index += 1
                Next
            Next
            If Series.Count > 0 Then
                C1.Win.Chart.FlexChart.AddSeries(m, Series, Me, C1.Chart.Stacking.None, SelectedSeries, SelectionStyle.StrokeColor, DataLabel, Nothing)
                For i = 0 To m.Series.Count - 1
                    m.Series(i).Index = i
                Next
            End If
            Return m
        End Function

        Friend Function RenderTo(g As Graphics, bounds As Rectangle) As PlotLayout
            Dim lay = PlotPainter.Paint(g, bounds, BuildModel())
            _layout = lay
            SetActual(_chartArea.AxisX, lay.AxisX)
            SetActual(_chartArea.AxisY, lay.AxisY)
            AxisX.LastActualMin = lay.AxisX.ActualMin : AxisX.LastActualMax = lay.AxisX.ActualMax
            AxisY.LastActualMin = lay.AxisY.ActualMin : AxisY.LastActualMax = lay.AxisY.ActualMax
            Return lay
        End Function

        Private Shared Sub SetActual(a As Axis, p As PlotAxis)
            a.LastActualMin = p.ActualMin
            a.LastActualMax = p.ActualMax
        End Sub

        Private Function PlotBounds(size As Size) As Rectangle
            Dim h = size.Height - If(_hscroll.Visible, _hscroll.Height, 0)
            Return New Rectangle(0, 0, Math.Max(1, size.Width), Math.Max(1, h))
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            _invalidatePending = False
            SyncScrollBar()
            RenderTo(e.Graphics, PlotBounds(ClientSize))
            MyBase.OnPaint(e)
        End Sub

        Friend Function EnsureLayout() As PlotLayout
            If _layout Is Nothing Then
                Dim sz = If(ClientSize.Width > 0 AndAlso ClientSize.Height > 0, ClientSize, New Size(300, 200))
                Using bmp As New Bitmap(sz.Width, sz.Height)
                    Using g = Graphics.FromImage(bmp)
                        RenderTo(g, PlotBounds(sz))
                    End Using
                End Using
            End If
            Return _layout
        End Function

        ''' <summary>Pixel position of a data point (x on the x axis, y on AxisY).</summary>
        Public Function DataToPoint(x As Double, y As Double) As PointF
            Dim lay = EnsureLayout()
            Return New PointF(lay.MapX(x), lay.MapY(y))
        End Function

        ' ------------------------------------------------------------ axis scrollbar

        Private Sub SyncScrollBar()
            Dim sb = _chartArea.AxisX.ScrollBar
            Dim show = sb.Visible AndAlso sb.Max > sb.Min AndAlso sb.Scale > 0 AndAlso sb.Scale < 1
            _syncingScroll = True
            Try
                If show Then
                    Dim large = Math.Max(1, CInt(Math.Round(sb.Scale * 1000)))
                    _hscroll.LargeChange = large
                    _hscroll.SmallChange = Math.Max(1, large \ 10)
                    Dim w = (sb.Max - sb.Min) * sb.Scale
                    Dim room = (sb.Max - sb.Min) - w
                    Dim f = If(room <= 0, 0, (Math.Max(sb.Min, Math.Min(sb.Max - w, sb.Value)) - sb.Min) / room)
                    _hscroll.Value = Math.Max(0, Math.Min(1000 - large + 1, CInt(Math.Round(f * (1000 - large + 1)))))
                End If
                If _hscroll.Visible <> show Then _hscroll.Visible = show
            Finally
                _syncingScroll = False
            End Try
        End Sub

        Private Sub OnAxisScroll(sender As Object, e As ScrollEventArgs)
            If _syncingScroll Then Return
            Dim sb = _chartArea.AxisX.ScrollBar
            Dim w = (sb.Max - sb.Min) * sb.Scale
            Dim room = (sb.Max - sb.Min) - w
            Dim span = Math.Max(1, 1000 - _hscroll.LargeChange + 1)
            sb.Value = sb.Min + room * Math.Min(1, e.NewValue / CDbl(span))
        End Sub

        ' ------------------------------------------------------------ image export and printing

        Friend Function RenderBitmap(width As Integer, height As Integer, Optional scale As Single = 1) As Bitmap
            Dim w = If(width > 0, width, If(Me.Width > 0, Me.Width, 600))
            Dim h = If(height > 0, height, If(Me.Height > 0, Me.Height, 400))
            Dim bmp As New Bitmap(Math.Max(1, CInt(w * scale)), Math.Max(1, CInt(h * scale)))
            Dim saved = _layout
            Using g = Graphics.FromImage(bmp)
                If scale <> 1 Then g.ScaleTransform(scale, scale)
                RenderTo(g, New Rectangle(0, 0, w, h))
            End Using
            If saved IsNot Nothing Then _layout = saved
            Return bmp
        End Function

        ''' <summary>Writes the chart as an image file (size: Size.Empty for the control's size).</summary>
        Public Sub SaveImage(fileName As String, format As System.Drawing.Imaging.ImageFormat, size As Size)
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                SaveImage(fs, format, size)
            End Using
        End Sub

        Public Sub SaveImage(fileName As String, format As System.Drawing.Imaging.ImageFormat)
            SaveImage(fileName, format, Size.Empty)
        End Sub

        Public Sub SaveImage(stream As Stream, format As System.Drawing.Imaging.ImageFormat, size As Size)
            Using bmp = RenderBitmap(size.Width, size.Height)
                WriteImage(bmp, stream, format)
            End Using
        End Sub

        Public Sub SaveImage(stream As Stream, format As System.Drawing.Imaging.ImageFormat)
            SaveImage(stream, format, Size.Empty)
        End Sub

        Friend Shared Sub WriteImage(bmp As Bitmap, stream As Stream, format As System.Drawing.Imaging.ImageFormat)
            If format Is Nothing Then format = System.Drawing.Imaging.ImageFormat.Png
            Dim hasEncoder = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders().Any(Function(c) c.FormatID = format.Guid)
            If Not hasEncoder Then format = System.Drawing.Imaging.ImageFormat.Png   ' e.g. Wmf/Emf: no encoder in GDI+
            If format.Guid = System.Drawing.Imaging.ImageFormat.Jpeg.Guid OrElse format.Guid = System.Drawing.Imaging.ImageFormat.Bmp.Guid Then
                Using flat As New Bitmap(bmp.Width, bmp.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
                    Using g = Graphics.FromImage(flat)
                        g.Clear(Color.White)
                        g.DrawImage(bmp, 0, 0, bmp.Width, bmp.Height)
                    End Using
                    flat.Save(stream, format)
                End Using
            Else
                bmp.Save(stream, format)
            End If
            stream.Flush()
        End Sub

        Private Shared Function ModeOf(scale As PrintScaleEnum) As C1.Chart.Printing.ChartPrinter.ScaleMode
            Select Case scale
                Case PrintScaleEnum.None, PrintScaleEnum.Actual : Return C1.Chart.Printing.ChartPrinter.ScaleMode.Actual
                Case PrintScaleEnum.StretchToFit : Return C1.Chart.Printing.ChartPrinter.ScaleMode.Fill
                Case PrintScaleEnum.ScaleToHeight, PrintScaleEnum.Left : Return C1.Chart.Printing.ChartPrinter.ScaleMode.FitHeight
                Case PrintScaleEnum.ScaleToWidth, PrintScaleEnum.Top : Return C1.Chart.Printing.ChartPrinter.ScaleMode.FitWidth
                Case Else : Return C1.Chart.Printing.ChartPrinter.ScaleMode.Fit
            End Select
        End Function

        ''' <summary>Prints the chart on the default printer into a page rectangle (empty: the margins).</summary>
        Public Sub PrintChart(scale As PrintScaleEnum, area As Rectangle)
            Using doc As New PrintDocument()
                doc.DocumentName = If(String.IsNullOrEmpty(Name), "Chart", Name)
                AddHandler doc.PrintPage, Sub(s As Object, e As PrintPageEventArgs)
                                              C1.Chart.Printing.ChartPrinter.PrintControl(e.Graphics, Me, If(area.IsEmpty, e.MarginBounds, area), ModeOf(scale))
                                              e.HasMorePages = False
                                          End Sub
                doc.Print()
            End Using
        End Sub

        Public Sub PrintChart(scale As PrintScaleEnum)
            PrintChart(scale, Rectangle.Empty)
        End Sub

        Public Sub PrintChart()
            PrintChart(PrintScaleEnum.ScaleToFit, Rectangle.Empty)
        End Sub

        Public Sub Print(scale As PrintScaleEnum, area As Rectangle)
            PrintChart(scale, area)
        End Sub
    End Class

End Namespace
