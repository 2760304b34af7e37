' Loads preset example data into the form's shared arrays and rebuilds the system grid from it. A
' menu click calls LoadExample with a preset number. That call puts resource text into the text
' box, fills Inputs and SegmentCounts and derives _heightRatios. It then calls UpdateRowCount,
' FormatCells and AutoSizeColumns in that order. The text box is the source of the period count:
' LoadExample and FormatCells both parse it, so it must be set before either runs. AutoSizeColumns
' also runs whenever the form is resized.
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing

Namespace PMT
Partial Public Class KANBAN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only values 1 to 4 load a preset. Any other value leaves the arrays as they are but still
    ''' parses the text box and rebuilds the grid.
    ''' </summary>
    Private Sub LoadExample(ByVal mode As Integer)
        Dim i As Integer

        If mode = 1 Then
            SetTextBoxText(GetNpBox(Me), LookupResourceByIndex(31782))
            ' Slots 1 to 20 are zeroed first so values from a longer preset do not linger. For
            ' example, after preset 2 fills 14 slots, preset 4 writes only 5.
            For i = 1 To 20
                Inputs(i) = 0
                SegmentCounts(i) = 0
            Next
            ' With every input at 1.0, each derived height ratio for this preset is also 1.
            Inputs(1) = 1.0F
            Inputs(2) = 1.0F
            Inputs(3) = 1.0F
            Inputs(4) = 1.0F
            Inputs(5) = 1.0F
            Inputs(6) = 1.0F

            SegmentCounts(1) = 4
            SegmentCounts(2) = 4
            SegmentCounts(3) = 4
            SegmentCounts(4) = 4
            SegmentCounts(5) = 4
            SegmentCounts(6) = 1
        End If

        If mode = 2 Then
            SetTextBoxText(GetNpBox(Me), LookupResourceByIndex(31788))
            For i = 1 To 20
                Inputs(i) = 0
                SegmentCounts(i) = 0
            Next
            ' Each input later becomes a height ratio by taking its reciprocal. For example, 0.04
            ' gives 25.
            Inputs(1) = 0.04F
            Inputs(2) = 0.03448276F
            Inputs(3) = 0.035714287F
            Inputs(4) = 0.032258064F
            Inputs(5) = 0.041666668F
            Inputs(6) = 0.033333335F
            Inputs(7) = 0.04F
            Inputs(8) = 0.03448276F
            Inputs(9) = 0.03846154F
            Inputs(10) = 0.033333335F
            Inputs(11) = 0.03773585F
            Inputs(12) = 0.032258064F
            Inputs(13) = 0.033898305F
            Inputs(14) = 0.032258064F

            SegmentCounts(1) = 8
            SegmentCounts(2) = 8
            SegmentCounts(3) = 8
            SegmentCounts(4) = 8
            SegmentCounts(5) = 8
            SegmentCounts(6) = 5
            SegmentCounts(7) = 8
            SegmentCounts(8) = 5
            SegmentCounts(9) = 2
            SegmentCounts(10) = 9
            SegmentCounts(11) = 7
            SegmentCounts(12) = 7
            SegmentCounts(13) = 9
            SegmentCounts(14) = 1
        End If

        If mode = 3 Then
            SetTextBoxText(GetNpBox(Me), LookupResourceByIndex(2200))
            For i = 1 To 20
                Inputs(i) = 0
                SegmentCounts(i) = 0
            Next
            Inputs(1) = 0.1F
            Inputs(2) = 0.11111111F
            Inputs(3) = 0.11111111F
            Inputs(4) = 0.09090909F
            Inputs(5) = 0.09090909F
            Inputs(6) = 0.1F
            Inputs(7) = 0.09090909F
            Inputs(8) = 0.11111111F
            Inputs(9) = 0.1F
            Inputs(10) = 0.1F

            SegmentCounts(1) = 5
            SegmentCounts(2) = 5
            SegmentCounts(3) = 5
            SegmentCounts(4) = 5
            SegmentCounts(5) = 5
            SegmentCounts(6) = 5
            SegmentCounts(7) = 5
            SegmentCounts(8) = 5
            SegmentCounts(9) = 5
            SegmentCounts(10) = 1
        End If

        If mode = 4 Then
            SetTextBoxText(GetNpBox(Me), LookupResourceByIndex(21934))
            For i = 1 To 20
                Inputs(i) = 0
                SegmentCounts(i) = 0
            Next
            Inputs(1) = 0.1F
            Inputs(2) = 0.11F
            Inputs(3) = 0.1F
            Inputs(4) = 0.09F
            Inputs(5) = 0.1F

            SegmentCounts(1) = 5
            SegmentCounts(2) = 5
            SegmentCounts(3) = 4
            SegmentCounts(4) = 5
            SegmentCounts(5) = 1
        End If

        ' The count comes from the text box, not from the preset, so only slots 1 to that count
        ' get a ratio.
        _columnCount = ToIntegerValue(GetTextBoxText(GetNpBox(Me)))
        For i = 1 To _columnCount
            ' _heightRatios is what column 2 shows when _activeIndex is not -1, so the ratios must
            ' be computed before FormatCells runs.
            _heightRatios(i) = 1 / Inputs(i)
        Next

        ' The grid is resized to the new count before FormatCells writes rows 1 to that count.
        UpdateRowCount()
        FormatCells()
        SetStatusLabelValue(GetToolStripStatusLabel(Me), Nothing)
        SetToolStripBackColor(GetToolStripStatusLabel(Me), GetAliceBlueColor())
        ' After a preset loads, RowIndex returns to 0 and DirtyFlag is cleared.
        RowIndex = 0
        DirtyFlag = False
        AutoSizeColumns(Nothing, Nothing)
    End Sub

    Private Sub UpdateRowCount()
        ' The extra row is the fixed header row 0, which leaves rows 1 to the count for the
        ' periods.
        SetRowCount(GetFlexGridRows(GetGlSystem(Me)), _columnCount + 1)
    End Sub

    Private Sub FormatCells()
        Dim i As Integer
        Dim range As CellRange

        ' FormatCells parses the count itself and copies it into _columnCount, so the two fields
        ' agree even when it is called on its own.
        PeriodCount = ToIntegerValue(GetTextBoxText(GetNpBox(Me)))
        _columnCount = PeriodCount
        ' The clear removes all earlier content and styles, so shading from a longer previous
        ' table does not remain.
        ClearGridFlags(GetGlSystem(Me), ClearFlags.All)

        SetCellValue(GetGlSystem(Me), 0, 0, LookupResourceByIndex(31796))
        SetCellValue(GetGlSystem(Me), 0, 1, ResourceKeys.CellText.SegmentHeader)
        ' The same _activeIndex test is used in the fill loop below, which keeps the column 2
        ' header matched to whether it shows inputs or ratios.
        If _activeIndex = -1 Then
            SetCellValue(GetGlSystem(Me), 0, 2, ResourceKeys.CellText.InputHeader)
        Else
            SetCellValue(GetGlSystem(Me), 0, 2, ResourceKeys.CellText.RatioHeader)
        End If

        For i = 1 To PeriodCount
            ' Column 0 numbers each row with its period index, using the same format resource as
            ' the segment counts.
            SetCellValue(GetGlSystem(Me), i, 0, FormatValue(i, LookupResourceByIndex(2254)))
        Next

        SetCellValue(GetGlSystem(Me), 0, 3, ResourceKeys.CellText.Column3Header)
        SetCellValue(GetGlSystem(Me), 0, 4, ResourceKeys.CellText.Column4Header)
        SetCellValue(GetGlSystem(Me), 0, 5, ResourceKeys.CellText.Column5Header)
        SetCellValue(GetGlSystem(Me), 0, 6, ResourceKeys.CellText.Column6Header)

        For i = 1 To PeriodCount
            SetCellValue(GetGlSystem(Me), i, 1, FormatValue(SegmentCounts(i), LookupResourceByIndex(2254)))
        Next

        For i = 1 To PeriodCount
            If _activeIndex = -1 Then
                SetCellValue(GetGlSystem(Me), i, 2, FormatValue(Inputs(i), LookupResourceByIndex(31814)))
            Else
                SetCellValue(GetGlSystem(Me), i, 2, FormatValue(_heightRatios(i), LookupResourceByIndex(31814)))
            End If
        Next

        ' Columns 1 and 2 of the data rows get a fresh style with the info color. The header row
        ' is not included.
        range = GetCellRangeOf(GetGlSystem(Me), 1, 1, PeriodCount, 1)
        SetCellBackColor(range.StyleNew, GetInfoColor())
        range = GetCellRangeOf(GetGlSystem(Me), 1, 2, PeriodCount, 2)
        SetCellBackColor(range.StyleNew, GetInfoColor())
    End Sub

    Private Sub OnExample1Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        LoadExample(1)
    End Sub

    Private Sub OnExample2Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        LoadExample(2)
    End Sub

    Private Sub OnExample3Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        LoadExample(3)
    End Sub

    ''' <summary>
    ''' This runs on form resize and is also called directly from LoadExample with Nothing
    ''' arguments, since neither argument is used.
    ''' </summary>
    Private Sub AutoSizeColumns(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Dim col As Integer
        Dim stationGrid As C1FlexGrid
        Dim systemGrid As C1FlexGrid

        stationGrid = CType(GetStationList(Me), C1FlexGrid)
        For col = 0 To GetColumnCount(GetColumns(stationGrid)) - 1
            ' Every column gets an equal share of the client width. For example, 700 pixels across
            ' 7 columns gives 100 each.
            SetColumnWidth(GetColumnByIndex(GetColumns(stationGrid), col), CInt(RoundValue(GetClientSize(stationGrid).Width / GetColumnCount(GetColumns(stationGrid)))))
            SetCellTextAlign(GetColumnByIndex(GetColumns(stationGrid), col), TextAlignEnum.CenterCenter)
            SetFixedTextAlign(GetColumnByIndex(GetColumns(stationGrid), col), TextAlignEnum.CenterCenter)
        Next
        RefreshControl(stationGrid)
        stationGrid = Nothing

        systemGrid = CType(GetGlSystem(Me), C1FlexGrid)
        ' Column 0 is fixed at 150 pixels and the other columns split what remains. For example, a
        ' width of 750 with 7 columns gives (750 - 150) / 6 = 100 each.
        SetColumnWidth(GetColumnByIndex(GetColumns(systemGrid), 0), 150)
        For col = 0 To GetColumnCount(GetColumns(systemGrid)) - 1
            If col > 0 Then SetColumnWidth(GetColumnByIndex(GetColumns(systemGrid), col), CInt(RoundValue((GetClientSize(systemGrid).Width - GetColumnWidth(GetColumnByIndex(GetColumns(systemGrid), 0))) / (GetColumnCount(GetColumns(systemGrid)) - 1))))
            SetCellTextAlign(GetColumnByIndex(GetColumns(systemGrid), col), TextAlignEnum.CenterCenter)
            SetFixedTextAlign(GetColumnByIndex(GetColumns(systemGrid), col), TextAlignEnum.CenterCenter)
        Next
        RefreshControl(systemGrid)
        systemGrid = Nothing

        ' The table layout panel is docked to the top only after both grids have been sized.
        SetControlDock(GetTableLayoutPanel(Me), DockStyle.Top)
    End Sub

End Class
End Namespace
