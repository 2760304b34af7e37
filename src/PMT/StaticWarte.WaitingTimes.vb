' Runs a period-by-period calculation behind a single button on a form. When the button shows the
' start caption, it reads inputs from text boxes and from Grid3, builds a chain of matrices over
' the periods in form fields, and writes the results to Grid3, ProtGrid and the status bar. When
' the button shows the caption from resource 294796, it clears the status bar and calls
' ResetSimulation. A period with a positive last-column value opens a group that runs until the
' next such period, and that grouping, kept in ThirdColumnCodes and _counts, drives the lead
' times, the grid columns and _matrixE. The matrices are built strictly in order: _matrixB from
' cumulative sums, then _costMatrix, _matrixC and _matrixD, and from _matrixD the lead-time shares
' and the per-group _matrixE. Intermediate matrices go to ProtGrid only while IsPaused is set,
' while the summary tables go to both grids.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class StaticWarte
        Inherits Form

        ''' <summary>
        ''' Handles the two Button1 captions; any other caption does nothing. The text boxes are
        ''' parsed with Val, so non-numeric input becomes 0 instead of raising an error, while the
        ''' CSng reads of Grid3 cells throw on non-numeric content.
        ''' </summary>
        Private Sub CalculateWaitTimes(ByVal sender As Object, ByVal args As EventArgs)
            Dim e, g, i, j, k, n As Integer
            Dim line As String
            Dim workMatrix(30, 30) As Single
            Dim cumulativeValues(100) As Single
            Dim range As CellRange
            Dim totalValue As Single
            Dim buttonText As String
            Dim periodLimit As Integer
            Dim sum, periodValue As Single
            Dim startIndex, endIndex As Integer
            Dim protocolGrid As C1FlexGrid
            Dim distance As Integer
            Dim lastRow As Integer

            buttonText = Button1.Text
            If buttonText = GetResourceObject(5418) & Localization.SharedState.StartSuffix Then
                _periodCount = CInt(Val(NPbox.Text))
                _bestCost = CSng(Val(CVBox.Text))
                Tolerance = CSng(Val(Sbox.Text))
                Offset = CSng(Val(Hbox.Text))
                ' Rows 1 to _periodCount hold one period each, so the grid is sized to
                ' _periodCount + 1 counting row 0.
                Grid3.Rows.Count = _periodCount + 1
                ' Forcing period 1 to a positive value guarantees that it opens the first group,
                ' so _counts(1) is always 1, the else branch below never runs for e = 1, and g in
                ' the Scales loop is set before it is read.
                If LastColumnValues(1) <= 0 Then
                    LastColumnValues(1) = 0.001F
                End If

                ' _counts lists the marked periods in ascending order as a 1-based list of
                ' _replicationCount entries, and _history is the running column-1 total since the
                ' latest marked period. Example: values 5, 3, 4 with periods 1 and 3 marked give
                ' _counts = 1, 3 and _history = 5, 8, 4.
                _replicationCount = 0
                For e = 1 To _periodCount
                    FirstColumnValues(e) = CSng(Grid3(e, 1).ToString())
                    If LastColumnValues(e) > 0 Then
                        ThirdColumnCodes(e) = 1
                        _replicationCount = _replicationCount + 1
                        _counts(_replicationCount) = e
                        _history(e) = FirstColumnValues(e)
                    Else
                        ThirdColumnCodes(e) = 0
                        _history(e) = _history(e - 1) + FirstColumnValues(e)
                    End If
                Next
                ' The sentinel _periodCount + 1 closes the last group, so _counts(g + 1) - 1 is
                ' the last period of every group, and ThirdColumnCodes(_periodCount + 1) = 1 lets
                ' the column-9 test look one period ahead. Example: _counts = 1, 3 over four
                ' periods plus sentinel 5 gives groups 1–2 and 3–4.
                _replicationCount = _replicationCount + 1
                _counts(_replicationCount) = _periodCount + 1
                ThirdColumnCodes(_periodCount + 1) = 1

                protocolGrid = ProtGrid
                protocolGrid.Clear(ClearFlags.All)
                If IsPaused Then
                    protocolGrid.Rows.Count = 0
                Else
                    protocolGrid.Rows.Count = 0
                End If
                ' ProtGrid gets one column per period plus two more, for the row label and index
                ' _periodCount + 1. Up to 15 columns share the visible width evenly; beyond that
                ' each column still takes a fifteenth of it. Column 0 keeps its width.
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

                Array.Clear(workMatrix, 0, workMatrix.Length)
                Array.Clear(_bufferLevels, 0, _bufferLevels.Length)
                ToolStripStatusLabel1.Text = Nothing
                ToolStripProgressBar1.Visible = False
                StatusStrip1.Refresh()

                For n = 1 To _periodCount
                    FirstColumnValues(n) = CSng(Grid3(n, 1).ToString())
                Next

                ' A positive _bestCost derives column 2 as column 1 times _bestCost and writes it
                ' back; otherwise the values already in column 2 are used. Example: _bestCost 0.2
                ' and a column-1 value of 50 give 10.
                If _bestCost > 0 Then
                    For n = 1 To _periodCount
                        SecondColumnValues(n) = FirstColumnValues(n) * _bestCost
                    Next
                    For n = 1 To _periodCount
                        Grid3(n, 2) = Format(SecondColumnValues(n), GetResourceObject(5492))
                    Next
                Else
                    For n = 1 To _periodCount
                        SecondColumnValues(n) = CSng(Grid3(n, 2).ToString())
                    Next
                End If

                LastColumnValues(0) = 0
                ' cumulativeValues(k) is the running total of LastColumnValues up to period k.
                ' Indices 0 and _periodCount + 1, both read by the matrix loop below, stay 0
                ' because the local array starts zeroed.
                cumulativeValues(1) = LastColumnValues(1)
                For n = 2 To _periodCount
                    cumulativeValues(n) = cumulativeValues(n - 1) + LastColumnValues(n)
                Next

                FirstColumnValues(0) = 0
                ' _minimumStock is the running column-1 total, and _limits is the running total of
                ' squared column-2 values; _lowerLimits is its square root, so spreads add in
                ' quadrature. Example: column-2 values 3 and 4 give _limits 9, 25 and _lowerLimits
                ' 3, 5. Index 1 copies the column-2 value directly.
                _minimumStock(1) = FirstColumnValues(1)
                _limits(1) = CSng(SecondColumnValues(1) ^ 2)
                _lowerLimits(1) = SecondColumnValues(1)
                For n = 2 To _periodCount
                    _minimumStock(n) = _minimumStock(n - 1) + FirstColumnValues(n)
                    _limits(n) = CSng(_limits(n - 1) + SecondColumnValues(n) ^ 2)
                    _lowerLimits(n) = CSng(Math.Sqrt(_limits(n)))
                Next
                LastColumnValues(_periodCount + 1) = 0

                ' The IsPaused blocks only build strings and add rows to ProtGrid; they change no
                ' computed values, so the results are the same either way.
                If IsPaused Then
                    line = ""
                    For n = 0 To _periodCount
                        line = line & GetResourceObject(5522) & Format(n, GetResourceObject(2254))
                    Next
                    ProtGrid.AddItem(line)
                    line = GetResourceObject(294030)
                    line = line & GetResourceObject(5522) & Format(LastColumnValues(0), GetResourceObject(2254))
                    For n = 1 To _periodCount
                        line = line & GetResourceObject(5522) & FormatValue(LastColumnValues(n))
                    Next
                    ProtGrid.AddItem(line)
                End If

                If IsPaused Then
                    line = GetResourceObject(294060)
                    ProtGrid.AddItem(line)
                End If

                ' Each entry is standardised by _lowerLimits(j), passed through
                ' ComputeStandardNormalLoss and scaled back. Example: cumulativeValues(k) = 120,
                ' _minimumStock(j) = 100 and _lowerLimits(j) = 10 give 10 ×
                ' ComputeStandardNormalLoss(2). A zero _lowerLimits(j) makes the Single division yield
                ' Infinity or NaN instead of throwing.
                For j = 0 To _periodCount + 1
                    For k = 0 To _periodCount + 1
                        _penalty = (cumulativeValues(k) - _minimumStock(j)) / _lowerLimits(j)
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

                ' _costMatrix is _matrixB shifted down one row: row j ≥ 2 copies row j - 1 of
                ' _matrixB, row 1 is zero past column 0, and row 0 is all zero. Column 0 holds the
                ' column-1 total up to the previous period.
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

                ' For j ≥ 2 and k ≥ 1 each entry becomes _matrixB(j, k) - _matrixB(j - 1, k), and
                ' column 0 becomes _matrixB(j, 0) - _minimumStock(j - 1). The last column is
                ' forced to 0 so the difference step below ends against zero.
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

                ' _matrixD holds the step from column k - 1 to column k of each _matrixC row.
                ' Example: _matrixC(2, 0..2) = 6, 4, 1 gives _matrixD(2, 1) = 2 and _matrixD(2, 2)
                ' = 3. Column 0 of _matrixD is not written here.
                For j = 0 To _periodCount + 1
                    For k = 1 To _periodCount + 1
                        _matrixD(j, k) = _matrixC(j, k - 1) - _matrixC(j, k)
                    Next
                Next

                If IsPaused Then
                    line = GetResourceObject(294440)
                    ProtGrid.AddItem(line)
                    line = ""
                    For n = 0 To _periodCount
                        line = line & GetResourceObject(5522) & Format(n, GetResourceObject(2254))
                    Next
                    ProtGrid.AddItem(line)
                    For j = 1 To _periodCount
                        line = Format(j, GetResourceObject(2254)) & GetResourceObject(5522)
                        For k = 1 To _periodCount + 1
                            ' For entries right of the diagonal (k > j), the distance k - j is
                            ' appended between two resource labels, unless the formatted value
                            ' equals the resource 33012 text, in which case the cell is left
                            ' empty.
                            distance = k - j
                            If distance > 0 Then
                                If FormatValue(_matrixD(j, k)) <> GetResourceObject(33012) Then
                                    line = line & GetResourceObject(5522) & FormatValue(_matrixD(j, k)) & GetResourceObject(294588) & distance.ToString() & GetResourceObject(5740)
                                Else
                                    line = line & GetResourceObject(5522)
                                End If
                            Else
                                line = line & GetResourceObject(5522) & FormatValue(_matrixD(j, k))
                            End If
                        Next
                        ProtGrid.AddItem(line)
                    Next
                End If

                ' _leadTimes(e) sums _matrixD(k - e, k) over every marked period k, including the
                ' sentinel, skipping rows at 0 or below. Dividing by _minimumStock(_periodCount),
                ' the column-1 total, turns these sums into shares, and _leadTimes(0) takes
                ' whatever the shares leave to 1. Example: shares 0.3 and 0.15 leave 0.55 at index
                ' 0.
                Array.Clear(_leadTimes, 0, _leadTimes.Length)
                periodLimit = _periodCount
                For e = 1 To periodLimit
                    sum = 0
                    For n = 1 To _replicationCount
                        k = _counts(n)
                        If k - e > 0 Then
                            sum = sum + _matrixD(k - e, k)
                        End If
                    Next
                    _leadTimes(e) = sum
                Next
                sum = 0
                For e = 1 To periodLimit
                    _leadTimes(e) = _leadTimes(e) / _minimumStock(_periodCount)
                    sum = sum + _leadTimes(e)
                Next
                _leadTimes(0) = 1 - sum

                ' Called once _leadTimes is complete and before the loop below copies
                ' _adjustedValues, _delays and _cumulativeSurplus into Grid3.
                BewerteProduktionsPlan()

                ' Column 6 shows the last-column value only for marked periods, highlighted blue.
                ' Column 9 is 1 minus _cumulativeSurplus over _history. It is highlighted green on
                ' the last period of each group, found by looking ahead to the next period's code;
                ' the sentinel code makes the final period qualify.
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
                    Grid3(n, 9) = Format(1 - _cumulativeSurplus(n) / _history(n), GetResourceObject(5492))
                    If ThirdColumnCodes(n + 1) = 1 Or n = _periodCount Then
                        range = Grid3.GetCellRange(n, 9, n, 9)
                        range.StyleNew.BackColor = Color.LightGreen
                    Else
                        range = Grid3.GetCellRange(n, 9, n, 9)
                        range.StyleNew.BackColor = Color.White
                    End If
                Next

                ' Column 10 gets one cost per group: it is written on the group's last row when
                ' the next marked period starts, and after the loop for the final group. A marked
                ' period with a last-column value above 0.95 adds Tolerance, and every period adds
                ' Offset times _adjustedValues. Example: Tolerance 50, Offset 2 and
                ' _adjustedValues 10 and 5 give 50 + 20 + 10 = 80.
                range = Grid3.GetCellRange(1, 10, _periodCount, 10)
                range.Clear(ClearFlags.Content)
                For n = 1 To _periodCount
                    If ThirdColumnCodes(n) = 1 Then
                        If LastColumnValues(n) > 0.95 Then
                            totalValue = totalValue + Tolerance
                        End If
                        If n > 1 Then
                            Grid3(n - 1, 10) = Format(periodValue, GetResourceObject(5492))
                        End If
                        If LastColumnValues(n) > 0.95 Then
                            periodValue = Tolerance
                        End If
                    End If
                    totalValue = totalValue + Offset * _adjustedValues(n)
                    periodValue = periodValue + Offset * _adjustedValues(n)
                Next
                Grid3(_periodCount, 10) = Format(periodValue, GetResourceObject(5492))
                ToolStripStatusLabel1.Text = GetResourceObject(212506) & Format(totalValue, GetResourceObject(5492))

                ' Scales holds, at each group's first period, that group's column-1 total; g
                ' tracks the current group start.
                Array.Clear(Scales, 0, Scales.Length)
                For n = 1 To _periodCount
                    If LastColumnValues(n) > 0 Then
                        g = n
                        Scales(n) = FirstColumnValues(n)
                    Else
                        Scales(g) = Scales(g) + FirstColumnValues(n)
                    End If
                Next

                ' Only columns of periods that start a group are filled. g counts the groups, so
                ' _counts(g) and _counts(g + 1) - 1 bound the group's periods. Row 0 sums _matrixD
                ' over the group's rows and columns 1 to startIndex, plus the last row's diagonal
                ' entry when the group spans several periods. Row e sums the entries e columns
                ' right of the diagonal across the group's rows. Every row is divided by
                ' Scales(n).
                Array.Clear(_matrixE, 0, _matrixE.Length)
                g = 0
                For n = 1 To _periodCount
                    If LastColumnValues(n) > 0 Then
                        g = g + 1
                        startIndex = _counts(g)
                        endIndex = _counts(g + 1) - 1
                        sum = 0
                        For e = startIndex To endIndex
                            For i = 1 To startIndex
                                sum = sum + _matrixD(e, i)
                            Next
                        Next
                        If endIndex > startIndex Then
                            sum = sum + _matrixD(endIndex, endIndex)
                        End If
                        _matrixE(0, n) = sum / Scales(n)
                        Array.Clear(_gradient, 0, _gradient.Length)
                        For i = startIndex To endIndex
                            For e = 1 To _periodCount
                                ' The bound keeps i + e within column _periodCount + 1, the last
                                ' column filled in _matrixD.
                                If i + e <= _periodCount + 1 Then
                                    sum = _matrixD(i, i + e)
                                    _gradient(e) = _gradient(e) + sum
                                End If
                            Next
                        Next
                        For e = 1 To _periodCount
                            _matrixE(e, n) = _gradient(e) / Scales(n)
                        Next
                    End If
                Next

                ' LowerBound adds rows 0 to MaxIterations of _matrixE in column SelectedPeriod.
                ' That column is non-zero only when SelectedPeriod starts a group, since every
                ' other column was cleared.
                LowerBound = 0
                For e = 0 To MaxIterations
                    LowerBound = LowerBound + _matrixE(e, SelectedPeriod)
                Next

                ' After the loop, g is the number of groups, so ProtGrid is widened to hold a
                ' label column plus one column per group for the tables below.
                If ProtGrid.Cols.Count < g + 1 Then
                    ProtGrid.Cols.Count = g + 1
                End If

                ' _maxCost totals the positive last-column values, that is, those of the marked
                ' periods. The summary line pairs it with totalValue in both grids.
                _maxCost = 0
                line = GetResourceObject(101880)
                For n = 1 To _periodCount
                    If LastColumnValues(n) > 0 Then
                        _maxCost = _maxCost + LastColumnValues(n)
                    End If
                Next
                line = GetResourceObject(294600) & Format(_maxCost, GetResourceObject(2254)) & GetResourceObject(294676) & Format(totalValue, GetResourceObject(5492))
                ProtGrid.AddItem(line)
                Grid3.AddItem(line)

                line = GetResourceObject(101880)
                For n = 1 To _periodCount
                    If LastColumnValues(n) > 0 Then
                        line = line & GetResourceObject(294688) & Format(n, GetResourceObject(2254)) & GetResourceObject(294702)
                    End If
                Next
                ProtGrid.AddItem(line)
                Grid3.AddItem(line)

                ' cumulativeMatrix keeps, per group column, the running total of _matrixE down the
                ' rows; entries at or below 1E-5 are neither added nor printed and stay 0. Only
                ' rows whose text contains the resource 7844 string reach the grids.
                Dim cumulativeMatrix(31, 31) As Single
                For e = 0 To _periodCount
                    line = Format(e, GetResourceObject(2254))
                    For n = 1 To _periodCount
                        If LastColumnValues(n) > 0 Then
                            If _matrixE(e, n) > 0.00001 Then
                                If e = 0 Then
                                    cumulativeMatrix(e, n) = _matrixE(e, n)
                                Else
                                    cumulativeMatrix(e, n) = cumulativeMatrix(e - 1, n) + _matrixE(e, n)
                                End If
                                line = line & GetResourceObject(5522) & Format(_matrixE(e, n), GetResourceObject(6982))
                            Else
                                line = line & GetResourceObject(5522)
                            End If
                        End If
                    Next
                    If InStr(line, GetResourceObject(7844)) <> 0 Then
                        ProtGrid.AddItem(line)
                        Grid3.AddItem(line)
                    End If
                Next

                ' Grid3 is set back to 11 columns, indices 0 to 10 as used by the period table,
                ' before the cumulative table is added.
                Grid3.ScrollBars = ScrollBars.Both
                Grid3.Cols.Count = 11
                line = GetResourceObject(101880)
                For n = 1 To _periodCount
                    If LastColumnValues(n) > 0 Then
                        line = line & GetResourceObject(294688) & Format(n, GetResourceObject(2254)) & GetResourceObject(294718)
                    End If
                Next
                ProtGrid.AddItem(line)
                Grid3.AddItem(line)

                For e = 0 To _periodCount
                    line = Format(e, GetResourceObject(2254))
                    For n = 1 To _periodCount
                        If LastColumnValues(n) > 0 Then
                            If _matrixE(e, n) > 0.00001 Then
                                line = line & GetResourceObject(5522) & Format(cumulativeMatrix(e, n), GetResourceObject(6982))
                            Else
                                line = line & GetResourceObject(5522)
                            End If
                        End If
                    Next
                    If InStr(line, GetResourceObject(7844)) <> 0 Then
                        ProtGrid.AddItem(line)
                        Grid3.AddItem(line)
                    End If
                    ' When e reaches MaxIterations, the row that is last in Grid3 at that moment
                    ' is coloured green. Any exception from the range lookup is swallowed so the
                    ' listing continues.
                    Try
                        If e = MaxIterations Then
                            lastRow = Grid3.Rows.Count - 1
                            range = Grid3.GetCellRange(lastRow, 0, lastRow, Grid3.Cols.Count - 1)
                            range.StyleNew.BackColor = Color.LightGreen
                        End If
                    Catch ex As Exception
                    End Try
                Next

                ' The lead-time table lists only indices whose share exceeds 1E-6, with the
                ' running total in the third column. The final total row is marked orange in
                ' column 1.
                Grid3.AddItem(GetResourceObject(294736))
                Grid3.AddItem(GetResourceObject(294760))
                sum = 0
                For e = 0 To periodLimit
                    If _leadTimes(e) > 0.000001 Then
                        sum = sum + _leadTimes(e)
                        Grid3.AddItem(Format(e, GetResourceObject(2254)) & GetResourceObject(5522) & Format(_leadTimes(e), GetResourceObject(6982)) & GetResourceObject(5522) & Format(sum, GetResourceObject(6982)))
                    End If
                Next
                Grid3.AddItem(Localization.SharedState.TotalLabel & GetResourceObject(100022) & Format(totalValue, GetResourceObject(5492)))
                range = Grid3.GetCellRange(Grid3.Rows.Count - 1, 1, Grid3.Rows.Count - 1, 1)
                range.StyleNew.BackColor = Color.Orange
            ElseIf buttonText = GetResourceObject(294796) Then
                ToolStripStatusLabel1.Text = Nothing
                ToolStripStatusLabel1.Visible = False
                StatusStrip1.Refresh()
                ResetSimulation()
            End If
        End Sub

    End Class
End Namespace
