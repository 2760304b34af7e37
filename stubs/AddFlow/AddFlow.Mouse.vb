Imports System.Drawing.Drawing2D

Namespace Global.Lassalle.Flow

    ' Mouse and keyboard: what a person can do with the diagram.
    '
    ' Left button, pressed on …
    '   a handle of a selected node/caption  → drag resizes it (CanSizeItems, CanSizeNode, X/YSizeable)
    '   an end handle of a selected link     → drag onto another node re-connects it (CanChangeOrg/CanChangeDst)
    '   a bend handle of a selected link     → drag moves the bend (CanStretchLink, Stretchable)
    '   a node that is not selected          → drag draws a link to the node where the button is
    '                                          released (CanDrawLink, OutLinkable/InLinkable,
    '                                          CanReflexLink, CanMultiLink); a click selects it
    '   a selected node or caption           → drag moves the selection (CanMoveItems, CanMoveNode,
    '                                          X/YMoveable, GridSnap); children and captions follow
    '   a selected link                      → drag adds and moves a bend point (CanStretchLink)
    '   empty space                          → drag draws a node (CanDrawNode), else a rubber band
    '                                          selects (CanMultiSelect); a click clears the selection
    '   Ctrl+click adds to / removes from the selection (CanMultiSelect).
    '   Double click on a node or caption edits its text (CanEditContentItem, IsEditable).
    '   Delete removes the selection (DeleteSel); Escape cancels a drag.
    ' The control does its own work first, then raises MouseDown/MouseUp/KeyDown… to the form, so
    ' handlers see PointedItem and the new selection. Items that are not Selectable are passed
    ' through by the mouse (the selectable item below them is taken).

    Partial Public Class AddFlow

        Private Enum DragKind
            None
            Move
            Resize
            DrawLink
            DrawNode
            RubberBand
            Stretch
            ChangeOrg
            ChangeDst
        End Enum

        Private _drag As DragKind = DragKind.None
        Private _dragging As Boolean
        Private _downScreen As Point
        Private _downPt As PointF
        Private _curPt As PointF
        Private _dragItem As Global.Lassalle.Flow.Item
        Private _handleIndex As Integer
        Private _origRects As New Dictionary(Of ContentItem, RectangleF)
        Private _origPoints As List(Of PointF)
        Private _editBox As TextBox
        Private _editItem As ContentItem

        Private ReadOnly Property CanMove As Boolean
            Get
                Return _canMoveItems AndAlso _canMoveNode
            End Get
        End Property

        Private ReadOnly Property CanSize As Boolean
            Get
                Return _canSizeItems AndAlso _canSizeNode
            End Get
        End Property

        Private Shared ReadOnly Property CtrlDown As Boolean
            Get
                Return (ModifierKeys And Keys.Control) = Keys.Control
            End Get
        End Property

        ''' <summary>Topmost visible, selectable node or caption at p, else the topmost link at p.</summary>
        Private Function TargetAt(p As PointF) As Global.Lassalle.Flow.Item
            For i As Integer = _items.Count - 1 To 0 Step -1
                Dim c As ContentItem = TryCast(_items(i), ContentItem)
                If c Is Nothing OrElse c.Hidden OrElse Not c.Selectable Then Continue For
                If ContainsPoint(c, p) Then Return c
            Next
            Dim hit As Global.Lassalle.Flow.Item = HitTest(p)
            If TypeOf hit Is Link AndAlso hit.Selectable Then Return hit
            Return Nothing
        End Function

#Region "Mouse"

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            CommitEdit()
            If CanFocus AndAlso Not Focused Then Focus()
            Dim p As PointF = ScreenToDiagram(e.Location)
            _pointedItem = HitTest(p)
            _drag = DragKind.None
            _dragging = False
            _downScreen = e.Location
            _downPt = p
            _curPt = p
            If e.Button = MouseButtons.Left Then BeginLeftButton(p)
            Invalidate()
            MyBase.OnMouseDown(e)
        End Sub

        Private Sub BeginLeftButton(p As PointF)
            Dim ctrl As Boolean = CtrlDown
            If Not ctrl AndAlso BeginHandleDrag(p) Then Return
            Dim target As Global.Lassalle.Flow.Item = TargetAt(p)
            If target Is Nothing Then
                If Not ctrl AndAlso _selectedItems.Count > 0 Then
                    _selectedItems.Clear()
                    RaiseEvent AfterSelect(Me, EventArgs.Empty)
                End If
                If _canDrawNode Then
                    _drag = DragKind.DrawNode
                ElseIf _canMultiSelect Then
                    _drag = DragKind.RubberBand
                End If
                Return
            End If
            Dim n As Node = TryCast(target, Node)
            If n IsNot Nothing AndAlso _canDrawLink AndAlso n.OutLinkable AndAlso Not n.Selected AndAlso Not ctrl Then
                ' Drawing a link; a plain click selects the node on mouse up.
                _drag = DragKind.DrawLink
                _dragItem = n
                Return
            End If
            SelectByUser(target, ctrl)
            If Not target.Selected Then Return
            If TypeOf target Is ContentItem Then
                If CanMove Then
                    _drag = DragKind.Move
                    _dragItem = target
                    CaptureMoveSet()
                End If
            Else
                Dim l As Link = DirectCast(target, Link)
                If _canStretchLink AndAlso l.Stretchable AndAlso Not l.Locked AndAlso l.Org IsNot l.Dst Then
                    _drag = DragKind.Stretch
                    _dragItem = l
                    _handleIndex = -1
                End If
            End If
        End Sub

        ''' <summary>Starts a resize, re-connect or bend drag if p is on a handle of a selected item.</summary>
        Private Function BeginHandleDrag(p As PointF) As Boolean
            Dim hs As Single = HandleSize
            For i As Integer = _selectedItems.Count - 1 To 0 Step -1
                Dim it As Global.Lassalle.Flow.Item = _selectedItems(i)
                If it.Locked OrElse IsHiddenItem(it) Then Continue For
                Dim c As ContentItem = TryCast(it, ContentItem)
                If c IsNot Nothing Then
                    If Not (_selectionHandleDisplayed AndAlso CanSize AndAlso (c.XSizeable OrElse c.YSizeable)) Then Continue For
                    Dim hs8 As PointF() = NodeHandles(c.Bounds)
                    For k As Integer = 0 To hs8.Length - 1
                        If Math.Abs(p.X - hs8(k).X) <= hs AndAlso Math.Abs(p.Y - hs8(k).Y) <= hs Then
                            _drag = DragKind.Resize
                            _dragItem = c
                            _handleIndex = k
                            _origRects.Clear()
                            _origRects(c) = c.Bounds
                            Return True
                        End If
                    Next
                Else
                    Dim l As Link = TryCast(it, Link)
                    If l Is Nothing Then Continue For
                    Dim g As PointF() = LinkGeometry(l)
                    Dim raw As PointCollection = l.Points
                    For k As Integer = 0 To g.Length - 1
                        If Math.Abs(p.X - g(k).X) > hs OrElse Math.Abs(p.Y - g(k).Y) > hs Then Continue For
                        If k = 0 AndAlso _canChangeOrg Then
                            _drag = DragKind.ChangeOrg
                        ElseIf k = g.Length - 1 AndAlso _canChangeDst Then
                            _drag = DragKind.ChangeDst
                        ElseIf k > 0 AndAlso k < g.Length - 1 AndAlso g.Length = raw.Count AndAlso _canStretchLink AndAlso l.Stretchable Then
                            _drag = DragKind.Stretch
                            _handleIndex = k
                            _origPoints = raw.ToList()
                        Else
                            Continue For
                        End If
                        _dragItem = l
                        Return True
                    Next
                End If
            Next
            Return False
        End Function

        Private Sub SelectByUser(item As Global.Lassalle.Flow.Item, ctrl As Boolean)
            If ctrl AndAlso _canMultiSelect Then
                item.Selected = Not item.Selected
            ElseIf Not item.Selected Then
                _selectedItems.Clear()
                item.Selected = True
            Else
                Return
            End If
            RaiseEvent AfterSelect(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Remembers where the selected movable items are; captions and children of moved nodes follow them anyway.</summary>
        Private Sub CaptureMoveSet()
            _origRects.Clear()
            Dim sel As New HashSet(Of Global.Lassalle.Flow.Item)(_selectedItems)
            For Each it In _selectedItems
                Dim c As ContentItem = TryCast(it, ContentItem)
                If c Is Nothing OrElse c.Locked OrElse c.Hidden Then Continue For
                Dim n As Node = TryCast(c, Node)
                If n IsNot Nothing AndAlso Not n.XMoveable AndAlso Not n.YMoveable Then Continue For
                If FollowsSelected(c, sel) Then Continue For
                _origRects(c) = c.Bounds
            Next
        End Sub

        ''' <summary>True when c moves along with an ancestor (owner node or parent) that is in sel.</summary>
        Private Shared Function FollowsSelected(c As ContentItem, sel As HashSet(Of Global.Lassalle.Flow.Item)) As Boolean
            Dim cap As Caption = TryCast(c, Caption)
            Dim up As Node = If(cap IsNot Nothing, cap.Owner, DirectCast(c, Node).Parent)
            While up IsNot Nothing
                If sel.Contains(up) Then Return True
                up = up.Parent
            End While
            Return False
        End Function

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            Dim p As PointF = ScreenToDiagram(e.Location)
            If _drag = DragKind.None Then
                _pointedItem = HitTest(p)
                UpdateCursor(p)
            Else
                If Not _dragging AndAlso (Math.Abs(e.X - _downScreen.X) > 3 OrElse Math.Abs(e.Y - _downScreen.Y) > 3) Then
                    _dragging = True
                End If
                If _dragging Then
                    _curPt = p
                    ApplyDrag(p)
                    If _canDragScroll Then DragScroll(e.Location)
                    Invalidate()
                End If
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Private Sub ApplyDrag(p As PointF)
            Select Case _drag
                Case DragKind.Move
                    ApplyMove(p)
                Case DragKind.Resize
                    ApplyResize(p)
                Case DragKind.Stretch
                    ApplyStretch(p)
            End Select
        End Sub

        Private Function Snap(v As Single, cell As Integer) As Single
            If Not _gridSnap OrElse cell <= 0 Then Return v
            Return CSng(Math.Round(v / cell) * cell)
        End Function

        Private Sub ApplyMove(p As PointF)
            If _origRects.Count = 0 Then Return
            Dim dx As Single = p.X - _downPt.X
            Dim dy As Single = p.Y - _downPt.Y
            Dim lead As ContentItem = TryCast(_dragItem, ContentItem)
            If lead Is Nothing OrElse Not _origRects.ContainsKey(lead) Then lead = _origRects.Keys.First()
            Dim o As RectangleF = _origRects(lead)
            dx = Snap(o.X + dx, _gridSize.Width) - o.X
            dy = Snap(o.Y + dy, _gridSize.Height) - o.Y
            ' Keep everything at or right/below the origin of the diagram.
            For Each r In _origRects.Values
                dx = Math.Max(dx, -r.X)
                dy = Math.Max(dy, -r.Y)
            Next
            For Each kv In _origRects
                Dim n As Node = TryCast(kv.Key, Node)
                Dim mx As Single = If(n Is Nothing OrElse n.XMoveable, dx, 0)
                Dim my As Single = If(n Is Nothing OrElse n.YMoveable, dy, 0)
                kv.Key.SetRect(New RectangleF(kv.Value.X + mx, kv.Value.Y + my, kv.Value.Width, kv.Value.Height))
            Next
        End Sub

        Private Sub ApplyResize(p As PointF)
            Dim c As ContentItem = DirectCast(_dragItem, ContentItem)
            Dim o As RectangleF = _origRects(c)
            Dim l As Single = o.Left, t As Single = o.Top, r As Single = o.Right, b As Single = o.Bottom
            Const MinSize As Single = 4
            If c.XSizeable Then
                Select Case _handleIndex
                    Case 0, 6, 7 : l = Math.Min(Snap(p.X, _gridSize.Width), r - MinSize)
                    Case 2, 3, 4 : r = Math.Max(Snap(p.X, _gridSize.Width), l + MinSize)
                End Select
            End If
            If c.YSizeable Then
                Select Case _handleIndex
                    Case 0, 1, 2 : t = Math.Min(Snap(p.Y, _gridSize.Height), b - MinSize)
                    Case 4, 5, 6 : b = Math.Max(Snap(p.Y, _gridSize.Height), t + MinSize)
                End Select
            End If
            c.SetRect(RectangleF.FromLTRB(Math.Max(0, l), Math.Max(0, t), r, b))
        End Sub

        Private Sub ApplyStretch(p As PointF)
            Dim l As Link = DirectCast(_dragItem, Link)
            Dim raw As PointCollection = l.Points
            If _handleIndex < 0 Then
                ' First move of a drag on the line: insert a bend in the segment nearest to where it started.
                _origPoints = raw.ToList()
                Dim best As Integer = 1
                Dim bestD As Double = Double.MaxValue
                For k As Integer = 1 To raw.Count - 1
                    Dim d As Double = SegmentDistance(_downPt, raw(k - 1), raw(k))
                    If d < bestD Then
                        bestD = d
                        best = k
                    End If
                Next
                raw.Insert(best, p)
                _handleIndex = best
            End If
            If _handleIndex > 0 AndAlso _handleIndex < raw.Count - 1 Then raw(_handleIndex) = p
            l.Changed()
        End Sub

        Private Sub DragScroll(pt As Point)
            If Not AutoScroll Then Return
            Dim cs As Size = ClientSize
            Dim dx As Integer = If(pt.X < 0, pt.X, If(pt.X > cs.Width, pt.X - cs.Width, 0))
            Dim dy As Integer = If(pt.Y < 0, pt.Y, If(pt.Y > cs.Height, pt.Y - cs.Height, 0))
            If dx = 0 AndAlso dy = 0 Then Return
            Dim cur As Point = AutoScrollPosition
            AutoScrollPosition = New Point(Math.Max(0, -cur.X + dx), Math.Max(0, -cur.Y + dy))
        End Sub

        Private Sub UpdateCursor(p As PointF)
            Dim c As Cursor = Cursors.Default
            Dim target As Global.Lassalle.Flow.Item = TargetAt(p)
            If TypeOf target Is Node AndAlso _canDrawLink AndAlso Not target.Selected AndAlso DirectCast(target, Node).OutLinkable Then
                c = Cursors.Cross
            ElseIf TypeOf target Is ContentItem AndAlso target.Selected AndAlso CanMove AndAlso Not target.Locked Then
                c = Cursors.SizeAll
            ElseIf TypeOf target Is Link Then
                c = Cursors.Hand
            End If
            If Cursor IsNot c Then Cursor = c
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If e.Button = MouseButtons.Left AndAlso _drag <> DragKind.None Then
                Dim p As PointF = ScreenToDiagram(e.Location)
                Dim kind As DragKind = _drag
                Dim dragged As Boolean = _dragging
                _drag = DragKind.None
                _dragging = False
                Select Case kind
                    Case DragKind.Move, DragKind.Resize
                        If dragged Then
                            RecordRects()
                            If kind = DragKind.Move Then RaiseEvent AfterMove(Me, EventArgs.Empty)
                        End If
                    Case DragKind.DrawLink
                        If dragged Then
                            FinishLink(p)
                        Else
                            SelectByUser(_dragItem, False)
                        End If
                    Case DragKind.DrawNode
                        If dragged Then FinishNode()
                    Case DragKind.RubberBand
                        If dragged Then FinishRubberBand()
                    Case DragKind.Stretch
                        If dragged Then FinishStretch()
                    Case DragKind.ChangeOrg, DragKind.ChangeDst
                        If dragged Then FinishReconnect(p, kind = DragKind.ChangeOrg)
                End Select
                _dragItem = Nothing
                _origRects.Clear()
                OnModelChanged()
            End If
            MyBase.OnMouseUp(e)
        End Sub

        Private Sub RecordRects()
            Dim saved As List(Of KeyValuePair(Of ContentItem, RectangleF)) = _origRects.ToList()
            _taskManager.Record(Sub()
                                    For Each kv In saved
                                        kv.Key.SetRect(kv.Value)
                                    Next
                                End Sub)
        End Sub

        Private Sub FinishLink(p As PointF)
            Dim org As Node = DirectCast(_dragItem, Node)
            Dim dst As Node = NodeAt(p)
            If dst Is Nothing OrElse Not dst.InLinkable Then Return
            If dst Is org AndAlso Not _canReflexLink Then Return
            If Not _canMultiLink AndAlso org._links.Any(Function(x) x.Org Is org AndAlso x.Dst Is dst) Then Return
            Dim l As New Link(org, dst, "", Me)
            AddLink(l)
            _taskManager.Record(Sub() _items.Remove(l))
            _selectedItems.Clear()
            If l.Selectable Then l.Selected = True
            RaiseEvent AfterAddLink(Me, New ItemEventArgs(l))
            RaiseEvent AfterSelect(Me, EventArgs.Empty)
        End Sub

        Private Function DrawnNodeRect() As RectangleF
            Dim l As Single = Snap(Math.Min(_downPt.X, _curPt.X), _gridSize.Width)
            Dim t As Single = Snap(Math.Min(_downPt.Y, _curPt.Y), _gridSize.Height)
            Dim r As Single = Snap(Math.Max(_downPt.X, _curPt.X), _gridSize.Width)
            Dim b As Single = Snap(Math.Max(_downPt.Y, _curPt.Y), _gridSize.Height)
            Return RectangleF.FromLTRB(Math.Max(0, l), Math.Max(0, t), r, b)
        End Function

        Private Sub FinishNode()
            Dim r As RectangleF = DrawnNodeRect()
            If r.Width < 4 OrElse r.Height < 4 Then Return
            Dim n As New Node(r.X, r.Y, r.Width, r.Height, "", Me)
            Dim args As New BeforeAddNodeEventArgs(n)
            RaiseEvent BeforeAddNode(Me, args)
            If args.Cancel Then Return
            AddNode(n)
            _taskManager.Record(Sub() _items.Remove(n))
            _selectedItems.Clear()
            If n.Selectable Then n.Selected = True
            RaiseEvent AfterAddNode(Me, New ItemEventArgs(n))
            RaiseEvent AfterSelect(Me, EventArgs.Empty)
        End Sub

        Private Sub FinishRubberBand()
            Dim r As RectangleF = RectangleF.FromLTRB(Math.Min(_downPt.X, _curPt.X), Math.Min(_downPt.Y, _curPt.Y),
                                                      Math.Max(_downPt.X, _curPt.X), Math.Max(_downPt.Y, _curPt.Y))
            Dim changed As Boolean = False
            For Each it In _items.ToArray()
                If Not it.Selectable OrElse it.Selected OrElse IsHiddenItem(it) Then Continue For
                If r.Contains(it.Bounds) Then
                    it.Selected = True
                    changed = True
                End If
            Next
            If changed Then RaiseEvent AfterSelect(Me, EventArgs.Empty)
        End Sub

        Private Sub FinishStretch()
            Dim l As Link = DirectCast(_dragItem, Link)
            Dim raw As PointCollection = l.Points
            Dim k As Integer = _handleIndex
            ' A bend dropped (almost) on the straight line through its neighbours is removed.
            If k > 0 AndAlso k < raw.Count - 1 AndAlso SegmentDistance(raw(k), raw(k - 1), raw(k + 1)) <= _removePointDistance Then
                raw.RemoveAt(k)
                l.Changed()
            End If
            Dim saved As List(Of PointF) = _origPoints
            If saved IsNot Nothing Then
                _taskManager.Record(Sub()
                                        Dim pts As PointCollection = l.RawPoints
                                        pts.Clear()
                                        pts.AddRange(saved)
                                        l.Changed()
                                    End Sub)
            End If
            _origPoints = Nothing
        End Sub

        Private Sub FinishReconnect(p As PointF, isOrg As Boolean)
            Dim l As Link = DirectCast(_dragItem, Link)
            Dim n As Node = NodeAt(p)
            If n Is Nothing Then Return
            If isOrg AndAlso (n Is l.Org OrElse Not n.OutLinkable) Then Return
            If Not isOrg AndAlso (n Is l.Dst OrElse Not n.InLinkable) Then Return
            Dim newOrg As Node = If(isOrg, n, l.Org)
            Dim newDst As Node = If(isOrg, l.Dst, n)
            If newOrg Is newDst AndAlso Not _canReflexLink Then Return
            Dim oldOrg As Node = l.Org, oldDst As Node = l.Dst
            l.Reconnect(newOrg, newDst)
            _taskManager.Record(Sub() l.Reconnect(oldOrg, oldDst))
        End Sub

        ''' <summary>Rubber line, rectangle or band while the user drags.</summary>
        Private Sub DrawFeedback(g As Graphics)
            If Not _dragging Then Return
            Using p As New Pen(SystemColors.Highlight, 1.5F / ZoomX)
                p.DashStyle = DashStyle.Dash
                Select Case _drag
                    Case DragKind.DrawLink, DragKind.ChangeOrg, DragKind.ChangeDst
                        Dim anchor As PointF
                        If _drag = DragKind.DrawLink Then
                            anchor = DirectCast(_dragItem, Node).Center
                        Else
                            Dim l As Link = DirectCast(_dragItem, Link)
                            anchor = If(_drag = DragKind.ChangeOrg, l.Dst.Center, l.Org.Center)
                        End If
                        Dim target As Node = NodeAt(_curPt)
                        If target IsNot Nothing Then
                            Using hp As New Pen(SystemColors.Highlight, 2.0F / ZoomX)
                                g.DrawRectangle(hp, target.Bounds.X, target.Bounds.Y, target.Bounds.Width, target.Bounds.Height)
                            End Using
                        End If
                        g.DrawLine(p, anchor, _curPt)
                    Case DragKind.DrawNode
                        Dim r As RectangleF = DrawnNodeRect()
                        g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                    Case DragKind.RubberBand
                        Dim r As RectangleF = RectangleF.FromLTRB(Math.Min(_downPt.X, _curPt.X), Math.Min(_downPt.Y, _curPt.Y),
                                                                  Math.Max(_downPt.X, _curPt.X), Math.Max(_downPt.Y, _curPt.Y))
                        p.DashStyle = DashStyle.Dot
                        g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                End Select
            End Using
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            If _drag = DragKind.None Then _pointedItem = Nothing
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            If Not _canEditContentItem Then Return
            Dim c As ContentItem = TryCast(_pointedItem, ContentItem)
            If c Is Nothing OrElse Not c.IsEditable OrElse c.Locked OrElse c._flow IsNot Me Then Return
            BeginEdit(c)
        End Sub

#End Region

#Region "In-place text editing"

        Private Sub BeginEdit(c As ContentItem)
            CommitEdit()
            _drag = DragKind.None
            Dim r As RectangleF = c.Bounds
            Dim tl As Point = DiagramToScreen(r.Location)
            Dim br As Point = DiagramToScreen(New PointF(r.Right, r.Bottom))
            Dim box As New TextBox With {
                .Multiline = True,
                .Text = c.Text.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf),
                .Font = Font,
                .BorderStyle = Global.System.Windows.Forms.BorderStyle.FixedSingle
            }
            box.Bounds = New Rectangle(tl.X, tl.Y, Math.Max(60, br.X - tl.X), Math.Max(22, br.Y - tl.Y))
            _editBox = box
            _editItem = c
            AddHandler box.KeyDown, AddressOf EditBoxKeyDown
            AddHandler box.LostFocus, AddressOf EditBoxLostFocus
            Controls.Add(box)
            box.Focus()
            box.SelectAll()
        End Sub

        Private Sub EditBoxKeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.Enter AndAlso Not e.Shift Then
                e.SuppressKeyPress = True
                CommitEdit()
                Focus()
            ElseIf e.KeyCode = Keys.Escape Then
                e.SuppressKeyPress = True
                EndEdit(False)
                Focus()
            End If
        End Sub

        Private Sub EditBoxLostFocus(sender As Object, e As EventArgs)
            CommitEdit()
        End Sub

        Private Sub CommitEdit()
            EndEdit(True)
        End Sub

        Private Sub EndEdit(keep As Boolean)
            Dim box As TextBox = _editBox
            Dim c As ContentItem = _editItem
            If box Is Nothing Then Return
            _editBox = Nothing
            _editItem = Nothing
            RemoveHandler box.KeyDown, AddressOf EditBoxKeyDown
            RemoveHandler box.LostFocus, AddressOf EditBoxLostFocus
            If keep AndAlso c IsNot Nothing Then
                Dim newText As String = box.Text.Replace(vbCrLf, vbLf)
                Dim oldText As String = c.Text
                If newText <> oldText Then
                    c.Text = newText
                    _taskManager.Record(Sub() c.Text = oldText)
                End If
            End If
            Controls.Remove(box)
            box.Dispose()
            Invalidate()
        End Sub

#End Region

#Region "Keyboard"

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Select Case e.KeyCode
                Case Keys.Delete
                    If _selectedItems.Count > 0 Then
                        DeleteSel()
                        e.Handled = True
                    End If
                Case Keys.Escape
                    If _drag <> DragKind.None Then
                        If _drag = DragKind.Move OrElse _drag = DragKind.Resize Then
                            For Each kv In _origRects
                                kv.Key.SetRect(kv.Value)
                            Next
                        End If
                        _drag = DragKind.None
                        _dragging = False
                        _origRects.Clear()
                        Invalidate()
                        e.Handled = True
                    End If
            End Select
        End Sub

#End Region

    End Class

End Namespace
