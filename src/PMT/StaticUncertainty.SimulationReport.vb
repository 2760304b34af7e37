' Runs a Monte Carlo simulation of a stock balance over the periods StatusCode to StartPeriod,
' then writes the inputs, per-period averages and overall ratios into the input grid. Each
' replication draws a demand per period from a normal distribution, with Capacities as spread and
' BaseValues as centre. When Scale is positive it also redraws the replenishment Amounts around
' their restored values, then rolls the balance forward from _runningTotal. Per-period sums are
' kept across runs and divided by RunCount afterwards. A single replication instead shows the
' drawn demands and passes the closing balances to FunktionZeichnen through Weights.
Namespace PMT
Partial Public Class StaticUncertainty
    Inherits System.Windows.Forms.Form


    Private Sub ComputeUncertaintyReport()

        Dim i As Integer
        Dim run As Long
        Dim sample, capacity, baseValue, shortfall, available, surplusTotal As Double
        Dim sampled(), balance(), deficit(), shortfallByPeriod(), cumulativeSample(), reserve() As Double
        Dim replications As Long
        Dim shortfallSum(), sampleSum(), cumulativeShortfall(), cumulativeShortfallSum(), cumulativeSampleSum(), surplusSum(), deficitSum() As Double
        Dim totalDemand, totalShortfall As Double
        Dim surplusSteps, steps, successes, trials As Long
        Dim row As Integer
        Dim range As C1.Win.C1FlexGrid.CellRange
        Dim meanAmount(), sdAmount() As Double
        Dim shortfallAcc, demandAcc, expectedCost As Double
        Dim period As Integer
        Dim cellRange As C1.Win.C1FlexGrid.CellRange

        ' All per-period arrays cover indices 0 to 50, so StartPeriod must not exceed 50, and
        ' StatusCode must be at least 1 because the run loop writes balance(StatusCode - 1).
        ReDim sampled(50)
        ReDim balance(50)
        ReDim deficit(50)
        ReDim shortfallByPeriod(50)
        ReDim cumulativeSample(50)
        ReDim reserve(50)
        ReDim shortfallSum(50)
        ReDim sampleSum(50)
        ReDim cumulativeShortfall(50)
        ReDim cumulativeShortfallSum(50)
        ReDim cumulativeSampleSum(50)
        ReDim surplusSum(50)
        ReDim deficitSum(50)

        ' Restores the replenishment amounts, because each replication with Scale > 0 overwrites
        ' Amounts with drawn values and a previous call leaves its last run's draws behind.
        For i = 0 To 50
            Amounts(i) = AmountsSnapshot(i)
        Next

        surplusTotal = 0

        SetToolStripItemText(GetStatusLabel(Me), Nothing)

        ' A rounded count of 1 or less changes the heading of column 2, and a count of exactly 1
        ' also turns on the single-run detail display further down.
        replications = CInt(RoundValue(ValueOfText(GetTextBoxText(GetReplicationsBox(Me)))))

        RunCount = 0

        GetInputGrid(Me)

        SetGridCellValue(GetInputGrid(Me), 0, 0, GetResource(7742))

        If replications <= 1 Then
            SetGridCellValue(GetInputGrid(Me), 0, 1, GetResource(276618))
            SetGridCellValue(GetInputGrid(Me), 0, 2, GetResource(33012))
        Else
            SetGridCellValue(GetInputGrid(Me), 0, 1, GetResource(288750))
            SetGridCellValue(GetInputGrid(Me), 0, 2, ConcatStrings(Localization.SharedState.ErrorText, GetResource(288768)))
        End If

        SetGridCellValue(GetInputGrid(Me), 0, 3, GetResource(291420))
        SetGridCellValue(GetInputGrid(Me), 0, 4, GetResource(291432))
        SetGridCellValue(GetInputGrid(Me), 0, 5, GetResource(291446))
        SetGridCellValue(GetInputGrid(Me), 0, 6, GetResource(291460))

        If IsEnabled Then
            SetGridCellValue(GetInputGrid(Me), 0, 7, GetResource(288868))
        Else
            SetGridCellValue(GetInputGrid(Me), 0, 7, GetResource(291472))
        End If

        row = 1

        ' Row 1 holds the starting state: period 0 and the opening balance _runningTotal in the
        ' surplus column.
        SetGridCellValue(GetInputGrid(Me), row, 0, 0)
        SetGridCellValue(GetInputGrid(Me), row, 4, _runningTotal)

        For i = 0 To GetColumnCollectionCount(GetGridCols(GetInputGrid(Me))) - 1
            SetRowColTextAlign(GetColumnAt(GetGridCols(GetInputGrid(Me)), i), C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
        Next

        range = GetGridCellRange(GetInputGrid(Me), 0, 0, 0, GetColumnCollectionCount(GetGridCols(GetInputGrid(Me))) - 1)
        SetCellStyleBackColor(range.StyleNew, Helpers.FlexGridHelpers.AccentColor)

        row = 1

        SetColumnWidth(GetColumnAt(GetGridCols(GetInputGrid(Me)), 0), 50)

        ' Period rows start at row 2, so period i sits in row i - StatusCode + 2.
        For i = StatusCode To StartPeriod

            row += 1

            SetGridCellValue(GetInputGrid(Me), row, 0, i)
            SetGridCellValue(GetInputGrid(Me), row, 1, FormatValue(BaseValues(i), GetResource(5492)))
            SetGridCellValue(GetInputGrid(Me), row, 2, FormatValue(Capacities(i), GetResource(5492)))

            ' Periods without a positive amount show a placeholder text instead of a number, and
            ' both branches set the same white background.
            If Amounts(i) > 0 Then
                SetGridCellValue(GetInputGrid(Me), row, 3, FormatValue(Amounts(i), GetResource(5492)))
                range = GetGridCellRange(GetInputGrid(Me), row, 3, row, 3)
                SetCellStyleBackColor(range.StyleNew, GetWhiteColor())
            Else
                SetGridCellValue(GetInputGrid(Me), row, 3, GetResource(33012))
                range = GetGridCellRange(GetInputGrid(Me), row, 3, row, 3)
                SetCellStyleBackColor(range.StyleNew, GetWhiteColor())
            End If

        Next

        AutoFitGridColumns(Nothing, Nothing)

        RefreshControl(GetInputGrid(Me))

        ClearArrayRange(shortfallSum, 0, shortfallSum.Length)
        ClearArrayRange(surplusSum, 0, surplusSum.Length)
        ClearArrayRange(cumulativeShortfallSum, 0, cumulativeShortfallSum.Length)
        ClearArrayRange(cumulativeSampleSum, 0, cumulativeSampleSum.Length)
        ClearArrayRange(cumulativeSample, 0, cumulativeSample.Length)
        ClearArrayRange(reserve, 0, reserve.Length)

        Dim progress As Object = GetProgressBar(Me)
        SetProgressMaximum(progress, CInt(replications))
        SetProgressValue(progress, 0)
        SetToolStripItemVisible(progress, True)

        RefreshControl(GetStatusBar(Me))

        ReDim meanAmount(50)
        ReDim sdAmount(50)

        ' Mean and spread follow the normal approximation of a binomial with Amounts trials and
        ' probability Scale. For example, Amounts 100 and Scale 0.9 give mean 90 and spread
        ' sqrt(0.9 * 0.1 * 100) = 3. They are fixed before the runs, so redrawn amounts stay
        ' centred on the restored values.
        For period = StatusCode To StartPeriod
            meanAmount(period) = Scale * Amounts(period)
            sdAmount(period) = PowerValue(Scale * (1 - Scale) * Amounts(period), 0.5)
        Next

        For run = 1 To replications

            RunCount += 1

            ' Progress advances in blocks of 100 runs, so the bar can stay up to 99 short of its
            ' maximum until it is reset at the end.
            If run Mod 100 = 0 Then
                IncrementProgress(GetProgressBar(Me), 100)
            End If

            ' Balance and cumulative shortfall restart for every run. cumulativeSample is not
            ' cleared, but each of its entries is rewritten before it is read.
            ClearArrayRange(balance, 0, balance.Length)
            ClearArrayRange(cumulativeShortfall, 0, cumulativeShortfall.Length)

            ' The slot before the first period seeds the roll-forward with the opening balance.
            balance(StatusCode - 1) = _runningTotal
            cumulativeSample(StatusCode - 1) = 0
            cumulativeShortfall(StatusCode - 1) = 0
            balance(0) = _runningTotal

            For i = StatusCode To StartPeriod

                baseValue = BaseValues(i)
                capacity = Capacities(i)

                ' With positive capacity, demand is a normal draw with capacity as standard
                ' deviation and baseValue as mean; for example, a draw of 1.5 with capacity 4 and
                ' base 20 gives 26. Otherwise demand is exactly baseValue.
                If capacity > 0 Then
                    sample = DrawStandardNormal() * ConvertHelperToDouble(DoubleToText(capacity)) + ConvertHelperToDouble(DoubleToText(baseValue))
                Else
                    sample = baseValue
                End If

                ' A drawn amount can be zero or negative, and the rest of this run then treats the
                ' period as having no replenishment.
                If Scale > 0 Then
                    Amounts(i) = DrawStandardNormal() * ConvertHelperToDouble(DoubleToText(sdAmount(i))) + ConvertHelperToDouble(DoubleToText(meanAmount(i)))
                End If

                sampled(i) = sample
                sampleSum(i) += sample
                totalDemand += sample

                ' Cumulative demand restarts at each period with a positive amount and otherwise
                ' adds onto the previous period, giving demand since the last replenishment.
                If Amounts(i) > 0 Then
                    cumulativeSample(i) = sample
                Else
                    cumulativeSample(i) = cumulativeSample(i - 1) + sample
                End If

                cumulativeSampleSum(i) += cumulativeSample(i)

                If Amounts(i) > 0 Then
                    balance(i) = balance(i - 1) + Amounts(i)
                Else
                    balance(i) = balance(i - 1)
                End If

                ' Only a positive balance can serve demand; a negative balance is carried backlog
                ' and leaves nothing available.
                If balance(i) > 0 Then
                    available = balance(i)
                Else
                    available = 0
                End If

                ' Shortfall counts only this period's unmet demand, not backlog from earlier
                ' periods. Example: a previous balance of 20, no amount and demand 30 give a
                ' shortfall of 10 and a balance of -10. If the next period has amount 50 and
                ' demand 30, the stock is 40 before demand, so there is no shortfall and the
                ' balance ends at 10.
                If available < sample Then
                    shortfall = sample - available
                    shortfallByPeriod(i) = shortfall
                    shortfallSum(i) += shortfall

                    If Amounts(i) > 0 Then
                        cumulativeShortfall(i) = shortfall
                    Else
                        cumulativeShortfall(i) = cumulativeShortfall(i - 1) + shortfall
                    End If

                    cumulativeShortfallSum(i) += cumulativeShortfall(i)
                    totalShortfall += shortfall
                End If

                ' The full demand is subtracted even when it exceeds stock, so unmet demand
                ' carries forward as a negative balance.
                balance(i) = balance(i) - sample

                ' A balance of exactly zero counts as a surplus step with zero surplus.
                If balance(i) < 0 Then
                    deficit(i) = -balance(i)
                    deficitSum(i) += deficit(i)
                Else
                    surplusSteps += 1
                    surplusSum(i) += balance(i)
                End If

                steps += 1

            Next

            ' Each interior period with a positive amount is one trial, which succeeds when the
            ' previous period ended with positive stock. The final period adds one more trial
            ' judged on its closing balance, so every run contributes at least one trial.
            For i = StatusCode + 1 To StartPeriod - 1
                If Amounts(i) > 0 Then
                    If balance(i - 1) > 0 Then
                        successes += 1
                        trials += 1
                    Else
                        trials += 1
                    End If
                End If
            Next

            If balance(StartPeriod) > 0 Then
                successes += 1
                trials += 1
            Else
                trials += 1
            End If

            ' Single-run detail writes column 2 at row i + 1, showing a demand below its base
            ' value in green and any other demand in red.
            If replications = 1 Then

                SetGridCellValue(GetInputGrid(Me), 0, 2, GetResource(147660))

                For i = StatusCode To StartPeriod

                    SetGridCellValue(GetInputGrid(Me), i + 1, 2, FormatValue(sampled(i), GetResource(5492)))

                    cellRange = GetGridCellRange(GetInputGrid(Me), i + 1, 2, i + 1, 2)

                    If sampled(i) < BaseValues(i) Then
                        SetCellStyleForeColor(cellRange.StyleNew, GetGreenColor())
                    Else
                        SetCellStyleForeColor(cellRange.StyleNew, GetRedColor())
                    End If

                    ' Weights receives this run's closing balances before FunktionZeichnen is
                    ' called.
                    Weights(i) = CSng(balance(i))

                Next

                FunktionZeichnen()

            End If

        Next

        GetInputGrid(Me)

        ' Summary rows sit at offsets from PeriodCount + 1, with offsets 4 to 6 written here and 1
        ' to 3 and 7 to 10 in the block below. The ratio uses floating-point division, so zero
        ' replications yield NaN rather than an exception.
        SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 4, 0, Localization.SharedState.TrialsLabel)
        SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 4, 2, FormatValue(trials, GetResource(2254)))
        SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 5, 0, Localization.SharedState.SuccessesLabel)
        SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 5, 2, FormatValue(successes, GetResource(2254)))
        SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 6, 0, GetResource(290526))
        SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 6, 2, FormatValue(successes / trials, GetResource(2452)))

        expectedCost = 0

        row = 1

        For i = StatusCode To StartPeriod

            surplusTotal += surplusSum(i)

            GetInputGrid(Me)

            row += 1

            ' Averages divide the cross-run sums by RunCount, which equals the number of completed
            ' replications.
            SetGridCellValue(GetInputGrid(Me), row, 4, FormatValue(surplusSum(i) / RunCount, GetResource(5492)))
            SetGridCellValue(GetInputGrid(Me), row, 5, FormatValue(deficitSum(i) / RunCount, GetResource(5492)))
            SetGridCellValue(GetInputGrid(Me), row, 6, FormatValue(shortfallSum(i) / RunCount, GetResource(5492)))

            ' Each period's average surplus, multiplied by Factor, adds to the expected cost.
            expectedCost += surplusSum(i) / RunCount * Factor

            ' With IsEnabled, the fill-rate accumulators restart at each period whose amount is
            ' positive; when Scale > 0, these are the amounts drawn in the last run. Example: a
            ' shortfall of 5 against a demand of 100 gives 0.95.
            If IsEnabled Then

                If Amounts(i) > 0 Then
                    Visited(i) = 1
                    shortfallAcc = shortfallSum(i)
                    demandAcc = sampleSum(i)
                Else
                    Visited(i) = 0
                    shortfallAcc += shortfallSum(i)
                    demandAcc += sampleSum(i)
                End If

                If demandAcc > 0 Then
                    SetGridCellValue(GetInputGrid(Me), row, 7, FormatValue(1 - shortfallAcc / demandAcc, GetResource(5492)))
                Else
                    SetGridCellValue(GetInputGrid(Me), row, 7, GetResource(33012))
                End If

                ' The shortfall cell is tinted at the last period of each replenishment cycle,
                ' meaning the final period or one followed by a positive amount. OrElse keeps
                ' Amounts(i + 1) from being read when i equals PeriodCount.
                If i = PeriodCount OrElse Amounts(i + 1) > 0 Then
                    range = GetGridCellRange(GetInputGrid(Me), row, 6, row, 6)
                    SetCellStyleBackColor(range.StyleNew, GetLightGreenColor())
                Else
                    range = GetGridCellRange(GetInputGrid(Me), row, 6, row, 6)
                    SetCellStyleBackColor(range.StyleNew, GetWhiteColor())
                End If

            Else

                ' Without IsEnabled, the accumulators run from the first period, so column 7 shows
                ' the fill rate to date; they start from zero because nothing assigns them
                ' earlier.
                shortfallAcc += shortfallSum(i)
                demandAcc += sampleSum(i)

                If demandAcc > 0 Then
                    SetGridCellValue(GetInputGrid(Me), row, 7, FormatValue(1 - shortfallAcc / demandAcc, GetResource(5492)))
                Else
                    SetGridCellValue(GetInputGrid(Me), row, 7, GetResource(33012))
                End If

            End If

        Next

        row = 1

        ' One ExpectedValue is added for each period marked in Visited that still has a positive
        ' amount. Visited is only written when IsEnabled holds, so otherwise flags left from
        ' earlier calls decide.
        For i = StatusCode To StartPeriod
            If Visited(i) = 1 AndAlso Amounts(i) > 0 Then
                expectedCost += ExpectedValue
            End If
        Next

        ' Any exception in this block is swallowed, so the remaining summary rows may stay
        ' unwritten while the progress bar below is still reset.
        Try

            range = GetGridCellRange(GetInputGrid(Me), 0, 0, 0, GetColumnCollectionCount(GetGridCols(GetInputGrid(Me))) - 1)
            SetCellStyleBackColor(range.StyleNew, Helpers.FlexGridHelpers.AccentColor)

            Dim grid As Object = GetInputGrid(Me)

            SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 1, 0, Localization.SharedState.StepsLabel)
            SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 1, 2, FormatValue(steps, GetResource(2254)))
            SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 2, 0, Localization.SharedState.SurplusStepsLabel)
            SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 2, 2, FormatValue(surplusSteps, GetResource(2254)))
            SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 3, 0, GetResource(291968))
            ' The share of period outcomes that end at or above zero, where steps equals
            ' replications times the number of periods.
            SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 3, 2, FormatValue(surplusSteps / steps, GetResource(2452)))
            SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 7, 0, Localization.SharedState.TotalShortfallLabel)
            SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 7, 2, FormatValue(totalShortfall, GetResource(5492)))
            SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 8, 0, Localization.SharedState.TotalDemandLabel)
            SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 8, 2, FormatValue(totalDemand, GetResource(5492)))
            SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 9, 0, Localization.SharedState.ExpectedCostLabel)
            SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 9, 2, FormatValue(expectedCost, GetResource(5492)))
            SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 10, 0, GetResource(252200))
            ' Overall fill rate: for example, a total shortfall of 50 against a total demand of
            ' 1000 gives 0.95.
            SetGridCellValue(GetInputGrid(Me), PeriodCount + 1 + 10, 2, FormatValue(1 - totalShortfall / totalDemand, GetResource(2452)))

            range = GetGridCellRange(grid, PeriodCount + 1 + 1, 0, PeriodCount + 1 + 10, 0)
            SetCellTextAlign(range.StyleNew, C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)

        Catch ex As Exception

        End Try

        ' Progress is reset and hidden whether or not the summary block failed.
        SetProgressValue(GetProgressBar(Me), 0)
        SetToolStripItemVisible(GetProgressBar(Me), False)

        AutoFitGridColumns(Nothing, Nothing)

    End Sub
End Class
End Namespace
