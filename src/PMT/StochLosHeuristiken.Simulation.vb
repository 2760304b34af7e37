' Runs a Monte Carlo simulation of stock over the periods _periodIndex to _currentPeriod and
' writes the inputs, the per-run details and the averaged results into the grid returned by
' GetFg1. Each run draws a normally distributed loss for every period, carries stock forward from
' one period to the next, adds Buffer at replenishment periods, and adds shortfall, deficit and
' remaining stock into per-period sum arrays. After all runs, those sums are divided by the number
' of completed runs (_elapsedTicks), and counters and totals go into summary rows below row
' IterationCount. BaseValues, MaxStocks, Buffer and PeriodMarkers are read by period index.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class StochLosHeuristiken
        Inherits System.Windows.Forms.Form

        Private Sub FillStochLossGrid()
            Dim period As Integer
            Dim iteration As Long
            Dim lossValue As Single, maxStock As Single, baseValue As Single, shortfall As Single, available As Single, totalStock As Single
            ' Per-period arrays hold indices 0 to 50, so _currentPeriod must not exceed 50 and
            ' _periodIndex must be at least 1, because index _periodIndex - 1 is used as the
            ' starting slot.
            Dim losses(50) As Single
            Dim stock(50) As Single
            Dim deficit(50) As Single
            Dim spareA(50) As Single
            Dim shortfalls(50) As Single
            Dim carryOver(50) As Single
            Dim spareB(50) As Single
            Dim sumShortfalls(50) As Single
            Dim sumLosses(50) As Single
            Dim reserve(50) As Single
            Dim extraSumsA(50) As Single
            Dim extraSumsB(50) As Single
            Dim sumStock(50) As Single
            Dim sumDeficit(50) As Single
            Dim totalLoss As Single, totalShortfall As Single
            ' These Long counters start at zero and keep accumulating across all runs. They are
            ' not reset per run.
            Dim nonNegativeCount As Long, periodCount As Long, stockedCount As Long, replenishCount As Long
            Dim range As CellRange
            Dim shortfallAcc As Single, lossAcc As Single
            Dim expectedValue As Double
            Dim runCount As Long

            totalStock = 0
            SetToolStripItemText(GetStatusLabel(Me), Nothing)
            ' The run count comes straight from the text box. CLng throws if the text cannot be
            ' converted to a number.
            runCount = CLng(GetTextBoxText(GetRepBox(Me)))
            ' _elapsedTicks counts the runs started so far. The averages in the evaluation section
            ' divide by it.
            _elapsedTicks = 0

            ' Kopfzeile
            GetFg1(Me)
            SetGridCell(GetFg1(Me), 0, 0, ResolveIndexedValue(7742))
            SetGridCell(GetFg1(Me), 0, 1, ResolveIndexedValue(288750))
            SetGridCell(GetFg1(Me), 0, 2, ConcatTwo(Localization.SharedState.ErrorText, ResolveIndexedValue(292498)))
            SetGridCell(GetFg1(Me), 0, 3, ResolveIndexedValue(291420))
            SetGridCell(GetFg1(Me), 0, 4, ResolveIndexedValue(298170))
            SetGridCell(GetFg1(Me), 0, 5, ResolveIndexedValue(291988))
            SetGridCell(GetFg1(Me), 0, 6, ResolveIndexedValue(288850))
            SetGridCell(GetFg1(Me), 0, 7, ResolveIndexedValue(292530))

            ' Writes the period numbers into column 0, one row per period, so grid row numbers
            ' equal period numbers.
            For period = _periodIndex To _currentPeriod
                GetFg1(Me)
                SetGridCell(GetFg1(Me), period, 0, period)
            Next

            For period = 0 To GetColumnCount(GetGridColumns(GetFg1(Me))) - 1
                SetRowColTextAlign(GetColumnAt(GetGridColumns(GetFg1(Me)), period), TextAlignEnum.RightCenter)
            Next

            ' Row 0 is the header row. The same accent colour is applied again after the
            ' evaluation.
            range = GetCellRange11(GetFg1(Me), 0, 0, 0, GetColumnCount(GetGridColumns(GetFg1(Me))) - 1)
            SetCellStyleBackColor(range.StyleNew, Helpers.FlexGridHelpers.AccentColor)

            ' Ausgangswerte je Periode
            For period = _periodIndex To _currentPeriod
                SetColumnWidth(GetColumnAt(GetGridColumns(GetFg1(Me)), 0), 50)
                SetGridCell(GetFg1(Me), period, 0, period)
                SetGridCell(GetFg1(Me), period, 1, FormatValue(BaseValues(period), ResolveIndexedValue(5492)))
                SetGridCell(GetFg1(Me), period, 2, FormatValue(MaxStocks(period), ResolveIndexedValue(5492)))
                ' Periods with a positive Buffer are replenishment periods. They are shown
                ' highlighted, while all other periods get a placeholder text on white.
                If Buffer(period) > 0 Then
                    SetGridCell(GetFg1(Me), period, 3, FormatValue(Buffer(period), ResolveIndexedValue(5492)))
                    range = GetCellRange11(GetFg1(Me), period, 3, period, 3)
                    SetCellStyleBackColor(range.StyleNew, GetLightSkyBlueColor())
                Else
                    SetGridCell(GetFg1(Me), period, 3, ResolveIndexedValue(33012))
                    range = GetCellRange11(GetFg1(Me), period, 3, period, 3)
                    SetCellStyleBackColor(range.StyleNew, GetWhiteColor())
                End If
            Next

            ClearArrayRange(extraSumsA, 0, extraSumsA.Length)
            ClearArrayRange(extraSumsB, 0, extraSumsB.Length)
            ClearArrayRange(sumShortfalls, 0, sumShortfalls.Length)
            ClearArrayRange(stock, 0, stock.Length)

            ' Simulationsläufe
            For iteration = 1 To runCount
                _elapsedTicks += 1
                ' Slot _periodIndex - 1 acts as the stock before the first period, so every run
                ' starts from zero stock.
                stock(_periodIndex - 1) = 0
                carryOver(_periodIndex - 1) = 0
                reserve(_periodIndex - 1) = 0
                shortfallAcc = 0
                lossAcc = 0

                If ShowDetails Then
                    ' In detail mode, columns 2 to 6 of rows 1 to IterationCount are wiped at the
                    ' start of each run, so only the current run's values are visible.
                    range = GetCellRange11(GetFg1(Me), 1, 2, IterationCount, 6)
                    range.Clear(ClearFlags.Content)
                    range.Clear(ClearFlags.Style)
                End If

                For period = _periodIndex To _currentPeriod
                    baseValue = BaseValues(period)
                    maxStock = MaxStocks(period)
                    ' The loss is baseValue plus NextStandardNormal() scaled by maxStock. For example,
                    ' 0.25 * 40 + 10 = 20. Both inputs pass through a text round trip before use.
                    lossValue = NextStandardNormal() * ConvertToFloat(FloatToText(maxStock)) + ConvertToFloat(FloatToText(baseValue))
                    losses(period) = lossValue
                    sumLosses(period) = sumLosses(period) + lossValue
                    totalLoss += lossValue

                    ' Stock carries over from the previous period and is topped up only in
                    ' replenishment periods.
                    If Buffer(period) > 0 Then
                        stock(period) = stock(period - 1) + Buffer(period)
                    Else
                        stock(period) = stock(period - 1)
                    End If

                    ' A negative stock counts as nothing available, so an earlier deficit does not
                    ' reduce the current shortfall further.
                    If stock(period) > 0 Then
                        available = stock(period)
                    Else
                        available = 0
                    End If

                    ' Shortfall is the part of this period's loss that the available stock cannot
                    ' cover. Example: stock 5 and loss 8 give shortfall 3 and stock -3. In the
                    ' next period with no buffer, a loss of 4 gives shortfall 4 (not 7) and stock
                    ' -7. A negative loss always gives shortfall 0.
                    If available < lossValue Then
                        shortfall = lossValue - available
                        shortfalls(period) = shortfall
                        sumShortfalls(period) = sumShortfalls(period) + shortfall
                        totalShortfall += shortfall
                    Else
                        shortfalls(period) = 0
                    End If

                    stock(period) = stock(period) - lossValue

                    ' Deficit is the amount of negative stock after the loss. Only non-negative
                    ' end stock adds to sumStock and to nonNegativeCount.
                    If stock(period) < 0 Then
                        deficit(period) = -stock(period)
                        sumDeficit(period) = sumDeficit(period) + deficit(period)
                    Else
                        nonNegativeCount += 1
                        deficit(period) = 0
                        sumStock(period) = sumStock(period) + stock(period)
                    End If

                    ' periodCount counts every period of every run and is the denominator for the
                    ' share of periods without shortage.
                    periodCount += 1

                    If ShowDetails Then
                        ' Detail mode replaces the header texts of columns 2 to 5 and 7 with
                        ' labels for the per-run values.
                        SetGridCell(GetFg1(Me), 0, 2, Localization.SharedState.ReplenishmentLabel)
                        SetGridCell(GetFg1(Me), 0, 3, Localization.SharedState.LossLabel)
                        SetGridCell(GetFg1(Me), 0, 4, Localization.SharedState.ShortfallLabel)
                        SetGridCell(GetFg1(Me), 0, 5, Localization.SharedState.StockLabel)
                        SetGridCell(GetFg1(Me), 0, 7, ResolveIndexedValue(298190))
                        SetGridCell(GetFg1(Me), period, 2, FormatValue(Buffer(period), ResolveIndexedValue(5492)))
                        SetGridCell(GetFg1(Me), period, 3, FormatValue(losses(period), ResolveIndexedValue(5492)))
                        SetGridCell(GetFg1(Me), period, 4, FormatValue(shortfalls(period), ResolveIndexedValue(5492)))
                        SetGridCell(GetFg1(Me), period, 5, FormatValue(stock(period), ResolveIndexedValue(5492)))
                        ' The ratio is 1 - shortfall / loss, accumulated since the last
                        ' replenishment period, where the sums restart. Example: a replenishment
                        ' period with shortfall 2 and loss 10 shows 0.8. A following period with
                        ' shortfall 3 and loss 5 shows 1 - 5/15 ≈ 0.667.
                        If Buffer(period) > 0 Then
                            shortfallAcc = shortfalls(period)
                            lossAcc = losses(period)
                        Else
                            shortfallAcc += shortfalls(period)
                            lossAcc += losses(period)
                        End If
                        SetGridCell(GetFg1(Me), period, 7, FormatValue(1.0F - shortfallAcc / lossAcc, ResolveIndexedValue(6982)))
                        ' Answering Yes leaves the whole method at once, so the evaluation and
                        ' summary rows are not written.
                        If ShowMessageBox(ResolveIndexedValue(298206), MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, ConcatTwo(ResolveIndexedValue(298226), FormatValue(period, ResolveIndexedValue(2254)))) = MsgBoxResult.Yes Then
                            Exit Sub
                        End If
                    End If
                Next

                ' Only the inner periods are checked. A replenishment there counts as covered when
                ' the stock left after the previous period's loss is still positive.
                For period = _periodIndex + 1 To _currentPeriod - 1
                    If Buffer(period) > 0 Then
                        If stock(period - 1) > 0 Then
                            stockedCount += 1
                        End If
                        replenishCount += 1
                    End If
                Next

                ' The last period is always counted as one more replenishment point for each run.
                ' It counts as covered if its end stock is positive.
                If stock(_currentPeriod) > 0 Then
                    stockedCount += 1
                End If
                replenishCount += 1

                ' Shows the number of runs completed so far in the status label.
                SetToolStripItemText(GetStatusLabel(Me), ConcatTwo(ResolveIndexedValue(298250), FormatValue(_elapsedTicks, ResolveIndexedValue(2254))))
            Next

            ' Auswertung
            GetFg1(Me)
            ' Summary rows start below row IterationCount. Rows +4 to +6 hold covered
            ' replenishments, all replenishments and their ratio.
            SetGridCell(GetFg1(Me), IterationCount + 4, 0, Localization.SharedState.CoveredCountLabel)
            SetGridCell(GetFg1(Me), IterationCount + 4, 2, FormatValue(stockedCount, ResolveIndexedValue(2254)))
            SetGridCell(GetFg1(Me), IterationCount + 5, 0, Localization.SharedState.ReplenishmentCountLabel)
            SetGridCell(GetFg1(Me), IterationCount + 5, 2, FormatValue(replenishCount, ResolveIndexedValue(2254)))
            SetGridCell(GetFg1(Me), IterationCount + 6, 0, ResolveIndexedValue(298278))
            SetGridCell(GetFg1(Me), IterationCount + 6, 2, FormatValue(stockedCount / replenishCount, ResolveIndexedValue(2452)))

            expectedValue = 0
            shortfallAcc = 0
            lossAcc = 0
            ' Columns 4 to 6 are overwritten with per-run averages of end stock, deficit and
            ' shortfall. The ratio in column 7 is recomputed from the summed values, restarting at
            ' replenishment periods in the same way as the detail view.
            For period = _periodIndex To _currentPeriod
                totalStock += sumStock(period)
                GetFg1(Me)
                SetGridCell(GetFg1(Me), period, 4, FormatValue(sumStock(period) / _elapsedTicks, ResolveIndexedValue(5492)))
                SetGridCell(GetFg1(Me), period, 5, FormatValue(sumDeficit(period) / _elapsedTicks, ResolveIndexedValue(6982)))
                SetGridCell(GetFg1(Me), period, 6, FormatValue(sumShortfalls(period) / _elapsedTicks, ResolveIndexedValue(6982)))
                ' Average end stock of each period is weighted by AverageValue and added to the
                ' expected value.
                expectedValue += sumStock(period) / _elapsedTicks * AverageValue
                If Buffer(period) > 0 Then
                    shortfallAcc = sumShortfalls(period)
                    lossAcc = sumLosses(period)
                Else
                    shortfallAcc += sumShortfalls(period)
                    lossAcc += sumLosses(period)
                End If
                SetGridCell(GetFg1(Me), period, 7, FormatValue(1.0F - shortfallAcc / lossAcc, ResolveIndexedValue(6982)))
                ' The average shortfall cell is highlighted green when the next period is marked
                ' in PeriodMarkers, or when the period equals IterationCount.
                If PeriodMarkers(period + 1) = 1 Or period = IterationCount Then
                    range = GetCellRange11(GetFg1(Me), period, 6, period, 6)
                    SetCellStyleBackColor(range.StyleNew, GetLightGreenColor())
                Else
                    range = GetCellRange11(GetFg1(Me), period, 6, period, 6)
                    SetCellStyleBackColor(range.StyleNew, GetWhiteColor())
                End If
            Next

            ' Each period marked with 1 in PeriodMarkers adds a fixed Increment to the expected
            ' value.
            For period = _periodIndex To _currentPeriod
                If PeriodMarkers(period) = 1 Then
                    expectedValue += Increment
                End If
            Next

            range = GetCellRange11(GetFg1(Me), 0, 0, 0, GetColumnCount(GetGridColumns(GetFg1(Me))) - 1)
            SetCellStyleBackColor(range.StyleNew, Helpers.FlexGridHelpers.AccentColor)

            Dim grid As Object = GetFg1(Me)
            ' Rows +1 to +3 show the periods with non-negative end stock, all simulated periods
            ' and their ratio.
            SetGridCell(GetFg1(Me), IterationCount + 1, 0, Localization.SharedState.NoShortageCountLabel)
            SetGridCell(GetFg1(Me), IterationCount + 1, 2, FormatValue(nonNegativeCount, ResolveIndexedValue(2254)))
            SetGridCell(GetFg1(Me), IterationCount + 2, 0, Localization.SharedState.PeriodCountLabel)
            SetGridCell(GetFg1(Me), IterationCount + 2, 2, FormatValue(periodCount, ResolveIndexedValue(2254)))
            SetGridCell(GetFg1(Me), IterationCount + 3, 0, ResolveIndexedValue(298298))
            SetGridCell(GetFg1(Me), IterationCount + 3, 2, FormatValue(nonNegativeCount / periodCount, ResolveIndexedValue(2452)))
            SetGridCell(GetFg1(Me), IterationCount + 7, 0, Localization.SharedState.ShortfallLabel)
            SetGridCell(GetFg1(Me), IterationCount + 7, 2, FormatValue(totalShortfall, ResolveIndexedValue(5492)))
            SetGridCell(GetFg1(Me), IterationCount + 8, 0, Localization.SharedState.LossLabel)
            SetGridCell(GetFg1(Me), IterationCount + 8, 2, FormatValue(totalLoss, ResolveIndexedValue(5492)))
            SetGridCell(GetFg1(Me), IterationCount + 9, 0, Localization.SharedState.ExpectedValueLabel)
            SetGridCell(GetFg1(Me), IterationCount + 9, 2, FormatValue(expectedValue, ResolveIndexedValue(5492)))
            SetGridCell(GetFg1(Me), IterationCount + 10, 0, ResolveIndexedValue(252200))
            ' The overall ratio is 1 - totalShortfall / totalLoss, taken over every period of
            ' every run.
            SetGridCell(GetFg1(Me), IterationCount + 10, 2, FormatValue(1.0F - totalShortfall / totalLoss, ResolveIndexedValue(2452)))
            ' Left-aligns the label column of the ten summary rows, overriding the right alignment
            ' set for all columns earlier.
            range = GetCellRange11(grid, IterationCount + 1, 0, IterationCount + 10, 0)
            SetCellTextAlign(range.StyleNew, TextAlignEnum.LeftCenter)

            AutoSizeGridColumns(Nothing, Nothing)
        End Sub
    End Class
End Namespace
