' Handles the Button1 click for the KANBAN form. It clears the per-station arrays, reads the
' station count from a text box, solves for the load value with algo53op, and shows the result and
' CurrentValue in the status strip. When IterationStep is -1 it also writes per-station values
' into the grid from GetGlSystem and a text listing into the station list. The SegmentCounts of
' each run form a key string. A key not seen before is appended to _labels with LoadValue and
' CurrentValue, and only then is Produktionsfunktion called.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class KANBAN
        Inherits Form

        ''' <summary>
        ''' Holds indices 0 to 20 and is indexed by station number from 1. algo53op seeds entries 2
        ''' to the station count from Inputs, so a station count above 20 would run past its end.
        ''' </summary>
        Private Factors(20) As Single

        Private Sub RunCalculation(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
            Dim result As Single
            Dim label As String
            Dim i As Integer

            ' Clearing first means stations beyond this run's count read as 0 in Factors,
            ' Curvature, Deflections and Displacements, rather than keeping values left from a
            ' larger earlier count.
            ResetArrays()
            _columnCount = ToIntegerValue(GetTextBoxText(GetNpBox(Me)))
            ' PeriodCount mirrors the station count, so the grid loops and the key built below
            ' cover the same stations that algo53op solved.
            PeriodCount = _columnCount
            ' algo53op returns its result through the ByRef argument and also sets LoadValue
            ' itself, which is then assigned again from the same result.
            algo53op(result)
            LoadValue = result
            ErrorFlag = -1
            RecomputeLevels(result)
            ComputeCoefficients()
            SetStatusText(GetToolStripStatusLabel(Me), ConcatArray(New String() {ResourceKeys.CellText.ResultCaption, LookupResourceByIndex(19244), FormatValue(result, LookupResourceByIndex(6982)), LookupResourceByIndex(2414), ResourceKeys.CellText.UnitCaption, LookupResourceByIndex(19244), FormatValue(CurrentValue, LookupResourceByIndex(6982))}))
            SetToolStripBackColor(GetToolStripStatusLabel(Me), GetAliceBlueColor())
            ErrorFlag = -1

            ' The grid and station list are rewritten only when IterationStep is -1. Otherwise
            ' only the status text and the history check below run.
            If IterationStep = -1 Then
                ComputeWeights()
                FillSummaryGrid()
                Auslastbild(_columnCount)
            End If

            AutoSizeColumns(Nothing, Nothing)
            RefreshControl(GetStationList(Me))

            ' The key is the formatted SegmentCounts from index 2 to PeriodCount, joined in order.
            ' For PeriodCount 4 it is built from SegmentCounts(2), (3) and (4).
            label = Nothing
            For i = 2 To PeriodCount
                label = ConcatStrings(label, FormatValue(SegmentCounts(i), LookupResourceByIndex(2254)))
            Next

            ' A key already in _labels(1 to RowIndex) ends the handler, so a repeated
            ' configuration is neither stored again nor passed to Produktionsfunktion. A
            ' CompareStrings result of 0 counts as a match.
            For i = 1 To RowIndex
                If CompareStrings(_labels(i), label, False) = 0 Then
                    Exit Sub
                End If
            Next

            ' A new key goes in the next row, keeping _labels, Forecasts and Residuals aligned by
            ' the same index.
            RowIndex += 1
            _labels(RowIndex) = label
            Forecasts(RowIndex) = LoadValue
            Residuals(RowIndex) = CurrentValue
            Produktionsfunktion()
        End Sub

        Private Sub ResetArrays()
            Dim index As Integer

            ' Only indices 1 to 20 are cleared, and index 0 keeps its value.
            For index = 1 To 20
                Factors(index) = 0
                Curvature(index) = 0
                Deflections(index) = 0
                Displacements(index) = 0
            Next
            ErrorFlag = 0
            SegmentCounts(1) = 99
        End Sub

        ''' <summary>
        ''' Writes Averages, Targets and MainDiagonal into columns 3 to 5 and Displacements into
        ''' column 6, then rebuilds the station list. Each filled column gets the same follow-up:
        ''' the minimum over its non-fixed rows is stored as the column's UserData, and the grid is
        ''' put into owner-draw mode.
        ''' </summary>
        Private Sub FillSummaryGrid()
            Dim index As Integer
            Dim range As CellRange
            Dim grid As Object
            Dim firstRow, lastRow As Integer
            Dim summaryColumn As Column
            Dim summaryValue As Double

            ComputeWeights()

            For index = 1 To PeriodCount
                SetCellValue(GetGlSystem(Me), index, 3, FormatValue(Averages(index), LookupResourceByIndex(6982)))
            Next
            grid = GetGlSystem(Me)
            firstRow = GetFixedRowCount(GetFlexGridRows(grid))
            lastRow = GetRowCount(GetFlexGridRows(grid)) - 1
            summaryColumn = CType(GetColumnByIndex(GetColumns(grid), 3), Column)
            ' The aggregate range runs from the first non-fixed row to the grid's last row, so any
            ' rows past PeriodCount are included as well.
            summaryValue = GetAggregateValue(grid, AggregateEnum.Min, firstRow, GetColumnIndex(summaryColumn), lastRow, GetColumnIndex(summaryColumn))
            SetCellUserData(summaryColumn, summaryValue)
            SetDrawMode(GetGlSystem(Me), DrawModeEnum.OwnerDraw)

            For index = 1 To PeriodCount
                SetCellValue(GetGlSystem(Me), index, 4, FormatValue(Targets(index), LookupResourceByIndex(6982)))
            Next
            grid = GetGlSystem(Me)
            firstRow = GetFixedRowCount(GetFlexGridRows(grid))
            lastRow = GetRowCount(GetFlexGridRows(grid)) - 1
            summaryColumn = CType(GetColumnByIndex(GetColumns(grid), 4), Column)
            summaryValue = GetAggregateValue(grid, AggregateEnum.Min, firstRow, GetColumnIndex(summaryColumn), lastRow, GetColumnIndex(summaryColumn))
            SetCellUserData(summaryColumn, summaryValue)
            SetDrawMode(GetGlSystem(Me), DrawModeEnum.OwnerDraw)

            For index = 1 To PeriodCount
                SetCellValue(GetGlSystem(Me), index, 5, FormatValue(MainDiagonal(index), LookupResourceByIndex(6982)))
            Next
            grid = GetGlSystem(Me)
            firstRow = GetFixedRowCount(GetFlexGridRows(grid))
            lastRow = GetRowCount(GetFlexGridRows(grid)) - 1
            summaryColumn = CType(GetColumnByIndex(GetColumns(grid), 5), Column)
            summaryValue = GetAggregateValue(grid, AggregateEnum.Min, firstRow, GetColumnIndex(summaryColumn), lastRow, GetColumnIndex(summaryColumn))
            SetCellUserData(summaryColumn, summaryValue)
            SetDrawMode(GetGlSystem(Me), DrawModeEnum.OwnerDraw)

            ' Column 6 is shifted by one station, so row i shows Displacements(i + 1). Rows 1 to
            ' count minus 1 are filled this way, and the last station's row gets a fixed resource
            ' text instead.
            For index = 1 To _columnCount - 1
                SetCellValue(GetGlSystem(Me), index, 6, FormatValue(Displacements(index + 1), LookupResourceByIndex(6982)))
            Next
            grid = GetGlSystem(Me)
            firstRow = GetFixedRowCount(GetFlexGridRows(grid))
            lastRow = GetRowCount(GetFlexGridRows(grid)) - 1
            summaryColumn = CType(GetColumnByIndex(GetColumns(grid), 6), Column)
            summaryValue = GetAggregateValue(grid, AggregateEnum.Min, firstRow, GetColumnIndex(summaryColumn), lastRow, GetColumnIndex(summaryColumn))
            SetCellUserData(summaryColumn, summaryValue)
            SetDrawMode(GetGlSystem(Me), DrawModeEnum.OwnerDraw)

            SetCellValue(GetGlSystem(Me), _columnCount, 6, LookupResourceByIndex(70860))

            ' The station list is cut back to one row before the header and the per-station lines
            ' are added, so repeated runs do not pile up lines.
            SetRowCount(GetFlexGridRows(GetStationList(Me)), 1)
            AppResources.FontDefaults.LineText = ConcatStrings(LookupResourceByIndex(121564), ResourceKeys.CellText.UnitCaption)
            AddGridItem(GetStationList(Me), AppResources.FontDefaults.LineText)

            For index = 1 To _columnCount
                ' Select Case takes the first matching branch, so a station count of 1 uses the
                ' first-station form and the last-station form never appears. For a count of 3,
                ' the rows use the first, middle and last forms in turn.
                Select Case index
                    Case 1
                        AppResources.FontDefaults.LineText = ConcatArray(New String() {FormatValue(index, ""), LookupResourceByIndex(5522), FormatValue(Curvature(index), LookupResourceByIndex(6982)), LookupResourceByIndex(121600), FormatValue(Displacements(index + 1), LookupResourceByIndex(6982))})
                    Case _columnCount
                        AppResources.FontDefaults.LineText = ConcatFourStrings(FormatValue(index, ""), LookupResourceByIndex(121600), FormatValue(Factors(index), LookupResourceByIndex(6982)), LookupResourceByIndex(121612))
                    Case Else
                        AppResources.FontDefaults.LineText = ConcatArray(New String() {FormatValue(index, ""), LookupResourceByIndex(5522), FormatValue(Curvature(index), LookupResourceByIndex(6982)), LookupResourceByIndex(5522), FormatValue(Factors(index), LookupResourceByIndex(6982)), LookupResourceByIndex(5522), FormatValue(Displacements(index + 1), LookupResourceByIndex(6982))})
                End Select
                AddGridItem(GetStationList(Me), AppResources.FontDefaults.LineText)
            Next

            ' Both shaded ranges end at PeriodCount, so the highlighting follows the current
            ' station count.
            range = GetCellRangeOf(GetGlSystem(Me), 2, 1, PeriodCount, 1)
            SetCellBackColor(range.StyleNew, GetInfoColor())
            range = GetCellRangeOf(GetGlSystem(Me), 1, 2, PeriodCount, 2)
            SetCellBackColor(range.StyleNew, GetInfoColor())
        End Sub

        ''' <summary>
        ''' Iterates until the first-station output x1 and the last-station limit agree within
        ''' tolerance or a pass limit is reached, then returns the smaller of the two. An Inputs(j) of zero gives an infinite
        ''' reciprocal rather than an exception, since the division is floating point.
        ''' </summary>
        Public Sub algo53op(ByRef x1 As Single)
            Dim tolerance, sumB, sumE, limit As Single
            Dim iteration, j As Integer
            Dim term As Single

            x1 = 0
            tolerance = 0.00001
            ' Station 1 keeps Inputs(1) as its Curvature, and the sweeps never change it.
            ' Factors(count) likewise stays at Inputs(count), because the backward sweep stops at
            ' count minus 1.
            Curvature(1) = Inputs(1)

            For j = 2 To _columnCount
                Factors(j) = Inputs(j)
            Next

            iteration = 0
            Do
                iteration += 1

                For j = 2 To _columnCount - 1
                    ' In the forward sweep, each Curvature(j) uses Curvature(j - 1) from this same
                    ' pass. Example: if Inputs(j) is 2, Curvature(j - 1) is 4 and the term returns
                    ' 0.5, then sumB is 0.5 + 0.25 × 0.5 = 0.625 and Curvature(j) becomes 1.6.
                    sumB = 1.0 / Inputs(j) + 1.0 / Curvature(j - 1) * CalculateAlternateTerm(Curvature(j - 1), Factors(j), SegmentCounts(j))
                    Curvature(j) = 1.0 / sumB
                    term = CalculateAlternateTerm(Curvature(j - 1), Factors(j), SegmentCounts(j) + 1)
                    limit = Factors(j) * (1 - term)
                Next

                ' The backward sweep runs downward so that Factors(j + 1) has already been updated
                ' in this pass when Factors(j) is computed. Targets(j) keeps the series term for
                ' the grid.
                For j = _columnCount - 1 To 2 Step -1
                    sumE = 1.0 / Inputs(j) + 1.0 / Factors(j + 1) * CalculateSeriesTerm(Curvature(j), Factors(j + 1), SegmentCounts(j + 1))
                    Factors(j) = 1.0 / sumE
                    Targets(j) = CalculateSeriesTerm(Curvature(j), Factors(j + 1), SegmentCounts(j + 1))
                    term = CalculateAlternateTerm(Curvature(j), Factors(j + 1), SegmentCounts(j + 1) + 1)
                    ' The limit computed inside either sweep is replaced after both sweeps, so the
                    ' loop test sees only the end-station value.
                    limit = Factors(j + 1) * (1 - term)
                Next

                ' The loop ends once x1 and limit differ by less than 0.00001, or after 10000 passes.
                x1 = Inputs(1) * (1 - CalculateSeriesTerm(Inputs(1), Factors(2), SegmentCounts(2) + 1))
                ' Because Factors(count) is never rewritten, this end limit changes between passes
                ' through Curvature(count - 1).
                limit = Inputs(_columnCount) * (1 - CalculateAlternateTerm(Curvature(_columnCount - 1), Factors(_columnCount), SegmentCounts(_columnCount) + 1))
            Loop While AbsoluteValue(x1 - limit) >= tolerance AndAlso iteration < 10000

            ' The loop can stop with x1 above limit, so the smaller value is
            ' kept.
            If x1 > limit Then
                x1 = limit
            End If
            ' Setting LoadValue here means it holds the clamped value, not the last raw x1.
            LoadValue = x1
        End Sub

    End Class
End Namespace
