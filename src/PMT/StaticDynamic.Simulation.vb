' Runs a Monte Carlo stock simulation over periods _gridRow to _gridColumn and writes per-period
' and summary statistics into Grid1. Each run draws a uniform random demand per period from
' _baseValues and _scaledValues. In periods where _buffer is positive, stock is restocked to that
' level; otherwise it is carried over. Shortages, backlogs and cumulative sums go into local
' arrays. Form fields (_startTicks, _elapsedTicks, _scrollPosition, _lastPosition, _serviceLevel,
' _totalDemand) accumulate across runs and feed ratio rows placed below the period rows, while a
' single run also shows its sampled demands and passes its stock path to BuildChart.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class StaticDynamic
        Inherits Form

        Private Sub RunSimulation()
            Dim iPer As Integer
            Dim lRun As Long
            Dim sDemand, sRange, sBase, sShortage, sStock As Single
            ' Arrays are indexed by period 0 to 20, so _gridColumn must stay within 20; index
            ' _gridRow - 1 holds the opening state before the first simulated period.
            Dim saDemand(20), saStock(20), saShortage(20), saBacklog(20), saShortageCum(20), saDemandCum(20), saSpare(20) As Single
            Dim lRuns As Long
            Dim crRange As CellRange
            Dim saShortageSum(20), saDemandSum(20), saShortageCumSum(20), saDemandCumSum(20), saStockPosSum(20), saStockSum(20) As Single
            Dim iSummaryRow As Integer
            Dim sBufferTotal As Single
            Dim crCell As CellRange

            ' Summary rows go at _periodCount + 1 through _periodCount + 9, below the period rows.
            iSummaryRow = _periodCount
            sBufferTotal = 0
            For iPer = _gridRow To _gridColumn
                sBufferTotal += _buffer(iPer)
            Next
            ' With no positive buffer in the range nothing would ever be restocked, so the method
            ' returns before touching the grid.
            If sBufferTotal <= 0 Then
                Exit Sub
            End If
            SimulReset()
            Array.Clear(saShortageSum, 0, saShortageSum.Length)
            Array.Clear(saStockPosSum, 0, saStockPosSum.Length)
            Array.Clear(saShortageCumSum, 0, saShortageCumSum.Length)
            Array.Clear(saDemandCumSum, 0, saDemandCumSum.Length)
            Array.Clear(saDemandCum, 0, saDemandCum.Length)
            Array.Clear(saSpare, 0, saSpare.Length)
            Grid1.Clear(ClearFlags.All)
            ToolStripStatusLabel1.Text = Nothing
            ToolStripStatusLabel1.Visible = False
            StatusStrip1.Refresh()
            ' Val takes the leading number of the text and yields 0 for non-numeric input, in
            ' which case the run loop body does not execute.
            lRuns = CInt(Val(RepBox.Text))
            _lastCalcTicks = 0
            Grid1.Clear()
            Grid1(0, 0) = ""
            Grid1(0, 1) = ""
            Grid1(0, 2) = Localization.SharedState.ErrorText & ""
            Grid1(0, 3) = ""
            Grid1(0, 4) = ""
            Grid1(0, 5) = ""
            Grid1(0, 6) = ""
            For iPer = 0 To Grid1.Cols.Count - 1
                Grid1.Cols(iPer).TextAlign = TextAlignEnum.RightCenter
            Next
            crRange = Grid1.GetCellRange(0, 0, 0, Grid1.Cols.Count - 1)
            crRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            ' Clamped so that _gridRow - 1 is a valid array index for the opening state of each
            ' run.
            If _gridRow < 1 Then
                _gridRow = 1
            End If
            For iPer = _gridRow To _gridColumn
                Grid1.Cols(0).Width = 50
                Grid1(iPer, 0) = iPer
                Grid1(iPer, 1) = Format(_baseValues(iPer), "")
                Grid1(iPer, 2) = Format(_scaledValues(iPer), "")
                Grid1(iPer, 3) = Format(_buffer(iPer), "")
                ' Periods without a buffer show a blank white cell in column 3, marking them as
                ' non-restocking periods.
                If _buffer(iPer) > 0 Then
                    Grid1(iPer, 3) = Format(_buffer(iPer), "")
                Else
                    Grid1(iPer, 3) = ""
                    crRange = Grid1.GetCellRange(iPer, 3, iPer, 3)
                    crRange.StyleNew.BackColor = Color.White
                End If
            Next
            DistributeColumnWidths(Nothing, Nothing)
            Grid1.Refresh()
            With ToolStripProgressBar1
                .Maximum = CInt(lRuns)
                .Value = 0
                .Visible = True
            End With
            StatusStrip1.Refresh()
            ' _lastCalcTicks counts runs so far and is the divisor for the per-period averages in
            ' columns 4 and 5.
            For lRun = 1 To lRuns
                _lastCalcTicks += 1
                ' The bar advances 100 at a time, so it ends at the largest multiple of 100 not
                ' above lRuns.
                If lRun Mod 100 = 0 Then
                    ToolStripProgressBar1.Increment(100)
                End If
                Array.Clear(saStock, 0, saStock.Length)
                Array.Clear(saShortageCum, 0, saShortageCum.Length)
                ' Each run opens with no stock and no cumulative demand or shortage before the
                ' first period.
                saStock(_gridRow - 1) = 0
                saDemandCum(_gridRow - 1) = 0
                saShortageCum(_gridRow - 1) = 0
                For iPer = _gridRow To _gridColumn
                    sBase = _baseValues(iPer)
                    sRange = _scaledValues(iPer)
                    ' Uniform demand between base and base + range; for example base 10, range 5
                    ' and Rnd 0.4 give 12.
                    sDemand = Rnd() * CSng(CStr(sRange)) + CSng(CStr(sBase))
                    saDemand(iPer) = sDemand
                    saDemandSum(iPer) += sDemand
                    _totalDemand += sDemand
                    ' A positive buffer starts a new order cycle: stock is raised to the buffer
                    ' level unless carried stock already exceeds it, and the cycle's cumulative
                    ' demand and shortage restart at this period.
                    If _buffer(iPer) > 0 Then
                        saDemandCum(iPer) = sDemand
                        If saStock(iPer - 1) > _buffer(iPer) Then
                            saStock(iPer) = saStock(iPer - 1)
                        Else
                            saStock(iPer) = _buffer(iPer)
                        End If
                        saShortageCum(iPer) = 0
                    Else
                        saDemandCum(iPer) = saDemandCum(iPer - 1) + sDemand
                        saStock(iPer) = saStock(iPer - 1)
                    End If
                    saDemandCumSum(iPer) += saDemandCum(iPer)
                    ' Negative stock is treated as zero so backlog from an earlier period is not
                    ' counted as shortage again. For example, buffer 30 and demands 18, 15, 14
                    ' leave stock 12, then shortage 3 and stock -3, then shortage 14 (cumulative
                    ' 17) and stock -17.
                    If saStock(iPer) > 0 Then
                        sStock = saStock(iPer)
                    Else
                        sStock = 0
                    End If
                    If sStock < sDemand Then
                        sShortage = sDemand - sStock
                        saShortage(iPer) = sShortage
                        saShortageSum(iPer) += sShortage
                        If _buffer(iPer) > 0 Then
                            saShortageCum(iPer) = sShortage
                        Else
                            saShortageCum(iPer) = saShortageCum(iPer - 1) + sShortage
                        End If
                        saShortageCumSum(iPer) += saShortageCum(iPer)
                        _serviceLevel += sShortage
                    End If
                    ' The full demand is subtracted, so unmet demand stays as negative stock
                    ' carried into the next period.
                    saStock(iPer) = saStock(iPer) - sDemand
                Next
                ' _startTicks counts every simulated period and _elapsedTicks only those ending
                ' with non-negative stock, which also add to the positive-stock sum.
                For iPer = _gridRow To _gridColumn
                    If saStock(iPer) < 0 Then
                        saBacklog(iPer) = -saStock(iPer)
                    Else
                        saBacklog(iPer) = 0
                        _elapsedTicks += 1
                        saStockPosSum(iPer) += saStock(iPer)
                    End If
                    saStockSum(iPer) += saStock(iPer)
                    _startTicks += 1
                Next
                ' A restocking period preceded by positive stock means the previous order cycle
                ' ended without running out. The last period closes the final cycle.
                ' _scrollPosition counts such cycles and _lastPosition counts all closed cycles.
                For iPer = _gridRow + 1 To _gridColumn - 1
                    If _buffer(iPer) > 0 Then
                        If saStock(iPer - 1) > 0 Then
                            _scrollPosition += 1
                            _lastPosition += 1
                        Else
                            _lastPosition += 1
                        End If
                    End If
                Next
                If saStock(_gridColumn) > 0 Then
                    _scrollPosition += 1
                    _lastPosition += 1
                Else
                    _lastPosition += 1
                End If
                ' These three rows are rewritten on every run, so they show totals up to the
                ' current run.
                Grid1(iSummaryRow + 5, 0) = Localization.SharedState.StockedOrdersText
                Grid1(iSummaryRow + 5, 1) = Format(_scrollPosition, "")
                Grid1(iSummaryRow + 4, 0) = Localization.SharedState.OrderPeriodsText
                Grid1(iSummaryRow + 4, 1) = Format(_lastPosition, "")
                Grid1(iSummaryRow + 6, 0) = ""
                Grid1(iSummaryRow + 6, 1) = Format(_scrollPosition / _lastPosition, "")
                For iPer = _gridRow To _gridColumn
                    Grid1(iPer, 4) = Format(saStockPosSum(iPer) / _lastCalcTicks, "")
                    Grid1(iPer, 5) = Format(saShortageCumSum(iPer) / _lastCalcTicks, "")
                    ' Column 6 is one minus the ratio of summed cumulative shortage to summed
                    ' cumulative demand for that period across runs.
                    Grid1(iPer, 6) = Format(1 - saShortageCumSum(iPer) / saDemandCumSum(iPer), "")
                Next
                ' Only a single run shows the sampled demand in column 2, green when below the
                ' base value and red otherwise, and copies end-of-period stock into _chartSeries
                ' for BuildChart.
                If lRuns = 1 Then
                    Grid1(0, 2) = ""
                    For iPer = _gridRow To _gridColumn
                        Grid1(iPer, 2) = Format(saDemand(iPer), "")
                        crCell = Grid1.GetCellRange(iPer, 2, iPer, 2)
                        If saDemand(iPer) < _baseValues(iPer) Then
                            crCell.StyleNew.ForeColor = Color.Green
                        Else
                            crCell.StyleNew.ForeColor = Color.Red
                        End If
                        _chartSeries(iPer) = saStock(iPer)
                    Next
                    BuildChart()
                End If
            Next
            Grid1(iSummaryRow + 1, 0) = Localization.SharedState.PeriodCountText
            Grid1(iSummaryRow + 1, 1) = Format(_startTicks, "")
            Grid1(iSummaryRow + 2, 0) = Localization.SharedState.StockedPeriodsText
            Grid1(iSummaryRow + 2, 1) = Format(_elapsedTicks, "")
            Grid1(iSummaryRow + 3, 0) = ""
            ' Share of simulated periods that ended without backlog.
            Grid1(iSummaryRow + 3, 1) = Format(_elapsedTicks / _startTicks, "")
            Grid1(iSummaryRow + 7, 0) = Localization.SharedState.ShortageTotalText
            Grid1(iSummaryRow + 7, 1) = Format(_serviceLevel, "")
            Grid1(iSummaryRow + 8, 0) = Localization.SharedState.DemandTotalText
            Grid1(iSummaryRow + 8, 1) = Format(_totalDemand, "")
            Grid1(iSummaryRow + 9, 0) = ""
            ' One minus total shortage over total demand across all runs and periods.
            Grid1(iSummaryRow + 9, 1) = Format(1 - _serviceLevel / _totalDemand, "")
            ' Summary labels are left-aligned because every column was right-aligned earlier.
            crRange = Grid1.GetCellRange(iSummaryRow + 1, 0, iSummaryRow + 9, 0)
            crRange.StyleNew.TextAlign = TextAlignEnum.LeftCenter
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Visible = False
            DistributeColumnWidths(Nothing, Nothing)
        End Sub

    End Class
End Namespace
