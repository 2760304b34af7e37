' Runs a column-by-column heuristic that pulls each item's quantities from later columns of
' _costMatrix into an earlier column, keeping the column totals in Inventory and the per-column
' limits in WeightsK in step with every move. East first copies the starting data and derives
' WeightsK. Then, for each column but the last, it runs a pull gated by BerechneKrit in IndexesA
' order. If WeightsK for that column is still positive afterwards, it runs further pulls in
' IndexesB and IndexesC order. Each step is written as a row into the results grid, and all of
' that output sits between BeginGridUpdate and EndGridUpdate.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class ABCLOT
    Inherits Form

    ''' <summary>
    ''' Kriterium is only forwarded to BerechneKrit. MatrixC, WeightsH and WeightsI are read but not
    ''' written here, while Inventory, WeightsK and _costMatrix are rebuilt from them at the start
    ''' and then changed in place.
    ''' </summary>
    Public Sub East(Kriterium As Integer)

        Dim col, innerCol, item, listPos As Integer
        ' Indices 0 to 50 exist, so columns 1 through _columnCount must fit in that range. The
        ' array is local, so the remaining per-column capacity is lost when the method returns.
        Dim capacity(50) As Single
        Dim currentCol, otherCol As Integer
        Dim surplus, threshold, ratio, minWeight, amount As Single
        Dim distance As Integer
        Dim shift As Single
        Dim accepted As Boolean
        Dim pos As Integer
        Dim covered, usedCapacity, uncovered, current, reduction As Single
        Dim gridRange As CellRange
        Dim minWeightRange As Single

        ' Resets the working state from the inputs, so each run starts from the same Inventory,
        ' capacity and matrix and not from the result of a previous run.
        For col = 1 To _columnCount
            Inventory(col) = WeightsH(col)
            capacity(col) = WeightsI(col)
            For item = 1 To _productCount
                SetMatrixValue(_costMatrix, item, col, GetMatrixValue(MatrixC, item, col))
            Next
        Next

        ' Filled from the last column backwards: each entry is the next entry minus the next
        ' column's Inventory, and it is set to 0 when it comes out below 0.00001. For example,
        ' with three columns, WeightsK(3)=0 and Inventory(3)=5 give 0-5=-5 for WeightsK(2), which
        ' is then set to 0.
        WeightsK(_columnCount) = 0
        For col = _columnCount - 1 To 1 Step -1
            WeightsK(col) = WeightsK(col + 1) - Inventory(col + 1)
            If WeightsK(col) < 0.00001 Then
                WeightsK(col) = 0
            End If
        Next

        ' Every GoTo below lands inside the outer loop, so execution always reaches the matching
        ' EndGridUpdate after the last column.
        BeginGridUpdate(GetResultsField(Me))
        currentCol = 1
        ' Stops before the last column because the pulls only draw from columns to the right of
        ' currentCol.
        Do While currentCol < _columnCount
            ReportText = LoadResourceString(5590)
            ReportText = ConcatStrings(ReportText, FormatValue(currentCol, ""))
            AddGridItem(GetResultsField(Me), ReportText)
            ' The range spans every column of the row just added, so the whole header row is
            ' colored, while the next range colors only its first cell.
            gridRange = GetGridCellRange(GetResultsField(Me), GetRowCount(GetGridRows(GetResultsField(Me))) - 1, 0, GetRowCount(GetGridRows(GetResultsField(Me))) - 1, GetColumnCount(GetGridColumns(GetResultsField(Me))) - 1)
            SetCellBackColor(gridRange.StyleNew, GetDeepSkyBlueColor())
            gridRange = GetGridCellRange(GetResultsField(Me), GetRowCount(GetGridRows(GetResultsField(Me))) - 1, 0, GetRowCount(GetGridRows(GetResultsField(Me))) - 1, 0)
            SetCellForeColor(gridRange.StyleNew, GetWhiteColor())
            ' Budget for the parts of pulled amounts not covered by WeightsK. It is checked at
            ' each accepted pull and reduced by each one, and is reset only when the next column
            ' starts.
            surplus = Inventory(currentCol) - WeightsK(currentCol)

            ReportText = LoadResourceString(5618)
            For col = 1 To _columnCount
                ReportText = JoinThreeStrings(ReportText, LoadResourceString(5522), FormatValue(Inventory(col), ""))
            Next
            AddGridItem(GetResultsField(Me), ReportText)

            ReportText = LoadResourceString(5528)
            For col = 1 To _columnCount
                ReportText = JoinThreeStrings(ReportText, LoadResourceString(5522), FormatValue(WeightsK(col), ""))
            Next
            AddGridItem(GetResultsField(Me), ReportText)

            ' IndexesA sets the order in which items are tried. listPos is what the trace shows,
            ' but item is the matrix row that is read and changed.
            For listPos = 1 To _productCount
                item = IndexesA(listPos)
                ReportText = LoadResourceString(5646)
                ReportText = ConcatStrings(ReportText, FormatValue(listPos, ""))
                AddGridItem(GetResultsField(Me), ReportText)
                gridRange = GetGridCellRange(GetResultsField(Me), GetRowCount(GetGridRows(GetResultsField(Me))) - 1, 0, GetRowCount(GetGridRows(GetResultsField(Me))) - 1, 0)
                SetCellBackColor(gridRange.StyleNew, Helpers.FlexGridHelpers.AccentColor)
                current = GetMatrixValue(_costMatrix, item, currentCol)
                ' Items with nothing in currentCol still get a header row but are not pulled into
                ' this column.
                If current <= 0.00001 Then Continue For

                threshold = Thresholds(item)
                ratio = Ratios(item)
                ' Starts the running minimum that the loop below extends with WeightsK(col-1) at
                ' each step, so it always equals the smallest WeightsK from currentCol to col-1.
                minWeight = WeightsK(currentCol)
                ReportText = LoadResourceString(5812)
                For pos = 1 To currentCol
                    ReportText = ConcatStrings(ReportText, LoadResourceString(5522))
                Next
                ReportText = ConcatStrings(ReportText, FormatValue(GetMatrixValue(_costMatrix, item, currentCol), ""))
                AddGridItem(GetResultsField(Me), ReportText)
                ' Padding with string 5522 once per column places the value at position
                ' currentCol, the same column this cell range colors.
                gridRange = GetGridCellRange(GetResultsField(Me), GetRowCount(GetGridRows(GetResultsField(Me))) - 1, currentCol, GetRowCount(GetGridRows(GetResultsField(Me))) - 1, currentCol)
                SetCellBackColor(gridRange.StyleNew, GetChartreuseColor())

                For col = currentCol + 1 To _columnCount
                    If WeightsK(col - 1) < minWeight Then
                        minWeight = WeightsK(col - 1)
                    End If
                    ReportText = JoinFourStrings(LoadResourceString(5666), FormatValue(currentCol, ""), LoadResourceString(5690), FormatValue(Inventory(currentCol), ""))
                    For pos = 1 To col
                        ReportText = ConcatStrings(ReportText, LoadResourceString(5522))
                    Next
                    ReportText = ConcatStrings(ReportText, FormatValue(GetMatrixValue(_costMatrix, item, col), ""))
                    AddGridItem(GetResultsField(Me), ReportText)
                    amount = GetMatrixValue(_costMatrix, item, col)

                    ' An amount larger than what remains in currentCol ends the scan of later
                    ' columns for this item, so a move never takes Inventory(currentCol) below
                    ' zero.
                    If amount > Inventory(currentCol) Then
                        ReportText = ""
                        ReportText = JoinStringArray(New String() {LoadResourceString(5698), FormatValue(item, ""), LoadResourceString(5734), FormatValue(col, ""), LoadResourceString(5740)})
                        For pos = 1 To currentCol
                            ReportText = ConcatStrings(ReportText, LoadResourceString(5522))
                        Next
                        ReportText = JoinStringArray(New String() {ReportText, LoadResourceString(5746), FormatValue(item, ""), LoadResourceString(5734), FormatValue(col, ""), LoadResourceString(5690), FormatValue(GetMatrixValue(_costMatrix, item, col), ""), LoadResourceString(5788)})
                        AddGridItem(GetResultsField(Me), ReportText)
                        gridRange = GetGridCellRange(GetResultsField(Me), GetRowCount(GetGridRows(GetResultsField(Me))) - 1, currentCol, GetRowCount(GetGridRows(GetResultsField(Me))) - 1, currentCol)
                        SetCellBackColor(gridRange.StyleNew, GetOrangeRedColor())
                    End If
                    If amount > Inventory(currentCol) Then Exit For

                    covered = Amin1(minWeight, amount)
                    minWeightRange = 999999
                    ' Covers the same columns as minWeight, so both hold the smallest WeightsK
                    ' between currentCol and col-1.
                    For pos = currentCol To col - 1
                        If WeightsK(pos) < minWeightRange Then
                            minWeightRange = WeightsK(pos)
                        End If
                    Next

                    ' Stops when moving amount would leave less in currentCol than the drop from
                    ' WeightsK(currentCol) to that minimum. Example: Inventory 10, amount 8,
                    ' WeightsK(currentCol) 6, minimum 2 gives 2 < 4, so the scan ends.
                    If Inventory(currentCol) - amount < WeightsK(currentCol) - minWeightRange Then
                        ReportText = LoadResourceString(5910)
                        AddGridItem(GetResultsField(Me), ReportText)
                        Exit For
                    End If

                    distance = col - currentCol
                    ' A False result from BerechneKrit ends the scan for this item. distance is
                    ' the number of columns the quantity would move.
                    accepted = BerechneKrit(Kriterium, threshold, ratio, amount, current, distance, item, col, currentCol)
                    If Not accepted Then
                        ReportText = ""
                        For pos = 1 To currentCol
                            ReportText = ConcatStrings(ReportText, LoadResourceString(5522))
                        Next
                        ReportText = ConcatStrings(ReportText, LoadResourceString(5834))
                        AddGridItem(GetResultsField(Me), ReportText)
                        gridRange = GetGridCellRange(GetResultsField(Me), GetRowCount(GetGridRows(GetResultsField(Me))) - 1, currentCol, GetRowCount(GetGridRows(GetResultsField(Me))) - 1, col)
                        SetCellBackColor(gridRange.StyleNew, GetOrangeRedColor())
                    End If
                    If Not accepted Then Exit For

                    ' Recorded before the move and subtracted from the target column's capacity
                    ' once the move goes ahead.
                    usedCapacity = Amin1(capacity(col), amount)
                    covered = Amin1(minWeight, amount)
                    ReportText = LoadResourceString(5980)
                    ReportText = JoinThreeStrings(ReportText, LoadResourceString(5522), FormatValue(covered, ""))
                    AddGridItem(GetResultsField(Me), ReportText)
                    ' Example: minWeight 3 and amount 5 give covered 3 and uncovered 2. If surplus
                    ' is below 2, the pull is refused and the item's scan ends.
                    uncovered = amount - covered
                    ReportText = LoadResourceString(6008)
                    ReportText = JoinThreeStrings(ReportText, LoadResourceString(5522), FormatValue(uncovered, ""))
                    AddGridItem(GetResultsField(Me), ReportText)
                    If uncovered > surplus Then Exit For

                    ' The item's total across columns is unchanged: amount leaves column col and
                    ' arrives in currentCol, and Inventory shifts the same way.
                    SetMatrixValue(_costMatrix, item, currentCol, GetMatrixValue(_costMatrix, item, currentCol) + amount)
                    SetMatrixValue(_costMatrix, item, col, GetMatrixValue(_costMatrix, item, col) - amount)
                    Inventory(currentCol) = Inventory(currentCol) - amount
                    Inventory(col) = Inventory(col) + amount

                    ReportText = LoadResourceString(5618)
                    For pos = 1 To _columnCount
                        ReportText = JoinThreeStrings(ReportText, LoadResourceString(5522), FormatValue(Inventory(pos), ""))
                    Next
                    AddGridItem(GetResultsField(Me), ReportText)

                    ' The trace row shows amount under currentCol and again at the end after
                    ' string 6056, and the cell at currentCol is colored.
                    ReportText = JoinStringArray(New String() {LoadResourceString(5698), FormatValue(item, ""), LoadResourceString(5734), FormatValue(col, ""), LoadResourceString(5740)})
                    For pos = 1 To currentCol
                        ReportText = ConcatStrings(ReportText, LoadResourceString(5522))
                    Next
                    ReportText = ConcatStrings(ReportText, FormatValue(amount, ""))
                    For pos = currentCol + 1 To col
                        ReportText = ConcatStrings(ReportText, LoadResourceString(5522))
                    Next
                    ReportText = JoinThreeStrings(ReportText, LoadResourceString(6056), FormatValue(amount, ""))
                    AddGridItem(GetResultsField(Me), ReportText)
                    gridRange = GetGridCellRange(GetResultsField(Me), GetRowCount(GetGridRows(GetResultsField(Me))) - 1, currentCol, GetRowCount(GetGridRows(GetResultsField(Me))) - 1, currentCol)
                    SetCellBackColor(gridRange.StyleNew, GetLightSeaGreenColor())

                    ' Reprints the whole matrix after each move, marking the moved item's cell at
                    ' currentCol by its text color.
                    For pos = 1 To _productCount
                        ReportText = ConcatStrings(LoadResourceString(5564), FormatValue(pos, ""))
                        For innerCol = 1 To _columnCount
                            ReportText = JoinThreeStrings(ReportText, LoadResourceString(5522), FormatValue(GetMatrixValue(_costMatrix, pos, innerCol), ""))
                        Next
                        AddGridItem(GetResultsField(Me), ReportText)
                        If pos = item Then
                            gridRange = GetGridCellRange(GetResultsField(Me), GetRowCount(GetGridRows(GetResultsField(Me))) - 1, currentCol, GetRowCount(GetGridRows(GetResultsField(Me))) - 1, currentCol)
                            SetCellForeColor(gridRange.StyleNew, GetLightSeaGreenColor())
                        End If
                    Next

                    ' Walks from col-1 back to currentCol and caps amount at each WeightsK it
                    ' meets, so later reductions can only shrink. Example: amount 10, WeightsK 4
                    ' then 6 gives reductions 4 and 4, leaving 0 and 2. This overwrites amount,
                    ' which is not used again in this pass.
                    For innerCol = col - 1 To currentCol Step -1
                        amount = Amin1(amount, WeightsK(innerCol))
                        WeightsK(innerCol) = WeightsK(innerCol) - amount
                    Next

                    ReportText = LoadResourceString(5528)
                    For pos = 1 To _columnCount
                        ReportText = JoinThreeStrings(ReportText, LoadResourceString(5522), FormatValue(WeightsK(pos), ""))
                    Next
                    AddGridItem(GetResultsField(Me), ReportText)

                    ' usedCapacity and uncovered were saved before amount was overwritten above,
                    ' so these updates use the full pulled quantity.
                    capacity(col) = capacity(col) - usedCapacity
                    surplus -= uncovered
                    ' Once currentCol is empty, the jump leaves both loops and skips the later
                    ' phases for this column.
                    If Inventory(currentCol) <= 0.00001 Then GoTo NextColumn
                Next
            Next

            ' Summary of phase one: the remaining WeightsK for currentCol and the full matrix.
            ReportText = ""
            ReportText = ConcatStrings(ReportText, LoadResourceString(6064))
            AddGridItem(GetResultsField(Me), ReportText)
            gridRange = GetGridCellRange(GetResultsField(Me), GetRowCount(GetGridRows(GetResultsField(Me))) - 1, 0, GetRowCount(GetGridRows(GetResultsField(Me))) - 1, 0)
            SetCellBackColor(gridRange.StyleNew, GetWhiteColor())
            ReportText = JoinFourStrings(LoadResourceString(6106), FormatValue(currentCol, ""), LoadResourceString(6116), FormatValue(WeightsK(currentCol), ""))
            For pos = 1 To currentCol
                ReportText = ConcatStrings(ReportText, LoadResourceString(5522))
            Next
            ReportText = ConcatStrings(ReportText, FormatValue(WeightsK(currentCol), ""))
            AddGridItem(GetResultsField(Me), ReportText)

            For listPos = 1 To _productCount
                ReportText = ConcatStrings(LoadResourceString(5564), FormatValue(listPos, ""))
                For innerCol = 1 To _columnCount
                    ReportText = JoinThreeStrings(ReportText, LoadResourceString(5522), FormatValue(GetMatrixValue(_costMatrix, listPos, innerCol), ""))
                Next
                AddGridItem(GetResultsField(Me), ReportText)
            Next

            ' The later phases run only while this column still has WeightsK left to fill.
            If WeightsK(currentCol) <= 0.00001 Then GoTo NextColumn

            ReportText = ""
            ReportText = ConcatStrings(ReportText, LoadResourceString(6128))
            AddGridItem(GetResultsField(Me), ReportText)
            gridRange = GetGridCellRange(GetResultsField(Me), GetRowCount(GetGridRows(GetResultsField(Me))) - 1, 0, GetRowCount(GetGridRows(GetResultsField(Me))) - 1, 0)
            SetCellBackColor(gridRange.StyleNew, GetMagentaColor())
            ReportText = LoadResourceString(5618)
            For col = 1 To _columnCount
                ReportText = JoinThreeStrings(ReportText, LoadResourceString(5522), FormatValue(Inventory(col), ""))
            Next
            AddGridItem(GetResultsField(Me), ReportText)

            ' Tries each later column in turn. Because currentCol is below _columnCount, the body
            ' always runs at least once.
            otherCol = currentCol + 1
            Do
                ReportText = ConcatStrings(LoadResourceString(6178), FormatValue(otherCol, ""))
                AddGridItem(GetResultsField(Me), ReportText)

                For listPos = 1 To _productCount
                    item = IndexesB(listPos)
                    ' IndexesB pass: only items that already have quantities in both currentCol
                    ' and otherCol.
                    If GetMatrixValue(_costMatrix, item, currentCol) <= 0.00001 Then Continue For
                    If GetMatrixValue(_costMatrix, item, otherCol) <= 0.00001 Then Continue For

                    ReportText = LoadResourceString(5646)
                    ReportText = ConcatStrings(ReportText, FormatValue(listPos, ""))
                    AddGridItem(GetResultsField(Me), ReportText)
                    ' Limited by the remaining WeightsK of currentCol and by what the item holds
                    ' in otherCol, so WeightsK(currentCol) cannot drop below zero in this pass.
                    shift = Amin1(WeightsK(currentCol), GetMatrixValue(_costMatrix, item, otherCol))
                    ReportText = LoadResourceString(6212)
                    For pos = 1 To currentCol
                        ReportText = ConcatStrings(ReportText, LoadResourceString(5522))
                    Next
                    ReportText = ConcatStrings(ReportText, FormatValue(shift, ""))
                    For pos = currentCol + 1 To otherCol
                        ReportText = ConcatStrings(ReportText, LoadResourceString(5522))
                    Next
                    ReportText = JoinThreeStrings(ReportText, LoadResourceString(6056), FormatValue(shift, ""))
                    AddGridItem(GetResultsField(Me), ReportText)

                    SetMatrixValue(_costMatrix, item, currentCol, GetMatrixValue(_costMatrix, item, currentCol) + shift)
                    SetMatrixValue(_costMatrix, item, otherCol, GetMatrixValue(_costMatrix, item, otherCol) - shift)
                    Inventory(currentCol) = Inventory(currentCol) - shift
                    Inventory(otherCol) = Inventory(otherCol) + shift
                    WeightsK(currentCol) = WeightsK(currentCol) - shift
                    ' Lowers each WeightsK strictly between the two columns by at most shift,
                    ' stopping at zero. Unlike the phase-one loop, shift itself is not reduced.
                    For innerCol = otherCol - 1 To currentCol + 1 Step -1
                        reduction = Amin1(shift, WeightsK(innerCol))
                        WeightsK(innerCol) = WeightsK(innerCol) - reduction
                    Next
                    ' The loops end as soon as WeightsK(currentCol) is used up, without trying any
                    ' further items or columns.
                    If Not (WeightsK(currentCol) > 0.00001) Then GoTo NextColumn
                Next

                For listPos = 1 To _productCount
                    item = IndexesC(listPos)
                    ' IndexesC pass: only items with nothing yet in currentCol, in effect bringing
                    ' a new item into the column.
                    If GetMatrixValue(_costMatrix, item, currentCol) >= 0.00001 Then Continue For
                    If GetMatrixValue(_costMatrix, item, otherCol) <= 0.00001 Then Continue For

                    ReportText = LoadResourceString(5646)
                    ReportText = ConcatStrings(ReportText, FormatValue(listPos, ""))
                    AddGridItem(GetResultsField(Me), ReportText)
                    shift = Amin1(Inventory(currentCol), GetMatrixValue(_costMatrix, item, otherCol))
                    ReportText = LoadResourceString(6256)
                    For pos = 1 To currentCol
                        ReportText = ConcatStrings(ReportText, LoadResourceString(5522))
                    Next
                    ReportText = ConcatStrings(ReportText, FormatValue(shift, ""))
                    For pos = currentCol + 1 To otherCol
                        ReportText = ConcatStrings(ReportText, LoadResourceString(5522))
                    Next
                    ReportText = JoinThreeStrings(ReportText, LoadResourceString(6056), FormatValue(shift, ""))
                    AddGridItem(GetResultsField(Me), ReportText)

                    SetMatrixValue(_costMatrix, item, currentCol, GetMatrixValue(_costMatrix, item, currentCol) + shift)
                    SetMatrixValue(_costMatrix, item, otherCol, GetMatrixValue(_costMatrix, item, otherCol) - shift)
                    Inventory(currentCol) = Inventory(currentCol) - shift
                    Inventory(otherCol) = Inventory(otherCol) + shift
                    WeightsK(currentCol) = WeightsK(currentCol) - shift
                    For innerCol = otherCol - 1 To currentCol + 1 Step -1
                        reduction = Amin1(shift, WeightsK(innerCol))
                        WeightsK(innerCol) = WeightsK(innerCol) - reduction
                    Next
                    ' Clamps WeightsK(currentCol) at zero because this pass can subtract more than
                    ' it holds.
                    If WeightsK(currentCol) < 0 Then
                        WeightsK(currentCol) = 0
                    End If
                    If Not (WeightsK(currentCol) > 0.00001) Then GoTo NextColumn
                Next

                ' Reached only when neither pass used up WeightsK(currentCol).
                otherCol = otherCol + 1
            Loop While otherCol <= _columnCount

' Target of every early exit. It only advances currentCol, so the remaining later columns of the
' column being left are not tried.
NextColumn:
            currentCol = currentCol + 1
        Loop

        EndGridUpdate(GetResultsField(Me))
    End Sub

End Class

End Namespace
