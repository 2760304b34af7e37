' Runs a lot-sizing heuristic when Button1 shows one caption, and calls FillStochLossGrid when it
' shows another. Period values come from text boxes and the Fg3 grid and are turned into running
' sums and root-sum-of-squares deviations. A Do loop then opens a lot at firstPeriod and extends
' it one period at a time, calling FindLotSize for each candidate end, until the chosen criterion
' rises. Form-level arrays such as Buffer, Costs and OrderFlags carry state between FindLotSize
' and this handler, while the best values of each lot are kept in local saved arrays. The final
' plan is written back to Fg3, priced per lot, and summarised in Fg1 and the status label.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class StochLosHeuristiken
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The button caption picks the branch, so the same click either computes a plan or rebuilds
    ''' the loss grid; any other caption does nothing.
    ''' </summary>
    Private Sub CalculateLossTable(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim period As Integer
        Dim row As Integer
        Dim lastPeriod As Integer
        Dim range As CellRange
        Dim firstPeriod As Integer
        Dim cost As Single
        Dim criterion As Single
        Dim bestCriterion As Single
        Dim lotSize As Single
        ' These local copies hold Costs, Deltas and CumulativeDemands from the best extension of
        ' each lot. Later candidates overwrite the form arrays, and the saved values are restored
        ' after the loop.
        Dim savedCosts(50) As Single
        Dim savedDeltas(50) As Single
        Dim savedDemands(50) As Single
        Dim buttonText As String
        Dim lotCost As Single
        Dim demandSum As Single
        Dim silverMealCell As CellRange
        Dim unitCostCell As CellRange
        Dim totalCostCell As CellRange
        Dim nextPeriod As Object

        buttonText = CStr(GetButtonText(GetButton1(Me)))

        If CompareStrings(buttonText, ConcatTwo(ResolveIndexedValue(5418), Localization.SharedState.ButtonCaption), False) = 0 Then

            ' Every working array is zeroed first, so a repeated click starts clean. OrderFlags
            ' must be all zero before firstPeriod gets flagged below.
            ClearArrayRange(Inventory, 0, Inventory.Length)
            ClearArrayRange(_cumulativeSquares, 0, Inventory.Length)
            ClearArrayRange(Capacities, 0, Capacities.Length)
            ClearArrayRange(Buffer, 0, Buffer.Length)
            ClearArrayRange(Inventory2, 0, Inventory2.Length)
            ClearArrayRange(Deltas, 0, Deltas.Length)
            ClearArrayRange(CumulativeDemands, 0, CumulativeDemands.Length)
            ClearArrayRange(Costs, 0, Costs.Length)
            ClearArrayRange(OrderFlags, 0, OrderFlags.Length)

            InitialTemperature = ConvertToFloat(GetTextBoxText(GetBetaziel(Me)))
            ' IterationCount is the number of periods; every loop below runs from 1 to it.
            IterationCount = CInt(ConvertToFloat(GetTextBoxText(GetNPbox(Me))))
            ScaleFactor = ConvertToFloat(GetTextBoxText(GetCVBox(Me)))
            Increment = ConvertToFloat(GetTextBoxText(GetSbox(Me)))
            AverageValue = ConvertToFloat(GetTextBoxText(GetHbox(Me)))

            For period = 1 To IterationCount
                BaseValues(period) = ConvertToFloat(ObjectToText(GetGridCell(GetFg3(Me), period, LastRow)))
            Next

            ' A positive ScaleFactor derives each MaxStocks from its BaseValues and shows it in
            ' column 2; otherwise MaxStocks is read from the grid as entered.
            If ScaleFactor > 0 Then
                For period = 1 To IterationCount
                    MaxStocks(period) = BaseValues(period) * ScaleFactor
                    SetGridCell(GetFg3(Me), period, 2, FormatValue(MaxStocks(period), ResolveIndexedValue(288880)))
                Next
            Else
                For period = 1 To IterationCount
                    MaxStocks(period) = ConvertToFloat(ObjectToText(GetGridCell(GetFg3(Me), period, SummaryRow)))
                Next
            End If

            Inventory(0) = 0
            _cumulativeSquares(0) = 0

            For period = 1 To IterationCount
                SetGridCell(GetFg3(Me), period, SummaryColumn, FormatValue(OrderFlags(period), ResolveIndexedValue(2254)))
                ' Inventory is the running sum of BaseValues, and _deviations is the square root
                ' of the running sum of squared MaxStocks. For example, MaxStocks 3 then 4 gives 9
                ' and 25, so the deviations are 3 and 5.
                Inventory(period) = Inventory(period - 1) + BaseValues(period)
                _cumulativeSquares(period) = CSng(_cumulativeSquares(period - 1) + PowerValue(MaxStocks(period), 2.0))
                _deviations(period) = CSng(SquareRoot(_cumulativeSquares(period)))
                SetGridCell(GetFg3(Me), period, TitleRow, FormatValue(Inventory(period), ResolveIndexedValue(2254)))
                SetGridCell(GetFg3(Me), period, FooterRow, FormatValue(_deviations(period), ResolveIndexedValue(109660)))
            Next

            ' The log grid FgProt is emptied so that each candidate appends its own rows.
            SetRowCount(GetGridRows(GetFgProt(Me)), 0)
            firstPeriod = 1
            Iterations = 1

            range = GetCellRange11(GetFg3(Me), 1, AmountColumn, IterationCount, AmountColumn)
            range.Clear(ClearFlags.Style)
            range.Clear(ClearFlags.Content)
            SetGridCell(GetFg3(Me), 0, AmountColumn, ResolveIndexedValue(298318))

            ' Each pass of this loop builds one lot that starts at firstPeriod. Breakpoints(1) and
            ' Breakpoints(2) mark the start and the end-plus-one of the candidate for FindLotSize.
            Do
                ClearArrayRange(Breakpoints, 0, Breakpoints.Length)
                Breakpoints(1) = firstPeriod
                OrderFlags(firstPeriod) = 1

                ' Capacities holds the demand summed since the most recent flagged period and
                ' restarts at each flag. With flags at 1 and 4 and base values 10, 20, 30, 40, it
                ' becomes 10, 30, 60, 40. Capacities(0) stays zero from the reset above.
                For period = 1 To IterationCount
                    If OrderFlags(period) = 0 Then
                        Capacities(period) = Capacities(period - 1) + BaseValues(period)
                    Else
                        Capacities(period) = BaseValues(period)
                    End If
                Next

                ' A large starting value lets the first candidate always count as an improvement.
                bestCriterion = 9999999.0F

                For lastPeriod = firstPeriod To IterationCount
                    Breakpoints(2) = lastPeriod + 1

                    'sum up of demand
                    demandSum = 0
                    For period = firstPeriod To lastPeriod
                        demandSum += BaseValues(period)
                    Next

                    FindLotSize()

                    ' Candidate cost is one Increment plus AverageValue times the Costs of every
                    ' period in the lot.
                    cost = Increment
                    For period = firstPeriod To lastPeriod
                        cost += AverageValue * Costs(period)
                    Next

                    ' More than one menu option may be checked. Each one logs its own rows, but
                    ' the criterion used for the stop test below comes from the last branch that
                    ' ran.
                    If IsMenuItemChecked(GetSilverMealMenuItem(Me)) Then
                        ' This divides by the lot length. For example, Increment 100 with period
                        ' costs 0, 20, 60, 120 gives criteria 100, 60, 60, 75. The tie at 60 still
                        ' extends the lot because only a strictly larger value stops it, so the
                        ' lot ends after three periods.
                        criterion = cost / (lastPeriod - firstPeriod + 1)
                        AddGridItem(GetFgProt(Me), ConcatThree(Localization.SharedState.Caption2, ResolveIndexedValue(100022), cost.ToString(CStr(ResolveIndexedValue(109660)))))
                        AddGridItem(GetFgProt(Me), ConcatThree(Localization.SharedState.PeriodCostCaption, ResolveIndexedValue(100022), criterion.ToString(CStr(ResolveIndexedValue(109660)))))
                        ' The row just appended is coloured light green when it is no worse than
                        ' the best so far and orange otherwise.
                        silverMealCell = GetCellRange11(GetFgProt(Me), GetRowCount(GetGridRows(GetFgProt(Me))) - 1, 1, GetRowCount(GetGridRows(GetFgProt(Me))) - 1, 1)
                        If criterion <= bestCriterion Then
                            SetCellStyleBackColor(silverMealCell.StyleNew, GetLightGreenColor())
                        Else
                            SetCellStyleBackColor(silverMealCell.StyleNew, GetOrangeColor())
                        End If
                    End If

                    If IsMenuItemChecked(GetUnitCostMenuItem(Me)) Then
                        ' The checkbox picks the divisor: Buffer(firstPeriod), as set by
                        ' FindLotSize, or the demand summed over the candidate lot.
                        If IsCheckBoxChecked(GetLucNenner(Me)) Then
                            criterion = cost / Buffer(firstPeriod)
                        Else
                            criterion = cost / demandSum
                        End If
                        AddGridItem(GetFgProt(Me), ConcatThree(Localization.SharedState.Caption2, ResolveIndexedValue(100022), cost.ToString(CStr(ResolveIndexedValue(109660)))))
                        AddGridItem(GetFgProt(Me), ConcatThree(Localization.SharedState.UnitCostCaption, ResolveIndexedValue(100022), criterion.ToString(CStr(ResolveIndexedValue(109660)))))
                        unitCostCell = GetCellRange11(GetFgProt(Me), GetRowCount(GetGridRows(GetFgProt(Me))) - 1, 1, GetRowCount(GetGridRows(GetFgProt(Me))) - 1, 1)
                        If criterion <= bestCriterion Then
                            SetCellStyleBackColor(unitCostCell.StyleNew, GetLightGreenColor())
                        Else
                            SetCellStyleBackColor(unitCostCell.StyleNew, GetOrangeColor())
                        End If
                    End If

                    If IsMenuItemChecked(GetTotalCostMenuItem(Me)) Then
                        ' Increment is taken back out, so cost holds only the
                        ' AverageValue-weighted part, and the criterion is its absolute distance
                        ' from Increment.
                        cost -= Increment
                        criterion = AbsoluteValue(Increment - cost)
                        AddGridItem(GetFgProt(Me), ConcatThree(Localization.SharedState.Caption2, ResolveIndexedValue(100022), criterion.ToString(CStr(ResolveIndexedValue(109660)))))
                        totalCostCell = GetCellRange11(GetFgProt(Me), GetRowCount(GetGridRows(GetFgProt(Me))) - 1, 1, GetRowCount(GetGridRows(GetFgProt(Me))) - 1, 1)
                        If criterion <= bestCriterion Then
                            SetCellStyleBackColor(totalCostCell.StyleNew, GetLightGreenColor())
                        Else
                            SetCellStyleBackColor(totalCostCell.StyleNew, GetOrangeColor())
                        End If
                    End If

                    ' Once the lot starts at or past the final period, nothing is left to extend.
                    ' That period's values are saved and the whole search ends.
                    If firstPeriod >= IterationCount Then
                        savedCosts(IterationCount) = Costs(IterationCount)
                        savedDeltas(IterationCount) = Deltas(IterationCount)
                        savedDemands(IterationCount) = CumulativeDemands(IterationCount)
                        Exit Do
                    End If

                    ' The criterion rose, so the previous candidate wins. Its lot size is stored
                    ' at the lot's start, and the next lot begins at the first period from
                    ' lastPeriod on that has positive BaseValues.
                    If criterion > bestCriterion Then
                        Buffer(firstPeriod) = lotSize
                        AddGridItem(GetFgProt(Me), ConcatThree(Localization.SharedState.LotSizeCaption, ResolveIndexedValue(21766), lotSize.ToString(CStr(ResolveIndexedValue(109660)))))
                        TotalCost = lotSize

                        For nextPeriod = lastPeriod To IterationCount
                            If BaseValues(ObjectToInteger(nextPeriod)) > 0 Then
                                firstPeriod = ObjectToInteger(nextPeriod)
                                Exit For
                            End If
                            ' Zero-demand periods skipped here inherit the previous saved demand,
                            ' which keeps the later ratio column continuous.
                            savedDemands(ObjectToInteger(nextPeriod)) = savedDemands(ObjectToInteger(SubtractValues(nextPeriod, 1)))
                        Next

                        For row = 1 To firstPeriod
                            Inventory2(row) = Inventory2(row - 1) + Buffer(row)
                        Next

                        ' If no positive period remains, the For variable has run one past
                        ' IterationCount. Setting firstPeriod beyond the range then ends the Do
                        ' loop.
                        If ObjectToInteger(nextPeriod) > IterationCount Then
                            firstPeriod = IterationCount + 1
                        End If

                        Exit For
                    End If

                    ' This extension is no worse, so it becomes the reference and its lot size and
                    ' per-period values are kept.
                    bestCriterion = criterion
                    lotSize = Buffer(firstPeriod)

                    For row = firstPeriod To lastPeriod
                        savedCosts(row) = Costs(row)
                        savedDeltas(row) = Deltas(row)
                        savedDemands(row) = CumulativeDemands(row)
                    Next

                    ' In detail mode the intermediate state is redrawn after each accepted
                    ' extension. Answering Yes leaves the handler at once and skips the final
                    ' pricing and summary; No is the default.
                    If ShowDetails Then
                        range = GetCellRange11(GetFg3(Me), 1, 6, IterationCount, 9)
                        range.Clear(ClearFlags.Style)
                        range.Clear(ClearFlags.Content)

                        For row = 1 To lastPeriod
                            SetGridCell(GetFg3(Me), row, CodeColumn, FormatValue(Buffer(row), ResolveIndexedValue(5492)))
                            SetGridCell(GetFg3(Me), row, SummaryColumn, FormatValue(OrderFlags(row), ResolveIndexedValue(2254)))
                            SetGridCell(GetFg3(Me), row, ShareColumn, FormatValue(_gains(row), ResolveIndexedValue(6982)))
                            SetGridCell(GetFg3(Me), row, DescriptionColumn, FormatValue(Costs(row), ResolveIndexedValue(6982)))
                            SetGridCell(GetFg3(Me), row, NoteRow, FormatValue(1 - savedDemands(row) / Capacities(row), ResolveIndexedValue(5492)))
                        Next

                        SetGridCell(GetFg3(Me), lastPeriod, AmountColumn, FormatValue(criterion, ResolveIndexedValue(6982)))

                        If ShowMessageBox(ResolveIndexedValue(298206), MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, ConcatStrings(New String() {CStr(ResolveIndexedValue(298340)), CStr(FormatValue(firstPeriod, ResolveIndexedValue(2254))), CStr(ResolveIndexedValue(5734)), CStr(FormatValue(lastPeriod, ResolveIndexedValue(2254))), CStr(ResolveIndexedValue(5690)), CStr(FormatValue(criterion, ResolveIndexedValue(6982)))})) = MsgBoxResult.Yes Then
                            Exit Sub
                        End If
                    End If
                Next
            Loop While lastPeriod <= IterationCount And firstPeriod <= IterationCount

            ' Inventory2 becomes the running total of the ordered lot sizes, which is compared
            ' with cumulative demand below.
            For row = 1 To IterationCount
                Inventory2(row) = Inventory2(row - 1) + Buffer(row)
            Next

            SetGridCell(GetFg3(Me), 0, AmountColumn, Localization.SharedState.Caption2)

            For period = 1 To IterationCount
                ' The saved best values replace whatever the last rejected candidate left in the
                ' form arrays.
                Costs(period) = savedCosts(period)
                Deltas(period) = savedDeltas(period)
                CumulativeDemands(period) = savedDemands(period)

                If OrderFlags(period) = 1 Then
                    SetGridCell(GetFg3(Me), period, CodeColumn, FormatValue(Buffer(period), ResolveIndexedValue(5492)))
                    range = GetCellRange11(GetFg3(Me), period, CodeColumn, period, CodeColumn)
                    SetCellStyleBackColor(range.StyleNew, GetLightSkyBlueColor())
                Else
                    SetGridCell(GetFg3(Me), period, 6, ResolveIndexedValue(33012))
                    range = GetCellRange11(GetFg3(Me), period, CodeColumn, period, CodeColumn)
                    SetCellStyleBackColor(range.StyleNew, GetWhiteColor())
                End If

                ' The gap between cumulative orders and cumulative demand is scaled by that
                ' period's deviation. NormalLoss of the ratio, scaled back by the deviation, is
                ' stored in _gains.
                DemandRate = (Inventory2(period) - Inventory(period)) / _deviations(period)
                CostLimit = CSng(NormalLoss(DemandRate)) * _deviations(period)
                _gains(period) = CostLimit

                SetGridCell(GetFg3(Me), period, SummaryColumn, FormatValue(OrderFlags(period), ResolveIndexedValue(2254)))
                SetGridCell(GetFg3(Me), period, ShareColumn, FormatValue(_gains(period), ResolveIndexedValue(6982)))
                SetGridCell(GetFg3(Me), period, DescriptionColumn, FormatValue(Costs(period), ResolveIndexedValue(6982)))
                SetGridCell(GetFg3(Me), period, NoteRow, FormatValue(1 - savedDemands(period) / Capacities(period), ResolveIndexedValue(5492)))

                ' A light green cell marks the last period of each lot, meaning the next period
                ' places an order or the horizon ends.
                If OrderFlags(period + 1) = 1 Or period = IterationCount Then
                    range = GetCellRange11(GetFg3(Me), period, NoteRow, period, NoteRow)
                    SetCellStyleBackColor(range.StyleNew, GetLightGreenColor())
                Else
                    range = GetCellRange11(GetFg3(Me), period, NoteRow, period, NoteRow)
                    SetCellStyleBackColor(range.StyleNew, GetWhiteColor())
                End If
            Next

            range = GetCellRange11(GetFg3(Me), 1, AmountColumn, IterationCount, AmountColumn)
            range.Clear(ClearFlags.Style)

            ' The plan is priced again: one Increment per flagged period plus weighted Costs. Each
            ' lot's subtotal is written on its last row. With orders at 1 and 3, Increment 100 and
            ' Costs 0, 20, 0, 30, rows 2 and 4 show 120 and 130, and the total is 250.
            cost = 0
            For period = 1 To IterationCount
                If OrderFlags(period) = 1 Then
                    cost += Increment
                    ' Period 1 is always flagged by the first lot, so lotCost starts there; this
                    ' guard only stops a write to header row 0.
                    If period > 1 Then
                        SetGridCell(GetFg3(Me), period - 1, AmountColumn, FormatValue(lotCost, ResolveIndexedValue(5492)))
                    End If
                    lotCost = Increment
                End If
                cost += AverageValue * Costs(period)
                lotCost += AverageValue * Costs(period)
            Next

            SetGridCell(GetFg3(Me), IterationCount, AmountColumn, FormatValue(lotCost, ResolveIndexedValue(5492)))
            SetToolStripItemText(GetStatusLabel(Me), ConcatThree(Localization.SharedState.Caption2, ResolveIndexedValue(19244), FormatValue(cost, ResolveIndexedValue(5492))))

            ' Fg1 is cleared completely and rebuilt as a per-period summary. _periodIndex and
            ' _currentPeriod record the range that was shown.
            range = GetCellRange11(GetFg1(Me), 0, 0, GetRowCount(GetGridRows(GetFg1(Me))) - 1, GetColumnCount(GetGridColumns(GetFg1(Me))) - 1)
            range.Clear(ClearFlags.All)

            _periodIndex = 1
            _currentPeriod = IterationCount

            SetGridCell(GetFg1(Me), 0, 0, ResolveIndexedValue(7742))
            SetGridCell(GetFg1(Me), 0, 1, ResolveIndexedValue(288750))
            SetGridCell(GetFg1(Me), 0, 2, ResolveIndexedValue(298366))
            SetGridCell(GetFg1(Me), 0, 3, ResolveIndexedValue(291420))
            SetGridCell(GetFg1(Me), 0, 4, ResolveIndexedValue(288830))
            SetGridCell(GetFg1(Me), 0, 5, ResolveIndexedValue(291988))
            SetGridCell(GetFg1(Me), 0, 6, ResolveIndexedValue(288850))
            SetGridCell(GetFg1(Me), 0, 7, ResolveIndexedValue(298392))

            For row = _periodIndex To IterationCount
                SetGridCell(GetFg1(Me), row, 0, row)
                SetGridCell(GetFg1(Me), row, 1, FormatValue(BaseValues(row), ResolveIndexedValue(5492)))
                SetGridCell(GetFg1(Me), row, 2, FormatValue(MaxStocks(row), ResolveIndexedValue(5492)))
                ' Only periods that received a lot size are filled and highlighted; the others get
                ' the placeholder text on white.
                If Buffer(row) > 0 Then
                    SetGridCell(GetFg1(Me), row, 3, FormatValue(Buffer(row), ResolveIndexedValue(5492)))
                    range = GetCellRange11(GetFg1(Me), row, 3, row, 3)
                    SetCellStyleBackColor(range.StyleNew, GetLightSkyBlueColor())
                Else
                    SetGridCell(GetFg1(Me), row, 3, ResolveIndexedValue(33012))
                    range = GetCellRange11(GetFg1(Me), row, 3, row, 3)
                    SetCellStyleBackColor(range.StyleNew, GetWhiteColor())
                End If
            Next

            range = GetCellRange11(GetFg1(Me), 0, 0, 0, GetColumnCount(GetGridColumns(GetFg1(Me))) - 1)
            SetCellStyleBackColor(range.StyleNew, Helpers.FlexGridHelpers.AccentColor)

        ElseIf CompareStrings(buttonText, ResolveIndexedValue(294796), False) = 0 Then

            ' The other caption sets Fg1 to eight columns and clears the status text before
            ' FillStochLossGrid runs.
            SetColumnCount(GetGridColumns(GetFg1(Me)), 8)
            SetToolStripItemText(GetStatusLabel(Me), Nothing)
            FillStochLossGrid()

        End If

    End Sub

End Class
End Namespace
