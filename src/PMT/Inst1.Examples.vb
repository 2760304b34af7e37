' Loads one of four fixed example presets into the form. Each preset writes four text boxes, sets
' four matching fields, sizes the grid and fills its rows with a label from LookupResource and a
' formatted fraction. After the chosen preset is written, the method calls Summeausgeben, rebuilds
' the grid's caption row and layout, clears the chart series, re-enables Button1 and sets
' _finished. The fields and the grid contents are set together here, so later reads of _itemCount,
' _columnCount, _lowerBound or _upperBound see numbers that match the text boxes. A mode other
' than 1 to 4 skips every preset block but still runs the layout and reset steps.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class Inst1
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Mode picks the preset. The four If blocks test distinct values, so at most one runs. For
        ''' any other mode, the fields and the row count keep whatever the previous call left.
        ''' </summary>
        Private Sub FillPresetTable(ByVal mode As Integer)
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
            Dim headerRange As C1.Win.C1FlexGrid.CellRange

            ' The selection runs from row 1 to the current last row across all columns, sized by
            ' whatever preset was loaded before. Row 0 lies outside it and is rewritten at the
            ' end.
            SelectGridRange(GetFgProb(Me), 1, 0, GetRowCount(GetGridRows(GetFgProb(Me))) - 1, GetColumnCount(GetGridCols(GetFgProb(Me))) - 1)
            ClearGrid(GetFgProb(Me))

            ' Preset 1 fills 4 rows, and its fractions sum to 1 (0.2 + 0.1 + 0.3 + 0.4).
            If mode = 1 Then
                SetTextBoxText(GetMLControl(Me), LookupResource(5348))
                _itemCount = 4
                ' The row count is _itemCount plus one because row 0 holds the column captions
                ' written after the presets. Here 4 + 1 = 5 rows, with data in rows 1 to 4.
                SetGridRowCount(GetGridRows(GetFgProb(Me)), _itemCount + 1)
                ' Each text box is written just before its matching field, which keeps the
                ' displayed value and the field paired: the aggregate box with _columnCount, the
                ' Vor box with _lowerBound and the Rep box with _upperBound.
                SetTextBoxText(GetAggregateBox(Me), LookupResource(21934))
                _columnCount = 5
                SetTextBoxText(GetVorBox(Me), LookupResource(2208))
                _lowerBound = 20
                SetTextBoxText(GetRepBox(Me), LookupResource(50752))
                _upperBound = 250
                SetGridCell(GetFgProb(Me), 1, 0, LookupResource(28086))
                ' Column 0 holds the label, and column 1 holds the value passed through
                ' FormatValue with the format resource.
                SetGridCell(GetFgProb(Me), 1, 1, FormatValue(0.2, LookupResource(5492)))
                SetGridCell(GetFgProb(Me), 2, 0, LookupResource(5342))
                SetGridCell(GetFgProb(Me), 2, 1, FormatValue(0.1, LookupResource(5492)))
                SetGridCell(GetFgProb(Me), 3, 0, LookupResource(41182))
                SetGridCell(GetFgProb(Me), 3, 1, FormatValue(0.3, LookupResource(5492)))
                SetGridCell(GetFgProb(Me), 4, 0, LookupResource(5348))
                SetGridCell(GetFgProb(Me), 4, 1, FormatValue(0.4, LookupResource(5492)))
            End If

            ' Preset 2 fills 6 rows, and its fractions sum to 1 (0.25 + 0.35 + 0.18 + 0.12 + 0.07
            ' + 0.03).
            If mode = 2 Then
                SetTextBoxText(GetMLControl(Me), LookupResource(31782))
                _itemCount = 6
                SetGridRowCount(GetGridRows(GetFgProb(Me)), _itemCount + 1)
                SetTextBoxText(GetAggregateBox(Me), LookupResource(28086))
                _columnCount = 1
                SetTextBoxText(GetVorBox(Me), LookupResource(119390))
                _lowerBound = 60
                SetTextBoxText(GetRepBox(Me), LookupResource(119398))
                _upperBound = 400
                SetGridCell(GetFgProb(Me), 1, 0, LookupResource(28086))
                SetGridCell(GetFgProb(Me), 1, 1, FormatValue(0.25, LookupResource(5492)))
                SetGridCell(GetFgProb(Me), 2, 0, LookupResource(5342))
                SetGridCell(GetFgProb(Me), 2, 1, FormatValue(0.35, LookupResource(5492)))
                SetGridCell(GetFgProb(Me), 3, 0, LookupResource(41182))
                SetGridCell(GetFgProb(Me), 3, 1, FormatValue(0.18, LookupResource(5492)))
                SetGridCell(GetFgProb(Me), 4, 0, LookupResource(5348))
                SetGridCell(GetFgProb(Me), 4, 1, FormatValue(0.12, LookupResource(5492)))
                SetGridCell(GetFgProb(Me), 5, 0, LookupResource(21934))
                SetGridCell(GetFgProb(Me), 5, 1, FormatValue(0.07, LookupResource(5492)))
                SetGridCell(GetFgProb(Me), 6, 0, LookupResource(31782))
                SetGridCell(GetFgProb(Me), 6, 1, FormatValue(0.03, LookupResource(5492)))
            End If

            ' Preset 3 fills 7 rows whose fractions sum to 1 (0.03 + 0.17 + 0.2 + 0.25 + 0.25 +
            ' 0.05 + 0.05), and _columnCount becomes 30.
            If mode = 3 Then
                SetTextBoxText(GetMLControl(Me), LookupResource(21928))
                _itemCount = 7
                SetGridRowCount(GetGridRows(GetFgProb(Me)), _itemCount + 1)
                SetTextBoxText(GetAggregateBox(Me), LookupResource(119408))
                _columnCount = 30
                SetTextBoxText(GetVorBox(Me), LookupResource(80672))
                _lowerBound = 50
                SetTextBoxText(GetRepBox(Me), LookupResource(50762))
                _upperBound = 100
                SetGridCell(GetFgProb(Me), 1, 0, LookupResource(28086))
                SetGridCell(GetFgProb(Me), 1, 1, FormatValue(0.03, LookupResource(5492)))
                SetGridCell(GetFgProb(Me), 2, 0, LookupResource(5342))
                SetGridCell(GetFgProb(Me), 2, 1, FormatValue(0.17, LookupResource(5492)))
                SetGridCell(GetFgProb(Me), 3, 0, LookupResource(41182))
                SetGridCell(GetFgProb(Me), 3, 1, FormatValue(0.2, LookupResource(5492)))
                SetGridCell(GetFgProb(Me), 4, 0, LookupResource(5348))
                SetGridCell(GetFgProb(Me), 4, 1, FormatValue(0.25, LookupResource(5492)))
                SetGridCell(GetFgProb(Me), 5, 0, LookupResource(21934))
                SetGridCell(GetFgProb(Me), 5, 1, FormatValue(0.25, LookupResource(5492)))
                SetGridCell(GetFgProb(Me), 6, 0, LookupResource(31782))
                SetGridCell(GetFgProb(Me), 6, 1, FormatValue(0.05, LookupResource(5492)))
                SetGridCell(GetFgProb(Me), 7, 0, LookupResource(21928))
                SetGridCell(GetFgProb(Me), 7, 1, FormatValue(0.05, LookupResource(5492)))
            End If

            ' Preset 4 fills 25 rows. Its values rise to a peak of 0.0694 at row 11 and fall to
            ' 0.009 at row 25, and all 25 add up to 1.
            If mode = 4 Then
                SetTextBoxText(GetMLControl(Me), LookupResource(80664))
                _itemCount = 25
                SetGridRowCount(GetGridRows(GetFgProb(Me)), _itemCount + 1)
                SetTextBoxText(GetAggregateBox(Me), LookupResource(28086))
                _columnCount = 1
                SetTextBoxText(GetVorBox(Me), LookupResource(119416))
                _lowerBound = 220
                SetTextBoxText(GetRepBox(Me), LookupResource(119426))
                _upperBound = 450
                SetGridCell(GetFgProb(Me), 1, 0, LookupResource(28086))
                ' Unlike presets 1 to 3, this block passes format resource 6982 instead of 5492 to
                ' FormatValue for every value.
                SetGridCell(GetFgProb(Me), 1, 1, FormatValue(0.0024, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 2, 0, LookupResource(5342))
                SetGridCell(GetFgProb(Me), 2, 1, FormatValue(0.0094, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 3, 0, LookupResource(41182))
                SetGridCell(GetFgProb(Me), 3, 1, FormatValue(0.0179, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 4, 0, LookupResource(5348))
                SetGridCell(GetFgProb(Me), 4, 1, FormatValue(0.027, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 5, 0, LookupResource(21934))
                SetGridCell(GetFgProb(Me), 5, 1, FormatValue(0.0362, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 6, 0, LookupResource(31782))
                SetGridCell(GetFgProb(Me), 6, 1, FormatValue(0.045, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 7, 0, LookupResource(21928))
                SetGridCell(GetFgProb(Me), 7, 1, FormatValue(0.0528, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 8, 0, LookupResource(2194))
                SetGridCell(GetFgProb(Me), 8, 1, FormatValue(0.0595, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 9, 0, LookupResource(42272))
                SetGridCell(GetFgProb(Me), 9, 1, FormatValue(0.0646, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 10, 0, LookupResource(2200))
                SetGridCell(GetFgProb(Me), 10, 1, FormatValue(0.0678, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 11, 0, LookupResource(42278))
                SetGridCell(GetFgProb(Me), 11, 1, FormatValue(0.0694, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 12, 0, LookupResource(42286))
                SetGridCell(GetFgProb(Me), 12, 1, FormatValue(0.0692, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 13, 0, LookupResource(42264))
                SetGridCell(GetFgProb(Me), 13, 1, FormatValue(0.0672, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 14, 0, LookupResource(31788))
                SetGridCell(GetFgProb(Me), 14, 1, FormatValue(0.0639, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 15, 0, LookupResource(56254))
                SetGridCell(GetFgProb(Me), 15, 1, FormatValue(0.0593, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 16, 0, LookupResource(44636))
                SetGridCell(GetFgProb(Me), 16, 1, FormatValue(0.0538, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 17, 0, LookupResource(119438))
                SetGridCell(GetFgProb(Me), 17, 1, FormatValue(0.0469, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 18, 0, LookupResource(119446))
                SetGridCell(GetFgProb(Me), 18, 1, FormatValue(0.0417, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 19, 0, LookupResource(119454))
                SetGridCell(GetFgProb(Me), 19, 1, FormatValue(0.0356, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 20, 0, LookupResource(2208))
                SetGridCell(GetFgProb(Me), 20, 1, FormatValue(0.0297, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 21, 0, LookupResource(119462))
                SetGridCell(GetFgProb(Me), 21, 1, FormatValue(0.0243, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 22, 0, LookupResource(119470))
                SetGridCell(GetFgProb(Me), 22, 1, FormatValue(0.0195, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 23, 0, LookupResource(119478))
                SetGridCell(GetFgProb(Me), 23, 1, FormatValue(0.016, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 24, 0, LookupResource(119486))
                SetGridCell(GetFgProb(Me), 24, 1, FormatValue(0.0119, LookupResource(6982)))
                SetGridCell(GetFgProb(Me), 25, 0, LookupResource(80664))
                SetGridCell(GetFgProb(Me), 25, 1, FormatValue(0.009, LookupResource(6982)))
            End If

            ' Called only after all rows are written, so it works on the new preset's contents
            ' rather than on the cleared grid.
            Summeausgeben()
            ' Status text from an earlier action is cleared so it does not sit beside the new
            ' preset.
            SetToolStripItemText(GetStatusLabel(Me), Nothing)

            ' The grid is cast once into a local for the layout steps that follow, and the
            ' reference is dropped once the caption styling is done.
            grid = CType(GetFgProb(Me), C1.Win.C1FlexGrid.C1FlexGrid)
            SetGridColumnCount(GetGridCols(grid), 2)
            ' Fixed rows and columns are set to zero, so row 0 is an ordinary row. Its caption
            ' look comes from the style applied to headerRange below, not from the grid's
            ' fixed-row styling.
            SetRowsFixed(GetGridRows(grid), 0)
            SetColumnsFixed(GetGridCols(grid), 0)
            SetGridCell(GetFgProb(Me), 0, 0, LookupResource(41060))
            SetGridCell(GetFgProb(Me), 0, 1, LookupResource(41066))
            ' Each of the two columns gets half the client width, rounded. For example, a client
            ' area 300 pixels wide gives 150 per column.
            SetColumnWidth(GetGridColumn(GetGridCols(grid), 0), CInt(RoundValue(GetControlClientSize(grid).Width / 2)))
            SetColumnWidth(GetGridColumn(GetGridCols(grid), 1), CInt(RoundValue(GetControlClientSize(grid).Width / 2)))
            SetCellTextAlign(GetGridColumn(GetGridCols(grid), 0), TextAlignEnum.CenterCenter)
            SetCellTextAlign(GetGridColumn(GetGridCols(grid), 1), TextAlignEnum.CenterCenter)
            ' Fixed-cell alignment is set as well as normal alignment, so any fixed cells in these
            ' columns would also be centered.
            SetRowColTextAlignFixed(GetGridColumn(GetGridCols(grid), 0), TextAlignEnum.CenterCenter)
            SetRowColTextAlignFixed(GetGridColumn(GetGridCols(grid), 1), TextAlignEnum.CenterCenter)
            ' Places the cursor on the first value cell, row 1 column 1, which each of modes 1 to
            ' 4 has filled.
            SelectGridCell(grid, 1, 1)

            ' The range spans row 0 from column 0 to the last column, which is columns 0 and 1
            ' once the count is set to 2. StyleNew gives the range its own style, so the accent
            ' back color and blue fore color apply only to that row.
            headerRange = GetGridCellRange(grid, 0, 0, 0, GetColumnCount(GetGridCols(grid)) - 1)
            SetCellBackColor(headerRange.StyleNew, Helpers.FlexGridHelpers.AccentColor)
            SetCellForeColor(headerRange.StyleNew, GetBlueColor())
            grid = Nothing

            ' All series are removed from FlexChart1 so that nothing drawn from earlier data stays
            ' on screen after the grid changes.
            ClearSeries(CType(GetFlexChart1(Me), C1.Win.Chart.FlexChart).Series)
            ' The button text is resource 5418 joined with Localization.SharedState.CurrentText,
            ' and the button is then enabled.
            SetButtonText(GetButton1(Me), ConcatStrings(LookupResource(5418), Localization.SharedState.CurrentText))
            SetControlEnabled(GetButton1(Me), True)
            ' _finished is set only after the grid, the fields and the chart have been reset.
            ' List2 is then cut down to a single row.
            _finished = True
            SetGridRowCount(GetGridRows(GetList2(Me)), 1)
        End Sub

    End Class
End Namespace
