Imports System.Drawing

Namespace Global.C1.Win.C1FlexGrid

    Public Delegate Sub RowColEventHandler(sender As Object, e As RowColEventArgs)
    Public Delegate Sub RangeEventHandler(sender As Object, e As RangeEventArgs)
    Public Delegate Sub ValidateEditEventHandler(sender As Object, e As ValidateEditEventArgs)
    Public Delegate Sub KeyPressEditEventHandler(sender As Object, e As KeyPressEditEventArgs)
    Public Delegate Sub OwnerDrawCellEventHandler(sender As Object, e As OwnerDrawCellEventArgs)
    Public Delegate Sub SortColEventHandler(sender As Object, e As SortColEventArgs)

    ''' <summary>A cell (BeforeEdit, StartEdit, AfterEdit, CellChanged …); Cancel stops the action.</summary>
    Public Class RowColEventArgs
        Inherits EventArgs
        Private ReadOnly _row, _col As Integer

        Public Sub New(row As Integer, col As Integer)
            _row = row
            _col = col
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property Col As Integer
            Get
                Return _col
            End Get
        End Property

        Public Property Cancel As Boolean
    End Class

    ''' <summary>Selection/cursor change: the range before and after; Cancel keeps the old one.</summary>
    Public Class RangeEventArgs
        Inherits EventArgs
        Private ReadOnly _old, _new As CellRange

        Public Sub New(oldRange As CellRange, newRange As CellRange)
            _old = oldRange
            _new = newRange
        End Sub

        Public ReadOnly Property OldRange As CellRange
            Get
                Return _old
            End Get
        End Property

        Public ReadOnly Property NewRange As CellRange
            Get
                Return _new
            End Get
        End Property

        Public Property Cancel As Boolean
    End Class

    ''' <summary>Raised before an edited value is stored; Cancel keeps the editor open.</summary>
    Public Class ValidateEditEventArgs
        Inherits RowColEventArgs
        Private ReadOnly _checkbox As CheckEnum

        Public Sub New(row As Integer, col As Integer, checkbox As CheckEnum)
            MyBase.New(row, col)
            _checkbox = checkbox
        End Sub

        Public ReadOnly Property Checkbox As CheckEnum
            Get
                Return _checkbox
            End Get
        End Property
    End Class

    ''' <summary>A key typed into the cell editor; Handled drops the key.</summary>
    Public Class KeyPressEditEventArgs
        Inherits KeyPressEventArgs
        Private ReadOnly _row, _col As Integer

        Public Sub New(row As Integer, col As Integer, keyChar As Char)
            MyBase.New(keyChar)
            _row = row
            _col = col
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property Col As Integer
            Get
                Return _col
            End Get
        End Property

    End Class

    ''' <summary>Sorting by a column (BeforeSort/AfterSort).</summary>
    Public Class SortColEventArgs
        Inherits EventArgs

        Public Sub New(col As Integer, order As SortFlags)
            Me.Col = col
            Me.Order = order
        End Sub

        Public ReadOnly Property Col As Integer
        Public Property Order As SortFlags
        Public Property Cancel As Boolean
        Public Property Handled As Boolean
    End Class

    ''' <summary>
    ''' Owner drawing of one cell (DrawMode = OwnerDraw). The handler may draw with Graphics inside
    ''' Bounds, call DrawCell for the parts the grid should draw, change Text/Style, or set Handled.
    ''' Parts not drawn by then are drawn by the grid unless Handled is set.
    ''' </summary>
    Public Class OwnerDrawCellEventArgs
        Inherits EventArgs
        Private ReadOnly _grid As C1FlexGridBase
        Private ReadOnly _row, _col As Integer
        Private ReadOnly _graphics As Graphics
        Private ReadOnly _bounds As Rectangle
        Friend _drawn As DrawCellFlags
        Friend _look As C1FlexGridBase.CellLook

        Friend Sub New(grid As C1FlexGridBase, g As Graphics, row As Integer, col As Integer, bounds As Rectangle, style As CellStyle, text As String)
            _grid = grid
            _graphics = g
            _row = row
            _col = col
            _bounds = bounds
            Me.Style = style
            Me.Text = text
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property Col As Integer
            Get
                Return _col
            End Get
        End Property

        Public ReadOnly Property Graphics As Graphics
            Get
                Return _graphics
            End Get
        End Property

        Public ReadOnly Property Bounds As Rectangle
            Get
                Return _bounds
            End Get
        End Property

        Public Property Style As CellStyle
        Public Property Text As String
        Public Property Image As Image
        Public Property Handled As Boolean

        ''' <summary>Draws the whole cell and marks the event handled.</summary>
        Public Sub DrawCell()
            DrawCell(DrawCellFlags.All)
            Handled = True
        End Sub

        ''' <summary>Draws the given parts of the cell now.</summary>
        Public Sub DrawCell(flags As DrawCellFlags)
            _grid.DrawCellParts(Me, flags)
            _drawn = _drawn Or flags
        End Sub
    End Class

End Namespace
