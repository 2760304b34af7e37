Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Text
Imports System.Windows.Forms

Namespace Global.C1.Win.C1FlexGrid

    ''' <summary>
    ''' The grid control. Rows and columns are indexed from 0 and include the fixed (header)
    ''' ones: with Rows.Fixed = 1, row 0 is the header and data starts at row 1.
    ''' This part holds the cell store, the selection and the data functions; drawing, input and
    ''' files are in the other C1FlexGridBase.*.vb parts.
    ''' </summary>
    Public Class C1FlexGridBase
        Inherits Util.BaseControls.ScrollableControl
        Implements ISupportInitialize

        Private ReadOnly _rows As RowCollection
        Private ReadOnly _cols As ColumnCollection
        Private ReadOnly _styles As CellStyleCollection
        Private _row As Integer = -1, _col As Integer = -1, _rowSel As Integer = -1, _colSel As Integer = -1
        Private _updating As Integer
        Private _initializing As Integer
        Private _inSelectionChange As Boolean

        Private _allowEditing As Boolean = True
        Private _allowSorting As AllowSortingEnum = AllowSortingEnum.SingleColumn
        Private _allowMerging As AllowMergingEnum = AllowMergingEnum.None
        Private _allowResizing As AllowResizingEnum = AllowResizingEnum.Columns
        Private _allowDragging As AllowDraggingEnum = AllowDraggingEnum.Columns
        Private _highLight As HighLightEnum = HighLightEnum.Always
        Private _drawMode As DrawModeEnum = DrawModeEnum.Normal
        Private _scrollBars As ScrollBars = ScrollBars.Both
        Private _extendLastCol As Boolean
        Private _clipSeparators As String = vbTab & vbLf

#Region "Events"
        Public Event BeforeEdit As RowColEventHandler
        Public Event StartEdit As RowColEventHandler
        Public Event SetupEditor As RowColEventHandler
        Public Event ValidateEdit As ValidateEditEventHandler
        Public Event KeyPressEdit As KeyPressEditEventHandler
        Public Event ChangeEdit As EventHandler
        Public Event LeaveEdit As RowColEventHandler
        Public Event AfterEdit As RowColEventHandler
        Public Event CellChanged As RowColEventHandler
        Public Event BeforeRowColChange As RangeEventHandler
        Public Event AfterRowColChange As RangeEventHandler
        Public Event BeforeSelChange As RangeEventHandler
        Public Event AfterSelChange As RangeEventHandler
        Public Event EnterCell As EventHandler
        Public Event LeaveCell As EventHandler
        Public Event AfterScroll As RangeEventHandler
        Public Event OwnerDrawCell As OwnerDrawCellEventHandler
        Public Event BeforeSort As SortColEventHandler
        Public Event AfterSort As SortColEventHandler
        Public Event AfterResizeColumn As RowColEventHandler
        Public Event AfterResizeRow As RowColEventHandler

        Protected Overridable Sub OnBeforeEdit(e As RowColEventArgs)
            RaiseEvent BeforeEdit(Me, e)
        End Sub
        Protected Overridable Sub OnStartEdit(e As RowColEventArgs)
            RaiseEvent StartEdit(Me, e)
        End Sub
        Protected Overridable Sub OnSetupEditor(e As RowColEventArgs)
            RaiseEvent SetupEditor(Me, e)
        End Sub
        Protected Overridable Sub OnValidateEdit(e As ValidateEditEventArgs)
            RaiseEvent ValidateEdit(Me, e)
        End Sub
        Protected Overridable Sub OnKeyPressEdit(e As KeyPressEditEventArgs)
            RaiseEvent KeyPressEdit(Me, e)
        End Sub
        Protected Overridable Sub OnChangeEdit(e As EventArgs)
            RaiseEvent ChangeEdit(Me, e)
        End Sub
        Protected Overridable Sub OnLeaveEdit(e As RowColEventArgs)
            RaiseEvent LeaveEdit(Me, e)
        End Sub
        Protected Overridable Sub OnAfterEdit(e As RowColEventArgs)
            RaiseEvent AfterEdit(Me, e)
        End Sub
        Protected Overridable Sub OnCellChanged(e As RowColEventArgs)
            RaiseEvent CellChanged(Me, e)
        End Sub
        Protected Overridable Sub OnBeforeRowColChange(e As RangeEventArgs)
            RaiseEvent BeforeRowColChange(Me, e)
        End Sub
        Protected Overridable Sub OnAfterRowColChange(e As RangeEventArgs)
            RaiseEvent AfterRowColChange(Me, e)
        End Sub
        Protected Overridable Sub OnBeforeSelChange(e As RangeEventArgs)
            RaiseEvent BeforeSelChange(Me, e)
        End Sub
        Protected Overridable Sub OnAfterSelChange(e As RangeEventArgs)
            RaiseEvent AfterSelChange(Me, e)
        End Sub
        Protected Overridable Sub OnEnterCell(e As EventArgs)
            RaiseEvent EnterCell(Me, e)
        End Sub
        Protected Overridable Sub OnLeaveCell(e As EventArgs)
            RaiseEvent LeaveCell(Me, e)
        End Sub
        Protected Overridable Sub OnAfterScroll(e As RangeEventArgs)
            RaiseEvent AfterScroll(Me, e)
        End Sub
        Protected Overridable Sub OnOwnerDrawCell(e As OwnerDrawCellEventArgs)
            RaiseEvent OwnerDrawCell(Me, e)
        End Sub
        Protected Overridable Sub OnBeforeSort(e As SortColEventArgs)
            RaiseEvent BeforeSort(Me, e)
        End Sub
        Protected Overridable Sub OnAfterSort(e As SortColEventArgs)
            RaiseEvent AfterSort(Me, e)
        End Sub
        Protected Overridable Sub OnAfterResizeColumn(e As RowColEventArgs)
            RaiseEvent AfterResizeColumn(Me, e)
        End Sub
        Protected Overridable Sub OnAfterResizeRow(e As RowColEventArgs)
            RaiseEvent AfterResizeRow(Me, e)
        End Sub
#End Region

        Public Sub New()
            MyBase.New()
            _styles = New CellStyleCollection(Me)
            _rows = New RowCollection(Me)
            _cols = New ColumnCollection(Me)
            _updating += 1
            ' The ComponentOne defaults: 50 rows, 10 columns, one fixed row and column.
            _cols.Count = 10
            _rows.Count = 50
            _rows.Fixed = 1
            _cols.Fixed = 1
            _updating -= 1
            _row = 1 : _col = 1 : _rowSel = 1 : _colSel = 1
            BackColor = SystemColors.Window
            InitializeInput()
        End Sub

#Region "ISupportInitialize"
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing += 1
            _updating += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initializing > 0 Then _initializing -= 1
            EndUpdate()
        End Sub
#End Region

#Region "Structure"
        ''' <summary>The rows, fixed ones included (Rows.Count, Rows.Fixed, Rows(i)).</summary>
        Public ReadOnly Property Rows As RowCollection
            Get
                Return _rows
            End Get
        End Property

        ''' <summary>The columns, fixed ones included (Cols.Count, Cols.Fixed, Cols(i)).</summary>
        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return _cols
            End Get
        End Property

        ''' <summary>What Ctrl+C copies: the cells' text (the only mode here).</summary>
        Public Property ClipboardCopyMode As ClipboardCopyModeEnum

        ''' <summary>The editor's options (kept).</summary>
        Public Property EditOptions As EditFlags = EditFlags.All

        ''' <summary>The outline tree's settings.</summary>
        Public ReadOnly Property Tree As New GridTree

        Public Class GridTree
            Public Property Style As TreeStyleFlags
            ''' <summary>The column that shows the outline (kept).</summary>
            Public Property Column As Integer = -1
            ''' <summary>The outline's lines (kept).</summary>
            Public Property LineColor As Color = Color.DarkGray
            Public Property LineStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
        End Class

        Public ReadOnly Property Styles As CellStyleCollection
            Get
                Return _styles
            End Get
        End Property

        ''' <summary>Rows or columns were added/removed: keep the cursor inside the grid.</summary>
        Friend Sub OnStructureChanged()
            If _rows Is Nothing OrElse _cols Is Nothing Then Return
            _row = ClampCursor(_row, _rows)
            _rowSel = ClampCursor(_rowSel, _rows)
            _col = ClampCursor(_col, _cols)
            _colSel = ClampCursor(_colSel, _cols)
            If _row < 0 OrElse _col < 0 Then
                _row = -1 : _col = -1 : _rowSel = -1 : _colSel = -1
            End If
            OnLayoutChanged()
        End Sub

        Private Shared Function ClampCursor(value As Integer, coll As RowColCollection) As Integer
            If coll.Count <= coll.Fixed Then Return -1
            If value < 0 Then Return value
            If value >= coll.Count Then Return coll.Count - 1
            If value < coll.Fixed Then Return coll.Fixed
            Return value
        End Function

        Friend Sub InvalidateGrid()
            If _updating = 0 AndAlso IsHandleCreated Then Invalidate()
        End Sub

        ''' <summary>Stops repainting until EndUpdate (calls may nest).</summary>
        Public Sub BeginUpdate()
            _updating += 1
        End Sub

        Public Sub EndUpdate()
            If _updating > 0 Then _updating -= 1
            If _updating = 0 Then OnLayoutChanged()
        End Sub

        ''' <summary>False while updates are suspended; setting it calls BeginUpdate/EndUpdate.</summary>
        Public Property Redraw As Boolean
            Get
                Return _updating = 0
            End Get
            Set(value As Boolean)
                If value Then
                    _updating = 0
                    OnLayoutChanged()
                ElseIf _updating = 0 Then
                    _updating = 1
                End If
            End Set
        End Property

        Protected ReadOnly Property IsUpdating As Boolean
            Get
                Return _updating > 0
            End Get
        End Property
#End Region

#Region "Cell data"
        Private Sub CheckCell(row As Integer, col As Integer)
            If row < 0 OrElse row >= _rows.Count Then Throw New ArgumentOutOfRangeException("row", "Row index out of range: " & row & " (Rows.Count = " & _rows.Count & ").")
            If col < 0 OrElse col >= _cols.Count Then Throw New ArgumentOutOfRangeException("col", "Column index out of range: " & col & " (Cols.Count = " & _cols.Count & ").")
        End Sub

        Friend Function CellAt(row As Integer, col As Integer, create As Boolean) As CellData
            Return _rows(row).GetCell(col, create)
        End Function

        ''' <summary>Value of a cell (the grid's default property: grid(row, col)).</summary>
        Default Public Property Item(row As Integer, col As Integer) As Object
            Get
                Return GetData(row, col)
            End Get
            Set(value As Object)
                SetData(row, col, value)
            End Set
        End Property

        ''' <summary>Value of a cell, column given by its Name.</summary>
        Default Public Property Item(row As Integer, colName As String) As Object
            Get
                Return GetData(row, colName)
            End Get
            Set(value As Object)
                SetData(row, colName, value)
            End Set
        End Property

        Public Function GetData(row As Integer, col As Integer) As Object
            CheckCell(row, col)
            Dim c = CellAt(row, col, False)
            If c Is Nothing Then Return Nothing
            Return c.Value
        End Function

        Public Function GetData(row As Integer, colName As String) As Object
            Return GetData(row, ColIndex(colName))
        End Function

        Private Function ColIndex(colName As String) As Integer
            Dim i = _cols.IndexOf(colName)
            If i < 0 Then Throw New ArgumentException("No column named '" & colName & "'.", "colName")
            Return i
        End Function

        ''' <summary>Stores a value; converted to the column's DataType when one is set.</summary>
        Public Function SetData(row As Integer, col As Integer, data As Object) As Boolean
            Return SetData(row, col, data, True)
        End Function

        Public Function SetData(row As Integer, col As Integer, data As Object, coerce As Boolean) As Boolean
            CheckCell(row, col)
            If coerce Then
                Dim ok As Boolean
                data = CoerceValue(data, _cols(col).DataType, ok)
                If Not ok Then Return False
            End If
            If data Is DBNull.Value Then data = Nothing
            Dim c = CellAt(row, col, data IsNot Nothing)
            If c IsNot Nothing Then c.Value = data
            InvalidateGrid()
            OnCellChanged(New RowColEventArgs(row, col))
            Return True
        End Function

        Public Function SetData(row As Integer, colName As String, data As Object) As Boolean
            Return SetData(row, ColIndex(colName), data, True)
        End Function

        Public Function SetData(range As CellRange, data As Object) As Boolean
            range._grid = Me
            range.Data = data
            Return True
        End Function

        Friend Shared Function CoerceValue(value As Object, type As Type, ByRef ok As Boolean) As Object
            ok = True
            If type Is Nothing OrElse type Is GetType(Object) OrElse value Is Nothing OrElse value Is DBNull.Value Then Return value
            If type.IsInstanceOfType(value) Then Return value
            Try
                Dim s = TryCast(value, String)
                If s IsNot Nothing AndAlso s.Trim().Length = 0 Then Return Nothing
                If type Is GetType(String) Then Return Convert.ToString(value, CultureInfo.CurrentCulture)
                Return Convert.ChangeType(value, type, CultureInfo.CurrentCulture)
            Catch ex As Exception
                ok = False
                Return value
            End Try
        End Function

        ''' <summary>The text a cell shows: its value with the column/style Format applied.</summary>
        Public Function GetDataDisplay(row As Integer, col As Integer) As String
            Dim v = GetData(row, col)
            Return FormatValue(v, GetCellFormat(row, col))
        End Function

        Friend Function GetCellFormat(row As Integer, col As Integer) As String
            Dim c = CellAt(row, col, False)
            If c IsNot Nothing AndAlso c.Style IsNot Nothing Then
                For Each s In c.Style.CustomChain()
                    If s._format IsNot Nothing Then Return s._format
                Next
            End If
            Dim r = _rows(row)
            If r._format IsNot Nothing AndAlso r._format.Length > 0 Then Return r._format
            Dim cc = _cols(col)
            If cc._format IsNot Nothing AndAlso cc._format.Length > 0 Then Return cc._format
            Return ""
        End Function

        Friend Shared Function FormatValue(v As Object, format As String) As String
            If v Is Nothing Then Return ""
            Dim s = TryCast(v, String)
            If s IsNot Nothing Then Return s
            If Not String.IsNullOrEmpty(format) Then
                Dim f = TryCast(v, IFormattable)
                If f IsNot Nothing Then
                    Try
                        Return f.ToString(format, CultureInfo.CurrentCulture)
                    Catch ex As FormatException
                    End Try
                End If
            End If
            Return Convert.ToString(v, CultureInfo.CurrentCulture)
        End Function

        ''' <summary>Appends a row; the text is split at tabs into columns 0, 1, 2 …</summary>
        Public Function AddItem(item As String) As Row
            Return AddItem(item, _rows.Count)
        End Function

        ''' <summary>Inserts a row at the index; the text is split at tabs into columns 0, 1, 2 …</summary>
        Public Function AddItem(item As String, index As Integer) As Row
            BeginUpdate()
            Try
                _rows.InsertRange(index, 1)
                If item IsNot Nothing AndAlso item.Length > 0 Then
                    Dim parts = item.Split(ColSeparator)
                    For c = 0 To Math.Min(parts.Length, _cols.Count) - 1
                        SetData(index, c, parts(c))
                    Next
                End If
            Finally
                EndUpdate()
            End Try
            Return _rows(index)
        End Function

        ''' <summary>Appends a row with the values in columns 0, 1, 2 …</summary>
        Public Function AddItem(items As Object()) As Row
            Return AddItem(items, _rows.Count, 0)
        End Function

        Public Function AddItem(items As Object(), rowIndex As Integer, colIndex As Integer) As Row
            BeginUpdate()
            Try
                _rows.InsertRange(rowIndex, 1)
                If items IsNot Nothing Then
                    For i = 0 To items.Length - 1
                        If colIndex + i >= _cols.Count Then Exit For
                        SetData(rowIndex, colIndex + i, items(i))
                    Next
                End If
            Finally
                EndUpdate()
            End Try
            Return _rows(rowIndex)
        End Function

        Public Sub RemoveItem()
            If _rows.Count > _rows.Fixed Then _rows.Remove(_rows.Count - 1)
        End Sub

        Public Sub RemoveItem(index As Integer)
            _rows.Remove(index)
        End Sub

        Public Function GetCellRange(row As Integer, col As Integer) As CellRange
            Return New CellRange(Me, row, col, row, col)
        End Function

        Public Function GetCellRange(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As CellRange
            Return New CellRange(Me, row1, col1, row2, col2)
        End Function

        ''' <summary>Clears values, styles and/or user data of all cells.</summary>
        Public Sub Clear()
            Clear(ClearFlags.All)
        End Sub

        Public Sub Clear(flags As ClearFlags)
            Clear(flags, GetCellRange(0, 0, _rows.Count - 1, _cols.Count - 1))
        End Sub

        Public Sub Clear(flags As ClearFlags, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            Clear(flags, GetCellRange(row1, col1, row2, col2))
        End Sub

        Public Sub Clear(flags As ClearFlags, range As CellRange)
            FinishEditingSilently()
            Dim rb = Math.Min(range.BottomRow, _rows.Count - 1)
            Dim cr = Math.Min(range.RightCol, _cols.Count - 1)
            For r = Math.Max(0, range.TopRow) To rb
                Dim cells = _rows(r).Cells
                For c = Math.Max(0, range.LeftCol) To Math.Min(cr, cells.Count - 1)
                    Dim cd = cells(c)
                    If cd Is Nothing Then Continue For
                    If (flags And ClearFlags.Content) <> 0 Then cd.Value = Nothing : cd.Check = CheckEnum.None
                    If (flags And ClearFlags.Style) <> 0 AndAlso cd.Style IsNot Nothing Then
                        cd.Style._cellRefs -= 1
                        cd.Style = Nothing
                    End If
                    If (flags And ClearFlags.UserData) <> 0 Then cd.UserData = Nothing
                    If cd.IsEmpty Then cells(c) = Nothing
                Next
            Next
            InvalidateGrid()
        End Sub

        Public Function GetCellStyle(row As Integer, col As Integer) As CellStyle
            CheckCell(row, col)
            Dim c = CellAt(row, col, False)
            If c Is Nothing Then Return Nothing
            Return c.Style
        End Function

        Public Sub SetCellStyle(row As Integer, col As Integer, style As CellStyle)
            SetCellStyleSilently(row, col, style)
            InvalidateGrid()
        End Sub

        Public Sub SetCellStyle(row As Integer, col As Integer, styleName As String)
            SetCellStyle(row, col, _styles(styleName))
        End Sub

        Friend Sub SetCellStyleSilently(row As Integer, col As Integer, style As CellStyle)
            CheckCell(row, col)
            Dim c = CellAt(row, col, style IsNot Nothing)
            If c Is Nothing OrElse c.Style Is style Then Return
            If c.Style IsNot Nothing Then c.Style._cellRefs -= 1
            c.Style = style
            If style IsNot Nothing Then style._cellRefs += 1
        End Sub

        Public Function GetCellCheck(row As Integer, col As Integer) As CheckEnum
            CheckCell(row, col)
            Dim c = CellAt(row, col, False)
            If c Is Nothing Then Return CheckEnum.None
            Return c.Check
        End Function

        Public Sub SetCellCheck(row As Integer, col As Integer, check As CheckEnum)
            CheckCell(row, col)
            Dim c = CellAt(row, col, check <> CheckEnum.None)
            If c IsNot Nothing Then c.Check = check
            InvalidateGrid()
        End Sub

        Public Function GetUserData(row As Integer, col As Integer) As Object
            CheckCell(row, col)
            Dim c = CellAt(row, col, False)
            If c Is Nothing Then Return Nothing
            Return c.UserData
        End Function

        Public Sub SetUserData(row As Integer, col As Integer, data As Object)
            CheckCell(row, col)
            Dim c = CellAt(row, col, data IsNot Nothing)
            If c IsNot Nothing Then c.UserData = data
        End Sub

        ''' <summary>Sum, count, minimum … of the numeric cells of a range.</summary>
        Public Function Aggregate(func As AggregateEnum, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As Double
            Return Aggregate(func, GetCellRange(row1, col1, row2, col2))
        End Function

        Public Function Aggregate(func As AggregateEnum) As Double
            Return Aggregate(func, Selection)
        End Function

        Public Function Aggregate(func As AggregateEnum, range As CellRange) As Double
            range._grid = Me
            Dim values As New List(Of Double)
            For Each p In range.Cells()
                Dim d As Double
                If TryGetNumber(GetData(p.Y, p.X), d) Then values.Add(d)
            Next
            If func = AggregateEnum.Count Then Return values.Count
            If values.Count = 0 Then Return 0
            Dim sum = values.Sum()
            Dim mean = sum / values.Count
            Select Case func
                Case AggregateEnum.Sum : Return sum
                Case AggregateEnum.Average : Return mean
                Case AggregateEnum.Max : Return values.Max()
                Case AggregateEnum.Min : Return values.Min()
                Case AggregateEnum.Percent : Return 100.0
                Case AggregateEnum.Var, AggregateEnum.Std, AggregateEnum.VarPop, AggregateEnum.StdPop
                    Dim ss = values.Sum(Function(x) (x - mean) * (x - mean))
                    Dim pop = func = AggregateEnum.VarPop OrElse func = AggregateEnum.StdPop
                    Dim n = If(pop, values.Count, values.Count - 1)
                    If n <= 0 Then Return 0
                    Dim v = ss / n
                    If func = AggregateEnum.Std OrElse func = AggregateEnum.StdPop Then Return Math.Sqrt(v)
                    Return v
            End Select
            Return 0
        End Function

        Friend Shared Function TryGetNumber(v As Object, ByRef d As Double) As Boolean
            If v Is Nothing Then Return False
            If TypeOf v Is Boolean OrElse TypeOf v Is Char Then Return False
            Dim s = TryCast(v, String)
            If s IsNot Nothing Then
                Return Double.TryParse(s, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, d)
            End If
            If TypeOf v Is IConvertible AndAlso Not TypeOf v Is DateTime Then
                Try
                    d = Convert.ToDouble(v, CultureInfo.CurrentCulture)
                    Return True
                Catch
                    Return False
                End Try
            End If
            Return False
        End Function
#End Region

#Region "Clip"
        ''' <summary>Column and row separators of Clip and AddItem (default tab and new line).</summary>
        Public Property ClipSeparators As String
            Get
                Return _clipSeparators
            End Get
            Set(value As String)
                If value Is Nothing OrElse value.Length < 2 Then Throw New ArgumentException("ClipSeparators needs a column and a row separator.")
                _clipSeparators = value
            End Set
        End Property

        Private ReadOnly Property ColSeparator As Char
            Get
                Return _clipSeparators(0)
            End Get
        End Property

        ''' <summary>The selection as text (cells separated by tabs, rows by new lines); setting pastes text at the selection.</summary>
        Public Property Clip As String
            Get
                Return GetClip(Selection)
            End Get
            Set(value As String)
                SetClip(Selection, value, False)
            End Set
        End Property

        Friend Function GetClip(range As CellRange) As String
            range._grid = Me
            If range.TopRow < 0 OrElse range.LeftCol < 0 Then Return ""
            Dim rowSep = _clipSeparators(1)
            Dim rowText As String = If(rowSep = ControlChars.Lf, vbCrLf, rowSep.ToString())
            Dim sb As New StringBuilder()
            Dim rb = Math.Min(range.BottomRow, _rows.Count - 1)
            Dim cr = Math.Min(range.RightCol, _cols.Count - 1)
            For r = range.TopRow To rb
                If r > range.TopRow Then sb.Append(rowText)
                For c = range.LeftCol To cr
                    If c > range.LeftCol Then sb.Append(ColSeparator)
                    sb.Append(GetDataDisplay(r, c))
                Next
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Pastes text from the top-left cell of the range on (within the range when it has more than one cell, else as far as the grid reaches).</summary>
        Friend Sub SetClip(range As CellRange, text As String, limitToRange As Boolean)
            If range.TopRow < 0 OrElse range.LeftCol < 0 OrElse text Is Nothing Then Return
            Dim rowSep = _clipSeparators(1)
            Dim t = text.Replace(vbCrLf, rowSep).Replace(vbCr, rowSep).Replace(vbLf, rowSep)
            If t.EndsWith(rowSep) Then t = t.Substring(0, t.Length - 1)
            Dim lines = t.Split(rowSep)
            Dim limit = limitToRange OrElse Not range.IsSingleCell
            Dim lastRow = If(limit, Math.Min(range.BottomRow, _rows.Count - 1), _rows.Count - 1)
            Dim lastCol = If(limit, Math.Min(range.RightCol, _cols.Count - 1), _cols.Count - 1)
            BeginUpdate()
            Try
                For i = 0 To lines.Length - 1
                    Dim r = range.TopRow + i
                    If r > lastRow Then Exit For
                    Dim parts = lines(i).Split(ColSeparator)
                    For j = 0 To parts.Length - 1
                        Dim c = range.LeftCol + j
                        If c > lastCol Then Exit For
                        SetData(r, c, parts(j))
                    Next
                Next
            Finally
                EndUpdate()
            End Try
        End Sub
#End Region

#Region "Selection"
        ''' <summary>Row of the cursor cell (-1: none). Setting it moves the cursor and collapses the selection.</summary>
        Public Property Row As Integer
            Get
                Return _row
            End Get
            Set(value As Integer)
                [Select](value, _col)
            End Set
        End Property

        ''' <summary>Column of the cursor cell (-1: none).</summary>
        Public Property Col As Integer
            Get
                Return _col
            End Get
            Set(value As Integer)
                [Select](_row, value)
            End Set
        End Property

        ''' <summary>Row at the other end of the selection.</summary>
        Public Property RowSel As Integer
            Get
                Return _rowSel
            End Get
            Set(value As Integer)
                [Select](_row, _col, value, _colSel)
            End Set
        End Property

        Public Property ColSel As Integer
            Get
                Return _colSel
            End Get
            Set(value As Integer)
                [Select](_row, _col, _rowSel, value)
            End Set
        End Property

        ''' <summary>The selected range, normalised (TopRow ≤ BottomRow).</summary>
        Public ReadOnly Property Selection As CellRange
            Get
                Dim r = New CellRange(Me, _row, _col, _rowSel, _colSel)
                r.Normalize()
                Return r
            End Get
        End Property

        ''' <summary>The cursor cell as a range.</summary>
        Public ReadOnly Property CursorCell As CellRange
            Get
                Return New CellRange(Me, _row, _col, _row, _col)
            End Get
        End Property

        Public Overloads Sub [Select](row As Integer, col As Integer)
            [Select](row, col, row, col, True)
        End Sub

        Public Overloads Sub [Select](row As Integer, col As Integer, show As Boolean)
            [Select](row, col, row, col, show)
        End Sub

        Public Overloads Sub [Select](row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            [Select](row1, col1, row2, col2, True)
        End Sub

        Public Overloads Sub [Select](range As CellRange)
            [Select](range.r1, range.c1, range.r2, range.c2, True)
        End Sub

        Public Overloads Sub [Select](range As CellRange, show As Boolean)
            [Select](range.r1, range.c1, range.r2, range.c2, show)
        End Sub

        Public Overloads Sub [Select](row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, show As Boolean)
            ChangeSelection(row1, col1, row2, col2, show)
        End Sub

        ''' <summary>Moves cursor and selection, raising the Before/After events. False when cancelled.</summary>
        Friend Function ChangeSelection(row As Integer, col As Integer, rowSel As Integer, colSel As Integer, show As Boolean) As Boolean
            row = ClampIndex(row, _rows) : rowSel = ClampIndex(rowSel, _rows)
            col = ClampIndex(col, _cols) : colSel = ClampIndex(colSel, _cols)
            If row < 0 OrElse col < 0 Then
                row = -1 : col = -1 : rowSel = -1 : colSel = -1
            End If
            If rowSel < 0 Then rowSel = row
            If colSel < 0 Then colSel = col
            Dim cursorChanged = row <> _row OrElse col <> _col
            Dim selChanged = cursorChanged OrElse rowSel <> _rowSel OrElse colSel <> _colSel
            If Not selChanged Then
                If show AndAlso row >= 0 Then ShowCell(row, col)
                Return True
            End If
            ' A Before… handler cannot move the selection itself; After… handlers can.
            If _inSelectionChange Then Return False
            Dim oldCursor = CursorCell, newCursor = New CellRange(Me, row, col, row, col)
            Dim oldSel = Selection
            Dim newSel = New CellRange(Me, row, col, rowSel, colSel)
            newSel.Normalize()
            _inSelectionChange = True
            Try
                If cursorChanged Then
                    Dim e = New RangeEventArgs(oldCursor, newCursor)
                    OnBeforeRowColChange(e)
                    If e.Cancel Then Return False
                End If
                Dim es = New RangeEventArgs(oldSel, newSel)
                OnBeforeSelChange(es)
                If es.Cancel Then Return False
            Finally
                _inSelectionChange = False
            End Try
            If cursorChanged Then
                If IsEditing AndAlso Not FinishEditing() Then Return False
                OnLeaveCell(EventArgs.Empty)
            End If
            _row = row : _col = col : _rowSel = rowSel : _colSel = colSel
            If show AndAlso row >= 0 Then ShowCell(If(rowSel >= 0, rowSel, row), If(colSel >= 0, colSel, col))
            InvalidateGrid()
            If cursorChanged Then
                OnAfterRowColChange(New RangeEventArgs(oldCursor, newCursor))
                OnEnterCell(EventArgs.Empty)
            End If
            OnAfterSelChange(New RangeEventArgs(oldSel, newSel))
            Return True
        End Function

        Private Shared Function ClampIndex(value As Integer, coll As RowColCollection) As Integer
            If value < 0 OrElse coll.Count = 0 Then Return -1
            If value >= coll.Count Then Return coll.Count - 1
            Return value
        End Function
#End Region

#Region "Behaviour properties"
        Public Property AllowEditing As Boolean
            Get
                Return _allowEditing
            End Get
            Set(value As Boolean)
                _allowEditing = value
                If Not value Then FinishEditingSilently()
            End Set
        End Property

        ''' <summary>Whether a click on a column header sorts by that column.</summary>
        Public Property AllowSorting As AllowSortingEnum
            Get
                Return _allowSorting
            End Get
            Set(value As AllowSortingEnum)
                _allowSorting = value
            End Set
        End Property

        ''' <summary>Spill lets text run on into empty cells to the right; other modes draw cells unmerged.</summary>
        Public Property AllowMerging As AllowMergingEnum
            Get
                Return _allowMerging
            End Get
            Set(value As AllowMergingEnum)
                _allowMerging = value
                InvalidateGrid()
            End Set
        End Property

        Public Property AllowResizing As AllowResizingEnum
            Get
                Return _allowResizing
            End Get
            Set(value As AllowResizingEnum)
                _allowResizing = value
            End Set
        End Property

        Public Property AllowDragging As AllowDraggingEnum
            Get
                Return _allowDragging
            End Get
            Set(value As AllowDraggingEnum)
                _allowDragging = value
            End Set
        End Property

        ''' <summary>When the selection is shown highlighted.</summary>
        Public Property HighLight As HighLightEnum
            Get
                Return _highLight
            End Get
            Set(value As HighLightEnum)
                _highLight = value
                InvalidateGrid()
            End Set
        End Property

        ''' <summary>OwnerDraw raises OwnerDrawCell for every cell drawn.</summary>
        Public Property DrawMode As DrawModeEnum
            Get
                Return _drawMode
            End Get
            Set(value As DrawModeEnum)
                _drawMode = value
                InvalidateGrid()
            End Set
        End Property

        Public Property ScrollBars As ScrollBars
            Get
                Return _scrollBars
            End Get
            Set(value As ScrollBars)
                _scrollBars = value
                OnLayoutChanged()
            End Set
        End Property

        ''' <summary>The last column is widened to fill the control.</summary>
        Public Property ExtendLastCol As Boolean
            Get
                Return _extendLastCol
            End Get
            Set(value As Boolean)
                _extendLastCol = value
                OnLayoutChanged()
            End Set
        End Property

        ''' <summary>Ctrl+C/Ctrl+Insert copy, Ctrl+V/Shift+Insert paste, Ctrl+X cut, Delete clears the selection.</summary>
        Public Property AutoClipboard As Boolean

        ''' <summary>Typing in a grid that is not editable moves to the row starting with the typed text.</summary>
        Public Property AutoSearch As AutoSearchEnum
#End Region

#Region "Sort"
        ''' <summary>Sorts the scrollable rows by one column.</summary>
        Public Sub Sort(flags As SortFlags, col As Integer)
            Sort(flags, col, col)
        End Sub

        ''' <summary>Sorts the scrollable rows by the columns col1 to col2 (left one first).</summary>
        Public Sub Sort(flags As SortFlags, col1 As Integer, col2 As Integer)
            Sort(flags, GetCellRange(_rows.Fixed, col1, _rows.Count - 1, col2))
        End Sub

        ''' <summary>Sorts the rows of the range by its columns.</summary>
        Public Sub Sort(flags As SortFlags, range As CellRange)
            FinishEditingSilently()
            Dim top = Math.Max(0, range.TopRow), bottom = Math.Min(_rows.Count - 1, range.BottomRow)
            If bottom <= top Then Return
            Dim left = Math.Max(0, range.LeftCol), right = Math.Min(_cols.Count - 1, range.RightCol)
            Dim descending = (flags And SortFlags.Descending) <> 0
            Dim ignoreCase = (flags And SortFlags.IgnoreCase) <> 0
            Dim asDisplayed = (flags And SortFlags.AsDisplayed) <> 0
            Dim items As New List(Of RowCol)
            For r = top To bottom
                items.Add(_rows._items(r))
            Next
            Dim keyOf = Function(rc As RowCol, c As Integer) As Object
                            If asDisplayed Then Return GetDataDisplay(rc._index, c)
                            Return GetData(rc._index, c)
                        End Function
            ' A stable sort: rows with equal keys keep their order.
            Dim indexed = items.Select(Function(rc, i) New With {.Row = rc, .Pos = i}).ToList()
            indexed.Sort(Function(a, b)
                             For c = left To right
                                 Dim cmp = CompareValues(keyOf(a.Row, c), keyOf(b.Row, c), ignoreCase)
                                 If cmp <> 0 Then Return If(descending, -cmp, cmp)
                             Next
                             Return a.Pos.CompareTo(b.Pos)
                         End Function)
            _rows.SetOrder(indexed.Select(Function(x) x.Row).ToList(), top)
            InvalidateGrid()
        End Sub

        ''' <summary>Empty cells first; numbers numerically; otherwise by text.</summary>
        Friend Shared Function CompareValues(a As Object, b As Object, ignoreCase As Boolean) As Integer
            If a Is Nothing AndAlso b Is Nothing Then Return 0
            If a Is Nothing Then Return -1
            If b Is Nothing Then Return 1
            If IsNumericType(a) AndAlso IsNumericType(b) Then
                Return Convert.ToDouble(a).CompareTo(Convert.ToDouble(b))
            End If
            If a.GetType() Is b.GetType() AndAlso TypeOf a Is IComparable AndAlso Not TypeOf a Is String Then
                Return DirectCast(a, IComparable).CompareTo(b)
            End If
            Return String.Compare(Convert.ToString(a, CultureInfo.CurrentCulture), Convert.ToString(b, CultureInfo.CurrentCulture),
                                  ignoreCase, CultureInfo.CurrentCulture)
        End Function

        Private Shared Function IsNumericType(v As Object) As Boolean
            Select Case Type.GetTypeCode(v.GetType())
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return True
            End Select
            Return False
        End Function
#End Region

#Region "ColumnInfo / StyleInfo"
        ''' <summary>
        ''' Designer text of the column layout: "count,fixed,0,0,0,rowHeight*5,Columns:" followed by
        ''' entries "index{Width:…;Caption:"…";Name:"…";DataType:…;TextAlign:…;}" separated by tabs.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property ColumnInfo As String
            Get
                Dim sb As New StringBuilder()
                sb.Append(_cols.Count).Append(","c).Append(_cols.Fixed).Append(",0,0,0,").Append(_rows.DefaultSize * 5).Append(",Columns:")
                For i = 0 To _cols.Count - 1
                    Dim c = _cols(i)
                    Dim attrs As New List(Of String)
                    If c.Width >= 0 Then attrs.Add("Width:" & c.Width)
                    If c.Name.Length > 0 Then attrs.Add("Name:""" & c.Name & """")
                    If c.Caption.Length > 0 Then attrs.Add("Caption:""" & c.Caption & """")
                    If c.DataType IsNot Nothing Then attrs.Add("DataType:" & c.DataType.FullName)
                    If c._textAlign.HasValue Then attrs.Add("TextAlign:" & c._textAlign.Value.ToString())
                    If c._textAlignFixed.HasValue Then attrs.Add("TextAlignFixed:" & c._textAlignFixed.Value.ToString())
                    If Not String.IsNullOrEmpty(c._format) Then attrs.Add("Format:""" & c._format & """")
                    If Not c.Visible Then attrs.Add("Visible:False")
                    If Not c.AllowEditing Then attrs.Add("AllowEditing:False")
                    If attrs.Count > 0 Then sb.Append(i).Append("{").Append(String.Join(";", attrs)).Append(";}").Append(vbTab)
                Next
                Return sb.ToString()
            End Get
            Set(value As String)
                ApplyColumnInfo(value)
            End Set
        End Property

        Private Sub ApplyColumnInfo(info As String)
            If String.IsNullOrEmpty(info) Then Return
            BeginUpdate()
            Try
                Dim colon = info.IndexOf("Columns:", StringComparison.OrdinalIgnoreCase)
                Dim head = If(colon >= 0, info.Substring(0, colon), info)
                Dim nums = head.Split(","c)
                Dim n As Integer
                If nums.Length > 0 AndAlso Integer.TryParse(nums(0).Trim(), n) AndAlso n >= 0 Then _cols.Count = n
                If nums.Length > 1 AndAlso Integer.TryParse(nums(1).Trim(), n) AndAlso n >= 0 Then _cols.Fixed = Math.Min(n, _cols.Count)
                If nums.Length > 5 AndAlso Integer.TryParse(nums(5).Trim(), n) AndAlso n > 0 Then _rows.DefaultSize = Math.Max(1, n \ 5)
                If colon < 0 Then Return
                Dim body = info.Substring(colon + "Columns:".Length)
                Dim pos = 0
                While pos < body.Length
                    Dim open = body.IndexOf("{"c, pos)
                    If open < 0 Then Exit While
                    Dim close = FindClose(body, open)
                    If close < 0 Then Exit While
                    Dim idx As Integer
                    If Integer.TryParse(body.Substring(pos, open - pos).Trim(ControlChars.Tab, ControlChars.Cr, ControlChars.Lf, " "c), idx) AndAlso
                       idx >= 0 AndAlso idx < _cols.Count Then
                        ApplyColumnAttributes(_cols(idx), body.Substring(open + 1, close - open - 1))
                    End If
                    pos = close + 1
                End While
            Finally
                EndUpdate()
            End Try
        End Sub

        Private Shared Function FindClose(s As String, open As Integer) As Integer
            Dim inQuote = False
            For i = open + 1 To s.Length - 1
                If s(i) = """"c Then inQuote = Not inQuote
                If Not inQuote AndAlso s(i) = "}"c Then Return i
            Next
            Return -1
        End Function

        Private Sub ApplyColumnAttributes(c As Column, text As String)
            For Each part In SplitAttributes(text)
                Dim p = part.IndexOf(":"c)
                If p <= 0 Then Continue For
                Dim key = part.Substring(0, p).Trim()
                Dim value = part.Substring(p + 1).Trim()
                If value.Length >= 2 AndAlso value.StartsWith("""") AndAlso value.EndsWith("""") Then value = value.Substring(1, value.Length - 2)
                Try
                    Select Case key.ToLowerInvariant()
                        Case "width" : c.Width = Integer.Parse(value, CultureInfo.InvariantCulture)
                        Case "name" : c.Name = value
                        Case "caption" : c.Caption = value
                        Case "datatype" : c.DataType = Type.GetType(value, False, True)
                        Case "textalign" : c.TextAlign = CType([Enum].Parse(GetType(TextAlignEnum), value, True), TextAlignEnum)
                        Case "textalignfixed" : c.TextAlignFixed = CType([Enum].Parse(GetType(TextAlignEnum), value, True), TextAlignEnum)
                        Case "format" : c.Format = value
                        Case "visible" : c.Visible = Boolean.Parse(value)
                        Case "allowediting" : c.AllowEditing = Boolean.Parse(value)
                        Case "userdata" : c.UserData = value
                        Case "style"
                            Dim s = _styles.AddUnique()
                            s.ParseAttributes(value)
                            c.Style = s
                    End Select
                Catch
                    ' Attributes that cannot be read are left unset.
                End Try
            Next
        End Sub

        Private Shared Function SplitAttributes(text As String) As List(Of String)
            Dim result As New List(Of String)
            Dim sb As New StringBuilder()
            Dim inQuote = False
            For Each ch In text
                If ch = """"c Then inQuote = Not inQuote
                If ch = ";"c AndAlso Not inQuote Then
                    result.Add(sb.ToString())
                    sb.Clear()
                Else
                    sb.Append(ch)
                End If
            Next
            If sb.Length > 0 Then result.Add(sb.ToString())
            Return result
        End Function

        ''' <summary>Designer text of the named styles: "Name{Attr:Value;…}" separated by tabs.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property StyleInfo As String
            Get
                Return _styles.ToInfo()
            End Get
            Set(value As String)
                _styles.FromInfo(value)
            End Set
        End Property
#End Region

    End Class

    ''' <summary>The ComponentOne grid control.</summary>
    Public Class C1FlexGrid
        Inherits C1FlexGridBase
    End Class

End Namespace
