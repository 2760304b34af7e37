' Builds and maintains the glsys input grid and the Ergeb result grid of the Ablauf form, and
' keeps three per-row arrays in step with what the user types into glsys. The count read from
' NPbox drives everything: both grids get that many numbered rows plus a header row, and
' OnValidateEdit only accepts edits inside that count. Each accepted value goes into _cellHeights,
' _cellWidths or _cellOffsets, chosen by column. After every edit outside column 0,
' ApplySequencingRule runs. On each resize the column widths of glsys, Ergeb and List2 are spread
' over the grid's client width, and menu handlers load one of four examples, close the form, or
' hand the grid under the context menu on for saving or printing.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class Ablauf
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Item count taken from NPbox; it sets the grids' row counts and is the upper row limit
        ''' that OnValidateEdit accepts.
        ''' </summary>
        Private _columnCount As Integer

        Private Sub ConfigureGrid()
            Dim row As Integer

            ' Only cell content is cleared, so the column layout set in AutoSizeColumns stays in
            ' place.
            ClearGridFlags(GetGlsys(Me), ClearFlags.Content)
            _columnCount = ToInt(GetTextBoxText(GetNPbox(Me)))
            ' Row 0 holds the headers, so each grid needs one row per item plus one; with 5 items
            ' both grids get 6 rows.
            SetRowCount(GetGridRows(GetGlsys(Me)), _columnCount + 1)
            SetRowCount(GetGridRows(GetErgeb(Me)), _columnCount + 1)

            SetGridCell(GetGlsys(Me), 0, 0, Localization.SharedState.HeaderNumber)
            SetGridCell(GetGlsys(Me), 0, 1, Localization.SharedState.HeaderColumn1)
            SetGridCell(GetGlsys(Me), 0, 2, Localization.SharedState.InputHeaderColumn2)
            SetGridCell(GetGlsys(Me), 0, 3, Localization.SharedState.InputHeaderColumn3)
            ' Items are numbered from 1, so a grid row and its array index are the same number.
            For row = 1 To _columnCount
                SetGridCell(GetGlsys(Me), row, 0, FormatValue(row, GetResourceObject(2254)))
            Next

            SetGridCell(GetErgeb(Me), 0, 0, Localization.SharedState.HeaderNumber)
            SetGridCell(GetErgeb(Me), 0, 1, Localization.SharedState.HeaderColumn1)
            SetGridCell(GetErgeb(Me), 0, 2, Localization.SharedState.ResultHeaderColumn2)
            SetGridCell(GetErgeb(Me), 0, 3, Localization.SharedState.ResultHeaderColumn3)
            SetGridCell(GetErgeb(Me), 0, 4, Localization.SharedState.ResultHeaderColumn4)
            SetGridCell(GetErgeb(Me), 0, 5, Localization.SharedState.ResultHeaderColumn5)
            For row = 1 To _columnCount
                SetGridCell(GetErgeb(Me), row, 0, FormatValue(row, GetResourceObject(2254)))
            Next

            ' The three input columns are filled from the stored arrays, so values kept from an
            ' earlier edit or example reappear after the grid is rebuilt.
            For row = 1 To _columnCount
                SetGridCell(GetGlsys(Me), row, 1, FormatValue(_cellHeights(row), GetResourceObject(2440)))
            Next
            For row = 1 To _columnCount
                SetGridCell(GetGlsys(Me), row, 2, FormatValue(_cellWidths(row), GetResourceObject(2440)))
            Next
            For row = 1 To _columnCount
                SetGridCell(GetGlsys(Me), row, 3, FormatValue(_cellOffsets(row), GetResourceObject(2440)))
            Next
        End Sub

        Private Sub AutoSizeColumns(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
            Dim col As Integer

            Try
                ' Sets the sizer row to GroupBox1's height plus eight times the height of glsys
                ' header row; any exception here is ignored so the column layout below still runs.
                SetSizerRowSize(GetRowAt(GetGridRows2(GetSizerGrid(GetC1Sizer1(Me))), 1), GetControlHeight(GetGroupBox1(Me)) + GetRowDisplayHeight(GetFlexGridRowAt(GetGridRows(GetGlsys(Me)), 0)) * 8)
            Catch ex As Exception
            End Try

            Dim inputGrid As C1FlexGrid = CType(GetGlsys(Me), C1FlexGrid)
            SetColumnCount(GetGridCols(inputGrid), 4)
            ' The number column keeps a fixed 100 pixels and the remaining width is shared evenly.
            SetColumnWidth(GetColumnAt(GetGridCols(inputGrid), 0), 100)
            SetCellTextAlign(GetColumnAt(GetGridCols(inputGrid), 0), TextAlignEnum.CenterCenter)
            SetRowColTextAlignFixed(GetColumnAt(GetGridCols(inputGrid), 0), TextAlignEnum.CenterCenter)
            For col = 1 To GetColumnCount(GetGridCols(inputGrid)) - 1
                ' Example: with a client width of 700 and 4 columns, each of columns 1 to 3 gets
                ' (700 - 100) / 3 = 200.
                SetColumnWidth(GetColumnAt(GetGridCols(inputGrid), col), CInt(RoundValue((GetFormClientSize(inputGrid).Width - 100) / (GetColumnCount(GetGridCols(inputGrid)) - 1))))
                SetCellTextAlign(GetColumnAt(GetGridCols(inputGrid), col), TextAlignEnum.CenterCenter)
                SetRowColTextAlignFixed(GetColumnAt(GetGridCols(inputGrid), col), TextAlignEnum.CenterCenter)
            Next

            Dim resultGrid As C1FlexGrid = CType(GetErgeb(Me), C1FlexGrid)
            SetColumnCount(GetGridCols(resultGrid), 6)
            SetColumnWidth(GetColumnAt(GetGridCols(resultGrid), 0), 100)
            SetCellTextAlign(GetColumnAt(GetGridCols(resultGrid), 0), TextAlignEnum.CenterCenter)
            SetRowColTextAlignFixed(GetColumnAt(GetGridCols(resultGrid), 0), TextAlignEnum.CenterCenter)
            For col = 1 To GetColumnCount(GetGridCols(resultGrid)) - 1
                ' With the same width of 700 and 6 columns, each of columns 1 to 5 gets (700 -
                ' 100) / 5 = 120.
                SetColumnWidth(GetColumnAt(GetGridCols(resultGrid), col), CInt(RoundValue((GetFormClientSize(resultGrid).Width - 100) / (GetColumnCount(GetGridCols(resultGrid)) - 1))))
                SetCellTextAlign(GetColumnAt(GetGridCols(resultGrid), col), TextAlignEnum.CenterCenter)
                SetRowColTextAlignFixed(GetColumnAt(GetGridCols(resultGrid), col), TextAlignEnum.CenterCenter)
            Next

            Dim listGrid As C1FlexGrid = CType(GetList2(Me), C1FlexGrid)
            ' List2 is split 80 to 20 between its two columns; a width of 700 gives 560 and 140.
            SetColumnWidth(GetColumnAt(GetGridCols(listGrid), 0), CInt(RoundValue(GetFormClientSize(listGrid).Width * 0.8)))
            SetColumnWidth(GetColumnAt(GetGridCols(listGrid), 1), CInt(RoundValue(GetFormClientSize(listGrid).Width * 0.2)))
        End Sub

        Private Sub OnExample1Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel1ToolStripMenuItem.Click
            LoadExample(1)
        End Sub

        Private Sub OnExample2Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel2ToolStripMenuItem.Click
            LoadExample(2)
        End Sub

        Private Sub OnExample3Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel3ToolStripMenuItem.Click
            LoadExample(3)
        End Sub

        Private Sub OnExample4Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel4ToolStripMenuItem.Click
            LoadExample(4)
        End Sub

        Private Sub OnExitClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndeToolStripMenuItem.Click
            DisposeComponent2(Me)
            CloseForm(Me)
        End Sub

        Private Sub OnValidateEdit(ByVal sender As Object, ByVal e As ValidateEditEventArgs) Handles glsys.ValidateEdit
            ' Column 0 only holds the row number and is not stored, so the handler leaves before
            ' ApplySequencingRule.
            If GetValidateEditColumn(e) = 0 Then Exit Sub

            ' Only columns 1 to 3 and rows up to _columnCount map onto the arrays; any other cell
            ' just has its editor text cleared, and the edit is not cancelled.
            If GetValidateEditColumn(e) <= 3 And GetValidateEditRow(e) <= _columnCount Then
                ' Clears an error left by an earlier rejected edit before the new text is checked.
                SetProviderError(GetErrorProvider(Me), GetGlsys(Me), "")
                Try
                    ' Text that cannot be parsed throws, and the Catch below treats it the same as
                    ' a negative value.
                    Dim value As Single = ParseFloat(GetControlText(GetGridEditor(GetGlsys(Me))))
                    ' A negative value is refused like text that is no number, so the cell keeps
                    ' the stored value.
                    If value >= 0.0F Then
                        Select Case GetValidateEditColumn(e)
                            Case 1
                                _cellHeights(GetValidateEditRow(e)) = value
                            Case 2
                                _cellWidths(GetValidateEditRow(e)) = value
                            Case 3
                                _cellOffsets(GetValidateEditRow(e)) = value
                        End Select
                    Else
                        SetProviderError(GetErrorProvider(Me), GetGlsys(Me), Localization.SharedState.OkOnly2)
                        SetControlText(GetGridEditor(GetGlsys(Me)), "")
                        ' Cancelling keeps the editor open, so the user must enter a valid value
                        ' or leave the cell.
                        SetValidateEditCancel(e, True)
                    End If
                Catch ex As Exception
                    SetProviderError(GetErrorProvider(Me), GetGlsys(Me), Localization.SharedState.OkOnly2)
                    SetControlText(GetGridEditor(GetGlsys(Me)), "")
                    SetValidateEditCancel(e, True)
                End Try
            Else
                SetControlText(GetGridEditor(GetGlsys(Me)), "")
            End If

            ' Runs after every edit outside column 0, including cancelled ones, so it works on
            ' whatever the arrays currently hold.
            ApplySequencingRule()
        End Sub

        Private Sub ResetArrays(ByVal sender As Object, ByVal e As System.EventArgs) Handles NPbox.LostFocus
            Dim index As Integer

            ' The count is stored before the range check, so a value outside 2 to 20 stays in
            ' _columnCount while the grids keep their old row count.
            _columnCount = ToInt(GetTextBoxText(GetNPbox(Me)))
            If _columnCount < 2 Then
                ' Below 2, NPbox, the limit 2 and a resource object go to DispatchIntEventOne, and
                ' the grids are left unchanged.
                DispatchIntEventOne(GetNPbox(Me), 2, GetResourceObject(21940))
                Exit Sub
            End If
            If _columnCount > 20 Then
                DispatchIntEventTwo(GetNPbox(Me), 20, GetResourceObject(21940))
                Exit Sub
            End If

            SetRowCount(GetGridRows(GetGlsys(Me)), _columnCount + 1)
            SetRowCount(GetGridRows(GetErgeb(Me)), _columnCount + 1)
            For index = 1 To _columnCount
                SetGridCell(GetGlsys(Me), index, 0, FormatValue(index, GetResourceObject(2254)))
                SetGridCell(GetErgeb(Me), index, 0, FormatValue(index, GetResourceObject(2254)))
            Next

            ' Zeroes every array slot above the new count up to index 20, so a smaller count drops
            ' values left from a larger one; with 5 items, indices 6 to 20 are cleared.
            For index = _columnCount + 1 To 20
                _cellWidths(index) = 0.0F
                _rowHeights(index) = 0.0F
                _minWidths(index) = 0.0F
                _cellHeights(index) = 0.0F
                _cellOffsets(index) = 0.0F
                _indexBuffer(index) = 0
            Next
        End Sub

        Private Sub OnExcelSaveClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
            ' The context menu acts on whichever C1FlexGrid it was opened over; CType throws if
            ' its source control is not a C1FlexGrid.
            DispatchObjectEventOne(CType(GetContextMenuSourceControl(GetContextMenuStrip1(Me)), C1FlexGrid), GetResourceObject(2540))
        End Sub

        Private Sub OnPrintClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
            DispatchObjectEventTwo(CType(GetContextMenuSourceControl(GetContextMenuStrip1(Me)), C1FlexGrid), GetResourceObject(2540))
        End Sub
    End Class
End Namespace
