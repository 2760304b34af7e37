' Reads a count from the buffer text box, rebuilds the transition table from it, and shows that
' table as a square, labelled matrix in the main grid, with a styled header row and header column.
' After the cells are written, the same in-memory matrix is changed in place: one is subtracted on
' the diagonal, the last row becomes ones, and the right-hand side becomes a unit vector. The grid
' therefore shows the values as built, not as changed.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class Trasub1
        Inherits System.Windows.Forms.Form


#Region "Private Sub"
        Private Sub PopulateGrid()
            Dim a, b As Integer
            Dim headerGrid As C1FlexGrid
            Dim range As CellRange
            Dim valueGrid As C1FlexGrid

            ' CInt truncates the parsed value. The rest of the method reads _columnCount2,
            ' _columnNames and _gridValues only after BuildTransitionTable runs with this count.
            _copyCount = CInt(ParseNumericValue(GetTextBoxText(GetPufferBox(Me))))
            BuildTransitionTable(_copyCount)
            ClearGridCells(GetMainGrid(Me), ClearFlags.Style)

            headerGrid = CType(GetMainGrid(Me), C1FlexGrid)
            ' One extra row and column hold the labels, so n states give an (n+1) by (n+1) grid.
            SetColumnCollectionCount(GetGridCols(headerGrid), _columnCount2 + 1)
            SetRowCollectionCount(GetGridRows(headerGrid), _columnCount2 + 1)

            range = GetGridCellRange(headerGrid, 0, 0, 0, GetColumnCount(GetGridCols(headerGrid)) - 1)
            SetCellStyleBackColor(range.StyleNew, Helpers.FlexGridHelpers.AccentColor)
            SetCellStyleForeColor(range.StyleNew, GetBlueColor())

            range = GetGridCellRange(headerGrid, 0, 0, GetRowCount(GetGridRows(headerGrid)) - 1, 0)
            SetCellStyleBackColor(range.StyleNew, Helpers.FlexGridHelpers.AccentColor)
            SetCellStyleForeColor(range.StyleNew, GetBlueColor())

            headerGrid = Nothing

            valueGrid = CType(GetMainGrid(Me), C1FlexGrid)

            ' Up to ten states share the width left after column 0; beyond ten, each column takes
            ' a tenth of it, so the grid scrolls. Example: a client width of 830 and a column 0
            ' width of 80 with 5 states gives 150 per column.
            If _columnCount2 <= 10 Then
                For a = 1 To GetColumnCount(GetGridCols(valueGrid)) - 1
                    SetColumnWidth(GetColumnByIndex(GetGridCols(valueGrid), a), CInt((GetClientSize(valueGrid).Width - GetColumnWidth(GetColumnByIndex(GetGridCols(valueGrid), 0))) / CDbl(_columnCount2)))
                    SetRowColTextAlign(GetColumnByIndex(GetGridCols(valueGrid), a), TextAlignEnum.CenterCenter)
                    SetRowColTextAlignFixed(GetColumnByIndex(GetGridCols(valueGrid), a), TextAlignEnum.CenterCenter)
                Next
            Else
                For a = 1 To GetColumnCount(GetGridCols(valueGrid)) - 1
                    SetColumnWidth(GetColumnByIndex(GetGridCols(valueGrid), a), CInt((GetClientSize(valueGrid).Width - GetColumnWidth(GetColumnByIndex(GetGridCols(valueGrid), 0))) / 10))
                    SetRowColTextAlign(GetColumnByIndex(GetGridCols(valueGrid), a), TextAlignEnum.CenterCenter)
                    SetRowColTextAlignFixed(GetColumnByIndex(GetGridCols(valueGrid), a), TextAlignEnum.CenterCenter)
                Next
            End If
            BeginGridUpdate(valueGrid)

            valueGrid = Nothing

            SetGridCell(GetMainGrid(Me), 0, 0, GetResourceText(169942))

            For a = 1 To GetColumnCount(GetGridCols(GetMainGrid(Me))) - 1
                If a <= _columnCount2 Then
                    SetGridCell(GetMainGrid(Me), 0, a, _columnNames(a))
                Else
                    SetGridCell(GetMainGrid(Me), 0, a, "")
                End If
            Next

            For a = 1 To GetRowCount(GetGridRows(GetMainGrid(Me))) - 1
                If a <= _columnCount2 Then
                    SetGridCell(GetMainGrid(Me), a, 0, _columnNames(a))
                Else
                    SetGridCell(GetMainGrid(Me), a, 0, "")
                End If
            Next

            For a = 1 To _columnCount2
                For b = 1 To _columnCount2
                    ' Zero and nonzero values are formatted with different resource format
                    ' strings.
                    If _gridValues(a, b) <> 0 Then
                        SetGridCell(GetMainGrid(Me), a, b, FormatText(_gridValues(a, b), GetResourceText(6982)))
                    Else
                        SetGridCell(GetMainGrid(Me), a, b, FormatText(_gridValues(a, b), GetResourceText(2254)))
                    End If
                Next
            Next

            ' This runs after the values are displayed, so the grid keeps the original numbers. It
            ' subtracts one from each diagonal entry and clears the right-hand side.
            For a = 1 To _columnCount2
                _gridValues(a, a) = _gridValues(a, a) - 1
                _augmented(a, 1) = 0
            Next

            _augmented(_columnCount2, 1) = 1

            ' The loop reaches _columnCount2 + 1, so _gridValues needs that many columns. With 3
            ' states, row 3 becomes 1,1,1,1 and _augmented becomes 0,0,1.
            For a = 1 To _columnCount2 + 1
                _gridValues(_columnCount2, a) = 1
            Next

            ' Closes the batch opened by BeginGridUpdate, so the cell writes above are shown
            ' together.
            EndGridUpdate(GetMainGrid(Me))
        End Sub
#End Region

    End Class
End Namespace
