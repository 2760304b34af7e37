' Fills two grids on the form from form state and saves that state to an XML file. PopulateGrid
' writes headers, row labels and values into a system grid and a result grid, then shades
' system-grid rows that have no positive off-diagonal entry in _valueMatrix. The save handler
' opens a save dialog, prefilled with the current path if there is one, and writes the chosen
' file. Both methods share _columnLimit, _currentValue and the label texts in Geometry.UiDefaults.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class NIPPA
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Mode 0 rebuilds both grids: it clears them, resizes them and rewrites every cell. Any other
    ''' mode only widens the result grid to _columnLimit + 1 columns and rewrites its headers and
    ''' row labels. That branch uses the _columnLimit from an earlier mode 0 call. Row shading runs
    ''' in both modes.
    ''' </summary>
    Private Sub PopulateGrid(ByVal mode As Integer)

        Dim r As Integer
        Dim c As Integer
        Dim k As Integer
        Dim flag As Integer
        Dim grid As C1FlexGrid
        Dim highlight As CellRange

        If mode = 0 Then

            ' The number in the text box is rounded to an integer and becomes the count of data
            ' columns. Column 0 is added on top of it for row labels.
            _columnLimit = CInt(RoundValue(ParseNumber(GetTextBoxText(GetNPbox(Me)))))

            ClearGrid(GetSystemGrid(Me), ClearFlags.Content Or ClearFlags.Style)
            ClearGrid(GetResultGrid(Me), ClearFlags.Content)

            SetColumnCount2(GetGridColumns(GetSystemGrid(Me)), _columnLimit + 1)
            SetRowCount(GetGridRows(GetSystemGrid(Me)), _currentValue + 1)

            ' The divisor is capped at 10. With 4 columns and a client width of 450, each data
            ' column gets (450-50)/4 = 100. With 20 columns it still divides by 10, so each column
            ' is 40 wide and the total of 800 exceeds the 400 available, which makes the grid
            ' wider than the client area.
            c = MinimumValue(_columnLimit, 10)

            grid = CType(GetSystemGrid(Me), C1FlexGrid)
            SetColumnWidth(GetColumnAt(GetGridColumns(grid), 0), 50)
            For r = 1 To GetColumnCount(GetGridColumns(grid)) - 1 Step 1
                SetColumnWidth(GetColumnAt(GetGridColumns(grid), r), CInt(RoundValue((GetClientSize(grid).Width - 50) / c)))
            Next

            SetGridCell(GetSystemGrid(Me), 0, 0, GetResourceByIndex(6322))

            For r = 1 To _columnLimit Step 1
                SetGridCell(GetSystemGrid(Me), 0, r, ConcatStrings(GetResourceByIndex(6338), FormatValue(r, GetResourceByIndex(2254))))
            Next

            For r = 1 To _currentValue Step 1
                ' The label table is read from index 1, so it needs at least _currentValue + 1
                ' entries.
                SetGridCell(GetSystemGrid(Me), r, 0, CType(Geometry.UiDefaults.LabelTexts, Object())(r))
            Next

            SetColumnCount2(GetGridColumns(GetResultGrid(Me)), 3)
            SetRowCount(GetGridRows(GetResultGrid(Me)), _currentValue + 1)

            SetColumnWidth(GetColumnAt(GetGridColumns(GetResultGrid(Me)), 0), 50)
            ' The result grid has three columns here, so the width left after the 50-wide label
            ' column is split evenly between columns 1 and 2.
            SetColumnWidth(GetColumnAt(GetGridColumns(GetResultGrid(Me)), 1), CInt(RoundValue((GetClientSize(GetResultGrid(Me)).Width - 50) / (GetColumnCount(GetGridColumns(GetResultGrid(Me))) - 1))))
            SetColumnWidth(GetColumnAt(GetGridColumns(GetResultGrid(Me)), 2), CInt(RoundValue((GetClientSize(GetResultGrid(Me)).Width - 50) / (GetColumnCount(GetGridColumns(GetResultGrid(Me))) - 1))))

            SetGridCell(GetResultGrid(Me), 0, 0, GetResourceByIndex(6358))
            SetGridCell(GetResultGrid(Me), 0, 1, ConcatStrings(Localization.SharedState.FirstColumnCaption, GetResourceByIndex(173390)))
            SetGridCell(GetResultGrid(Me), 0, 2, ConcatStrings(Localization.SharedState.SecondColumnCaption, GetResourceByIndex(206632)))

            For r = 1 To _currentValue Step 1
                SetGridCell(GetResultGrid(Me), r, 0, CType(Geometry.UiDefaults.LabelTexts, Object())(r))
                ' _labelXValues and _columnOffsets are indexed from 1 to _currentValue, matching
                ' the grid rows.
                SetGridCell(GetResultGrid(Me), r, 1, FormatValue(_labelXValues(r), ""))
                SetGridCell(GetResultGrid(Me), r, 2, FormatValue(_columnOffsets(r), ""))
            Next

            grid = CType(GetSystemGrid(Me), C1FlexGrid)
            For r = 0 To GetColumnCount(GetGridColumns(grid)) - 1 Step 1
                SetTextAlign(GetColumnAt(GetGridColumns(grid), r), TextAlignEnum.CenterCenter)
                SetTextAlignFixed(GetColumnAt(GetGridColumns(grid), r), TextAlignEnum.CenterCenter)
            Next

            grid = CType(GetResultGrid(Me), C1FlexGrid)
            For r = 0 To GetColumnCount(GetGridColumns(grid)) - 1 Step 1
                SetTextAlign(GetColumnAt(GetGridColumns(grid), r), TextAlignEnum.CenterCenter)
                SetTextAlignFixed(GetColumnAt(GetGridColumns(grid), r), TextAlignEnum.CenterCenter)
            Next

            For r = 1 To _currentValue Step 1
                For c = 1 To _columnLimit Step 1
                    ' Data cells use row r and column c of _cellValues directly, so the array must
                    ' cover 1.._currentValue by 1.._columnLimit.
                    SetGridCell(GetSystemGrid(Me), r, c, FormatValue(_cellValues(r, c), GetResourceByIndex(2440)))
                Next
            Next

            EndGridUpdate(GetSystemGrid(Me))
            EndGridUpdate(GetResultGrid(Me))

        Else

            c = MinimumValue(_columnLimit, 10)

            SetColumnCount2(GetGridColumns(GetResultGrid(Me)), _columnLimit + 1)

            grid = CType(GetResultGrid(Me), C1FlexGrid)
            SetColumnWidth(GetColumnAt(GetGridColumns(grid), 0), 50)
            For r = 1 To GetColumnCount(GetGridColumns(grid)) - 1 Step 1
                SetColumnWidth(GetColumnAt(GetGridColumns(grid), r), CInt(RoundValue((GetClientSize(grid).Width - 50) / c)))
            Next

            grid = CType(GetResultGrid(Me), C1FlexGrid)
            For r = 0 To GetColumnCount(GetGridColumns(grid)) - 1 Step 1
                SetTextAlign(GetColumnAt(GetGridColumns(grid), r), TextAlignEnum.CenterCenter)
                SetTextAlignFixed(GetColumnAt(GetGridColumns(grid), r), TextAlignEnum.CenterCenter)
            Next

            SetGridCell(GetResultGrid(Me), 0, 0, GetResourceByIndex(206646))

            For r = 1 To _columnLimit Step 1
                SetGridCell(GetResultGrid(Me), 0, r, ConcatStrings(GetResourceByIndex(6338), FormatValue(r, GetResourceByIndex(2254))))
            Next

            For r = 1 To _currentValue Step 1
                SetGridCell(GetResultGrid(Me), r, 0, CType(Geometry.UiDefaults.LabelTexts, Object())(r))
            Next

        End If

        ' Row r is shaded only when every _valueMatrix(r, k) with k different from r is zero or
        ' less. The diagonal is skipped. For example, with row 2 holding (5, 9, 0), the entry at
        ' k=1 is positive, so the row is not shaded.
        For r = 1 To _currentValue Step 1

            flag = -1

            For k = 1 To _currentValue Step 1
                If r <> k And _valueMatrix(r, k) > 0.0F Then
                    flag = 0
                End If
            Next

            If flag = -1 Then
                ' The shaded range starts at column 1, which leaves the label column unshaded.
                ' Styles are cleared only in mode 0, so shading applied earlier stays in place
                ' when another mode runs.
                highlight = GetGridCellRange(GetSystemGrid(Me), r, 1, r, GetColumnCount(GetGridColumns(GetSystemGrid(Me))) - 1)
                SetCellBackColor(highlight.StyleNew, LightGreenColor())
            End If

        Next

        EndGridUpdate(GetSystemGrid(Me))
        EndGridUpdate(GetResultGrid(Me))

    End Sub

    Private Sub OnSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernToolStripMenuItem.Click

        Dim saveFileDialog1 As SaveFileDialog
        Dim Rt As String
        saveFileDialog1 = CType(GetSaveFileDialog1(Me), SaveFileDialog)

        SetFileDialogDefaultExt(saveFileDialog1, GetResourceByIndex(25320))
        SetFileDialogFilter(saveFileDialog1, GetResourceByIndex(206664))
        SetFileDialogTitle(saveFileDialog1, Localization.SharedState.XmlFilter)

        ' An empty path leaves the file name blank. Otherwise the dialog opens on the last used
        ' path.
        If _currentFilePath = "" Then
            SetDialogFileName(saveFileDialog1, "")
        Else
            SetDialogFileName(saveFileDialog1, _currentFilePath)
        End If

        If ShowCommonDialog(saveFileDialog1, Me) = System.Windows.Forms.DialogResult.OK Then
            Rt = CStr(saveFileDialog1.FileName)
            ' The row count is stored in the shared UiDefaults before the file is written.
            ' Cancelling the dialog skips both this step and the save.
            Geometry.UiDefaults.MaxIndex = _currentValue
            Call SaveXMLFile(Rt)
        End If

    End Sub

End Class
End Namespace
