' Runs a Monte Carlo simulation of a compound sum when Button1 is clicked. Each trial draws a
' sample count from a cumulative table, then adds that many values drawn from a table (Phase 1), a
' shifted and scaled helper random value (Phase 2) or a helper calculation (Phase 3). Trial totals
' are binned against Thresholds into Totals, with one extra bin for totals above the last
' threshold. Totals and _elapsedTicks are not reset here, so repeated clicks add to the same
' counts. Each click redraws the chart and the result grid from these counts.
Imports C1.Win.Chart
Imports Helpers
Imports Localization

Namespace PMT
Partial Public Class SampleSizeForm
    Inherits System.Windows.Forms.Form

#Region "Private Variables"


#End Region

    Private Sub RunSimulation(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim sampleSize As Integer
        Dim rowText As String
        Dim upperSum As Single
        Dim lowerSum As Single
        Dim randomValue As Single
        Dim sampleTotal As Single
        Dim sampleValue As Single
        Dim index As Integer
        Dim sampleIndex As Integer
        Dim counter As Single
        Dim buttonText As String
        Dim CellRng As C1.Win.C1FlexGrid.CellRange
        Dim Chart As C1.Win.Chart.FlexChart
        Dim ChartData As C1.Win.Chart.Series
        Dim ChartSeries As C1.Win.Chart.Series
        Dim ChartX() As Double
        Dim ChartY() As Double
        Dim AxisX As Object
        Dim AxisY As Object

        BeginGridUpdate(GetPrimaryGrid(Me))
        ' Both grids are cut back to their first row so that each click lists only the rows added
        ' below.
        SetRowCount(GetGridRows(GetPrimaryGrid(Me)), 1)
        SetRowCount(GetGridRows(GetSecondaryGrid(Me)), 1)
        buttonText = GetButtonText(GetButton1(Me))

        ' One button caption sets the distribution parameters from the probability grid and
        ' relayouts the form; it runs no trials.
        If buttonText = BoxInteger(5418) & ResourceKeys.CellText.ButtonCaption Then
            Select Case Phase
                Case 2
                    BaseValue = CSng(ParseValue(GetGridCell(GetProbabilityGrid(Me), 1, 0)))
                    ' The second cell is taken as a variance, so its square root becomes Spread.
                    Spread = CSng(SquareRoot(ParseValue(GetGridCell(GetProbabilityGrid(Me), 1, 1))))
                Case 3
                    BaseValue = CSng(ParseValue(GetGridCell(GetProbabilityGrid(Me), 1, 0)))
                    Spread = CSng(SquareRoot(ParseValue(GetGridCell(GetProbabilityGrid(Me), 1, 1))))
                    ' Phase 3 derives Scale as mean²/variance and InverseScale as variance/mean.
                    ' For example, mean 4 and variance 4 give Spread 2, Scale 16/4 = 4 and
                    ' InverseScale 1/(4/4) = 1.
                    Scale = CSng(BaseValue ^ 2 / Spread ^ 2)
                    InverseScale = CSng(1 / (BaseValue / Spread ^ 2))
            End Select
            Recalculate()
            ApplyGridLayout(Nothing, Nothing)
        ElseIf buttonText <> BoxInteger(5418) & ResourceKeys.CellText.InvalidSuffix Then
            ' State -1 means the cumulative tables are not yet built. Setting it to 0 afterwards
            ' keeps later clicks from rebuilding them.
            If State = -1 Then
                upperSum = 0
                ' Running sums turn Deviations into a cumulative table for the sample count. For
                ' example, 0.2, 0.5, 0.3 become 0.2, 0.7, 1.0.
                For index = 1 To SampleCount
                    upperSum += Deviations(index)
                    UpperBounds(index) = upperSum
                Next index
                ' Only Phase 1 draws values from a table, so only Phase 1 needs the cumulative
                ' LowerBounds built from Offsets.
                If Phase = 1 Then
                    lowerSum = 0
                    For index = 1 To GridLimit
                        lowerSum += Offsets(index)
                        LowerBounds(index) = lowerSum
                    Next index
                End If
                State = 0
            End If

            ' The text box sets how many trials this click runs. A value of 1 runs one trial and
            ' traces each drawn value in the secondary grid. Any other value runs that many trials
            ' silently, and a value below 1 runs none but still redraws the results.
            ChartMode = CInt(ParseStringValue(GetTextBoxText(GetNboxControl(Me))))

            If ChartMode = 1 Then
                randomValue = GetRandomValue()
                ' Inverse-transform lookup: the first cumulative bound at or above the random
                ' value picks the row. For example, 0.65 against 0.2, 0.7, 1.0 stops at index 2,
                ' so RawValues(2) becomes the sample count.
                For index = 1 To SampleCount
                    If randomValue <= UpperBounds(index) Then Exit For
                Next index
                sampleSize = CInt(RawValues(index))
                sampleTotal = 0
                rowText = SharedState.SampleSizeCaption & BoxInteger(21766) & FormatValue(sampleSize, BoxInteger(2254))
                AddGridItem(GetSecondaryGrid(Me), rowText)
                For sampleIndex = 1 To sampleSize
                    Select Case Phase
                        Case 1
                            randomValue = GetRandomValue()
                            ' Phase 1 uses the same cumulative lookup on LowerBounds to pick one
                            ' of the Weights.
                            For index = 1 To GridLimit
                                If randomValue <= LowerBounds(index) Then Exit For
                            Next index
                            sampleValue = Weights(index)
                        Case 2
                            sampleValue = GetHelperRandom() * Spread + BaseValue
                        Case 3
                            sampleValue = ToSingleValue(CalculateHelperValue(Scale, InverseScale))
                    End Select
                    sampleTotal += sampleValue
                    rowText = SharedState.SampleCaption & BoxInteger(2248) & FormatValue(sampleIndex, BoxInteger(2254)) & BoxInteger(2248) & SharedState.ValueCaption & BoxInteger(41104) & FormatValue(sampleValue, BoxInteger(2254))
                    AddGridItem(GetSecondaryGrid(Me), rowText)
                Next sampleIndex
                rowText = SharedState.ValueCaption & BoxInteger(41118) & FormatValue(sampleTotal, BoxInteger(2254))
                AddGridItem(GetSecondaryGrid(Me), rowText)
                ' Row 0 of the secondary grid, across all of its columns, gets the accent and blue
                ' colours.
                CellRng = GetGridCellRange(GetSecondaryGrid(Me), 0, 0, 0, GetColumnCount(GetGridColumns(GetSecondaryGrid(Me))) - 1)
                SetCellBackColor(CellRng.StyleNew, FlexGridHelpers.AccentColor)
                SetCellForeColor(CellRng.StyleNew, GetBlueColor())
                ' _elapsedTicks counts trials across all clicks and is the divisor for every
                ' probability shown below.
                _elapsedTicks += 1
                ' A total lands in the first bin whose threshold is at or above it. With
                ' thresholds 10, 20, 30, a total of 25 goes to bin 3.
                For sampleIndex = 1 To CurrentBin
                    If sampleTotal <= Thresholds(sampleIndex) Then
                        Totals(sampleIndex) += 1
                        Exit For
                    End If
                Next sampleIndex
                ' A total above the last threshold goes to the extra bin CurrentBin + 1. With
                ' thresholds 10, 20, 30, a total of 35 lands there.
                If sampleTotal > Thresholds(CurrentBin) Then
                    Totals(CurrentBin + 1) += 1
                End If
            Else
                ' Same trial as the branch above, repeated ChartMode times, with no per-value
                ' rows.
                For counter = 1 To ChartMode
                    randomValue = GetRandomValue()
                    For index = 1 To SampleCount
                        If randomValue <= UpperBounds(index) Then Exit For
                    Next index
                    sampleSize = CInt(RawValues(index))
                    sampleTotal = 0
                    For sampleIndex = 1 To sampleSize
                        Select Case Phase
                            Case 1
                                randomValue = GetRandomValue()
                                For index = 1 To GridLimit
                                    If randomValue <= LowerBounds(index) Then Exit For
                                Next index
                                sampleValue = Weights(index)
                            Case 2
                                sampleValue = GetHelperRandom() * Spread + BaseValue
                            Case 3
                                sampleValue = ToSingleValue(CalculateHelperValue(Scale, InverseScale))
                        End Select
                        sampleTotal += sampleValue
                    Next sampleIndex
                    _elapsedTicks += 1
                    For sampleIndex = 1 To CurrentBin
                        If sampleTotal <= Thresholds(sampleIndex) Then
                            Totals(sampleIndex) += 1
                            Exit For
                        End If
                    Next sampleIndex
                    If sampleTotal > Thresholds(CurrentBin) Then
                        Totals(CurrentBin + 1) += 1
                    End If
                Next counter
            End If

            Chart = CType(GetResultChart(Me), C1.Win.Chart.FlexChart)
            BeginChartUpdate(Chart)
            ' The chart is cleared and rebuilt from the accumulated counts on every click.
            ClearSeries(Chart.Series)
            ChartData = New C1.Win.Chart.Series
            ReDim ChartX(CurrentBin - 1)
            ReDim ChartY(CurrentBin - 1)
            ' Only the first CurrentBin bins are charted, each at its threshold with relative
            ' frequency Totals / _elapsedTicks. The overflow bin appears only in the grid.
            For counter = 1 To CurrentBin
                ChartX(counter - 1) = Thresholds(counter)
                ChartY(counter - 1) = Totals(counter) / _elapsedTicks
            Next counter
            ' ChartSeries is only a second reference used for styling. Setting it to Nothing later
            ' leaves ChartData, which is added to the chart, unaffected.
            ChartSeries = ChartData
            ChartSeries.ChartType = C1.Chart.ChartType.Column
            SetSeriesData(ChartSeries, ChartX, New Double()() {ChartY})
            SetChartStyleStrokeColor(GetSeriesStyle(ChartSeries), GetOrangeRed())
            SetChartStyleStrokeWidth(GetSeriesStyle(ChartSeries), 3)
            SetChartStyleFillColor(GetSeriesStyle(ChartSeries), GetOrangeRed())
            ChartSeries = Nothing
            Chart.Series.Add(ChartData)
            ' The chart title carries the number of runs so far.
            SetChartTitleContent(Helpers.FlexGridHelpers.GetChartHeader(Chart), SharedState.ValueCaption & BoxInteger(41132) & SharedState.RunsCaption & BoxInteger(41142) & _elapsedTicks.ToString())
            SetControlContextMenu(Chart, GetChartContextMenu(Me))
            SetMargin(Chart, New System.Windows.Forms.Padding(50))

            AxisX = GetChartAxisX(Chart)
            SetAxisTitle(AxisX, SharedState.ValueCaption & BoxInteger(41156))
            SetAxisFormat(AxisX, BoxInteger(2254))
            SetAxisLine(AxisX, True)
            SetAxisMajorGrid(AxisX, False)
            SetAxisMajorTickMarks(AxisX, C1.Chart.TickMark.Outside)

            AxisY = GetChartAxisY(Chart)
            SetAxisTitle(AxisY, SharedState.ProbabilityCaption)
            SetAxisFormat(AxisY, BoxInteger(5492))
            SetAxisLine(AxisY, True)
            SetAxisLabelAlignment(AxisY, C1.Chart.AxisLabelAlignment.Center)
            SetAxisMajorGrid(AxisY, False)
            SetAxisMajorTickMarks(AxisY, C1.Chart.TickMark.Outside)

            EndChartUpdate(Chart)
            Chart = Nothing

            SetControlVisible(GetPrimaryGrid(Me), True)
            ' Each grid row lists the bin threshold, its count and its fraction of all runs.
            For index = 1 To CurrentBin
                rowText = FormatValue(Thresholds(index), BoxInteger(6572)) & BoxInteger(5522) & FormatValue(Totals(index), BoxInteger(2254)) & BoxInteger(5522) & FormatValue(Totals(index) / _elapsedTicks, BoxInteger(6982))
                AddGridItem(GetPrimaryGrid(Me), rowText)
            Next index
            ' This row reports the overflow bin, above the last threshold, in the same three
            ' columns.
            rowText = BoxInteger(41164) & FormatValue(Thresholds(CurrentBin), BoxInteger(6572)) & BoxInteger(5522) & FormatValue(Totals(CurrentBin + 1), BoxInteger(2254)) & BoxInteger(5522) & FormatValue(Totals(CurrentBin + 1) / _elapsedTicks, BoxInteger(6982))
            AddGridItem(GetPrimaryGrid(Me), rowText)
            ' The final row gives the total number of runs.
            AddGridItem(GetPrimaryGrid(Me), BoxInteger(41172) & FormatValue(_elapsedTicks, BoxInteger(2254)))
        End If

        EndGridUpdate(GetPrimaryGrid(Me))
        EndGridUpdate(GetSecondaryGrid(Me))
    End Sub

End Class
End Namespace
