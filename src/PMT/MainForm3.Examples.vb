' LoadExample loads one of three fixed sample data sets, chosen by index, into the form. It writes
' two counts into text boxes and fields, sizes the main grid to those counts plus two, and fills
' the value arrays. After a valid case it resets the selection, enables and relabels the button,
' and empties the list grid to four columns. It then centers the main grid's columns, clears the
' chart series, and calls OnNaufLeave and AutoSizeColumns.
Namespace PMT
Partial Class MainForm3
    Inherits System.Windows.Forms.Form

    Private Sub LoadExample(ByVal index As Integer)

        Dim layoutCase As Integer
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim lastCol As Integer

        ' The grid is cleared before the index is checked, so an index outside 1 to 3 still leaves
        ' an empty grid while every other field keeps its old value.
        ClearGrid(GetGlsysGrid(Me), C1.Win.C1FlexGrid.ClearFlags.All)
        layoutCase = index

        Select Case layoutCase

            Case 1

                SetTextBoxText(GetNauf(Me), IntToText(4))
                SetTextBoxText(GetNmasch(Me), IntToText(2))

                _rowCount = 4
                _columnCount2 = 2

                ' The column count comes from _rowCount and the row count from _columnCount2, each
                ' plus two. Here 4 + 2 gives 6 columns and 2 + 2 gives 4 rows.
                SetColumnsCount(GetGridColumns(GetGlsysGrid(Me)), _rowCount + 2)
                SetRowsCount(GetGridRows2(GetGlsysGrid(Me)), _columnCount2 + 2)
                GetGlsysGrid(Me)

                ' The first index of _cellValues runs from 1 to _columnCount2 and the second from
                ' 1 to _rowCount. Index 0 is never written here.
                _cellValues(1, 1) = 0.3F
                _cellValues(1, 2) = 1.5F
                _cellValues(1, 3) = 1.5F
                _cellValues(1, 4) = 1.7F
                _cellValues(2, 1) = 0.5F
                _cellValues(2, 2) = 0.5F
                _cellValues(2, 3) = 1.5F
                _cellValues(2, 4) = 1.5F

                ' ValueList gets one entry per value of the first index, which is 2 entries here.
                ValueList(1) = 1.5F
                ValueList(2) = 1.5F

                _scaleFactor = 1.0F

                ' _columnIndices holds the values 1 to _rowCount in the order 2, 3, 1, 4. Cases 2
                ' and 3 use plain ascending order instead.
                _columnIndices(1) = 2
                _columnIndices(2) = 3
                _columnIndices(3) = 1
                _columnIndices(4) = 4

            Case 2

                SetTextBoxText(GetNauf(Me), IntToText(3))
                SetTextBoxText(GetNmasch(Me), IntToText(2))

                _rowCount = 3
                _columnCount2 = 2

                SetColumnsCount(GetGridColumns(GetGlsysGrid(Me)), _rowCount + 2)
                SetRowsCount(GetGridRows2(GetGlsysGrid(Me)), _columnCount2 + 2)
                GetGlsysGrid(Me)

                _cellValues(1, 1) = 1.5F
                _cellValues(1, 2) = 1.7F
                _cellValues(1, 3) = 0.8F
                _cellValues(2, 1) = 0.7F
                _cellValues(2, 2) = 0.3F
                _cellValues(2, 3) = 1.5F

                ValueList(1) = 1.5F
                ValueList(2) = 1.5F

                _scaleFactor = 1.0F

                _columnIndices(1) = 1
                _columnIndices(2) = 2
                _columnIndices(3) = 3

            Case 3

                SetTextBoxText(GetNauf(Me), IntToText(4))
                SetTextBoxText(GetNmasch(Me), IntToText(3))

                _rowCount = 4
                _columnCount2 = 3

                SetColumnsCount(GetGridColumns(GetGlsysGrid(Me)), _rowCount + 2)
                SetRowsCount(GetGridRows2(GetGlsysGrid(Me)), _columnCount2 + 2)
                GetGlsysGrid(Me)

                _cellValues(1, 1) = 1.2F
                _cellValues(1, 2) = 1.6F
                _cellValues(1, 3) = 0.5F
                _cellValues(1, 4) = 0.9F
                _cellValues(2, 1) = 0.8F
                _cellValues(2, 2) = 0.7F
                _cellValues(2, 3) = 1.2F
                _cellValues(2, 4) = 1.0F
                _cellValues(3, 1) = 1.4F
                _cellValues(3, 2) = 0.9F
                _cellValues(3, 3) = 1.3F
                _cellValues(3, 4) = 0.8F

                ValueList(1) = 1.0F
                ValueList(2) = 1.0F
                ValueList(3) = 1.0F

                _scaleFactor = 1.0F

                _columnIndices(1) = 1
                _columnIndices(2) = 2
                _columnIndices(3) = 3
                _columnIndices(4) = 4

            Case Else
                ' Returning here skips all of the reset steps below.
                Return

        End Select

        _selectedIndex = -1

        SetControlEnabled(GetButton1(Me), True)
        SetButtonText(GetButton1(Me), GetResourceText(32438))

        SetRowsCount(GetGridRows2(GetList1(Me)), 0)
        SetColumnsCount(GetGridColumns(GetList1(Me)), 4)

        grid = CType(GetGlsysGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)

        ' Column 0 has its alignment set twice, so the later CenterCenter value is the one that
        ' stays.
        SetCellTextAlign(GetColumnItem(GetGridColumns(grid), 0), C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        SetCellTextAlign(GetColumnItem(GetGridColumns(grid), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        SetCellTextAlignFixed(GetColumnItem(GetGridColumns(grid), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)

        ' The last column index follows the size set above. For case 1 that is 6 - 1 = 5.
        lastCol = GetColumnsCount(GetGridColumns(grid)) - 1
        ' The parameter index is reused as the loop counter, which is fine because its original
        ' value is no longer needed after the Select.
        For index = 1 To lastCol
            SetCellTextAlign(GetColumnItem(GetGridColumns(grid), index), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            SetCellTextAlignFixed(GetColumnItem(GetGridColumns(grid), index), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        Next

        grid = Nothing

        ClearSeries(CType(GetFlexChart1(Me), C1.Win.Chart.FlexChart).Series)

        ' Both handlers are called directly with Nothing for the sender and arguments, and only
        ' after the new counts and values are in place.
        OnNaufLeave(Nothing, Nothing)
        AutoSizeColumns(Nothing, Nothing)

    End Sub

End Class
End Namespace
