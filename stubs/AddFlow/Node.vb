Namespace Global.Lassalle.Flow

    ''' <summary>
    ''' A node of the diagram. New Node(x, y, w, h, text, flow) takes its look from flow.NodeModel;
    ''' it joins the diagram through AddFlow.AddNode (or AddFlow.Nodes.Add).
    ''' </summary>
    Public Class Node
        Inherits ContentItem

        ''' <summary>Links that start or end here, in the order they joined the diagram.</summary>
        Friend ReadOnly _links As New List(Of Link)
        ''' <summary>Captions attached to this node (they move with it).</summary>
        Friend ReadOnly _captions As New List(Of Caption)
        ''' <summary>Nodes whose Parent is this node (they move with it).</summary>
        Friend ReadOnly _children As New List(Of Node)
        Private _parent As Node
        Private _xMoveable As Boolean = True
        Private _yMoveable As Boolean = True
        Private _outLinkable As Boolean = True
        Private _inLinkable As Boolean = True
        Private _autoSize As Global.Lassalle.Flow.AutoSize
        Private _attachmentStyle As Global.Lassalle.Flow.AttachmentStyle

        Public Sub New()
            MyBase.New()
            FillColor = Color.White
        End Sub

        Public Sub New(x As Single, y As Single, width As Single, height As Single, text As String)
            Me.New()
            _rect = New RectangleF(x, y, width, height)
            Me.Text = text
        End Sub

        Public Sub New(x As Single, y As Single, width As Single, height As Single, text As String, flow As AddFlow)
            Me.New()
            If flow IsNot Nothing Then CopyLookFrom(flow.NodeModel)
            _rect = New RectangleF(x, y, width, height)
            Me.Text = text
        End Sub

        Friend Overrides Sub CopyLookFrom(model As Item)
            MyBase.CopyLookFrom(model)
            Dim m As Node = TryCast(model, Node)
            If m Is Nothing Then Return
            _xMoveable = m._xMoveable
            _yMoveable = m._yMoveable
            _outLinkable = m._outLinkable
            _inLinkable = m._inLinkable
        End Sub

        Friend Overrides Sub SetRect(r As RectangleF)
            Dim old As RectangleF = _rect
            _rect = r
            Dim dx As Single = r.X - old.X
            Dim dy As Single = r.Y - old.Y
            For Each c As Caption In _captions.ToArray()
                c.FollowOwner(old, r)
            Next
            If dx <> 0 OrElse dy <> 0 Then
                For Each child As Node In _children.ToArray()
                    child.SetRect(New RectangleF(child._rect.X + dx, child._rect.Y + dy, child._rect.Width, child._rect.Height))
                Next
            End If
            Changed()
        End Sub

        ''' <summary>All links that start or end at this node (a new list each time).</summary>
        Public ReadOnly Property Links As LinkCollection
            Get
                Return New LinkCollection(Me, _links)
            End Get
        End Property

        ''' <summary>Links that start at this node; OutLinks.Add(dst) creates and adds a link to dst.</summary>
        Public ReadOnly Property OutLinks As LinkCollection
            Get
                Return New LinkCollection(Me, _links.Where(Function(l) l.Org Is Me))
            End Get
        End Property

        ''' <summary>Links that end at this node.</summary>
        Public ReadOnly Property InLinks As LinkCollection
            Get
                Return New LinkCollection(Me, _links.Where(Function(l) l.Dst Is Me))
            End Get
        End Property

        ''' <summary>Position among AddFlow.Nodes (insertion order), or -1 while not in a diagram.</summary>
        Public ReadOnly Property Index As Integer
            Get
                If _flow Is Nothing Then Return -1
                Return _flow.Nodes.IndexOf(Me)
            End Get
        End Property

        ''' <summary>Old API: a node with a parent moves with it.</summary>
        Public Property Parent As Node
            Get
                Return _parent
            End Get
            Set(value As Node)
                If value Is _parent Then Return
                Dim p As Node = value
                While p IsNot Nothing
                    If p Is Me Then Throw New ArgumentException("A node cannot be its own ancestor.")
                    p = p._parent
                End While
                If _parent IsNot Nothing Then _parent._children.Remove(Me)
                _parent = value
                If value IsNot Nothing Then value._children.Add(Me)
            End Set
        End Property

        Public Property XMoveable As Boolean
            Get
                Return _xMoveable
            End Get
            Set(value As Boolean)
                _xMoveable = value
            End Set
        End Property

        Public Property YMoveable As Boolean
            Get
                Return _yMoveable
            End Get
            Set(value As Boolean)
                _yMoveable = value
            End Set
        End Property

        ''' <summary>Whether the user may draw a link starting here.</summary>
        Public Property OutLinkable As Boolean
            Get
                Return _outLinkable
            End Get
            Set(value As Boolean)
                _outLinkable = value
            End Set
        End Property

        ''' <summary>Whether the user may draw a link ending here.</summary>
        Public Property InLinkable As Boolean
            Get
                Return _inLinkable
            End Get
            Set(value As Boolean)
                _inLinkable = value
            End Set
        End Property

        ''' <summary>Kept, not acted on.</summary>
        Public Property AutoSize As Global.Lassalle.Flow.AutoSize
            Get
                Return _autoSize
            End Get
            Set(value As Global.Lassalle.Flow.AutoSize)
                _autoSize = value
            End Set
        End Property

        ''' <summary>Kept, not acted on: links always run to the outline.</summary>
        Public Property AttachmentStyle As Global.Lassalle.Flow.AttachmentStyle
            Get
                Return _attachmentStyle
            End Get
            Set(value As Global.Lassalle.Flow.AttachmentStyle)
                _attachmentStyle = value
            End Set
        End Property

        ''' <summary>Old API: node.Layout.TextColor.</summary>
        Public ReadOnly Property Layout As NodeLayout
            Get
                Return New NodeLayout(Me)
            End Get
        End Property

        Friend ReadOnly Property Center As PointF
            Get
                Return New PointF(_rect.X + _rect.Width / 2.0F, _rect.Y + _rect.Height / 2.0F)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A text box attached to a node: New Caption(x, y, w, h, text, node, flow), then
    ''' AddFlow.AddCaption. It moves with its node; Dock = Top/Bottom/Left/Right/Fill places it
    ''' inside the node's rectangle. A caption is not a Node (Items.OfType(Of Node) skips it).
    ''' </summary>
    Public Class Caption
        Inherits ContentItem

        Private _owner As Node
        Private _dock As DockStyle = DockStyle.None

        Public Sub New()
            MyBase.New()
            FillColor = Color.Transparent
            DrawColor = Color.Transparent
        End Sub

        Public Sub New(x As Single, y As Single, width As Single, height As Single, text As String, owner As Node, flow As AddFlow)
            Me.New()
            If flow IsNot Nothing Then CopyLookFrom(flow.CaptionModel)
            _rect = New RectangleF(x, y, width, height)
            Me.Text = text
            SetOwner(owner)
        End Sub

        Friend Overrides Sub CopyLookFrom(model As Item)
            MyBase.CopyLookFrom(model)
            Dim m As Caption = TryCast(model, Caption)
            If m IsNot Nothing Then _dock = m._dock
        End Sub

        ''' <summary>The node the caption is attached to.</summary>
        Public ReadOnly Property Owner As Node
            Get
                Return _owner
            End Get
        End Property

        Friend Sub SetOwner(owner As Node)
            If _owner IsNot Nothing Then _owner._captions.Remove(Me)
            _owner = owner
            If owner IsNot Nothing Then
                owner._captions.Add(Me)
                ApplyDock()
            End If
        End Sub

        Public Property Dock As DockStyle
            Get
                Return _dock
            End Get
            Set(value As DockStyle)
                _dock = value
                ApplyDock()
                Changed()
            End Set
        End Property

        ''' <summary>Follows the owner from rectangle old to new: docked captions re-dock, others move by the same amount.</summary>
        Friend Sub FollowOwner(oldOwner As RectangleF, newOwner As RectangleF)
            If _dock = DockStyle.None Then
                _rect.Offset(newOwner.X - oldOwner.X, newOwner.Y - oldOwner.Y)
            Else
                ApplyDock()
            End If
            Changed()
        End Sub

        Private Sub ApplyDock()
            If _owner Is Nothing OrElse _dock = DockStyle.None Then Return
            Dim o As RectangleF = _owner.Bounds
            Select Case _dock
                Case DockStyle.Top
                    _rect = New RectangleF(o.X, o.Y, o.Width, _rect.Height)
                Case DockStyle.Bottom
                    _rect = New RectangleF(o.X, o.Bottom - _rect.Height, o.Width, _rect.Height)
                Case DockStyle.Left
                    _rect = New RectangleF(o.X, o.Y, _rect.Width, o.Height)
                Case DockStyle.Right
                    _rect = New RectangleF(o.Right - _rect.Width, o.Y, _rect.Width, o.Height)
                Case DockStyle.Fill
                    _rect = o
            End Select
        End Sub
    End Class

End Namespace
