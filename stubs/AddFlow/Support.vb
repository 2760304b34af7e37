Imports System.ComponentModel

Namespace Global.Lassalle.Flow

    ''' <summary>
    ''' Zoom factors of an AddFlow (AddFlow.Zoom). Both the old style (Zoom.X / Zoom.Y) and the new
    ''' style (Zoom = 1.5F) work: a number converts to a Zoom with X = Y = that number.
    ''' </summary>
    Public Class Zoom
        Private _x As Single = 1.0F
        Private _y As Single = 1.0F
        Friend _owner As AddFlow

        Public Sub New()
        End Sub

        Public Sub New(x As Single, y As Single)
            _x = x
            _y = y
        End Sub

        Public Property X As Single
            Get
                Return _x
            End Get
            Set(value As Single)
                _x = value
                If _owner IsNot Nothing Then _owner.OnZoomChanged()
            End Set
        End Property

        Public Property Y As Single
            Get
                Return _y
            End Get
            Set(value As Single)
                _y = value
                If _owner IsNot Nothing Then _owner.OnZoomChanged()
            End Set
        End Property

        Public Shared Widening Operator CType(value As Single) As Zoom
            Return New Zoom(value, value)
        End Operator

        Public Shared Widening Operator CType(value As Double) As Zoom
            Return New Zoom(CSng(value), CSng(value))
        End Operator

        ''' <summary>A zoom read as a number is its X factor.</summary>
        Public Shared Narrowing Operator CType(value As Zoom) As Single
            If value Is Nothing Then Return 1.0F
            Return value.X
        End Operator

        Public Shared Operator *(z As Zoom, factor As Double) As Double
            Return CDbl(CSng(z)) * factor
        End Operator

        Public Shared Operator /(z As Zoom, divisor As Double) As Double
            Return CDbl(CSng(z)) / divisor
        End Operator

        Public Shared Operator =(z As Zoom, value As Double) As Boolean
            Return CDbl(CSng(z)) = value
        End Operator

        Public Shared Operator <>(z As Zoom, value As Double) As Boolean
            Return CDbl(CSng(z)) <> value
        End Operator

        Public Overrides Function ToString() As String
            Return _x.ToString(Globalization.CultureInfo.InvariantCulture) & ";" & _y.ToString(Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class

    ''' <summary>Grid settings of an AddFlow (AddFlow.Grid); the same values as AddFlow.GridStyle/GridColor/…</summary>
    Public Class Grid
        Private ReadOnly _owner As AddFlow

        Friend Sub New(owner As AddFlow)
            _owner = owner
        End Sub

        Public Property Style As GridStyle
            Get
                Return _owner.GridStyle
            End Get
            Set(value As GridStyle)
                _owner.GridStyle = value
            End Set
        End Property

        Public Property Color As Color
            Get
                Return _owner.GridColor
            End Get
            Set(value As Color)
                _owner.GridColor = value
            End Set
        End Property

        Public Property Draw As Boolean
            Get
                Return _owner.GridDraw
            End Get
            Set(value As Boolean)
                _owner.GridDraw = value
            End Set
        End Property

        Public Property Snap As Boolean
            Get
                Return _owner.GridSnap
            End Get
            Set(value As Boolean)
                _owner.GridSnap = value
            End Set
        End Property

        Public Property Size As Size
            Get
                Return _owner.GridSize
            End Get
            Set(value As Size)
                _owner.GridSize = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Outline of a node or caption (Node.Shape). A ShapeFamily converts to a Shape, so
    ''' node.Shape = ShapeFamily.Ellipse works; setting Style (old API) switches the family to
    ''' ShapeFamily.Shape.
    ''' </summary>
    Public Class Shape
        Friend _owner As ContentItem
        Friend _family As ShapeFamily = ShapeFamily.Rectangle
        Friend _style As ShapeStyle = ShapeStyle.Rectangle

        Public Sub New()
        End Sub

        Public Sub New(family As ShapeFamily)
            _family = family
        End Sub

        Public Sub New(style As ShapeStyle)
            _family = ShapeFamily.Shape
            _style = style
        End Sub

        Public Property Style As ShapeStyle
            Get
                Return _style
            End Get
            Set(value As ShapeStyle)
                _style = value
                _family = ShapeFamily.Shape
                If _owner IsNot Nothing Then _owner.Changed()
            End Set
        End Property

        Public Property Family As ShapeFamily
            Get
                Return _family
            End Get
            Set(value As ShapeFamily)
                _family = value
                If _owner IsNot Nothing Then _owner.Changed()
            End Set
        End Property

        Public Shared Widening Operator CType(family As ShapeFamily) As Shape
            Return New Shape(family)
        End Operator

        Public Shared Widening Operator CType(style As ShapeStyle) As Shape
            Return New Shape(style)
        End Operator
    End Class

    ''' <summary>Old-API text layout of a node (Node.Layout.TextColor).</summary>
    Public Class NodeLayout
        Private ReadOnly _node As ContentItem

        Friend Sub New(node As ContentItem)
            _node = node
        End Sub

        Public Property TextColor As Color
            Get
                Return _node.TextColor
            End Get
            Set(value As Color)
                _node.TextColor = value
            End Set
        End Property
    End Class

    ''' <summary>One user property of an item (item.Properties(key).Value).</summary>
    Public Class PropertyItem
        Private ReadOnly _name As String
        Private _value As Object

        Friend Sub New(name As String)
            _name = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                _value = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' User properties of an item, by name. Reading a name that is not there creates it (with
    ''' Value Nothing), so item.Properties("Nr").Value = "3" works on a new item.
    ''' </summary>
    Public Class PropertyCollection
        Implements IEnumerable(Of PropertyItem)

        Private ReadOnly _list As New List(Of PropertyItem)
        Private ReadOnly _byName As New Dictionary(Of String, PropertyItem)(StringComparer.Ordinal)

        Friend Sub New()
        End Sub

        Default Public ReadOnly Property Item(name As String) As PropertyItem
            Get
                If name Is Nothing Then name = ""
                Dim p As PropertyItem = Nothing
                If Not _byName.TryGetValue(name, p) Then
                    p = New PropertyItem(name)
                    _byName.Add(name, p)
                    _list.Add(p)
                End If
                Return p
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Public Function Contains(name As String) As Boolean
            Return _byName.ContainsKey(If(name, ""))
        End Function

        Public Function GetEnumerator() As IEnumerator(Of PropertyItem) Implements IEnumerable(Of PropertyItem).GetEnumerator
            Return _list.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' Undo of the user's edits (AddFlow.TaskManager). While CanUndoRedo is True, nodes and links
    ''' drawn with the mouse, moves, resizes, stretches and DeleteSel are recorded; Undo reverts the
    ''' last one. Changes made by code are not recorded.
    ''' </summary>
    Public Class TaskManager
        Private ReadOnly _owner As AddFlow
        Private ReadOnly _undo As New Stack(Of Action)
        Private _canUndoRedo As Boolean

        Friend Sub New(owner As AddFlow)
            _owner = owner
        End Sub

        Public Property CanUndoRedo As Boolean
            Get
                Return _canUndoRedo
            End Get
            Set(value As Boolean)
                _canUndoRedo = value
                If Not value Then _undo.Clear()
            End Set
        End Property

        Public ReadOnly Property CanUndo As Boolean
            Get
                Return _undo.Count > 0
            End Get
        End Property

        Public Sub Undo()
            If _undo.Count = 0 Then Return
            Dim a As Action = _undo.Pop()
            a()
            _owner.OnModelChanged()
        End Sub

        Friend Sub Record(undoAction As Action)
            If _canUndoRedo AndAlso undoAction IsNot Nothing Then _undo.Push(undoAction)
        End Sub

        Friend Sub ClearHistory()
            _undo.Clear()
        End Sub
    End Class

    ''' <summary>Arguments of AddFlow.BeforeAddNode: the node the user is about to add; Cancel drops it.</summary>
    Public Class BeforeAddNodeEventArgs
        Inherits CancelEventArgs

        Private ReadOnly _node As Node

        Public Sub New(node As Node)
            _node = node
        End Sub

        Public ReadOnly Property Node As Node
            Get
                Return _node
            End Get
        End Property
    End Class

End Namespace
