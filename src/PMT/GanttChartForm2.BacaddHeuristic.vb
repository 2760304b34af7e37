' Runs a backward, randomized heuristic that spreads each row's per-column amounts in CellValues
' over the per-column capacities in Column0Values, working from the last column toward the first.
' It first derives suffix sums of each row's amounts (_costMatrix), running totals of capacity
' (_columnScales) and, per row, the latest column holding a nonzero amount (_capacityMatrix). The
' main loop then scores the rows for the current period, draws one by roulette-wheel selection
' that the user may override, and assigns that row's remaining amount into CostGrid while marking
' ValueGrid. Fields such as _elapsedTicks, _totalCost and the matrices carry state between these
' phases. When _horizon is 1, every phase also writes a trace table to the result grid, and all
' grid writes happen between BeginGridUpdate and EndUpdate.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class GanttChartForm2
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Before the call, the two count text boxes must hold numbers, and CellValues,
        ''' Column0Values, Column1Values and Column2Values must be filled for rows 1.._rowCount and
        ''' columns 1.._columnCount. Column0Values is consumed in place, which is why a copy is
        ''' taken before any assignment.
        ''' </summary>
        Public Sub BACADD()
            Dim selectedRow, col, idx, rowIndex As Long
            Dim minInventory, marginalSum, randomValue, marginalTotal As Single
            Dim occupied As Long
            Dim rowText As String
            Dim period, rowCount As Integer
            Dim styleRange As CellRange

            AllesInit()
            ResetGantt(GetGanttControl(Me))
            RefreshGantt(GetGanttControl(Me))
            _hasData = False
            _objectiveValue = Column0Values(1)
            ' _maxInventory is a sentinel, not a limit. Rows that cannot take part in a period get
            ' this value in _inventoryMatrix and later receive zero weight, and its negation seeds
            ' the running minimum of the scores.
            _maxInventory = -9999999.0F
            ' The column count also becomes the starting period, so the heuristic always begins at
            ' the last column.
            _columnCount = CInt(ParseVbNumber(GetTextBoxText(GetNtBox(Me))))
            _rowCount = CInt(ParseVbNumber(GetTextBoxText(GetNpBox(Me))))
            rowCount = _rowCount
            period = _columnCount
            ' This BeginGridUpdate pairs with EndUpdate on the last line. The grid is cleared and
            ' given one label column plus one column per period.
            BeginGridUpdate(GetResultGrid(Me))
            SetGridRowCount(GetGridRows(GetResultGrid(Me)), 0)
            SetGridColumnCount(GetGridCols(GetResultGrid(Me)), _columnCount + 1)
            AddGridItem(GetResultGrid(Me), ResolveLookupValue(211180))

            ' Column0Values is reduced as amounts are assigned further down, so its starting
            ' values are saved in _resultValues first.
            For _elapsedTicks = 1 To _columnCount
                _resultValues(_elapsedTicks) = Column0Values(_elapsedTicks)
            Next

            ' _costMatrix(i, t) is the sum of row i's amounts from column t through the last
            ' column. For example, amounts 2, 0, 3 give 5, 3, 3. ValueGrid and CostGrid are zeroed
            ' in the same pass.
            For _elapsedTicks = 1 To _rowCount
                For period = 1 To _columnCount
                    ValueGrid(_elapsedTicks, period) = 0
                    CostGrid(_elapsedTicks, period) = 0
                    _costMatrix(_elapsedTicks, period) = 0
                    For col = period To _columnCount
                        _costMatrix(_elapsedTicks, period) = _costMatrix(_elapsedTicks, period) + CellValues(_elapsedTicks, col)
                    Next
                Next
            Next

            ' With _horizon = 1, the starting suffix-sum table is written out, and its header row
            ' is shaded light yellow.
            If _horizon = 1 Then
                AddGridItem(GetResultGrid(Me), ResolveLookupValue(211232))
                rowText = ResolveLookupValue(7742)
                For idx = 1 To _columnCount
                    rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), FormatValue(idx, ""))
                Next
                AddGridItem(GetResultGrid(Me), rowText)
                With CType(GetResultGrid(Me), C1FlexGrid)
                    styleRange = .GetCellRange(.Rows.Count - 1, 1, .Rows.Count - 1, .Cols.Count - 1)
                    SetCellBackColor(styleRange.StyleNew, GetLightYellowColor())
                End With
                For rowIndex = 1 To rowCount
                    rowText = FormatValue(rowIndex, "")
                    For idx = 1 To _columnCount
                        rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), FormatValue(_costMatrix(rowIndex, idx), ""))
                    Next
                    AddGridItem(GetResultGrid(Me), rowText)
                Next
            End If

            ' Column 1 of each suffix sum covers the whole row, so _totalCost is the sum of every
            ' amount; the main loop runs until it falls to zero.
            _totalCost = 0
            For _elapsedTicks = 1 To _rowCount
                _totalCost += _costMatrix(_elapsedTicks, 1)
            Next

            If _horizon = 1 Then
                AddGridItem(GetResultGrid(Me), ConcatStrings(ResolveLookupValue(211246), FormatValue(_totalCost, ResolveLookupValue(2254))))
            End If

            ' _columnScales(t) is the cumulative capacity of columns 1..t, so capacities 4, 3, 5
            ' give 4, 7, 12. Scoring uses it to test whether the whole remaining total still fits
            ' up to a given column.
            _columnScales(0) = 0
            For period = 1 To _columnCount
                _columnScales(period) = _columnScales(period - 1) + Column0Values(period)
            Next

            ' _capacityMatrix(i, t) is the latest column at or before t where row i has a nonzero
            ' amount, or 0 if there is none. For example, amounts 0, 2, 0, 3 give 0, 2, 2, 4.
            ' Column 0 is set to 0 so that the carry from period - 1 works when t is 1.
            For _elapsedTicks = 1 To _rowCount
                For period = 1 To _columnCount
                    _capacityMatrix(_elapsedTicks, 0) = 0
                    If CellValues(_elapsedTicks, period) > 0 Then
                        _capacityMatrix(_elapsedTicks, period) = period
                    Else
                        _capacityMatrix(_elapsedTicks, period) = _capacityMatrix(_elapsedTicks, period - 1)
                    End If
                Next
            Next

            If _horizon = 1 Then
                AddGridItem(GetResultGrid(Me), ResolveLookupValue(211256))
                rowText = ResolveLookupValue(7742)
                For idx = 1 To _columnCount
                    rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), FormatValue(idx, ""))
                Next
                AddGridItem(GetResultGrid(Me), rowText)
                With CType(GetResultGrid(Me), C1FlexGrid)
                    styleRange = .GetCellRange(.Rows.Count - 1, 1, .Rows.Count - 1, .Cols.Count - 1)
                    SetCellBackColor(styleRange.StyleNew, GetLightYellowColor())
                End With
                For rowIndex = 1 To rowCount
                    rowText = FormatValue(rowIndex, "")
                    For idx = 1 To _columnCount
                        rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), FormatValue(_capacityMatrix(rowIndex, idx), ""))
                    Next
                    AddGridItem(GetResultGrid(Me), rowText)
                Next
            End If

            ' Periods are walked backward from the last column. selectedRow 0 means nothing has
            ' been picked yet, so in the first round every row is scored by the first rule.
            period = _columnCount
            selectedRow = 0

            Do
                If _horizon = 1 Then
                    ' Each round logs the period and the remaining total, shaded alice blue, even
                    ' on the round that then exits.
                    AddGridItem(GetResultGrid(Me), ConcatFourStrings(ResolveLookupValue(211272), FormatValue(period, ResolveLookupValue(2254)), ResolveLookupValue(211308), FormatValue(_totalCost, ResolveLookupValue(2254))))
                    With CType(GetResultGrid(Me), C1FlexGrid)
                        styleRange = .GetCellRange(.Rows.Count - 1, 1, .Rows.Count - 1, .Cols.Count - 1)
                        SetCellBackColor(styleRange.StyleNew, GetAliceBlueColor())
                    End With
                End If

                ' Stops once all amounts are placed or no earlier period remains.
                If Not (_totalCost > 0 And period > 0) Then Exit Do

                ' Each row is scored for this period, with col being its latest nonzero column
                ' before the period. A row other than the last pick, with amount left from this
                ' period on, scores (1 - _gamma) * Column2Values * remaining - _gamma *
                ' Column1Values. The last pick stays eligible only if the whole remaining total
                ' fits in the capacity up to col; it is then scored on its remaining amount from
                ' col, without the Column1Values term. Every other row gets the sentinel, and
                ' minInventory keeps the smallest real score.
                minInventory = -_maxInventory
                For _elapsedTicks = 1 To _rowCount
                    col = _capacityMatrix(_elapsedTicks, period - 1)
                    If _elapsedTicks <> selectedRow And _costMatrix(_elapsedTicks, period) > 0 Then
                        _inventoryMatrix(_elapsedTicks, period) = (1 - _gamma) * Column2Values(_elapsedTicks) * _costMatrix(_elapsedTicks, period) - _gamma * Column1Values(_elapsedTicks)
                        If _inventoryMatrix(_elapsedTicks, period) < minInventory Then
                            minInventory = _inventoryMatrix(_elapsedTicks, period)
                        End If
                    ElseIf _elapsedTicks = selectedRow And _totalCost <= _columnScales(col) Then
                        _inventoryMatrix(_elapsedTicks, period) = (1 - _gamma) * Column2Values(_elapsedTicks) * _costMatrix(_elapsedTicks, col)
                        If _inventoryMatrix(_elapsedTicks, period) < minInventory Then
                            minInventory = _inventoryMatrix(_elapsedTicks, period)
                        End If
                    Else
                        _inventoryMatrix(_elapsedTicks, period) = _maxInventory
                    End If
                Next

                ' With _horizon = 1, logs the scores of every row for this period, labelled with
                ' the previous pick.
                If _horizon = 1 Then
                    AddGridItem(GetResultGrid(Me), ConcatThreeStrings(ResolveLookupValue(211326), FormatValue(selectedRow, ""), ResolveLookupValue(14346)))
                    rowText = ResolveLookupValue(6358)
                    For idx = 1 To rowCount
                        rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), FormatValue(idx, ""))
                    Next
                    AddGridItem(GetResultGrid(Me), rowText)
                    rowText = ConcatThreeStrings(ResolveLookupValue(211326), FormatValue(selectedRow, ""), ResolveLookupValue(14346))
                    For idx = 1 To rowCount
                        rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), FormatValue(_inventoryMatrix(idx, period), ResolveLookupValue(2254)))
                    Next
                    AddGridItem(GetResultGrid(Me), rowText)
                End If

                ' Sentinel rows get weight 0. Every other row gets PowerValue of (score -
                ' minInventory + _epsilon) with _delta, so the lowest-scoring row's base is
                ' exactly _epsilon. For example, scores 2 and 5 with _epsilon 1 give bases 1 and
                ' 4.
                For _elapsedTicks = 1 To _rowCount
                    If _inventoryMatrix(_elapsedTicks, period) = _maxInventory Then
                        _marginalCosts(_elapsedTicks, period) = 0
                    Else
                        _marginalCosts(_elapsedTicks, period) = CSng(PowerValue(_inventoryMatrix(_elapsedTicks, period) - minInventory + _epsilon, _delta))
                    End If
                Next

                marginalTotal = 0
                For _elapsedTicks = 1 To rowCount
                    marginalTotal += _marginalCosts(_elapsedTicks, period)
                Next

                ' If every weight is essentially zero, this period has no candidate. The period
                ' moves one earlier and the loop restarts, which runs the exit test again.
                If marginalTotal < 0.0000001 Then
                    period = period - 1
                    If _horizon = 1 Then
                        AddGridItem(GetResultGrid(Me), ResolveLookupValue(211346))
                    End If
                    Continue Do
                End If

                marginalSum = 0
                For _elapsedTicks = 1 To rowCount
                    marginalSum += _marginalCosts(_elapsedTicks, period)
                Next

                ' _holdingCosts is reused as a cumulative distribution, where entry i is the share
                ' of rows 1..i in the total weight. For example, weights 1, 3, 0 give 0.25, 1.0,
                ' 1.0.
                _holdingCosts(0) = 0
                For _elapsedTicks = 1 To rowCount
                    _holdingCosts(_elapsedTicks) = _holdingCosts(_elapsedTicks - 1) + _marginalCosts(_elapsedTicks, period) / marginalSum
                Next

                ' The drawn value is logged so the trace shows which cumulative entry it falls
                ' under.
                randomValue = GetRandomValue()
                If _horizon = 1 Then
                    AddGridItem(GetResultGrid(Me), ConcatStrings(ResolveLookupValue(211468), FormatValue(randomValue, ResolveLookupValue(31814))))
                End If

                ' Roulette-wheel pick: the first row whose cumulative share exceeds randomValue is
                ' chosen, so each row's chance follows its share. Zero-weight rows add no width
                ' and cannot be hit. If no entry exceeds the value, _elapsedTicks keeps what it
                ' held.
                For idx = 1 To rowCount
                    If _holdingCosts(idx) > randomValue Then
                        _elapsedTicks = idx
                        Exit For
                    End If
                Next

                If _horizon = 1 Then
                    AddGridItem(GetResultGrid(Me), ResolveLookupValue(211496))
                    rowText = ResolveLookupValue(6358)
                    For idx = 1 To rowCount
                        rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), FormatValue(idx, ""))
                    Next
                    AddGridItem(GetResultGrid(Me), rowText)
                    rowText = ResolveLookupValue(211496)
                    For idx = 1 To rowCount
                        ' Each row's own share is recovered as the difference between neighbouring
                        ' cumulative entries.
                        rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), FormatValue(_holdingCosts(idx) - _holdingCosts(idx - 1), ResolveLookupValue(6982)))
                    Next
                    AddGridItem(GetResultGrid(Me), rowText)
                    rowText = ResolveLookupValue(211514)
                    For idx = 1 To rowCount
                        rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), FormatValue(_holdingCosts(idx), ResolveLookupValue(6982)))
                    Next
                    AddGridItem(GetResultGrid(Me), rowText)
                End If

                ' With _isMinimizing set, the user confirms or replaces the pick. The input box
                ' defaults to the drawn row (_elapsedTicks) and shows this period's scores for
                ' rows 1 to 3. Any exception, such as unparsable text, asks again.
                If _isMinimizing Then
AskInput:
                    Try
                        _elapsedTicks = CLng(ParseFloat(ShowInputBox(ResolveLookupValue(6552), ConcatStringArray(New String() {ResolveLookupValue(211546), ConvertToString(period), ResolveLookupValue(2432), ConvertToString(_inventoryMatrix(1, period)), ResolveLookupValue(7656), ConvertToString(_inventoryMatrix(2, period)), ResolveLookupValue(7656), ConvertToString(_inventoryMatrix(3, period))}), ConvertToString(_elapsedTicks), -1, -1)))
                    Catch ex As Exception
                        GoTo AskInput
                    End Try
                End If

                ' A row number above _rowCount or at or below 0 is rejected and the planner is asked
                ' again.
                If _elapsedTicks > _rowCount Or _elapsedTicks <= 0 Then
                    ShowMessageBox(ResolveLookupValue(211566), MsgBoxStyle.Exclamation, Nothing)
                    GoTo AskInput
                End If

                ' The chosen row becomes selectedRow, which next round's scoring treats
                ' differently from all other rows.
                selectedRow = _elapsedTicks
                If _horizon = 1 Then
                    AddGridItem(GetResultGrid(Me), ConcatStrings(ResolveLookupValue(211626), FormatValue(selectedRow, "")))
                End If

                ' If the chosen row is already marked in this period, its marks are extended
                ' backward. Every column from period - 1 down to one past its previous nonzero
                ' column is marked, and the period jumps to that column. For example, period 5
                ' with previous column 2 marks columns 4 and 3 and continues at period 2.
                If ValueGrid(selectedRow, period) = 1 Then
                    If _horizon = 1 Then
                        AddGridItem(GetResultGrid(Me), ConcatStrings(ResolveLookupValue(211646), FormatValue(_capacityMatrix(selectedRow, period - 1), "")))
                    End If
                    idx = _capacityMatrix(selectedRow, period - 1) + 1
                    For col = period - 1 To idx Step -1
                        ValueGrid(selectedRow, col) = 1
                    Next
                    period = _capacityMatrix(selectedRow, period - 1)
                    If _horizon = 1 Then
                        AddGridItem(GetResultGrid(Me), ConcatStrings(ResolveLookupValue(211546), FormatValue(period, ResolveLookupValue(2254))))
                        With CType(GetResultGrid(Me), C1FlexGrid)
                            styleRange = .GetCellRange(.Rows.Count - 1, 1, .Rows.Count - 1, .Cols.Count - 1)
                            SetCellBackColor(styleRange.StyleNew, GetAliceBlueColor())
                        End With
                    End If
                End If

                ' With _horizon = 1, logs the marks after any backward extension and before the
                ' assignment loop changes them.
                If _horizon = 1 Then
                    AddGridItem(GetResultGrid(Me), ResolveLookupValue(211704))
                    rowText = ResolveLookupValue(7742)
                    For idx = 1 To _columnCount
                        rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), FormatValue(idx, ""))
                    Next
                    AddGridItem(GetResultGrid(Me), rowText)
                    For rowIndex = 1 To rowCount
                        rowText = FormatValue(rowIndex, "")
                        For idx = 1 To _columnCount
                            rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), BoxSingle(ValueGrid(rowIndex, idx)))
                        Next
                        AddGridItem(GetResultGrid(Me), rowText)
                    Next
                End If

                ' Assigns the chosen row's remaining amount at the current period, stepping one
                ' period earlier each time that period's capacity is used up. It ends when the row
                ' has nothing left from the current period on.
                Do
                    If _horizon = 1 Then
                        AddGridItem(GetResultGrid(Me), ConcatStringArray(New String() {ResolveLookupValue(211752), FormatValue(selectedRow, ""), ResolveLookupValue(5734), FormatValue(period, ""), ResolveLookupValue(98784), FormatValue(_costMatrix(selectedRow, period), ResolveLookupValue(2254))}))
                    End If

                    If Not (_costMatrix(selectedRow, period) > 0) Then Exit Do

                    ' Counts the other rows' marks in this period. If there are none, the pick is
                    ' marked here; otherwise its mark goes one period earlier.
                    occupied = 0
                    For _elapsedTicks = 1 To rowCount
                        If _elapsedTicks <> selectedRow Then
                            occupied = CLng(occupied + ValueGrid(_elapsedTicks, period))
                        End If
                    Next

                    If occupied = 0 Then
                        ValueGrid(selectedRow, period) = 1
                        If _horizon = 1 Then
                            AddGridItem(GetResultGrid(Me), ConcatStringArray(New String() {ResolveLookupValue(211778), FormatValue(selectedRow, ResolveLookupValue(2254)), ResolveLookupValue(5734), FormatValue(period, ResolveLookupValue(2254)), ResolveLookupValue(211820)}))
                        End If
                    Else
                        ValueGrid(selectedRow, period - 1) = 1
                        If _horizon = 1 Then
                            AddGridItem(GetResultGrid(Me), ConcatStringArray(New String() {ResolveLookupValue(211830), FormatValue(selectedRow, ResolveLookupValue(2254)), ResolveLookupValue(5734), FormatValue(period - 1, ResolveLookupValue(2254)), ResolveLookupValue(211820)}))
                        End If
                    End If

                    ' When the remaining amount is at least the remaining capacity, this period
                    ' will be exhausted, so the previous period is marked as well.
                    If _costMatrix(selectedRow, period) >= Column0Values(period) Then
                        If _horizon = 1 Then
                            AddGridItem(GetResultGrid(Me), ConcatStringArray(New String() {ResolveLookupValue(211876), selectedRow.ToString(), ResolveLookupValue(5734), period.ToString(), ResolveLookupValue(211886), selectedRow.ToString(), ResolveLookupValue(211904), FormatValue(selectedRow, ResolveLookupValue(2254)), ResolveLookupValue(5734), FormatValue(period - 1, ResolveLookupValue(2254)), ResolveLookupValue(211820)}))
                        End If
                        ValueGrid(selectedRow, period - 1) = 1
                    End If

                    If _horizon = 1 Then
                        AddGridItem(GetResultGrid(Me), ResolveLookupValue(211704))
                        rowText = ResolveLookupValue(7742)
                        For idx = 1 To _columnCount
                            rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), FormatValue(idx, ""))
                        Next
                        AddGridItem(GetResultGrid(Me), rowText)
                        With CType(GetResultGrid(Me), C1FlexGrid)
                            styleRange = .GetCellRange(.Rows.Count - 1, 1, .Rows.Count - 1, .Cols.Count - 1)
                            SetCellBackColor(styleRange.StyleNew, GetLightYellowColor())
                        End With
                        For rowIndex = 1 To rowCount
                            rowText = FormatValue(rowIndex, "")
                            For idx = 1 To _columnCount
                                rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), BoxSingle(ValueGrid(rowIndex, idx)))
                            Next
                            AddGridItem(GetResultGrid(Me), rowText)
                        Next
                    End If

                    ' The assigned quantity is the smaller of the remaining capacity and the
                    ' remaining amount. For example, capacity 4 with 6 remaining assigns 4, so the
                    ' capacity and every suffix sum of the row through this column drop by 4, and
                    ' so does _totalCost. This keeps _costMatrix a suffix sum of what is still
                    ' unassigned.
                    If Column0Values(period) > _costMatrix(selectedRow, period) Then
                        CostGrid(selectedRow, period) = _costMatrix(selectedRow, period)
                    Else
                        CostGrid(selectedRow, period) = Column0Values(period)
                    End If

                    Column0Values(period) = Column0Values(period) - CostGrid(selectedRow, period)
                    For col = 1 To period
                        _costMatrix(selectedRow, col) = _costMatrix(selectedRow, col) - CostGrid(selectedRow, period)
                    Next
                    _totalCost -= CostGrid(selectedRow, period)

                    ' With _horizon = 1, the suffix-sum trace covers only columns 1..period, since
                    ' only those were reduced.
                    If _horizon = 1 Then
                        AddGridItem(GetResultGrid(Me), ResolveLookupValue(211232))
                        rowText = ResolveLookupValue(7742)
                        For idx = 1 To period
                            rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), FormatValue(idx, ""))
                        Next
                        AddGridItem(GetResultGrid(Me), rowText)
                        With CType(GetResultGrid(Me), C1FlexGrid)
                            styleRange = .GetCellRange(.Rows.Count - 1, 1, .Rows.Count - 1, .Cols.Count - 1)
                            SetCellBackColor(styleRange.StyleNew, GetLightYellowColor())
                        End With
                        For rowIndex = 1 To rowCount
                            rowText = FormatValue(rowIndex, "")
                            For idx = 1 To period
                                rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), FormatValue(_costMatrix(rowIndex, idx), ""))
                            Next
                            AddGridItem(GetResultGrid(Me), rowText)
                        Next
                        AddGridItem(GetResultGrid(Me), ResolveLookupValue(211924))
                        rowText = ResolveLookupValue(7742)
                        For idx = 1 To _columnCount
                            rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), FormatValue(idx, ""))
                        Next
                        AddGridItem(GetResultGrid(Me), rowText)
                        With CType(GetResultGrid(Me), C1FlexGrid)
                            styleRange = .GetCellRange(.Rows.Count - 1, 1, .Rows.Count - 1, .Cols.Count - 1)
                            SetCellBackColor(styleRange.StyleNew, GetLightYellowColor())
                        End With
                        For rowIndex = 1 To rowCount
                            rowText = FormatValue(rowIndex, "")
                            For idx = 1 To _columnCount
                                rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), BoxSingle(CostGrid(rowIndex, idx)))
                            Next
                            AddGridItem(GetResultGrid(Me), rowText)
                        Next
                    End If

                    ' A period whose capacity reaches zero is closed, and the next pass continues
                    ' one period earlier with the same row; in the example above, the 2 units left
                    ' are tried there. Otherwise the whole remainder was assigned, its suffix sum
                    ' is now 0, and the loop exits.
                    If Column0Values(period) = 0 Then
                        period = period - 1
                        If _horizon = 1 Then
                            AddGridItem(GetResultGrid(Me), ConcatStrings(ResolveLookupValue(211958), FormatValue(period, ResolveLookupValue(2254))))
                        End If
                    End If
                Loop

                If _horizon = 1 Then
                    AddGridItem(GetResultGrid(Me), ConcatThreeStrings(ResolveLookupValue(212078), FormatValue(selectedRow, ""), ResolveLookupValue(212100)))
                End If
                If _horizon = 1 Then
                    AddGridItem(GetResultGrid(Me), ResolveLookupValue(212118))
                End If

                ' Counts all marks in the previous period. Exactly one mark there moves the main
                ' loop one period earlier; otherwise the period stays and another row is drawn for
                ' it. An exception during the count is ignored, and occupied keeps whatever it
                ' held. When period is 0, the count is skipped.
                Try
                    If period > 0 Then
                        occupied = 0
                        For _elapsedTicks = 1 To rowCount
                            occupied = CLng(occupied + ValueGrid(_elapsedTicks, period - 1))
                        Next
                    End If
                Catch ex As Exception
                End Try

                If occupied = 1 Then
                    period = period - 1
                    If _horizon = 1 Then
                        AddGridItem(GetResultGrid(Me), ConcatStrings(ResolveLookupValue(212146), FormatValue(period, ResolveLookupValue(2254))))
                    End If
                Else
                    If _horizon = 1 Then
                        AddGridItem(GetResultGrid(Me), ConcatThreeStrings(ResolveLookupValue(212186), FormatValue(period, ResolveLookupValue(2254)), ResolveLookupValue(212212)))
                    End If
                End If
            Loop

            If _horizon = 1 Then
                AddGridItem(GetResultGrid(Me), ResolveLookupValue(212270))
            End If

            ' A positive _totalCost here means some amount could not be placed before period 0 was
            ' reached, so the user is told and the leftover is written to the grid.
            If _totalCost > 0 Then
                ShowMessageBox(ResolveLookupValue(212298), MsgBoxStyle.Information, GetFormText(Me))
                AddGridItem(GetResultGrid(Me), ConcatStrings(ResolveLookupValue(212404), FormatValue(_totalCost, ResolveLookupValue(33018))))
                AddGridItem(GetResultGrid(Me), ResolveLookupValue(212420))
            End If

            ' BerechneKosten runs only after all assignments are final. TotalCost, written below,
            ' is read after this call.
            BerechneKosten()

            ' Writes the final CostGrid table. Its per-row lines are the last _rowCount grid rows,
            ' which are then shaded light green; selectedRow is reused here only as the loop
            ' counter.
            AddGridItem(GetResultGrid(Me), ResolveLookupValue(211924))
            rowText = ResolveLookupValue(212496)
            For idx = 1 To _columnCount
                rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), FormatValue(idx, ""))
            Next
            AddGridItem(GetResultGrid(Me), rowText)
            With CType(GetResultGrid(Me), C1FlexGrid)
                styleRange = .GetCellRange(.Rows.Count - 1, 1, .Rows.Count - 1, .Cols.Count - 1)
                SetCellBackColor(styleRange.StyleNew, GetLightYellowColor())
            End With
            For selectedRow = 1 To rowCount
                rowText = FormatValue(selectedRow, "")
                For idx = 1 To _columnCount
                    rowText = ConcatThreeStrings(rowText, ResolveLookupValue(5522), BoxSingle(CostGrid(selectedRow, idx)))
                Next
                AddGridItem(GetResultGrid(Me), rowText)
            Next
            With CType(GetResultGrid(Me), C1FlexGrid)
                styleRange = .GetCellRange(.Rows.Count - _rowCount, 1, .Rows.Count - 1, .Cols.Count - 1)
                SetCellBackColor(styleRange.StyleNew, GetLightGreenColor())
            End With

            ' Scrolls so the last grid row is at the top, then appends the TotalCost line and
            ' shows the same figure in the status label.
            SetGridTopRow(GetResultGrid(Me), GetGridRowCount(GetGridRows(GetResultGrid(Me))) - 1)
            rowText = ConcatStrings(ResolveLookupValue(5572), FormatValue(TotalCost, ResolveLookupValue(2440)))
            AddGridItem(GetResultGrid(Me), rowText)
            _hasData = False
            SetToolStripItemText(GetStatusLabel(Me), ConcatStrings(ResolveLookupValue(212506), FormatValue(TotalCost, ResolveLookupValue(2440))))
            ' Header row 0 gets the accent background and blue text, and FillGrid runs before
            ' EndUpdate closes the update batch opened at the start.
            With CType(GetResultGrid(Me), C1FlexGrid)
                styleRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                SetCellBackColor(styleRange.StyleNew, Helpers.FlexGridHelpers.AccentColor)
                SetCellForeColor(styleRange.StyleNew, GetBlueColor())
            End With
            FillGrid(Nothing, Nothing)
            CType(GetResultGrid(Me), C1FlexGrid).EndUpdate()
        End Sub

    End Class
End Namespace
