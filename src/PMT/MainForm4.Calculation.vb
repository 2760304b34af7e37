' Reads the supply grid into the form's arrays, checks whether the flagged row values exceed the
' bottom-row total, runs the solving routine and writes its allocation into the location grid with
' summary lines in the demand list. The matrix occupies rows 1 to _rowCount and columns 1 to
' _maxColumn. Row _rowCount+1 holds per-column values, and columns _maxColumn+1 and _maxColumn+2
' hold per-row values. HandleCalculate fills the arrays, balances or rejects the totals, calls
' RunAlgorithm, and then reads its result from _cellValues2 and _columnCount.
Namespace PMT
    Partial Public Class MainForm4
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Reset to zero at the start of each calculation run, before PopulateGrid is called.
        ''' </summary>
        Private _resultCode As Integer

        ''' <summary>
        ''' Loads the same grid layout as the first part of HandleCalculate, but applies CInt
        ''' directly to each cell value instead of converting through ConvertToDouble first.
        ''' </summary>
        Private Sub ReadSupplyGrid()
            For _columnIndex2 = 1 To _rowCount
                For _columnIndex3 = 1 To _maxColumn
                    _cellValues(_columnIndex2, _columnIndex3) = CInt(GetCellValue(GetSupplyGrid(Me), _columnIndex2, _columnIndex3))
                    ' CellValues mirrors _cellValues, so a balancing column added later changes
                    ' only CellValues and leaves _cellValues as read from the grid.
                    CellValues(_columnIndex2, _columnIndex3) = _cellValues(_columnIndex2, _columnIndex3)
                Next
            Next
            For _columnIndex3 = 1 To _maxColumn
                ColumnIndices(_columnIndex3) = CInt(GetCellValue(GetSupplyGrid(Me), _rowCount + 1, _columnIndex3))
                RowValues(_columnIndex3) = ColumnIndices(_columnIndex3)
            Next
            For _columnIndex2 = 1 To _rowCount
                ColumnValues(_columnIndex2) = CInt(GetCellValue(GetSupplyGrid(Me), _columnIndex2, _maxColumn + 1))
                ColumnWidths(_columnIndex2) = ColumnValues(_columnIndex2)
                ' A row whose flag is 0 keeps its grid value in ColumnValues but contributes 0 to
                ' ColumnWidths, which is the array summed into the row total.
                If _flags(_columnIndex2) = 0 Then
                    ColumnWidths(_columnIndex2) = 0
                End If
                ' The second extra column is held separately and is only summed later, for rows
                ' that receive an allocation.
                ColumnWidths2(_columnIndex2) = CInt(GetCellValue(GetSupplyGrid(Me), _columnIndex2, _maxColumn + 2))
            Next
        End Sub

        Private Sub HandleCalculate(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
            Dim message As String
            Dim columnTotal, rowTotal, usedTotal, productSum, found As Integer

            ' The calculation runs only while the action button shows the calculate caption; any
            ' other caption makes the click do nothing.
            If GetButtonText(GetActionButton(Me)) = Localization.SharedState.CalculateCaption Then
                For _columnIndex2 = 1 To _rowCount
                    For _columnIndex3 = 1 To _maxColumn
                        ' CInt rounds the converted double to the nearest even integer on a tie,
                        ' so 2.5 becomes 2 and 3.5 becomes 4.
                        _cellValues(_columnIndex2, _columnIndex3) = CInt(ConvertToDouble(GetCellValue(GetSupplyGrid(Me), _columnIndex2, _columnIndex3)))
                        CellValues(_columnIndex2, _columnIndex3) = _cellValues(_columnIndex2, _columnIndex3)
                    Next
                Next
                For _columnIndex3 = 1 To _maxColumn
                    ColumnIndices(_columnIndex3) = CInt(ConvertToDouble(GetCellValue(GetSupplyGrid(Me), _rowCount + 1, _columnIndex3)))
                    RowValues(_columnIndex3) = ColumnIndices(_columnIndex3)
                Next
                For _columnIndex2 = 1 To _rowCount
                    ColumnValues(_columnIndex2) = CInt(ConvertToDouble(GetCellValue(GetSupplyGrid(Me), _columnIndex2, _maxColumn + 1)))
                    ColumnWidths(_columnIndex2) = ColumnValues(_columnIndex2)
                    If _flags(_columnIndex2) = 0 Then
                        ColumnWidths(_columnIndex2) = 0
                    End If
                    ColumnWidths2(_columnIndex2) = CInt(ConvertToDouble(GetCellValue(GetSupplyGrid(Me), _columnIndex2, _maxColumn + 2)))
                Next

                ' columnTotal sums the bottom row, and rowTotal sums only the flagged row values,
                ' so the two totals can be compared.
                columnTotal = 0
                For _columnIndex3 = 1 To _maxColumn
                    columnTotal = columnTotal + ColumnIndices(_columnIndex3)
                Next
                rowTotal = 0
                For _columnIndex2 = 1 To _rowCount
                    rowTotal = rowTotal + ColumnWidths(_columnIndex2)
                Next

                ' An excess on the row side is balanced by appending a column after the current
                ' _columnCount. For example, a rowTotal of 120 against a columnTotal of 100 adds a
                ' column of 20 with every cell set to 9999.
                If rowTotal > columnTotal Then
                    _columnCount = _columnCount + 1
                    ColumnIndices(_columnCount) = rowTotal - columnTotal
                    RowValues(_columnCount) = ColumnIndices(_columnCount)
                    For _columnIndex2 = 1 To _rowCount
                        CellValues(_columnIndex2, _columnCount) = 9999
                    Next
                    HasErrors = True
                Else
                    HasErrors = False
                End If

                ' A row total below the column total stops the run before any output is written.
                ' Equal totals pass through with HasErrors set to False.
                If rowTotal < columnTotal Then
                    message = Localization.SharedState.BalanceErrorText
                    MsgBox(message, MsgBoxStyle.Critical, Me.Text)
                    Exit Sub
                End If

                _resultCode = 0
                PopulateGrid()
                SetCellPosition(GetSupplyGrid(Me), _rowCount + 2, 0)
                SetCellPosition(GetSupplyGrid(Me), 0, _maxColumn + 4)
                ResetMatrix()

                ' The header line lists the number of every row whose flag is 1.
                message = Localization.SharedState.ErrorPrefix & ResolveLocalizedText(2248) & Localization.SharedState.ErrorDetail & ResolveLocalizedText(2432)
                For _columnIndex2 = 1 To _rowCount
                    If _flags(_columnIndex2) = 1 Then
                        message = message & ResolveLocalizedText(2248) & Format(_columnIndex2, ResolveLocalizedText(2254))
                    End If
                Next
                AddGridItem(GetDemandList(Me), message)

                RunAlgorithm()
                ' After RunAlgorithm, _columnCount is reloaded from the text box, replacing the
                ' value incremented above; the scan below uses this count.
                _columnCount = CInt(ParseNumber(GetTextBoxText(GetNbBox(Me))))

                For _columnIndex2 = 1 To _rowCount
                    For _columnIndex3 = 1 To _maxColumn
                        SetActiveRow(GetLocationGrid(Me), _columnIndex2)
                        SetActiveColumn(GetLocationGrid(Me), _columnIndex3)
                        ' A zero allocation is written as a fixed localized text rather than as a
                        ' formatted number.
                        If _cellValues2(_columnIndex2, _columnIndex3) = 0 Then
                            SetCellValue(GetLocationGrid(Me), _columnIndex2, _columnIndex3, ResolveLocalizedText(33012))
                        Else
                            SetCellValue(GetLocationGrid(Me), _columnIndex2, _columnIndex3, Format(_cellValues2(_columnIndex2, _columnIndex3), ResolveLocalizedText(2254)))
                        End If
                    Next
                    SetActiveColumn(GetLocationGrid(Me), 0)
                Next

                productSum = SumProducts()
                FormatGrid(Localization.SharedState.GridFormat)
                AddGridItem(GetDemandList(Me), Localization.SharedState.SupplyLabel & ResolveLocalizedText(2432) & Format(productSum, ResolveLocalizedText(2254)))

                ' ColumnWidths2 is added once for each row that has any positive allocation. For
                ' example, allocations of 0 and 5 add the row's value once, and all zeros add
                ' nothing.
                usedTotal = 0
                For _columnIndex2 = 1 To _rowCount
                    found = 0
                    For _columnIndex3 = 1 To _columnCount
                        If _cellValues2(_columnIndex2, _columnIndex3) > 0 Then
                            found = 1
                            Exit For
                        End If
                    Next
                    If found = 1 Then
                        usedTotal = usedTotal + ColumnWidths2(_columnIndex2)
                    End If
                Next
                AddGridItem(GetDemandList(Me), Localization.SharedState.DemandLabel & ResolveLocalizedText(2432) & Format(usedTotal, ResolveLocalizedText(2254)))
                AddGridItem(GetDemandList(Me), Localization.SharedState.TotalLabel & ResolveLocalizedText(2432) & Format(usedTotal + productSum, ResolveLocalizedText(2254)))

                ' These flags are set before drawing, so the drawing routines see a completed
                ' calculation.
                IsLoaded = True
                FirstPassDone = 1
                If Helpers.FlexGridHelpers.HighlightCells Then
                    NetzBild()
                Else
                    ComputeLayout()
                    Bild()
                End If

                ' Any exception from colouring the cell range is discarded, so EndGridUpdate is
                ' still reached.
                Try
                    FindCellRange(GetLocationGrid(Me), 1, 1, _rowCount, _columnCount).StyleNew.ForeColor = Color.Red
                Catch ex As Exception
                End Try
                EndGridUpdate(GetLocationGrid(Me))
            End If
        End Sub
    End Class
End Namespace
