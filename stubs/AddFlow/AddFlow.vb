Imports System.ComponentModel
Imports System.Drawing.Imaging

Namespace Global.Lassalle.Flow

    ''' <summary>
    ''' Stand-in for the AddFlow diagram control: a Windows Forms control holding nodes, captions
    ''' and links (Items), drawing them, and letting the user select, move, resize, draw nodes and
    ''' links, stretch links and delete with the mouse and keyboard. See README.md.
    ''' </summary>
    <DefaultEvent("AfterSelect")>
    Partial Public Class AddFlow
        Inherits ScrollableControl

        ''' <summary>Raised after the user moved (or resized) nodes with the mouse.</summary>
        Public Event AfterMove(sender As Object, e As EventArgs)
        ''' <summary>Raised before a node drawn by the user is added; Cancel drops it.</summary>
        Public Event BeforeAddNode(sender As Object, e As BeforeAddNodeEventArgs)
        ''' <summary>Raised after a node drawn by the user was added.</summary>
        Public Event AfterAddNode(sender As Object, e As ItemEventArgs)
        ''' <summary>Raised after a link drawn by the user was added.</summary>
        Public Event AfterAddLink(sender As Object, e As ItemEventArgs)
        ''' <summary>Raised after the user changed the selection (click, rubber band, Ctrl+click).</summary>
        Public Event AfterSelect(sender As Object, e As EventArgs)

        ''' <summary>Arguments naming the item an event is about.</summary>
        Public Class ItemEventArgs
            Inherits EventArgs

            Private ReadOnly _item As Global.Lassalle.Flow.Item

            Public Sub New(item As Global.Lassalle.Flow.Item)
                _item = item
            End Sub

            Public ReadOnly Property Item As Global.Lassalle.Flow.Item
                Get
                    Return _item
                End Get
            End Property
        End Class

        Private ReadOnly _items As ItemCollection
        Private ReadOnly _selectedItems As ItemCollection
        Private ReadOnly _nodes As NodeCollection
        Private ReadOnly _nodeModel As New Node()
        Private ReadOnly _linkModel As New Link()
        Private ReadOnly _captionModel As New Caption()
        Private ReadOnly _zoom As New Global.Lassalle.Flow.Zoom()
        Private ReadOnly _grid As Global.Lassalle.Flow.Grid
        Private ReadOnly _taskManager As Global.Lassalle.Flow.TaskManager
        Private _pointedItem As Global.Lassalle.Flow.Item

        Private _canDrawNode As Boolean = True
        Private _canDrawLink As Boolean = True
        Private _canMultiLink As Boolean = True
        Private _canReflexLink As Boolean = True
        Private _canStretchLink As Boolean = True
        Private _canChangeOrg As Boolean = True
        Private _canChangeDst As Boolean = True
        Private _canMultiSelect As Boolean = True
        Private _canMoveItems As Boolean = True
        Private _canMoveNode As Boolean = True
        Private _canSizeItems As Boolean = True
        Private _canSizeNode As Boolean = True
        Private _canDragScroll As Boolean = True
        Private _canEditContentItem As Boolean = True
        Private _selectionHandleDisplayed As Boolean = True
        Private _gridDraw As Boolean = True
        Private _gridSnap As Boolean
        Private _gridStyle As GridStyle = GridStyle.Dots
        Private _gridColor As Color = Color.Silver
        Private _gridSize As New Size(16, 16)
        Private _removePointDistance As Single = 6.0F
        Private _linkSelectionAreaWidth As Single = 6.0F
        Private _nodeSelectionAreaWidth As Single = 4.0F
        Private _scrollbarsDisplayMode As ScrollbarsDisplayMode = ScrollbarsDisplayMode.AsNeeded
        Private _borderStyle As BorderStyle = BorderStyle.None
        Private _layoutPending As Boolean

        Public Sub New()
            _items = New ItemCollection(Me, False)
            _selectedItems = New ItemCollection(Me, True)
            _nodes = New NodeCollection(Me)
            _grid = New Global.Lassalle.Flow.Grid(Me)
            _taskManager = New Global.Lassalle.Flow.TaskManager(Me)
            _zoom._owner = Me
            _captionModel.FillColor = Color.Transparent
            _captionModel.DrawColor = Color.Transparent
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            DoubleBuffered = True
            TabStop = True
            BackColor = Color.White
            AutoScroll = True
            Size = New Size(300, 200)
        End Sub

#Region "Model"

        ''' <summary>Every node, caption and link, in the order they were added (also the drawing order).</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Items As ItemCollection
            Get
                Return _items
            End Get
        End Property

        ''' <summary>The selected items, in the order they were selected.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property SelectedItems As ItemCollection
            Get
                Return _selectedItems
            End Get
        End Property

        ''' <summary>Old API: the nodes, in insertion order (indexable, Add, Clear).</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Nodes As NodeCollection
            Get
                Return _nodes
            End Get
        End Property

        ''' <summary>The item under the mouse pointer (set on mouse move and before MouseDown is raised).</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property PointedItem As Global.Lassalle.Flow.Item
            Get
                Return _pointedItem
            End Get
        End Property

        ''' <summary>Look given to new nodes (New Node(…, flow) and nodes drawn by the user).</summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property NodeModel As Node
            Get
                Return _nodeModel
            End Get
        End Property

        ''' <summary>Old API name of NodeModel.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property DefNodeProp As Node
            Get
                Return _nodeModel
            End Get
        End Property

        ''' <summary>Old designer name of NodeModel.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property DefNode As Node
            Get
                Return _nodeModel
            End Get
        End Property

        ''' <summary>Look given to new links.</summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property LinkModel As Link
            Get
                Return _linkModel
            End Get
        End Property

        ''' <summary>Old API name of LinkModel.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property DefLinkProp As Link
            Get
                Return _linkModel
            End Get
        End Property

        ''' <summary>Look given to new captions.</summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property CaptionModel As Caption
            Get
                Return _captionModel
            End Get
        End Property

        ''' <summary>Old designer name of CaptionModel.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property DefCaption As Caption
            Get
                Return _captionModel
            End Get
        End Property

        ''' <summary>Undo of the user's edits.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property TaskManager As Global.Lassalle.Flow.TaskManager
            Get
                Return _taskManager
            End Get
        End Property

        ''' <summary>Adds a node (and nothing if it is already in this diagram).</summary>
        Public Function AddNode(node As Node) As Node
            If node Is Nothing Then Throw New ArgumentNullException(NameOf(node))
            _items.Add(node)
            Return node
        End Function

        ''' <summary>Adds a link; its nodes are added first if they are not in the diagram yet.</summary>
        Public Function AddLink(link As Link) As Link
            If link Is Nothing Then Throw New ArgumentNullException(NameOf(link))
            If link.Org Is Nothing OrElse link.Dst Is Nothing Then Throw New ArgumentException("The link has no origin or destination node.")
            If link.Org._flow IsNot Me Then _items.Add(link.Org)
            If link.Dst._flow IsNot Me Then _items.Add(link.Dst)
            _items.Add(link)
            Return link
        End Function

        ''' <summary>Adds a caption; its node is added first if it is not in the diagram yet.</summary>
        Public Function AddCaption(caption As Caption) As Caption
            If caption Is Nothing Then Throw New ArgumentNullException(NameOf(caption))
            If caption.Owner IsNot Nothing AndAlso caption.Owner._flow IsNot Me Then _items.Add(caption.Owner)
            _items.Add(caption)
            Return caption
        End Function

        ''' <summary>Removes every item.</summary>
        Public Sub Clear()
            _items.Clear()
            _taskManager.ClearHistory()
        End Sub

        ''' <summary>Removes every item (undoable while TaskManager.CanUndoRedo).</summary>
        Public Sub DeleteAll()
            RemoveItemsRecorded(_items.ToList())
        End Sub

        ''' <summary>Removes the selected items that are not locked, with the links and captions of removed nodes (undoable).</summary>
        Public Sub DeleteSel()
            RemoveItemsRecorded(_selectedItems.Where(Function(i) Not i.Locked).ToList())
        End Sub

        ''' <summary>Selects every selectable item.</summary>
        Public Sub SelectAll()
            For Each it In _items.ToArray()
                If it.Selectable AndAlso Not IsHiddenItem(it) Then it.Selected = True
            Next
        End Sub

        ''' <summary>Removes items so that TaskManager.Undo can put them back where they were.</summary>
        Private Sub RemoveItemsRecorded(toRemove As List(Of Global.Lassalle.Flow.Item))
            If toRemove.Count = 0 Then Return
            Dim before As Global.Lassalle.Flow.Item() = _items.ToArray()
            For Each it In toRemove
                _items.Remove(it)
            Next
            Dim removed As New List(Of KeyValuePair(Of Integer, Global.Lassalle.Flow.Item))
            For i As Integer = 0 To before.Length - 1
                If before(i)._flow IsNot Me Then removed.Add(New KeyValuePair(Of Integer, Global.Lassalle.Flow.Item)(i, before(i)))
            Next
            _taskManager.Record(Sub()
                                    For Each kv In removed
                                        If kv.Value._flow Is Nothing Then
                                            _items.InsertRaw(kv.Key, kv.Value)
                                            OnItemAttached(kv.Value)
                                        End If
                                    Next
                                End Sub)
        End Sub

        Friend Sub OnItemAttached(item As Global.Lassalle.Flow.Item)
            item._flow = Me
            Dim l As Link = TryCast(item, Link)
            If l IsNot Nothing Then
                If l.Org._flow IsNot Me Then _items.Add(l.Org)
                If l.Dst._flow IsNot Me Then _items.Add(l.Dst)
                If Not l.Org._links.Contains(l) Then l.Org._links.Add(l)
                If Not l.Dst._links.Contains(l) Then l.Dst._links.Add(l)
            End If
            If item._selected Then
                item._selected = False
                _selectedItems.Add(item)
            End If
            OnModelChanged()
        End Sub

        Friend Sub OnItemDetached(item As Global.Lassalle.Flow.Item)
            If item._flow IsNot Me Then Return
            item._flow = Nothing
            If item._selected Then
                If Not _selectedItems.Remove(item) Then item._selected = False
            End If
            Dim l As Link = TryCast(item, Link)
            If l IsNot Nothing Then
                l.Org._links.Remove(l)
                l.Dst._links.Remove(l)
            End If
            Dim n As Node = TryCast(item, Node)
            If n IsNot Nothing Then
                For Each nl In n._links.ToArray()
                    If nl._flow Is Me Then _items.Remove(nl)
                Next
                For Each c In n._captions.ToArray()
                    If c._flow Is Me Then _items.Remove(c)
                Next
            End If
            If _pointedItem Is item Then _pointedItem = Nothing
            OnModelChanged()
        End Sub

        Friend Sub OnItemChanged(item As Global.Lassalle.Flow.Item)
            OnModelChanged()
        End Sub

        Friend Sub OnSelectionChanged()
            Invalidate()
        End Sub

        ''' <summary>Something in the diagram changed: repaint, and resize the scroll area soon.</summary>
        Friend Sub OnModelChanged()
            Invalidate()
            If _layoutPending Then Return
            If IsHandleCreated AndAlso Not IsDisposed Then
                _layoutPending = True
                Try
                    BeginInvoke(New MethodInvoker(AddressOf UpdateScrollArea))
                Catch ex As InvalidOperationException
                    _layoutPending = False
                End Try
            End If
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            UpdateScrollArea()
        End Sub

        ''' <summary>Sets the scrollable area to the diagram's extent at the current zoom.</summary>
        Private Sub UpdateScrollArea()
            _layoutPending = False
            If IsDisposed Then Return
            Dim ext As SizeF = Extent
            ' A few pixels beyond the furthest item, so its outline and arrow heads stay visible.
            Dim w As Integer = If(ext.Width > 0, CInt(Math.Ceiling(ext.Width * ZoomX)) + 4, 0)
            Dim h As Integer = If(ext.Height > 0, CInt(Math.Ceiling(ext.Height * ZoomY)) + 4, 0)
            Dim sz As New Size(Math.Max(0, w), Math.Max(0, h))
            If AutoScrollMinSize <> sz Then AutoScrollMinSize = sz
        End Sub

        Friend Shared Function IsHiddenItem(it As Global.Lassalle.Flow.Item) As Boolean
            Dim c As ContentItem = TryCast(it, ContentItem)
            If c IsNot Nothing Then Return c.Hidden
            Dim l As Link = TryCast(it, Link)
            If l IsNot Nothing Then Return l.Org.Hidden OrElse l.Dst.Hidden
            Return False
        End Function

        ''' <summary>Size of the diagram: right and bottom edge of its furthest item, in diagram units.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Extent As SizeF
            Get
                Dim w As Single = 0, h As Single = 0
                For Each it In _items
                    Dim b As RectangleF = it.Bounds
                    w = Math.Max(w, b.Right)
                    h = Math.Max(h, b.Bottom)
                Next
                Return New SizeF(w, h)
            End Get
        End Property

        ''' <summary>Old name of Extent.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property ContentSizeF As SizeF
            Get
                Return Extent
            End Get
        End Property

#End Region

#Region "Zoom and grid"

        ''' <summary>The unit and scale the diagram is drawn in (Pixel and 1 draw it as it is).</summary>
        Public Property PageUnit As GraphicsUnit = GraphicsUnit.Pixel
        Public Property PageScale As Single = 1.0F

        ''' <summary>Zoom factors; assign a number (Zoom = 1.5F) or change X and Y.</summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Zoom As Global.Lassalle.Flow.Zoom
            Get
                Return _zoom
            End Get
            Set(value As Global.Lassalle.Flow.Zoom)
                If value Is Nothing Then Return
                Dim x As Single = value.X, y As Single = value.Y
                _zoom._owner = Nothing
                _zoom.X = x
                _zoom.Y = y
                _zoom._owner = Me
                OnZoomChanged()
            End Set
        End Property

        Friend ReadOnly Property ZoomX As Single
            Get
                Return If(_zoom.X > 0.01F AndAlso Not Single.IsNaN(_zoom.X) AndAlso Not Single.IsInfinity(_zoom.X), _zoom.X, 0.01F)
            End Get
        End Property

        Friend ReadOnly Property ZoomY As Single
            Get
                Return If(_zoom.Y > 0.01F AndAlso Not Single.IsNaN(_zoom.Y) AndAlso Not Single.IsInfinity(_zoom.Y), _zoom.Y, 0.01F)
            End Get
        End Property

        Friend Sub OnZoomChanged()
            UpdateScrollArea()
            Invalidate()
        End Sub

        ''' <summary>Zooms (same factor on both axes) so that rectangle r of the diagram fills the control, and scrolls to it.</summary>
        Public Sub ZoomRectangle(r As RectangleF)
            If r.Width <= 0 OrElse r.Height <= 0 Then Return
            Dim cs As Size = ClientSize
            If cs.Width <= 0 OrElse cs.Height <= 0 Then Return
            Dim z As Single = Math.Min((cs.Width - 4) / r.Width, (cs.Height - 4) / r.Height)
            If z <= 0 Then Return
            Zoom = z
            AutoScrollPosition = New Point(CInt(r.X * z), CInt(r.Y * z))
            Invalidate()
        End Sub

        ''' <summary>Grid settings (old API); the same values as GridStyle, GridColor, GridDraw, GridSnap, GridSize.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Grid As Global.Lassalle.Flow.Grid
            Get
                Return _grid
            End Get
        End Property

        Public Property GridDraw As Boolean
            Get
                Return _gridDraw
            End Get
            Set(value As Boolean)
                _gridDraw = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Nodes moved, resized or drawn by the user snap to the grid.</summary>
        Public Property GridSnap As Boolean
            Get
                Return _gridSnap
            End Get
            Set(value As Boolean)
                _gridSnap = value
            End Set
        End Property

        Public Property GridStyle As GridStyle
            Get
                Return _gridStyle
            End Get
            Set(value As GridStyle)
                _gridStyle = value
                Invalidate()
            End Set
        End Property

        Public Property GridColor As Color
            Get
                Return _gridColor
            End Get
            Set(value As Color)
                _gridColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Grid cell size in diagram units (default 16 × 16).</summary>
        Public Property GridSize As Size
            Get
                Return _gridSize
            End Get
            Set(value As Size)
                _gridSize = New Size(Math.Max(1, value.Width), Math.Max(1, value.Height))
                Invalidate()
            End Set
        End Property

#End Region

#Region "Interaction flags"

        ''' <summary>The user may draw a node by dragging on empty space.</summary>
        Public Property CanDrawNode As Boolean
            Get
                Return _canDrawNode
            End Get
            Set(value As Boolean)
                _canDrawNode = value
            End Set
        End Property

        ''' <summary>The user may draw a link by dragging from a node that is not selected to another node.</summary>
        Public Property CanDrawLink As Boolean
            Get
                Return _canDrawLink
            End Get
            Set(value As Boolean)
                _canDrawLink = value
            End Set
        End Property

        ''' <summary>The user may draw a second link between the same two nodes (same direction).</summary>
        Public Property CanMultiLink As Boolean
            Get
                Return _canMultiLink
            End Get
            Set(value As Boolean)
                _canMultiLink = value
            End Set
        End Property

        ''' <summary>The user may draw a link from a node to itself.</summary>
        Public Property CanReflexLink As Boolean
            Get
                Return _canReflexLink
            End Get
            Set(value As Boolean)
                _canReflexLink = value
            End Set
        End Property

        ''' <summary>The user may add and drag bend points of stretchable links.</summary>
        Public Property CanStretchLink As Boolean
            Get
                Return _canStretchLink
            End Get
            Set(value As Boolean)
                _canStretchLink = value
            End Set
        End Property

        ''' <summary>The user may drag the origin end of a selected link onto another node.</summary>
        Public Property CanChangeOrg As Boolean
            Get
                Return _canChangeOrg
            End Get
            Set(value As Boolean)
                _canChangeOrg = value
            End Set
        End Property

        ''' <summary>The user may drag the destination end of a selected link onto another node.</summary>
        Public Property CanChangeDst As Boolean
            Get
                Return _canChangeDst
            End Get
            Set(value As Boolean)
                _canChangeDst = value
            End Set
        End Property

        ''' <summary>Ctrl+click and the rubber band select several items.</summary>
        Public Property CanMultiSelect As Boolean
            Get
                Return _canMultiSelect
            End Get
            Set(value As Boolean)
                _canMultiSelect = value
            End Set
        End Property

        ''' <summary>The user may move nodes and captions (together with CanMoveNode).</summary>
        Public Property CanMoveItems As Boolean
            Get
                Return _canMoveItems
            End Get
            Set(value As Boolean)
                _canMoveItems = value
            End Set
        End Property

        ''' <summary>Old API: the user may move nodes (together with CanMoveItems).</summary>
        Public Property CanMoveNode As Boolean
            Get
                Return _canMoveNode
            End Get
            Set(value As Boolean)
                _canMoveNode = value
            End Set
        End Property

        ''' <summary>The user may resize nodes by their handles (together with CanSizeNode).</summary>
        Public Property CanSizeItems As Boolean
            Get
                Return _canSizeItems
            End Get
            Set(value As Boolean)
                _canSizeItems = value
            End Set
        End Property

        ''' <summary>Old API: the user may resize nodes (together with CanSizeItems).</summary>
        Public Property CanSizeNode As Boolean
            Get
                Return _canSizeNode
            End Get
            Set(value As Boolean)
                _canSizeNode = value
            End Set
        End Property

        ''' <summary>Dragging past the edge of the control scrolls it.</summary>
        Public Property CanDragScroll As Boolean
            Get
                Return _canDragScroll
            End Get
            Set(value As Boolean)
                _canDragScroll = value
            End Set
        End Property

        ''' <summary>A double click on an editable node or caption edits its text in place.</summary>
        Public Property CanEditContentItem As Boolean
            Get
                Return _canEditContentItem
            End Get
            Set(value As Boolean)
                _canEditContentItem = value
            End Set
        End Property

        ''' <summary>Selected nodes show eight handles (else a dotted frame).</summary>
        Public Property SelectionHandleDisplayed As Boolean
            Get
                Return _selectionHandleDisplayed
            End Get
            Set(value As Boolean)
                _selectionHandleDisplayed = value
                Invalidate()
            End Set
        End Property

        ''' <summary>A bend point dropped closer than this to the straight line through its neighbours is removed.</summary>
        Public Property RemovePointDistance As Single
            Get
                Return _removePointDistance
            End Get
            Set(value As Single)
                _removePointDistance = value
            End Set
        End Property

        ''' <summary>How far (in pixels) from a link a click still hits it.</summary>
        Public Property LinkSelectionAreaWidth As Single
            Get
                Return _linkSelectionAreaWidth
            End Get
            Set(value As Single)
                _linkSelectionAreaWidth = value
            End Set
        End Property

        ''' <summary>Older name of LinkSelectionAreaWidth.</summary>
        Public Property LinkSelectionWidth As Single
            Get
                Return _linkSelectionAreaWidth
            End Get
            Set(value As Single)
                _linkSelectionAreaWidth = value
            End Set
        End Property

        ''' <summary>Older name of LinkSelectionAreaWidth.</summary>
        Public Property LinkAreaWidth As Single
            Get
                Return _linkSelectionAreaWidth
            End Get
            Set(value As Single)
                _linkSelectionAreaWidth = value
            End Set
        End Property

        ''' <summary>Size (in pixels) of the selection handles of nodes.</summary>
        Public Property NodeSelectionAreaWidth As Single
            Get
                Return _nodeSelectionAreaWidth
            End Get
            Set(value As Single)
                _nodeSelectionAreaWidth = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Kept, not acted on: the scroll bars show as needed.</summary>
        Public Property ScrollbarsDisplayMode As ScrollbarsDisplayMode
            Get
                Return _scrollbarsDisplayMode
            End Get
            Set(value As ScrollbarsDisplayMode)
                _scrollbarsDisplayMode = value
            End Set
        End Property

        <DefaultValue(GetType(BorderStyle), "None")>
        Public Property BorderStyle As BorderStyle
            Get
                Return _borderStyle
            End Get
            Set(value As BorderStyle)
                If value = _borderStyle Then Return
                _borderStyle = value
                If IsHandleCreated Then RecreateHandle()
                Invalidate()
            End Set
        End Property

        Protected Overrides ReadOnly Property CreateParams As CreateParams
            Get
                Dim cp As CreateParams = MyBase.CreateParams
                Const WS_BORDER As Integer = &H800000
                Const WS_EX_CLIENTEDGE As Integer = &H200
                Select Case _borderStyle
                    Case BorderStyle.FixedSingle
                        cp.Style = cp.Style Or WS_BORDER
                    Case BorderStyle.Fixed3D
                        cp.ExStyle = cp.ExStyle Or WS_EX_CLIENTEDGE
                End Select
                Return cp
            End Get
        End Property

#End Region

#Region "Export"

        ''' <summary>
        ''' Draws the diagram (only the selected items when selectedOnly) into a new metafile, cut
        ''' to the items' bounds. emfPlus/dual pick EmfPlusOnly, EmfPlusDual or EmfOnly. On Mono,
        ''' libgdiplus records nothing into metafiles and cannot save them; there the returned
        ''' Metafile object carries a bitmap of the diagram instead (see MonoImage), so Save(file,
        ''' Png/Bmp/Jpeg/Gif) and DrawImage work, while Emf/Wmf saving and metafile-only calls do not.
        ''' </summary>
        Public Function ExportMetafile(selectedOnly As Boolean, emfPlus As Boolean, dual As Boolean) As Metafile
            Dim area As RectangleF = ItemsBounds(selectedOnly)
            If area.IsEmpty Then area = New RectangleF(0, 0, 1, 1)
            area.Inflate(4, 4)
            Dim type As EmfType = If(emfPlus, If(dual, EmfType.EmfPlusDual, EmfType.EmfPlusOnly), EmfType.EmfOnly)
            Dim mf As Metafile
            Using bmp As New Bitmap(1, 1)
                Using refG As Graphics = Graphics.FromImage(bmp)
                    Dim hdc As IntPtr = refG.GetHdc()
                    Try
                        mf = New Metafile(hdc, New RectangleF(0, 0, area.Width, area.Height), MetafileFrameUnit.Pixel, type)
                    Finally
                        refG.ReleaseHdc(hdc)
                    End Try
                End Using
            End Using
            Using g As Graphics = Graphics.FromImage(mf)
                g.TranslateTransform(-area.X, -area.Y)
                RenderDiagram(g, selectedOnly)
            End Using
            If MonoImage.IsMono Then
                Using bmp As New Bitmap(Math.Max(1, CInt(Math.Ceiling(area.Width))), Math.Max(1, CInt(Math.Ceiling(area.Height))))
                    Using g As Graphics = Graphics.FromImage(bmp)
                        g.Clear(BackColor)
                        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                        g.TranslateTransform(-area.X, -area.Y)
                        RenderDiagram(g, selectedOnly)
                    End Using
                    MonoImage.TakeOverBitmap(mf, bmp)
                End Using
            End If
            Return mf
        End Function

        ''' <summary>Union of the bounds of the (selected) visible items, in diagram units.</summary>
        Friend Function ItemsBounds(selectedOnly As Boolean) As RectangleF
            Dim r As RectangleF = RectangleF.Empty
            Dim first As Boolean = True
            For Each it In _items
                If selectedOnly AndAlso Not it.Selected Then Continue For
                If IsHiddenItem(it) Then Continue For
                Dim b As RectangleF = it.Bounds
                If first Then
                    r = b
                    first = False
                Else
                    r = RectangleF.Union(r, b)
                End If
            Next
            Return r
        End Function

#End Region

    End Class

End Namespace
