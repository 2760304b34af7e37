Imports System.Drawing

Namespace Global.C1.Win.C1FlexGrid

    ''' <summary>What the grid keeps for one cell. Created only for cells that hold something.</summary>
    Friend NotInheritable Class CellData
        Public Value As Object
        Public Style As CellStyle
        Public Check As CheckEnum
        Public UserData As Object

        Public ReadOnly Property IsEmpty As Boolean
            Get
                Return Value Is Nothing AndAlso Style Is Nothing AndAlso Check = CheckEnum.None AndAlso UserData Is Nothing
            End Get
        End Property
    End Class

    ''' <summary>Common part of Row and Column.</summary>
    Public MustInherit Class RowCol
        Friend _grid As C1FlexGridBase
        Friend _index As Integer
        Friend _size As Integer = -1
        Friend _visible As Boolean = True
        Friend _style As CellStyle
        Friend _textAlign As TextAlignEnum?
        Friend _textAlignFixed As TextAlignEnum?
        Friend _format As String
        Friend _dataType As Type
        Friend _allowEditing As Boolean = True
        Private _userData As Object

        Friend Sub New(grid As C1FlexGridBase)
            _grid = grid
        End Sub

        ''' <summary>Position of the row/column in its collection, fixed ones included.</summary>
        Public ReadOnly Property Index As Integer
            Get
                Return _index
            End Get
        End Property

        Public Property UserData As Object
            Get
                Return _userData
            End Get
            Set(value As Object)
                _userData = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                If _visible = value Then Return
                _visible = value
                _grid.OnLayoutChanged()
            End Set
        End Property

        ''' <summary>Alignment of the scrollable cells of this row/column.</summary>
        Public Property TextAlign As TextAlignEnum
            Get
                If _textAlign.HasValue Then Return _textAlign.Value
                Return _grid.Styles.Normal.TextAlign
            End Get
            Set(value As TextAlignEnum)
                _textAlign = value
                _grid.InvalidateGrid()
            End Set
        End Property

        ''' <summary>Alignment of the fixed cells of this row/column.</summary>
        Public Property TextAlignFixed As TextAlignEnum
            Get
                If _textAlignFixed.HasValue Then Return _textAlignFixed.Value
                Return _grid.Styles.Fixed.TextAlign
            End Get
            Set(value As TextAlignEnum)
                _textAlignFixed = value
                _grid.InvalidateGrid()
            End Set
        End Property

        ''' <summary>.NET format string for the display of non-text values.</summary>
        Public Property Format As String
            Get
                Return If(_format, "")
            End Get
            Set(value As String)
                _format = value
                _grid.InvalidateGrid()
            End Set
        End Property

        ''' <summary>Type values are converted to when they are set (Nothing: stored as given).</summary>
        Public Property DataType As Type
            Get
                Return _dataType
            End Get
            Set(value As Type)
                _dataType = value
            End Set
        End Property

        Public Property AllowEditing As Boolean
            Get
                Return _allowEditing
            End Get
            Set(value As Boolean)
                _allowEditing = value
            End Set
        End Property

        ''' <summary>Custom style of the whole row/column (Nothing: none).</summary>
        Public Property Style As CellStyle
            Get
                Return _style
            End Get
            Set(value As CellStyle)
                _style = value
                _grid.InvalidateGrid()
            End Set
        End Property

        ''' <summary>The custom style of the row/column, created when there is none.</summary>
        Public ReadOnly Property StyleNew As CellStyle
            Get
                If _style Is Nothing Then _style = _grid.Styles.AddUnique()
                Return _style
            End Get
        End Property

        Public ReadOnly Property IsFixed As Boolean
            Get
                Return _index < Collection.Fixed
            End Get
        End Property

        Friend MustOverride ReadOnly Property Collection As RowColCollection
    End Class

    Public Class Row
        Inherits RowCol
        Friend Cells As New List(Of CellData)

        Friend Sub New(grid As C1FlexGridBase)
            MyBase.New(grid)
        End Sub

        Friend Overrides ReadOnly Property Collection As RowColCollection
            Get
                Return _grid.Rows
            End Get
        End Property

        Friend Function GetCell(col As Integer, create As Boolean) As CellData
            If col < Cells.Count Then
                Dim c = Cells(col)
                If c Is Nothing AndAlso create Then
                    c = New CellData()
                    Cells(col) = c
                End If
                Return c
            End If
            If Not create Then Return Nothing
            While Cells.Count <= col
                Cells.Add(Nothing)
            End While
            Dim n = New CellData()
            Cells(col) = n
            Return n
        End Function

        ''' <summary>Whether the row is an outline node: collapsing it hides the rows below it, up to the next node.</summary>
        Public Property IsNode As Boolean

        ''' <summary>The row's outline node.</summary>
        Public ReadOnly Property Node As OutlineNode
            Get
                Return New OutlineNode(Me)
            End Get
        End Property

        Public Class OutlineNode
            Private ReadOnly _row As Row

            Friend Sub New(row As Row)
                _row = row
            End Sub

            Public Property Collapsed As Boolean
                Get
                    Dim i As Integer = _row.Index + 1
                    Return i < _row._grid.Rows.Count AndAlso Not _row._grid.Rows(i).IsNode AndAlso Not _row._grid.Rows(i).Visible
                End Get
                Set(value As Boolean)
                    Dim rows = _row._grid.Rows
                    Dim i As Integer = _row.Index + 1
                    While i < rows.Count AndAlso Not rows(i).IsNode
                        rows(i).Visible = Not value
                        i += 1
                    End While
                End Set
            End Property
        End Class

        ''' <summary>Height in pixels; -1 means Rows.DefaultSize.</summary>
        Public Property Height As Integer
            Get
                Return _size
            End Get
            Set(value As Integer)
                _size = If(value < 0, -1, value)
                _grid.OnLayoutChanged()
            End Set
        End Property

        ''' <summary>Height as drawn (0 when hidden).</summary>
        Public Property HeightDisplay As Integer
            Get
                If Not _visible Then Return 0
                If _size >= 0 Then Return _size
                Return _grid.Rows.DefaultSize
            End Get
            Set(value As Integer)
                Height = value
            End Set
        End Property

        ''' <summary>Value of the cell of this row in the given column.</summary>
        Default Public Property Item(col As Integer) As Object
            Get
                Return _grid.GetData(_index, col)
            End Get
            Set(value As Object)
                _grid.SetData(_index, col, value)
            End Set
        End Property

        Default Public Property Item(colName As String) As Object
            Get
                Return _grid.GetData(_index, colName)
            End Get
            Set(value As Object)
                _grid.SetData(_index, colName, value)
            End Set
        End Property
    End Class

    Public Class Column
        Inherits RowCol
        Private _name As String
        Private _starWidth As String

        Friend Sub New(grid As C1FlexGridBase)
            MyBase.New(grid)
        End Sub

        Friend Overrides ReadOnly Property Collection As RowColCollection
            Get
                Return _grid.Cols
            End Get
        End Property

        ''' <summary>Width in pixels; -1 means Cols.DefaultSize.</summary>
        Public Property Width As Integer
            Get
                Return _size
            End Get
            Set(value As Integer)
                _size = If(value < 0, -1, value)
                _starWidth = Nothing
                _grid.OnLayoutChanged()
            End Set
        End Property

        ''' <summary>Width as drawn, after star sizing and ExtendLastCol (0 when hidden).</summary>
        Public Property WidthDisplay As Integer
            Get
                Return _grid.GetColWidthDisplay(_index)
            End Get
            Set(value As Integer)
                Width = value
            End Set
        End Property

        Friend ReadOnly Property BaseWidth As Integer
            Get
                If Not _visible Then Return 0
                If _size >= 0 Then Return _size
                Return _grid.Cols.DefaultSize
            End Get
        End Property

        ''' <summary>"*", "2*" …: the column takes that share of the width left by the others.</summary>
        Public Property StarWidth As String
            Get
                Return _starWidth
            End Get
            Set(value As String)
                _starWidth = If(String.IsNullOrWhiteSpace(value), Nothing, value.Trim())
                _grid.OnLayoutChanged()
            End Set
        End Property

        Friend ReadOnly Property StarFactor As Double
            Get
                If _starWidth Is Nothing OrElse Not _starWidth.EndsWith("*") Then Return 0
                Dim num = _starWidth.TrimEnd("*"c).Trim()
                If num.Length = 0 Then Return 1
                Dim f As Double
                If Double.TryParse(num, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, f) AndAlso f > 0 Then Return f
                Return 1
            End Get
        End Property

        Public Property Name As String
            Get
                Return If(_name, "")
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property

        ''' <summary>Text of the column in the first fixed row.</summary>
        Public Property Caption As String
            Get
                If _grid.Rows.Fixed = 0 Then Return ""
                Return CStr(If(_grid.GetData(0, _index), ""))
            End Get
            Set(value As String)
                If _grid.Rows.Fixed > 0 Then _grid.SetData(0, _index, value)
            End Set
        End Property

        ''' <summary>Value of the cell of this column in the given row.</summary>
        Default Public Property Item(row As Integer) As Object
            Get
                Return _grid.GetData(row, _index)
            End Get
            Set(value As Object)
                _grid.SetData(row, _index, value)
            End Set
        End Property
    End Class

    ''' <summary>Common part of Rows and Cols: Count, Fixed, Frozen, DefaultSize.</summary>
    Public MustInherit Class RowColCollection
        Implements IEnumerable

        Friend _grid As C1FlexGridBase
        Friend ReadOnly _items As New List(Of RowCol)
        Private _fixed As Integer
        Private _frozen As Integer
        Friend _defaultSize As Integer = -1

        Friend Sub New(grid As C1FlexGridBase)
            _grid = grid
        End Sub

        Friend MustOverride Function CreateItem() As RowCol
        Friend Overridable Sub OnInserted(index As Integer, count As Integer)
        End Sub
        Friend Overridable Sub OnRemoved(index As Integer, count As Integer)
        End Sub

        Friend Sub Renumber(Optional from As Integer = 0)
            For i = Math.Max(0, from) To _items.Count - 1
                _items(i)._index = i
            Next
        End Sub

        ''' <summary>Number of rows/columns, fixed ones included. Setting it adds or removes at the end.</summary>
        Public Property Count As Integer
            Get
                Return _items.Count
            End Get
            Set(value As Integer)
                If value < 0 Then Throw New ArgumentOutOfRangeException("Count")
                If value = _items.Count Then Return
                _grid.FinishEditingSilently()
                If value > _items.Count Then
                    Dim first = _items.Count
                    While _items.Count < value
                        Dim it = CreateItem()
                        it._index = _items.Count
                        _items.Add(it)
                    End While
                    OnInserted(first, value - first)
                Else
                    Dim removed = _items.Count - value
                    _items.RemoveRange(value, removed)
                    OnRemoved(value, removed)
                End If
                If _fixed > _items.Count Then _fixed = _items.Count
                _grid.OnStructureChanged()
            End Set
        End Property

        ''' <summary>Number of leading rows/columns that do not scroll (headers).</summary>
        Public Property Fixed As Integer
            Get
                Return _fixed
            End Get
            Set(value As Integer)
                If value < 0 Then Throw New ArgumentOutOfRangeException("Fixed")
                If value > Count Then Count = value
                _fixed = value
                _grid.OnStructureChanged()
            End Set
        End Property

        ''' <summary>Number of scrollable rows/columns after the fixed ones that do not scroll.</summary>
        Public Property Frozen As Integer
            Get
                Return _frozen
            End Get
            Set(value As Integer)
                _frozen = Math.Max(0, value)
                _grid.OnLayoutChanged()
            End Set
        End Property

        Public Overridable Property DefaultSize As Integer
            Get
                Return _defaultSize
            End Get
            Set(value As Integer)
                _defaultSize = Math.Max(0, value)
                _grid.OnLayoutChanged()
            End Set
        End Property

        Public Sub Insert(index As Integer)
            InsertRange(index, 1)
        End Sub

        Public Sub InsertRange(index As Integer, count As Integer)
            If index < 0 OrElse index > _items.Count Then Throw New ArgumentOutOfRangeException("index")
            If count <= 0 Then Return
            _grid.FinishEditingSilently()
            For i = 0 To count - 1
                _items.Insert(index + i, CreateItem())
            Next
            Renumber(index)
            OnInserted(index, count)
            _grid.OnStructureChanged()
        End Sub

        Public Sub Remove(index As Integer)
            RemoveRange(index, 1)
        End Sub

        Public Sub RemoveRange(index As Integer, count As Integer)
            If index < 0 OrElse count < 0 OrElse index + count > _items.Count Then Throw New ArgumentOutOfRangeException("index")
            If count = 0 Then Return
            _grid.FinishEditingSilently()
            _items.RemoveRange(index, count)
            Renumber(index)
            OnRemoved(index, count)
            If _fixed > _items.Count Then _fixed = _items.Count
            _grid.OnStructureChanged()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    Public Class RowCollection
        Inherits RowColCollection

        Friend Sub New(grid As C1FlexGridBase)
            MyBase.New(grid)
        End Sub

        Friend Overrides Function CreateItem() As RowCol
            Return New Row(_grid)
        End Function

        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                If index < 0 OrElse index >= _items.Count Then Throw New ArgumentOutOfRangeException("index", "Row index out of range: " & index)
                Return DirectCast(_items(index), Row)
            End Get
        End Property

        ''' <summary>Default row height; derived from the grid's font until it is set.</summary>
        Public Overrides Property DefaultSize As Integer
            Get
                If _defaultSize >= 0 Then Return _defaultSize
                Return _grid.Font.Height + 4
            End Get
            Set(value As Integer)
                MyBase.DefaultSize = value
            End Set
        End Property

        Public Function Add() As Row
            Count += 1
            Return Item(Count - 1)
        End Function

        ''' <summary>Sum of the displayed heights of all rows.</summary>
        Public ReadOnly Property Height As Integer
            Get
                Dim h = 0
                For Each r As Row In _items
                    h += r.HeightDisplay
                Next
                Return h
            End Get
        End Property

        ''' <summary>Moves a row (used by sorting).</summary>
        Friend Sub SetOrder(order As List(Of RowCol), start As Integer)
            For i = 0 To order.Count - 1
                _items(start + i) = order(i)
            Next
            Renumber(start)
        End Sub
    End Class

    Public Class ColumnCollection
        Inherits RowColCollection

        Friend Sub New(grid As C1FlexGridBase)
            MyBase.New(grid)
            _defaultSize = 75
        End Sub

        Friend Overrides Function CreateItem() As RowCol
            Return New Column(_grid)
        End Function

        Friend Overrides Sub OnInserted(index As Integer, count As Integer)
            For Each r As Row In _grid.Rows._items
                If r.Cells.Count > index Then
                    For i = 1 To count
                        r.Cells.Insert(index, Nothing)
                    Next
                End If
            Next
        End Sub

        Friend Overrides Sub OnRemoved(index As Integer, count As Integer)
            For Each r As Row In _grid.Rows._items
                If r.Cells.Count > index Then
                    r.Cells.RemoveRange(index, Math.Min(count, r.Cells.Count - index))
                End If
            Next
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                If index < 0 OrElse index >= _items.Count Then Throw New ArgumentOutOfRangeException("index", "Column index out of range: " & index)
                Return DirectCast(_items(index), Column)
            End Get
        End Property

        ''' <summary>Column by Name (case-insensitive).</summary>
        Default Public ReadOnly Property Item(name As String) As Column
            Get
                Dim i = IndexOf(name)
                If i < 0 Then Throw New ArgumentException("No column named '" & name & "'.", "name")
                Return DirectCast(_items(i), Column)
            End Get
        End Property

        Public Function IndexOf(name As String) As Integer
            For i = 0 To _items.Count - 1
                If String.Equals(DirectCast(_items(i), Column).Name, name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Public Function Contains(name As String) As Boolean
            Return IndexOf(name) >= 0
        End Function

        Public Function Add() As Column
            Count += 1
            Return Item(Count - 1)
        End Function
    End Class

End Namespace
