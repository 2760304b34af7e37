' Loads one of four built-in example data sets into the form's grid and resets the Gantt display
' around it. LoadExample first clears the chart and grid. For modes 1 to 4 it then writes the
' order and machine counts into their text boxes and copies them into _fixedRows and _rowCount. It
' sizes the grid from those two fields, fills each data cell with an integer and overwrites all
' twenty ColumnFactors entries. Finally it resets the selection, relabels the first button,
' resizes the list control to match, centres every column and calls FillGridCells and
' FitGridColumns.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class GanttChartForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' The mode blocks are separate If statements, not ElseIf, but each tests a different
        ''' value, so at most one runs. With any other mode, only the reset steps and the closing
        ''' steps run. In that case _fixedRows, _rowCount and ColumnFactors keep whatever the
        ''' previous call left, and the grid and list are sized from those old counts.
        ''' </summary>
        Private Sub LoadExample(mode As Integer)
            ' The chart is reset and refreshed, and the grid cleared, before any size or value is
            ' set. The new example is therefore written onto cleared state rather than mixed with
            ' the one shown before.
            ResetGantt(GetPomGantt(Me))
            RefreshGantt(GetPomGantt(Me))
            ClearGrid(GetGlsys(Me))

            ' Example 1 has 4 orders and 5 machines. The order count goes into _fixedRows and the
            ' machine count into _rowCount, matching the text boxes filled just above.
            If mode = 1 Then
                SetTextBoxText(GetOrdersControl(Me), IntToText(4))
                SetTextBoxText(GetMachinesControl(Me), IntToText(5))
                _fixedRows = 4
                _rowCount = 5
                ' The column count is one more than the order count, so column 0 stays free and
                ' orders occupy columns 1 to _fixedRows. The row count adds two to the machine
                ' count: row 0, one row per machine, and one further row that this method never
                ' writes. For example 1 this gives 5 columns (0–4) and 7 rows (0–6).
                SetColumnCount(GetGridColumns(GetGlsys(Me)), _fixedRows + 1)
                SetRowCount(GetGridRows(GetGlsys(Me)), _rowCount + 2)
                ' The first index runs 1 to _rowCount and the second 1 to _fixedRows, matching the
                ' rows and columns sized above. Example 1 fills a 5 by 4 block of 20 cells, from
                ' (1,1) to (5,4).
                SetGridCell(GetGlsys(Me), 1, 1, 5)
                SetGridCell(GetGlsys(Me), 2, 1, 9)
                SetGridCell(GetGlsys(Me), 3, 1, 8)
                SetGridCell(GetGlsys(Me), 4, 1, 10)
                SetGridCell(GetGlsys(Me), 5, 1, 1)
                SetGridCell(GetGlsys(Me), 1, 2, 9)
                SetGridCell(GetGlsys(Me), 2, 2, 3)
                SetGridCell(GetGlsys(Me), 3, 2, 10)
                SetGridCell(GetGlsys(Me), 4, 2, 1)
                SetGridCell(GetGlsys(Me), 5, 2, 8)
                SetGridCell(GetGlsys(Me), 1, 3, 9)
                SetGridCell(GetGlsys(Me), 2, 3, 4)
                SetGridCell(GetGlsys(Me), 3, 3, 5)
                SetGridCell(GetGlsys(Me), 4, 3, 8)
                SetGridCell(GetGlsys(Me), 5, 3, 6)
                SetGridCell(GetGlsys(Me), 1, 4, 4)
                SetGridCell(GetGlsys(Me), 2, 4, 8)
                SetGridCell(GetGlsys(Me), 3, 4, 8)
                SetGridCell(GetGlsys(Me), 4, 4, 7)
                SetGridCell(GetGlsys(Me), 5, 4, 2)
                ' All twenty factors are written in every example, not only the ones matching its
                ' orders. This way no factor from an earlier example carries over. Here every
                ' factor is 0.
                ColumnFactors(1) = 0.0F
                ColumnFactors(2) = 0.0F
                ColumnFactors(3) = 0.0F
                ColumnFactors(4) = 0.0F
                ColumnFactors(5) = 0.0F
                ColumnFactors(6) = 0.0F
                ColumnFactors(7) = 0.0F
                ColumnFactors(8) = 0.0F
                ColumnFactors(9) = 0.0F
                ColumnFactors(10) = 0.0F
                ColumnFactors(11) = 0.0F
                ColumnFactors(12) = 0.0F
                ColumnFactors(13) = 0.0F
                ColumnFactors(14) = 0.0F
                ColumnFactors(15) = 0.0F
                ColumnFactors(16) = 0.0F
                ColumnFactors(17) = 0.0F
                ColumnFactors(18) = 0.0F
                ColumnFactors(19) = 0.0F
                ColumnFactors(20) = 0.0F
            End If

            ' Example 2 has 6 orders and 2 machines. The text boxes and fields are set in
            ' interleaved order, but the result is the same as in example 1.
            If mode = 2 Then
                SetTextBoxText(GetOrdersControl(Me), IntToText(6))
                _fixedRows = 6
                SetTextBoxText(GetMachinesControl(Me), IntToText(2))
                _rowCount = 2
                ' With 6 orders and 2 machines the grid becomes 7 columns by 4 rows. Only rows 1
                ' and 2, columns 1 to 6, receive values, 12 cells in all.
                SetColumnCount(GetGridColumns(GetGlsys(Me)), _fixedRows + 1)
                SetRowCount(GetGridRows(GetGlsys(Me)), _rowCount + 2)
                SetGridCell(GetGlsys(Me), 1, 1, 30)
                SetGridCell(GetGlsys(Me), 1, 2, 30)
                SetGridCell(GetGlsys(Me), 1, 3, 60)
                SetGridCell(GetGlsys(Me), 1, 4, 20)
                SetGridCell(GetGlsys(Me), 1, 5, 35)
                SetGridCell(GetGlsys(Me), 1, 6, 45)
                SetGridCell(GetGlsys(Me), 2, 1, 45)
                SetGridCell(GetGlsys(Me), 2, 2, 15)
                SetGridCell(GetGlsys(Me), 2, 3, 40)
                SetGridCell(GetGlsys(Me), 2, 4, 25)
                SetGridCell(GetGlsys(Me), 2, 5, 30)
                SetGridCell(GetGlsys(Me), 2, 6, 70)
                ' As in example 1, every factor is reset to 0.
                ColumnFactors(1) = 0.0F
                ColumnFactors(2) = 0.0F
                ColumnFactors(3) = 0.0F
                ColumnFactors(4) = 0.0F
                ColumnFactors(5) = 0.0F
                ColumnFactors(6) = 0.0F
                ColumnFactors(7) = 0.0F
                ColumnFactors(8) = 0.0F
                ColumnFactors(9) = 0.0F
                ColumnFactors(10) = 0.0F
                ColumnFactors(11) = 0.0F
                ColumnFactors(12) = 0.0F
                ColumnFactors(13) = 0.0F
                ColumnFactors(14) = 0.0F
                ColumnFactors(15) = 0.0F
                ColumnFactors(16) = 0.0F
                ColumnFactors(17) = 0.0F
                ColumnFactors(18) = 0.0F
                ColumnFactors(19) = 0.0F
                ColumnFactors(20) = 0.0F
            End If

            ' Example 3 is the largest, with 20 orders and 4 machines. Its order count equals the
            ' highest ColumnFactors index written anywhere in this method.
            If mode = 3 Then
                SetTextBoxText(GetOrdersControl(Me), IntToText(20))
                _fixedRows = 20
                SetTextBoxText(GetMachinesControl(Me), IntToText(4))
                _rowCount = 4
                ' 20 orders and 4 machines give 21 columns and 6 rows. The four machine rows each
                ' receive 20 values, 80 cells in all.
                SetColumnCount(GetGridColumns(GetGlsys(Me)), _fixedRows + 1)
                SetRowCount(GetGridRows(GetGlsys(Me)), _rowCount + 2)
                SetGridCell(GetGlsys(Me), 1, 1, 4)
                SetGridCell(GetGlsys(Me), 1, 2, 1)
                SetGridCell(GetGlsys(Me), 1, 3, 5)
                SetGridCell(GetGlsys(Me), 1, 4, 2)
                SetGridCell(GetGlsys(Me), 1, 5, 5)
                SetGridCell(GetGlsys(Me), 1, 6, 1)
                SetGridCell(GetGlsys(Me), 1, 7, 3)
                SetGridCell(GetGlsys(Me), 1, 8, 3)
                SetGridCell(GetGlsys(Me), 1, 9, 2)
                SetGridCell(GetGlsys(Me), 1, 10, 4)
                SetGridCell(GetGlsys(Me), 1, 11, 3)
                SetGridCell(GetGlsys(Me), 1, 12, 6)
                SetGridCell(GetGlsys(Me), 1, 13, 2)
                SetGridCell(GetGlsys(Me), 1, 14, 4)
                SetGridCell(GetGlsys(Me), 1, 15, 4)
                SetGridCell(GetGlsys(Me), 1, 16, 2)
                SetGridCell(GetGlsys(Me), 1, 17, 5)
                SetGridCell(GetGlsys(Me), 1, 18, 2)
                SetGridCell(GetGlsys(Me), 1, 19, 1)
                SetGridCell(GetGlsys(Me), 1, 20, 2)
                SetGridCell(GetGlsys(Me), 2, 1, 3)
                SetGridCell(GetGlsys(Me), 2, 2, 5)
                SetGridCell(GetGlsys(Me), 2, 3, 6)
                SetGridCell(GetGlsys(Me), 2, 4, 2)
                SetGridCell(GetGlsys(Me), 2, 5, 1)
                SetGridCell(GetGlsys(Me), 2, 6, 1)
                SetGridCell(GetGlsys(Me), 2, 7, 2)
                SetGridCell(GetGlsys(Me), 2, 8, 3)
                SetGridCell(GetGlsys(Me), 2, 9, 4)
                SetGridCell(GetGlsys(Me), 2, 10, 3)
                SetGridCell(GetGlsys(Me), 2, 11, 2)
                SetGridCell(GetGlsys(Me), 2, 12, 5)
                SetGridCell(GetGlsys(Me), 2, 13, 6)
                SetGridCell(GetGlsys(Me), 2, 14, 1)
                SetGridCell(GetGlsys(Me), 2, 15, 5)
                SetGridCell(GetGlsys(Me), 2, 16, 1)
                SetGridCell(GetGlsys(Me), 2, 17, 4)
                SetGridCell(GetGlsys(Me), 2, 18, 2)
                SetGridCell(GetGlsys(Me), 2, 19, 4)
                SetGridCell(GetGlsys(Me), 2, 20, 1)
                SetGridCell(GetGlsys(Me), 3, 1, 4)
                SetGridCell(GetGlsys(Me), 3, 2, 1)
                SetGridCell(GetGlsys(Me), 3, 3, 5)
                SetGridCell(GetGlsys(Me), 3, 4, 2)
                SetGridCell(GetGlsys(Me), 3, 5, 5)
                SetGridCell(GetGlsys(Me), 3, 6, 1)
                SetGridCell(GetGlsys(Me), 3, 7, 3)
                SetGridCell(GetGlsys(Me), 3, 8, 3)
                SetGridCell(GetGlsys(Me), 3, 9, 2)
                SetGridCell(GetGlsys(Me), 3, 10, 4)
                SetGridCell(GetGlsys(Me), 3, 11, 3)
                SetGridCell(GetGlsys(Me), 3, 12, 6)
                SetGridCell(GetGlsys(Me), 3, 13, 2)
                SetGridCell(GetGlsys(Me), 3, 14, 4)
                SetGridCell(GetGlsys(Me), 3, 15, 3)
                SetGridCell(GetGlsys(Me), 3, 16, 2)
                SetGridCell(GetGlsys(Me), 3, 17, 5)
                SetGridCell(GetGlsys(Me), 3, 18, 2)
                SetGridCell(GetGlsys(Me), 3, 19, 4)
                SetGridCell(GetGlsys(Me), 3, 20, 2)
                SetGridCell(GetGlsys(Me), 4, 1, 3)
                SetGridCell(GetGlsys(Me), 4, 2, 5)
                SetGridCell(GetGlsys(Me), 4, 3, 6)
                SetGridCell(GetGlsys(Me), 4, 4, 2)
                SetGridCell(GetGlsys(Me), 4, 5, 1)
                SetGridCell(GetGlsys(Me), 4, 6, 5)
                SetGridCell(GetGlsys(Me), 4, 7, 2)
                SetGridCell(GetGlsys(Me), 4, 8, 2)
                SetGridCell(GetGlsys(Me), 4, 9, 4)
                SetGridCell(GetGlsys(Me), 4, 10, 1)
                SetGridCell(GetGlsys(Me), 4, 11, 2)
                SetGridCell(GetGlsys(Me), 4, 12, 1)
                SetGridCell(GetGlsys(Me), 4, 13, 7)
                SetGridCell(GetGlsys(Me), 4, 14, 3)
                SetGridCell(GetGlsys(Me), 4, 15, 5)
                SetGridCell(GetGlsys(Me), 4, 16, 1)
                SetGridCell(GetGlsys(Me), 4, 17, 7)
                SetGridCell(GetGlsys(Me), 4, 18, 2)
                SetGridCell(GetGlsys(Me), 4, 19, 4)
                SetGridCell(GetGlsys(Me), 4, 20, 1)
                ' This is the only example with nonzero factors: the first three entries are 2.0
                ' and the remaining seventeen are 0.
                ColumnFactors(1) = 2.0F
                ColumnFactors(2) = 2.0F
                ColumnFactors(3) = 2.0F
                ColumnFactors(4) = 0.0F
                ColumnFactors(5) = 0.0F
                ColumnFactors(6) = 0.0F
                ColumnFactors(7) = 0.0F
                ColumnFactors(8) = 0.0F
                ColumnFactors(9) = 0.0F
                ColumnFactors(10) = 0.0F
                ColumnFactors(11) = 0.0F
                ColumnFactors(12) = 0.0F
                ColumnFactors(13) = 0.0F
                ColumnFactors(14) = 0.0F
                ColumnFactors(15) = 0.0F
                ColumnFactors(16) = 0.0F
                ColumnFactors(17) = 0.0F
                ColumnFactors(18) = 0.0F
                ColumnFactors(19) = 0.0F
                ColumnFactors(20) = 0.0F
            End If

            ' Example 4 has 10 orders and 6 machines.
            If mode = 4 Then
                SetTextBoxText(GetOrdersControl(Me), IntToText(10))
                _fixedRows = 10
                SetTextBoxText(GetMachinesControl(Me), IntToText(6))
                _rowCount = 6
                ' 10 orders and 6 machines give 11 columns and 8 rows. Rows 1 to 6 are filled
                ' across columns 1 to 10, 60 cells in all.
                SetColumnCount(GetGridColumns(GetGlsys(Me)), _fixedRows + 1)
                SetRowCount(GetGridRows(GetGlsys(Me)), _rowCount + 2)
                SetGridCell(GetGlsys(Me), 1, 1, 4)
                SetGridCell(GetGlsys(Me), 1, 2, 1)
                SetGridCell(GetGlsys(Me), 1, 3, 5)
                SetGridCell(GetGlsys(Me), 1, 4, 2)
                SetGridCell(GetGlsys(Me), 1, 5, 5)
                SetGridCell(GetGlsys(Me), 1, 6, 1)
                SetGridCell(GetGlsys(Me), 1, 7, 3)
                SetGridCell(GetGlsys(Me), 1, 8, 3)
                SetGridCell(GetGlsys(Me), 1, 9, 2)
                SetGridCell(GetGlsys(Me), 1, 10, 4)
                SetGridCell(GetGlsys(Me), 2, 1, 3)
                SetGridCell(GetGlsys(Me), 2, 2, 5)
                SetGridCell(GetGlsys(Me), 2, 3, 6)
                SetGridCell(GetGlsys(Me), 2, 4, 2)
                SetGridCell(GetGlsys(Me), 2, 5, 1)
                SetGridCell(GetGlsys(Me), 2, 6, 1)
                SetGridCell(GetGlsys(Me), 2, 7, 2)
                SetGridCell(GetGlsys(Me), 2, 8, 3)
                SetGridCell(GetGlsys(Me), 2, 9, 4)
                SetGridCell(GetGlsys(Me), 2, 10, 3)
                SetGridCell(GetGlsys(Me), 3, 1, 4)
                SetGridCell(GetGlsys(Me), 3, 2, 1)
                SetGridCell(GetGlsys(Me), 3, 3, 5)
                SetGridCell(GetGlsys(Me), 3, 4, 2)
                SetGridCell(GetGlsys(Me), 3, 5, 5)
                SetGridCell(GetGlsys(Me), 3, 6, 1)
                SetGridCell(GetGlsys(Me), 3, 7, 3)
                SetGridCell(GetGlsys(Me), 3, 8, 8)
                SetGridCell(GetGlsys(Me), 3, 9, 2)
                SetGridCell(GetGlsys(Me), 3, 10, 2)
                SetGridCell(GetGlsys(Me), 4, 1, 3)
                SetGridCell(GetGlsys(Me), 4, 2, 5)
                SetGridCell(GetGlsys(Me), 4, 3, 6)
                SetGridCell(GetGlsys(Me), 4, 4, 2)
                SetGridCell(GetGlsys(Me), 4, 5, 1)
                SetGridCell(GetGlsys(Me), 4, 6, 5)
                SetGridCell(GetGlsys(Me), 4, 7, 5)
                SetGridCell(GetGlsys(Me), 4, 8, 2)
                SetGridCell(GetGlsys(Me), 4, 9, 4)
                SetGridCell(GetGlsys(Me), 4, 10, 1)
                SetGridCell(GetGlsys(Me), 5, 1, 6)
                SetGridCell(GetGlsys(Me), 5, 2, 7)
                SetGridCell(GetGlsys(Me), 5, 3, 5)
                SetGridCell(GetGlsys(Me), 5, 4, 2)
                SetGridCell(GetGlsys(Me), 5, 5, 5)
                SetGridCell(GetGlsys(Me), 5, 6, 8)
                SetGridCell(GetGlsys(Me), 5, 7, 3)
                SetGridCell(GetGlsys(Me), 5, 8, 3)
                SetGridCell(GetGlsys(Me), 5, 9, 1)
                SetGridCell(GetGlsys(Me), 5, 10, 1)
                SetGridCell(GetGlsys(Me), 6, 1, 1)
                SetGridCell(GetGlsys(Me), 6, 2, 5)
                SetGridCell(GetGlsys(Me), 6, 3, 6)
                SetGridCell(GetGlsys(Me), 6, 4, 3)
                SetGridCell(GetGlsys(Me), 6, 5, 1)
                SetGridCell(GetGlsys(Me), 6, 6, 5)
                SetGridCell(GetGlsys(Me), 6, 7, 3)
                SetGridCell(GetGlsys(Me), 6, 8, 2)
                SetGridCell(GetGlsys(Me), 6, 9, 1)
                SetGridCell(GetGlsys(Me), 6, 10, 9)
                ' All twenty factors return to 0, so the 2.0 values from example 3 do not carry
                ' over.
                ColumnFactors(1) = 0.0F
                ColumnFactors(2) = 0.0F
                ColumnFactors(3) = 0.0F
                ColumnFactors(4) = 0.0F
                ColumnFactors(5) = 0.0F
                ColumnFactors(6) = 0.0F
                ColumnFactors(7) = 0.0F
                ColumnFactors(8) = 0.0F
                ColumnFactors(9) = 0.0F
                ColumnFactors(10) = 0.0F
                ColumnFactors(11) = 0.0F
                ColumnFactors(12) = 0.0F
                ColumnFactors(13) = 0.0F
                ColumnFactors(14) = 0.0F
                ColumnFactors(15) = 0.0F
                ColumnFactors(16) = 0.0F
                ColumnFactors(17) = 0.0F
                ColumnFactors(18) = 0.0F
                ColumnFactors(19) = 0.0F
                ColumnFactors(20) = 0.0F
            End If

            ' The selection index is set to -1 so that no item is selected while the new data set
            ' loads.
            SelectedIndex = -1
            SetControlEnabled(GetFirstButton(Me), True)
            ' The button label is fetched from the lookup by its numeric key rather than written
            ' as a literal.
            SetButtonText(GetFirstButton(Me), GetLookupItem(32438))
            ' The list control is emptied of rows but given the same column count as the grid.
            ' Both use _fixedRows + 1, so its columns line up with the grid's order columns.
            SetRowCount(GetGridRows(GetListControl(Me)), 0)
            SetColumnCount(GetGridColumns(GetListControl(Me)), _fixedRows + 1)

            ' GetGlsys returns a general reference, which is cast to C1FlexGrid here so the column
            ' alignment members can be used. The cast fails at run time if that control is not a
            ' C1FlexGrid.
            Dim grid As C1FlexGrid = CType(GetGlsys(Me), C1FlexGrid)
            ' Column 0 ends with centre alignment for both its normal and fixed cells, because the
            ' later calls set it after this one.
            SetTextAlign(GetColumn(GetGridColumns(grid), 0), TextAlignEnum.LeftCenter)
            SetTextAlign(GetColumn(GetGridColumns(grid), 0), TextAlignEnum.CenterCenter)
            SetTextAlignFixed(GetColumn(GetGridColumns(grid), 0), TextAlignEnum.CenterCenter)
            ' The loop reads the column count after the resize above, so it covers exactly the
            ' columns of the example just loaded. For example 3 that is columns 1 to 20.
            For col As Integer = 1 To GetColumnCount(GetGridColumns(grid)) - 1
                SetTextAlign(GetColumn(GetGridColumns(grid), col), TextAlignEnum.CenterCenter)
                SetTextAlignFixed(GetColumn(GetGridColumns(grid), col), TextAlignEnum.CenterCenter)
            Next

            ' Both routines are called directly with no sender and no event arguments, after the
            ' counts, sizes, cell values and factors are all in place. Each therefore sees the
            ' finished example.
            FillGridCells(Nothing, Nothing)
            FitGridColumns(Nothing, Nothing)
        End Sub

    End Class
End Namespace
