' Loads one of several fixed example data sets into the Gantt chart form, chosen by the number
' passed to Beispiel. The method first resets the form through AllesInit and empties the result
' grid. Each matching If block then writes the column count, the row count and gamma. It also
' fills the per-row arrays Column1Values, Column2Values and Column3Values, the row-by-column
' matrix CellValues and the per-column array Column0Values, and in most blocks it zeroes
' _nodalValues. After the blocks, the per-column values are copied into _resultValues, the counts
' are shown in their text boxes, and the grid and Gantt control are refilled and redrawn. All of
' these counts and arrays are fields shared across the partial class, so the counts must be set
' before the loops and copies that read them.
Namespace PMT

    Partial Class GanttChartForm2
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' j selects the example: 1, 2, 3 and 4 each match at least one block below. For any other
        ''' value no block runs, so the counts keep whatever AllesInit left in them and only the
        ''' trailing copy, text box and redraw steps take effect.
        ''' </summary>
        Public Sub Beispiel(j As Integer)
            ' In VB.NET this one As clause declares both a and b as Integer; a walks rows and b
            ' walks columns in every loop below.
            Dim a, b As Integer

            ' AllesInit runs before any example value is written, so cells that no executed block
            ' names keep the state AllesInit leaves them in.
            AllesInit()
            ' Setting the result grid's row count to 0 removes the rows of any earlier run before
            ' the new example is shown.
            SetGridRowCount(GetGridRows(GetResultGrid(Me)), 0)

            'Beispiel 1
            If j = 1 Then
                ' _columnCount bounds the column index used for CellValues, Column0Values,
                ' _nodalValues and the final copy into _resultValues; here it is 9, so columns 1
                ' to 9 are filled.
                _columnCount = 9
                ' _rowCount bounds how many per-row entries and how many CellValues rows are used;
                ' here 3.
                _rowCount = 3
                ' The F suffix makes 0.5 a Single literal; the next line puts it in the gamma text
                ' box.
                _gamma = 0.5F
                ' FormatValue receives the gamma value and the result of ResolveLookupValue(6982).
                ' The same pair of lines follows each gamma assignment, so after any block has run
                ' the box shows that example's gamma.
                SetTextBoxText(GetGammaBox(Me), FormatValue(_gamma, ResolveLookupValue(6982)))

                ' The per-row arrays are indexed from 1 to _rowCount, here 1 to 3, and this code
                ' does not write index 0. Row 1 gets 400, row 2 gets 300 and row 3 gets 150.
                Column1Values(1) = 400
                Column1Values(2) = 300
                Column1Values(3) = 150
                ' Column2Values holds a second per-row value: 2, 3 and 1 for rows 1 to 3.
                Column2Values(1) = 2
                Column2Values(2) = 3
                Column2Values(3) = 1

                ' CellValues is addressed as (row, column). All 27 cells of this 3 by 9 layout are
                ' written, most of them as 0; row 1 is non-zero only in column 3 (20) and column 6
                ' (80).
                SetCellValue(CellValues, 1, 1, 0)
                SetCellValue(CellValues, 1, 2, 0)
                SetCellValue(CellValues, 1, 3, 20)
                SetCellValue(CellValues, 1, 4, 0)
                SetCellValue(CellValues, 1, 5, 0)
                SetCellValue(CellValues, 1, 6, 80)
                SetCellValue(CellValues, 1, 7, 0)
                SetCellValue(CellValues, 1, 8, 0)
                SetCellValue(CellValues, 1, 9, 0)

                ' Row 2 is non-zero in columns 3, 6 and 9, with 40, 50 and 10.
                SetCellValue(CellValues, 2, 1, 0)
                SetCellValue(CellValues, 2, 2, 0)
                SetCellValue(CellValues, 2, 3, 40)
                SetCellValue(CellValues, 2, 4, 0)
                SetCellValue(CellValues, 2, 5, 0)
                SetCellValue(CellValues, 2, 6, 50)
                SetCellValue(CellValues, 2, 7, 0)
                SetCellValue(CellValues, 2, 8, 0)
                SetCellValue(CellValues, 2, 9, 10)

                ' Row 3 uses the same three columns as row 2, with 30, 30 and 90.
                SetCellValue(CellValues, 3, 1, 0)
                SetCellValue(CellValues, 3, 2, 0)
                SetCellValue(CellValues, 3, 3, 30)
                SetCellValue(CellValues, 3, 4, 0)
                SetCellValue(CellValues, 3, 5, 0)
                SetCellValue(CellValues, 3, 6, 30)
                SetCellValue(CellValues, 3, 7, 0)
                SetCellValue(CellValues, 3, 8, 0)
                SetCellValue(CellValues, 3, 9, 90)

                ' Column3Values is 1 for every row of this example.
                Column3Values(1) = 1
                Column3Values(2) = 1
                Column3Values(3) = 1

                ' Column0Values is indexed by column, not by row: one entry for each of the 9
                ' columns, all 50. These are the values copied into _resultValues after the
                ' blocks.
                Column0Values(1) = 50
                Column0Values(2) = 50
                Column0Values(3) = 50
                Column0Values(4) = 50
                Column0Values(5) = 50
                Column0Values(6) = 50
                Column0Values(7) = 50
                Column0Values(8) = 50
                Column0Values(9) = 50

                ' _nodalValues is cleared over exactly _rowCount by _columnCount cells, 3 by 9 =
                ' 27 here, so this loop must follow the count assignments; cells outside that
                ' range are not touched.
                For a = 1 To _rowCount
                    For b = 1 To _columnCount
                        SetCellValue(_nodalValues, a, b, 0)
                    Next
                Next
            End If

            ' This layout sets five rows. CellValues is filled for rows 1 to 3 plus the single
            ' cell (4, 5), and the other cells of rows 4 and 5 are left as they were.
            If j = 1 Then
                _columnCount = 9
                _rowCount = 5
                _gamma = 0.5F
                SetTextBoxText(GetGammaBox(Me), FormatValue(_gamma, ResolveLookupValue(6982)))

                ' With _rowCount = 5 the per-row arrays get entries 1 to 5; rows 3 to 5 share 150
                ' in Column1Values and 1 in Column2Values.
                Column1Values(1) = 400
                Column1Values(2) = 300
                Column1Values(3) = 150
                Column1Values(4) = 150
                Column1Values(5) = 150
                Column2Values(1) = 2
                Column2Values(2) = 3
                Column2Values(3) = 1
                Column2Values(4) = 1
                Column2Values(5) = 1

                SetCellValue(CellValues, 1, 1, 0)
                SetCellValue(CellValues, 1, 2, 0)
                SetCellValue(CellValues, 1, 3, 20)
                SetCellValue(CellValues, 1, 4, 0)
                SetCellValue(CellValues, 1, 5, 0)
                SetCellValue(CellValues, 1, 6, 80)
                SetCellValue(CellValues, 1, 7, 0)
                SetCellValue(CellValues, 1, 8, 0)
                SetCellValue(CellValues, 1, 9, 0)

                SetCellValue(CellValues, 2, 1, 0)
                SetCellValue(CellValues, 2, 2, 0)
                SetCellValue(CellValues, 2, 3, 40)
                SetCellValue(CellValues, 2, 4, 0)
                SetCellValue(CellValues, 2, 5, 0)
                SetCellValue(CellValues, 2, 6, 50)
                SetCellValue(CellValues, 2, 7, 0)
                SetCellValue(CellValues, 2, 8, 0)
                SetCellValue(CellValues, 2, 9, 10)

                SetCellValue(CellValues, 3, 1, 0)
                SetCellValue(CellValues, 3, 2, 0)
                SetCellValue(CellValues, 3, 3, 30)
                SetCellValue(CellValues, 3, 4, 0)
                SetCellValue(CellValues, 3, 5, 0)
                SetCellValue(CellValues, 3, 6, 30)
                SetCellValue(CellValues, 3, 7, 0)
                SetCellValue(CellValues, 3, 8, 0)
                SetCellValue(CellValues, 3, 9, 90)

                ' Column 5 gets 5, the only value given to row 4 in this layout.
                SetCellValue(CellValues, 4, 5, 5)

                ' Column3Values is again 1, now for all five rows.
                Column3Values(1) = 1
                Column3Values(2) = 1
                Column3Values(3) = 1
                Column3Values(4) = 1
                Column3Values(5) = 1

                Column0Values(1) = 50
                Column0Values(2) = 50
                Column0Values(3) = 50
                Column0Values(4) = 50
                Column0Values(5) = 50
                Column0Values(6) = 50
                Column0Values(7) = 50
                Column0Values(8) = 50
                Column0Values(9) = 50

                ' Clears 5 by 9 = 45 cells of _nodalValues, matching this layout's counts.
                For a = 1 To _rowCount
                    For b = 1 To _columnCount
                        SetCellValue(_nodalValues, a, b, 0)
                    Next
                Next
            End If

            ' Ten columns and three rows: column 10 is one index past the earlier 9-column
            ' layouts, so CellValues rows and Column0Values each get a tenth entry.
            If j = 1 Then
                _columnCount = 10
                _rowCount = 3
                _gamma = 0.5F
                SetTextBoxText(GetGammaBox(Me), FormatValue(_gamma, ResolveLookupValue(6982)))

                Column1Values(1) = 400
                Column1Values(2) = 150
                Column1Values(3) = 100
                Column2Values(1) = 2
                ' 1.5F is a Single literal and the only fractional per-row value set anywhere in
                ' this file.
                Column2Values(2) = 1.5F
                Column2Values(3) = 1

                ' In this layout, row 1 is non-zero in columns 3, 6 and 10 (30, 80, 40), row 2 in
                ' columns 6 and 10 (60, 90), and row 3 in columns 6 and 10 (40, 60).
                SetCellValue(CellValues, 1, 1, 0)
                SetCellValue(CellValues, 1, 2, 0)
                SetCellValue(CellValues, 1, 3, 30)
                SetCellValue(CellValues, 1, 4, 0)
                SetCellValue(CellValues, 1, 5, 0)
                SetCellValue(CellValues, 1, 6, 80)
                SetCellValue(CellValues, 1, 7, 0)
                SetCellValue(CellValues, 1, 8, 0)
                SetCellValue(CellValues, 1, 9, 0)
                SetCellValue(CellValues, 1, 10, 40)

                SetCellValue(CellValues, 2, 1, 0)
                SetCellValue(CellValues, 2, 2, 0)
                SetCellValue(CellValues, 2, 3, 0)
                SetCellValue(CellValues, 2, 4, 0)
                SetCellValue(CellValues, 2, 5, 0)
                SetCellValue(CellValues, 2, 6, 60)
                SetCellValue(CellValues, 2, 7, 0)
                SetCellValue(CellValues, 2, 8, 0)
                SetCellValue(CellValues, 2, 9, 0)
                SetCellValue(CellValues, 2, 10, 90)

                SetCellValue(CellValues, 3, 1, 0)
                SetCellValue(CellValues, 3, 2, 0)
                SetCellValue(CellValues, 3, 3, 0)
                SetCellValue(CellValues, 3, 4, 0)
                SetCellValue(CellValues, 3, 5, 0)
                SetCellValue(CellValues, 3, 6, 40)
                SetCellValue(CellValues, 3, 7, 0)
                SetCellValue(CellValues, 3, 8, 0)
                SetCellValue(CellValues, 3, 9, 0)
                SetCellValue(CellValues, 3, 10, 60)

                Column3Values(1) = 1
                Column3Values(2) = 1
                Column3Values(3) = 1

                Column0Values(1) = 50
                Column0Values(2) = 50
                Column0Values(3) = 50
                Column0Values(4) = 50
                Column0Values(5) = 50
                Column0Values(6) = 50
                Column0Values(7) = 50
                Column0Values(8) = 50
                Column0Values(9) = 50
                Column0Values(10) = 50

                ' Clears 3 by 10 = 30 cells of _nodalValues.
                For a = 1 To _rowCount
                    For b = 1 To _columnCount
                        SetCellValue(_nodalValues, a, b, 0)
                    Next
                Next
            End If

            'Beispiel 2
            If j = 2 Then
                ' Example 2 uses the same counts, per-row values and Column0Values as the
                ' ten-column layout above. Its gamma is 0.8, and row 1's 30 sits in column 2
                ' instead of column 3, while rows 2 and 3 are unchanged.
                _columnCount = 10
                _rowCount = 3
                ' 0.8 reaches the gamma box through the next line, in the same way as 0.5 does in
                ' the other blocks.
                _gamma = 0.8F
                SetTextBoxText(GetGammaBox(Me), FormatValue(_gamma, ResolveLookupValue(6982)))

                Column1Values(1) = 400
                Column1Values(2) = 150
                Column1Values(3) = 100
                Column2Values(1) = 2
                Column2Values(2) = 1.5F
                Column2Values(3) = 1

                SetCellValue(CellValues, 1, 1, 0)
                SetCellValue(CellValues, 1, 2, 30)
                SetCellValue(CellValues, 1, 3, 0)
                SetCellValue(CellValues, 1, 4, 0)
                SetCellValue(CellValues, 1, 5, 0)
                SetCellValue(CellValues, 1, 6, 80)
                SetCellValue(CellValues, 1, 7, 0)
                SetCellValue(CellValues, 1, 8, 0)
                SetCellValue(CellValues, 1, 9, 0)
                SetCellValue(CellValues, 1, 10, 40)

                SetCellValue(CellValues, 2, 1, 0)
                SetCellValue(CellValues, 2, 2, 0)
                SetCellValue(CellValues, 2, 3, 0)
                SetCellValue(CellValues, 2, 4, 0)
                SetCellValue(CellValues, 2, 5, 0)
                SetCellValue(CellValues, 2, 6, 60)
                SetCellValue(CellValues, 2, 7, 0)
                SetCellValue(CellValues, 2, 8, 0)
                SetCellValue(CellValues, 2, 9, 0)
                SetCellValue(CellValues, 2, 10, 90)

                SetCellValue(CellValues, 3, 1, 0)
                SetCellValue(CellValues, 3, 2, 0)
                SetCellValue(CellValues, 3, 3, 0)
                SetCellValue(CellValues, 3, 4, 0)
                SetCellValue(CellValues, 3, 5, 0)
                SetCellValue(CellValues, 3, 6, 40)
                SetCellValue(CellValues, 3, 7, 0)
                SetCellValue(CellValues, 3, 8, 0)
                SetCellValue(CellValues, 3, 9, 0)
                SetCellValue(CellValues, 3, 10, 60)

                Column3Values(1) = 1
                Column3Values(2) = 1
                Column3Values(3) = 1

                Column0Values(1) = 50
                Column0Values(2) = 50
                Column0Values(3) = 50
                Column0Values(4) = 50
                Column0Values(5) = 50
                Column0Values(6) = 50
                Column0Values(7) = 50
                Column0Values(8) = 50
                Column0Values(9) = 50
                Column0Values(10) = 50
            End If

            'Beispiel 3
            If j = 3 Then
                ' Example 3 keeps the 9-column, 3-row layout and per-row values of the first
                ' block. Row 2's 50 moves from column 6 to column 4, and row 3's middle 30 moves
                ' from column 6 to column 5.
                _columnCount = 9
                _rowCount = 3
                _gamma = 0.5F
                SetTextBoxText(GetGammaBox(Me), FormatValue(_gamma, ResolveLookupValue(6982)))

                ' Rows 1 to 3 get 400, 300 and 150 here, and 2, 3 and 1 in Column2Values, the same
                ' as the first nine-column layout.
                Column1Values(1) = 400
                Column1Values(2) = 300
                Column1Values(3) = 150
                Column2Values(1) = 2
                Column2Values(2) = 3
                Column2Values(3) = 1

                SetCellValue(CellValues, 1, 1, 0)
                SetCellValue(CellValues, 1, 2, 0)
                SetCellValue(CellValues, 1, 3, 20)
                SetCellValue(CellValues, 1, 4, 0)
                SetCellValue(CellValues, 1, 5, 0)
                SetCellValue(CellValues, 1, 6, 80)
                SetCellValue(CellValues, 1, 7, 0)
                SetCellValue(CellValues, 1, 8, 0)
                SetCellValue(CellValues, 1, 9, 0)

                SetCellValue(CellValues, 2, 1, 0)
                SetCellValue(CellValues, 2, 2, 0)
                SetCellValue(CellValues, 2, 3, 40)
                SetCellValue(CellValues, 2, 4, 50)
                SetCellValue(CellValues, 2, 5, 0)
                SetCellValue(CellValues, 2, 6, 0)
                SetCellValue(CellValues, 2, 7, 0)
                SetCellValue(CellValues, 2, 8, 0)
                SetCellValue(CellValues, 2, 9, 10)

                SetCellValue(CellValues, 3, 1, 0)
                SetCellValue(CellValues, 3, 2, 0)
                SetCellValue(CellValues, 3, 3, 30)
                SetCellValue(CellValues, 3, 4, 0)
                SetCellValue(CellValues, 3, 5, 30)
                SetCellValue(CellValues, 3, 6, 0)
                SetCellValue(CellValues, 3, 7, 0)
                SetCellValue(CellValues, 3, 8, 0)
                SetCellValue(CellValues, 3, 9, 90)

                Column3Values(1) = 1
                Column3Values(2) = 1
                Column3Values(3) = 1

                Column0Values(1) = 50
                Column0Values(2) = 50
                Column0Values(3) = 50
                Column0Values(4) = 50
                Column0Values(5) = 50
                Column0Values(6) = 50
                Column0Values(7) = 50
                Column0Values(8) = 50
                Column0Values(9) = 50

                For a = 1 To _rowCount
                    For b = 1 To _columnCount
                        SetCellValue(_nodalValues, a, b, 0)
                    Next
                Next
            End If

            'Beispiel 4
            If j = 4 Then
                ' Example 4 is the widest: 30 columns and 3 rows. Each CellValues row has 30
                ' entries and Column0Values runs to index 30, so every column-indexed array needs
                ' an upper bound of at least 30.
                _columnCount = 30
                _rowCount = 3
                _gamma = 0.5F
                SetTextBoxText(GetGammaBox(Me), FormatValue(_gamma, ResolveLookupValue(6982)))

                Column1Values(1) = 400
                Column1Values(2) = 300
                Column1Values(3) = 150
                Column2Values(1) = 2
                Column2Values(2) = 3
                Column2Values(3) = 1

                ' In columns 1 to 9, rows 1 and 2 repeat the first layout. In columns 10 to 30,
                ' rows 1 and 2 carry identical values, for example 10, 20 and 0 in columns 10 to
                ' 12 and 70 in column 28.
                SetCellValue(CellValues, 1, 1, 0)
                SetCellValue(CellValues, 1, 2, 0)
                SetCellValue(CellValues, 1, 3, 20)
                SetCellValue(CellValues, 1, 4, 0)
                SetCellValue(CellValues, 1, 5, 0)
                SetCellValue(CellValues, 1, 6, 80)
                SetCellValue(CellValues, 1, 7, 0)
                SetCellValue(CellValues, 1, 8, 0)
                SetCellValue(CellValues, 1, 9, 0)
                SetCellValue(CellValues, 1, 10, 10)
                SetCellValue(CellValues, 1, 11, 20)
                SetCellValue(CellValues, 1, 12, 0)
                SetCellValue(CellValues, 1, 13, 0)
                SetCellValue(CellValues, 1, 14, 30)
                SetCellValue(CellValues, 1, 15, 0)
                SetCellValue(CellValues, 1, 16, 0)
                SetCellValue(CellValues, 1, 17, 30)
                SetCellValue(CellValues, 1, 18, 0)
                SetCellValue(CellValues, 1, 19, 30)
                SetCellValue(CellValues, 1, 20, 0)
                SetCellValue(CellValues, 1, 21, 0)
                SetCellValue(CellValues, 1, 22, 10)
                SetCellValue(CellValues, 1, 23, 0)
                SetCellValue(CellValues, 1, 24, 20)
                SetCellValue(CellValues, 1, 25, 0)
                SetCellValue(CellValues, 1, 26, 40)
                SetCellValue(CellValues, 1, 27, 0)
                SetCellValue(CellValues, 1, 28, 70)
                SetCellValue(CellValues, 1, 29, 0)
                SetCellValue(CellValues, 1, 30, 10)

                SetCellValue(CellValues, 2, 1, 0)
                SetCellValue(CellValues, 2, 2, 0)
                SetCellValue(CellValues, 2, 3, 40)
                SetCellValue(CellValues, 2, 4, 0)
                SetCellValue(CellValues, 2, 5, 0)
                SetCellValue(CellValues, 2, 6, 50)
                SetCellValue(CellValues, 2, 7, 0)
                SetCellValue(CellValues, 2, 8, 0)
                SetCellValue(CellValues, 2, 9, 10)
                SetCellValue(CellValues, 2, 10, 10)
                SetCellValue(CellValues, 2, 11, 20)
                SetCellValue(CellValues, 2, 12, 0)
                SetCellValue(CellValues, 2, 13, 0)
                SetCellValue(CellValues, 2, 14, 30)
                SetCellValue(CellValues, 2, 15, 0)
                SetCellValue(CellValues, 2, 16, 0)
                SetCellValue(CellValues, 2, 17, 30)
                SetCellValue(CellValues, 2, 18, 0)
                SetCellValue(CellValues, 2, 19, 30)
                SetCellValue(CellValues, 2, 20, 0)
                SetCellValue(CellValues, 2, 21, 0)
                SetCellValue(CellValues, 2, 22, 10)
                SetCellValue(CellValues, 2, 23, 0)
                SetCellValue(CellValues, 2, 24, 20)
                SetCellValue(CellValues, 2, 25, 0)
                SetCellValue(CellValues, 2, 26, 40)
                SetCellValue(CellValues, 2, 27, 0)
                SetCellValue(CellValues, 2, 28, 70)
                SetCellValue(CellValues, 2, 29, 0)
                SetCellValue(CellValues, 2, 30, 10)

                ' Row 3 differs from the first layout at column 9 (30 instead of 90). It also has
                ' its own pattern beyond column 9, including the value 4 at column 25 and 40 at
                ' column 28.
                SetCellValue(CellValues, 3, 1, 0)
                SetCellValue(CellValues, 3, 2, 0)
                SetCellValue(CellValues, 3, 3, 30)
                SetCellValue(CellValues, 3, 4, 0)
                SetCellValue(CellValues, 3, 5, 0)
                SetCellValue(CellValues, 3, 6, 30)
                SetCellValue(CellValues, 3, 7, 0)
                SetCellValue(CellValues, 3, 8, 0)
                SetCellValue(CellValues, 3, 9, 30)
                SetCellValue(CellValues, 3, 10, 0)
                SetCellValue(CellValues, 3, 11, 20)
                SetCellValue(CellValues, 3, 12, 0)
                SetCellValue(CellValues, 3, 13, 0)
                SetCellValue(CellValues, 3, 14, 30)
                SetCellValue(CellValues, 3, 15, 0)
                SetCellValue(CellValues, 3, 16, 0)
                SetCellValue(CellValues, 3, 17, 30)
                SetCellValue(CellValues, 3, 18, 0)
                SetCellValue(CellValues, 3, 19, 0)
                SetCellValue(CellValues, 3, 20, 0)
                SetCellValue(CellValues, 3, 21, 0)
                SetCellValue(CellValues, 3, 22, 30)
                SetCellValue(CellValues, 3, 23, 0)
                SetCellValue(CellValues, 3, 24, 20)
                SetCellValue(CellValues, 3, 25, 4)
                SetCellValue(CellValues, 3, 26, 0)
                SetCellValue(CellValues, 3, 27, 0)
                SetCellValue(CellValues, 3, 28, 40)
                SetCellValue(CellValues, 3, 29, 0)
                SetCellValue(CellValues, 3, 30, 0)

                ' Only three per-row entries are needed, since _rowCount is 3 even though the
                ' layout is 30 columns wide.
                Column3Values(1) = 1
                Column3Values(2) = 1
                Column3Values(3) = 1

                ' All 30 per-column entries are 50, so after the copy below, _resultValues(1) to
                ' _resultValues(30) are all 50.
                Column0Values(1) = 50
                Column0Values(2) = 50
                Column0Values(3) = 50
                Column0Values(4) = 50
                Column0Values(5) = 50
                Column0Values(6) = 50
                Column0Values(7) = 50
                Column0Values(8) = 50
                Column0Values(9) = 50
                Column0Values(10) = 50
                Column0Values(11) = 50
                Column0Values(12) = 50
                Column0Values(13) = 50
                Column0Values(14) = 50
                Column0Values(15) = 50
                Column0Values(16) = 50
                Column0Values(17) = 50
                Column0Values(18) = 50
                Column0Values(19) = 50
                Column0Values(20) = 50
                Column0Values(21) = 50
                Column0Values(22) = 50
                Column0Values(23) = 50
                Column0Values(24) = 50
                Column0Values(25) = 50
                Column0Values(26) = 50
                Column0Values(27) = 50
                Column0Values(28) = 50
                Column0Values(29) = 50
                Column0Values(30) = 50

                ' Clears 3 by 30 = 90 cells of _nodalValues.
                For a = 1 To _rowCount
                    For b = 1 To _columnCount
                        SetCellValue(_nodalValues, a, b, 0)
                    Next
                Next
            End If

            ' Copies the per-column values of the loaded example into _resultValues for columns 1
            ' to _columnCount; for example 4 that is 30 copies of 50. Entries above _columnCount
            ' are not written here.
            For b = 1 To _columnCount
                _resultValues(b) = Column0Values(b)
            Next

            ' The Nt box shows _columnCount and the Np box shows _rowCount, both formatted with
            ' ResolveLookupValue(2254). They are written after all blocks, so they show the counts
            ' set by the last block that ran.
            SetTextBoxText(GetNtBox(Me), FormatValue(_columnCount, ResolveLookupValue(2254)))
            SetTextBoxText(GetNpBox(Me), FormatValue(_rowCount, ResolveLookupValue(2254)))

            ' _hasData is already True while the grid fills and the chart redraw below run.
            _hasData = True
            ' Both FillGrid overloads are called, one with 0 and one with two Nothing arguments,
            ' after every count and array above has been set.
            FillGrid(0)
            FillGrid(Nothing, Nothing)

            ' The Gantt control is reset and then refreshed, last of all, after every count, array
            ' and grid update above.
            ResetGantt(GetGanttControl(Me))
            RefreshGantt(GetGanttControl(Me))
            ' _isDefined is cleared at the very end, after the redraw, so it is False when
            ' Beispiel returns, whichever example was loaded.
            _isDefined = False
        End Sub

    End Class
End Namespace
