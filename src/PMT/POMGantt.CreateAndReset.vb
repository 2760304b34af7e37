' Builds and clears the state of the POMGantt chart control: it resets collections and view
' values, registers operation types and resources, wires input events in the constructor, and
' paints a frame. The constructor calls Reset(False) before InitializeComponent, so every
' collection and the default properties exist before resources or types are created.
' CreateResource adds each resource to both the full and the visible collection under the same
' trimmed key, and keeps a cursor that groups fixed resources. PaintChart then scans all resources
' for the overall date span, picks a view start and has each visible resource compute its geometry
' before rows and chart are drawn.
Option Explicit On
Imports C1.Win.FlexChart
Imports System.Drawing.Drawing2D

Namespace PMT
Partial Public Class POMGantt
    Inherits System.Windows.Forms.UserControl

#Region " Private data members "

    'Holds the last index used to create a resource.








#End Region

    ''' <summary>
    ''' Full reset, which also restores default properties and the operation type store.
    ''' </summary>
    Public Sub Reset()
        Reset(False)
    End Sub

    ''' <summary>
    ''' Resets the chart.
    ''' </summary>
    Public Sub Reset(ByVal onlyResetData As Boolean)
        ' Hover and drag references are cleared and every collection is replaced by a new one,
        ' while the resource counter restarts so new resource indexes begin again at 0.
        DraggedOperation = Nothing
        HoveredResource = Nothing
        DraggedResource = Nothing
        _dragType = DragTypes.NotAllowed
        _operations = New Collection
        _resources = New Collection
        VisibleResources = New Collection
        _connectorItems = New Collection
        _jobs = New Collection
        _resourceCounter = 0
        _minimumWidth = 0.0!
        HoveredOperation = Nothing
        HoveredJob = Nothing
        ' Date and view values go to NaN, which PaintChart treats as unset.
        MinDate = Double.NaN
        EndPeriod = Double.NaN
        ViewStart = Double.NaN
        ChartHeight = Double.NaN

        _connectorVisibility = ConnectorVisibility.Never
        ResetZoom(False)
        _cursor = New ResourceCursor
        VisibleBounds = New Rectangle(Int32.MinValue, 0, 0, 0)

        ' Only a full reset replaces Defaults, restarts the type count held in _hoverColumn, makes
        ' an operation type array with slots 0 to 10 and turns SnapToPeriod on, since that
        ' property reads _isDragging.
        If Not (onlyResetData) Then
            Me.Defaults = New GanttProperties
            _hoverColumn = 0
            ReDim _operationTypes(10)
            _isDragging = True
        End If
    End Sub

    ''' <summary>
    ''' Backed by _isDragging; a full Reset sets it to True.
    ''' </summary>
    Public Property SnapToPeriod() As Boolean
        Get
            Return _isDragging
        End Get
        Set(ByVal Value As Boolean)
            _isDragging = Value
        End Set
    End Property

    ''' <summary>
    ''' _hoverColumn is the next free slot. After a full Reset the upper bound is 10, so types fill
    ''' slots 0 to 9; the call made when _hoverColumn is 10 grows the array to bound 20 before
    ''' filling slot 10, leaving at least one spare slot.
    ''' </summary>
    Public Function CreateType() As GanttProperties.OperationType

        'See if the index is at the end of the array
        If _hoverColumn = UBound(_operationTypes) Then
            ReDim Preserve _operationTypes(_hoverColumn + 10)
        End If

        'Create the new one
        _operationTypes(_hoverColumn) = New GanttProperties.OperationType

        'Set the index
        _operationTypes(_hoverColumn).IdStore = _hoverColumn

        'Increment the type count
        _hoverColumn = _hoverColumn + 1

        'Dont increment the index since we are calling for the last one
        CreateType = _operationTypes(_hoverColumn - 1)
    End Function
    ''' <summary>
    ''' The shorter overloads pass an empty caption and a non-fixed resource.
    ''' </summary>
    Public Function CreateResource(ByVal resourceKey As String) As Resource
        CreateResource = CreateResource(resourceKey, "")
    End Function
    Public Function CreateResource(ByVal resourceKey As String, ByVal resourceCaption As String) As Resource
        CreateResource = CreateResource(resourceKey, resourceCaption, False)
    End Function
    Public Function CreateResource(ByVal resourceKey As String, ByVal resourceCaption As String, ByVal fixed As Boolean) As Resource

        Dim result As Resource = New Resource
        Dim MaxWidth As Single
        Dim s As SizeF

        'Set some default properties
        result.Index = _resourceCounter
        _resourceCounter = _resourceCounter + 1
        result.Caption = resourceCaption
        result.Key = Trim(resourceKey)

        result.Visible = True
        result.Fixed = fixed

        Try

            ' key_used is the After position given to Collection.Add; left Nothing, the resource
            ' is appended. Fixed resources go after position _cursor.End, others after position
            ' _cursor.Count2 - 1.
            Dim key_used As Object = Nothing

            If fixed Then
                If _cursor.[End] > 0 Then
                    key_used = _cursor.[End]
                End If

            ElseIf _cursor.Count2 > 0 Then
                key_used = _cursor.Count2 - 1
            End If

            ' Adding a key that already exists makes Collection.Add throw, which the Catch reports
            ' as DuplicateResource.
            _resources.Add(result, result.Key, , key_used)
            VisibleResources.Add(result, result.Key, , key_used)

            If _firstResource = 0 Then
                _firstResource = 1
            End If

            ' Example: three non-fixed resources, then the first fixed one with End at 0: it is
            ' appended at position 4, key_used becomes 3 and End becomes 4, so the next fixed
            ' resource goes after position 4.
            If fixed Then
                If key_used Is Nothing Then
                    key_used = _resources.Count - 1
                End If
                If _cursor.Count2 < 0 Then
                    _cursor.Count2 = CInt(key_used + 1)
                End If
                _cursor.[End] = CInt(key_used + 1)
            End If
        Catch ex As Exception

            'Throw an error re-adding an existing resource
            Throw New GanttError(GanttError.ErrorTypes.DuplicateResource)

        End Try

        ' Reached only after a successful add; _minimumWidth keeps the widest caption measured in
        ' the resource label font.
        s = Me.CreateGraphics.MeasureString(result.Caption, Defaults.Resource.LabelFont)
        MaxWidth = s.Width
        If Me._minimumWidth < MaxWidth Then
            Me._minimumWidth = MaxWidth
        End If

        CreateResource = result
    End Function

    Public Sub New()
        MyBase.New()

        _canvasInfo = Nothing
        ViewportSize = New Size(0, 0)
        _firstResource = 0
        _hoverColumn = 0
        _captionText = ""
        _labelText = ""

        ' The control draws itself entirely in its own paint handling, with optimized double
        ' buffering.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)

        _bufferContext = BufferedGraphicsManager.Current
        Reset(False)

        'Necessary by the new Windows form designer
        InitializeComponent()
        ' Both MouseMove handlers run on every move; the scrollbar handlers are attached after
        ' InitializeComponent, so those controls must exist by then.
        AddHandler MouseDown, AddressOf HandleMouseDown
        AddHandler MouseMove, AddressOf HandleMouseMove
        AddHandler MouseMove, AddressOf HandleChartMouseMove
        AddHandler MouseDoubleClick, AddressOf HandleMouseDoubleClick
        AddHandler MouseWheel, AddressOf HandleMouseWheel
        AddHandler Resize, AddressOf HandleResize
        AddHandler hsbGantt.Scroll, AddressOf HandleHorizontalScroll
        AddHandler vsbGantt.Scroll, AddressOf HandleVerticalScroll

        _selectedResource2 = Nothing
        ScrollOffset = Double.NaN
    End Sub

#Region "Draw Methods - Gantt specific"

    ''' <summary>
    ''' Painting through this path is always a full redraw.
    ''' </summary>
    Private Sub PaintCanvas(ByVal info As CanvasInfo)
        PaintChart(info, True)
    End Sub
    Private Sub PaintChart(ByVal info As CanvasInfo, ByVal fullRedraw As Boolean)

        Dim r As Resource
        Dim i As Integer
        Dim k As Integer
        Dim u As Integer
        Dim d As Double

        ' Any exception ends the paint silently, and Finally still resumes layout.
        Try
            SuspendLayout()
            info.Canvas.FillRectangle(New SolidBrush(BackColor), ClientRectangle)

            If Defaults.Chart.Background IsNot Nothing Then
                ' The background is inset by the border pen width on each side and also shrunk by
                ' the shadow width.
                DrawOperationBar(info.Canvas, New RectangleF(info.UL.X + Defaults.Chart.Background.BorderPen.Width, _
                    info.UL.Y + Defaults.Chart.Background.BorderPen.Width, _
                    info.LR.X - 2 * Defaults.Chart.Background.BorderPen.Width - Defaults.Chart.Background.ShadowWidth, _
                    info.LR.Y - 2 * Defaults.Chart.Background.BorderPen.Width - Defaults.Chart.Background.ShadowWidth), _
                    Defaults.Chart.Background)
            End If

            ' The date span is rebuilt from scratch on every paint, over all resources including
            ' hidden ones.
            MinDate = Double.NaN
            EndPeriod = Double.NaN

            'loop through all the resources
            For k = 1 To _resources.Count
                r = _resources.Item(k)

                For i = 0 To r._operationCount - 1

                    'Update the start and end date if necessary
                    MinDate = Math.Min(CDbl(IIf(Double.IsNaN(MinDate), Double.MaxValue, MinDate)), r._operations(i).StartDate)
                    EndPeriod = Math.Max(CDbl(IIf(Double.IsNaN(EndPeriod), Double.MinValue, EndPeriod)), r._operations(i).EndDate)

                Next

                ' For fixed load views, column 0 and the last column of row 0 in the load,
                ' capacity and line data are taken as the earliest and latest times.
                If r.Fixed And r.ViewType = Resource.ViewTypes.Loads Then

                    If Not r.LoadData Is Nothing Then
                        MinDate = Math.Min(CDbl(IIf(Double.IsNaN(MinDate), Double.MaxValue, MinDate)), _
                            r.LoadData(0, 0))
                        EndPeriod = Math.Max(CDbl(IIf(Double.IsNaN(EndPeriod), Double.MinValue, EndPeriod)), _
                            r.LoadData(0, UBound(r.LoadData, 2)))
                    End If

                    If Not r.CapacityData Is Nothing Then
                        MinDate = Math.Min(CDbl(IIf(Double.IsNaN(MinDate), Double.MaxValue, MinDate)), _
                            r.CapacityData(0, 0))
                        EndPeriod = Math.Max(CDbl(IIf(Double.IsNaN(EndPeriod), Double.MinValue, EndPeriod)), _
                            r.CapacityData(0, UBound(r.CapacityData, 2)))
                    End If

                    For u = 0 To r.Lines.Count - 1
                        MinDate = Math.Min(CDbl(IIf(Double.IsNaN(MinDate), Double.MaxValue, MinDate)), _
                            r.Lines(u).LineData(0, 0))
                        EndPeriod = Math.Max(CDbl(IIf(Double.IsNaN(EndPeriod), Double.MinValue, EndPeriod)), _
                            r.Lines(u).LineData(0, UBound(r.Lines(u).LineData, 2)))
                    Next

                End If

            Next k

            ' The view start is PreviousEnd if set, otherwise ViewStart, otherwise MinDate; with
            ' all three NaN it stays NaN.
            d = CDbl(IIf(Double.IsNaN(PreviousEnd), IIf(Double.IsNaN(ViewStart), MinDate, ViewStart), PreviousEnd))

            For k = 1 To _resources.Count
                r = _resources.Item(k)
                If r.Visible Then
                    ' Each visible resource lays out the window from d to d plus the current
                    ' period.
                    r.ComputeGeometry(d, d + GetCurrentPeriod(), ViewStart, ChartHeight)
                End If

            Next

            ' Chart layout and resource heights are recalculated only on a full redraw.
            If fullRedraw Then

                info.LayoutChart(Me)

                info.ComputeResourceHeights(Me)

            End If

            RenderGanttRows(info, d)

            ' This is the overload taking the start value, not a recursive call.
            PaintChart(info, d)

            If Defaults.Chart.ClipChartArea Then
                ' Clipping keeps drawing inside the chart area, one pixel wider than its width.
                info.Canvas.SetClip(New Rectangle(CInt(info.ChartArea.Location.X), CInt(info.ChartArea.Location.Y), CInt(info.ChartArea.Size.Width + 1), CInt(info.ChartArea.Size.Height)), CombineMode.Replace)
            End If

            DrawChart(info, d)

            If Defaults.Chart.ClipChartArea Then
                info.Canvas.ResetClip()
            End If

            If Not Double.IsNaN(PreviousEnd) Then
                PreviousEnd = d
            End If

        Catch ex As Exception
        Finally
            ResumeLayout()
        End Try
    End Sub

#End Region
End Class
End Namespace
