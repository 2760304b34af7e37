Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace Global.C1.Win.C1FlexGrid

    ' Layout, scrolling and drawing.
    Partial Public Class C1FlexGridBase

        Private _hs As HScrollBar
        Private _vs As VScrollBar
        Private _topRow As Integer = -1
        Private _leftCol As Integer = -1
        Private _layoutValid As Boolean
        Private _inLayout As Boolean
        Private _settingScroll As Boolean
        Private _colWidths As Integer() = New Integer() {}
        Private _viewRect As Rectangle

        ''' <summary>One visible row or column: its index, position and size in pixels.</summary>
        Friend Structure Band
            Public Index As Integer
            Public Pos As Integer
            Public Size As Integer
            Public Sub New(index As Integer, pos As Integer, size As Integer)
                Me.Index = index : Me.Pos = pos : Me.Size = size
            End Sub
        End Structure

        Private Sub CreateScrollBars()
            _hs = New HScrollBar() With {.Visible = False, .TabStop = False, .SmallChange = 1}
            _vs = New VScrollBar() With {.Visible = False, .TabStop = False, .SmallChange = 1}
            AddHandler _hs.ValueChanged, AddressOf OnHScroll
            AddHandler _vs.ValueChanged, AddressOf OnVScroll
            Controls.Add(_hs)
            Controls.Add(_vs)
        End Sub

        ''' <summary>Sizes, star widths or counts changed: lay out again before the next paint.</summary>
        Friend Sub OnLayoutChanged()
            _layoutValid = False
            If _updating = 0 AndAlso IsHandleCreated Then
                Invalidate()
                If _editing Then UpdateEditorBounds()
            End If
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            OnLayoutChanged()
            EnsureLayout()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            OnLayoutChanged()
        End Sub

        Protected Overrides Sub OnBorderChanged()
            MyBase.OnBorderChanged()
            OnLayoutChanged()
        End Sub

        Private ReadOnly Property FirstScrollRow As Integer
            Get
                Return Math.Min(_rows.Count, _rows.Fixed + _rows.Frozen)
            End Get
        End Property

        Private ReadOnly Property FirstScrollCol As Integer
            Get
                Return Math.Min(_cols.Count, _cols.Fixed + _cols.Frozen)
            End Get
        End Property

        ''' <summary>Displayed width of a column (star sizing and ExtendLastCol applied).</summary>
        Friend Function GetColWidthDisplay(col As Integer) As Integer
            EnsureLayout()
            If col < 0 OrElse col >= _colWidths.Length Then Return _cols(col).BaseWidth
            Return _colWidths(col)
        End Function

        Private Function ComputeWidths(available As Integer) As Integer()
            Dim n = _cols.Count
            Dim w(n - 1) As Integer
            Dim starTotal As Double = 0
            Dim fixedTotal = 0
            For i = 0 To n - 1
                Dim c = _cols(i)
                Dim f = If(c.Visible, c.StarFactor, 0)
                If f > 0 Then
                    starTotal += f
                Else
                    w(i) = c.BaseWidth
                    fixedTotal += w(i)
                End If
            Next
            If starTotal > 0 Then
                Dim remaining = Math.Max(0, available - fixedTotal)
                Dim given = 0
                Dim lastStar = -1
                For i = 0 To n - 1
                    Dim f = If(_cols(i).Visible, _cols(i).StarFactor, 0)
                    If f > 0 Then
                        w(i) = CInt(Math.Floor(remaining * f / starTotal))
                        given += w(i)
                        lastStar = i
                    End If
                Next
                If lastStar >= 0 Then w(lastStar) += remaining - given
            End If
            If _extendLastCol Then
                Dim last = -1
                For i = n - 1 To 0 Step -1
                    If _cols(i).Visible Then last = i : Exit For
                Next
                If last >= 0 Then
                    Dim total = w.Sum()
                    If total < available Then w(last) += available - total
                End If
            End If
            Return w
        End Function

        ''' <summary>Computes column widths, scroll bars and the data area.</summary>
        Friend Sub EnsureLayout()
            If _layoutValid OrElse _inLayout OrElse _hs Is Nothing Then Return
            _inLayout = True
            Try
                Dim inner = InnerRectangle
                Dim sbw = SystemInformation.VerticalScrollBarWidth
                Dim sbh = SystemInformation.HorizontalScrollBarHeight
                Dim allowV = _scrollBars = ScrollBars.Vertical OrElse _scrollBars = ScrollBars.Both
                Dim allowH = _scrollBars = ScrollBars.Horizontal OrElse _scrollBars = ScrollBars.Both
                Dim totalH = 0
                For Each r As Row In _rows._items
                    totalH += r.HeightDisplay
                Next
                Dim needV = False, needH = False
                Dim widths As Integer() = Nothing
                For pass = 1 To 3
                    Dim availW = inner.Width - If(needV, sbw, 0)
                    Dim availH = inner.Height - If(needH, sbh, 0)
                    widths = ComputeWidths(availW)
                    Dim newH = allowH AndAlso widths.Sum() > availW
                    Dim newV = allowV AndAlso totalH > availH
                    If newH = needH AndAlso newV = needV Then Exit For
                    needH = newH : needV = newV
                Next
                _colWidths = widths
                _viewRect = New Rectangle(inner.Left, inner.Top, Math.Max(0, inner.Width - If(needV, sbw, 0)), Math.Max(0, inner.Height - If(needH, sbh, 0)))
                _settingScroll = True
                Try
                    ' Rows: scroll by row index.
                    Dim first = FirstScrollRow
                    Dim fixedH = 0
                    For i = 0 To first - 1
                        fixedH += _rows(i).HeightDisplay
                    Next
                    Dim lastTop = LastTopIndex(_rows.Count, first, _viewRect.Height - fixedH, Function(i) _rows(i).HeightDisplay)
                    If first >= _rows.Count Then
                        _topRow = first
                    Else
                        _topRow = Math.Max(first, Math.Min(If(_topRow < 0, first, _topRow), lastTop))
                    End If
                    _vs.Visible = needV AndAlso first < _rows.Count
                    If _vs.Visible Then
                        _vs.Bounds = New Rectangle(inner.Right - sbw, inner.Top, sbw, _viewRect.Height)
                        _vs.Minimum = first
                        _vs.Maximum = Math.Max(first, _rows.Count - 1)
                        _vs.LargeChange = Math.Max(1, _rows.Count - lastTop)
                        _vs.Value = Math.Min(Math.Max(_topRow, _vs.Minimum), _vs.Maximum)
                    End If
                    ' Columns: scroll by column index.
                    Dim firstC = FirstScrollCol
                    Dim fixedW = 0
                    For i = 0 To firstC - 1
                        fixedW += _colWidths(i)
                    Next
                    Dim lastLeft = LastTopIndex(_cols.Count, firstC, _viewRect.Width - fixedW, Function(i) _colWidths(i))
                    If firstC >= _cols.Count Then
                        _leftCol = firstC
                    Else
                        _leftCol = Math.Max(firstC, Math.Min(If(_leftCol < 0, firstC, _leftCol), lastLeft))
                    End If
                    _hs.Visible = needH AndAlso firstC < _cols.Count
                    If _hs.Visible Then
                        _hs.Bounds = New Rectangle(inner.Left, inner.Bottom - sbh, _viewRect.Width, sbh)
                        _hs.Minimum = firstC
                        _hs.Maximum = Math.Max(firstC, _cols.Count - 1)
                        _hs.LargeChange = Math.Max(1, _cols.Count - lastLeft)
                        _hs.Value = Math.Min(Math.Max(_leftCol, _hs.Minimum), _hs.Maximum)
                    End If
                Finally
                    _settingScroll = False
                End Try
                _layoutValid = True
            Finally
                _inLayout = False
            End Try
            If _editing Then UpdateEditorBounds()
        End Sub

        ''' <summary>The largest first index such that the items from it to the end fit into the space.</summary>
        Private Shared Function LastTopIndex(count As Integer, first As Integer, space As Integer, sizeOf As Func(Of Integer, Integer)) As Integer
            Dim t = count
            Dim acc = 0
            While t > first
                Dim s = sizeOf(t - 1)
                If acc + s > space Then Exit While
                acc += s
                t -= 1
            End While
            Return Math.Max(first, Math.Min(t, count - 1))
        End Function

        Private Sub OnVScroll(sender As Object, e As EventArgs)
            If _settingScroll Then Return
            Dim old = VisibleRange()
            _topRow = _vs.Value
            AfterScrolled(old)
        End Sub

        Private Sub OnHScroll(sender As Object, e As EventArgs)
            If _settingScroll Then Return
            Dim old = VisibleRange()
            _leftCol = _hs.Value
            AfterScrolled(old)
        End Sub

        Private Sub AfterScrolled(old As CellRange)
            Invalidate()
            If _editing Then UpdateEditorBounds()
            OnAfterScroll(New RangeEventArgs(old, VisibleRange()))
        End Sub

        Private Function VisibleRange() As CellRange
            Return New CellRange(Me, _topRow, _leftCol, BottomRow, RightCol)
        End Function

        ''' <summary>First scrollable row shown at the top.</summary>
        Public Property TopRow As Integer
            Get
                EnsureLayout()
                Return _topRow
            End Get
            Set(value As Integer)
                Dim old = VisibleRange()
                _topRow = value
                _layoutValid = False
                EnsureLayout()
                Invalidate()
                OnAfterScroll(New RangeEventArgs(old, VisibleRange()))
            End Set
        End Property

        ''' <summary>First scrollable column shown at the left.</summary>
        Public Property LeftCol As Integer
            Get
                EnsureLayout()
                Return _leftCol
            End Get
            Set(value As Integer)
                Dim old = VisibleRange()
                _leftCol = value
                _layoutValid = False
                EnsureLayout()
                Invalidate()
                OnAfterScroll(New RangeEventArgs(old, VisibleRange()))
            End Set
        End Property

        ''' <summary>Last row shown (also when only partly).</summary>
        Public ReadOnly Property BottomRow As Integer
            Get
                Dim rows = VisibleRows()
                If rows.Count = 0 Then Return -1
                Return rows(rows.Count - 1).Index
            End Get
        End Property

        Public ReadOnly Property RightCol As Integer
            Get
                Dim cols = VisibleCols()
                If cols.Count = 0 Then Return -1
                Return cols(cols.Count - 1).Index
            End Get
        End Property

        Friend Function VisibleRows() As List(Of Band)
            EnsureLayout()
            Dim list As New List(Of Band)
            Dim y = _viewRect.Top
            Dim bottom = _viewRect.Bottom
            Dim first = FirstScrollRow
            For r = 0 To first - 1
                If y >= bottom Then Return list
                Dim h = _rows(r).HeightDisplay
                If h > 0 Then list.Add(New Band(r, y, h))
                y += h
            Next
            Dim rr = Math.Max(first, _topRow)
            While rr < _rows.Count AndAlso y < bottom
                Dim h = _rows(rr).HeightDisplay
                If h > 0 Then list.Add(New Band(rr, y, h))
                y += h
                rr += 1
            End While
            Return list
        End Function

        Friend Function VisibleCols() As List(Of Band)
            EnsureLayout()
            Dim list As New List(Of Band)
            Dim x = _viewRect.Left
            Dim right = _viewRect.Right
            Dim first = FirstScrollCol
            For c = 0 To first - 1
                If x >= right Then Return list
                Dim w = _colWidths(c)
                If w > 0 Then list.Add(New Band(c, x, w))
                x += w
            Next
            Dim cc = Math.Max(first, _leftCol)
            While cc < _cols.Count AndAlso x < right
                Dim w = _colWidths(cc)
                If w > 0 Then list.Add(New Band(cc, x, w))
                x += w
                cc += 1
            End While
            Return list
        End Function

        ''' <summary>Rectangle of a cell in client coordinates (may lie outside the visible area).</summary>
        Public Function GetCellRect(row As Integer, col As Integer) As Rectangle
            EnsureLayout()
            Dim y = RowTop(row), x = ColLeft(col)
            Return New Rectangle(x, y, _colWidths(col), _rows(row).HeightDisplay)
        End Function

        Private Function RowTop(row As Integer) As Integer
            Dim first = FirstScrollRow
            Dim y = _viewRect.Top
            If row < first Then
                For i = 0 To row - 1
                    y += _rows(i).HeightDisplay
                Next
                Return y
            End If
            For i = 0 To first - 1
                y += _rows(i).HeightDisplay
            Next
            If row >= _topRow Then
                For i = _topRow To row - 1
                    y += _rows(i).HeightDisplay
                Next
            Else
                For i = row To _topRow - 1
                    y -= _rows(i).HeightDisplay
                Next
            End If
            Return y
        End Function

        Private Function ColLeft(col As Integer) As Integer
            Dim first = FirstScrollCol
            Dim x = _viewRect.Left
            If col < first Then
                For i = 0 To col - 1
                    x += _colWidths(i)
                Next
                Return x
            End If
            For i = 0 To first - 1
                x += _colWidths(i)
            Next
            If col >= _leftCol Then
                For i = _leftCol To col - 1
                    x += _colWidths(i)
                Next
            Else
                For i = col To _leftCol - 1
                    x -= _colWidths(i)
                Next
            End If
            Return x
        End Function

        ''' <summary>Scrolls so that the cell is visible.</summary>
        Public Sub ShowCell(row As Integer, col As Integer)
            EnsureLayout()
            Dim changed = False
            Dim old = VisibleRange()
            If row >= FirstScrollRow AndAlso row < _rows.Count Then
                If row < _topRow Then
                    _topRow = row : changed = True
                Else
                    Dim fixedH = 0
                    For i = 0 To FirstScrollRow - 1
                        fixedH += _rows(i).HeightDisplay
                    Next
                    Dim space = _viewRect.Height - fixedH
                    Dim acc = 0
                    For i = _topRow To row
                        acc += _rows(i).HeightDisplay
                    Next
                    While acc > space AndAlso _topRow < row
                        acc -= _rows(_topRow).HeightDisplay
                        _topRow += 1
                        changed = True
                    End While
                End If
            End If
            If col >= FirstScrollCol AndAlso col < _cols.Count Then
                If col < _leftCol Then
                    _leftCol = col : changed = True
                Else
                    Dim fixedW = 0
                    For i = 0 To FirstScrollCol - 1
                        fixedW += _colWidths(i)
                    Next
                    Dim space = _viewRect.Width - fixedW
                    Dim acc = 0
                    For i = _leftCol To col
                        acc += _colWidths(i)
                    Next
                    While acc > space AndAlso _leftCol < col
                        acc -= _colWidths(_leftCol)
                        _leftCol += 1
                        changed = True
                    End While
                End If
            End If
            If changed Then
                _layoutValid = False
                EnsureLayout()
                Invalidate()
                OnAfterScroll(New RangeEventArgs(old, VisibleRange()))
            End If
        End Sub

        ''' <summary>Row and column under a client point (-1 where there is none).</summary>
        Friend Sub HitTestCell(pt As Point, ByRef row As Integer, ByRef col As Integer)
            row = -1 : col = -1
            If Not _viewRect.Contains(pt) Then Return
            For Each b In VisibleRows()
                If pt.Y >= b.Pos AndAlso pt.Y < b.Pos + b.Size Then row = b.Index : Exit For
            Next
            For Each b In VisibleCols()
                If pt.X >= b.Pos AndAlso pt.X < b.Pos + b.Size Then col = b.Index : Exit For
            Next
        End Sub

#Region "Drawing"
        ''' <summary>How a cell looks: the merged attributes of its custom styles and its base style.</summary>
        Friend Class CellLook
            Public BackColor As Color
            Public ForeColor As Color
            Public Font As Font
            Public TextAlign As TextAlignEnum
            Public WordWrap As Boolean
            Public BorderStyle As BorderStyleEnum
            Public BorderColor As Color
            Public BorderWidth As Integer
            Public Text As String
            Public IsNumber As Boolean
            Public Check As CheckEnum
            Public Style As CellStyle
        End Class

        Private Function IsFixedCell(row As Integer, col As Integer) As Boolean
            Return row < _rows.Fixed OrElse col < _cols.Fixed
        End Function

        Private Function IsHighlighted(row As Integer, col As Integer) As Boolean
            If IsFixedCell(row, col) OrElse _row < 0 Then Return False
            If _editing AndAlso row = _editRow AndAlso col = _editCol Then Return False
            Select Case _highLight
                Case HighLightEnum.Never : Return False
                Case HighLightEnum.WithFocus
                    If Not ContainsFocus Then Return False
            End Select
            Dim sel = Selection
            If Not sel.Contains(row, col) Then Return False
            If row = _row AndAlso col = _col AndAlso Not sel.IsSingleCell Then Return False
            Return True
        End Function

        Friend Function ComputeLook(row As Integer, col As Integer, Optional highlight As Boolean = True) As CellLook
            Dim look As New CellLook()
            Dim fixedCell = IsFixedCell(row, col)
            Dim r = _rows(row), c = _cols(col)
            Dim cell = r.GetCell(col, False)
            Dim baseStyle As CellStyle
            If fixedCell Then
                baseStyle = _styles.Fixed
            ElseIf _styles.Alternate._backColor.HasValue AndAlso ((row - _rows.Fixed) Mod 2) = 1 Then
                baseStyle = _styles.Alternate
            Else
                baseStyle = _styles.Normal
            End If
            Dim chain As New List(Of CellStyle)
            If cell IsNot Nothing AndAlso cell.Style IsNot Nothing Then chain.AddRange(cell.Style.CustomChain())
            If r._style IsNot Nothing Then chain.AddRange(r._style.CustomChain())
            If c._style IsNot Nothing Then chain.AddRange(c._style.CustomChain())
            look.Style = If(cell IsNot Nothing AndAlso cell.Style IsNot Nothing, cell.Style, baseStyle)

            look.BackColor = baseStyle.BackColor
            look.ForeColor = baseStyle.ForeColor
            look.Font = If(baseStyle.Font, Font)
            look.WordWrap = baseStyle.WordWrap
            look.BorderStyle = baseStyle.Border.Style
            look.BorderColor = baseStyle.Border.Color
            look.BorderWidth = baseStyle.Border.Width
            Dim alignSet = False
            For i = chain.Count - 1 To 0 Step -1
                Dim s = chain(i)
                If s._backColor.HasValue Then look.BackColor = s._backColor.Value
                If s._foreColor.HasValue Then look.ForeColor = s._foreColor.Value
                If s._font IsNot Nothing Then look.Font = s._font
                If s._wordWrap.HasValue Then look.WordWrap = s._wordWrap.Value
                If s.Border._style.HasValue Then look.BorderStyle = s.Border._style.Value
                If s.Border._color.HasValue Then look.BorderColor = s.Border._color.Value
                If s.Border._width.HasValue Then look.BorderWidth = s.Border._width.Value
            Next
            ' Alignment: cell style, then the row/column shortcut, then row/column styles, then the base style.
            If cell IsNot Nothing AndAlso cell.Style IsNot Nothing Then
                For Each s In cell.Style.CustomChain()
                    If s._textAlign.HasValue Then look.TextAlign = s._textAlign.Value : alignSet = True : Exit For
                Next
            End If
            If Not alignSet Then
                Dim a As TextAlignEnum? = If(fixedCell, If(c._textAlignFixed, r._textAlignFixed), If(c._textAlign, r._textAlign))
                If a.HasValue Then look.TextAlign = a.Value : alignSet = True
            End If
            If Not alignSet Then
                For Each s In chain
                    If s._textAlign.HasValue Then look.TextAlign = s._textAlign.Value : alignSet = True : Exit For
                Next
            End If
            If Not alignSet Then look.TextAlign = baseStyle.TextAlign

            If highlight AndAlso IsHighlighted(row, col) Then
                look.BackColor = _styles.Highlight.BackColor
                look.ForeColor = _styles.Highlight.ForeColor
            End If
            Dim v = If(cell Is Nothing, Nothing, cell.Value)
            look.Text = FormatValue(v, GetCellFormat(row, col))
            look.IsNumber = v IsNot Nothing AndAlso Not TypeOf v Is String AndAlso TryGetNumber(v, 0)
            look.Check = If(cell Is Nothing, CheckEnum.None, cell.Check)
            Return look
        End Function

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            ' Everything is drawn in OnPaint.
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            EnsureLayout()
            Dim g = e.Graphics
            Using b As New SolidBrush(_styles.EmptyArea.BackColor)
                g.FillRectangle(b, ClientRectangle)
            End Using
            If _rows.Count > 0 AndAlso _cols.Count > 0 Then
                Dim state = g.Save()
                g.SetClip(_viewRect)
                PaintCells(g, VisibleRows(), VisibleCols())
                g.Restore(state)
            End If
            If _hs.Visible AndAlso _vs.Visible Then
                Using b As New SolidBrush(SystemColors.Control)
                    g.FillRectangle(b, _vs.Left, _hs.Top, _vs.Width, _hs.Height)
                End Using
            End If
            DrawBorder(g)
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintCells(g As Graphics, rows As List(Of Band), cols As List(Of Band))
            Dim ownerDraw = _drawMode = DrawModeEnum.OwnerDraw
            Dim spill = _allowMerging = AllowMergingEnum.Spill AndAlso Not ownerDraw
            For Each rb In rows
                Dim looks(cols.Count - 1) As CellLook
                For i = 0 To cols.Count - 1
                    Dim cb = cols(i)
                    Dim rect = New Rectangle(cb.Pos, rb.Pos, cb.Size, rb.Size)
                    Dim look = ComputeLook(rb.Index, cb.Index)
                    looks(i) = look
                    If ownerDraw Then
                        Dim e = New OwnerDrawCellEventArgs(Me, g, rb.Index, cb.Index, rect, look.Style, look.Text)
                        e._look = look
                        OnOwnerDrawCell(e)
                        If Not e.Handled Then
                            Dim rest = DrawCellFlags.All And Not e._drawn
                            If rest <> 0 Then DrawCellParts(e, rest)
                        End If
                    Else
                        DrawBackground(g, rect, look)
                        DrawCellBorder(g, rect, look)
                        If Not spill Then DrawContent(g, rect, look)
                    End If
                Next
                If spill Then
                    For i = 0 To cols.Count - 1
                        Dim look = looks(i)
                        If look.Text.Length = 0 AndAlso look.Check = CheckEnum.None Then Continue For
                        Dim rect = New Rectangle(cols(i).Pos, rb.Pos, cols(i).Size, rb.Size)
                        Dim fixedCell = IsFixedCell(rb.Index, cols(i).Index)
                        Dim j = i + 1
                        Dim needed = TextWidth(g, look) + 4
                        While rect.Width < needed AndAlso j < cols.Count AndAlso looks(j).Text.Length = 0 AndAlso
                              looks(j).Check = CheckEnum.None AndAlso IsFixedCell(rb.Index, cols(j).Index) = fixedCell
                            rect.Width += cols(j).Size
                            j += 1
                        End While
                        DrawContent(g, rect, look)
                    Next
                End If
            Next
            ' Focus rectangle around the cursor cell.
            If _row >= 0 AndAlso _col >= 0 AndAlso ContainsFocus AndAlso Not _editing Then
                Dim rb = rows.FirstOrDefault(Function(b) b.Index = _row)
                Dim cb = cols.FirstOrDefault(Function(b) b.Index = _col)
                If rb.Size > 0 AndAlso cb.Size > 0 Then
                    Using p As New Pen(SystemColors.Highlight, 2)
                        g.DrawRectangle(p, cb.Pos + 1, rb.Pos + 1, cb.Size - 3, rb.Size - 3)
                    End Using
                End If
            End If
        End Sub

        Private Shared Function TextWidth(g As Graphics, look As CellLook) As Integer
            If look.Text.Length = 0 Then Return 0
            Using sf = New StringFormat(StringFormat.GenericTypographic)
                sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
                Return CInt(Math.Ceiling(g.MeasureString(look.Text, look.Font, New PointF(0, 0), sf).Width))
            End Using
        End Function

        ''' <summary>Draws parts of a cell for OwnerDrawCellEventArgs.DrawCell.</summary>
        Friend Sub DrawCellParts(e As OwnerDrawCellEventArgs, flags As DrawCellFlags)
            Dim look = e._look
            If look Is Nothing Then look = ComputeLook(e.Row, e.Col)
            look.Text = If(e.Text, "")
            If e.Style IsNot Nothing AndAlso e.Style IsNot look.Style Then
                For Each s In e.Style.CustomChain()
                    If s._backColor.HasValue Then look.BackColor = s._backColor.Value
                    If s._foreColor.HasValue Then look.ForeColor = s._foreColor.Value
                    If s._font IsNot Nothing Then look.Font = s._font
                    If s._textAlign.HasValue Then look.TextAlign = s._textAlign.Value
                Next
                look.Style = e.Style
            End If
            If (flags And DrawCellFlags.Background) <> 0 Then DrawBackground(e.Graphics, e.Bounds, look)
            If (flags And DrawCellFlags.Border) <> 0 Then DrawCellBorder(e.Graphics, e.Bounds, look)
            If (flags And DrawCellFlags.Content) <> 0 Then
                DrawContent(e.Graphics, e.Bounds, look)
                If e.Image IsNot Nothing Then e.Graphics.DrawImage(e.Image, e.Bounds.Left + 2, e.Bounds.Top + (e.Bounds.Height - e.Image.Height) \ 2)
            End If
        End Sub

        Friend Shared Sub DrawBackground(g As Graphics, rect As Rectangle, look As CellLook)
            Using b As New SolidBrush(look.BackColor)
                g.FillRectangle(b, rect)
            End Using
        End Sub

        Friend Shared Sub DrawCellBorder(g As Graphics, rect As Rectangle, look As CellLook)
            If look.BorderStyle = BorderStyleEnum.None OrElse look.BorderWidth <= 0 Then Return
            Dim x2 = rect.Right - 1, y2 = rect.Bottom - 1
            Select Case look.BorderStyle
                Case BorderStyleEnum.Raised, BorderStyleEnum.Inset
                    Dim light = ControlPaint.LightLight(look.BackColor)
                    Dim dark = ControlPaint.Dark(look.BackColor)
                    Dim topLeft = If(look.BorderStyle = BorderStyleEnum.Raised, light, dark)
                    Dim bottomRight = If(look.BorderStyle = BorderStyleEnum.Raised, dark, light)
                    Using p1 As New Pen(topLeft), p2 As New Pen(bottomRight)
                        g.DrawLine(p1, rect.Left, rect.Top, x2, rect.Top)
                        g.DrawLine(p1, rect.Left, rect.Top, rect.Left, y2)
                        g.DrawLine(p2, x2, rect.Top, x2, y2)
                        g.DrawLine(p2, rect.Left, y2, x2, y2)
                    End Using
                Case Else
                    Using p As New Pen(look.BorderColor, 1)
                        If look.BorderStyle = BorderStyleEnum.Dotted Then p.DashStyle = DashStyle.Dot
                        For i = 0 To look.BorderWidth - 1
                            g.DrawLine(p, x2 - i, rect.Top, x2 - i, y2)
                            g.DrawLine(p, rect.Left, y2 - i, x2, y2 - i)
                        Next
                        If look.BorderStyle = BorderStyleEnum.Double Then
                            g.DrawLine(p, x2 - 2, rect.Top, x2 - 2, y2 - 2)
                            g.DrawLine(p, rect.Left, y2 - 2, x2 - 2, y2 - 2)
                        End If
                    End Using
            End Select
        End Sub

        Friend Shared Function MakeStringFormat(look As CellLook) As StringFormat
            Dim sf As New StringFormat()
            Dim h As StringAlignment, v As StringAlignment
            Select Case look.TextAlign
                Case TextAlignEnum.LeftTop, TextAlignEnum.LeftCenter, TextAlignEnum.LeftBottom : h = StringAlignment.Near
                Case TextAlignEnum.CenterTop, TextAlignEnum.CenterCenter, TextAlignEnum.CenterBottom : h = StringAlignment.Center
                Case TextAlignEnum.RightTop, TextAlignEnum.RightCenter, TextAlignEnum.RightBottom : h = StringAlignment.Far
                Case Else : h = If(look.IsNumber, StringAlignment.Far, StringAlignment.Near)
            End Select
            Select Case look.TextAlign
                Case TextAlignEnum.LeftTop, TextAlignEnum.CenterTop, TextAlignEnum.RightTop, TextAlignEnum.GeneralTop : v = StringAlignment.Near
                Case TextAlignEnum.LeftBottom, TextAlignEnum.CenterBottom, TextAlignEnum.RightBottom, TextAlignEnum.GeneralBottom : v = StringAlignment.Far
                Case Else : v = StringAlignment.Center
            End Select
            sf.Alignment = h
            sf.LineAlignment = v
            sf.Trimming = StringTrimming.None
            If Not look.WordWrap Then sf.FormatFlags = StringFormatFlags.NoWrap
            Return sf
        End Function

        Friend Shared Sub DrawContent(g As Graphics, rect As Rectangle, look As CellLook)
            Dim textRect = New Rectangle(rect.Left + 2, rect.Top + 1, rect.Width - 5, rect.Height - 3)
            If look.Check <> CheckEnum.None Then
                Dim size = Math.Min(13, Math.Max(7, rect.Height - 4))
                Dim box = New Rectangle(rect.Left + 3, rect.Top + (rect.Height - size) \ 2, size, size)
                Dim state = ButtonState.Flat
                Select Case look.Check
                    Case CheckEnum.Checked, CheckEnum.TSChecked : state = state Or ButtonState.Checked
                    Case CheckEnum.TSGrayed : state = state Or ButtonState.Checked Or ButtonState.Inactive
                End Select
                ControlPaint.DrawCheckBox(g, box, state)
                textRect.X += size + 4
                textRect.Width -= size + 4
            End If
            If textRect.Width <= 0 OrElse textRect.Height <= 0 OrElse String.IsNullOrEmpty(look.Text) Then Return
            Using sf = MakeStringFormat(look), b As New SolidBrush(look.ForeColor)
                g.DrawString(look.Text, look.Font, b, textRect, sf)
            End Using
        End Sub
#End Region

#Region "Auto size"
        ''' <summary>Sets every column's width to fit its content.</summary>
        Public Sub AutoSizeCols()
            AutoSizeCols(0, _cols.Count - 1, 0)
        End Sub

        Public Sub AutoSizeCols(col1 As Integer, col2 As Integer, extraSpace As Integer)
            AutoSizeCols(0, col1, _rows.Count - 1, col2, extraSpace, AutoSizeFlags.None)
        End Sub

        Public Sub AutoSizeCols(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, extraSpace As Integer, flags As AutoSizeFlags)
            If _cols.Count = 0 Then Return
            BeginUpdate()
            Try
                Using g = CreateGraphics()
                    For c = Math.Max(0, col1) To Math.Min(col2, _cols.Count - 1)
                        If (flags And AutoSizeFlags.IgnoreHidden) <> 0 AndAlso Not _cols(c).Visible Then Continue For
                        Dim w = 0
                        For r = Math.Max(0, row1) To Math.Min(row2, _rows.Count - 1)
                            If (flags And AutoSizeFlags.IgnoreHidden) <> 0 AndAlso Not _rows(r).Visible Then Continue For
                            Dim look = ComputeLook(r, c)
                            Dim cw = TextWidth(g, look) + 8
                            If look.Check <> CheckEnum.None Then cw += 17
                            w = Math.Max(w, cw)
                        Next
                        _cols(c).Width = Math.Max(8, w + extraSpace)
                    Next
                End Using
            Finally
                EndUpdate()
            End Try
        End Sub

        Public Sub AutoSizeCol(col As Integer)
            AutoSizeCols(col, col, 0)
        End Sub

        Public Sub AutoSizeCol(col As Integer, extraSpace As Integer)
            AutoSizeCols(col, col, extraSpace)
        End Sub

        ''' <summary>Sets every row's height to fit its content (wrapped text included).</summary>
        Public Sub AutoSizeRows()
            AutoSizeRows(0, 0, _rows.Count - 1, _cols.Count - 1, 0, AutoSizeFlags.None)
        End Sub

        Public Sub AutoSizeRows(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, extraSpace As Integer, flags As AutoSizeFlags)
            If _rows.Count = 0 OrElse _cols.Count = 0 Then Return
            BeginUpdate()
            Try
                Using g = CreateGraphics()
                    For r = Math.Max(0, row1) To Math.Min(row2, _rows.Count - 1)
                        Dim h = 0
                        For c = Math.Max(0, col1) To Math.Min(col2, _cols.Count - 1)
                            If (flags And AutoSizeFlags.IgnoreHidden) <> 0 AndAlso Not _cols(c).Visible Then Continue For
                            Dim look = ComputeLook(r, c)
                            Dim text = If(look.Text.Length = 0, "X", look.Text)
                            Dim width = If(look.WordWrap, Math.Max(1, GetColWidthDisplay(c) - 5), 100000)
                            Dim sz = g.MeasureString(text, look.Font, width)
                            h = Math.Max(h, CInt(Math.Ceiling(sz.Height)) + 4)
                        Next
                        _rows(r).Height = h + extraSpace
                    Next
                End Using
            Finally
                EndUpdate()
            End Try
        End Sub

        Public Sub AutoSizeRow(row As Integer)
            AutoSizeRows(row, 0, row, _cols.Count - 1, 0, AutoSizeFlags.None)
        End Sub
#End Region

    End Class

End Namespace
