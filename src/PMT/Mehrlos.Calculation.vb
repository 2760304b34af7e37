' Runs a multi-product lot-sizing calculation when Button1 is clicked and writes the results as
' text rows into the result grid. Each product, indexed 1 to _maxAllowedValue, is read from
' parallel arrays. The caption of the first button picks the mode: individual economic production
' lots, or one common cycle shared by all products. Each run then switches the caption to the
' other mode, so repeated clicks alternate between them. Schedule times are read back from _grid
' after Planisoliert or ComputeLotCorners fills it, and the common-cycle run also builds the chart
' and Gantt view.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class Mehrlos
        Inherits System.Windows.Forms.Form

        Private Sub OnCalculateClick(sender As Object, args As EventArgs) Handles Button1.Click
            Dim idx As Integer
            Dim cycleIdx As Integer
            Dim totalCost As Single
            Dim sumDemand As Single
            Dim sumHolding As Single
            Dim sumSetup As Single
            Dim lotSize As Single
            Dim totalTime As Single
            Dim capacity As Single

            ' Empties the result grid so each run starts from row 0, which the header styling
            ' below relies on.
            SetRowCollectionCount(GetFlexGridRows(GetResourceList(Me)), 0)
            sumDemand = 0
            sumHolding = 0
            sumSetup = 0

            ' The first pass validates every product and builds the sums that both modes use,
            ' before anything is written.
            For idx = 1 To _maxAllowedValue
                ' The ratio of the two per-product inputs is the product's load share, for example
                ' 50 / 200 = 0.25; a share of 1 or more aborts the whole run.
                _margins(idx) = _columnWidths(idx) / _baseValues(idx)
                If _margins(idx) >= 1 Then
                    ShowMessageBox(ConcatStringArray(New String() {Localization.SharedState.UtilizationMessage, CStr(GetResourceObject(2248)), Localization.SharedState.CheckInputText, CStr(GetResourceObject(2248)), Localization.SharedState.ProductLabel, CStr(GetResourceObject(2248)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(28152))}), MsgBoxStyle.Critical, GetFormText(Me))
                    Exit Sub
                End If
                sumDemand += _medianValues(idx)
                ' The sum of h·d·(1−ρ) terms later forms the denominator of the common cycle
                ' length.
                sumHolding += _rangeValues(idx) * _columnWidths(idx) * (1 - _margins(idx))
                sumSetup += _meanValues(idx)
            Next

            ' Aborts only when both the setup-time sum and the cost-numerator sum are zero or
            ' negative.
            If sumSetup + sumDemand <= 0 Then
                ShowMessageBox(ConcatStrings(Localization.SharedState.NoDataMessage, GetResourceObject(28152)), MsgBoxStyle.Critical, GetFormText(Me))
                Exit Sub
            End If

            ' The current button caption, made of a resource prefix plus a localized caption,
            ' decides which mode runs; any other caption does nothing.
            If CompareStrings(GetButtonText(GetFirstButton(Me)), ConcatStrings(GetResourceObject(5418), Localization.SharedState.IndividualLotsCaption), False) = 0 Then
                SetToolStripItemVisible(GetGanttPrintMenuItem(Me), True)
                SetToolStripItemVisible(GetGanttSaveSvgMenuItem(Me), True)
                ClearSeries(CType(GetFlexChartControl(Me), C1.Win.Chart.FlexChart).Series)

                ' The list was just cleared, so the header added here sits in row 0, and that row
                ' is styled across all columns.
                Dim headerGrid As C1FlexGrid = CType(GetResourceList(Me), C1FlexGrid)
                AddGridItem(headerGrid, ConcatStrings(Localization.SharedState.IndividualLotsCaption, GetResourceObject(2656)))
                Dim headerRange As CellRange = GetGridCellRange(headerGrid, 0, 0, 0, GetColumnCount(GetFlexGridCols(headerGrid)) - 1)
                SetCellBackColor(headerRange.StyleNew, Helpers.FlexGridHelpers.AccentColor)
                SetCellForeColor(headerRange.StyleNew, GetBlueColor())

                totalTime = sumSetup
                capacity = 1
                totalCost = 0

                For idx = 1 To _maxAllowedValue
                    ' Non-positive values here would make the square root or the time division
                    ' below invalid, so the run stops at the first bad product.
                    If _rangeValues(idx) <= 0 Or _columnWidths(idx) <= 0 Or _baseValues(idx) <= 0 Then
                        ShowMessageBox(Localization.SharedState.InvalidValuesMessage, MsgBoxStyle.Critical, GetFormText(Me))
                        Exit Sub
                    End If
                    ' When this numerator factor is zero or negative, the product gets a
                    ' placeholder lot of 1 and adds no time, load or cost.
                    If _medianValues(idx) <= 0 Then
                        AddGridItem(GetResourceList(Me), ConcatStringArray(New String() {CStr(GetResourceObject(173436)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(173444)), Localization.SharedState.NoDemandText, CStr(GetResourceObject(173462))}))
                        lotSize = 1
                    Else
                        ' Finite-production lot q = √(2·K·d / (h·(1−ρ))), for example K=100, d=50,
                        ' h=2, ρ=0.25 gives √(10000/1.5) ≈ 81.65.
                        lotSize = CSng(SquareRoot(2 * _medianValues(idx) * _columnWidths(idx) / (_rangeValues(idx) * (1 - _margins(idx)))))
                        AddGridItem(GetResourceList(Me), ConcatFourStrings(GetResourceObject(50720), FormatValue(idx, GetResourceObject(2254)), GetResourceObject(173470), FormatValue(lotSize, GetResourceObject(5492))))
                        ' Production time is the lot divided by the production rate, for example
                        ' 81.65 / 200 ≈ 0.41, added on top of the setup-time sum.
                        totalTime += lotSize / _baseValues(idx)
                        capacity -= _margins(idx)
                        _gains(idx) = lotSize
                        ' Per-product cost is K·d/q + h·q/2·(1−ρ); with the numbers above, 61.24 +
                        ' 61.24 ≈ 122.47.
                        totalCost = totalCost + _medianValues(idx) * _columnWidths(idx) / lotSize + _rangeValues(idx) * lotSize / 2 * (1 - _margins(idx))
                    End If
                Next

                AddGridItem(GetResourceList(Me), ConcatStrings(Localization.SharedState.SetupTimeLabel, GetResourceObject(21766), FormatValue(sumSetup, GetResourceObject(31726))))
                ' Production time is shown as the total minus the setup part, because totalTime
                ' started at sumSetup.
                AddGridItem(GetResourceList(Me), ConcatStrings(Localization.SharedState.ProductionTimeLabel, GetResourceObject(21766), FormatValue(totalTime - sumSetup, GetResourceObject(31726))))
                AddGridItem(GetResourceList(Me), ConcatStrings(Localization.SharedState.TotalTimeLabel, GetResourceObject(21766), FormatValue(totalTime, GetResourceObject(31726))))
                AddGridItem(GetResourceList(Me), ConcatStrings(Localization.SharedState.Caption2, GetResourceObject(21766), FormatValue(totalCost, GetResourceObject(31726))))

                ' Fills _grid with the schedule times that the table rows below read, so it must
                ' run before that loop.
                Planisoliert()

                AddGridItem(GetResourceList(Me), ConcatStringArray(New String() {Localization.SharedState.IndividualTableHeader, CStr(GetResourceObject(100022)), Localization.SharedState.FromColumnHeader, CStr(GetResourceObject(5522)), Localization.SharedState.ToColumnHeader}))
                Dim tableGrid As C1FlexGrid = CType(GetResourceList(Me), C1FlexGrid)
                ' Styles the row just appended across all columns, and then only its first cell's
                ' text color.
                Dim tableRange As CellRange = GetGridCellRange(tableGrid, GetRowCount(GetFlexGridRows(tableGrid)) - 1, 0, GetRowCount(GetFlexGridRows(tableGrid)) - 1, GetColumnCount(GetFlexGridCols(tableGrid)) - 1)
                SetCellBackColor(tableRange.StyleNew, Helpers.FlexGridHelpers.AccentColor)
                tableRange = GetGridCellRange(tableGrid, GetRowCount(GetFlexGridRows(tableGrid)) - 1, 0, GetRowCount(GetFlexGridRows(tableGrid)) - 1, 0)
                SetCellForeColor(tableRange.StyleNew, GetDefaultStrokeColor())

                For idx = 1 To _maxAllowedValue
                    ' Each transition row spans from column 3 of the previous product's _grid row
                    ' to column 2 of this product's row, which is why row 0 of _grid is read for
                    ' product 1.
                    AddGridItem(GetResourceList(Me), ConcatStringArray(New String() {Localization.SharedState.TransitionText, CStr(GetResourceObject(2248)), Localization.SharedState.CheckInputText, CStr(GetResourceObject(2248)), Localization.SharedState.ProductLabel, CStr(GetResourceObject(54468)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(173470)), CStr(FormatValue(GetGridValue(_grid, idx - 1, 3), GetResourceObject(31726))), CStr(GetResourceObject(5522)), CStr(FormatValue(GetGridValue(_grid, idx, 2), GetResourceObject(31726)))}))
                    AddGridItem(GetResourceList(Me), ConcatStringArray(New String() {Localization.SharedState.EmptyGridMessage, CStr(GetResourceObject(2248)), Localization.SharedState.ProductLabel, CStr(GetResourceObject(54468)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(173470)), CStr(FormatValue(GetGridValue(_grid, idx, 2), GetResourceObject(31726))), CStr(GetResourceObject(5522)), CStr(FormatValue(GetGridValue(_grid, idx, 3), GetResourceObject(31726)))}))
                Next

                ' Switches the caption so the next click runs the common-cycle mode, and shows the
                ' second tab.
                _columnCount = 1
                SetButtonText(GetFirstButton(Me), ConcatStrings(GetResourceObject(5418), Localization.SharedState.CommonCycleCaption))
                SelectTabIndex(GetTabControl1(Me), 1)

            ElseIf CompareStrings(GetButtonText(GetFirstButton(Me)), ConcatStrings(GetResourceObject(5418), Localization.SharedState.CommonCycleCaption), False) = 0 Then
                SetToolStripItemVisible(GetGanttPrintMenuItem(Me), False)
                SetToolStripItemVisible(GetGanttSaveSvgMenuItem(Me), False)

                ' The common-cycle mode repeats the individual lot sizes to fill _gains before
                ' replacing them with cycle-based lots further down.
                totalTime = sumSetup
                capacity = 1
                totalCost = 0

                For idx = 1 To _maxAllowedValue
                    If _medianValues(idx) <= 0 Then
                        lotSize = 1
                    Else
                        lotSize = CSng(SquareRoot(2 * _medianValues(idx) * _columnWidths(idx) / (_rangeValues(idx) * (1 - _margins(idx)))))
                        totalTime += lotSize / _baseValues(idx)
                        _gains(idx) = lotSize
                    End If
                    ' Unlike the individual mode, every product's load share is subtracted here,
                    ' including those with the placeholder lot.
                    capacity -= _margins(idx)
                Next

                ' After subtracting each product's ratio, a negative remainder means the
                ' shared machine is overloaded.
                If capacity < 0 Then
                    ShowMessageBox(ConcatStrings(Localization.SharedState.CapacityExceededMessage, GetResourceObject(28152)), MsgBoxStyle.Critical, Nothing)
                    Exit Sub
                End If

                ' Recomputes 1 − Σ(d/p), the idle fraction, for the minimum-cycle formula.
                capacity = 1
                For idx = 1 To _maxAllowedValue
                    capacity -= _columnWidths(idx) / _baseValues(idx)
                Next

                If sumSetup > 0 Then
                    ' Minimum cycle Tmin = total setup time / idle fraction, for example 0.5 / 0.5
                    ' = 1; with no setup time there is no lower bound.
                    capacity = sumSetup / capacity
                Else
                    capacity = 0
                End If

                Dim cycleGrid As C1FlexGrid = CType(GetResourceList(Me), C1FlexGrid)
                AddGridItem(cycleGrid, ConcatStrings(Localization.SharedState.CommonCycleHeader, GetResourceObject(2656)))
                Dim cycleRange As CellRange = GetGridCellRange(cycleGrid, GetRowCount(GetFlexGridRows(cycleGrid)) - 1, 0, GetRowCount(GetFlexGridRows(cycleGrid)) - 1, GetColumnCount(GetFlexGridCols(cycleGrid)) - 1)
                SetCellBackColor(cycleRange.StyleNew, Helpers.FlexGridHelpers.AccentColor)
                SetCellForeColor(cycleRange.StyleNew, GetBlueColor())

                If sumSetup > 0 Then
                    AddGridItem(GetResourceList(Me), ConcatStrings(GetResourceObject(173482), FormatValue(capacity, GetResourceObject(31726))))
                End If

                sumDemand = CSng(2.0 * sumDemand)
                ' Common cycle T = √(2·ΣK / Σ h·d·(1−ρ)); with two equal products as above,
                ' √(400/150) ≈ 1.63.
                _fillLevel = CSng(SquareRoot(sumDemand / sumHolding))
                AddGridItem(GetResourceList(Me), ConcatStrings(GetResourceObject(173500), FormatValue(_fillLevel, GetResourceObject(31726))))

                ' A cycle shorter than the minimum cannot fit all setups, so T is raised to Tmin
                ' and a note is added.
                If _fillLevel < capacity Then
                    AddGridItem(GetResourceList(Me), Localization.SharedState.MinimumCycleNote)
                    _fillLevel = capacity
                End If

                totalCost = 0
                For cycleIdx = 1 To _maxAllowedValue
                    ' Cost per product is K/T + T/2·d·h·(1−ρ), summed using the possibly raised
                    ' cycle length.
                    totalCost += _medianValues(cycleIdx) / _fillLevel + _fillLevel / 2 * (_columnWidths(cycleIdx) * _rangeValues(cycleIdx) * (1 - _margins(cycleIdx)))
                Next

                AddGridItem(GetResourceList(Me), ConcatStrings(Localization.SharedState.LotSizeHeader, GetResourceObject(173518)))

                totalTime = sumSetup
                For idx = 1 To _maxAllowedValue
                    ' Each lot covers one cycle's demand, lot = T·d, for example 1.63 · 50 ≈
                    ' 81.65, and it replaces the earlier _gains value.
                    lotSize = _fillLevel * _columnWidths(idx)
                    _gains(idx) = lotSize
                    AddGridItem(GetResourceList(Me), ConcatStringArray(New String() {CStr(GetResourceObject(50720)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(173470)), CStr(FormatValue(_fillLevel, GetResourceObject(31726))), CStr(GetResourceObject(5354)), CStr(FormatValue(_columnWidths(idx), GetResourceObject(5492))), CStr(GetResourceObject(173550)), CStr(FormatValue(lotSize, GetResourceObject(31726)))}))
                    totalTime += lotSize / _baseValues(idx)
                Next

                AddGridItem(GetResourceList(Me), ConcatStrings(Localization.SharedState.Caption2, GetResourceObject(21766), FormatValue(totalCost, GetResourceObject(31726))))
                AddGridItem(GetResourceList(Me), ConcatStrings(Localization.SharedState.SetupTimeLabel, GetResourceObject(21766), FormatValue(sumSetup, GetResourceObject(31726))))
                AddGridItem(GetResourceList(Me), ConcatStrings(Localization.SharedState.ProductionTimeLabel, GetResourceObject(21766), FormatValue(totalTime - sumSetup, GetResourceObject(31726))))
                AddGridItem(GetResourceList(Me), ConcatStrings(Localization.SharedState.TotalTimeLabel, GetResourceObject(21766), FormatValue(totalTime, GetResourceObject(31726))))

                ' Idle time is reported only when setups plus production leave part of the cycle
                ' unused.
                If totalTime < _fillLevel Then
                    AddGridItem(GetResourceList(Me), ConcatStrings(Localization.SharedState.IdleTimeLabel, GetResourceObject(21766), FormatValue(_fillLevel - totalTime, GetResourceObject(31726))))
                End If

                ' Fills _grid with the common-cycle schedule times, which must exist before the
                ' table rows and the Gantt chart read them.
                ComputeLotCorners()

                Dim matrixGrid As C1FlexGrid = CType(GetResourceList(Me), C1FlexGrid)
                AddGridItem(matrixGrid, ConcatStringArray(New String() {Localization.SharedState.CommonTableHeader, CStr(GetResourceObject(100022)), Localization.SharedState.FromColumnHeader, CStr(GetResourceObject(5522)), Localization.SharedState.ToColumnHeader}))
                Dim matrixRange As CellRange = GetGridCellRange(matrixGrid, GetRowCount(GetFlexGridRows(matrixGrid)) - 1, 0, GetRowCount(GetFlexGridRows(matrixGrid)) - 1, GetColumnCount(GetFlexGridCols(matrixGrid)) - 1)
                SetCellBackColor(matrixRange.StyleNew, Helpers.FlexGridHelpers.AccentColor)
                SetCellForeColor(matrixRange.StyleNew, GetBlueColor())

                For idx = 1 To _maxAllowedValue
                    ' The transition and production rows use the same column pairing from _grid as
                    ' in the individual mode.
                    AddGridItem(GetResourceList(Me), ConcatStringArray(New String() {Localization.SharedState.TransitionText, CStr(GetResourceObject(2248)), Localization.SharedState.CheckInputText, CStr(GetResourceObject(2248)), Localization.SharedState.ProductLabel, CStr(GetResourceObject(54468)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(173470)), CStr(FormatValue(GetGridValue(_grid, idx - 1, 3), GetResourceObject(31726))), CStr(GetResourceObject(5522)), CStr(FormatValue(GetGridValue(_grid, idx, 2), GetResourceObject(31726)))}))
                    AddGridItem(GetResourceList(Me), ConcatStringArray(New String() {Localization.SharedState.EmptyGridMessage, CStr(GetResourceObject(2248)), Localization.SharedState.ProductLabel, CStr(GetResourceObject(54468)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(173470)), CStr(FormatValue(GetGridValue(_grid, idx, 2), GetResourceObject(31726))), CStr(GetResourceObject(5522)), CStr(FormatValue(GetGridValue(_grid, idx, 3), GetResourceObject(31726)))}))
                Next

                SetControlVisible(GetResourceList(Me), True)
                ' The chart series are built before the Gantt chart, and the chart control is
                ' shown after both.
                BuildChartSeries()
                Ganttchart()
                SetControlVisible(GetGanttChart(Me), True)
                ' Resets the mode state and caption, so the next click runs the individual-lots
                ' mode again.
                _columnCount = 0
                SetButtonText(GetFirstButton(Me), ConcatStrings(GetResourceObject(5418), Localization.SharedState.IndividualLotsCaption))
            End If
        End Sub

    End Class
End Namespace
