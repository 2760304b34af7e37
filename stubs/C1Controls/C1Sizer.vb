' Stand-in for ComponentOne C1Sizer (C1.Win.C1Sizer), surface: shared/thirdparty/C1Sizer.md.
'
' C1Sizer is a Panel that divides its client area into a grid of rows and columns (bands) and
' keeps its child controls attached to that grid: when the sizer is resized, or code changes a
' band's Size, the bands are laid out again and every child moves and stretches with the part of
' the grid it covered. A child stays exactly where the designer (or code) put it as long as the
' grid does not change.
'
' Name collisions: Grid, Band, RowCollection, ColumnCollection and Gradient are declared inside
' the module SizerGridTypes. Visual Basic promotes them to the namespace (so
' C1.Win.C1Sizer.RowCollection and an unqualified RowCollection in a file that imports only
' C1.Win.C1Sizer both work), but with lower priority than types declared directly in an imported
' namespace. A file that imports both C1.Win.C1FlexGrid and C1.Win.C1Sizer (PMT/Ablauf.UiHelpers.vb)
' therefore gets C1FlexGrid's RowCollection / ColumnCollection for the unqualified names, which is
' what it means, instead of an ambiguity error (BC30561). This needs C1FlexGrid's types to be
' declared directly in their namespace (not inside a module).

Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace Global.C1.Win.C1Sizer

    ''' <summary>Handler of <see cref="C1Sizer.SplitterMoved"/>.</summary>
    Public Delegate Sub C1SizerEventHandler(sender As Object, e As C1SizerEventArgs)

    ''' <summary>Arguments of <see cref="C1Sizer.SplitterMoved"/>.</summary>
    Public Class C1SizerEventArgs
        Inherits EventArgs

        Private ReadOnly _band As Band

        Public Sub New()
        End Sub

        Public Sub New(band As Band)
            _band = band
        End Sub

        ''' <summary>The band whose splitter was moved (Nothing if not known).</summary>
        Public ReadOnly Property Band As Band
            Get
                Return _band
            End Get
        End Property
    End Class

    ''' <summary>Direction of the background gradient.</summary>
    Public Enum GradientMode
        None = 0
        Horizontal = 1
        Vertical = 2
        ForwardDiagonal = 3
        BackwardDiagonal = 4
    End Enum

    ''' <summary>Container control that lays out its children on a grid of bands.</summary>
    <DefaultEvent("SplitterMoved")>
    Public Class C1Sizer
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly _grid As Grid
        Private ReadOnly _gradient As Gradient
        Private _splitterWidth As Integer = 4
        Private _initCount As Integer
        Private _applying As Boolean

        ' Breakpoints of the last band layout (see BandCollection.Arrange); Nothing before the
        ' first layout.
        Private _xPoints As Integer()
        Private _yPoints As Integer()

        ' Where each child sits on the grid, recorded against the breakpoints of its time.
        Private ReadOnly _anchors As New Dictionary(Of Control, ChildAnchor)

        ' Splitter dragging.
        Private _dragBand As Band
        Private _dragIsRow As Boolean
        Private _dragStart As Integer

        Public Event SplitterMoved As C1SizerEventHandler

        Public Sub New()
            MyBase.New()
            _grid = New Grid(Me)
            _gradient = New Gradient(Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            _grid.Rows.AddBand(New Band(100.0R, False, False))
            _grid.Columns.AddBand(New Band(100.0R, False, False))
        End Sub

        Protected Overrides ReadOnly Property DefaultPadding As Padding
            Get
                Return New Padding(4)
            End Get
        End Property

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(200, 100)
            End Get
        End Property

        ''' <summary>The rows and columns of the layout grid.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Grid As Grid
            Get
                Return _grid
            End Get
        End Property

        ''' <summary>Background gradient.</summary>
        Public ReadOnly Property Gradient As Gradient
            Get
                Return _gradient
            End Get
        End Property

        ''' <summary>Space in pixels between two bands (the splitter bars).</summary>
        <DefaultValue(4)>
        Public Property SplitterWidth As Integer
            Get
                Return _splitterWidth
            End Get
            Set(value As Integer)
                If value < 0 Then value = 0
                If value <> _splitterWidth Then
                    _splitterWidth = value
                    RequestGridLayout()
                End If
            End Set
        End Property

        ''' <summary>
        ''' The grid in its serialized form: the rows, a tab (or line break), then the columns; each
        ''' band written as "percent:IsFixedSize:IsSplitter;", the percentage being the band's
        ''' share of the client extent. An empty string means one row and one column.
        ''' </summary>
        Public Property GridDefinition As String
            Get
                Return _grid.Rows.ToDefinition(ClientSize.Height) & vbTab & _grid.Columns.ToDefinition(ClientSize.Width)
            End Get
            Set(value As String)
                ParseDefinition(value)
                ' Children stay where they are and are attached to the new grid.
                _anchors.Clear()
                _xPoints = Nothing
                _yPoints = Nothing
                RequestGridLayout()
            End Set
        End Property

        Private Sub ParseDefinition(definition As String)
            Dim sections As New List(Of String)
            If definition IsNot Nothing Then
                ' Sections are separated by a tab and/or line breaks; anything that carries no band
                ' ("?" placeholders, blank lines) is ignored.
                For Each part As String In definition.Split(New Char() {ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                    If part.Contains(":") Then sections.Add(part)
                Next
            End If
            _grid.Rows.ClearBands()
            _grid.Columns.ClearBands()
            If sections.Count > 0 Then ParseBands(sections(0), _grid.Rows)
            If sections.Count > 1 Then ParseBands(sections(1), _grid.Columns)
            If _grid.Rows.Count = 0 Then _grid.Rows.AddBand(New Band(100.0R, False, False))
            If _grid.Columns.Count = 0 Then _grid.Columns.AddBand(New Band(100.0R, False, False))
        End Sub

        Private Shared Sub ParseBands(section As String, target As BandCollection)
            For Each item As String In section.Split(";"c)
                Dim fields As String() = item.Trim().Split(":"c)
                If fields.Length = 0 OrElse fields(0).Trim().Length = 0 Then Continue For
                Dim pct As Double
                If Not Double.TryParse(fields(0).Trim(), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, pct) Then Continue For
                Dim isFixed As Boolean = fields.Length > 1 AndAlso String.Equals(fields(1).Trim(), "True", StringComparison.OrdinalIgnoreCase)
                Dim isSplitter As Boolean = fields.Length > 2 AndAlso String.Equals(fields(2).Trim(), "True", StringComparison.OrdinalIgnoreCase)
                target.AddBand(New Band(Math.Max(0.0R, pct), isFixed, isSplitter))
            Next
        End Sub

#Region "ISupportInitialize"

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
            If _initCount = 0 Then
                ' The designer has placed every child for the current size: attach them to the
                ' grid as it is laid out for that size.
                _anchors.Clear()
                _xPoints = Nothing
                _yPoints = Nothing
                LayoutGrid()
            End If
        End Sub

#End Region

#Region "Layout"

        Friend Sub RequestGridLayout()
            If _initCount > 0 Then Return
            If IsHandleCreated Then
                PerformLayout()
            Else
                LayoutGrid()
            End If
            Invalidate()
        End Sub

        Friend Sub BandSizeSet(band As Band)
            ' At the next layout the band keeps exactly the size just set; the other flexible
            ' bands of its direction take up the difference.
            band.PinnedForNextLayout = True
            RequestGridLayout()
        End Sub

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            ' Docked children are laid out by the base panel. Moves it makes to grid children
            ' (anchoring) are overridden by the grid, so they do not detach them.
            Dim wasApplying As Boolean = _applying
            _applying = True
            Try
                MyBase.OnLayout(levent)
            Finally
                _applying = wasApplying
            End Try
            If _initCount = 0 Then LayoutGrid()
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            AddHandler e.Control.LocationChanged, AddressOf Child_BoundsChanged
            AddHandler e.Control.SizeChanged, AddressOf Child_BoundsChanged
            _anchors.Remove(e.Control)
        End Sub

        Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
            RemoveHandler e.Control.LocationChanged, AddressOf Child_BoundsChanged
            RemoveHandler e.Control.SizeChanged, AddressOf Child_BoundsChanged
            _anchors.Remove(e.Control)
            MyBase.OnControlRemoved(e)
        End Sub

        Private Sub Child_BoundsChanged(sender As Object, e As EventArgs)
            ' Moved or resized by code (not by the grid): it is attached again, where it now is,
            ' at the next layout.
            If Not _applying Then _anchors.Remove(DirectCast(sender, Control))
        End Sub

        ''' <summary>Lays the bands out for the current client size and moves the children with them.</summary>
        Private Sub LayoutGrid()
            If _applying Then Return
            ComputeBands()
            _applying = True
            Try
                For Each child As Control In Controls
                    If child.Dock <> DockStyle.None Then Continue For
                    Dim anchor As ChildAnchor = Nothing
                    If Not _anchors.TryGetValue(child, anchor) Then
                        ' Not attached yet (just added, or moved/resized/scaled by code since the
                        ' last layout): attached where it is now, against the grid as it is now.
                        anchor = ChildAnchor.Record(child.Bounds, _xPoints, _yPoints)
                        _anchors(child) = anchor
                    End If
                    Dim target As Rectangle = anchor.Apply(_xPoints, _yPoints)
                    If child.Bounds <> target Then child.Bounds = target
                Next
            Finally
                _applying = False
            End Try
        End Sub

        Private Sub ComputeBands()
            Dim cs As Size = ClientSize
            Dim pad As Padding = Padding
            _xPoints = _grid.Columns.Arrange(cs.Width, pad.Left, pad.Right, _splitterWidth)
            _yPoints = _grid.Rows.Arrange(cs.Height, pad.Top, pad.Bottom, _splitterWidth)
            Dim w As Integer = Math.Max(0, cs.Width - pad.Horizontal)
            Dim h As Integer = Math.Max(0, cs.Height - pad.Vertical)
            For i As Integer = 0 To _grid.Rows.Count - 1
                Dim b As Band = _grid.Rows(i)
                b.SetBounds(New Rectangle(pad.Left, b.Start, w, b.Length))
            Next
            For i As Integer = 0 To _grid.Columns.Count - 1
                Dim b As Band = _grid.Columns(i)
                b.SetBounds(New Rectangle(b.Start, pad.Top, b.Length, h))
            Next
        End Sub

        ''' <summary>Makes sure the band bounds are current (Band.Bounds/Size read before any layout).</summary>
        Friend Sub EnsureBands()
            If _xPoints Is Nothing OrElse _yPoints Is Nothing Then ComputeBands()
        End Sub

#End Region

#Region "Painting"

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            If _gradient.Mode = GradientMode.None OrElse ClientSize.Width <= 0 OrElse ClientSize.Height <= 0 Then
                MyBase.OnPaintBackground(e)
                Return
            End If
            Dim c2 As Color = If(_gradient.BackColor2.IsEmpty, BackColor, _gradient.BackColor2)
            Dim angle As Single
            Select Case _gradient.Mode
                Case GradientMode.Horizontal : angle = 0.0F
                Case GradientMode.Vertical : angle = 90.0F
                Case GradientMode.ForwardDiagonal : angle = 45.0F
                Case Else : angle = 135.0F
            End Select
            Using brush As New LinearGradientBrush(ClientRectangle, BackColor, c2, angle)
                If _gradient.Blend IsNot Nothing AndAlso _gradient.Blend.Factors IsNot Nothing AndAlso
                   _gradient.Blend.Positions IsNot Nothing AndAlso _gradient.Blend.Factors.Length >= 2 AndAlso
                   _gradient.Blend.Factors.Length = _gradient.Blend.Positions.Length Then
                    brush.Blend = _gradient.Blend
                End If
                e.Graphics.FillRectangle(brush, ClientRectangle)
            End Using
        End Sub

#End Region

#Region "Splitters"

        Private Function SplitterAt(p As Point, ByRef isRow As Boolean) As Band
            EnsureBands()
            For i As Integer = 0 To _grid.Rows.Count - 2
                Dim b As Band = _grid.Rows(i)
                If b.IsSplitter AndAlso p.Y >= b.Start + b.Length AndAlso p.Y < _grid.Rows(i + 1).Start Then
                    isRow = True
                    Return b
                End If
            Next
            For i As Integer = 0 To _grid.Columns.Count - 2
                Dim b As Band = _grid.Columns(i)
                If b.IsSplitter AndAlso p.X >= b.Start + b.Length AndAlso p.X < _grid.Columns(i + 1).Start Then
                    isRow = False
                    Return b
                End If
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Return
            Dim isRow As Boolean
            _dragBand = SplitterAt(e.Location, isRow)
            _dragIsRow = isRow
            _dragStart = If(isRow, e.Y, e.X)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If _dragBand Is Nothing Then
                Dim isRow As Boolean
                Dim b As Band = SplitterAt(e.Location, isRow)
                Cursor = If(b Is Nothing, Cursors.Default, If(isRow, Cursors.HSplit, Cursors.VSplit))
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If _dragBand Is Nothing Then Return
            Dim band As Band = _dragBand
            _dragBand = Nothing
            Dim delta As Integer = If(_dragIsRow, e.Y, e.X) - _dragStart
            If delta = 0 Then Return
            Dim bands As BandCollection = If(_dragIsRow, DirectCast(_grid.Rows, BandCollection), _grid.Columns)
            Dim index As Integer = bands.IndexOf(band)
            If index < 0 OrElse index + 1 >= bands.Count Then Return
            Dim nextBand As Band = bands(index + 1)
            delta = Math.Max(-band.Length, Math.Min(delta, nextBand.Length))
            band.SetSizeSilently(band.Length + delta)
            nextBand.SetSizeSilently(nextBand.Length - delta)
            RequestGridLayout()
            OnSplitterMoved(New C1SizerEventArgs(band))
        End Sub

        Protected Overridable Sub OnSplitterMoved(e As C1SizerEventArgs)
            RaiseEvent SplitterMoved(Me, e)
        End Sub

#End Region

        ''' <summary>Where a child sits on the grid: each edge as (segment, fraction of segment).</summary>
        Private NotInheritable Class ChildAnchor
            Private _left, _right, _top, _bottom As EdgeAnchor

            Public Shared Function Record(bounds As Rectangle, xs As Integer(), ys As Integer()) As ChildAnchor
                Dim a As New ChildAnchor()
                a._left = EdgeAnchor.Record(bounds.Left, xs)
                a._right = EdgeAnchor.Record(bounds.Right, xs)
                a._top = EdgeAnchor.Record(bounds.Top, ys)
                a._bottom = EdgeAnchor.Record(bounds.Bottom, ys)
                Return a
            End Function

            Public Function Apply(xs As Integer(), ys As Integer()) As Rectangle
                Dim l As Integer = _left.Apply(xs)
                Dim r As Integer = _right.Apply(xs)
                Dim t As Integer = _top.Apply(ys)
                Dim b As Integer = _bottom.Apply(ys)
                Return Rectangle.FromLTRB(l, t, Math.Max(l, r), Math.Max(t, b))
            End Function
        End Class

        ''' <summary>
        ''' One edge coordinate relative to the breakpoints of one direction: the breakpoints are
        ''' 0, the start and end of every band, and the client extent, so the segments between them
        ''' are the padding, the bands and the splitter gaps.
        ''' </summary>
        Private Structure EdgeAnchor
            Private _segment As Integer   ' index of the segment's first breakpoint; -1 = past the end
            Private _fraction As Double
            Private _offset As Integer    ' used when _segment = -1 (from the end) or -2 (before 0)

            Public Shared Function Record(v As Integer, points As Integer()) As EdgeAnchor
                Dim a As New EdgeAnchor()
                Dim last As Integer = points.Length - 1
                If v < 0 Then
                    a._segment = -2
                    a._offset = v
                    Return a
                End If
                If v >= points(last) Then
                    a._segment = -1
                    a._offset = v - points(last)
                    Return a
                End If
                For k As Integer = 0 To last - 1
                    If v >= points(k) AndAlso v < points(k + 1) Then
                        a._segment = k
                        a._fraction = (v - points(k)) / CDbl(points(k + 1) - points(k))
                        Return a
                    End If
                Next
                a._segment = -1
                a._offset = v - points(last)
                Return a
            End Function

            Public Function Apply(points As Integer()) As Integer
                Dim last As Integer = points.Length - 1
                Select Case _segment
                    Case -2 : Return _offset
                    Case -1 : Return points(last) + _offset
                End Select
                If _segment >= last Then Return points(last)
                Return points(_segment) + CInt(Math.Round(_fraction * (points(_segment + 1) - points(_segment))))
            End Function
        End Structure

    End Class

    ''' <summary>
    ''' Grid types of the sizer. Declared in a module so that their names rank below types of the
    ''' same name declared directly in another imported namespace (see the file header).
    ''' </summary>
    Public Module SizerGridTypes

        ''' <summary>The layout grid of a <see cref="C1Sizer"/>.</summary>
        Public Class Grid
            Private ReadOnly _owner As C1Sizer
            Private ReadOnly _rows As RowCollection
            Private ReadOnly _columns As ColumnCollection

            Friend Sub New(owner As C1Sizer)
                _owner = owner
                _rows = New RowCollection(owner)
                _columns = New ColumnCollection(owner)
            End Sub

            Public ReadOnly Property Rows As RowCollection
                Get
                    Return _rows
                End Get
            End Property

            Public ReadOnly Property Columns As ColumnCollection
                Get
                    Return _columns
                End Get
            End Property
        End Class

        ''' <summary>A row or column of the grid.</summary>
        Public Class Band
            Private _owner As BandCollection
            Private _size As Double           ' pixels once laid out; the definition's percentage before
            Private _isPercent As Boolean
            Private _isFixedSize As Boolean
            Private _isSplitter As Boolean
            Private _bounds As Rectangle
            Private _start As Integer
            Private _length As Integer

            Public Sub New()
                Me.New(0.0R, False, False)
            End Sub

            Friend Sub New(percent As Double, isFixedSize As Boolean, isSplitter As Boolean)
                _size = percent
                _isPercent = True
                _isFixedSize = isFixedSize
                _isSplitter = isSplitter
            End Sub

            ''' <summary>Set when code sets Size: the next layout keeps that size exactly.</summary>
            Friend PinnedForNextLayout As Boolean

            Friend Property Owner As BandCollection
                Get
                    Return _owner
                End Get
                Set(value As BandCollection)
                    _owner = value
                End Set
            End Property

            ''' <summary>Size of the band in pixels. Setting it resizes this band; the other flexible bands take up the difference.</summary>
            Public Property Size As Integer
                Get
                    If _owner IsNot Nothing Then _owner.Sizer.EnsureBands()
                    Return _length
                End Get
                Set(value As Integer)
                    _size = Math.Max(0, value)
                    _isPercent = False
                    _length = CInt(_size)
                    If _owner IsNot Nothing Then _owner.Sizer.BandSizeSet(Me)
                End Set
            End Property

            ''' <summary>True: the band keeps its pixel size when the sizer is resized.</summary>
            Public Property IsFixedSize As Boolean
                Get
                    Return _isFixedSize
                End Get
                Set(value As Boolean)
                    If value <> _isFixedSize Then
                        _isFixedSize = value
                        If _owner IsNot Nothing Then _owner.Sizer.RequestGridLayout()
                    End If
                End Set
            End Property

            ''' <summary>True: the gap after this band is a splitter the user can drag.</summary>
            Public Property IsSplitter As Boolean
                Get
                    Return _isSplitter
                End Get
                Set(value As Boolean)
                    _isSplitter = value
                End Set
            End Property

            ''' <summary>The band's rectangle in the sizer's client area (a row spans the grid's width, a column its height).</summary>
            Public ReadOnly Property Bounds As Rectangle
                Get
                    If _owner IsNot Nothing Then _owner.Sizer.EnsureBands()
                    Return _bounds
                End Get
            End Property

            ''' <summary>Index of the band in its collection (-1 when not in one).</summary>
            Public ReadOnly Property Index As Integer
                Get
                    If _owner Is Nothing Then Return -1
                    Return _owner.IndexOf(Me)
                End Get
            End Property

            Friend ReadOnly Property Start As Integer
                Get
                    Return _start
                End Get
            End Property

            Friend ReadOnly Property Length As Integer
                Get
                    Return _length
                End Get
            End Property

            Friend Sub SetBounds(r As Rectangle)
                _bounds = r
            End Sub

            Friend Sub SetSizeSilently(pixels As Integer)
                _size = Math.Max(0, pixels)
                _isPercent = False
            End Sub

            ''' <summary>The band's wanted size in pixels for a client extent.</summary>
            Friend Function Wanted(extent As Integer) As Double
                If _isPercent Then Return _size * extent / 100.0R
                Return _size
            End Function

            Friend Sub Place(start As Integer, length As Integer, exactSize As Double)
                _start = start
                _length = length
                _size = exactSize
                _isPercent = False
            End Sub

            Friend Function Percent(extent As Integer) As Double
                If _isPercent Then Return _size
                If extent <= 0 Then Return 0
                Return _size * 100.0R / extent
            End Function
        End Class

        ''' <summary>Common base of <see cref="RowCollection"/> and <see cref="ColumnCollection"/>.</summary>
        Public MustInherit Class BandCollection
            Inherits System.Collections.ObjectModel.Collection(Of Band)

            Private ReadOnly _sizer As C1Sizer
            Private _quiet As Boolean

            Friend Sub New(sizer As C1Sizer)
                _sizer = sizer
            End Sub

            Friend ReadOnly Property Sizer As C1Sizer
                Get
                    Return _sizer
                End Get
            End Property

            Protected Overrides Sub InsertItem(index As Integer, item As Band)
                If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
                item.Owner = Me
                MyBase.InsertItem(index, item)
                If Not _quiet Then _sizer.RequestGridLayout()
            End Sub

            Protected Overrides Sub SetItem(index As Integer, item As Band)
                If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
                Me(index).Owner = Nothing
                item.Owner = Me
                MyBase.SetItem(index, item)
                If Not _quiet Then _sizer.RequestGridLayout()
            End Sub

            Protected Overrides Sub RemoveItem(index As Integer)
                Me(index).Owner = Nothing
                MyBase.RemoveItem(index)
                If Not _quiet Then _sizer.RequestGridLayout()
            End Sub

            Protected Overrides Sub ClearItems()
                For Each b As Band In Me
                    b.Owner = Nothing
                Next
                MyBase.ClearItems()
                If Not _quiet Then _sizer.RequestGridLayout()
            End Sub

            ''' <summary>
            ''' The band at an index. The grid's layout string is often one of the program's hidden
            ''' strings, which holds no bands here; a band that code reaches beyond the ones there are
            ''' is added (sharing the space with the others), so that the code can size it.
            ''' </summary>
            Default Public Shadows Property Item(index As Integer) As Band
                Get
                    While index >= Count
                        Add(New Band(100.0R, False, False))
                    End While
                    Return MyBase.Item(index)
                End Get
                Set(value As Band)
                    MyBase.Item(index) = value
                End Set
            End Property

            Friend Sub AddBand(b As Band)
                _quiet = True
                Try
                    Add(b)
                Finally
                    _quiet = False
                End Try
            End Sub

            Friend Sub ClearBands()
                _quiet = True
                Try
                    Clear()
                Finally
                    _quiet = False
                End Try
            End Sub

            ''' <summary>
            ''' Lays the bands out along an extent and returns the breakpoints: 0, then the start and
            ''' the end of every band, then the extent. Fixed bands (and a band whose Size code just
            ''' set) keep their size; the others share the rest in proportion to their current sizes.
            ''' </summary>
            Friend Function Arrange(extent As Integer, padStart As Integer, padEnd As Integer, gap As Integer) As Integer()
                Dim n As Integer = Count
                Dim points As New List(Of Integer) From {0}
                If n = 0 Then
                    points.Add(extent)
                    Return points.ToArray()
                End If
                Dim available As Double = Math.Max(0, extent - padStart - padEnd - gap * (n - 1))
                Dim sizes(n - 1) As Double
                Dim fixedTotal As Double = 0
                Dim flexTotal As Double = 0
                For i As Integer = 0 To n - 1
                    Dim b As Band = Me(i)
                    sizes(i) = b.Wanted(extent)
                    If b.IsFixedSize OrElse b.PinnedForNextLayout Then
                        fixedTotal += sizes(i)
                    Else
                        flexTotal += sizes(i)
                    End If
                Next
                Dim rest As Double = Math.Max(0, available - fixedTotal)
                Dim flexCount As Integer = 0
                For i As Integer = 0 To n - 1
                    If Not (Me(i).IsFixedSize OrElse Me(i).PinnedForNextLayout) Then flexCount += 1
                Next
                For i As Integer = 0 To n - 1
                    Dim b As Band = Me(i)
                    If b.IsFixedSize OrElse b.PinnedForNextLayout Then Continue For
                    If flexTotal > 0 Then
                        sizes(i) = rest * sizes(i) / flexTotal
                    Else
                        sizes(i) = rest / flexCount
                    End If
                Next
                ' Pixel edges from the running sum, so rounding never leaves gaps.
                Dim pos As Double = padStart
                For i As Integer = 0 To n - 1
                    Dim startPx As Integer = CInt(Math.Round(pos))
                    pos += sizes(i)
                    Dim endPx As Integer = CInt(Math.Round(pos))
                    Me(i).Place(startPx, endPx - startPx, sizes(i))
                    Me(i).PinnedForNextLayout = False
                    points.Add(startPx)
                    points.Add(endPx)
                    If i < n - 1 Then pos += gap
                Next
                points.Add(Math.Max(extent, points(points.Count - 1)))
                Return points.ToArray()
            End Function

            Friend Function ToDefinition(extent As Integer) As String
                Dim sb As New Text.StringBuilder()
                For Each b As Band In Me
                    sb.Append(b.Percent(extent).ToString("R", Globalization.CultureInfo.InvariantCulture))
                    sb.Append(":"c).Append(If(b.IsFixedSize, "True", "False"))
                    sb.Append(":"c).Append(If(b.IsSplitter, "True", "False"))
                    sb.Append(";"c)
                Next
                Return sb.ToString()
            End Function
        End Class

        ''' <summary>The rows of the grid, top to bottom.</summary>
        Public Class RowCollection
            Inherits BandCollection

            Friend Sub New(sizer As C1Sizer)
                MyBase.New(sizer)
            End Sub
        End Class

        ''' <summary>The columns of the grid, left to right.</summary>
        Public Class ColumnCollection
            Inherits BandCollection

            Friend Sub New(sizer As C1Sizer)
                MyBase.New(sizer)
            End Sub
        End Class

        ''' <summary>Background gradient of a <see cref="C1Sizer"/> (from BackColor to BackColor2).</summary>
        Public Class Gradient
            Private ReadOnly _owner As C1Sizer
            Private _mode As GradientMode = GradientMode.None
            Private _backColor2 As Color = Color.Empty
            Private _blend As Blend

            Friend Sub New(owner As C1Sizer)
                _owner = owner
            End Sub

            Public Property Mode As GradientMode
                Get
                    Return _mode
                End Get
                Set(value As GradientMode)
                    _mode = value
                    _owner.Invalidate()
                End Set
            End Property

            Public Property BackColor2 As Color
                Get
                    Return _backColor2
                End Get
                Set(value As Color)
                    _backColor2 = value
                    _owner.Invalidate()
                End Set
            End Property

            Public Property Blend As Blend
                Get
                    Return _blend
                End Get
                Set(value As Blend)
                    _blend = value
                    _owner.Invalidate()
                End Set
            End Property
        End Class

    End Module

End Namespace
