' Stand-in for the ComponentOne FlexChart control (C1.Win.Chart.FlexChart / FlexChartBase).
' A Windows Forms control that keeps its series, data sources, axes, titles and legend, and
' draws them simply with GDI+: lines, columns, areas, steps or symbols as each series'
' ChartType says, axes scaled to the data or to Min/Max, the series names as legend, the header.
' Raises Rendering/Rendered (with an IRenderEngine), RenderDataLabel and SelectionChanged;
' SaveImage writes what it draws.

Imports System.ComponentModel
Imports System.IO
Imports C1.Win.Chart.Internal

Namespace C1.Win.Chart

    ''' <summary>Common base of FlexChart: titles, legend, binding, update/initialisation, events, image export.</summary>
    <ToolboxItem(True)>
    Public Class FlexChartBase
        Inherits Control
        Implements ISupportInitialize

        Private _dataSource As Object
        Private _bindingX As String
        Private _binding As String
        Private _updateCount As Integer
        Private _initializing As Boolean
        Private _invalidatePending As Boolean
        Private ReadOnly _tip As New System.Windows.Forms.ToolTip()
        Private _tipText As String

        ''' <summary>Layout of the last drawing on screen (or of the export being drawn).</summary>
        Friend CurrentLayout As PlotLayout
        Friend CurrentEngine As C1.Chart.IRenderEngine

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
            BackColor = Color.White
            Header = New ChartTitle() With {.Changed = AddressOf ChartChanged}
            Footer = New ChartTitle() With {.Changed = AddressOf ChartChanged}
            Legend = New Legend() With {.Changed = AddressOf ChartChanged}
            SelectionStyle = New ChartStyle() With {.StrokeColor = Color.Red}
            ToolTip = New ChartToolTip()
            Size = New Size(300, 200)
        End Sub

        ' ------------------------------------------------------------ properties

        Public ReadOnly Property Header As ChartTitle
        Public ReadOnly Property Footer As ChartTitle
        Public ReadOnly Property Legend As Legend
        Public ReadOnly Property SelectionStyle As ChartStyle
        Public ReadOnly Property ToolTip As ChartToolTip
        Public Property SelectionMode As C1.Chart.ChartSelectionMode = C1.Chart.ChartSelectionMode.None

        ''' <summary>Items the series read their values from (list of objects, DataTable, DataView, array …).</summary>
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                ChartChanged()
            End Set
        End Property

        ''' <summary>Name of the x value of the items (default for all series).</summary>
        Public Property BindingX As String
            Get
                Return _bindingX
            End Get
            Set(value As String)
                _bindingX = value
                ChartChanged()
            End Set
        End Property

        ''' <summary>Name of the y value of the items (default for all series).</summary>
        Public Property Binding As String
            Get
                Return _binding
            End Get
            Set(value As String)
                _binding = value
                ChartChanged()
            End Set
        End Property

        ' ------------------------------------------------------------ events

        ''' <summary>Before the series are drawn (after background and axes).</summary>
        Public Event Rendering As RenderEventHandler
        ''' <summary>After the chart is drawn; draw over it with e.Engine.</summary>
        Public Event Rendered As RenderEventHandler
        Public Event SelectionChanged As EventHandler

        Protected Overridable Sub OnRendering(e As RenderEventArgs)
            RaiseEvent Rendering(Me, e)
        End Sub

        Protected Overridable Sub OnRendered(e As RenderEventArgs)
            RaiseEvent Rendered(Me, e)
        End Sub

        Protected Overridable Sub OnSelectionChanged(e As EventArgs)
            RaiseEvent SelectionChanged(Me, e)
        End Sub

        ' ------------------------------------------------------------ update / initialisation

        Public Sub BeginUpdate()
            _updateCount += 1
        End Sub

        Public Sub EndUpdate()
            If _updateCount > 0 Then _updateCount -= 1
            If _updateCount = 0 Then ChartChanged()
        End Sub

        Public ReadOnly Property IsUpdating As Boolean
            Get
                Return _updateCount > 0
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            ChartChanged()
        End Sub

        ''' <summary>Something shown changed: redraw (once) when the control next paints.</summary>
        Friend Sub ChartChanged()
            If _initializing OrElse _updateCount > 0 OrElse _invalidatePending Then Return
            If Not IsHandleCreated OrElse IsDisposed Then Return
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

        ''' <summary>The drawing description of the current state (overridden by FlexChart).</summary>
        Friend Overridable Function BuildModel() As PlotModel
            Dim m As New PlotModel()
            FillCommon(m)
            Return m
        End Function

        Friend Sub FillCommon(m As PlotModel)
            m.Font = Font
            m.ForeColor = ForeColor
            m.BackColor = BackColor
            m.Header = Header.Content
            m.HeaderFont = Header.Style.Font
            m.HeaderColor = If(Header.Style.StrokeColor.IsEmpty, ForeColor, Header.Style.StrokeColor)
            m.Footer = Footer.Content
            m.FooterFont = Footer.Style.Font
            m.FooterColor = If(Footer.Style.StrokeColor.IsEmpty, ForeColor, Footer.Style.StrokeColor)
            Select Case Legend.Position
                Case C1.Chart.Position.None : m.LegendSide = Side.None
                Case C1.Chart.Position.Left : m.LegendSide = Side.Left
                Case C1.Chart.Position.Top : m.LegendSide = Side.Top
                Case C1.Chart.Position.Bottom : m.LegendSide = Side.Bottom
                Case Else : m.LegendSide = Side.Right
            End Select
            m.LegendTitle = Legend.Title
            m.LegendFont = Legend.Style.Font
            m.LegendColor = If(Legend.Style.StrokeColor.IsEmpty, ForeColor, Legend.Style.StrokeColor)
            m.LegendReversed = Legend.Reversed
        End Sub

        ''' <summary>Extra drawing after the series and before Rendered (annotations, scrollbars).</summary>
        Friend Overridable Sub DrawOverlays(g As Graphics, lay As PlotLayout)
        End Sub

        ''' <summary>Draws the chart into g within bounds and raises Rendering/Rendered.</summary>
        Friend Function RenderTo(g As Graphics, bounds As Rectangle) As PlotLayout
            Dim m = BuildModel()
            m.BeforeSeries = Sub(gr As Graphics, lay As PlotLayout)
                                 CurrentLayout = lay
                                 CurrentEngine = New GdiRenderEngine(gr, Font)
                                 OnRendering(New RenderEventArgs(CurrentEngine))
                             End Sub
            m.AfterSeries = Sub(gr As Graphics, lay As PlotLayout)
                                CurrentLayout = lay
                                DrawOverlays(gr, lay)
                                OnRendered(New RenderEventArgs(New GdiRenderEngine(gr, Font)))
                            End Sub
            Dim result = PlotPainter.Paint(g, bounds, m)
            CurrentLayout = result
            AfterLayout(result)
            Return result
        End Function

        ''' <summary>Lets the axes know the range just drawn.</summary>
        Friend Overridable Sub AfterLayout(lay As PlotLayout)
        End Sub

        Friend Function ContentBounds(size As Size) As Rectangle
            Dim r As New Rectangle(Point.Empty, size)
            Dim p = Padding
            Return New Rectangle(r.X + p.Left, r.Y + p.Top, Math.Max(1, r.Width - p.Horizontal), Math.Max(1, r.Height - p.Vertical))
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            _invalidatePending = False
            RenderTo(e.Graphics, ContentBounds(ClientSize))
            MyBase.OnPaint(e)
        End Sub

        ''' <summary>Makes sure a layout exists (DataToPoint before the first paint).</summary>
        Friend Function EnsureLayout() As PlotLayout
            If CurrentLayout Is Nothing Then
                Dim sz = If(ClientSize.Width > 0 AndAlso ClientSize.Height > 0, ClientSize, New Size(300, 200))
                Using bmp As New Bitmap(sz.Width, sz.Height)
                    Using g = Graphics.FromImage(bmp)
                        RenderTo(g, ContentBounds(sz))
                    End Using
                End Using
            End If
            Return CurrentLayout
        End Function

        ' ------------------------------------------------------------ image export

        ''' <summary>Draws the chart at width x height pixels (the control's size when 0) into a bitmap.</summary>
        Friend Function RenderBitmap(width As Integer, height As Integer, Optional scale As Single = 1) As Bitmap
            Dim w = If(width > 0, width, If(Me.Width > 0, Me.Width, 600))
            Dim h = If(height > 0, height, If(Me.Height > 0, Me.Height, 400))
            Dim bmp As New Bitmap(Math.Max(1, CInt(w * scale)), Math.Max(1, CInt(h * scale)), Imaging.PixelFormat.Format32bppArgb)
            Dim saved = CurrentLayout
            Try
                Using g = Graphics.FromImage(bmp)
                    If scale <> 1 Then g.ScaleTransform(scale, scale)
                    RenderTo(g, ContentBounds(New Size(w, h)))
                End Using
            Finally
                If saved IsNot Nothing Then
                    CurrentLayout = saved
                    AfterLayout(saved)
                End If
            End Try
            Return bmp
        End Function

        Public Sub SaveImage(stream As Stream, format As ImageFormat, width As Integer, height As Integer)
            If stream Is Nothing Then Throw New ArgumentNullException(NameOf(stream))
            Using bmp = RenderBitmap(width, height)
                WriteImage(bmp, stream, format)
            End Using
        End Sub

        Public Sub SaveImage(stream As Stream, format As ImageFormat)
            SaveImage(stream, format, 0, 0)
        End Sub

        Public Sub SaveImage(fileName As String, format As ImageFormat, width As Integer, height As Integer)
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                SaveImage(fs, format, width, height)
            End Using
        End Sub

        Public Sub SaveImage(fileName As String, format As ImageFormat)
            SaveImage(fileName, format, 0, 0)
        End Sub

        Friend Shared Sub WriteImage(bmp As Bitmap, stream As Stream, format As ImageFormat)
            Select Case format
                Case ImageFormat.Jpg, ImageFormat.Jpeg
                    Using flat = Flatten(bmp)
                        flat.Save(stream, System.Drawing.Imaging.ImageFormat.Jpeg)
                    End Using
                Case ImageFormat.Bmp
                    Using flat = Flatten(bmp)
                        flat.Save(stream, System.Drawing.Imaging.ImageFormat.Bmp)
                    End Using
                Case ImageFormat.Gif
                    bmp.Save(stream, System.Drawing.Imaging.ImageFormat.Gif)
                Case ImageFormat.Tiff
                    bmp.Save(stream, System.Drawing.Imaging.ImageFormat.Tiff)
                Case ImageFormat.Svg
                    ' An SVG document that carries the drawing as an embedded PNG.
                    Dim png As Byte()
                    Using ms As New MemoryStream()
                        bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                        png = ms.ToArray()
                    End Using
                    Dim svg = String.Format(System.Globalization.CultureInfo.InvariantCulture,
                        "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf &
                        "<svg xmlns=""http://www.w3.org/2000/svg"" xmlns:xlink=""http://www.w3.org/1999/xlink"" width=""{0}"" height=""{1}"" viewBox=""0 0 {0} {1}"">" & vbLf &
                        "<image width=""{0}"" height=""{1}"" xlink:href=""data:image/png;base64,{2}""/>" & vbLf & "</svg>" & vbLf,
                        bmp.Width, bmp.Height, Convert.ToBase64String(png))
                    Dim bytes = System.Text.Encoding.UTF8.GetBytes(svg)
                    stream.Write(bytes, 0, bytes.Length)
                Case Else
                    bmp.Save(stream, System.Drawing.Imaging.ImageFormat.Png)
            End Select
            stream.Flush()
        End Sub

        Private Shared Function Flatten(bmp As Bitmap) As Bitmap
            Dim flat As New Bitmap(bmp.Width, bmp.Height, Imaging.PixelFormat.Format24bppRgb)
            Using g = Graphics.FromImage(flat)
                g.Clear(Color.White)
                g.DrawImage(bmp, 0, 0, bmp.Width, bmp.Height)
            End Using
            Return flat
        End Function

        ' ------------------------------------------------------------ tooltips

        Friend Sub ShowTip(text As String)
            If text = _tipText Then Return
            _tipText = text
            If String.IsNullOrEmpty(text) Then
                _tip.SetToolTip(Me, Nothing)
                _tip.Hide(Me)
            Else
                _tip.SetToolTip(Me, text)
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _tip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>The FlexChart control: series on an x and a y axis.</summary>
    Public Class FlexChart
        Inherits FlexChartBase
        Implements C1.Chart.IChart, ISeriesHost

        Private _chartType As C1.Chart.ChartType = C1.Chart.ChartType.Column
        Private _stacking As C1.Chart.Stacking = C1.Chart.Stacking.None
        Private _selectedSeries As Series
        Private _plotMargin As Padding = Padding.Empty
        Private _rotated As Boolean
        Friend ReadOnly AnnotationLayers As New List(Of Annotation.AnnotationLayer)
        Friend ReadOnly Scrollbars As New List(Of Interaction.AxisScrollbar)
        Friend ReadOnly LineMarkers As New List(Of Interaction.LineMarker)
        Private _dragScrollbar As Interaction.AxisScrollbar

        Public Sub New()
            MyBase.New()
            Series = New SeriesCollection(Me)
            AxisX = New Axis(C1.Chart.Position.Bottom, False, True) With {.Changed = AddressOf ChartChanged, .Chart = Me}
            AxisY = New Axis(C1.Chart.Position.Left, True, False) With {.Changed = AddressOf ChartChanged, .Chart = Me}
            DataLabel = New DataLabel() With {.Changed = AddressOf ChartChanged}
            Options = New ChartOptions()
            AnimationLoad = New C1.Chart.AnimationLoadOptions()
            AnimationUpdate = New C1.Chart.AnimationOptions()
        End Sub

        ' ------------------------------------------------------------ properties

        ''' <summary>The series shown. Add, remove or clear to change the chart.</summary>
        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property AxisX As Axis
        Public ReadOnly Property AxisY As Axis
        ''' <summary>Data labels of all series (a series' own DataLabel wins).</summary>
        Public ReadOnly Property DataLabel As DataLabel
        Public ReadOnly Property Options As ChartOptions
        Public ReadOnly Property AnimationLoad As C1.Chart.AnimationLoadOptions
        Public ReadOnly Property AnimationUpdate As C1.Chart.AnimationOptions
        Public Property AnimationSettings As C1.Chart.AnimationSettings = C1.Chart.AnimationSettings.None
        Public Property Selection As Object
        ''' <summary>Clicking a legend entry hides/shows the series.</summary>
        Public Property LegendToggle As Boolean

        ''' <summary>Default chart type of the series (Column until set).</summary>
        Public Property ChartType As C1.Chart.ChartType
            Get
                Return _chartType
            End Get
            Set(value As C1.Chart.ChartType)
                _chartType = value
                ChartChanged()
            End Set
        End Property

        Public Property Stacking As C1.Chart.Stacking
            Get
                Return _stacking
            End Get
            Set(value As C1.Chart.Stacking)
                _stacking = value
                ChartChanged()
            End Set
        End Property

        ''' <summary>Distances of the plot area from the chart's edges (all 0: automatic).</summary>
        Public Property PlotMargin As Padding
            Get
                Return _plotMargin
            End Get
            Set(value As Padding)
                _plotMargin = value
                ChartChanged()
            End Set
        End Property

        ''' <summary>Kept; the stand-in always draws x horizontally.</summary>
        Public Property Rotated As Boolean
            Get
                Return _rotated
            End Get
            Set(value As Boolean)
                _rotated = value
                ChartChanged()
            End Set
        End Property

        Public Property SelectedSeries As Series
            Get
                Return _selectedSeries
            End Get
            Set(value As Series)
                If value Is _selectedSeries Then Return
                _selectedSeries = value
                ChartChanged()
                OnSelectionChanged(EventArgs.Empty)
            End Set
        End Property

        ''' <summary>True when the chart is visible and a visible series has points.</summary>
        Public ReadOnly Property HasAnyVisibleChart As Boolean
            Get
                If Not Visible Then Return False
                For Each s In Series
                    If (s.Visibility = C1.Chart.SeriesVisibility.Visible OrElse s.Visibility = C1.Chart.SeriesVisibility.Plot) AndAlso s.Length > 0 Then Return True
                Next
                Return False
            End Get
        End Property

        ''' <summary>Raised for each data label before it is drawn.</summary>
        Public Event RenderDataLabel As RenderDataLabelEventHandler

        ' ------------------------------------------------------------ coordinates

        ''' <summary>Pixel position (in the control) of a data point (x, y) on the main axes.</summary>
        Public Function DataToPoint(pt As PointF) As PointF
            Dim lay = EnsureLayout()
            Return New PointF(lay.MapX(pt.X), lay.MapY(pt.Y))
        End Function

        Public Function DataToPoint(x As Double, y As Double) As PointF
            Dim lay = EnsureLayout()
            Return New PointF(lay.MapX(x), lay.MapY(y))
        End Function

        ''' <summary>Data values (x, y) at a pixel position of the control.</summary>
        Public Function PointToData(pt As PointF) As PointF
            Dim lay = EnsureLayout()
            Return New PointF(CSng(lay.UnmapX(pt.X)), CSng(lay.UnmapY(pt.Y)))
        End Function

        Public Function PointToData(pt As Point) As PointF
            Return PointToData(New PointF(pt.X, pt.Y))
        End Function

        ''' <summary>Area of the control where the series are drawn.</summary>
        Public ReadOnly Property PlotRect As RectangleF
            Get
                Return EnsureLayout().PlotRect
            End Get
        End Property

        ' ------------------------------------------------------------ ISeriesHost

        Private ReadOnly Property HostDataSource As Object Implements ISeriesHost.HostDataSource
            Get
                Return DataSource
            End Get
        End Property

        Private ReadOnly Property HostBindingX As String Implements ISeriesHost.HostBindingX
            Get
                Return BindingX
            End Get
        End Property

        Private ReadOnly Property HostBinding As String Implements ISeriesHost.HostBinding
            Get
                Return Binding
            End Get
        End Property

        Private ReadOnly Property HostChartType As C1.Chart.ChartType Implements ISeriesHost.HostChartType
            Get
                Return _chartType
            End Get
        End Property

        Private Sub HostChanged() Implements ISeriesHost.HostChanged
            ChartChanged()
        End Sub

        ' ------------------------------------------------------------ drawing

        Friend Overrides Function BuildModel() As PlotModel
            Dim m As New PlotModel()
            FillCommon(m)
            m.PlotMargin = _plotMargin
            m.AxisX = AxisX.ToPlotAxis(Side.Bottom, Font)
            m.AxisY = AxisY.ToPlotAxis(Side.Left, Font)
            If Options.ClusterSize IsNot Nothing AndAlso Options.ClusterSize.SizeType = C1.Chart.ElementSizeType.Percentage AndAlso Options.ClusterSize.Value > 0 Then
                m.ClusterFraction = Math.Min(1, Options.ClusterSize.Value / 100)
            End If
            AddSeries(m, Series, Me, _stacking, _selectedSeries, SelectionStyle.StrokeColor, DataLabel, AddressOf RaiseDataLabel)
            m.BottomReserve = Scrollbars.Count * Interaction.AxisScrollbar.StripHeight
            Return m
        End Function

        ''' <summary>Adds FlexChart series to a drawing description (also used by the classic chart).</summary>
        Friend Shared Sub AddSeries(m As PlotModel, list As IEnumerable(Of Series), owner As Control, stacking As C1.Chart.Stacking, selected As Series, selectionColor As Color,
                                    chartLabel As DataLabel, raise As Func(Of Series, Integer, Double, Double, String, String))
            Dim axes As New Dictionary(Of Axis, PlotAxis)
            Dim index = 0
            For Each s In list
                Dim r = s.Resolve()
                Dim ps As New PlotSeries()
                ps.Source = s
                ps.Index = index
                ps.Name = s.Name
                ps.Kind = C1.Win.Chart.Series.KindOf(s.ChartType)
                ps.X = r.X
                ps.Y = r.Y
                ps.XIsDate = r.XIsDate
                ps.XLabels = r.XLabels
                ps.Stroke = s.Style.StrokeColor
                ps.Fill = s.Style.FillColor
                ps.StrokeWidth = s.Style.WidthOr(If(ps.Kind = PlotKind.Column, 1, 2))
                ps.Dash = s.Style.StrokeDashPattern
                ps.SymbolSize = s.SymbolSize
                If Not s.SymbolStyle.FillColor.IsEmpty AndAlso ps.Kind = PlotKind.Scatter AndAlso ps.Fill.IsEmpty Then ps.Fill = s.SymbolStyle.FillColor
                ps.InPlot = s.Visibility = C1.Chart.SeriesVisibility.Visible OrElse s.Visibility = C1.Chart.SeriesVisibility.Plot
                ps.InLegend = s.Visibility = C1.Chart.SeriesVisibility.Visible OrElse s.Visibility = C1.Chart.SeriesVisibility.Legend
                ps.Stacked = stacking <> C1.Chart.Stacking.None AndAlso ps.Kind <> PlotKind.Scatter
                ps.StackGroup = s.StackingGroup
                ps.Selected = s Is selected
                ps.SelectionColor = selectionColor
                If s.AxisY IsNot Nothing Then
                    Dim pa As PlotAxis = Nothing
                    If Not axes.TryGetValue(s.AxisY, pa) Then
                        pa = s.AxisY.ToPlotAxis(Side.Right, owner.Font)
                        axes(s.AxisY) = pa
                    End If
                    ps.AxisY = pa
                End If
                Dim dl = If(s.DataLabel, chartLabel)
                If dl IsNot Nothing AndAlso dl.Position <> C1.Chart.LabelPosition.None AndAlso dl.Content IsNot Nothing Then
                    Select Case dl.Position
                        Case C1.Chart.LabelPosition.Top, C1.Chart.LabelPosition.Auto : ps.LabelSide = LabelSide.Top
                        Case C1.Chart.LabelPosition.Bottom : ps.LabelSide = LabelSide.Bottom
                        Case C1.Chart.LabelPosition.Left : ps.LabelSide = LabelSide.Left
                        Case C1.Chart.LabelPosition.Right : ps.LabelSide = LabelSide.Right
                        Case Else : ps.LabelSide = LabelSide.Center
                    End Select
                    ps.LabelFont = dl.Style.Font
                    ps.LabelColor = If(dl.Style.StrokeColor.IsEmpty, owner.ForeColor, dl.Style.StrokeColor)
                    ps.LabelBorder = dl.Border
                    ps.LabelOffset = dl.Offset
                    Dim template = dl.Content
                    Dim ser = s
                    Dim data = r
                    ps.LabelText = Function(i As Integer) As String
                                       Dim xLabel = If(data.XLabels IsNot Nothing AndAlso i < data.XLabels.Length, data.XLabels(i), Nothing)
                                       Dim text = DataLabelBase.FormatContent(template, ser.Name, data.X(i), data.Y(i), i, xLabel, data.XIsDate)
                                       If raise Is Nothing Then Return text
                                       Return raise(ser, i, data.X(i), data.Y(i), text)
                                   End Function
                End If
                m.Series.Add(ps)
                index += 1
            Next
            ' categories of a bound x value label the x axis
            If m.AxisX.CategoryLabels Is Nothing AndAlso m.AxisX.ValueLabels Is Nothing Then
                Dim withLabels = m.Series.FirstOrDefault(Function(p) p.XLabels IsNot Nothing)
                If withLabels IsNot Nothing Then m.AxisX.CategoryLabels = withLabels.XLabels
            End If
        End Sub

        Private Function RaiseDataLabel(s As Series, index As Integer, x As Double, y As Double, text As String) As String
            Dim e As New RenderDataLabelEventArgs(CurrentEngine, s, index, x, y, text)
            RaiseEvent RenderDataLabel(Me, e)
            If e.Cancel Then Return Nothing
            Return e.Text
        End Function

        Friend Overrides Sub AfterLayout(lay As PlotLayout)
            AxisX.LastActualMin = lay.AxisX.ActualMin
            AxisX.LastActualMax = lay.AxisX.ActualMax
            AxisY.LastActualMin = lay.AxisY.ActualMin
            AxisY.LastActualMax = lay.AxisY.ActualMax
        End Sub

        Friend Overrides Sub DrawOverlays(g As Graphics, lay As PlotLayout)
            For Each layer In AnnotationLayers.ToArray()
                layer.Draw(g, lay)
            Next
            Dim i = 0
            For Each sb In Scrollbars.ToArray()
                sb.Draw(g, lay, i)
                i += 1
            Next
            For Each lm In LineMarkers.ToArray()
                lm.Draw(g, lay)
            Next
        End Sub

        ''' <summary>Extent of the x data of the visible series (for range scrollbars).</summary>
        Friend Sub XDataExtent(ByRef lo As Double, ByRef hi As Double)
            PlotPainter.XDataExtent(BuildModel(), lo, hi)
        End Sub

        ' ------------------------------------------------------------ mouse

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left OrElse CurrentLayout Is Nothing Then Return
            Dim i = 0
            For Each sb In Scrollbars
                If sb.MouseDown(e.Location, CurrentLayout, i) Then
                    _dragScrollbar = sb
                    Capture = True
                    Return
                End If
                i += 1
            Next
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If _dragScrollbar IsNot Nothing Then
                _dragScrollbar.MouseMove(e.Location, CurrentLayout)
                Return
            End If
            For Each lm In LineMarkers
                lm.MouseMove(e.Location, CurrentLayout)
            Next
            If CurrentLayout Is Nothing OrElse Not ToolTip.Active Then Return
            Dim idx As Integer
            Dim hit = PlotPainter.HitSeries(CurrentLayout, e.Location, idx)
            Dim text As String = Nothing
            If hit IsNot Nothing AndAlso idx >= 0 Then
                Dim s = TryCast(hit.Source, Series)
                Dim template = If(s IsNot Nothing AndAlso Not String.IsNullOrEmpty(s.Tooltip), s.Tooltip, If(s IsNot Nothing AndAlso Not String.IsNullOrEmpty(s.TooltipText), s.TooltipText, ToolTip.Content))
                If Not String.IsNullOrEmpty(template) AndAlso idx < hit.Count Then
                    Dim xLabel = If(hit.XLabels IsNot Nothing AndAlso idx < hit.XLabels.Length, hit.XLabels(idx), Nothing)
                    text = DataLabelBase.FormatContent(template, hit.Name, hit.X(idx), hit.Y(idx), idx, xLabel, hit.XIsDate)
                End If
            End If
            ShowTip(text)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If _dragScrollbar IsNot Nothing Then
                _dragScrollbar.MouseUp()
                _dragScrollbar = Nothing
                Capture = False
            End If
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim lay = CurrentLayout
            If lay Is Nothing OrElse e.Button <> MouseButtons.Left Then Return
            If LegendToggle Then
                For Each item In lay.LegendItems
                    If item.Bounds.Contains(e.Location) Then
                        Dim s = TryCast(item.Series.Source, Series)
                        If s IsNot Nothing Then
                            s.Visibility = If(s.Visibility = C1.Chart.SeriesVisibility.Legend, C1.Chart.SeriesVisibility.Visible, C1.Chart.SeriesVisibility.Legend)
                        End If
                        Return
                    End If
                Next
            End If
            If SelectionMode <> C1.Chart.ChartSelectionMode.None AndAlso lay.PlotRect.Contains(e.Location) Then
                Dim idx As Integer
                Dim hit = PlotPainter.HitSeries(lay, e.Location, idx)
                SelectedSeries = If(hit Is Nothing, Nothing, TryCast(hit.Source, Series))
                If SelectionMode = C1.Chart.ChartSelectionMode.Point Then SelectedIndex = If(hit Is Nothing, -1, idx)
            End If
        End Sub

        ''' <summary>Index of the point selected with SelectionMode = Point (-1: none).</summary>
        Public Property SelectedIndex As Integer = -1
    End Class

End Namespace
