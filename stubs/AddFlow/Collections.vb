Imports System.Collections.ObjectModel

Namespace Global.Lassalle.Flow

    ''' <summary>
    ''' AddFlow.Items (every node, caption and link, in the order they were added) and
    ''' AddFlow.SelectedItems (the selection, in the order it was made). Changing Items changes the
    ''' diagram: removing a node also removes its links and captions; Clear empties the diagram.
    ''' Changing SelectedItems changes the selection (SelectedItems.Clear deselects all).
    ''' </summary>
    Public Class ItemCollection
        Inherits Collection(Of Global.Lassalle.Flow.Item)

        Private ReadOnly _owner As AddFlow
        Private ReadOnly _isSelection As Boolean

        Friend Sub New(owner As AddFlow, isSelection As Boolean)
            _owner = owner
            _isSelection = isSelection
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Global.Lassalle.Flow.Item)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            If _isSelection Then
                If item._selected AndAlso item._flow Is _owner Then Return
                If item._flow IsNot _owner Then
                    ' Only items of this diagram can be selected in it.
                    item._selected = True
                    Return
                End If
                MyBase.InsertItem(index, item)
                item._selected = True
                _owner.OnSelectionChanged()
            Else
                If item._flow Is _owner Then Return
                If item._flow IsNot Nothing Then item._flow.Items.Remove(item)
                MyBase.InsertItem(index, item)
                _owner.OnItemAttached(item)
            End If
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim item As Global.Lassalle.Flow.Item = Me(index)
            MyBase.RemoveItem(index)
            If _isSelection Then
                item._selected = False
                _owner.OnSelectionChanged()
            Else
                _owner.OnItemDetached(item)
            End If
        End Sub

        Protected Overrides Sub ClearItems()
            Dim old As Global.Lassalle.Flow.Item() = Me.ToArray()
            MyBase.ClearItems()
            If _isSelection Then
                For Each it In old
                    it._selected = False
                Next
                If old.Length > 0 Then _owner.OnSelectionChanged()
            Else
                For Each it In old
                    _owner.OnItemDetached(it)
                Next
            End If
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As Global.Lassalle.Flow.Item)
            RemoveItem(index)
            InsertItem(index, item)
        End Sub

        ''' <summary>Adds without any checks or notifications (undo re-inserts).</summary>
        Friend Sub InsertRaw(index As Integer, item As Global.Lassalle.Flow.Item)
            Items.Insert(Math.Min(Math.Max(0, index), Items.Count), item)
        End Sub
    End Class

    ''' <summary>
    ''' Old API: AddFlow.Nodes, the nodes of the diagram in insertion order (captions and links are
    ''' not in it). Enumerating it takes a snapshot, so the diagram may change inside For Each.
    ''' </summary>
    Public Class NodeCollection
        Implements IEnumerable(Of Node)

        Private ReadOnly _owner As AddFlow

        Friend Sub New(owner As AddFlow)
            _owner = owner
        End Sub

        Private Function Snapshot() As List(Of Node)
            Return _owner.Items.OfType(Of Node)().ToList()
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _owner.Items.OfType(Of Node)().Count()
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Node
            Get
                Return Snapshot()(index)
            End Get
        End Property

        ''' <summary>Adds a node to the diagram and returns it.</summary>
        Public Function Add(node As Node) As Node
            _owner.AddNode(node)
            Return node
        End Function

        ''' <summary>Creates a node with the look of AddFlow.NodeModel, adds it and returns it.</summary>
        Public Function Add(x As Single, y As Single, width As Single, height As Single, Optional text As String = "") As Node
            Dim n As New Node(x, y, width, height, text, _owner)
            _owner.AddNode(n)
            Return n
        End Function

        Public Function Remove(node As Node) As Boolean
            Return _owner.Items.Remove(node)
        End Function

        ''' <summary>Removes every node (and so every link and caption).</summary>
        Public Sub Clear()
            For Each n In Snapshot()
                _owner.Items.Remove(n)
            Next
        End Sub

        Public Function Contains(node As Node) As Boolean
            Return node IsNot Nothing AndAlso node._flow Is _owner
        End Function

        Public Function IndexOf(node As Node) As Integer
            Dim i As Integer = 0
            For Each it In _owner.Items
                If it Is node Then Return i
                If TypeOf it Is Node Then i += 1
            Next
            Return -1
        End Function

        Public Function GetEnumerator() As IEnumerator(Of Node) Implements IEnumerable(Of Node).GetEnumerator
            Return Snapshot().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' Links of a node (Node.Links / OutLinks / InLinks): a List(Of Link) made when the property is
    ''' read. Add(dst) (old API) creates a link from the node to dst, adds it to the diagram and
    ''' returns it.
    ''' </summary>
    Public Class LinkCollection
        Inherits List(Of Link)

        Private ReadOnly _node As Node

        Friend Sub New(node As Node, links As IEnumerable(Of Link))
            MyBase.New(links)
            _node = node
        End Sub

        Public Overloads Function Add(dst As Node) As Link
            If _node._flow Is Nothing Then Throw New InvalidOperationException("The node is not in an AddFlow.")
            Dim l As New Link(_node, dst, "", _node._flow)
            _node._flow.AddLink(l)
            MyBase.Add(l)
            Return l
        End Function
    End Class

    ''' <summary>
    ''' Points of a link: index 0 is the origin's centre, the last index the destination's centre,
    ''' the ones between are bend points. Add(pt) inserts a bend point before the destination.
    ''' </summary>
    Public Class PointCollection
        Inherits List(Of PointF)

        Private ReadOnly _link As Link

        Friend Sub New(link As Link)
            _link = link
        End Sub

        Friend Sub AddBase(p As PointF)
            MyBase.Add(p)
        End Sub

        ''' <summary>Adds a bend point (before the destination point).</summary>
        Public Shadows Sub Add(point As PointF)
            If Count >= 2 Then
                Insert(Count - 1, point)
            Else
                MyBase.Add(point)
            End If
            _link.Changed()
        End Sub

        ''' <summary>Puts the end points on the centres of the link's nodes.</summary>
        Friend Sub UpdateEnds()
            If _link.Org Is Nothing OrElse _link.Dst Is Nothing Then Return
            While Count < 2
                MyBase.Add(PointF.Empty)
            End While
            Me(0) = _link.Org.Center
            Me(Count - 1) = _link.Dst.Center
        End Sub
    End Class

End Namespace
