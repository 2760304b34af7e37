Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Windows.Forms

Namespace Global.C1.Win.C1FlexGrid

    ''' <summary>The cell editor: a borderless TextBox that passes navigation keys to the grid.</summary>
    Friend Class GridTextBox
        Inherits TextBox

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Tab, Keys.Enter, Keys.Escape, Keys.Up, Keys.Down
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function
    End Class

    ' Mouse, keyboard and cell editing.
    Partial Public Class C1FlexGridBase

        Private _editorBox As GridTextBox
        Private _editing As Boolean
        Private _editRow As Integer = -1, _editCol As Integer = -1
        Private _finishing As Boolean
        Private _settingEditorText As Boolean
        Private _dragSelecting As Boolean
        Private _resizingCol As Integer = -1
        Private _resizeStartX As Integer, _resizeStartWidth As Integer
        Private _pendingSortCol As Integer = -1
        Private _lastSortCol As Integer = -1
        Private _lastSortDescending As Boolean
        Private _searchText As String = ""
        Private _searchTime As DateTime

        Private Sub InitializeInput()
            CreateScrollBars()
            _editorBox = New GridTextBox() With {.Visible = False, .BorderStyle = System.Windows.Forms.BorderStyle.None, .Multiline = False}
            _editorBox.AutoSize = False
            AddHandler _editorBox.KeyDown, AddressOf OnEditorKeyDown
            AddHandler _editorBox.KeyPress, AddressOf OnEditorKeyPress
            AddHandler _editorBox.TextChanged, AddressOf OnEditorTextChanged
            AddHandler _editorBox.LostFocus, AddressOf OnEditorLostFocus
            Controls.Add(_editorBox)
            TabStop = True
        End Sub

#Region "Editing"
        ''' <summary>The active cell editor (a TextBox) while a cell is edited, otherwise Nothing.</summary>
        <Browsable(False)>
        Public ReadOnly Property Editor As Control
            Get
                Return If(_editing, _editorBox, Nothing)
            End Get
        End Property

        Friend ReadOnly Property IsEditing As Boolean
            Get
                Return _editing
            End Get
        End Property

        Private Function CanEditCell(row As Integer, col As Integer) As Boolean
            If Not _allowEditing OrElse Not Enabled Then Return False
            If row < _rows.Fixed OrElse col < _cols.Fixed OrElse row >= _rows.Count OrElse col >= _cols.Count Then Return False
            Return _cols(col).AllowEditing AndAlso _rows(row).AllowEditing
        End Function

        ''' <summary>Opens the editor on the cursor cell.</summary>
        Public Function StartEditing() As Boolean
            Return BeginEdit(_row, _col, Nothing)
        End Function

        ''' <summary>Moves the cursor to the cell and opens the editor on it.</summary>
        Public Function StartEditing(row As Integer, col As Integer) As Boolean
            Return BeginEdit(row, col, Nothing)
        End Function

        Private Function BeginEdit(row As Integer, col As Integer, firstChar As Char?) As Boolean
            If _editing AndAlso Not FinishEditing() Then Return False
            If Not CanEditCell(row, col) Then Return False
            If row <> _row OrElse col <> _col OrElse _rowSel <> row OrElse _colSel <> col Then
                If Not ChangeSelection(row, col, row, col, True) Then Return False
            End If
            ShowCell(row, col)
            Dim e = New RowColEventArgs(row, col)
            OnBeforeEdit(e)
            If e.Cancel Then Return False
            e = New RowColEventArgs(row, col)
            OnStartEdit(e)
            If e.Cancel Then Return False

            _editRow = row : _editCol = col
            Dim look = ComputeLook(row, col)
            Dim es = _styles.Editor
            _editorBox.BackColor = If(es._backColor.HasValue, es._backColor.Value, If(IsHighlighted(row, col), _styles.Normal.BackColor, look.BackColor))
            _editorBox.ForeColor = If(es._foreColor.HasValue, es._foreColor.Value, If(IsHighlighted(row, col), _styles.Normal.ForeColor, look.ForeColor))
            _editorBox.Font = If(es._font, look.Font)
            Using sf = MakeStringFormat(look)
                Select Case sf.Alignment
                    Case StringAlignment.Center : _editorBox.TextAlign = HorizontalAlignment.Center
                    Case StringAlignment.Far : _editorBox.TextAlign = HorizontalAlignment.Right
                    Case Else : _editorBox.TextAlign = HorizontalAlignment.Left
                End Select
            End Using
            _settingEditorText = True
            Try
                If firstChar.HasValue Then
                    _editorBox.Text = ""
                Else
                    Dim v = GetData(row, col)
                    _editorBox.Text = If(v Is Nothing, "", If(TryCast(v, String), Convert.ToString(v, CultureInfo.CurrentCulture)))
                End If
            Finally
                _settingEditorText = False
            End Try
            _editing = True
            UpdateEditorBounds()
            _editorBox.Visible = True
            _editorBox.Focus()
            Invalidate()
            OnSetupEditor(New RowColEventArgs(row, col))
            If firstChar.HasValue Then
                Dim ke = New KeyPressEditEventArgs(row, col, firstChar.Value)
                OnKeyPressEdit(ke)
                If _editing AndAlso Not ke.Handled Then
                    _editorBox.Text = ke.KeyChar.ToString()
                    _editorBox.SelectionStart = _editorBox.Text.Length
                End If
            Else
                _editorBox.SelectAll()
            End If
            Return True
        End Function

        Friend Sub UpdateEditorBounds()
            If Not _editing OrElse _editRow >= _rows.Count OrElse _editCol >= _cols.Count Then Return
            Dim r = GetCellRect(_editRow, _editCol)
            _editorBox.Bounds = New Rectangle(r.X, r.Y, Math.Max(1, r.Width - 1), Math.Max(1, r.Height - 1))
        End Sub

        ''' <summary>Ends editing and stores the editor text (ValidateEdit may refuse it).</summary>
        Public Function FinishEditing() As Boolean
            Return FinishEditing(False)
        End Function

        ''' <summary>Ends editing; cancel discards the editor text.</summary>
        Public Function FinishEditing(cancel As Boolean) As Boolean
            If Not _editing Then Return True
            If _finishing Then Return False
            _finishing = True
            Dim row = _editRow, col = _editCol
            Try
                If Not cancel Then
                    Dim ve = New ValidateEditEventArgs(row, col, CheckEnum.None)
                    OnValidateEdit(ve)
                    If ve.Cancel Then
                        If _editing AndAlso Not _editorBox.Focused Then _editorBox.Focus()
                        Return False
                    End If
                    If _editing AndAlso row < _rows.Count AndAlso col < _cols.Count Then
                        If Not SetData(row, col, _editorBox.Text, True) Then
                            ' The text does not convert to the column's DataType.
                            System.Media.SystemSounds.Beep.Play()
                            If Not _editorBox.Focused Then _editorBox.Focus()
                            Return False
                        End If
                    End If
                End If
                CloseEditor()
                OnLeaveEdit(New RowColEventArgs(row, col))
                OnAfterEdit(New RowColEventArgs(row, col))
                Return True
            Finally
                _finishing = False
            End Try
        End Function

        Private Sub CloseEditor()
            If Not _editing Then Return
            Dim hadFocus = _editorBox.Focused
            _editing = False
            _editorBox.Visible = False
            If hadFocus Then Focus()
            Invalidate()
        End Sub

        ''' <summary>Closes the editor without events (rows/columns are being changed).</summary>
        Friend Sub FinishEditingSilently()
            If _editing AndAlso Not _finishing Then CloseEditor()
        End Sub

        Private Sub OnEditorKeyDown(sender As Object, e As KeyEventArgs)
            If Not _editing Then Return
            Select Case e.KeyCode
                Case Keys.Escape
                    e.Handled = True : e.SuppressKeyPress = True
                    FinishEditing(True)
                Case Keys.Enter
                    e.Handled = True : e.SuppressKeyPress = True
                    If FinishEditing() Then MoveCursor(1, 0, False)
                Case Keys.Tab
                    e.Handled = True : e.SuppressKeyPress = True
                    If FinishEditing() Then MoveCursor(0, If(e.Shift, -1, 1), False)
                Case Keys.Up
                    e.Handled = True
                    If FinishEditing() Then MoveCursor(-1, 0, False)
                Case Keys.Down
                    e.Handled = True
                    If FinishEditing() Then MoveCursor(1, 0, False)
            End Select
        End Sub

        Private Sub OnEditorKeyPress(sender As Object, e As KeyPressEventArgs)
            If Not _editing Then Return
            If e.KeyChar = ControlChars.Cr OrElse e.KeyChar = ControlChars.Tab OrElse e.KeyChar = Chr(27) Then
                e.Handled = True
                Return
            End If
            Dim ke = New KeyPressEditEventArgs(_editRow, _editCol, e.KeyChar)
            OnKeyPressEdit(ke)
            If ke.Handled Then
                e.Handled = True
            ElseIf ke.KeyChar <> e.KeyChar Then
                e.KeyChar = ke.KeyChar
            End If
        End Sub

        Private Sub OnEditorTextChanged(sender As Object, e As EventArgs)
            If _editing AndAlso Not _settingEditorText Then OnChangeEdit(EventArgs.Empty)
        End Sub

        Private Sub OnEditorLostFocus(sender As Object, e As EventArgs)
            If Not _editing OrElse _finishing OrElse Not IsHandleCreated Then Return
            ' Decide after the focus has settled: a click into the grid finishes editing itself.
            BeginInvoke(New MethodInvoker(Sub()
                                              If _editing AndAlso Not _finishing AndAlso Not _editorBox.Focused Then FinishEditing()
                                          End Sub))
        End Sub

        Private Sub ToggleCheck(row As Integer, col As Integer)
            Dim be = New RowColEventArgs(row, col)
            OnBeforeEdit(be)
            If be.Cancel Then Return
            Dim current = GetCellCheck(row, col)
            Dim newState = If(current = CheckEnum.Checked OrElse current = CheckEnum.TSChecked, CheckEnum.Unchecked, CheckEnum.Checked)
            Dim ve = New ValidateEditEventArgs(row, col, newState)
            OnValidateEdit(ve)
            If ve.Cancel Then Return
            SetCellCheck(row, col, newState)
            OnCellChanged(New RowColEventArgs(row, col))
            OnAfterEdit(New RowColEventArgs(row, col))
        End Sub
#End Region

#Region "Mouse"
        ''' <summary>Row under the mouse pointer (-1: none).</summary>
        <Browsable(False)>
        Public ReadOnly Property MouseRow As Integer
            Get
                Dim r, c As Integer
                HitTestCell(PointToClient(MousePosition), r, c)
                Return r
            End Get
        End Property

        ''' <summary>Column under the mouse pointer (-1: none).</summary>
        <Browsable(False)>
        Public ReadOnly Property MouseCol As Integer
            Get
                Dim r, c As Integer
                HitTestCell(PointToClient(MousePosition), r, c)
                Return c
            End Get
        End Property

        Private Function HitResizeCol(pt As Point) As Integer
            Select Case _allowResizing
                Case AllowResizingEnum.Columns, AllowResizingEnum.Both, AllowResizingEnum.ColumnsUniform, AllowResizingEnum.BothUniform
                Case Else : Return -1
            End Select
            Dim rows = VisibleRows()
            Dim headerBottom = _viewRect.Top
            For Each b In rows
                If b.Index < _rows.Fixed Then headerBottom = b.Pos + b.Size
            Next
            If pt.Y < _viewRect.Top OrElse pt.Y >= headerBottom Then Return -1
            For Each b In VisibleCols()
                If Math.Abs(pt.X - (b.Pos + b.Size)) <= 3 Then Return b.Index
            Next
            Return -1
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If Not ContainsFocus Then Focus()
            If _editing AndAlso Not FinishEditing() Then Return
            If e.Button <> MouseButtons.Left Then Return
            Dim rc = HitResizeCol(e.Location)
            If rc >= 0 Then
                _resizingCol = rc
                _resizeStartX = e.X
                _resizeStartWidth = GetColWidthDisplay(rc)
                Capture = True
                Return
            End If
            Dim r, c As Integer
            HitTestCell(e.Location, r, c)
            If r < 0 OrElse c < 0 Then Return
            Dim fixedRow = r < _rows.Fixed, fixedCol = c < _cols.Fixed
            If fixedRow AndAlso Not fixedCol Then
                If _allowSorting <> AllowSortingEnum.None Then
                    _pendingSortCol = c
                ElseIf _rows.Count > _rows.Fixed Then
                    ChangeSelection(_rows.Fixed, c, _rows.Count - 1, c, False)
                End If
                Return
            End If
            If fixedCol AndAlso Not fixedRow Then
                If _cols.Count > _cols.Fixed Then ChangeSelection(r, _cols.Fixed, r, _cols.Count - 1, False)
                Return
            End If
            If fixedRow AndAlso fixedCol Then
                If _rows.Count > _rows.Fixed AndAlso _cols.Count > _cols.Fixed Then
                    ChangeSelection(_rows.Fixed, _cols.Fixed, _rows.Count - 1, _cols.Count - 1, False)
                End If
                Return
            End If
            If (ModifierKeys And Keys.Shift) <> 0 AndAlso _row >= 0 Then
                ChangeSelection(_row, _col, r, c, True)
            Else
                If Not ChangeSelection(r, c, r, c, True) Then Return
                If GetCellCheck(r, c) <> CheckEnum.None AndAlso CanEditCell(r, c) Then
                    Dim rect = GetCellRect(r, c)
                    If e.X < rect.Left + 20 Then ToggleCheck(r, c)
                End If
            End If
            _dragSelecting = True
            Capture = True
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If _resizingCol >= 0 Then
                _cols(_resizingCol).Width = Math.Max(1, _resizeStartWidth + e.X - _resizeStartX)
                Update()
                Return
            End If
            If _dragSelecting AndAlso (e.Button And MouseButtons.Left) <> 0 Then
                Dim pt = e.Location
                ' Outside the data area: take the nearest edge cell, so that the grid scrolls.
                pt.X = Math.Max(_viewRect.Left, Math.Min(_viewRect.Right - 1, pt.X))
                pt.Y = Math.Max(_viewRect.Top, Math.Min(_viewRect.Bottom - 1, pt.Y))
                Dim r, c As Integer
                HitTestCell(pt, r, c)
                If e.Y >= _viewRect.Bottom AndAlso r >= 0 AndAlso r < _rows.Count - 1 Then r += 1
                If e.X >= _viewRect.Right AndAlso c >= 0 AndAlso c < _cols.Count - 1 Then c += 1
                If r >= _rows.Fixed AndAlso c >= _cols.Fixed Then ChangeSelection(_row, _col, r, c, True)
                Return
            End If
            Cursor = If(HitResizeCol(e.Location) >= 0, Cursors.VSplit, Cursors.Default)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If _resizingCol >= 0 Then
                Dim c = _resizingCol
                _resizingCol = -1
                Capture = False
                OnAfterResizeColumn(New RowColEventArgs(-1, c))
                Return
            End If
            _dragSelecting = False
            Capture = False
            If _pendingSortCol >= 0 Then
                Dim pc = _pendingSortCol
                _pendingSortCol = -1
                Dim r, c As Integer
                HitTestCell(e.Location, r, c)
                If c = pc AndAlso r >= 0 AndAlso r < _rows.Fixed Then SortByHeader(c)
            End If
        End Sub

        Private Sub SortByHeader(col As Integer)
            Dim descending = col = _lastSortCol AndAlso Not _lastSortDescending
            Dim e = New SortColEventArgs(col, If(descending, SortFlags.Descending, SortFlags.Ascending))
            OnBeforeSort(e)
            If e.Cancel Then Return
            If Not e.Handled Then Sort(e.Order, col)
            _lastSortCol = col
            _lastSortDescending = (e.Order And SortFlags.Descending) <> 0
            OnAfterSort(e)
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            If e.Button <> MouseButtons.Left Then Return
            Dim rc = HitResizeCol(e.Location)
            If rc >= 0 Then
                AutoSizeCol(rc)
                Return
            End If
            Dim r, c As Integer
            HitTestCell(e.Location, r, c)
            If r >= 0 AndAlso c >= 0 AndAlso CanEditCell(r, c) AndAlso GetCellCheck(r, c) = CheckEnum.None Then BeginEdit(r, c, Nothing)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            EnsureLayout()
            If Not _vs.Visible Then Return
            Dim steps = -Math.Sign(e.Delta) * 3
            Dim target = Math.Max(_vs.Minimum, Math.Min(_vs.Maximum - _vs.LargeChange + 1, _topRow + steps))
            If target <> _topRow Then _vs.Value = target
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub
#End Region

#Region "Keyboard"
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End, Keys.Enter
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>Moves the cursor (or, with extend, the selection end) by rows/columns, skipping hidden ones.</summary>
        Private Sub MoveCursor(dRow As Integer, dCol As Integer, extend As Boolean)
            If _row < 0 OrElse _col < 0 Then
                If _rows.Count > _rows.Fixed AndAlso _cols.Count > _cols.Fixed Then ChangeSelection(_rows.Fixed, _cols.Fixed, _rows.Fixed, _cols.Fixed, True)
                Return
            End If
            Dim r = If(extend, _rowSel, _row), c = If(extend, _colSel, _col)
            r = StepIndex(r, dRow, _rows)
            c = StepIndex(c, dCol, _cols)
            If extend Then
                ChangeSelection(_row, _col, r, c, True)
            Else
                ChangeSelection(r, c, r, c, True)
            End If
        End Sub

        Private Shared Function StepIndex(start As Integer, delta As Integer, coll As RowColCollection) As Integer
            If delta = 0 Then Return start
            Dim dir = Math.Sign(delta)
            Dim remaining = Math.Abs(delta)
            Dim pos = start
            Dim i = start
            While remaining > 0
                i += dir
                If i < coll.Fixed OrElse i >= coll.Count Then Exit While
                If coll._items(i)._visible Then
                    pos = i
                    remaining -= 1
                End If
            End While
            Return pos
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Dim handled = True
            Select Case e.KeyCode
                Case Keys.Up : MoveCursor(-1, 0, e.Shift)
                Case Keys.Down : MoveCursor(1, 0, e.Shift)
                Case Keys.Left : MoveCursor(0, -1, e.Shift)
                Case Keys.Right : MoveCursor(0, 1, e.Shift)
                Case Keys.PageUp : MoveCursor(-Math.Max(1, BottomRow - TopRow), 0, e.Shift)
                Case Keys.PageDown : MoveCursor(Math.Max(1, BottomRow - TopRow), 0, e.Shift)
                Case Keys.Home
                    If e.Control Then MoveCursor(-_rows.Count, -_cols.Count, e.Shift) Else MoveCursor(0, -_cols.Count, e.Shift)
                Case Keys.End
                    If e.Control Then MoveCursor(_rows.Count, _cols.Count, e.Shift) Else MoveCursor(0, _cols.Count, e.Shift)
                Case Keys.Enter : MoveCursor(1, 0, False)
                Case Keys.F2 : StartEditing()
                Case Keys.C
                    If e.Control AndAlso AutoClipboard Then CopyToClipboard() Else handled = False
                Case Keys.Insert
                    If e.Control AndAlso AutoClipboard Then
                        CopyToClipboard()
                    ElseIf e.Shift AndAlso AutoClipboard Then
                        PasteFromClipboard()
                    Else
                        handled = False
                    End If
                Case Keys.V
                    If e.Control AndAlso AutoClipboard Then PasteFromClipboard() Else handled = False
                Case Keys.X
                    If e.Control AndAlso AutoClipboard Then
                        CopyToClipboard()
                        ClearSelection()
                    Else
                        handled = False
                    End If
                Case Keys.Delete
                    If AutoClipboard Then ClearSelection() Else handled = False
                Case Else
                    handled = False
            End Select
            If handled Then e.Handled = True
        End Sub

        Private Sub CopyToClipboard()
            Dim text = Clip
            Try
                If text.Length = 0 Then Clipboard.Clear() Else Clipboard.SetText(text)
            Catch ex As Exception
                ' The clipboard can be unavailable (for example without a display server).
            End Try
        End Sub

        Private Sub PasteFromClipboard()
            If Not _allowEditing OrElse _row < _rows.Fixed OrElse _col < _cols.Fixed Then Return
            Try
                Dim text = Clipboard.GetText()
                If Not String.IsNullOrEmpty(text) Then Clip = text
            Catch ex As Exception
            End Try
        End Sub

        Private Sub ClearSelection()
            If Not _allowEditing OrElse _row < 0 Then Return
            Dim sel = Selection
            BeginUpdate()
            Try
                For Each p In sel.Cells()
                    If CanEditCell(p.Y, p.X) Then SetData(p.Y, p.X, Nothing)
                Next
            Finally
                EndUpdate()
            End Try
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) Then Return
            If _row >= 0 AndAlso _col >= 0 AndAlso CanEditCell(_row, _col) Then
                e.Handled = True
                BeginEdit(_row, _col, e.KeyChar)
                Return
            End If
            If AutoSearch <> AutoSearchEnum.None AndAlso _col >= 0 Then
                e.Handled = True
                DoAutoSearch(e.KeyChar)
            End If
        End Sub

        Private Sub DoAutoSearch(ch As Char)
            If (DateTime.Now - _searchTime).TotalSeconds > 1 Then _searchText = ""
            _searchTime = DateTime.Now
            _searchText &= ch
            Dim start = If(AutoSearch = AutoSearchEnum.FromCursor AndAlso _row >= _rows.Fixed, _row, _rows.Fixed)
            For r = start To _rows.Count - 1
                If GetDataDisplay(r, _col).StartsWith(_searchText, StringComparison.CurrentCultureIgnoreCase) Then
                    ChangeSelection(r, _col, r, _col, True)
                    Return
                End If
            Next
        End Sub
#End Region

    End Class

End Namespace
