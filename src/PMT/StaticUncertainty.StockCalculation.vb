' Handles a button click on the form, picking by the button's caption either an uncertainty
' computation on the result grid or a report. The computation reads inputs from text boxes and
' per-period values from the result grid, and builds running sums and spreads. It collects the
' marked order periods into Offsets and calls FindeProduktionsPlan. It then writes the per-period
' arrays read after that call back into the result grid, adds holding costs per order block with a
' total, and rebuilds the summary grid and the chart. Arrays indexed by period are 1-based, and
' index 0 seeds the running sums.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class StaticUncertainty
        Inherits Form

        Private Sub ComputeUncertaintyGrid(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
            Dim period As Integer
            Dim index As Integer
            Dim totalCost As Double
            Dim targetRange As CellRange
            Dim buttonText As String
            Dim row As Integer
            Dim blockCost As Double

            ' The caption acts as the mode switch: it is compared with resource 5418 joined to the
            ' uncertainty or report mode text, and any other caption runs neither branch.
            buttonText = CStr(GetButtonText(GetFirstButton(Me)))
            If CompareStrings(buttonText, ConcatStrings(GetResource(5418), Localization.SharedState.UncertaintyMode), False) = 0 Then
                SetToolStripItemText(GetStatusLabel(Me), Nothing)
                SetToolStripItemVisible(GetProgressBar(Me), False)
                RefreshControl(GetStatusBar(Me))
                ServiceLevel = ConvertHelperToDouble(GetTextBoxText(GetBetaTarget(Me)))
                ' PeriodCount sets the length of every period loop below, and the per-period
                ' arrays must hold that many entries plus index 0.
                PeriodCount = CInt(RoundValue(ConvertHelperToDouble(GetTextBoxText(GetNpBox(Me)))))
                Bound = ConvertHelperToDouble(GetTextBoxText(GetVariationBox(Me)))
                ExpectedValue = ConvertHelperToDouble(GetTextBoxText(GetSafetyBox(Me)))
                Factor = ConvertHelperToDouble(GetTextBoxText(GetHoldingCostBox(Me)))
                ' This value from row 1 of FourthColumn is the opening balance, checked below
                ' against period 1's base value and written back to the same cell later.
                _runningTotal = ConvertHelperToDouble(ConvertToStringValue(GetGridCellValue(GetResultGrid(Me), 1, FourthColumn)))

                ' Read the base values from the result grid
                row = 1
                ' Period p sits on grid row p + 1, because rows 0 and 1 are not period rows.
                For period = 1 To PeriodCount
                    row += 1
                    BaseValues(period) = ConvertHelperToDouble(ConvertToStringValue(GetGridCellValue(GetResultGrid(Me), row, 1)))
                Next

                row = 1
                ' A Bound strictly between 0 and 1 is a fraction of each base value: base 200 with
                ' Bound 0.1 gives 20, which overwrites column 2. Any other Bound, including 0,
                ' keeps the values already in column 2.
                If Bound > 0 And Bound < 1 Then
                    For period = 1 To PeriodCount
                        Capacities(period) = BaseValues(period) * Bound
                    Next
                    For period = 1 To PeriodCount
                        row += 1
                        SetGridCellValue(GetResultGrid(Me), row, 2, FormatValue(Capacities(period), GetResource(5492)))
                    Next
                Else
                    For period = 1 To PeriodCount
                        row += 1
                        Capacities(period) = ConvertHelperToDouble(ConvertToStringValue(GetGridCellValue(GetResultGrid(Me), row, 2)))
                    Next
                End If

                ' The running-sum arrays and Offsets are zeroed so that index 0 seeds the sums and
                ' no order periods from an earlier click remain.
                ClearArrayRange(Capacity, 0, Capacity.Length)
                ClearArrayRange(AdjustedValues, 0, Capacity.Length)
                ClearArrayRange(Offsets, 0, Offsets.Length)

                ' Styles from row 1 to the last cell are cleared before new colours are applied
                ' further down.
                targetRange = GetGridCellRange(GetResultGrid(Me), 1, 0, GetRowCollectionCount(GetGridRows(GetResultGrid(Me))) - 1, GetColumnCollectionCount(GetGridCols(GetResultGrid(Me))) - 1)
                targetRange.Clear(ClearFlags.Style)
                Capacity(0) = 0
                AdjustedValues(0) = 0

                ' Cumulative values and spread per period
                row = 1
                For period = 1 To PeriodCount
                    row += 1
                    SetGridCellValue(GetResultGrid(Me), row, 0, FormatValue(period, GetResource(2254)))
                    SetGridCellValue(GetResultGrid(Me), row, SecondColumn, FormatValue(BaseValues(period), GetResource(5492)))
                    SetGridCellValue(GetResultGrid(Me), row, FirstColumn, FormatValue(Capacities(period), GetResource(5492)))
                    SetGridCellValue(GetResultGrid(Me), row, _headerRow, FormatValue(Visited(period), GetResource(2254)))
                    ' Capacity sums the base values and AdjustedValues sums the squared Capacities
                    ' values. Price is the square root of that sum, so spreads 3 and 4 in periods
                    ' 1 and 2 give Price 3, then 5.
                    Capacity(period) = Capacity(period - 1) + BaseValues(period)
                    AdjustedValues(period) = AdjustedValues(period - 1) + PowerValue(Capacities(period), 2)
                    Price(period) = SquareRootValue(AdjustedValues(period))
                    SetGridCellValue(GetResultGrid(Me), row, 4, FormatValue(Capacity(period), GetResource(5492)))
                    SetGridCellValue(GetResultGrid(Me), row, 5, FormatValue(Price(period), GetResource(5492)))
                Next

                ' Allocations sums base values since the latest marked period and restarts at each
                ' period with Visited = 1. With marks at 1 and 3 and base values 10, 20, 30, it
                ' gives 10, 30, 30.
                For period = 1 To PeriodCount
                    If Visited(period) = 0 Then
                        Allocations(period) = Allocations(period - 1) + BaseValues(period)
                    Else
                        Allocations(period) = BaseValues(period)
                    End If
                Next

                ' Period 1 becomes an order period when the opening balance is negative or smaller
                ' than period 1's base value. This runs after Allocations is filled, so only the
                ' steps from here on see the mark.
                If _runningTotal < 0 Then
                    Visited(1) = 1
                    SetGridCellValue(GetResultGrid(Me), 2, _headerRow, 1)
                End If
                If BaseValues(1) > _runningTotal Then
                    Visited(1) = 1
                    SetGridCellValue(GetResultGrid(Me), 2, _headerRow, 1)
                End If

                ' Collect the order periods
                index = 0
                ' Offsets(1..k) gets the marked periods in order, then Offsets(k + 1) gets
                ' PeriodCount + 1 as an end marker, and LastPeriod = k. Marks at 1 and 4 over 6
                ' periods give Offsets 1, 4, 7 and LastPeriod 2.
                LastPeriod = 0
                For period = 1 To PeriodCount
                    If Visited(period) = 1 Then
                        index += 1
                        Offsets(index) = period
                        LastPeriod += 1
                    End If
                Next
                index += 1
                Offsets(index) = PeriodCount + 1

                ' Offsets, LastPeriod and the input fields are set just before this call. Amounts,
                ' Adjustments, Buffer, Buffer2, Production and CumulativeProduction, read from
                ' here on, are not assigned anywhere in this method.
                FindeProduktionsPlan()

                targetRange = GetGridCellRange(GetResultGrid(Me), 0, SampleCount, GetRowCollectionCount(GetGridRows(GetResultGrid(Me))) - 1, GetColumnCollectionCount(GetGridCols(GetResultGrid(Me))) - 1)
                SetCellStyleBackColor(targetRange.StyleNew, GetWhiteColor())
                SetCellStyleForeColor(targetRange.StyleNew, GetBlackColor())

                row = 1
                SetGridCellValue(GetResultGrid(Me), row, FourthColumn, FormatValue(_runningTotal, GetResource(2254)))
                ' A negative opening balance also shows as a positive amount in StockColumn, so
                ' -15 shows 15. Otherwise that cell is emptied so an older value does not remain.
                If _runningTotal < 0 Then
                    SetGridCellValue(GetResultGrid(Me), row, StockColumn, FormatValue(-_runningTotal, GetResource(2254)))
                Else
                    SetGridCellValue(GetResultGrid(Me), row, StockColumn, "")
                End If

                For period = 1 To PeriodCount
                    row = period + 1
                    ' Amounts that are zero or negative show the resource 33012 text instead of a
                    ' number.
                    If Amounts(period) > 0 Then
                        SetGridCellValue(GetResultGrid(Me), row, SampleCount, FormatValue(Amounts(period), GetResource(5492)))
                    Else
                        SetGridCellValue(GetResultGrid(Me), row, SampleCount, GetResource(33012))
                    End If
                    SetGridCellValue(GetResultGrid(Me), row, FourthColumn, FormatValue(Adjustments(period), GetResource(5492)))
                    SetGridCellValue(GetResultGrid(Me), row, StockColumn, FormatValue(Buffer2(period), GetResource(5492)))
                    SetGridCellValue(GetResultGrid(Me), row, ProductionColumn, FormatValue(Production(period), GetResource(5492)))
                    If IsEnabled Then
                        ' The note column shows one minus a ratio, skipped when the denominator is
                        ' not positive. With IsEnabled it is Buffer over Allocations, so 5 over 50
                        ' gives 0.9. Otherwise it is CumulativeProduction over the cumulative base
                        ' value in Capacity.
                        If Allocations(period) > 0 Then
                            SetGridCellValue(GetResultGrid(Me), row, NoteColumn, FormatValue(1 - Buffer(period) / Allocations(period), GetResource(5492)))
                        Else
                            SetGridCellValue(GetResultGrid(Me), row, NoteColumn, GetResource(33012))
                        End If
                        ' Visited(period + 1) is also read for the last period, so Visited needs
                        ' an element at index PeriodCount + 1.
                        If Visited(period + 1) = 1 Or period = PeriodCount Then
                            targetRange = GetGridCellRange(GetResultGrid(Me), row, NoteColumn, row, NoteColumn)
                            SetCellStyleBackColor(targetRange.StyleNew, GetWhiteColor())
                        Else
                            targetRange = GetGridCellRange(GetResultGrid(Me), row, NoteColumn, row, NoteColumn)
                            SetCellStyleBackColor(targetRange.StyleNew, GetWhiteColor())
                        End If
                    Else
                        If Capacity(period) > 0 Then
                            SetGridCellValue(GetResultGrid(Me), row, NoteColumn, FormatValue(1 - CumulativeProduction(period) / Capacity(period), GetResource(5492)))
                        Else
                            SetGridCellValue(GetResultGrid(Me), row, NoteColumn, GetResource(33012))
                        End If
                    End If
                Next

                ' Holding costs per order block
                row = 1
                ' Costs are summed per order block. A marked period opens a block at its row, with
                ' ExpectedValue as fixed cost when an amount is ordered. Each period adds Factor
                ' times its Adjustments value. The block total is written at its opening row when
                ' the next period is marked or the last period is reached: ExpectedValue 100,
                ' Factor 0.5 and Adjustments 20, 10 give 115.
                totalCost = 0
                targetRange = GetGridCellRange(GetResultGrid(Me), 1, HeaderColumn, PeriodCount + 1, HeaderColumn)
                targetRange.Clear(ClearFlags.Content)
                row = 1
                For period = 1 To PeriodCount
                    If Visited(period) = 1 Then
                        row = period + 1
                        If Amounts(period) > 0 Then
                            blockCost = ExpectedValue
                        Else
                            blockCost = 0
                        End If
                    End If
                    blockCost += Factor * Adjustments(period)
                    If Visited(period + 1) = 1 Or period = PeriodCount Then
                        SetGridCellValue(GetResultGrid(Me), row, HeaderColumn, FormatValue(blockCost, GetResource(5492)))
                        totalCost += blockCost
                    End If
                Next

                ' The total goes in row PeriodCount + 2, so a shorter grid is grown to PeriodCount
                ' + 3 rows first.
                If GetRowCollectionCount(GetGridRows(GetResultGrid(Me))) < PeriodCount + 3 Then
                    SetRowCollectionCount(GetGridRows(GetResultGrid(Me)), PeriodCount + 3)
                End If
                SetGridCellValue(GetResultGrid(Me), PeriodCount + 2, NoteColumn, Localization.SharedState.TotalText)
                SetGridCellValue(GetResultGrid(Me), PeriodCount + 2, HeaderColumn, FormatValue(totalCost, GetResource(5492)))
                SetToolStripItemText(GetStatusLabel(Me), ConcatThreeStrings(Localization.SharedState.Caption2, GetResource(19244), FormatValue(totalCost, GetResource(5492))))

                ' Summary grid
                ClearGrid(GetInputGrid(Me))
                ' Setting zero rows first empties the summary grid before it is sized to
                ' SelectedIndex columns and PeriodCount + 12 rows.
                SetRowCollectionCount(GetGridRows(GetInputGrid(Me)), 0)
                SetColumnCount(GetGridCols(GetInputGrid(Me)), SelectedIndex)
                SetRowCollectionCount(GetGridRows(GetInputGrid(Me)), PeriodCount + 1 + 11)
                StatusCode = 1
                StartPeriod = PeriodCount
                SetGridCellValue(GetInputGrid(Me), 0, 0, GetResource(7742))
                SetGridCellValue(GetInputGrid(Me), 0, 1, GetResource(41188))
                SetGridCellValue(GetInputGrid(Me), 0, 2, ConcatStrings(Localization.SharedState.ErrorText, GetResource(289210)))
                SetGridCellValue(GetInputGrid(Me), 0, 3, GetResource(291420))
                SetGridCellValue(GetInputGrid(Me), 0, 4, GetResource(291432))
                SetGridCellValue(GetInputGrid(Me), 0, 5, GetResource(291446))
                SetGridCellValue(GetInputGrid(Me), 0, 6, GetResource(291460))
                ' The column 7 header follows the same IsEnabled switch that chose the note
                ' column's ratio above.
                If IsEnabled Then
                    SetGridCellValue(GetInputGrid(Me), 0, 7, GetResource(288868))
                Else
                    SetGridCellValue(GetInputGrid(Me), 0, 7, GetResource(291472))
                End If

                row = 1
                SetGridCellValue(GetInputGrid(Me), row, 4, _runningTotal.ToString(CStr(GetResource(2254))))
                If _runningTotal < 0 Then
                    ' The negated value is parsed back from the formatted text, so the summary
                    ' shows the same rounding as column 4.
                    SetGridCellValue(GetInputGrid(Me), row, 5, -ParseDoubleString(_runningTotal.ToString(CStr(GetResource(2254)))))
                Else
                    SetGridCellValue(GetInputGrid(Me), row, 5, "")
                End If

                ' StatusCode is 1 here, so summary rows 2 to PeriodCount + 1 hold periods 1 to
                ' PeriodCount, matching the result grid's layout.
                For index = StatusCode To PeriodCount
                    row += 1
                    SetGridCellValue(GetInputGrid(Me), row, 0, index)
                    SetGridCellValue(GetInputGrid(Me), row, 1, FormatValue(BaseValues(index), GetResource(5492)))
                    SetGridCellValue(GetInputGrid(Me), row, 2, FormatValue(Capacities(index), GetResource(5492)))
                    SetGridCellValue(GetInputGrid(Me), row, 3, FormatValue(Amounts(index), GetResource(5492)))
                    ' Column 3 is written again here; when the amount is not positive, the
                    ' placeholder text replaces the number written just above.
                    If Amounts(index) > 0 Then
                        SetGridCellValue(GetInputGrid(Me), row, 3, FormatValue(Amounts(index), GetResource(5492)))
                        targetRange = GetGridCellRange(GetInputGrid(Me), row, 3, row, 3)
                        SetCellStyleBackColor(targetRange.StyleNew, GetWhiteColor())
                    Else
                        SetGridCellValue(GetInputGrid(Me), row, 3, GetResource(33012))
                        targetRange = GetGridCellRange(GetInputGrid(Me), row, 3, row, 3)
                        SetCellStyleBackColor(targetRange.StyleNew, GetWhiteColor())
                    End If
                Next

                targetRange = GetGridCellRange(GetInputGrid(Me), 0, 0, 0, GetColumnCollectionCount(GetGridCols(GetInputGrid(Me))) - 1)
                SetCellStyleBackColor(targetRange.StyleNew, Helpers.FlexGridHelpers.AccentColor)

                ' The copy covers the fixed indices 0 to 50 whatever PeriodCount is, so both
                ' arrays need at least 51 elements.
                For index = 0 To 50
                    AmountsSnapshot(index) = Amounts(index)
                Next

                BuildChartSeries()
            ElseIf CompareStrings(buttonText, ConcatStrings(GetResource(5418), Localization.SharedState.ReportMode), False) = 0 Then
                SetToolStripItemText(GetStatusLabel(Me), Nothing)
                ' Report mode clears the status text and the chart series before the report is
                ' built.
                ClearChartSeries(CType(GetChartView(Me), C1.Win.Chart.FlexChart).Series)
                ComputeUncertaintyReport()
            End If

            ' SkipFlags is cleared on every path, including when the caption matches neither mode,
            ' so the next click starts with no flags set.
            ClearArrayRange(SkipFlags, 0, SkipFlags.Length)
        End Sub
    End Class
End Namespace
