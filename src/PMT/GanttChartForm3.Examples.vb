' Loads fixed sample data sets into the form's main grid when an example menu item is chosen. Each
' menu handler passes a number to LoadExample. LoadExample first resets and refreshes the Gantt
' chart and clears the main grid. It then writes the sample's count to the NAUF text box and to
' _columnIndex, and fills rows 1 and 2 of columns 1 through that count. Afterwards it prepares the
' list grid and column alignment, sizes the sizer grid, and calls ApplyColumnCount and
' ResizeColumnsToFit so they work on the new layout.
Namespace PMT
    Partial Class GanttChartForm3
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' A mode that matches no block still clears the grid and runs every layout step below, but
        ''' _columnIndex keeps whatever value it had before.
        ''' </summary>
        Private Sub LoadExample(ByVal mode As Integer)
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid

            ' Resetting and clearing come before any data is written, so no bars or cell values
            ' from an earlier example survive into the new one.
            ResetGantt(GetGanttChart(Me))
            RefreshGantt(GetGanttChart(Me))
            ClearGrid(GetMainGrid(Me))

            ' Each pair of calls fills one column: row 1 and row 2 of the same column index. For
            ' mode 1, column 1 gets 4 and 6, and column 8 gets 9 and 2.
            If mode = 1 Then
                SetTextBoxText(GetNAUF(Me), IntToText(8))
                _columnIndex = 8
                ' The column count is one more than the sample count because data starts at column
                ' 1. With 8 entries the grid gets 9 columns, indices 0 to 8, and column 0 is the
                ' one aligned separately further down.
                SetColumnCount(GetGridColumns(GetMainGrid(Me)), _columnIndex + 1)
                SetCellValue(GetMainGrid(Me), 1, 1, 4)
                SetCellValue(GetMainGrid(Me), 2, 1, 6)
                SetCellValue(GetMainGrid(Me), 1, 2, 8)
                SetCellValue(GetMainGrid(Me), 2, 2, 3)
                SetCellValue(GetMainGrid(Me), 1, 3, 7)
                SetCellValue(GetMainGrid(Me), 2, 3, 6)
                SetCellValue(GetMainGrid(Me), 1, 4, 8)
                SetCellValue(GetMainGrid(Me), 2, 4, 4)
                SetCellValue(GetMainGrid(Me), 1, 5, 2)
                SetCellValue(GetMainGrid(Me), 2, 5, 6)
                SetCellValue(GetMainGrid(Me), 1, 6, 1)
                SetCellValue(GetMainGrid(Me), 2, 6, 5)
                SetCellValue(GetMainGrid(Me), 1, 7, 3)
                SetCellValue(GetMainGrid(Me), 2, 7, 7)
                SetCellValue(GetMainGrid(Me), 1, 8, 9)
                SetCellValue(GetMainGrid(Me), 2, 8, 2)
            End If

            ' Mode 2 fills six columns with larger values. For example, column 3 holds 60 in row 1
            ' and 40 in row 2.
            If mode = 2 Then
                SetTextBoxText(GetNAUF(Me), IntToText(6))
                _columnIndex = 6
                SetColumnCount(GetGridColumns(GetMainGrid(Me)), _columnIndex + 1)
                SetCellValue(GetMainGrid(Me), 1, 1, 30)
                SetCellValue(GetMainGrid(Me), 2, 1, 45)
                SetCellValue(GetMainGrid(Me), 1, 2, 30)
                SetCellValue(GetMainGrid(Me), 2, 2, 15)
                SetCellValue(GetMainGrid(Me), 1, 3, 60)
                SetCellValue(GetMainGrid(Me), 2, 3, 40)
                SetCellValue(GetMainGrid(Me), 1, 4, 20)
                SetCellValue(GetMainGrid(Me), 2, 4, 25)
                SetCellValue(GetMainGrid(Me), 1, 5, 35)
                SetCellValue(GetMainGrid(Me), 2, 5, 30)
                SetCellValue(GetMainGrid(Me), 1, 6, 45)
                SetCellValue(GetMainGrid(Me), 2, 6, 70)
            End If

            If mode = 3 Then
                SetTextBoxText(GetNAUF(Me), IntToText(5))
                _columnIndex = 5
                SetColumnCount(GetGridColumns(GetMainGrid(Me)), _columnIndex + 1)
                SetCellValue(GetMainGrid(Me), 1, 1, 4)
                SetCellValue(GetMainGrid(Me), 2, 1, 3)
                SetCellValue(GetMainGrid(Me), 1, 2, 1)
                SetCellValue(GetMainGrid(Me), 2, 2, 2)
                SetCellValue(GetMainGrid(Me), 1, 3, 5)
                SetCellValue(GetMainGrid(Me), 2, 3, 4)
                SetCellValue(GetMainGrid(Me), 1, 4, 2)
                SetCellValue(GetMainGrid(Me), 2, 4, 3)
                SetCellValue(GetMainGrid(Me), 1, 5, 5)
                SetCellValue(GetMainGrid(Me), 2, 5, 6)
            End If

            If mode = 3 Then
                SetTextBoxText(GetNAUF(Me), IntToText(20))
                _columnIndex = 20
                SetColumnCount(GetGridColumns(GetMainGrid(Me)), _columnIndex + 1)
                SetCellValue(GetMainGrid(Me), 1, 1, 4)
                SetCellValue(GetMainGrid(Me), 2, 1, 3)
                SetCellValue(GetMainGrid(Me), 1, 2, 1)
                SetCellValue(GetMainGrid(Me), 2, 2, 2)
                SetCellValue(GetMainGrid(Me), 1, 3, 5)
                SetCellValue(GetMainGrid(Me), 2, 3, 4)
                SetCellValue(GetMainGrid(Me), 1, 4, 2)
                SetCellValue(GetMainGrid(Me), 2, 4, 3)
                SetCellValue(GetMainGrid(Me), 1, 5, 5)
                SetCellValue(GetMainGrid(Me), 2, 5, 6)
                SetCellValue(GetMainGrid(Me), 1, 6, 1)
                SetCellValue(GetMainGrid(Me), 2, 6, 2)
                SetCellValue(GetMainGrid(Me), 1, 7, 3)
                SetCellValue(GetMainGrid(Me), 2, 7, 4)
                SetCellValue(GetMainGrid(Me), 1, 8, 4)
                SetCellValue(GetMainGrid(Me), 2, 8, 2)
                SetCellValue(GetMainGrid(Me), 1, 9, 5)
                SetCellValue(GetMainGrid(Me), 2, 9, 2)
                SetCellValue(GetMainGrid(Me), 1, 10, 1)
                SetCellValue(GetMainGrid(Me), 2, 10, 2)
                SetCellValue(GetMainGrid(Me), 1, 11, 3)
                SetCellValue(GetMainGrid(Me), 2, 11, 5)
                SetCellValue(GetMainGrid(Me), 1, 12, 6)
                SetCellValue(GetMainGrid(Me), 2, 12, 2)
                SetCellValue(GetMainGrid(Me), 1, 13, 1)
                SetCellValue(GetMainGrid(Me), 2, 13, 1)
                SetCellValue(GetMainGrid(Me), 1, 14, 2)
                SetCellValue(GetMainGrid(Me), 2, 14, 3)
                SetCellValue(GetMainGrid(Me), 1, 15, 4)
                SetCellValue(GetMainGrid(Me), 2, 15, 3)
                SetCellValue(GetMainGrid(Me), 1, 16, 2)
                SetCellValue(GetMainGrid(Me), 2, 16, 5)
                SetCellValue(GetMainGrid(Me), 1, 17, 6)
                SetCellValue(GetMainGrid(Me), 2, 17, 1)
                SetCellValue(GetMainGrid(Me), 1, 18, 5)
                SetCellValue(GetMainGrid(Me), 2, 18, 1)
                SetCellValue(GetMainGrid(Me), 1, 19, 4)
                SetCellValue(GetMainGrid(Me), 2, 19, 2)
                SetCellValue(GetMainGrid(Me), 1, 20, 4)
                SetCellValue(GetMainGrid(Me), 2, 20, 1)
            End If

            ' Mode 4 follows the same pattern with ten columns, so the main grid ends up with 11
            ' columns.
            If mode = 4 Then
                SetTextBoxText(GetNAUF(Me), IntToText(10))
                _columnIndex = 10
                SetColumnCount(GetGridColumns(GetMainGrid(Me)), _columnIndex + 1)
                SetCellValue(GetMainGrid(Me), 1, 1, 3)
                SetCellValue(GetMainGrid(Me), 2, 1, 1)
                SetCellValue(GetMainGrid(Me), 1, 2, 4)
                SetCellValue(GetMainGrid(Me), 2, 2, 4)
                SetCellValue(GetMainGrid(Me), 1, 3, 3)
                SetCellValue(GetMainGrid(Me), 2, 3, 2)
                SetCellValue(GetMainGrid(Me), 1, 4, 6)
                SetCellValue(GetMainGrid(Me), 2, 4, 1)
                SetCellValue(GetMainGrid(Me), 1, 5, 1)
                SetCellValue(GetMainGrid(Me), 2, 5, 2)
                SetCellValue(GetMainGrid(Me), 1, 6, 3)
                SetCellValue(GetMainGrid(Me), 2, 6, 6)
                SetCellValue(GetMainGrid(Me), 1, 7, 2)
                SetCellValue(GetMainGrid(Me), 2, 7, 4)
                SetCellValue(GetMainGrid(Me), 1, 8, 1)
                SetCellValue(GetMainGrid(Me), 2, 8, 1)
                SetCellValue(GetMainGrid(Me), 1, 9, 8)
                SetCellValue(GetMainGrid(Me), 2, 9, 2)
                SetCellValue(GetMainGrid(Me), 1, 10, 4)
                SetCellValue(GetMainGrid(Me), 2, 10, 8)
            End If

            ' _barCount is set back to -1 on every call, whichever mode was loaded.
            _barCount = -1
            SetControlEnabled(GetButton1(Me), True)
            ' The list grid loses all its rows and gets the same column count as the main grid, so
            ' its columns line up index for index with the loaded sample.
            SetRowCount2(GetFlexGridRows(GetListGrid(Me)), 0)
            SetColumnCount(GetGridColumns(GetListGrid(Me)), _columnIndex + 1)

            ' The main grid is held in a typed local so the alignment calls below can reach its
            ' columns through the C1FlexGrid type.
            grid = CType(GetMainGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
            SetTextAlign(GetColumnAt(GetGridColumns(grid), 0), C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
            SetTextAlign(GetColumnAt(GetGridColumns(grid), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            SetFixedTextAlign(GetColumnAt(GetGridColumns(grid), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            ' The mode parameter is reused here as the loop counter. This works only because every
            ' mode check sits above this loop; a check placed below would see the loop's final
            ' value instead of the chosen example. With 9 columns, the loop covers columns 1 to 8.
            For mode = 1 To GetColumnCount(GetGridColumns(grid)) - 1
                SetTextAlign(GetColumnAt(GetGridColumns(grid), mode), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
                SetFixedTextAlign(GetColumnAt(GetGridColumns(grid), mode), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            Next
            ' Clears the local reference once the alignment pass is done.
            grid = Nothing

            ' Row 1 of the sizer grid is made three times as tall as the main grid's row 0 as
            ' currently displayed. For example, a 20-pixel header row gives a 60-pixel sizer row.
            SetRowSize(GetRowAt(GetGridRows(GetSizerGrid(GetSizerPanel(Me))), 1), GetRowHeightDisplay(GetFlexGridRowAt(GetFlexGridRows(GetMainGrid(Me)), 0)) * 3)
            ' These two routines are called directly with Nothing for sender and event arguments.
            ' They run last so they see the column count, data and alignment already set above.
            ApplyColumnCount(Nothing, Nothing)
            ResizeColumnsToFit(Nothing, Nothing)
        End Sub

        ''' <summary>
        ''' Each example menu item only forwards its number to LoadExample, which does all the
        ''' loading and layout work.
        ''' </summary>
        Private Sub OnExample1Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel1ToolStripMenuItem.Click
            Call LoadExample(1)
        End Sub

        Private Sub OnExample2Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel2ToolStripMenuItem.Click
            Call LoadExample(2)
        End Sub

        Private Sub OnExample3Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel3ToolStripMenuItem.Click
            Call LoadExample(3)
        End Sub
    End Class
End Namespace
