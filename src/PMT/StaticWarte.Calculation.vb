' Turns the period table in Grid3 into a plan evaluation when Button1 is clicked. It reads column
' 1 as per-period quantities and column 2 as per-period spreads. The column-3 flags split the
' periods into blocks, and the block starts are listed in _counts. From these inputs it builds the
' matrices B, cost, C, D and E. D feeds both the _leadTimes distribution and the per-block E
' tables. After that it calls BewerteProduktionsPlan and reads _adjustedValues, _delays and
' _cumulativeSurplus back into Grid3. With IsPaused set, the intermediate matrices are also logged
' row by row to ProtGrid.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class StaticWarte
        Inherits Form

        ''' <summary>
        ''' Branches on Button1's caption. The caption built from resource 5418 plus StartSuffix
        ''' runs the full rebuild. The resource 294796 caption only clears the status label and
        ''' calls BewerteProduktionsPlan again. Any other caption does nothing.
        ''' </summary>
        Private Sub CalculateResultGrid(sender As Object, args As EventArgs) Handles Button1.Click
            Dim e, g, i, j, k, n As Integer
            Dim line As String
            Dim buffer(,) As Single
            Dim cumulative() As Single
            Dim range As CellRange
            Dim totalCost As Single
            Dim buttonText As String
            Dim lastPeriod As Integer
            Dim total, runningValue As Single
            Dim firstIndex, lastIndex As Integer
            Dim cumulativeE(,) As Single
            Dim protocolGrid As C1FlexGrid
            Dim lastRow As Integer

            buffer = New Single(30, 30) {}
            cumulative = New Single(100) {}
            buttonText = Button1.Text
            If buttonText = GetResourceObject(5418) & ResourceKeys.CellText.StartSuffix Then
                ' Val returns 0 for non-numeric text, so an empty box gives zero periods, a zero
                ' _bestCost and zero cost rates.
                _periodCount = CInt(Val(NPbox.Text))
                _bestCost = CSng(Val(CVBox.Text))
                Tolerance = CSng(Val(Sbox.Text))
                Offset = CSng(Val(Hbox.Text))
                ' Row 0 is the header, so periods occupy rows 1 to _periodCount.
                Grid3.Rows.Count = _periodCount + 1
                _replicationCount = 0
                For e = 1 To _periodCount
                    FirstColumnValues(e) = ParseSingleValue(CStr(Grid3(e, 1)))
                    ' A positive column-3 entry starts a new block. _history restarts at that
                    ' period and otherwise keeps summing column 1. For example, with values 10,
                    ' 20, 30, 40 and flags on periods 1 and 3, _history becomes 10, 30, 30, 70.
                    If ParseSingleValue(CStr(Grid3(e, 3))) > 0 Then
                        ThirdColumnCodes(e) = 1
                        _replicationCount += 1
                        _counts(_replicationCount) = e
                        _history(e) = FirstColumnValues(e)
                    Else
                        Grid3(e, 6) = 0
                        ThirdColumnCodes(e) = 0
                        _history(e) = _history(e - 1) + FirstColumnValues(e)
                    End If
                Next
                ' A sentinel start at _periodCount + 1 is appended so that _counts(g + 1) - 1
                ' always gives the last period of block g. In the example above, _counts becomes
                ' 1, 3, 5 and _replicationCount becomes 3.
                _replicationCount += 1
                _counts(_replicationCount) = _periodCount + 1
                ThirdColumnCodes(_periodCount + 1) = 1

                protocolGrid = ProtGrid
                protocolGrid.Clear(ClearFlags.All)
                If IsPaused Then
                    protocolGrid.Rows.Count = 0
                Else
                    protocolGrid.Rows.Count = 0
                End If
                ' The grid gets one column per period plus extras. Column 0 keeps its width, and
                ' the others share the grid width, capped at a fifteenth each once there are more
                ' than 15 columns.
                protocolGrid.Cols.Count = _periodCount + 3
                If protocolGrid.Cols.Count > 15 Then
                    For e = 1 To protocolGrid.Cols.Count - 1
                        protocolGrid.Cols(e).Width = CInt(protocolGrid.Size.Width / 15)
                        protocolGrid.Cols(e).TextAlign = TextAlignEnum.CenterCenter
                    Next
                Else
                    For e = 1 To protocolGrid.Cols.Count - 1
                        protocolGrid.Cols(e).Width = CInt(protocolGrid.Size.Width / protocolGrid.Cols.Count)
                        protocolGrid.Cols(e).TextAlign = TextAlignEnum.CenterCenter
                    Next
                End If
                protocolGrid = Nothing

                Array.Clear(buffer, 0, buffer.Length)
                Array.Clear(_bufferLevels, 0, _bufferLevels.Length)
                ToolStripStatusLabel1.Text = Nothing
                ToolStripProgressBar1.Visible = False
                StatusStrip1.Refresh()

                For n = 1 To _periodCount
                    ' A blank cell reads as zero.
                    FirstColumnValues(n) = ParseSingleValue(CStr(Grid3(n, 1)))
                Next
                ' A positive _bestCost derives column 2 as column 1 times _bestCost and writes it
                ' back. Otherwise column 2 is taken as typed.
                If _bestCost > 0 Then
                    For n = 1 To _periodCount
                        SecondColumnValues(n) = FirstColumnValues(n) * _bestCost
                    Next
                    For n = 1 To _periodCount
                        Grid3(n, 2) = Format(SecondColumnValues(n), GetResourceObject(5492))
                    Next
                Else
                    For n = 1 To _periodCount
                        SecondColumnValues(n) = ParseSingleValue(CStr(Grid3(n, 2)))
                    Next
                End If

                LastColumnValues(0) = 0
                ' cumulative(k) is the running sum of LastColumnValues(1..k) as they stand before
                ' this run's evaluation. Index 0 and _periodCount + 1 stay zero from the fresh
                ' array.
                cumulative(1) = LastColumnValues(1)
                For n = 2 To _periodCount
                    cumulative(n) = cumulative(n - 1) + LastColumnValues(n)
                Next
                FirstColumnValues(0) = 0
                ' _minimumStock holds running sums of column 1. _lowerLimits holds the root of the
                ' running sum of squared column-2 values. For example, spreads 3 and 4 give
                ' _limits of 9 and 25 and _lowerLimits of 3 and 5.
                _minimumStock(1) = FirstColumnValues(1)
                _limits(1) = CSng(SecondColumnValues(1) ^ 2)
                _lowerLimits(1) = SecondColumnValues(1)
                For n = 2 To _periodCount
                    _minimumStock(n) = _minimumStock(n - 1) + FirstColumnValues(n)
                    _limits(n) = CSng(_limits(n - 1) + SecondColumnValues(n) ^ 2)
                    _lowerLimits(n) = CSng(Math.Sqrt(_limits(n)))
                Next
                LastColumnValues(_periodCount + 1) = 0

                ' The protocol rows logged below are only written while IsPaused is set. Each one
                ' is built by joining cells with the resource 5522 text.
                If IsPaused Then
                    line = ""
                    For n = 0 To _periodCount
                        line = line & GetResourceObject(5522) & Format(n, GetResourceObject(2254))
                    Next
                    ProtGrid.AddItem(line)
                    line = GetResourceObject(294030)
                    ProtGrid.AddItem(line)
                    line = Nothing
                    For n = 1 To _periodCount
                        line = line & GetResourceObject(5522) & FormatValue(LastColumnValues(n))
                    Next
                    ProtGrid.AddItem(line)
                End If
                If IsPaused Then
                    line = GetResourceObject(294060)
                    ProtGrid.AddItem(line)
                End If

                ' Each entry standardizes the gap between cumulative(k) and _minimumStock(j) by
                ' _lowerLimits(j). It passes that ratio to ComputeStandardNormalLoss and scales
                ' the result back by _lowerLimits(j).
                For j = 0 To _periodCount + 1
                    For k = 0 To _periodCount + 1
                        _penalty = (cumulative(k) - _minimumStock(j)) / _lowerLimits(j)
                        _matrixB(j, k) = CSng(ComputeStandardNormalLoss(_penalty)) * _lowerLimits(j)
                    Next
                Next
                If IsPaused Then
                    line = Nothing
                    For n = 0 To _periodCount
                        line = line & GetResourceObject(5522) & Format(n, GetResourceObject(2254))
                    Next
                    ProtGrid.AddItem(line)
                    For j = 1 To _periodCount
                        line = Format(j, GetResourceObject(2254))
                        For k = 0 To _periodCount + 1
                            line = line & GetResourceObject(5522) & FormatValue(_matrixB(j, k))
                        Next
                        ProtGrid.AddItem(line)
                    Next
                End If
                If IsPaused Then
                    line = GetResourceObject(294218)
                    ProtGrid.AddItem(line)
                    line = Nothing
                    For n = 0 To _periodCount
                        line = line & GetResourceObject(5522) & Format(n, GetResourceObject(2254))
                    Next
                    ProtGrid.AddItem(line)
                End If

                ' Row 0 of the cost matrix is all zero. Row j holds _minimumStock(j - 1) in column
                ' 0, and for j > 1 it copies B's previous row from column 1 on. This makes C below
                ' a row-shifted difference of B.
                For k = 0 To _periodCount + 1
                    _costMatrix(0, k) = 0
                Next
                For j = 1 To _periodCount + 1
                    _costMatrix(j, 0) = _minimumStock(j - 1)
                    For k = 1 To _periodCount + 1
                        If j > 1 Then
                            _costMatrix(j, k) = _matrixB(j - 1, k)
                        Else
                            _costMatrix(j, k) = 0
                        End If
                    Next
                Next
                If IsPaused Then
                    For j = 0 To _periodCount
                        line = Format(j, GetResourceObject(2254))
                        For k = 0 To _periodCount + 1
                            line = line & GetResourceObject(5522) & FormatValue(_costMatrix(j, k))
                        Next
                        ProtGrid.AddItem(line)
                    Next
                End If

                ' C's last column is forced to zero, so D's final column equals C(j,
                ' _periodCount).
                For j = 0 To _periodCount + 1
                    For k = 0 To _periodCount
                        _matrixC(j, k) = _matrixB(j, k) - _costMatrix(j, k)
                    Next
                    _matrixC(j, _periodCount + 1) = 0
                Next
                If IsPaused Then
                    line = GetResourceObject(294378)
                    ProtGrid.AddItem(line)
                    line = Nothing
                    For n = 0 To _periodCount
                        line = line & GetResourceObject(5522) & Format(n, GetResourceObject(2254))
                    Next
                    ProtGrid.AddItem(line)
                    For j = 1 To _periodCount
                        line = Format(j, GetResourceObject(2254))
                        For k = 0 To _periodCount + 1
                            line = line & GetResourceObject(5522) & FormatValue(_matrixC(j, k))
                        Next
                        ProtGrid.AddItem(line)
                    Next
                End If

                ' D(j, k) is the drop in C from column k - 1 to column k. Column 0 of D is left as
                ' it was.
                For j = 0 To _periodCount + 1
                    For k = 1 To _periodCount + 1
                        _matrixD(j, k) = _matrixC(j, k - 1) - _matrixC(j, k)
                    Next
                Next
                If IsPaused Then
                    line = GetResourceObject(295646)
                    ProtGrid.AddItem(line)
                    line = Nothing
                    For n = 0 To _periodCount
                        line = line & GetResourceObject(5522) & Format(n, GetResourceObject(2254))
                    Next
                    ProtGrid.AddItem(line)
                    For j = 1 To _periodCount
                        line = Format(j, GetResourceObject(2254))
                        For k = 1 To _periodCount + 1
                            line = line & GetResourceObject(5522) & FormatValue(_matrixD(j, k))
                        Next
                        ProtGrid.AddItem(line)
                    Next
                End If

                Array.Clear(_leadTimes, 0, _leadTimes.Length)
                lastPeriod = _periodCount
                ' For each lag e, this sums D(k - e, k) over every block start k, including the
                ' sentinel. With starts 1, 3, 5 and e = 2, it adds D(1, 3) and D(3, 5), and k = 1
                ' is skipped because k - e is not positive.
                For e = 1 To lastPeriod
                    total = 0
                    For n = 1 To _replicationCount
                        k = _counts(n)
                        If k - e > 0 Then
                            total += _matrixD(k - e, k)
                        End If
                    Next
                    _leadTimes(e) = total
                Next
                total = 0
                ' Dividing by the column-1 total turns the sums into shares. The share for lag 0
                ' is whatever brings the total to 1, so _leadTimes(0..lastPeriod) always sums to
                ' 1.
                For e = 1 To lastPeriod
                    _leadTimes(e) = _leadTimes(e) / _minimumStock(_periodCount)
                    total += _leadTimes(e)
                Next
                _leadTimes(0) = 1 - total
                ' Everything written to Grid3 below reads the state this call leaves behind,
                ' including LastColumnValues, _adjustedValues, _delays and _cumulativeSurplus.
                BewerteProduktionsPlan()

                ' Flagged periods show their LastColumnValues in blue in column 6. Unflagged ones
                ' show the resource 2254 text on white.
                For n = 1 To _periodCount
                    If ThirdColumnCodes(n) = 1 Then
                        Grid3(n, 6) = Format(LastColumnValues(n), GetResourceObject(5492))
                        range = Grid3.GetCellRange(n, 6, n, 6)
                        range.StyleNew.BackColor = Color.LightSkyBlue
                    Else
                        Grid3(n, 6) = GetResourceObject(2254)
                        range = Grid3.GetCellRange(n, 6, n, 6)
                        range.StyleNew.BackColor = Color.White
                    End If
                    Grid3(n, 3) = Format(ThirdColumnCodes(n), GetResourceObject(2254))
                    Grid3(n, 7) = Format(_adjustedValues(n), GetResourceObject(6982))
                    Grid3(n, 8) = Format(_delays(n), GetResourceObject(6982))
                    ' _history restarts at each block start, so column 9 compares the surplus
                    ' against the block's running total so far. The last period of each block is
                    ' shaded green.
                    Grid3(n, 9) = Format(1 - _cumulativeSurplus(n) / _history(n), GetResourceObject(5492))
                    If ThirdColumnCodes(n + 1) = 1 Or n = _periodCount Then
                        range = Grid3.GetCellRange(n, 9, n, 9)
                        range.StyleNew.BackColor = Color.LightGreen
                    Else
                        range = Grid3.GetCellRange(n, 9, n, 9)
                        range.StyleNew.BackColor = Color.White
                    End If
                Next

                range = Grid3.GetCellRange(1, 10, _periodCount, 10)
                range.Clear(ClearFlags.Content)
                ' totalCost adds Tolerance for each flagged period whose LastColumnValues exceeds
                ' 0.95, plus Offset times every _adjustedValues entry. runningValue is the same
                ' sum per block and is written into column 10 of the row just before the next
                ' flag. For example, with Tolerance 100, Offset 2, flags on 1 and 3 both above
                ' 0.95 and adjusted values 5, 3, 4: row 2 gets 116, row 3 gets 108, and the total
                ' is 224.
                For n = 1 To _periodCount
                    If ThirdColumnCodes(n) = 1 Then
                        If LastColumnValues(n) > 0.95 Then
                            totalCost += Tolerance
                        End If
                        If n > 1 Then
                            Grid3(n - 1, 10) = Format(runningValue, GetResourceObject(5492))
                        End If
                        If LastColumnValues(n) > 0.95 Then
                            ' A flagged period at or below 0.95 still closes the previous row's
                            ' column-10 value but does not reset runningValue, so its block total
                            ' carries on from the earlier one.
                            runningValue = Tolerance
                        End If
                    End If
                    totalCost += Offset * _adjustedValues(n)
                    runningValue += Offset * _adjustedValues(n)
                Next
                ' The final block has no following flag, so its total is written after the loop.
                Grid3(_periodCount, 10) = Format(runningValue, GetResourceObject(5492))
                ToolStripStatusLabel1.Text = GetResourceObject(212506) & Format(totalCost, GetResourceObject(5492))

                Array.Clear(Scales, 0, Scales.Length)
                ' Each period with a positive LastColumnValues starts a group. Scales of that
                ' period collects column 1 up to the next positive period. g starts at 0, so
                ' periods before the first positive one add into Scales(0).
                For n = 1 To _periodCount
                    If LastColumnValues(n) > 0 Then
                        g = n
                        Scales(n) = FirstColumnValues(n)
                    Else
                        Scales(g) = Scales(g) + FirstColumnValues(n)
                    End If
                Next

                Array.Clear(_matrixE, 0, _matrixE.Length)
                g = 0
                ' g counts positive periods in order, and the g-th one takes its block bounds from
                ' _counts(g) and _counts(g + 1) - 1. The matrix E column for period n is filled
                ' only for positive periods and divided by that period's Scales value.
                For n = 1 To _periodCount
                    If LastColumnValues(n) > 0 Then
                        g += 1
                        firstIndex = _counts(g)
                        lastIndex = _counts(g + 1) - 1
                        total = 0
                        For e = firstIndex To lastIndex
                            ' Row 0 of E sums D over the block's rows and columns 1 to firstIndex.
                            ' It then adds the diagonal entry at lastIndex when the block spans
                            ' more than one period.
                            For i = 1 To firstIndex
                                total += _matrixD(e, i)
                            Next
                        Next
                        If lastIndex > firstIndex Then
                            total += _matrixD(lastIndex, lastIndex)
                        End If
                        _matrixE(0, n) = total / Scales(n)
                        Array.Clear(_gradient, 0, _gradient.Length)
                        ' Row e of E gathers D(i, i + e) over the block's rows, skipping pairs
                        ' beyond _periodCount + 1. For block 3..4 with four periods, gradient(1)
                        ' is D(3, 4) + D(4, 5), and gradient(2) is just D(3, 5).
                        For i = firstIndex To lastIndex
                            For e = 1 To _periodCount
                                If i + e <= _periodCount + 1 Then
                                    total = _matrixD(i, i + e)
                                    _gradient(e) = _gradient(e) + total
                                End If
                            Next
                        Next
                        For e = 1 To _periodCount
                            _matrixE(e, n) = _gradient(e) / Scales(n)
                        Next
                    End If
                Next

                ' LowerBound sums E's column CurrentIndex from row 0 through row MaxIterations.
                ' That is the same value shown in the cumulative table row highlighted at
                ' MaxIterations below.
                LowerBound = 0
                For e = 0 To MaxIterations
                    LowerBound += _matrixE(e, CurrentIndex)
                Next

                ' g now equals the number of positive periods, and the tables below add one column
                ' per positive period after the index column.
                If ProtGrid.Cols.Count < g + 1 Then
                    ProtGrid.Cols.Count = g + 1
                End If
                _maxCost = 0
                line = GetResourceObject(101880)
                For n = 1 To _periodCount
                    If LastColumnValues(n) > 0 Then
                        _maxCost += LastColumnValues(n)
                    End If
                Next
                line = GetResourceObject(294600) & Format(_maxCost, GetResourceObject(2254)) & GetResourceObject(294676) & Format(totalCost, GetResourceObject(5492))
                ProtGrid.AddItem(line)
                Grid3.AddItem(line)

                line = GetResourceObject(101880)
                For n = 1 To _periodCount
                    If LastColumnValues(n) > 0 Then
                        line = line & GetResourceObject(294688) & Format(n, GetResourceObject(2254)) & GetResourceObject(295728)
                    End If
                Next
                ProtGrid.AddItem(line)
                Grid3.AddItem(line)

                ' cumulativeE runs down each column of E. An entry at or below 0.00001 leaves its
                ' cell at zero and a blank in the line, so the next sum in that column starts
                ' again from zero.
                cumulativeE = New Single(31, 31) {}
                For e = 0 To _periodCount
                    line = Format(e, GetResourceObject(2254))
                    For n = 1 To _periodCount
                        If LastColumnValues(n) > 0 Then
                            If _matrixE(e, n) > 0.00001 Then
                                If e = 0 Then
                                    cumulativeE(e, n) = _matrixE(e, n)
                                Else
                                    cumulativeE(e, n) = cumulativeE(e - 1, n) + _matrixE(e, n)
                                End If
                                line = line & GetResourceObject(5522) & Format(_matrixE(e, n), GetResourceObject(6982))
                            Else
                                line = line & GetResourceObject(5522)
                            End If
                        End If
                    Next
                    ' A row is added to both grids only when its built line contains the resource
                    ' 7844 text.
                    If InStr(line, GetResourceObject(7844)) <> 0 Then
                        ProtGrid.AddItem(line)
                        Grid3.AddItem(line)
                    End If
                Next

                Grid3.ScrollBars = ScrollBars.Both
                ' Grid3 is widened to 20 columns so the appended summary tables have room beyond
                ' the period columns.
                Grid3.Cols.Count = 20
                line = GetResourceObject(101880)
                For n = 1 To _periodCount
                    If LastColumnValues(n) > 0 Then
                        line = line & GetResourceObject(294688) & Format(n, GetResourceObject(2254)) & GetResourceObject(295740)
                    End If
                Next
                ProtGrid.AddItem(line)
                Grid3.AddItem(line)

                For e = 0 To _periodCount
                    line = Format(e, GetResourceObject(2254))
                    For n = 1 To _periodCount
                        If LastColumnValues(n) > 0 Then
                            If _matrixE(e, n) > 0.00001 Then
                                line = line & GetResourceObject(5522) & Format(cumulativeE(e, n), GetResourceObject(6982))
                            Else
                                line = line & GetResourceObject(5522)
                            End If
                        End If
                    Next
                    If InStr(line, GetResourceObject(7844)) <> 0 Then
                        ProtGrid.AddItem(line)
                        Grid3.AddItem(line)
                    End If
                    ' This shades whichever row is currently last in Grid3. That is the
                    ' MaxIterations row only when that row passed the filter above.
                    If e = MaxIterations Then
                        lastRow = Grid3.Rows.Count - 1
                        range = Grid3.GetCellRange(lastRow, 0, lastRow, Grid3.Cols.Count - 1)
                        range.StyleNew.BackColor = Color.LightGreen
                    End If
                Next

                Grid3.AddItem(GetResourceObject(294736))
                Grid3.AddItem(GetResourceObject(294760))
                total = 0
                ' The lead-time table lists only lags with a share above 0.000001. Each row shows
                ' the lag, its share, and the running total of shares.
                For e = 0 To lastPeriod
                    If _leadTimes(e) > 0.000001 Then
                        total += _leadTimes(e)
                        Grid3.AddItem(Format(e, GetResourceObject(2254)) & GetResourceObject(5522) & Format(_leadTimes(e), GetResourceObject(6982)) & GetResourceObject(5522) & Format(total, GetResourceObject(6982)))
                    End If
                Next
                ' The closing total row repeats totalCost, and its column 1 is shaded orange.
                Grid3.AddItem(ResourceKeys.CellText.TotalPrefix & GetResourceObject(100022) & Format(totalCost, GetResourceObject(5492)))
                range = Grid3.GetCellRange(Grid3.Rows.Count - 1, 1, Grid3.Rows.Count - 1, 1)
                range.StyleNew.BackColor = Color.Orange
            ElseIf buttonText = GetResourceObject(294796) Then
                ToolStripStatusLabel1.Text = Nothing
                ToolStripStatusLabel1.Visible = False
                StatusStrip1.Refresh()
                BewerteProduktionsPlan()
            End If
        End Sub

    End Class
End Namespace
