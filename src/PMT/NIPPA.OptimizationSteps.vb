' Runs one click of a step-by-step improvement over a row-by-column table of quantities, shown in
' two C1FlexGrid controls on this form. The button's caption tells the handler which of two modes
' to run. The reset mode clears the working matrices and grids and checks the per-row charges.
' Each later click rebuilds the table if needed and applies the candidate move chosen on the
' previous click. It then recomputes the running surplus and total charge, scores every remaining
' move as a ratio, and stores the lowest-scoring cell for the next click. Form fields carry the
' matrices, the chosen cell and the loaded flag between clicks, so the clicks must come in order.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class NIPPA
        Inherits Form

        ''' <summary>
        ''' The button caption acts as the mode switch. Captions ending in suffix 1 or 2 reset and
        ''' validate; any other caption runs an improvement step. The reset path sets the caption to
        ''' suffix 3 and the finished path sets it back to suffix 1, so the clicks cycle through the
        ''' two modes.
        ''' </summary>
        Private Sub RunOptimizationStep(sender As Object, e As EventArgs) Handles Button1.Click
            Dim r As Integer
            Dim g As Integer
            Dim i As Integer
            Dim j As Integer
            Dim lowest As Single
            Dim status As Integer
            Dim rng As CellRange
            Dim grid As C1FlexGrid

            ' Every click starts by shrinking the second grid to its header row, hiding it, and
            ' restyling row 0 of the system and result grids.
            SetRowCount(GetGridRows(GetSecondGrid(Me)), 1)
            SetControlVisible(GetSecondGrid(Me), False)
            bild3()
            grid = CType(GetSystemGrid(Me), C1FlexGrid)
            ' The range covers row 0 from the first column to the last, so only the header row
            ' gets the blue text on the accent background.
            rng = GetGridCellRange(grid, 0, 0, 0, GetColumnCount(GetGridColumns(grid)) - 1)
            SetCellForeColor(rng.StyleNew, BlueColor())
            SetCellBackColor(rng.StyleNew, Helpers.FlexGridHelpers.AccentColor)
            grid = CType(GetResultGrid(Me), C1FlexGrid)
            rng = GetGridCellRange(grid, 0, 0, 0, GetColumnCount(GetGridColumns(grid)) - 1)
            SetCellForeColor(rng.StyleNew, BlueColor())
            SetCellBackColor(rng.StyleNew, Helpers.FlexGridHelpers.AccentColor)

            ' The comparison passes False as its third argument; the same flag is used for every
            ' object comparison in this handler.
            If CompareStrings(GetButtonText(GetFirstButton(Me)), ConcatStrings(GetResourceByIndex(5418), Localization.SharedState.ButtonSuffix1), False) = 0 Or CompareStrings(GetButtonText(GetFirstButton(Me)), ConcatStrings(GetResourceByIndex(5418), Localization.SharedState.ButtonSuffix2), False) = 0 Then
                _fileLoaded = False
                ' Zeroing runs over rows 1 to _gridColumnIndex and a fixed 20 columns. The next
                ' calculation click adds into _baseGrid, so it needs these zeros to start from.
                For r = 1 To _gridColumnIndex
                    For g = 1 To 20
                        SetMatrixValue(_baseGrid, r, g, 0)
                        SetMatrixValue(_matrixG, r, g, 0)
                    Next
                Next
                ' After both grids are cleared, their columns are centred and the header styling
                ' is applied again.
                ClearGrid(GetResultGrid(Me), ClearFlags.All)
                ClearGrid(GetSystemGrid(Me), ClearFlags.All)
                grid = CType(GetSystemGrid(Me), C1FlexGrid)
                For r = 0 To GetColumnCount(GetGridColumns(grid)) - 1
                    SetTextAlign(GetColumnAt(GetGridColumns(grid), r), TextAlignEnum.CenterCenter)
                    SetTextAlignFixed(GetColumnAt(GetGridColumns(grid), r), TextAlignEnum.CenterCenter)
                Next
                grid = CType(GetResultGrid(Me), C1FlexGrid)
                For r = 0 To GetColumnCount(GetGridColumns(grid)) - 1
                    SetTextAlign(GetColumnAt(GetGridColumns(grid), r), TextAlignEnum.CenterCenter)
                    SetTextAlignFixed(GetColumnAt(GetGridColumns(grid), r), TextAlignEnum.CenterCenter)
                Next
                grid = CType(GetSystemGrid(Me), C1FlexGrid)
                rng = GetGridCellRange(grid, 0, 0, 0, GetColumnCount(GetGridColumns(grid)) - 1)
                SetCellForeColor(rng.StyleNew, BlueColor())
                SetCellBackColor(rng.StyleNew, Helpers.FlexGridHelpers.AccentColor)
                grid = CType(GetResultGrid(Me), C1FlexGrid)
                rng = GetGridCellRange(grid, 0, 0, 0, GetColumnCount(GetGridColumns(grid)) - 1)
                SetCellForeColor(rng.StyleNew, BlueColor())
                SetCellBackColor(rng.StyleNew, Helpers.FlexGridHelpers.AccentColor)
                ' The list grid keeps only its header row and is shown again; each later step
                ' appends one line to it.
                SetRowCount(GetGridRows(GetListGrid(Me)), 1)
                SetControlVisible(GetListGrid(Me), True)
                SetAllowEditing(GetResultGrid(Me), True)
                PopulateGrid(0)
                ' status becomes -1 if any of rows 1.._currentValue has a per-unit charge
                ' (_columnOffsets) or a fixed charge (_labelXValues) of zero or below. The ratio
                ' computed later divides by a sum that starts at _labelXValues(r), so a positive
                ' value there keeps that division away from zero.
                status = 0
                For r = 1 To _currentValue
                    If _columnOffsets(r) <= 0 Then
                        status = -1
                    End If
                    If _labelXValues(r) <= 0 Then
                        status = -1
                    End If
                Next
                ' After a validation failure the caption stays as it was, so the next click runs
                ' the reset path again.
                If status = -1 Then
                    ShowMessageBox(GetResourceByIndex(207330), MsgBoxStyle.Critical, GetFormText(Me))
                Else
                    SetButtonText(GetFirstButton(Me), ConcatStrings(GetResourceByIndex(5418), Localization.SharedState.ButtonSuffix3))
                End If
            Else
                ' The table is built only once per cycle. _fileLoaded stays True until the reset
                ' path clears it.
                If Not _fileLoaded Then
                    SetAllowEditing(GetResultGrid(Me), False)
                    PopulateGrid(1)
                    grid = CType(GetSystemGrid(Me), C1FlexGrid)
                    rng = GetGridCellRange(grid, 0, 0, 0, GetColumnCount(GetGridColumns(grid)) - 1)
                    SetCellForeColor(rng.StyleNew, BlueColor())
                    SetCellBackColor(rng.StyleNew, Helpers.FlexGridHelpers.AccentColor)
                    grid = CType(GetResultGrid(Me), C1FlexGrid)
                    rng = GetGridCellRange(grid, 0, 0, 0, GetColumnCount(GetGridColumns(grid)) - 1)
                    SetCellForeColor(rng.StyleNew, BlueColor())
                    SetCellBackColor(rng.StyleNew, Helpers.FlexGridHelpers.AccentColor)

                    ' This adds the matrix product _valueMatrix × _cellValues into _baseGrid over
                    ' rows 1.._currentValue and columns 1.._columnLimit. The sum is added to
                    ' whatever is already there, which is why the reset path zeroes it first.
                    For r = 1 To _currentValue
                        For g = 1 To _currentValue
                            For i = 1 To _columnLimit
                                SetMatrixValue(_baseGrid, r, i, GetMatrixValue(_baseGrid, r, i) + GetMatrixValue(_valueMatrix, r, g) * GetMatrixValue(_cellValues, g, i))
                            Next
                        Next
                    Next
                    ' Cells that start at zero get 999 in _matrixG. Checks against 99 and 999
                    ' below treat such cells as not eligible to be chosen.
                    For r = 1 To _currentValue
                        For i = 1 To _columnLimit
                            If GetMatrixValue(_baseGrid, r, i) = 0 Then
                                SetMatrixValue(_matrixG, r, i, 999)
                            End If
                        Next
                    Next
                    ' _inputMatrix becomes the running sum of each row along the columns, read
                    ' from column i-1, so column 0 must hold zero. _matrixD keeps this first
                    ' running sum as the reference. _matrixF, the surplus over that reference, is
                    ' therefore zero on this pass.
                    For r = 1 To _currentValue
                        For i = 1 To _columnLimit
                            SetMatrixValue(_inputMatrix, r, i, GetMatrixValue(_inputMatrix, r, i - 1) + GetMatrixValue(_baseGrid, r, i))
                            SetMatrixValue(_matrixD, r, i, GetMatrixValue(_inputMatrix, r, i))
                            SetMatrixValue(_matrixF, r, i, GetMatrixValue(_inputMatrix, r, i) - GetMatrixValue(_matrixD, r, i))
                        Next
                    Next
                    ' The total charge adds _labelXValues(r) for each positive cell and
                    ' _columnOffsets(r) times the surplus in each cell. Because _matrixF is zero
                    ' here, only the fixed charges count at first.
                    _cellWidth = 0
                    For r = 1 To _currentValue
                        For i = 1 To _columnLimit
                            If GetMatrixValue(_baseGrid, r, i) > 0 Then
                                _cellWidth += _labelXValues(r)
                            End If
                            _cellWidth += _columnOffsets(r) * GetMatrixValue(_matrixF, r, i)
                        Next
                    Next
                    ' The system grid gets one extra row and column for headers, so matrix index
                    ' (r, i) maps straight to grid cell (r, i).
                    SetColumnCount2(GetGridColumns(GetSystemGrid(Me)), _columnLimit + 1)
                    SetRowCount(GetGridRows(GetSystemGrid(Me)), _currentValue + 1)
                    For r = 1 To _currentValue
                        For i = 1 To _columnLimit
                            SetGridCell(GetSystemGrid(Me), r, i, GetMatrixValue(_baseGrid, r, i))
                        Next
                    Next
                    ' Clearing the chosen cell to 0 makes the apply block below skip itself on the
                    ' first calculation click.
                    _cachedSourceObject = 0
                    _cachedTargetObject = 0
                    SetGridCell(GetSystemGrid(Me), 0, 0, GetResourceByIndex(207384))
                    _fileLoaded = True
                End If

                ' _cachedSourceObject and _cachedTargetObject hold the row and column picked by
                ' the previous click. A non-zero row means that move is applied now.
                If Not CompareObjectsEqual(_cachedSourceObject, 0, False) Then
                    ' _cellHeight is the quantity in the chosen cell, the amount that gets moved
                    ' to an earlier column.
                    _cellHeight = GetMatrixValue(_baseGrid, ToIntegerValue(_cachedSourceObject), ToIntegerValue(_cachedTargetObject))
                    For j = 1 To _currentValue
                        ' This handles every row j that draws on the chosen row, meaning its
                        ' _valueMatrix(j, source) entry is above 0.00001. That can include the
                        ' chosen row itself.
                        If GetMatrixValue(_valueMatrix, j, ToIntegerValue(_cachedSourceObject)) > 0.00001 Then
                            ' Row j is moved only if its surplus just before the target column
                            ' cannot cover its share, _valueMatrix(j, source) × _cellHeight.
                            If GetMatrixValue(_matrixF, j, ToIntegerValue(SubtractObjects(_cachedTargetObject, 1))) < GetMatrixValue(_valueMatrix, j, ToIntegerValue(_cachedSourceObject)) * _cellHeight Then
                                ' The shift distance is the larger of the two gaps back to the
                                ' last positive column, for row j and for the chosen row. This
                                ' keeps row j's share from landing after the chosen row's new
                                ' column.
                                If GetIntMatrixValue(_countGridB, j, ToIntegerValue(_cachedTargetObject)) >= GetIntMatrixValue(_countGridB, ToIntegerValue(_cachedSourceObject), ToIntegerValue(_cachedTargetObject)) Then
                                    _totalCount = GetIntMatrixValue(_countGridB, j, ToIntegerValue(_cachedTargetObject))
                                Else
                                    _totalCount = GetIntMatrixValue(_countGridB, ToIntegerValue(_cachedSourceObject), ToIntegerValue(_cachedTargetObject))
                                End If
                                ' The share moves from column target to column target -
                                ' _totalCount. For example, with target 5, gap 2 and share 30, 30
                                ' is added to column 3 and taken from column 5.
                                SetMatrixValue(_baseGrid, j, ToIntegerValue(SubtractObjects(_cachedTargetObject, _totalCount)), GetMatrixValue(_baseGrid, j, ToIntegerValue(SubtractObjects(_cachedTargetObject, _totalCount))) + GetMatrixValue(_valueMatrix, j, ToIntegerValue(_cachedSourceObject)) * _cellHeight)
                                SetMatrixValue(_baseGrid, j, ToIntegerValue(_cachedTargetObject), GetMatrixValue(_baseGrid, j, ToIntegerValue(_cachedTargetObject)) - GetMatrixValue(_valueMatrix, j, ToIntegerValue(_cachedSourceObject)) * _cellHeight)
                                If GetMatrixValue(_baseGrid, j, ToIntegerValue(_cachedTargetObject)) = 0 Then
                                    SetMatrixValue(_matrixG, j, ToIntegerValue(_cachedTargetObject), 999)
                                End If
                            End If
                        End If
                    Next
                    ' The applied cell is marked 999 so the search below cannot pick it again.
                    SetMatrixValue(_matrixG, ToIntegerValue(_cachedSourceObject), ToIntegerValue(_cachedTargetObject), 999)
                    ' For each row this records, per column, the index of the last positive column
                    ' up to that point. Column 1 gets 1 or 0.
                    For r = 1 To _currentValue
                        If GetMatrixValue(_baseGrid, r, 1) > 0 Then
                            SetIntMatrixValue(_connectionMatrix, r, 1, 1)
                        Else
                            SetIntMatrixValue(_connectionMatrix, r, 1, 0)
                        End If
                        For i = 2 To _columnLimit
                            If GetMatrixValue(_baseGrid, r, i) > 0 Then
                                SetIntMatrixValue(_connectionMatrix, r, i, i)
                            Else
                                SetIntMatrixValue(_connectionMatrix, r, i, GetIntMatrixValue(_connectionMatrix, r, i - 1))
                            End If
                        Next
                    Next
                End If

                ' One pass writes the updated table to the system grid, gives the applied cell the
                ' named style, and rebuilds the running sums. _matrixF is measured against the
                ' first running sum in _matrixD, so a move to an earlier column shows up as a
                ' positive surplus.
                For r = 1 To _currentValue
                    For i = 1 To _columnLimit
                        If ToBooleanValue(AndObjects(CompareObjectEquality(r, _cachedSourceObject, False), CompareObjectEquality(i, _cachedTargetObject, False))) Then
                            rng = GetGridCellRange(GetSystemGrid(Me), r, i, r, i)
                            rng.Style = CType(GetCellStyleByName(GetGridStyles(GetSystemGrid(Me)), GetResourceByIndex(44614)), CellStyle)
                        End If
                        SetGridCell(GetSystemGrid(Me), r, i, GetMatrixValue(_baseGrid, r, i))
                        SetMatrixValue(_inputMatrix, r, i, GetMatrixValue(_inputMatrix, r, i - 1) + GetMatrixValue(_baseGrid, r, i))
                        SetMatrixValue(_matrixF, r, i, GetMatrixValue(_inputMatrix, r, i) - GetMatrixValue(_matrixD, r, i))
                    Next
                Next
                SetGridRow(GetSystemGrid(Me), ToIntegerValue(_cachedSourceObject))
                SetGridColumn(GetSystemGrid(Me), ToIntegerValue(_cachedTargetObject))
                ' The total charge is recomputed the same way as before; this time the surplus
                ' term can be non-zero. The result goes to the list grid and the status label.
                _cellWidth = 0
                For r = 1 To _currentValue
                    For i = 1 To _columnLimit
                        If GetMatrixValue(_baseGrid, r, i) > 0 Then
                            _cellWidth += _labelXValues(r)
                        End If
                        _cellWidth += _columnOffsets(r) * GetMatrixValue(_matrixF, r, i)
                    Next
                Next
                AddGridItem(GetListGrid(Me), ConcatThreeStrings(Localization.SharedState.Caption2, GetResourceByIndex(2432), FormatValue(_cellWidth, GetResourceByIndex(5492))))
                SetToolItemText(GetStatusLabel(Me), ConcatThreeStrings(Localization.SharedState.Caption2, GetResourceByIndex(2432), FormatValue(_cellWidth, GetResourceByIndex(5492))))
                ' _countsA(r) becomes the first column of row r that is not zero, or _columnLimit
                ' + 1 if the whole row is zero. For example, values 0, 0, 7 give 1, then 2, then
                ' 3, and the loop stops at column 3.
                For r = 1 To _currentValue
                    _countsA(r) = 1
                    For i = 1 To _columnLimit
                        If GetMatrixValue(_baseGrid, r, i) <> 0 Then
                            Exit For
                        End If
                        _countsA(r) = i + 1
                    Next
                Next
                ' This rebuilds the last-positive-column table, this time starting column 1 at
                ' _countsA(r).
                For r = 1 To _currentValue
                    SetIntMatrixValue(_connectionMatrix, r, 1, _countsA(r))
                    For i = 2 To _columnLimit
                        If GetMatrixValue(_baseGrid, r, i) > 0 Then
                            SetIntMatrixValue(_connectionMatrix, r, i, i)
                        Else
                            SetIntMatrixValue(_connectionMatrix, r, i, GetIntMatrixValue(_connectionMatrix, r, i - 1))
                        End If
                    Next
                Next
                ' _countGridB(r, i) is the gap from column i back to the last positive column
                ' before it. For example, with positives at columns 1 and 4, the value for column
                ' 4 is 4 - 1 = 3.
                For r = 1 To _currentValue
                    For i = 2 To _columnLimit
                        SetIntMatrixValue(_countGridB, r, i, i - GetIntMatrixValue(_connectionMatrix, r, i - 1))
                    Next
                Next

                ' Each cell still eligible (_matrixG below 99) gets a ratio. The top of the ratio
                ' is the extra per-unit charge for carrying its quantity back over the gap. The
                ' bottom is the fixed charges that moving it would remove.
                _minValue = 0
                _maxValue = 0
                For r = 1 To _currentValue
                    For i = 2 To _columnLimit
                        If GetMatrixValue(_matrixG, r, i) < 99 Then
                            _totalCount = GetIntMatrixValue(_countGridB, r, i)
                            ' Worked example: a per-unit charge of 2, a quantity of 10 and a gap
                            ' of 3 give a starting numerator of 60.
                            _minValue = _columnOffsets(r) * GetMatrixValue(_baseGrid, r, i) * _totalCount
                            ' The move is scored only when the column it would merge into is
                            ' positive. Otherwise the cell is marked 999 and the rest of the row
                            ' is skipped.
                            If GetMatrixValue(_baseGrid, r, i - GetIntMatrixValue(_countGridB, r, i)) > 0 Then
                                _maxValue = _labelXValues(r)
                                For j = 1 To _currentValue
                                    If j <> r Then
                                        ' Each other row that draws on row r adds to the ratio
                                        ' only when its surplus before column i falls short of its
                                        ' share.
                                        If GetMatrixValue(_valueMatrix, j, r) > 0.00001 Then
                                            If GetIntMatrixValue(_countGridB, j, i) >= GetIntMatrixValue(_countGridB, r, i) Then
                                                _totalCount = GetIntMatrixValue(_countGridB, j, i)
                                            Else
                                                _totalCount = GetIntMatrixValue(_countGridB, r, i)
                                            End If
                                            ' Within that check, the row adds its own carrying
                                            ' charge if it is positive in column i. It adds its
                                            ' fixed charge if its share would empty column i.
                                            If GetMatrixValue(_matrixF, j, i - 1) < GetMatrixValue(_baseGrid, r, i) * GetMatrixValue(_valueMatrix, j, r) Then
                                                If GetMatrixValue(_baseGrid, j, i) > 0 Then
                                                    _minValue += _columnOffsets(j) * GetMatrixValue(_baseGrid, r, i) * GetMatrixValue(_valueMatrix, j, r) * _totalCount
                                                End If
                                                If GetMatrixValue(_baseGrid, j, i) <= GetMatrixValue(_baseGrid, r, i) * GetMatrixValue(_valueMatrix, j, r) Then
                                                    _maxValue += _labelXValues(j)
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                                ' Example: a numerator of 60 over fixed charges of 100 gives 0.6.
                                ' A ratio below 1 means the move removes more fixed charge than it
                                ' adds in carrying charge.
                                SetMatrixValue(_matrixG, r, i, _minValue / _maxValue)
                            Else
                                SetMatrixValue(_matrixG, r, i, 999)
                                ' Exit For leaves only the column loop. Later columns of this row
                                ' keep the _matrixG values they already had.
                                Exit For
                            End If
                        End If
                    Next
                Next

                ' The search starts at 999 and scans from the column after each row's first
                ' non-zero column. It uses strict <, so on a tie the first cell found wins. The
                ' winner is stored as the move to apply on the next click.
                lowest = 999
                For r = 1 To _currentValue
                    For i = _countsA(r) + 1 To _columnLimit
                        If GetMatrixValue(_matrixG, r, i) < lowest Then
                            lowest = GetMatrixValue(_matrixG, r, i)
                            _cachedSourceObject = r
                            _cachedTargetObject = i
                        End If
                    Next
                Next

                ' A lowest ratio of 1 or more means no move scored below 1; this includes the case
                ' where every cell is still 999. The search then left the cached cell unchanged,
                ' so the highlight below marks the move just applied.
                If lowest >= 1 Then
                    ShowMessageBox(GetResourceByIndex(207400), MsgBoxStyle.Information, GetResourceByIndex(207442))
                    SetColumnCount2(GetGridColumns(GetResultGrid(Me)), _columnLimit + 1)
                    SetRowCount(GetGridRows(GetResultGrid(Me)), _currentValue + 1)
                    For r = 1 To _currentValue
                        For i = 1 To _columnLimit
                            If ToBooleanValue(AndObjects(CompareObjectEquality(r, _cachedSourceObject, False), CompareObjectEquality(i, _cachedTargetObject, False))) Then
                                rng = GetGridCellRange(GetResultGrid(Me), r, i, r, i)
                                SetCellBackColor(rng.StyleNew, Helpers.FlexGridHelpers.AccentColor)
                            End If
                            ' Excluded cells and each row's first non-zero column show the
                            ' placeholder resource text in light grey on white. Every other cell
                            ' shows its ratio.
                            If GetMatrixValue(_matrixG, r, i) = 999 Or i = _countsA(r) Then
                                SetGridCell(GetResultGrid(Me), r, i, GetResourceByIndex(207476))
                                rng = GetGridCellRange(GetResultGrid(Me), r, i, r, i)
                                SetCellForeColor(rng.StyleNew, GetLightGrayColor())
                                SetCellBackColor(rng.StyleNew, GetWhiteColor())
                            Else
                                SetGridCell(GetResultGrid(Me), r, i, FormatValue(GetMatrixValue(_matrixG, r, i), GetResourceByIndex(31726)))
                            End If
                        Next
                    Next
                    ' Setting the caption back to suffix 1 makes the next click run the reset
                    ' path.
                    SetButtonText(GetFirstButton(Me), ConcatStrings(GetResourceByIndex(5418), Localization.SharedState.ButtonSuffix1))
                    _fileLoaded = True
                Else
                    ' The list line shows the winning ratio, the trimmed label for the chosen row,
                    ' and the target column number.
                    AddGridItem(GetListGrid(Me), ConcatStrings(New String() {CStr(GetResourceByIndex(207486)), CStr(FormatValue(lowest, GetResourceByIndex(31726))), CStr(GetResourceByIndex(207508)), CStr(TrimText(CType(Geometry.UiDefaults.LabelTexts, Object())(ToIntegerValue(_cachedSourceObject)))), CStr(GetResourceByIndex(207520)), CStr(FormatValue(GetObjectCopy(_cachedTargetObject), GetResourceByIndex(2254)))}))
                    SetColumnCount2(GetGridColumns(GetResultGrid(Me)), _columnLimit + 1)
                    SetRowCount(GetGridRows(GetResultGrid(Me)), _currentValue + 1)
                    For r = 1 To _currentValue
                        For i = 1 To _columnLimit
                            If ToBooleanValue(AndObjects(CompareObjectEquality(r, _cachedSourceObject, False), CompareObjectEquality(i, _cachedTargetObject, False))) Then
                                rng = GetGridCellRange(GetResultGrid(Me), r, i, r, i)
                                SetCellBackColor(rng.StyleNew, YellowColor())
                            End If
                            If GetMatrixValue(_matrixG, r, i) = 999 Or i = _countsA(r) Then
                                SetGridCell(GetResultGrid(Me), r, i, GetResourceByIndex(207476))
                                rng = GetGridCellRange(GetResultGrid(Me), r, i, r, i)
                                SetCellForeColor(rng.StyleNew, GetLightGrayColor())
                                SetCellBackColor(rng.StyleNew, GetWhiteColor())
                            Else
                                SetGridCell(GetResultGrid(Me), r, i, FormatValue(GetMatrixValue(_matrixG, r, i), GetResourceByIndex(31726)))
                            End If
                        Next
                    Next
                    ' Only this branch moves both grids' cursors to the chosen cell and applies
                    ' the second named style in the system grid.
                    If lowest < 1 Then
                        SetGridRow(GetResultGrid(Me), ToIntegerValue(_cachedSourceObject))
                        SetGridColumn(GetResultGrid(Me), ToIntegerValue(_cachedTargetObject))
                        SetGridRow(GetSystemGrid(Me), ToIntegerValue(_cachedSourceObject))
                        SetGridColumn(GetSystemGrid(Me), ToIntegerValue(_cachedTargetObject))
                        rng = GetGridCellRange(GetSystemGrid(Me), ToIntegerValue(_cachedSourceObject), ToIntegerValue(_cachedTargetObject), ToIntegerValue(_cachedSourceObject), ToIntegerValue(_cachedTargetObject))
                        rng.Style = CType(GetCellStyleByName(GetGridStyles(GetSystemGrid(Me)), GetResourceByIndex(42252)), CellStyle)
                    End If
                    ' The list grid scrolls to its last line so the newest step stays in view.
                    SetGridTopRow(GetListGrid(Me), GetRowCount(GetGridRows(GetListGrid(Me))) - 1)
                End If
            End If
        End Sub

    End Class
End Namespace
