' Handles edits to the form's five input boxes, form resizing, the two-state calculate button and
' the grid context menu. Each input handler reads its box and reacts to a bad value, then runs the
' same reset: it clears the matrices, empties the main grid, cuts the result grid to one row and
' restores the button's first caption, so old results never outlive an input change. The button
' caption acts as the state. In the first state a click fills the grid and switches the caption;
' in the second it solves, builds the summary report and switches back. Splitter moves and resizes
' share one layout routine.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer

Namespace PMT
Partial Public Class Trasub1
    Inherits Form

    Private Sub OnInputOneLostFocus(sender As Object, e As EventArgs) Handles InputOne.LostFocus
        _leftMargin = GetExternalFloatValue(GetTextBoxText(GetEin1Control(Me)))
        ' A zero or negative value shows an error and returns focus to the box, but the value
        ' stays stored in the field and the reset below still runs.
        If _leftMargin <= 0 Then
            ShowMessageBox(GetResourceText(299206), MsgBoxStyle.Critical, Nothing)
            FocusControl(GetEin1Control(Me))
        End If

        ResetGridMatrices()
        ClearGridCells(GetMainGrid(Me), ClearFlags.Content)
        SetRowCollectionCount(GetGridRows(GetResultGrid(Me)), 1)
        SetButtonText(GetButtonOne(Me), GetResourceText(169742))
    End Sub

    Private Sub OnInputTwoLostFocus(sender As Object, e As EventArgs) Handles InputTwo.LostFocus
        _heightRatio = GetExternalFloatValue(GetTextBoxText(GetEin2Control(Me)))
        If _heightRatio <= 0 Then
            ShowMessageBox(GetResourceText(299206), MsgBoxStyle.Critical, Nothing)
            FocusControl(GetEin2Control(Me))
        End If

        ResetGridMatrices()
        ClearGridCells(GetMainGrid(Me), ClearFlags.Content)
        SetRowCollectionCount(GetGridRows(GetResultGrid(Me)), 1)
        SetButtonText(GetButtonOne(Me), GetResourceText(169742))
    End Sub

    Private Sub OnBufferBoxLostFocus(sender As Object, e As EventArgs) Handles PufBox.LostFocus
        ' CInt rounds the parsed value to a whole count, and negative counts are raised to zero.
        _copyCount = CInt(ParseNumericValue(GetTextBoxText(GetPufferBox(Me))))
        If _copyCount < 0 Then
            _copyCount = 0
        End If

        ' Any count above 20 also exceeds 2, so only counts of 21 or more take this branch. It
        ' exits before the reset, so the grids and matrices keep their current content.
        If _copyCount > 2 AndAlso _copyCount > 20 Then
            SetExternalIndexedValue(GetPufferBox(Me), 20, GetResourceText(299292))
            Exit Sub
        End If

        ResetGridMatrices()
        ClearGridCells(GetMainGrid(Me), ClearFlags.Content)
        SetRowCollectionCount(GetGridRows(GetResultGrid(Me)), 1)
        SetButtonText(GetButtonOne(Me), GetResourceText(169742))
    End Sub

    Private Sub OnReportOneLostFocus(sender As Object, e As EventArgs) Handles ReportOne.LostFocus
        ' Unlike the first two boxes, a non-positive value here is overwritten with zero and no
        ' message is shown. The value is not kept in a field.
        If GetExternalFloatValue(GetTextBoxText(GetRep1Control(Me))) <= 0 Then
            SetExternalFloatValue(GetRep1Control(Me), 0.0F)
            FocusControl(GetRep1Control(Me))
        End If

        ResetGridMatrices()
        ClearGridCells(GetMainGrid(Me), ClearFlags.Content)
        SetRowCollectionCount(GetGridRows(GetResultGrid(Me)), 1)
        SetButtonText(GetButtonOne(Me), GetResourceText(169742))
    End Sub

    Private Sub OnReportTwoLostFocus(sender As Object, e As EventArgs) Handles ReportTwo.LostFocus
        If GetExternalFloatValue(GetTextBoxText(GetRep2Control(Me))) <= 0 Then
            SetExternalFloatValue(GetRep2Control(Me), 0.0F)
            FocusControl(GetRep2Control(Me))
        End If

        ResetGridMatrices()
        ClearGridCells(GetMainGrid(Me), ClearFlags.Content)
        SetRowCollectionCount(GetGridRows(GetResultGrid(Me)), 1)
        SetButtonText(GetButtonOne(Me), GetResourceText(169742))
    End Sub

    Private Sub OnSizerResized(sender As Object, e As C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        ' Reuses the Resize handler, which ignores its arguments, so moving the splitter lays out
        ' both grids again.
        ApplyColumnAlignment(Nothing, Nothing)
    End Sub

    Private Sub ApplyColumnAlignment(sender As Object, e As EventArgs) Handles MyBase.Resize
        Dim IntCol As Int32

        Dim mainGrid As C1FlexGrid = CType(GetMainGrid(Me), C1FlexGrid)
        SetColumnWidth(GetColumnByIndex(GetGridCols(mainGrid), 0), 100)
        SetRowColTextAlign(GetColumnByIndex(GetGridCols(mainGrid), 0), TextAlignEnum.CenterCenter)
        SetRowColTextAlignFixed(GetColumnByIndex(GetGridCols(mainGrid), 0), TextAlignEnum.CenterCenter)

        ' With 1 to 10 in _columnCount2, the width left after the 100-pixel first column is
        ' divided by that count; otherwise it is divided by 10. For example, a client width of 600
        ' and a count of 5 gives (600-100)/5 = 100 per column, while an out-of-range count gives
        ' 50.
        If _columnCount2 > 0 And _columnCount2 <= 10 Then
            For IntCol = 1 To GetColumnCount(GetGridCols(mainGrid)) - 1
                SetColumnWidth(GetColumnByIndex(GetGridCols(mainGrid), IntCol), CInt((GetClientSize(mainGrid).Width - GetColumnWidth(GetColumnByIndex(GetGridCols(mainGrid), 0))) / _columnCount2))
                SetRowColTextAlign(GetColumnByIndex(GetGridCols(mainGrid), IntCol), TextAlignEnum.CenterCenter)
                SetRowColTextAlignFixed(GetColumnByIndex(GetGridCols(mainGrid), IntCol), TextAlignEnum.CenterCenter)
            Next
        Else
            For IntCol = 1 To GetColumnCount(GetGridCols(mainGrid)) - 1
                SetColumnWidth(GetColumnByIndex(GetGridCols(mainGrid), IntCol), CInt((GetClientSize(mainGrid).Width - GetColumnWidth(GetColumnByIndex(GetGridCols(mainGrid), 0))) / 10))
                SetRowColTextAlign(GetColumnByIndex(GetGridCols(mainGrid), IntCol), TextAlignEnum.CenterCenter)
                SetRowColTextAlignFixed(GetColumnByIndex(GetGridCols(mainGrid), IntCol), TextAlignEnum.CenterCenter)
            Next
        End If
        EndGridUpdate(GetMainGrid(Me))

        Dim resultGrid As C1FlexGrid = CType(GetResultGrid(Me), C1FlexGrid)
        ' The result grid is split 64/36 across its client width, so a width of 500 gives columns
        ' of 320 and 180.
        SetColumnWidth(GetColumnByIndex(GetGridCols(resultGrid), 0), CInt(0.64 * GetClientSize(resultGrid).Width))
        SetColumnWidth(GetColumnByIndex(GetGridCols(resultGrid), 1), CInt(0.36 * GetClientSize(resultGrid).Width))
        SetRowColTextAlign(GetColumnByIndex(GetGridCols(resultGrid), 0), TextAlignEnum.CenterCenter)
        SetRowColTextAlign(GetColumnByIndex(GetGridCols(resultGrid), 1), TextAlignEnum.CenterCenter)
        SetRowColTextAlignFixed(GetColumnByIndex(GetGridCols(resultGrid), 0), TextAlignEnum.CenterCenter)
        SetRowColTextAlignFixed(GetColumnByIndex(GetGridCols(resultGrid), 1), TextAlignEnum.CenterCenter)
        EndGridUpdate(GetResultGrid(Me))
    End Sub

    Private Sub OnCalculateClick(sender As Object, e As EventArgs) Handles Button1.Click
        ' The caption is compared with the same resource text that the reset handlers set. The
        ' second branch rebuilds the caption exactly as it is set below, so both places must
        ' change together.
        If CompareStrings(GetButtonText(GetButtonOne(Me)), GetResourceText(169742), False) = 0 Then
            PopulateGrid()
            SetRowCollectionCount(GetGridRows(GetResultGrid(Me)), 1)
            SetButtonText(GetButtonOne(Me), ConcatTwoStrings(GetResourceText(5418), ResourceKeys.CellText.Suffix))
        ElseIf CompareStrings(GetButtonText(GetButtonOne(Me)), ConcatTwoStrings(GetResourceText(5418), ResourceKeys.CellText.Suffix), False) = 0 Then
            ' These fields are set before the solver and the report run. Every calculation
            ' therefore starts from page 1, a width of 110 and one column.
            _pageIndex = 1
            _defaultWidth = 110
            _columnCount = 1
            SolveLinearSystem()
            BuildSummaryReport()
            SetButtonText(GetButtonOne(Me), GetResourceText(169742))
        End If
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' The export acts on whichever grid opened the context menu, so one menu serves both
        ' grids.
        ApplyExternalPair(CType(GetContextMenuSourceControl(GetGridContextMenu(Me)), C1FlexGrid), GetResourceText(2540))
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        ApplyExternalSetting(CType(GetContextMenuSourceControl(GetGridContextMenu(Me)), C1FlexGrid), GetResourceText(2540))
    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim RowCount As Int32
        Dim ColCount As Int32

        ' The name of the control that opened the menu picks which grid's row and column counts
        ' are passed. If it matches neither name, both counts stay at zero.
        If CompareStrings(GetControlName(GetContextMenuSourceControl(GetGridContextMenu(Me))), GetResourceText(32454), False) = 0 Then
            RowCount = GetRowCount(GetGridRows(GetResultGrid(Me)))
            ColCount = GetColumnCount(GetGridCols(GetResultGrid(Me)))
        ElseIf CompareStrings(GetControlName(GetContextMenuSourceControl(GetGridContextMenu(Me))), GetResourceText(1318), False) = 0 Then
            RowCount = GetRowCount(GetGridRows(GetMainGrid(Me)))
            ColCount = GetColumnCount(GetGridCols(GetMainGrid(Me)))
        End If

        SetExternalPosition(CType(GetContextMenuSourceControl(GetGridContextMenu(Me)), C1FlexGrid), RowCount, ColCount)
    End Sub

End Class
End Namespace
