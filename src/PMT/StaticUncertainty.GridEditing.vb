' Handles editing in the form's two grids and one text box, keeping per-period arrays in step with
' what the user types. The BeforeSelChange handlers cancel any selection that touches the two
' header rows, rows past PeriodCount + 1, or locked columns of the result grid. The ValidateEdit
' handlers accept only non-negative numbers. Each accepted value goes into the shared arrays at
' index row - 1, and the result grid's cell styles are reset to white. Rejected input raises a
' message, empties the editor and cancels the edit. Amounts entered in the result grid are also
' copied into the input grid's matching cell.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class StaticUncertainty
        Inherits Form

        Private Sub UpdateFactor(sender As Object, e As EventArgs) Handles hbox.Leave
            ' Runs when focus leaves the holding-cost box, so Factor holds the box's last typed
            ' value before any later calculation reads it.
            Factor = ConvertHelperToDouble(GetTextBoxText(GetHoldingCostBox(Me)))
        End Sub

        Private Sub ResultGrid_BeforeSelChange(sender As Object, e As RangeEventArgs) Handles fg3.BeforeSelChange
            Dim row As Integer
            Dim col As Integer

            ' Any range that reaches column 8 or further is cancelled at once, and the row checks
            ' below are skipped.
            For col = 8 To GetColumnCollectionCount(GetGridCols(GetResultGrid(Me))) - 1
                If GetRangeEventNewRange(e).ContainsCol(col) Then
                    SetRangeCancel(e, True)
                    Exit Sub
                End If
            Next

            ' Column 7 may be selected only within rows 0 and 1, since any row from 2 down
            ' cancels. Every other column is editable only from row 2 down.
            If GetRangeEventNewRange(e).ContainsCol(7) Then
                For row = 2 To GetRowCollectionCount(GetGridRows(GetResultGrid(Me))) - 1
                    If GetRangeEventNewRange(e).ContainsRow(row) Then
                        SetRangeCancel(e, True)
                    End If
                Next
            Else
                If GetRangeEventNewRange(e).ContainsRow(0) Or GetRangeEventNewRange(e).ContainsRow(1) Then
                    SetRangeCancel(e, True)
                End If
            End If

            ' Rows after the last period are locked. For example, with PeriodCount 10 and 15 rows,
            ' rows 12 to 14 cancel.
            For row = PeriodCount + 2 To GetRowCollectionCount(GetGridRows(GetResultGrid(Me))) - 1
                If GetRangeEventNewRange(e).ContainsRow(row) Then
                    SetRangeCancel(e, True)
                End If
            Next
        End Sub

        Private Sub ResultGrid_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles fg3.ValidateEdit
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
            Dim range As CellRange
            Dim index As Integer
            Dim row As Integer
            Dim col As Integer
            Dim enteredValue As Double
            Dim cellValue As Double

            grid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
            ' Data rows start at grid row 2, so row 2 maps to array index 1 and index 0 is never
            ' written here.
            index = GetValidateEditRow(e) - 1

            Try
                ' Cell (row 1, column 7) holds a single value that only updates _runningTotal when
                ' it is a non-negative number. The clearing below runs even when the entry is
                ' rejected.
                If GetValidateEditCol(e) = 7 And GetValidateEditRow(e) = 1 Then
                    If IsNumericValue(GetControlText(GetGridEditor(grid))) Then
                        enteredValue = ParseDouble(GetControlText(GetGridEditor(grid)))
                        If enteredValue >= 0 Then
                            _runningTotal = enteredValue
                        End If
                    End If

                    ' Empties every cell to the right of the SampleCount column in rows 1 onward,
                    ' then whitens that block starting at the SampleCount column itself.
                    For row = 1 To GetRowCollectionCount(GetGridRows(grid)) - 1
                        For col = SampleCount + 1 To GetColumnCollectionCount(GetGridCols(grid)) - 1
                            SetGridCellValue(grid, row, col, "")
                        Next
                    Next

                    range = GetGridCellRange(grid, 1, SampleCount, GetRowCollectionCount(GetGridRows(grid)) - 1, GetColumnCollectionCount(GetGridCols(grid)) - 1)
                    SetCellStyleBackColor(range.StyleNew, GetWhiteColor())

                ElseIf GetValidateEditCol(e) > 0 And GetValidateEditRow(e) > 1 And GetValidateEditRow(e) <= PeriodCount + 1 Then
                    ' Reads the text from the result grid's own editor rather than from the
                    ' sender, so this relies on sender being that grid.
                    If IsNumericValue(GetControlText(GetGridEditor(GetResultGrid(Me)))) Then
                        cellValue = ParseDouble(GetControlText(GetGridEditor(GetResultGrid(Me))))
                        If cellValue >= 0 Then
                            Select Case GetValidateEditCol(e)
                                Case SecondColumn
                                    BaseValues(index) = cellValue
                                    ' A zero base value forces the capacity to zero in both the
                                    ' array and the FirstColumn cell of the same row.
                                    If cellValue <= 0 Then
                                        Capacities(index) = 0
                                        SetGridCellValue(grid, GetValidateEditRow(e), FirstColumn, 0.0)
                                    End If
                                    ' Style highlights from _labelColumn rightward are cleared and
                                    ' repainted white after a base-value change.
                                    range = GetGridCellRange(grid, 1, _labelColumn, GetRowCollectionCount(GetGridRows(grid)) - 1, GetColumnCollectionCount(GetGridCols(grid)) - 1)
                                    range.Clear(ClearFlags.Style)
                                    SetCellStyleBackColor(range.StyleNew, GetWhiteColor())

                                Case FirstColumn
                                    Capacities(index) = cellValue
                                    ' Editing a capacity blanks the variation box and resets the
                                    ' highlight styles.
                                    SetTextBoxText(GetVariationBox(Me), "")
                                    range = GetGridCellRange(grid, 1, _labelColumn, GetRowCollectionCount(GetGridRows(grid)) - 1, GetColumnCollectionCount(GetGridCols(grid)) - 1)
                                    range.Clear(ClearFlags.Style)
                                    SetCellStyleBackColor(range.StyleNew, GetWhiteColor())

                                Case _headerRow
                                    ' Clamps any positive entry to 1 and rewrites the editor text,
                                    ' so the committed cell shows 1. Visited then stores the
                                    ' rounded result, so 0 stays 0 and 2.7 becomes 1.
                                    If cellValue > 0 Then
                                        cellValue = 1
                                        SetControlText(GetGridEditor(grid), IntToText(1))
                                    End If
                                    Visited(index) = CInt(RoundValue(cellValue))
                                    range = GetGridCellRange(grid, 1, SampleCount, GetRowCollectionCount(GetGridRows(grid)) - 1, GetColumnCollectionCount(GetGridCols(grid)) - 1)
                                    range.Clear(ClearFlags.Style)
                                    SetCellStyleBackColor(range.StyleNew, GetWhiteColor())

                                Case SampleCount
                                    Amounts(index) = cellValue
                                    ' A positive amount marks the period visited and writes a
                                    ' formatted 1 into column 3. Zero marks it unvisited, writes a
                                    ' formatted 0, and puts a resource text into the amount cell
                                    ' in place of the number.
                                    If cellValue > 0 Then
                                        Visited(index) = 1
                                        SetGridCellValue(grid, GetValidateEditRow(e), 3, FormatValue(1, GetResource(2254)))
                                    Else
                                        Visited(index) = 0
                                        SetGridCellValue(grid, GetValidateEditRow(e), 3, FormatValue(0, GetResource(2254)))
                                        SetGridCellValue(grid, GetValidateEditRow(e), SampleCount, GetResource(33012))
                                    End If
                                    range = GetGridCellRange(GetResultGrid(Me), GetValidateEditRow(e), SampleCount, GetValidateEditRow(e), SampleCount)
                                    SetCellStyleBackColor(range.StyleNew, GetWhiteColor())

                                    ' Mirrors the new amount into AmountsSnapshot and into the
                                    ' same cell of the input grid, then sets SkipFlags for this
                                    ' period.
                                    AmountsSnapshot(index) = Amounts(index)
                                    SetGridCellValue(GetInputGrid(Me), GetValidateEditRow(e), SampleCount, Amounts(index))
                                    SkipFlags(index) = True
                                    range = GetGridCellRange(grid, 2, FourthColumn, GetRowCollectionCount(GetGridRows(grid)) - 1, GetColumnCollectionCount(GetGridCols(grid)) - 1)
                                    range.Clear(ClearFlags.Style)
                                    SetCellStyleBackColor(range.StyleNew, GetWhiteColor())
                            End Select
                            ' Leaving here after a valid edit skips the rejection below.
                            Exit Sub
                        End If
                    End If

                    ' Reached when the text is not numeric or is negative. Cancelling keeps the
                    ' cell's previous value.
                    ShowMessageBox(GetResource(61152), MsgBoxStyle.Critical, GetFormText(Me))
                    SetControlText(GetGridEditor(GetResultGrid(Me)), "")
                    SetValidateEditCancel(e, True)
                End If
            Catch ex As Exception
            End Try
        End Sub

        Private Sub InputGrid_BeforeSelChange(sender As Object, e As RangeEventArgs) Handles fg1.BeforeSelChange
            Dim row As Integer

            ' Mirrors the result grid's row rules: the two header rows and every row after
            ' PeriodCount + 1 cannot be selected.
            If GetRangeEventNewRange(e).ContainsRow(0) Or GetRangeEventNewRange(e).ContainsRow(1) Then
                SetRangeCancel(e, True)
            End If

            For row = PeriodCount + 2 To GetRowCollectionCount(GetGridRows(GetInputGrid(Me))) - 1
                If GetRangeEventNewRange(e).ContainsRow(row) Then
                    SetRangeCancel(e, True)
                End If
            Next
        End Sub

        Private Sub InputGrid_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles fg1.ValidateEdit
            Dim index As Integer
            Dim value As Double

            index = GetValidateEditRow(e) - 1

            ' Only column 3 edits in the period rows are checked, so the Case 3 branch below is
            ' the one this condition lets through.
            If GetValidateEditCol(e) > 0 And GetValidateEditCol(e) = 3 And GetValidateEditRow(e) > 1 And GetValidateEditRow(e) <= PeriodCount + 1 Then
                If IsNumericValue(GetControlText(GetGridEditor(GetInputGrid(Me)))) Then
                    value = ParseDouble(GetControlText(GetGridEditor(GetInputGrid(Me))))
                    If value >= 0 Then
                        Select Case GetValidateEditCol(e)
                            Case 3
                                ' Both the working amount and its snapshot take the same value,
                                ' passed through DoubleToText and back to a double.
                                Amounts(index) = ConvertHelperToDouble(DoubleToText(value))
                                AmountsSnapshot(index) = ConvertHelperToDouble(DoubleToText(value))
                            Case 2
                                Capacities(index) = value
                            Case 1
                                BaseValues(index) = value
                                If value <= 0 Then
                                    Capacities(index) = 0
                                End If
                        End Select
                        Exit Sub
                    End If
                End If

                ' A non-numeric or negative entry shows the error, empties the editor and cancels,
                ' so the cell keeps its earlier value.
                ShowMessageBox(GetResource(61152), MsgBoxStyle.Critical, GetFormText(Me))
                SetControlText(GetGridEditor(GetInputGrid(Me)), "")
                SetValidateEditCancel(e, True)
            End If
        End Sub

    End Class
End Namespace
