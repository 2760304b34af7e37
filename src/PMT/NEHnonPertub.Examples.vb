' Loads one of four built-in example data sets into the form and rebuilds the grids around it. The
' method clears the Gantt chart and both grids, then the chosen branch sets the two count text
' boxes and the matching `_columnCount` and `ColumnCount` fields. It sizes the system grid from
' those fields, fills it with a matrix of numbers and sets `RowValues`. It then resets the list
' grid and selection, aligns the system grid, labels and fills the schedule grid, and calls
' `PopulateGrid3` and `ResizeGridColumns` last so they see the finished data. The fields must be
' set before any grid is sized, because every later size and loop bound is taken from them or from
' the text boxes.
Imports Lassalle.Flow
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class NEHnonPertub
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects the example by `a`; only the values 1 to 4 have a branch. Any other value still
    ''' clears the chart and grids but leaves `_columnCount`, `ColumnCount`, `RowValues` and the
    ''' text boxes as they were before the call, and the rest of the method uses those old values.
    ''' </summary>
    Private Sub LoadExample(ByVal a As Integer)
        Dim grid As C1FlexGrid
        Dim j, o As Integer

        ' The Gantt chart is reset and redrawn, and both grids are cleared, before new data is
        ' written, so nothing from the previous example stays visible.
        ResetGantt(GetPomGantt1(Me))
        RefreshGantt(GetPomGantt1(Me))
        ClearGrid(GetGridSystem(Me))
        ClearGrid(GetFgSchedule(Me))

        ' Example 1 uses 4 for `_columnCount` and 5 for `ColumnCount`. The system grid gets 4 + 1
        ' = 5 columns and 5 + 2 = 7 rows, and the values fill rows 1 to 5 and columns 1 to 4. In
        ' every example, data rows run up to `ColumnCount` and data columns up to `_columnCount`.
        If a = 1 Then
            SetTextBoxText(GetNaufControl(Me), IntToString(4))
            SetTextBoxText(GetNmaschControl(Me), IntToString(5))
            _columnCount = 4
            ColumnCount = 5
            ' The grid is sized from the two fields assigned just above, so those assignments must
            ' come first. The extra column is column 0. Of the two extra rows, one is row 0; the
            ' last row is not written by this method.
            SetColumnCount(GetGridColumns(GetGridSystem(Me)), _columnCount + 1)
            SetRowCount(GetGridRows(GetGridSystem(Me)), ColumnCount + 2)
            GetGridSystem(Me)
            SetCellValue(GetGridSystem(Me), 1, 1, 5)
            SetCellValue(GetGridSystem(Me), 2, 1, 9)
            SetCellValue(GetGridSystem(Me), 3, 1, 8)
            SetCellValue(GetGridSystem(Me), 4, 1, 10)
            SetCellValue(GetGridSystem(Me), 5, 1, 1)
            SetCellValue(GetGridSystem(Me), 1, 2, 9)
            SetCellValue(GetGridSystem(Me), 2, 2, 3)
            SetCellValue(GetGridSystem(Me), 3, 2, 10)
            SetCellValue(GetGridSystem(Me), 4, 2, 1)
            SetCellValue(GetGridSystem(Me), 5, 2, 8)
            SetCellValue(GetGridSystem(Me), 1, 3, 9)
            SetCellValue(GetGridSystem(Me), 2, 3, 4)
            SetCellValue(GetGridSystem(Me), 3, 3, 5)
            SetCellValue(GetGridSystem(Me), 4, 3, 8)
            SetCellValue(GetGridSystem(Me), 5, 3, 6)
            SetCellValue(GetGridSystem(Me), 1, 4, 4)
            SetCellValue(GetGridSystem(Me), 2, 4, 8)
            SetCellValue(GetGridSystem(Me), 3, 4, 8)
            SetCellValue(GetGridSystem(Me), 4, 4, 7)
            SetCellValue(GetGridSystem(Me), 5, 4, 2)
            ' All twenty `RowValues` entries are written in every branch, so no value survives
            ' from an earlier example. Index 20 matches the largest `_columnCount` any example
            ' uses (example 3).
            RowValues(1) = 0
            RowValues(2) = 0
            RowValues(3) = 0
            RowValues(4) = 0
            RowValues(5) = 0
            RowValues(6) = 0
            RowValues(7) = 0
            RowValues(8) = 0
            RowValues(9) = 0
            RowValues(10) = 0
            RowValues(11) = 0
            RowValues(12) = 0
            RowValues(13) = 0
            RowValues(14) = 0
            RowValues(15) = 0
            RowValues(16) = 0
            RowValues(17) = 0
            RowValues(18) = 0
            RowValues(19) = 0
            RowValues(20) = 0
        End If

        ' Example 2 uses 6 for `_columnCount` and 2 for `ColumnCount`. The grid becomes 6 + 1 = 7
        ' columns by 2 + 2 = 4 rows, and each of rows 1 and 2 receives six values.
        If a = 2 Then
            SetTextBoxText(GetNaufControl(Me), IntToString(6))
            ' In this branch and in the two that follow, each field is assigned right after its
            ' text box, so the text and the field hold the same count.
            _columnCount = 6
            SetTextBoxText(GetNmaschControl(Me), IntToString(2))
            ColumnCount = 2
            SetColumnCount(GetGridColumns(GetGridSystem(Me)), _columnCount + 1)
            SetRowCount(GetGridRows(GetGridSystem(Me)), ColumnCount + 2)
            GetGridSystem(Me)
            SetCellValue(GetGridSystem(Me), 1, 1, 30)
            SetCellValue(GetGridSystem(Me), 1, 2, 30)
            SetCellValue(GetGridSystem(Me), 1, 3, 60)
            SetCellValue(GetGridSystem(Me), 1, 4, 20)
            SetCellValue(GetGridSystem(Me), 1, 5, 35)
            SetCellValue(GetGridSystem(Me), 1, 6, 45)
            SetCellValue(GetGridSystem(Me), 2, 1, 45)
            SetCellValue(GetGridSystem(Me), 2, 2, 15)
            SetCellValue(GetGridSystem(Me), 2, 3, 40)
            SetCellValue(GetGridSystem(Me), 2, 4, 25)
            SetCellValue(GetGridSystem(Me), 2, 5, 30)
            SetCellValue(GetGridSystem(Me), 2, 6, 70)
            RowValues(1) = 0
            RowValues(2) = 0
            RowValues(3) = 0
            RowValues(4) = 0
            RowValues(5) = 0
            RowValues(6) = 0
            RowValues(7) = 0
            RowValues(8) = 0
            RowValues(9) = 0
            RowValues(10) = 0
            RowValues(11) = 0
            RowValues(12) = 0
            RowValues(13) = 0
            RowValues(14) = 0
            RowValues(15) = 0
            RowValues(16) = 0
            RowValues(17) = 0
            RowValues(18) = 0
            RowValues(19) = 0
            RowValues(20) = 0
        End If

        ' Example 3 is the largest: 20 for `_columnCount` and 4 for `ColumnCount`. The grid
        ' becomes 21 columns by 6 rows, and rows 1 to 4 each receive twenty values.
        If a = 3 Then
            SetTextBoxText(GetNaufControl(Me), IntToString(20))
            _columnCount = 20
            SetTextBoxText(GetNmaschControl(Me), IntToString(4))
            ColumnCount = 4
            SetColumnCount(GetGridColumns(GetGridSystem(Me)), _columnCount + 1)
            SetRowCount(GetGridRows(GetGridSystem(Me)), ColumnCount + 2)
            GetGridSystem(Me)
            SetCellValue(GetGridSystem(Me), 1, 1, 4)
            SetCellValue(GetGridSystem(Me), 1, 2, 1)
            SetCellValue(GetGridSystem(Me), 1, 3, 5)
            SetCellValue(GetGridSystem(Me), 1, 4, 2)
            SetCellValue(GetGridSystem(Me), 1, 5, 5)
            SetCellValue(GetGridSystem(Me), 1, 6, 1)
            SetCellValue(GetGridSystem(Me), 1, 7, 3)
            SetCellValue(GetGridSystem(Me), 1, 8, 3)
            SetCellValue(GetGridSystem(Me), 1, 9, 2)
            SetCellValue(GetGridSystem(Me), 1, 10, 4)
            SetCellValue(GetGridSystem(Me), 1, 11, 3)
            SetCellValue(GetGridSystem(Me), 1, 12, 6)
            SetCellValue(GetGridSystem(Me), 1, 13, 2)
            SetCellValue(GetGridSystem(Me), 1, 14, 4)
            SetCellValue(GetGridSystem(Me), 1, 15, 4)
            SetCellValue(GetGridSystem(Me), 1, 16, 2)
            SetCellValue(GetGridSystem(Me), 1, 17, 5)
            SetCellValue(GetGridSystem(Me), 1, 18, 2)
            SetCellValue(GetGridSystem(Me), 1, 19, 1)
            SetCellValue(GetGridSystem(Me), 1, 20, 2)
            SetCellValue(GetGridSystem(Me), 2, 1, 3)
            SetCellValue(GetGridSystem(Me), 2, 2, 5)
            SetCellValue(GetGridSystem(Me), 2, 3, 6)
            SetCellValue(GetGridSystem(Me), 2, 4, 2)
            SetCellValue(GetGridSystem(Me), 2, 5, 1)
            SetCellValue(GetGridSystem(Me), 2, 6, 1)
            SetCellValue(GetGridSystem(Me), 2, 7, 2)
            SetCellValue(GetGridSystem(Me), 2, 8, 3)
            SetCellValue(GetGridSystem(Me), 2, 9, 4)
            SetCellValue(GetGridSystem(Me), 2, 10, 3)
            SetCellValue(GetGridSystem(Me), 2, 11, 2)
            SetCellValue(GetGridSystem(Me), 2, 12, 5)
            SetCellValue(GetGridSystem(Me), 2, 13, 6)
            SetCellValue(GetGridSystem(Me), 2, 14, 1)
            SetCellValue(GetGridSystem(Me), 2, 15, 5)
            SetCellValue(GetGridSystem(Me), 2, 16, 1)
            SetCellValue(GetGridSystem(Me), 2, 17, 4)
            SetCellValue(GetGridSystem(Me), 2, 18, 2)
            SetCellValue(GetGridSystem(Me), 2, 19, 4)
            SetCellValue(GetGridSystem(Me), 2, 20, 1)
            SetCellValue(GetGridSystem(Me), 3, 1, 4)
            SetCellValue(GetGridSystem(Me), 3, 2, 1)
            SetCellValue(GetGridSystem(Me), 3, 3, 5)
            SetCellValue(GetGridSystem(Me), 3, 4, 2)
            SetCellValue(GetGridSystem(Me), 3, 5, 5)
            SetCellValue(GetGridSystem(Me), 3, 6, 1)
            SetCellValue(GetGridSystem(Me), 3, 7, 3)
            SetCellValue(GetGridSystem(Me), 3, 8, 3)
            SetCellValue(GetGridSystem(Me), 3, 9, 2)
            SetCellValue(GetGridSystem(Me), 3, 10, 4)
            SetCellValue(GetGridSystem(Me), 3, 11, 3)
            SetCellValue(GetGridSystem(Me), 3, 12, 6)
            SetCellValue(GetGridSystem(Me), 3, 13, 2)
            SetCellValue(GetGridSystem(Me), 3, 14, 4)
            SetCellValue(GetGridSystem(Me), 3, 15, 3)
            SetCellValue(GetGridSystem(Me), 3, 16, 2)
            SetCellValue(GetGridSystem(Me), 3, 17, 5)
            SetCellValue(GetGridSystem(Me), 3, 18, 2)
            SetCellValue(GetGridSystem(Me), 3, 19, 4)
            SetCellValue(GetGridSystem(Me), 3, 20, 2)
            SetCellValue(GetGridSystem(Me), 4, 1, 3)
            SetCellValue(GetGridSystem(Me), 4, 2, 5)
            SetCellValue(GetGridSystem(Me), 4, 3, 6)
            SetCellValue(GetGridSystem(Me), 4, 4, 2)
            SetCellValue(GetGridSystem(Me), 4, 5, 1)
            SetCellValue(GetGridSystem(Me), 4, 6, 5)
            SetCellValue(GetGridSystem(Me), 4, 7, 2)
            SetCellValue(GetGridSystem(Me), 4, 8, 2)
            SetCellValue(GetGridSystem(Me), 4, 9, 4)
            SetCellValue(GetGridSystem(Me), 4, 10, 1)
            SetCellValue(GetGridSystem(Me), 4, 11, 2)
            SetCellValue(GetGridSystem(Me), 4, 12, 1)
            SetCellValue(GetGridSystem(Me), 4, 13, 7)
            SetCellValue(GetGridSystem(Me), 4, 14, 3)
            SetCellValue(GetGridSystem(Me), 4, 15, 5)
            SetCellValue(GetGridSystem(Me), 4, 16, 1)
            SetCellValue(GetGridSystem(Me), 4, 17, 7)
            SetCellValue(GetGridSystem(Me), 4, 18, 2)
            SetCellValue(GetGridSystem(Me), 4, 19, 4)
            SetCellValue(GetGridSystem(Me), 4, 20, 1)
            ' Example 3 is the only example that puts nonzero values in `RowValues`: entries 1 to
            ' 3 are set to 2 and the rest to 0.
            RowValues(1) = 2
            RowValues(2) = 2
            RowValues(3) = 2
            RowValues(4) = 0
            RowValues(5) = 0
            RowValues(6) = 0
            RowValues(7) = 0
            RowValues(8) = 0
            RowValues(9) = 0
            RowValues(10) = 0
            RowValues(11) = 0
            RowValues(12) = 0
            RowValues(13) = 0
            RowValues(14) = 0
            RowValues(15) = 0
            RowValues(16) = 0
            RowValues(17) = 0
            RowValues(18) = 0
            RowValues(19) = 0
            RowValues(20) = 0
        End If

        ' Example 4 uses 10 for `_columnCount` and 6 for `ColumnCount`. The grid becomes 11
        ' columns by 8 rows, and rows 1 to 6 each receive ten values.
        If a = 4 Then
            SetTextBoxText(GetNaufControl(Me), IntToString(10))
            _columnCount = 10
            SetTextBoxText(GetNmaschControl(Me), IntToString(6))
            ColumnCount = 6
            SetColumnCount(GetGridColumns(GetGridSystem(Me)), _columnCount + 1)
            SetRowCount(GetGridRows(GetGridSystem(Me)), ColumnCount + 2)
            GetGridSystem(Me)
            SetCellValue(GetGridSystem(Me), 1, 1, 4)
            SetCellValue(GetGridSystem(Me), 1, 2, 1)
            SetCellValue(GetGridSystem(Me), 1, 3, 5)
            SetCellValue(GetGridSystem(Me), 1, 4, 2)
            SetCellValue(GetGridSystem(Me), 1, 5, 5)
            SetCellValue(GetGridSystem(Me), 1, 6, 1)
            SetCellValue(GetGridSystem(Me), 1, 7, 3)
            SetCellValue(GetGridSystem(Me), 1, 8, 3)
            SetCellValue(GetGridSystem(Me), 1, 9, 2)
            SetCellValue(GetGridSystem(Me), 1, 10, 4)
            SetCellValue(GetGridSystem(Me), 2, 1, 3)
            SetCellValue(GetGridSystem(Me), 2, 2, 5)
            SetCellValue(GetGridSystem(Me), 2, 3, 6)
            SetCellValue(GetGridSystem(Me), 2, 4, 2)
            SetCellValue(GetGridSystem(Me), 2, 5, 1)
            SetCellValue(GetGridSystem(Me), 2, 6, 1)
            SetCellValue(GetGridSystem(Me), 2, 7, 2)
            SetCellValue(GetGridSystem(Me), 2, 8, 3)
            SetCellValue(GetGridSystem(Me), 2, 9, 4)
            SetCellValue(GetGridSystem(Me), 2, 10, 3)
            SetCellValue(GetGridSystem(Me), 3, 1, 4)
            SetCellValue(GetGridSystem(Me), 3, 2, 1)
            SetCellValue(GetGridSystem(Me), 3, 3, 5)
            SetCellValue(GetGridSystem(Me), 3, 4, 2)
            SetCellValue(GetGridSystem(Me), 3, 5, 5)
            SetCellValue(GetGridSystem(Me), 3, 6, 1)
            SetCellValue(GetGridSystem(Me), 3, 7, 3)
            SetCellValue(GetGridSystem(Me), 3, 8, 8)
            SetCellValue(GetGridSystem(Me), 3, 9, 2)
            SetCellValue(GetGridSystem(Me), 3, 10, 2)
            SetCellValue(GetGridSystem(Me), 4, 1, 3)
            SetCellValue(GetGridSystem(Me), 4, 2, 5)
            SetCellValue(GetGridSystem(Me), 4, 3, 6)
            SetCellValue(GetGridSystem(Me), 4, 4, 2)
            SetCellValue(GetGridSystem(Me), 4, 5, 1)
            SetCellValue(GetGridSystem(Me), 4, 6, 5)
            SetCellValue(GetGridSystem(Me), 4, 7, 5)
            SetCellValue(GetGridSystem(Me), 4, 8, 2)
            SetCellValue(GetGridSystem(Me), 4, 9, 4)
            SetCellValue(GetGridSystem(Me), 4, 10, 1)
            SetCellValue(GetGridSystem(Me), 5, 1, 6)
            SetCellValue(GetGridSystem(Me), 5, 2, 7)
            SetCellValue(GetGridSystem(Me), 5, 3, 5)
            SetCellValue(GetGridSystem(Me), 5, 4, 2)
            SetCellValue(GetGridSystem(Me), 5, 5, 5)
            SetCellValue(GetGridSystem(Me), 5, 6, 8)
            SetCellValue(GetGridSystem(Me), 5, 7, 3)
            SetCellValue(GetGridSystem(Me), 5, 8, 3)
            SetCellValue(GetGridSystem(Me), 5, 9, 1)
            SetCellValue(GetGridSystem(Me), 5, 10, 1)
            SetCellValue(GetGridSystem(Me), 6, 1, 1)
            SetCellValue(GetGridSystem(Me), 6, 2, 5)
            SetCellValue(GetGridSystem(Me), 6, 3, 6)
            SetCellValue(GetGridSystem(Me), 6, 4, 3)
            SetCellValue(GetGridSystem(Me), 6, 5, 1)
            SetCellValue(GetGridSystem(Me), 6, 6, 5)
            SetCellValue(GetGridSystem(Me), 6, 7, 3)
            SetCellValue(GetGridSystem(Me), 6, 8, 2)
            SetCellValue(GetGridSystem(Me), 6, 9, 1)
            SetCellValue(GetGridSystem(Me), 6, 10, 9)
            RowValues(1) = 0
            RowValues(2) = 0
            RowValues(3) = 0
            RowValues(4) = 0
            RowValues(5) = 0
            RowValues(6) = 0
            RowValues(7) = 0
            RowValues(8) = 0
            RowValues(9) = 0
            RowValues(10) = 0
            RowValues(11) = 0
            RowValues(12) = 0
            RowValues(13) = 0
            RowValues(14) = 0
            RowValues(15) = 0
            RowValues(16) = 0
            RowValues(17) = 0
            RowValues(18) = 0
            RowValues(19) = 0
            RowValues(20) = 0
        End If

        ' Setting the index to -1 clears any selection made before this example was loaded.
        SelectedIndex = -1
        SetControlEnabled(GetButton1Accessor(Me), True)
        ' The caption comes from the indexed lookup, as do the schedule-grid labels further down.
        SetButtonBaseText(GetButton1Accessor(Me), LookupByIndex(32438))
        ' The list grid loses all its rows but is given the same column count as the system grid,
        ' `_columnCount` + 1.
        SetRowCount(GetGridRows(GetList1(Me)), 0)
        SetColumnCount(GetGridColumns(GetList1(Me)), _columnCount + 1)

        ' `grid` is only a local handle for the alignment steps, and it is set to `Nothing` once
        ' they are done.
        grid = CType(GetGridSystem(Me), C1FlexGrid)
        ' Column 0 is given two normal alignments in turn, with the centered one applied second,
        ' plus a centered fixed alignment.
        SetRowTextAlign(GetColumn(GetGridColumns(grid), 0), TextAlignEnum.LeftCenter)
        SetRowTextAlign(GetColumn(GetGridColumns(grid), 0), TextAlignEnum.CenterCenter)
        SetRowTextAlignFixed(GetColumn(GetGridColumns(grid), 0), TextAlignEnum.CenterCenter)
        ' From here on, `a` is reused as a loop counter, so the example number is lost. This is
        ' harmless only because all the branches that read it have already run. The bound reads
        ' the live column count, so it covers columns 1 to `_columnCount`.
        For a = 1 To GetColumnCount(GetGridColumns(grid)) - 1
            SetRowTextAlign(GetColumn(GetGridColumns(grid), a), TextAlignEnum.CenterCenter)
            SetRowTextAlignFixed(GetColumn(GetGridColumns(grid), a), TextAlignEnum.CenterCenter)
        Next
        grid = Nothing

        ' Row 0 of the schedule grid gets one header per column: the lookup text followed by the
        ' column number, for columns 1 to `_columnCount`. The schedule grid is not resized in this
        ' method, so it must already have at least `_columnCount` + 1 columns.
        For a = 1 To _columnCount
            SetCellValue(GetFgSchedule(Me), 0, a, ConcatStrings(LookupByIndex(204510), a.ToString()))
        Next

        ' The row count is parsed back from the text box rather than taken from `ColumnCount`.
        ' After a preset branch both hold the same number, so for example 2 rows 1 and 2 get the
        ' lookup text followed by "1" and "2" in column 0.
        For j = 1 To ParseInteger(GetTextBoxText(GetNmaschControl(Me)))
            SetCellValue(GetFgSchedule(Me), j, 0, ConcatStrings(LookupByIndex(115708), j.ToString()))
        Next

        ' Each data cell is filled with its own column number as text. For example 2 that gives
        ' two rows, each reading "1" through "6" across columns 1 to 6.
        For a = 1 To ParseInteger(GetTextBoxText(GetNmaschControl(Me)))
            For o = 1 To _columnCount
                SetCellValue(GetFgSchedule(Me), a, o, o.ToString())
            Next
        Next

        ' Both routines are called with `Nothing` for both arguments, so they can rely only on
        ' form state, not on a sender or event arguments. They run last so that they work on fully
        ' sized and filled grids.
        PopulateGrid3(Nothing, Nothing)
        ResizeGridColumns(Nothing, Nothing)
    End Sub
End Class

End Namespace
