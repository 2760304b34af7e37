' Edits per-row values in a grid and draws a stacked chart from three per-row value arrays.
' Leaving the NPbox accepts a series count from 2 to 20, rebuilds rows 1..SeriesCount from the
' values in row 2, and refills the parallel arrays CellValues, SeriesWeights and InverseWeights.
' Later cell edits update those same arrays one row at a time. The selection handler keeps the
' user inside those rows, away from row 0, column 0 and cell (1,1). Auslastbild reads
' _centerValues, _averageValues and _leftValues at indexes 1..SeriesCount, so they must be filled
' before it is called.
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class GridEditorForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the chart again from nothing on each call. Each of the three series gets X =
    ''' 1..SeriesCount and the matching 1-based source entries, stored in 0-based arrays. For
    ''' example, SeriesCount = 3 gives X = {1,2,3} and Y = {_centerValues(1), _centerValues(2),
    ''' _centerValues(3)}.
    ''' </summary>
    Public Sub Auslastbild()
        Dim n As Integer, m As Integer
        Dim chart As C1.Win.Chart.FlexChart
        Dim serie As C1.Win.Chart.Series
        Dim X() As Double
        Dim Y() As Double
        Dim serie1 As C1.Win.Chart.Series
        Dim X1() As Double
        Dim Y1() As Double
        Dim serie2 As C1.Win.Chart.Series
        Dim X2() As Double
        Dim Y2() As Double
        Dim axisX As Object
        Dim axisY As Object

        ' The count is read once, so all three series share one X range even if SeriesCount
        ' changes during the call.
        m = SeriesCount
        ' Old series are removed first, so repeated calls don't pile new series onto earlier ones.
        ClearSeries(CType(GetFlexChart1(Me), C1.Win.Chart.FlexChart).Series)
        chart = CType(GetFlexChart1(Me), C1.Win.Chart.FlexChart)

        serie = New C1.Win.Chart.Series()
        ReDim X(m - 1)
        ReDim Y(m - 1)
        For n = 1 To m
            X(n - 1) = n
            Y(n - 1) = _centerValues(n)
        Next
        SetSeriesData(serie, X, {Y})
        SetChartStyleStrokeWidth(GetSeriesStyle(serie), 3)
        SetChartStyleStrokeColor(GetSeriesStyle(serie), GetLightBlueColor())
        SetChartFillColor(GetSeriesStyle(serie), GetLightBlueColor())
        SetSeriesName(serie, Localization.SharedState.CenterSeriesName)
        chart.Series.Add(serie)

        serie1 = New C1.Win.Chart.Series()
        ReDim X1(m - 1)
        ReDim Y1(m - 1)
        For n = 1 To m
            X1(n - 1) = n
            Y1(n - 1) = _averageValues(n)
        Next
        SetSeriesData(serie1, X1, {Y1})
        SetChartStyleStrokeWidth(GetSeriesStyle(serie1), 3)
        SetChartStyleStrokeColor(GetSeriesStyle(serie1), GetOrangeRedColor())
        SetChartFillColor(GetSeriesStyle(serie1), GetOrangeRedColor())
        SetSeriesName(serie1, Localization.SharedState.AverageSeriesName)
        chart.Series.Add(serie1)

        serie2 = New C1.Win.Chart.Series()
        ReDim X2(m - 1)
        ReDim Y2(m - 1)
        For n = 1 To m
            X2(n - 1) = n
            Y2(n - 1) = _leftValues(n)
        Next
        SetSeriesData(serie2, X2, {Y2})
        SetChartStyleStrokeWidth(GetSeriesStyle(serie2), 3)
        SetChartStyleStrokeColor(GetSeriesStyle(serie2), GetLightGreenColor())
        SetChartFillColor(GetSeriesStyle(serie2), GetLightGreenColor())
        SetSeriesName(serie2, Localization.SharedState.LeftSeriesName)
        chart.Series.Add(serie2)

        ' With stacking, the three values at each X sit on top of one another, so the top edge
        ' equals center + average + left for that row.
        SetChartStacking(chart, C1.Chart.Stacking.Stacked)
        SetChartTitleContent(Helpers.FlexGridHelpers.GetChartHeader(chart), Localization.SharedState.ChartHeaderText)
        SetContextMenuStrip(chart, GetChartContextMenu(Me))
        SetControlMargin(chart, New Padding(50))

        axisX = GetChartAxisX(chart)
        SetAxisTitle(axisX, GetResourceObject(31796))
        SetAxisFormat(axisX, GetResourceObject(2254))
        SetAxisLine(axisX, True)
        SetAxisMinorGrid(axisX, False)
        SetAxisMajorGrid(axisX, False)

        axisY = GetChartAxisY(chart)
        SetAxisTitle(axisY, Localization.SharedState.AxisYTitle)
        SetAxisFormat(axisY, GetResourceObject(5492))
        SetAxisLine(axisY, True)
        SetAxisLabelAlignment(axisY, C1.Chart.AxisLabelAlignment.Center)
        SetAxisMinorGrid(axisY, False)
        SetAxisMajorGrid(axisY, False)

        chart = Nothing
    End Sub

    ''' <summary>
    ''' Cancels any selection that touches row 0 or column 0, or that contains cell (1,1), which
    ''' PopulateGridFromData fills with a fixed value. It also cancels selections reaching rows past
    ''' SeriesCount. For example, with SeriesCount = 4 and 10 grid rows, rows 5..9 cannot be
    ''' selected.
    ''' </summary>
    Private Sub HandleGridSelection(sender As Object, e As RangeEventArgs) Handles glsys.BeforeSelChange
        Dim p As CellRange
        p = GetRangeNewRange(e)
        If p.ContainsCol(0) Or p.ContainsRow(0) Then
            SetRangeCancel(e, True)
            Exit Sub
        End If
        p = GetRangeNewRange(e)
        If p.Contains(1, 1) Then
            SetRangeCancel(e, True)
            Exit Sub
        End If
        p = GetRangeNewRange(e)
        If p.Contains(0, 0) Then
            SetRangeCancel(e, True)
            Exit Sub
        End If
        ' Any exception in the row scan is ignored, and a cancel already set stays in place.
        Try
            For n As Integer = SeriesCount + 1 To GetRowCount(GetRows(GetGlsys(Me))) - 1
                p = GetRangeNewRange(e)
                If p.ContainsRow(n) Then
                    SetRangeCancel(e, True)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Checks the editor text and stores it in the array for the edited cell. Column 1 feeds
    ''' CellValues and column 2 feeds the weight pair. Invalid text rejects the edit.
    ''' </summary>
    Private Sub ValidateCellEdit(sender As Object, e As ValidateEditEventArgs) Handles glsys.ValidateEdit
        Dim row As Integer, col As Integer
        ' Clears an earlier error first, so a valid entry removes a stale marker.
        SetControlError(GetErrorProvider(Me), CType(sender, Control), "")
        Try
            ' This result is discarded. The call is there to throw on non-numeric text, which
            ' jumps to the Catch before any array changes.
            ParseFloat(ObjectToText(LateGetMember(LateGetMember(sender, Nothing, GetResourceObject(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceObject(2510), New Object() {}, Nothing, Nothing, Nothing)))
            row = GetValidateEditRow(e)
            col = GetValidateEditCol(e)
            If col = 1 Then
                ' Rows past SeriesCount are not stored, which matches the rows the selection
                ' handler blocks.
                If row <= SeriesCount Then
                    ' Entries below 1 are replaced in the editor by a resource value and stored as
                    ' 1, so 0.4 becomes 1. Other entries are rounded, so 2.6 is stored as 3.
                    If ReadWrappedSingle(ObjectToText(LateGetMember(LateGetMember(sender, Nothing, GetResourceObject(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceObject(2510), New Object() {}, Nothing, Nothing, Nothing))) < 1 Then
                        LateSetMember(LateGetMember(sender, Nothing, GetResourceObject(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceObject(2510), New Object() {GetResourceObject(28086)}, Nothing, Nothing, False, True)
                        CellValues(row) = 1
                    Else
                        CellValues(row) = CInt(RoundValue(ReadWrappedSingle(ObjectToText(LateGetMember(LateGetMember(sender, Nothing, GetResourceObject(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceObject(2510), New Object() {}, Nothing, Nothing, Nothing)))))
                    End If
                End If
            ElseIf col = 2 Then
                If row <= SeriesCount Then
                    ' When SelectedIndex is set, the entry is the inverse weight and the weight is
                    ' derived. Otherwise the reverse.
                    If SelectedIndex <> -1 Then
                        InverseWeights(row) = ReadWrappedSingle(ObjectToText(LateGetMember(LateGetMember(sender, Nothing, GetResourceObject(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceObject(2510), New Object() {}, Nothing, Nothing, Nothing)))
                        SeriesWeights(row) = CSng(1.0 / InverseWeights(row))
                    Else
                        SeriesWeights(row) = ReadWrappedSingle(ObjectToText(LateGetMember(LateGetMember(sender, Nothing, GetResourceObject(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceObject(2510), New Object() {}, Nothing, Nothing, Nothing)))
                        InverseWeights(row) = CSng(1.0 / SeriesWeights(row))
                    End If
                End If
            End If
        Catch ex As Exception
            ' On bad input the cell is marked with an error, the editor is emptied, and the edit
            ' is cancelled.
            SetControlError(GetErrorProvider(Me), CType(sender, Control), Localization.SharedState.InvalidInputMessage)
            LateSetMember(LateGetMember(sender, Nothing, GetResourceObject(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceObject(2510), New Object() {""}, Nothing, Nothing, False, True)
            SetValidateEditCancel(e, True)
        End Try
        ' Runs after both success and failure, resetting the status label text and colour.
        SetToolStripItemText(GetToolStripStatusLabel1(Me), Nothing)
        SetToolStripItemBackColor(GetToolStripStatusLabel1(Me), GetAliceBlueColor())
    End Sub

    ''' <summary>
    ''' Selecting all the text means typing replaces the old count instead of adding to it.
    ''' </summary>
    Private Sub OnStationCountEnter(sender As Object, e As EventArgs) Handles NPbox.Enter
        SelectAllText(GetNPbox(Me))
    End Sub

    ''' <summary>
    ''' Applies a new series count when the NPbox loses focus. It rewrites the grid rows, the
    ''' per-row arrays and the cell shading, and it clears the chart.
    ''' </summary>
    Private Sub PopulateGridFromData(sender As Object, e As EventArgs) Handles NPbox.LostFocus
        Dim n As Integer
        Dim firstValue As String, secondValue As String
        Dim range As CellRange

        n = ParseInteger(GetTextBoxText(GetNPbox(Me)))
        ' An out-of-range count puts the limit back with a hint and exits. SeriesCount, the grid
        ' and the arrays stay unchanged, so typing 25 shows 20 but rebuilds nothing.
        If n < 2 Then
            StoreCellValue(GetNPbox(Me), 2, Localization.SharedState.SeriesCountHint)
            Exit Sub
        End If
        If n > 20 Then
            StoreRowData(GetNPbox(Me), 20, Localization.SharedState.SeriesCountHint)
            Exit Sub
        End If
        SeriesCount = n
        ' This is assigned after the range check, so it changes only when the count is accepted.
        ColumnCount = SeriesCount
        AddSeries()
        SetRowCount(GetRows(GetList1(Me)), 1)
        ClearSeries(CType(GetFlexChart1(Me), C1.Win.Chart.FlexChart).Series)
        ' Both template values are read from row 2 before the loop rewrites the rows, and every
        ' row then receives this same pair.
        firstValue = CStr(ObjectToText(GetGridCell(GetGlsys(Me), 2, 1)))
        secondValue = CStr(ObjectToText(GetGridCell(GetGlsys(Me), 2, 2)))
        For n = 1 To SeriesCount
            SetCellValue(GetGlsys(Me), n, 0, FormatValue(n, GetResourceObject(2254)))
            ' Row 1, column 1 gets a fixed resource value and CellValues(1) is not set here. This
            ' is the cell HandleGridSelection refuses to select.
            If n = 1 Then
                SetCellValue(GetGlsys(Me), n, 1, GetResourceObject(70860))
            Else
                SetCellValue(GetGlsys(Me), n, 1, firstValue)
                CellValues(n) = CInt(RoundValue(ParseVisualBasicValue(firstValue)))
            End If
            SetCellValue(GetGlsys(Me), n, 2, secondValue)
            ' Follows the same mode rule as ValidateCellEdit. For example, secondValue "4" with
            ' SelectedIndex set gives InverseWeights = 4 and SeriesWeights = 0.25.
            If SelectedIndex <> -1 Then
                InverseWeights(n) = CSng(ReadWrappedDouble(secondValue))
                SeriesWeights(n) = CSng(1.0 / InverseWeights(n))
            Else
                SeriesWeights(n) = CSng(ReadWrappedDouble(secondValue))
                InverseWeights(n) = CSng(1.0 / SeriesWeights(n))
            End If
        Next
        Try
            ' Clears data and style from column 3 to the last column over rows 1..end. Any
            ' exception here is ignored, so the shading below still runs.
            range = FindCellRange(GetGlsys(Me), 1, 3, GetRowCount(GetRows(GetGlsys(Me))) - 1, GetColumnCount(GetColumns(GetGlsys(Me))) - 1)
            range.Data = Nothing
            range.Style = Nothing
            range = FindCellRange(GetGlsys(Me), 1, 3, GetRowCount(GetRows(GetGlsys(Me))) - 1, GetColumnCount(GetColumns(GetGlsys(Me))) - 1)
            range.Data = Nothing
            range.Style = Nothing
        Catch ex As Exception
        End Try
        ' Shades the editable cells: column 1 for rows 2..ColumnCount and column 2 for rows
        ' 1..ColumnCount, where ColumnCount equals SeriesCount at this point.
        range = FindCellRange(GetGlsys(Me), 2, 1, ColumnCount, 1)
        SetCellStyleBackColor(range.StyleNew, GetInfoColor())
        range = FindCellRange(GetGlsys(Me), 1, 2, ColumnCount, 2)
        SetCellStyleBackColor(range.StyleNew, GetInfoColor())
        SetToolStripItemText(GetToolStripStatusLabel1(Me), Nothing)
        SetToolStripItemBackColor(GetToolStripStatusLabel1(Me), GetAliceBlueColor())
    End Sub
End Class
End Namespace
