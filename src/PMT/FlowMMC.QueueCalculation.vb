' Computes the steady-state figures of a single-server queue from an arrival rate and a mean
' service time, then shows them in two grids and a column chart. Each accepted click of Button1
' bumps the run counter, rewrites the detail grid with the three formulas for this run, appends a
' summary row to the other grid and, for the first 50 runs, grows the shared chart arrays and
' redraws both series. The remaining handlers size the summary grid's columns and copy, print or
' save whichever grid opened the context menu.
Namespace PMT
Partial Public Class FlowMMC
    Inherits Form

    ''' <summary>
    ''' Run counter kept across clicks; it starts at 0 and is only incremented after the stability
    ''' check passes, so rejected input does not consume a run number.
    ''' </summary>
    Dim i As Integer

    Private Sub BuildChart(sender As Object, e As EventArgs) Handles Button1.Click
        Dim rho, serviceTime, queueLength, waitTime As Single
        Dim runText, line, allText, rhoText As String
        Dim chart As C1.Win.Chart.FlexChart
        Dim paymentSeries, balanceSeries As C1.Win.Chart.Series

        ' The arrival-rate box is disabled before validation, so it stays disabled even when this
        ' click is rejected below.
        SetEnabled(GetLambda(Me), False)
        serviceTime = ReadFloatValue(GetTextBoxText(GetBmControl(Me)))
        ' Rejects utilisation ρ = rate × service time of 1 or more, which would make the divisions
        ' by (1 − ρ) below zero or negative; e.g. rate 1 and time 1 gives ρ = 1 and exits here.
        If serviceTime * ReadFloatValue(GetTextBoxText(GetLambda(Me))) >= 1 Then
            ShowMessageBox(GetLocalizedText(71864), MsgBoxStyle.Critical, GetFormText(Me))
            NotifyHelper(GetBmControl(Me))
            Exit Sub
        End If

        ' The detail grid is cut back to its caption row, so it only ever shows the latest run,
        ' while the summary grid keeps accumulating rows.
        SetRowCount(GetRows(GetGridTwo(Me)), 1)
        i = i + 1
        runText = FormatValue(i, GetLocalizedText(2254))
        SetCellValue(GetGridTwo(Me), 0, 0, ConcatStrings(GetLocalizedText(71934), runText))
        ' The label already announces the next run number, i + 1.
        SetLabelText(GetBLabel(Me), ConcatThreeStrings(GetLocalizedText(71684), FormatValue(i + 1, GetLocalizedText(2254)), GetLocalizedText(57464)))

        serviceTime = ReadFloatValue(GetTextBoxText(GetBmControl(Me)))
        ' Worked example: rate 0.5 and service time 1.2 give ρ = 0.6.
        rho = ReadFloatValue(GetTextBoxText(GetLambda(Me))) * serviceTime

        line = ConcatStringArray(New String() {ResourceKeys.CellText.FirstRowCaption, GetLocalizedText(73246), runText, GetLocalizedText(5690), GetTextBoxText(GetLambda(Me)), GetLocalizedText(5354), GetTextBoxText(GetBmControl(Me)), GetLocalizedText(44742), FormatValue(rho, GetLocalizedText(5492))})
        AddGridItem(GetGridTwo(Me), line)
        allText = line

        ' Mean queue length ρ² / (1 − ρ); with ρ = 0.6 this is 0.36 / 0.4 = 0.9.
        queueLength = rho * rho / (1 - rho)
        rhoText = FormatValue(rho, GetLocalizedText(5492))
        line = ConcatStringArray(New String() {ResourceKeys.CellText.SecondRowCaption, GetLocalizedText(73256), runText, GetLocalizedText(5690), rhoText, GetLocalizedText(5354), rhoText, GetLocalizedText(57532), rhoText, GetLocalizedText(5690), FormatValue(queueLength, GetLocalizedText(5492))})
        AddGridItem(GetGridTwo(Me), line)
        allText = ConcatThreeStrings(allText, GetLocalizedText(2424), line)

        ' Mean time in system, service time / (1 − ρ); with 1.2 and ρ = 0.6 this is 1.2 / 0.4 =
        ' 3.0.
        waitTime = serviceTime / (1 - rho)
        line = ConcatStringArray(New String() {ResourceKeys.CellText.MainCaption, GetLocalizedText(73266), runText, GetLocalizedText(5690), GetTextBoxText(GetBmControl(Me)), GetLocalizedText(57532), rhoText, GetLocalizedText(5690), FormatValue(waitTime, GetLocalizedText(5492))})
        AddGridItem(GetGridTwo(Me), line)
        allText = ConcatThreeStrings(allText, GetLocalizedText(2424), line)

        ' Builds the five-field summary row (run, service time, ρ, queue length, time), matching
        ' the five equal column widths set in AlignGridColumns.
        line = runText
        line = ConcatThreeStrings(line, GetLocalizedText(5522), GetTextBoxText(GetBmControl(Me)))
        line = ConcatThreeStrings(line, GetLocalizedText(5522), FormatValue(rho, GetLocalizedText(5492)))
        line = ConcatThreeStrings(line, GetLocalizedText(5522), FormatValue(queueLength, GetLocalizedText(5492)))
        line = ConcatThreeStrings(line, GetLocalizedText(5522), FormatValue(waitTime, GetLocalizedText(5492)))
        AddGridItem(GetGridOne(Me), line)

        ' Only runs 1 to 50 are charted; later runs still add summary rows but leave the chart
        ' unchanged.
        If i < 51 Then
            ' Each array grows by one element per run so index i − 1 holds run i; all three must
            ' stay the same length for the series data.
            ReDim Preserve _amountValues(i - 1)
            ReDim Preserve _payments(i - 1)
            ReDim Preserve _balances(i - 1)
            _amountValues(i - 1) = i
            ' Despite the names, _payments holds the time in system and _balances the queue
            ' length.
            _payments(i - 1) = waitTime
            _balances(i - 1) = queueLength

            chart = GetFlexChart(Me)
            ' Series are cleared and rebuilt from the full arrays on every run, inside a begin/end
            ' update pair so the chart redraws once.
            BeginChartUpdate(chart)
            ClearSeries(chart.Series)
            SetChartType(chart, C1.Chart.ChartType.Column)

            paymentSeries = New C1.Win.Chart.Series
            SetSeriesData(paymentSeries, _amountValues, New Double()() {_payments})
            SetChartStyleStrokeColor(GetSeriesStyle(paymentSeries), GetLightBlueColor())
            SetFillColor(GetSeriesStyle(paymentSeries), GetLightBlueColor())
            SetSeriesBaseName(paymentSeries, ConcatStrings(ResourceKeys.CellText.MainCaption, GetLocalizedText(73276)))
            chart.Series.Add(paymentSeries)

            balanceSeries = New C1.Win.Chart.Series
            SetSeriesData(balanceSeries, _amountValues, New Double()() {_balances})
            SetChartStyleStrokeColor(GetSeriesStyle(balanceSeries), GetOrangeRedColor())
            SetFillColor(GetSeriesStyle(balanceSeries), GetOrangeRedColor())
            SetSeriesBaseName(balanceSeries, GetLocalizedText(73290))
            chart.Series.Add(balanceSeries)

            SetChartTitleText(Helpers.FlexGridHelpers.GetChartHeader(chart), ConcatThreeStrings(ResourceKeys.CellText.MainCaption, GetLocalizedText(7648), ResourceKeys.CellText.UnitCaption))
            SetContextMenuStrip(chart, GetSecondContextMenu(Me))
            SetControlMargin(chart, New Padding(50))
            SetLegendPosition(GetFlexChartBaseLegend(chart), C1.Chart.Position.Right)

            Dim axisX As Object = GetAxisX(chart)
            SetAxisTitle(axisX, GetLocalizedText(31796))
            SetAxisFormat(axisX, GetLocalizedText(2254))
            SetAxisLine(axisX, True)
            SetAxisMajorGrid(axisX, False)
            SetAxisMajorUnit(axisX, 1.0)

            Dim axisY As Object = GetFlexChartAxisY(chart)
            SetAxisTitle(axisY, ConcatThreeStrings(ResourceKeys.CellText.MainCaption, GetLocalizedText(7648), ResourceKeys.CellText.UnitCaption))
            SetAxisFormat(axisY, GetLocalizedText(6572))
            SetAxisLine(axisY, True)
            SetAxisLabelAlignment(axisY, C1.Chart.AxisLabelAlignment.Center)
            SetAxisMajorGrid(axisY, False)
            SetAxisMajorTickMarks(axisY, C1.Chart.TickMark.Outside)

            EndChartUpdate(chart)
        End If

        ' Focus returns to the service-time box, the only input left enabled for the next run.
        NotifyHelper(GetBmControl(Me))
        FocusControl(GetBmControl(Me))
    End Sub

    Private Sub AlignGridColumns(sender As Object, e As EventArgs) Handles MyBase.Resize
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim col As Integer

        grid = GetGridOne(Me)
        For col = 0 To GetColumnCount(GetColumns(grid)) - 1
            ' Every column gets a fifth of the client width, e.g. 600 pixels gives 120 per column.
            SetColumnWidth(GetColumnAt(GetColumns(grid), col), CInt(GetClientSize(grid).Width / 5))
            SetTextAlign(GetColumnAt(GetColumns(grid), col), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            SetTextAlignFixed(GetColumnAt(GetColumns(grid), col), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        Next
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' Saves whichever grid the context menu was opened on, cast to a FlexGrid.
        SaveGridAsExcel(CType(GetSourceControl(GetContextMenu(Me)), C1.Win.C1FlexGrid.C1FlexGrid), GetLocalizedText(2540))
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        PrintGrid(CType(GetSourceControl(GetContextMenu(Me)), C1.Win.C1FlexGrid.C1FlexGrid), GetLocalizedText(2540))
    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rows, cols As Integer

        ' The row and column counts come from the grid whose control name matches; if neither name
        ' matches, both stay 0 and are passed on as such.
        If GetControlName(GetSourceControl(GetContextMenu(Me))) = GetLocalizedText(32502) Then
            rows = GetRowCount(GetRows(GetGridOne(Me)))
            cols = GetColumnCount(GetColumns(GetGridOne(Me)))
        ElseIf GetControlName(GetSourceControl(GetContextMenu(Me))) = GetLocalizedText(32454) Then
            rows = GetRowCount(GetRows(GetGridTwo(Me)))
            cols = GetColumnCount(GetColumns(GetGridTwo(Me)))
        End If
        CopyGridAsTex(CType(GetSourceControl(GetContextMenu(Me)), C1.Win.C1FlexGrid.C1FlexGrid), rows, cols)
    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rows, cols As Integer

        ' Same grid selection as the TeX copy, but the content goes through CopyGrid.
        If GetControlName(GetSourceControl(GetContextMenu(Me))) = GetLocalizedText(32502) Then
            rows = GetRowCount(GetRows(GetGridOne(Me)))
            cols = GetColumnCount(GetColumns(GetGridOne(Me)))
        ElseIf GetControlName(GetSourceControl(GetContextMenu(Me))) = GetLocalizedText(32454) Then
            rows = GetRowCount(GetRows(GetGridTwo(Me)))
            cols = GetColumnCount(GetColumns(GetGridTwo(Me)))
        End If
        CopyGrid(CType(GetSourceControl(GetContextMenu(Me)), C1.Win.C1FlexGrid.C1FlexGrid), rows, cols)
    End Sub
End Class
End Namespace
