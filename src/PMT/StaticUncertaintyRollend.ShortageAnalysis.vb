' Simulates stock and shortages over the periods between the start and end boxes and writes
' per-period and summary figures into the form's grid. The method reads that range and uses
' ChangeFlags to find where the first planning segment ends. It then fills the header and input
' columns and steps stock forward period by period, adding demand, shortage and end stock into
' per-period sums. Those sums become average stock, average shortage and a cycle fill rate for
' each row, with totals, delivery counts and cost in rows below EndPeriod. Finally it derives a
' beta value for the rest of the horizon and writes it, the next segment's start and an opening
' inventory back into the text boxes, so a later call carries on after this segment.
Namespace PMT
    Partial Public Class StaticUncertaintyRollend
        Inherits System.Windows.Forms.Form

        'Analyze
        Private Sub FillUncertaintyGrid()
            Dim period As Integer
            Dim run As Long
            Dim currentDemand, spread, expected, shortage, stock, stockTotal As Single
            ' Period-indexed arrays hold indices 0 to 50, so EndPeriod must not exceed 50, and
            ' _startIndex must be at least 1 because index _startIndex - 1 seeds each run.
            Dim demands(50) As Single
            Dim stockLevel(50) As Single
            Dim shortages(50) As Single
            Dim demandSinceDelivery(50) As Single
            Dim spare(50) As Single
            Dim runCount As Long
            Dim shortageSum(50) As Single
            Dim demandSum(50) As Single
            Dim shortageSinceDelivery(50) As Single
            Dim shortageSinceDeliverySum(50) As Single
            Dim demandSinceDeliverySum(50) As Single
            Dim stockSum(50) As Single
            Dim totalDemand, totalShortage As Single
            Dim periodsWithoutShortage, periodTotal, deliveriesWithStock, deliveryCount As Long
            Dim range As C1.Win.C1FlexGrid.CellRange
            Dim lastPeriod As Integer
            Dim cost As Double
            Dim summaryRow As Integer
            Dim openDemand, difference, betaValue As Single
            Dim shortageRange, demandRange As Single
            Dim inventoryDelta As Single

            stockTotal = 0
            SetItemText(GetStatusLabel(Me), Nothing)
            ' runCount is the number of simulation runs; _elapsedTicks counts the completed runs
            ' and later divides the per-period sums into averages.
            runCount = 1
            _elapsedTicks = 0
            lastPeriod = 0

            ' Start and end are read before the first planning segment is searched.
            _startIndex = ToIntegerFromString(GetTextBoxText(GetTbStart(Me)))
            EndPeriod = ToIntegerFromString(GetTextBoxText(GetTbEnde(Me)))

            'Ende des ersten Planungsabschnitts suchen
            For index As Integer = _startIndex + 1 To EndPeriod
                ' The segment ends just before the first later period flagged 1. Example: start 3
                ' with a flag at 7 gives lastPeriod 6; with no flag up to EndPeriod, the line
                ' below makes the whole range one segment.
                If ChangeFlags(index) = 1 Then
                    lastPeriod = index - 1
                    Exit For
                End If
            Next
            If lastPeriod = 0 Then lastPeriod = EndPeriod

            'Tabellenkopf
            SetCellValue(GetGrid(Me), 0, 0, GetString(7742))
            SetCellValue(GetGrid(Me), 0, 1, GetString(288750))
            SetCellValue(GetGrid(Me), 0, 2, ConcatStrings(Localization.SharedState.ErrorText, GetString(292498)))
            SetCellValue(GetGrid(Me), 0, 3, GetString(291420))
            SetCellValue(GetGrid(Me), 0, 4, GetString(288830))
            SetCellValue(GetGrid(Me), 0, 5, GetString(289220))
            SetCellValue(GetGrid(Me), 0, 6, GetString(288868))

            ' The count comes from _periodCount, while the summary rows reach EndPeriod + 11, so
            ' they fit only while EndPeriod is at most _periodCount + 2.
            SetRowCount(GetGridRows(GetGrid(Me)), _periodCount + 11 + 3)

            For period = _startIndex To EndPeriod
                SetCellValue(GetGrid(Me), period, 0, period)
            Next

            For period = 0 To GetColumnCount(GetGridColumns(GetGrid(Me))) - 1
                SetCellTextAlign2(GetGridColumnAt(GetGridColumns(GetGrid(Me)), period), C1.Win.C1FlexGrid.TextAlignEnum.RightCenter)
            Next

            range = GetCellRange9(GetGrid(Me), 0, 0, 0, GetColumnCount(GetGridColumns(GetGrid(Me))) - 1)
            SetCellBackColor(range.StyleNew, GetYellowColor())

            For period = _startIndex To EndPeriod
                SetColumnWidth(GetGridColumnAt(GetGridColumns(GetGrid(Me)), 0), 50)
                SetCellValue(GetGrid(Me), period, 0, period)
                SetCellValue(GetGrid(Me), period, 1, FormatValue(Values(period), GetString(5492)))
                SetCellValue(GetGrid(Me), period, 2, GetString(207476))
                ' The same Availability > 0 test marks delivery periods throughout the simulation;
                ' here such periods show their quantity in blue, and others show a placeholder on
                ' white.
                If Availability(period) > 0 Then
                    SetCellValue(GetGrid(Me), period, 3, FormatValue(Availability(period), GetString(5492)))
                    range = GetCellRange9(GetGrid(Me), period, 3, period, 3)
                    SetCellBackColor(range.StyleNew, GetLightSkyBlueColor())
                Else
                    SetCellValue(GetGrid(Me), period, 3, GetString(33012))
                    range = GetCellRange9(GetGrid(Me), period, 3, period, 3)
                    SetCellBackColor(range.StyleNew, GetWhiteColor())
                End If
            Next

            ResizeGridColumns(Nothing, Nothing)
            RefreshControl(GetGrid(Me))

            ' These sums are cleared once, before the runs, so they accumulate over all runs;
            ' stockLevel and shortageSinceDelivery are cleared inside each run instead.
            ClearArray(shortageSum, 0, shortageSum.Length)
            ClearArray(stockSum, 0, stockSum.Length)
            ClearArray(shortageSinceDeliverySum, 0, shortageSinceDeliverySum.Length)
            ClearArray(demandSinceDeliverySum, 0, demandSinceDeliverySum.Length)
            ClearArray(demandSinceDelivery, 0, demandSinceDelivery.Length)
            ClearArray(spare, 0, spare.Length)

            Dim progressBar As Object = GetProgressBar(Me)
            SetProgressMaximum(progressBar, CInt(runCount))
            SetProgressValue(progressBar, 0)
            SetToolStripItemVisible(progressBar, True)
            RefreshControl(GetStatusStrip(Me))

            '------Rollender Mittelwert----------------------
            For run = 1 To runCount
                _elapsedTicks += 1
                ' The bar only advances every 100th run, so it moves only when runCount reaches
                ' 100 or more.
                If run Mod 100 = 0 Then
                    IncrementProgress(GetProgressBar(Me), 100)
                End If

                ClearArray(stockLevel, 0, stockLevel.Length)
                ClearArray(shortageSinceDelivery, 0, shortageSinceDelivery.Length)
                ' Each run opens with Penalty as the stock carried into the first period, with
                ' nothing yet demanded or short since a delivery.
                stockLevel(_startIndex - 1) = Penalty
                demandSinceDelivery(_startIndex - 1) = 0
                shortageSinceDelivery(_startIndex - 1) = 0

                For period = _startIndex To EndPeriod
                    ' With a single run the demand is taken from Values; otherwise each period
                    ' draws a standard normal value, scales it by Deviation and shifts it by
                    ' Demand.
                    If runCount = 1 Then
                        currentDemand = Values(period)
                    Else
                        expected = Demand(period)
                        spread = Deviation(period)
                        currentDemand = DrawStandardNormal() * ConvertToFloat(FloatToString(spread)) + ConvertToFloat(FloatToString(expected))
                    End If

                    demands(period) = currentDemand
                    demandSum(period) += currentDemand
                    totalDemand += currentDemand

                    ' Demand since the last delivery restarts at each delivery period and
                    ' otherwise adds up. Example: demands 40, 30, 20 with a delivery only in the
                    ' first give 40, 70, 90.
                    If Availability(period) > 0 Then
                        demandSinceDelivery(period) = currentDemand
                    Else
                        demandSinceDelivery(period) = demandSinceDelivery(period - 1) + currentDemand
                    End If
                    demandSinceDeliverySum(period) += demandSinceDelivery(period)

                    ' Stock is carried over with no lower bound, so unmet demand stays as a
                    ' negative balance that the next delivery covers first.
                    If Availability(period) > 0 Then
                        stockLevel(period) = stockLevel(period - 1) + Availability(period)
                    Else
                        stockLevel(period) = stockLevel(period - 1)
                    End If

                    If stockLevel(period) > 0 Then
                        stock = stockLevel(period)
                    Else
                        stock = 0
                    End If

                    ' Only positive stock serves demand. Example: stock 30 and demand 50 give a
                    ' shortage of 20 and leave stockLevel at -20; a following period with no
                    ' delivery and demand 10 adds a shortage of 10, not 30, because the backlog is
                    ' not counted again.
                    If stock < currentDemand Then
                        shortage = currentDemand - stock
                        shortages(period) = shortage
                        shortageSum(period) += shortage
                        ' This value is written only in periods with a shortage; in other periods
                        ' it keeps the zero set at the start of the run, so a later shortage adds
                        ' to zero there.
                        If Availability(period) > 0 Then
                            shortageSinceDelivery(period) = shortage
                        Else
                            shortageSinceDelivery(period) = shortageSinceDelivery(period - 1) + shortage
                        End If
                        shortageSinceDeliverySum(period) += shortageSinceDelivery(period)
                        totalShortage += shortage
                    End If

                    stockLevel(period) -= currentDemand
                    ' A period counts as free of shortage when the balance after demand is zero or
                    ' more; only such balances enter stockSum, so backlogs never lower the average
                    ' stock.
                    If Not stockLevel(period) < 0 Then
                        periodsWithoutShortage += 1
                        stockSum(period) += stockLevel(period)
                    End If
                    periodTotal += 1

                    ' At the end of the first segment, the cycle shortage and demand are added to
                    ' form fields that this method never resets, so repeated calls accumulate
                    ' them.
                    If period = lastPeriod Then
                        _accumulator += shortageSinceDelivery(period)
                        _runningSum += demandSinceDelivery(period)
                    End If
                Next

                ' Counts deliveries strictly inside the range and those arriving while the
                ' previous period's balance is still positive; the end period then counts as one
                ' more delivery, with stock if its balance is positive.
                For period = _startIndex + 1 To EndPeriod - 1
                    If Availability(period) > 0 Then
                        If stockLevel(period - 1) > 0 Then
                            deliveriesWithStock += 1
                        End If
                        deliveryCount += 1
                    End If
                Next

                If stockLevel(EndPeriod) > 0 Then
                    deliveriesWithStock += 1
                End If
                deliveryCount += 1
            Next

            ' These rows use EndPeriod, like the summary. The two interleave without overlap
            ' (offsets 4 to 6 against 1 to 3 and 7 to 10).
            SetCellValue(GetGrid(Me), EndPeriod + 4, 0, Localization.SharedState.DeliveriesText)
            ' deliveryCount grows by at least one per run because of the end period, so the ratio
            ' below divides by a positive count.
            SetCellValue(GetGrid(Me), EndPeriod + 4, 2, FormatValue(deliveryCount, GetString(2254)))
            SetCellValue(GetGrid(Me), EndPeriod + 5, 0, Localization.SharedState.DeliveriesWithStockText)
            SetCellValue(GetGrid(Me), EndPeriod + 5, 2, FormatValue(deliveriesWithStock, GetString(2254)))
            SetCellValue(GetGrid(Me), EndPeriod + 6, 0, GetString(292766))
            SetCellValue(GetGrid(Me), EndPeriod + 6, 2, FormatValue(deliveriesWithStock / deliveryCount, GetString(2452)))

            cost = 0
            For period = _startIndex To EndPeriod
                stockTotal += stockSum(period)
                ' Both sums are divided by the run count. Holding cost adds each period's average
                ' end stock times MaxCapacity.
                SetCellValue(GetGrid(Me), period, 4, FormatValue(stockSum(period) / _elapsedTicks, GetString(5492)))
                SetCellValue(GetGrid(Me), period, 5, FormatValue(shortageSum(period) / _elapsedTicks, GetString(6982)))
                cost += stockSum(period) / _elapsedTicks * MaxCapacity

                ' Column 6 is a fill rate over the current delivery cycle. Example: a delivery
                ' period with demand 40 and no shortage, then demand 30 with shortage 10, give 1
                ' and then 1 - 10/70 ≈ 0.857.
                If Availability(period) > 0 Then
                    shortageRange = shortageSum(period)
                    demandRange = demandSum(period)
                Else
                    shortageRange += shortageSum(period)
                    demandRange += demandSum(period)
                End If
                SetCellValue(GetGrid(Me), period, 6, FormatValue(1 - shortageRange / demandRange, GetString(6982)))

                ' Green marks a segment's last period, where the next period is flagged or the
                ' period equals _periodCount; Or evaluates both sides, so ChangeFlags needs an
                ' entry at EndPeriod + 1.
                If ChangeFlags(period + 1) = 1 Or period = _periodCount Then
                    range = GetCellRange9(GetGrid(Me), period, 6, period, 6)
                    SetCellBackColor(range.StyleNew, GetLightGreenColor())
                Else
                    range = GetCellRange9(GetGrid(Me), period, 6, period, 6)
                    SetCellBackColor(range.StyleNew, GetWhiteColor())
                End If
            Next

            For period = _startIndex To EndPeriod
                ' Each flagged period in the range adds Budget once, on top of the holding cost.
                If ChangeFlags(period) = 1 Then
                    cost += Budget
                End If
            Next

            range = GetCellRange9(GetGrid(Me), 0, 0, 0, GetColumnCount(GetGridColumns(GetGrid(Me))) - 1)
            SetCellBackColor(range.StyleNew, GetYellowColor())

            'Zusammenfassung
            summaryRow = EndPeriod
            ' The summary rows sit at offsets 1 to 3 and 7 to 10 below EndPeriod. Their ratios
            ' divide shortage-free periods by all simulated periods, and total shortage by total
            ' demand, across all runs.
            SetCellValue(GetGrid(Me), summaryRow + 1, 0, Localization.SharedState.PeriodsText)
            SetCellValue(GetGrid(Me), summaryRow + 1, 2, FormatValue(periodTotal, GetString(2254)))
            SetCellValue(GetGrid(Me), summaryRow + 2, 0, Localization.SharedState.PeriodsWithStockText)
            SetCellValue(GetGrid(Me), summaryRow + 2, 2, FormatValue(periodsWithoutShortage, GetString(2254)))
            SetCellValue(GetGrid(Me), summaryRow + 3, 0, GetString(290546))
            SetCellValue(GetGrid(Me), summaryRow + 3, 2, FormatValue(periodsWithoutShortage / periodTotal, GetString(2452)))
            SetCellValue(GetGrid(Me), summaryRow + 7, 0, Localization.SharedState.ShortageText)
            SetCellValue(GetGrid(Me), summaryRow + 7, 2, FormatValue(totalShortage, GetString(5492)))
            SetCellValue(GetGrid(Me), summaryRow + 8, 0, Localization.SharedState.DemandText)
            SetCellValue(GetGrid(Me), summaryRow + 8, 2, FormatValue(totalDemand, GetString(5492)))
            SetCellValue(GetGrid(Me), summaryRow + 9, 0, Localization.SharedState.CostText)
            SetCellValue(GetGrid(Me), summaryRow + 9, 2, FormatValue(cost, GetString(5492)))
            SetCellValue(GetGrid(Me), summaryRow + 10, 0, GetString(252200))
            SetCellValue(GetGrid(Me), summaryRow + 10, 2, FormatValue(1 - totalShortage / totalDemand, GetString(2452)))
            ' Left-aligns the label column from the first summary row down to EndPeriod + 13.
            range = GetCellRange9(GetGrid(Me), summaryRow + 1, 0, summaryRow + 10 + 3, 0)
            SetCellTextAlign(range.StyleNew, C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)

            SetCellValue(GetGrid(Me), summaryRow + 5, 4, GetString(292790))
            ' Columns 4 and 5 show the accumulated end-of-segment shortage, the demand since the
            ' last delivery, and their fill rate.
            SetCellValue(GetGrid(Me), summaryRow + 5, 5, FormatValue(_accumulator, GetString(5492)))
            SetCellValue(GetGrid(Me), summaryRow + 6, 4, GetString(292828))
            SetCellValue(GetGrid(Me), summaryRow + 6, 5, FormatValue(_runningSum, GetString(5492)))
            SetCellValue(GetGrid(Me), summaryRow + 7, 4, GetString(292866))
            SetCellValue(GetGrid(Me), summaryRow + 7, 5, FormatValue(1 - _accumulator / _runningSum, GetString(2452)))

            openDemand = 0
            ' Open demand is the expected demand after the first segment up to EndPeriod. It stays
            ' zero when that segment reaches EndPeriod, and then the hand-over below is skipped.
            For index As Integer = lastPeriod + 1 To EndPeriod
                openDemand += Demand(index)
            Next
            ' The difference is the part of _adjustedTotal still left after the shortage
            ' accumulated so far.
            difference = _adjustedTotal - _accumulator

            SetCellValue(GetGrid(Me), summaryRow + 8, 4, GetString(292888))
            SetCellValue(GetGrid(Me), summaryRow + 8, 5, FormatValue(openDemand, GetString(5492)))
            SetCellValue(GetGrid(Me), summaryRow + 9, 4, GetString(292926))
            SetCellValue(GetGrid(Me), summaryRow + 9, 5, FormatValue(difference, GetString(5492)))
            SetCellValue(GetGrid(Me), summaryRow + 10, 4, GetString(292956))
            SetCellValue(GetGrid(Me), summaryRow + 10, 5, FormatValue(_adjustedTotal, GetString(5492)))

            betaValue = 0
            If openDemand > 0 Then
                ' Example: _adjustedTotal 50, _accumulator 20 and openDemand 300 give a difference
                ' of 30 and beta = 1 - 30/300 = 0.9. A value above 0.999 is replaced by
                ' _demandMean before it goes into CostFactor and the target box.
                betaValue = 1 - difference / openDemand
                SetCellValue(GetGrid(Me), summaryRow + 11, 4, GetString(292996))
                SetCellValue(GetGrid(Me), summaryRow + 11, 5, FormatValue(betaValue, GetString(2452)))
                If betaValue > 0.999 Then
                    betaValue = _demandMean
                End If
                CostFactor = betaValue
                SetTextBoxText(GetBetaTarget(Me), FormatValue(betaValue, GetString(6982)))
                ' The start box moves to the period after the segment and is read back, so the
                ' next call analyses the following segment.
                SetTextBoxText(GetTbStart(Me), (lastPeriod + 1).ToString())
                _startIndex = ToIntegerFromString(GetTextBoxText(GetTbStart(Me)))
                If _startIndex > 1 Then
                    ' The next segment's opening inventory is the average stock minus the average
                    ' shortage shown in the segment's last row, parsed back from the formatted
                    ' grid text.
                    Dim stockValue As Object = ToStringValue(GetCellValue(GetGrid(Me), _startIndex - 1, 4))
                    Dim shortageValue As String = CStr(ToStringValue(GetCellValue(GetGrid(Me), _startIndex - 1, 5)))
                    inventoryDelta = ConvertToFloat(stockValue) - ConvertToFloat(shortageValue)
                    SetTextBoxText(GetIn0Box(Me), inventoryDelta.ToString(CStr(GetString(109660))))
                End If
            End If

            ' These rows overwrite the headers and columns 1 and 2 written earlier for rows 1 to
            ' EndPeriod.
            If runCount = 1 Then
                ' With one run, columns 1, 4 and 5 get other headers, column 1 is rewritten from
                ' Values in another format and column 2 is blanked, from row 1 rather than from
                ' the start period.
                SetCellValue(GetGrid(Me), 0, 1, GetString(293018))
                SetCellValue(GetGrid(Me), 0, 4, GetString(291432))
                SetCellValue(GetGrid(Me), 0, 5, GetString(291460))
                For row As Integer = 1 To EndPeriod
                    SetCellValue(GetGrid(Me), row, 1, Values(row).ToString(CStr(GetString(199756))))
                    SetCellValue(GetGrid(Me), row, 2, "")
                Next
            End If

            ' _periodCount2 takes the start index, which has moved to the next segment only when
            ' open demand was positive.
            _periodCount2 = _startIndex
            SetProgressValue(GetProgressBar(Me), 0)
            SetToolStripItemVisible(GetProgressBar(Me), False)
            ResizeGridColumns(Nothing, Nothing)
        End Sub

    End Class
End Namespace
