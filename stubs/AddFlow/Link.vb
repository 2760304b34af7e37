Namespace Global.Lassalle.Flow

    ''' <summary>
    ''' A link (arrow) from node Org to node Dst. New Link(org, dst, text, flow) takes its look from
    ''' flow.LinkModel; it joins the diagram through AddFlow.AddLink (or org.OutLinks.Add(dst)).
    ''' Points runs from Org's centre through the bend points to Dst's centre.
    ''' </summary>
    Public Class Link
        Inherits Item

        Private _org As Node
        Private _dst As Node
        Private ReadOnly _points As PointCollection
        Private _lineStyle As LineStyle = LineStyle.Polyline
        Private _jump As Global.Lassalle.Flow.Jump
        Private _adjustDst As Boolean
        Private _adjustOrg As Boolean
        Private _isArrowDst As Boolean = True
        Private _isArrowOrg As Boolean
        Private _stretchable As Boolean = True
        Private _backMode As BackMode = BackMode.Transparent

        Public Sub New()
            MyBase.New()
            _points = New PointCollection(Me)
        End Sub

        Public Sub New(org As Node, dst As Node)
            Me.New(org, dst, "", Nothing)
        End Sub

        Public Sub New(org As Node, dst As Node, text As String, flow As AddFlow)
            Me.New()
            If org Is Nothing Then Throw New ArgumentNullException(NameOf(org))
            If dst Is Nothing Then Throw New ArgumentNullException(NameOf(dst))
            If flow IsNot Nothing Then CopyLookFrom(flow.LinkModel)
            _org = org
            _dst = dst
            Me.Text = text
            _points.AddBase(org.Center)
            _points.AddBase(dst.Center)
        End Sub

        Friend Overrides Sub CopyLookFrom(model As Item)
            MyBase.CopyLookFrom(model)
            Dim m As Link = TryCast(model, Link)
            If m Is Nothing Then Return
            _lineStyle = m._lineStyle
            _jump = m._jump
            _adjustDst = m._adjustDst
            _adjustOrg = m._adjustOrg
            _isArrowDst = m._isArrowDst
            _isArrowOrg = m._isArrowOrg
            _stretchable = m._stretchable
            _backMode = m._backMode
        End Sub

        ''' <summary>Origin node.</summary>
        Public ReadOnly Property Org As Node
            Get
                Return _org
            End Get
        End Property

        ''' <summary>Destination node.</summary>
        Public ReadOnly Property Dst As Node
            Get
                Return _dst
            End Get
        End Property

        ''' <summary>Destination node (old API name of Dst).</summary>
        Public ReadOnly Property Destination As Node
            Get
                Return _dst
            End Get
        End Property

        ''' <summary>Changes an end of the link (the user dragging an end handle onto another node).</summary>
        Friend Sub Reconnect(newOrg As Node, newDst As Node)
            Dim inFlow As Boolean = _flow IsNot Nothing
            If inFlow Then
                _org._links.Remove(Me)
                _dst._links.Remove(Me)
            End If
            _org = newOrg
            _dst = newDst
            If inFlow Then
                _org._links.Add(Me)
                If _dst IsNot _org Then _dst._links.Add(Me)
            End If
            Changed()
        End Sub

        ''' <summary>
        ''' Points of the link: first = origin centre, last = destination centre, bends between.
        ''' Points.Add(pt) inserts a bend point before the destination.
        ''' </summary>
        Public ReadOnly Property Points As PointCollection
            Get
                _points.UpdateEnds()
                Return _points
            End Get
        End Property

        Friend ReadOnly Property RawPoints As PointCollection
            Get
                Return _points
            End Get
        End Property

        Public Property LineStyle As LineStyle
            Get
                Return _lineStyle
            End Get
            Set(value As LineStyle)
                _lineStyle = value
                Changed()
            End Set
        End Property

        ''' <summary>Old API: link.Line.Style (the same value as LineStyle).</summary>
        Public ReadOnly Property Line As LineInfo
            Get
                Return New LineInfo(Me)
            End Get
        End Property

        ''' <summary>Kept, not drawn: crossings are drawn plainly.</summary>
        Public Property Jump As Global.Lassalle.Flow.Jump
            Get
                Return _jump
            End Get
            Set(value As Global.Lassalle.Flow.Jump)
                _jump = value
            End Set
        End Property

        ''' <summary>Kept: the stand-in always ends a link at the destination's outline.</summary>
        Public Property AdjustDst As Boolean
            Get
                Return _adjustDst
            End Get
            Set(value As Boolean)
                _adjustDst = value
            End Set
        End Property

        ''' <summary>Kept: the stand-in always starts a link at the origin's outline.</summary>
        Public Property AdjustOrg As Boolean
            Get
                Return _adjustOrg
            End Get
            Set(value As Boolean)
                _adjustOrg = value
            End Set
        End Property

        ''' <summary>Arrow head at the destination (default True).</summary>
        Public Property IsArrowDst As Boolean
            Get
                Return _isArrowDst
            End Get
            Set(value As Boolean)
                _isArrowDst = value
                Changed()
            End Set
        End Property

        ''' <summary>Arrow head at the origin (default False).</summary>
        Public Property IsArrowOrg As Boolean
            Get
                Return _isArrowOrg
            End Get
            Set(value As Boolean)
                _isArrowOrg = value
                Changed()
            End Set
        End Property

        ''' <summary>Old API name of IsArrowDst.</summary>
        Public Property HasArrow As Boolean
            Get
                Return IsArrowDst
            End Get
            Set(value As Boolean)
                IsArrowDst = value
            End Set
        End Property

        ''' <summary>Whether the user may add and drag bend points (also needs AddFlow.CanStretchLink).</summary>
        Public Property Stretchable As Boolean
            Get
                Return _stretchable
            End Get
            Set(value As Boolean)
                _stretchable = value
            End Set
        End Property

        ''' <summary>Opaque paints the control's back colour behind the link text.</summary>
        Public Property BackMode As BackMode
            Get
                Return _backMode
            End Get
            Set(value As BackMode)
                _backMode = value
                Changed()
            End Set
        End Property

        Public Overrides ReadOnly Property Bounds As RectangleF
            Get
                Dim pts As PointCollection = Points
                If pts.Count = 0 Then Return RectangleF.Empty
                Dim minX As Single = Single.MaxValue, minY As Single = Single.MaxValue
                Dim maxX As Single = Single.MinValue, maxY As Single = Single.MinValue
                For Each p As PointF In pts
                    minX = Math.Min(minX, p.X)
                    minY = Math.Min(minY, p.Y)
                    maxX = Math.Max(maxX, p.X)
                    maxY = Math.Max(maxY, p.Y)
                Next
                Return RectangleF.FromLTRB(minX, minY, maxX, maxY)
            End Get
        End Property

        ''' <summary>Old-API line settings of a link (link.Line.Style).</summary>
        Public Class LineInfo
            Private ReadOnly _link As Link

            Friend Sub New(link As Link)
                _link = link
            End Sub

            Public Property Style As LineStyle
                Get
                    Return _link.LineStyle
                End Get
                Set(value As LineStyle)
                    _link.LineStyle = value
                End Set
            End Property
        End Class
    End Class

End Namespace
