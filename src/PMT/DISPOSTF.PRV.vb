' Fills the ErgebGrid flex grid with a table of per-series period values read from the form's cost
' and quantity arrays. It first totals a weighted balance over all series and shows a warning if
' that total is positive. The _minPeriod and _maxPeriod flags then fix how many rows each series
' block takes, and the grid is sized from that count and the period count. Each series then gets a
' block with a coloured header row, labelled rows and one column per period, each cell formatted
' by BuildCaption. All drawing sits between BeginUpdate and EndUpdate, so the grid repaints once
' at the end.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class DISPOSTF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the grid from scratch, so it can be called again after the arrays change. Series
    ''' appear in ascending order of their level value in _demandQuantities, not in index order.
    ''' </summary>
    Private Sub PopulateGrid()
        Dim index, period, baseRow, maxLevel, level As Object
        Dim total, usedSum, shiftedSum, balance, initialSum As Single
        Dim rowsPerSeries, extraRows As Integer
        Dim range As CellRange
        Dim flex As C1FlexGrid
        Dim captionText As String
        Dim shiftedValue As Single

        ' Clearing with ClearFlags.All also drops the cell styles set by an earlier call.
        ErgebGrid.BeginUpdate()
        ErgebGrid.Clear(ClearFlags.All)

        ' total is not reset between series, so the warning reflects the sum over all series
        ' processed. The first series with positive _cumulativeDemand zeroes it and ends the scan,
        ' which suppresses the warning.
        total = 0
        initialSum = 0
        For index = 1 To SeriesCount
            If _cumulativeDemand(index) > 0 Then
                total = 0
                Exit For
            End If
            usedSum = 0
            shiftedSum = 0
            For period = 1 To RowCount
                ' usedSum and shiftedSum are running sums within one series, so balance at each
                ' period is cumulative shifted cost minus cumulative used cost up to that period.
                usedSum = usedSum + _minimumCostTable(index, period) + _backwardCostTable(index, period)
                ' A series' factor acts as a period lag. With factor 2, period 5 adds CostMatrix
                ' at period 3, and periods 1 and 2 add nothing.
                If period > CType(Geometry.UiDefaults.Factors, Single())(index) Then
                    shiftedSum += CostMatrix(index, period - CType(Geometry.UiDefaults.Factors, Single())(index))
                End If
                balance = shiftedSum - usedSum
                total += _baseRates(index) * balance
                ' Each period with a positive cost adds the series' initial rate once.
                If CostMatrix(index, period) > 0 Then
                    initialSum += _initialRates(index)
                    total += _initialRates(index)
                End If
            Next
        Next

        If total > 0 Then
            MsgBox(Localization.SharedState.WarningText & GetResourceByIndex(19244) & Format(total, GetResourceByIndex(5492)), MsgBoxStyle.Exclamation, Me.Text)
        End If

        For index = 1 To SeriesCount
            _maxPeriod = 0
            ' A single series with zero balance is enough to set _minPeriod to -1 when
            ' _dispatchState is -1. _maxPeriod is set to 0 on every pass.
            If _balanceValues(index) = 0 And _dispatchState = -1 Then
                _minPeriod = -1
            End If
        Next

        ' Seven fixed rows plus one per flag plus two, giving 9, 10 or 11 rows per block. With
        ' only _minPeriod at -1 and 3 series the grid gets 10 * 3 + 1 = 31 rows, the extra one
        ' being the header.
        rowsPerSeries = 7
        If _minPeriod = -1 Then
            rowsPerSeries += 1
        End If
        If _maxPeriod = -1 Then
            rowsPerSeries += 1
        End If
        rowsPerSeries += 1
        rowsPerSeries += 1

        ErgebGrid.Rows.Count = rowsPerSeries * SeriesCount + 1
        level = 0

        ' Builds a sample caption with the widest expected values so that PreferredWidth of the
        ' label sizes column 0.
        TextBreiteLabel.Text = GetResourceByIndex(44798) & CStr(level) & GetResourceByIndex(44806) & DirectCast(CType(Geometry.UiDefaults.LabelTexts, Object())(SeriesCount), String) & GetResourceByIndex(44818) & CStr(1000) & GetResourceByIndex(44830) & CStr(100)
        ErgebGrid.Cols(0).Width = TextBreiteLabel.PreferredWidth

        ' Columns 1 to RowCount hold periods, so the grid has 17 or 30 period columns plus the
        ' label column.
        If RowCount < 17 Then
            ErgebGrid.Cols.Count = 18
        Else
            ErgebGrid.Cols.Count = 31
        End If

        flex = ErgebGrid
        flex.Cols(0).TextAlign = TextAlignEnum.LeftCenter
        flex.Cols(0).TextAlignFixed = TextAlignEnum.LeftCenter
        For index = 1 To flex.Cols.Count - 1
            flex.Cols(index).TextAlign = TextAlignEnum.CenterCenter
            flex.Cols(index).TextAlignFixed = TextAlignEnum.CenterCenter
        Next
        flex = Nothing

        maxLevel = SeriesCount - 1
        ' Starts one block above row 1, so the first block's header lands on row 1 after the
        ' increment below.
        baseRow = 0 - rowsPerSeries + 1

        ErgebGrid(0, 0) = Localization.SharedState.HeaderCaption
        If RowCount < 10 Then
            _selectedIndex = 10
        Else
            _selectedIndex = 10
        End If
        ErgebGrid.Rows.Fixed = 1

        ' Header row 0 numbers each period column.
        For index = 1 To RowCount
            ErgebGrid(0, index) = Format(index, GetResourceByIndex(2254))
        Next

        For level = 0 To maxLevel
            For index = 1 To SeriesCount
                ' Series whose level lies outside 0 to SeriesCount - 1 get no block, and their
                ' rows stay empty at the bottom of the grid.
                If _demandQuantities(index) = level Then
                    baseRow = baseRow + rowsPerSeries

                    ' The header row joins level, label, factor, column total and row total, using
                    ' resource strings as separators.
                    ErgebGrid(CInt(baseRow), 0) = Localization.SharedState.LevelCaption & GetResourceByIndex(44696) & level.ToString() & GetResourceByIndex(19306) & Localization.SharedState.NameCaption & GetResourceByIndex(44706) & DirectCast(CType(Geometry.UiDefaults.LabelTexts, Object())(index), String) & GetResourceByIndex(19306) & Localization.SharedState.FactorCaption & GetResourceByIndex(44910) & CType(Geometry.UiDefaults.Factors, Single())(index).ToString() & GetResourceByIndex(19306) & Localization.SharedState.ColumnTotalCaption & GetResourceByIndex(44920) & _columnTotals(index).ToString() & GetResourceByIndex(19306) & Localization.SharedState.RowTotalCaption & GetResourceByIndex(44742) & _rowTotals(index).ToString()
                    range = ErgebGrid.GetCellRange(CInt(baseRow), 0, CInt(baseRow), ErgebGrid.Cols.Count - 1)
                    range.StyleNew.BackColor = Color.LightSeaGreen
                    range.StyleNew.ForeColor = Color.White

                    ErgebGrid(CInt(baseRow + 1), 0) = Localization.SharedState.FirstRowCaption
                    ErgebGrid(CInt(baseRow + 2), 0) = Localization.SharedState.SecondRowCaption
                    ErgebGrid(CInt(baseRow + 3), 0) = Localization.SharedState.ThirdRowCaption
                    ErgebGrid(CInt(baseRow + 4), 0) = Localization.SharedState.FourthRowCaption
                    ErgebGrid(CInt(baseRow + 5), 0) = Localization.SharedState.FifthRowCaption
                    range = ErgebGrid.GetCellRange(CInt(baseRow + 1), 0, CInt(baseRow + 5), 0)
                    range.StyleNew.ForeColor = Color.Blue

                    ' extraRows shifts the release, shifted and cumulative rows down past the
                    ' optional rows. With neither flag set, release lands on baseRow + 6, shifted
                    ' on + 7 and cumulative on + 8, which is the last of the 9 rows.
                    extraRows = 1
                    If _minPeriod = -1 Then
                        extraRows = 2
                        ErgebGrid(CInt(baseRow + 6), 0) = Localization.SharedState.SixthRowCaption
                        range = ErgebGrid.GetCellRange(CInt(baseRow + 6), 0, CInt(baseRow + 6), 0)
                        range.StyleNew.ForeColor = Color.Blue
                    End If
                    range = ErgebGrid.GetCellRange(CInt(baseRow + 6), 0, CInt(baseRow + 6), ErgebGrid.Cols.Count - 1)
                    If _maxPeriod = -1 Then
                        extraRows = 3
                        ErgebGrid(CInt(baseRow + 7), 0) = GetResourceByIndex(44932)
                    End If
                    ErgebGrid(CInt(baseRow + 6 + extraRows), 0) = Localization.SharedState.ShiftedRowCaption & GetResourceByIndex(44966)
                    ErgebGrid(CInt(baseRow + 7 + extraRows), 0) = Localization.SharedState.FirstRowCaption & GetResourceByIndex(44966)
                    If _dispatchState = 0 Then
                        ErgebGrid(CInt(baseRow + 5 + extraRows), 0) = Localization.SharedState.ReleaseCaption
                    Else
                        ErgebGrid(CInt(baseRow + 5 + extraRows), 0) = Localization.SharedState.AlternateReleaseCaption
                    End If
                    ' Only column 0 of the release row is coloured red.
                    range = ErgebGrid.GetCellRange(CInt(baseRow + 5 + extraRows), 0)
                    range.StyleNew.ForeColor = Color.Red

                    ErgebGrid.Row = CInt(baseRow + 1)

                    For period = 1 To RowCount
                        ' First row: auxiliary value offset by the series' column total. CInt
                        ' rounds each value to a whole number before it is formatted.
                        ErgebGrid(baseRow + 1, period) = BuildCaption(CInt(_auxGrid(index, period) + _columnTotals(index)))
                    Next

                    For period = 1 To RowCount
                        captionText = String.Empty
                        ' An amount that fails to convert or format leaves the cell empty instead
                        ' of stopping the whole fill.
                        Try
                            captionText = BuildCaption(CInt(_amountMatrix(index, period)))
                        Catch ex As Exception
                        End Try
                        ErgebGrid(baseRow + 2, period) = captionText
                    Next

                    For period = 1 To RowCount
                        ErgebGrid(baseRow + 3, period) = BuildCaption(CInt(_dynamicCostTable(index, period)))
                    Next

                    For period = 1 To RowCount
                        ' Moves the grid's current column along with each detail cell.
                        ErgebGrid.Col = CInt(period)
                        ErgebGrid(baseRow + 4, period) = BuildCaption(CInt(_detailGrid(index, period)))
                    Next

                    For period = 1 To RowCount
                        ErgebGrid(baseRow + 5, period) = BuildCaption(CInt(_minimumCostTable(index, period) - _backwardCostTable(index, period)))
                    Next

                    ' Recomputed from _minPeriod alone, so data rows use an offset of 1 or 2.
                    extraRows = 1
                    If _minPeriod = -1 Then
                        extraRows = 2
                        For period = 1 To RowCount
                            ErgebGrid(baseRow + 6, period) = BuildCaption(CInt(_backwardCostTable(index, period)))
                        Next
                    End If

                    For period = 1 To RowCount
                        ErgebGrid(baseRow + 5 + extraRows, period) = BuildCaption(CInt(CostMatrix(index, period)))
                    Next

                    ' For periods not past the factor, the cell is left empty.
                    For period = 1 To RowCount
                        Localization.SharedState.CurrentCellText = String.Empty
                        Try
                            ' Factor is a Single, so the period minus the factor also selects
                            ' which CostMatrix column is read.
                            If period - CType(Geometry.UiDefaults.Factors, Single())(index) > 0 Then
                                Localization.SharedState.CurrentCellText = BuildCaption(CInt(CostMatrix(index, period - CType(Geometry.UiDefaults.Factors, Single())(index))))
                            End If
                        Catch ex As Exception
                            ' On an error the cell shows a fixed resource text. The shared
                            ' CurrentCellText keeps the last cell's value after the loop.
                            Localization.SharedState.CurrentCellText = GetResourceByIndex(33012)
                        End Try
                        ErgebGrid(baseRow + 6 + extraRows, period) = Localization.SharedState.CurrentCellText
                    Next

                    ' Column 0 seeds the running balance with the series' row total.
                    _periodCostTable(index, 0) = _rowTotals(index)
                    For period = 1 To RowCount
                        ' Unlike the shifted row, this test uses >=, so at period equal to the
                        ' factor it reads CostMatrix at period 0.
                        If period >= CType(Geometry.UiDefaults.Factors, Single())(index) Then
                            shiftedValue = CostMatrix(index, period - CType(Geometry.UiDefaults.Factors, Single())(index))
                        Else
                            shiftedValue = 0
                        End If
                        ' Running balance: previous + shifted cost + amount - detail, stored as
                        ' Long. Example: with previous 100, shifted 20, amount 30 and detail 10,
                        ' the cell becomes 140.
                        _periodCostTable(index, period) = CLng(_periodCostTable(index, period - 1) + shiftedValue + _amountMatrix(index, period) - _detailGrid(index, period))
                        ErgebGrid(baseRow + 7 + extraRows, period) = BuildCaption(CInt(_periodCostTable(index, period)))
                    Next
                End If
            Next
        Next

        ' Scrolls back to the top-left corner before repainting.
        ErgebGrid.TopRow = 0
        ErgebGrid.LeftCol = 0
        ErgebGrid.EndUpdate()
    End Sub
End Class
End Namespace
