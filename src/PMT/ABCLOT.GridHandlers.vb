' Sizes the form's three grids and keeps the arrays behind two of them in step with cell edits.
' AutoFitColumns centres and widens the columns of glsys, the costs grid and the results grid. The
' two count boxes clamp their values to 2..50 and rebuild through PopulateGrid only when no clamp
' occurred. The two ValidateEdit handlers parse each edited cell into _cellValues, VectorC or the
' per-row arrays, indexed by grid row and column. The context-menu handlers act on whichever grid
' opened the menu.
Namespace PMT
Partial Public Class ABCLOT
    Inherits Form

    Private Sub AutoFitColumns(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim glsysGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim costsGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim resultsGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim colIndex As Integer
        Dim glsysLastCol As Integer
        Dim costsLastCol As Integer
        Dim resultsLastCol As Integer

        ' A zero count would make the width division below produce infinity, so 10 columns are
        ' assumed until a count is set.
        If _columnCount = 0 Then
            _columnCount = 10
        End If

        glsysGrid = GetGlsys(Me)
        SetCellTextAlign(GetColumnAt(GetGridColumns(glsysGrid), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        SetCellFixedTextAlign(GetColumnAt(GetGridColumns(glsysGrid), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        ' Column 0 keeps a fixed 200 pixels, and the data columns share the rest of the client
        ' width.
        SetColumnWidth(GetColumnAt(GetGridColumns(glsysGrid), 0), 200)
        glsysLastCol = GetColumnCount(GetGridColumns(glsysGrid)) - 1
        For colIndex = 1 To glsysLastCol
            SetCellTextAlign(GetColumnAt(GetGridColumns(glsysGrid), colIndex), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            SetCellFixedTextAlign(GetColumnAt(GetGridColumns(glsysGrid), colIndex), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            ' Each data column gets an equal share of the width left after column 0, but never
            ' less than _defaultColumnWidth: a client width of 1000 with 10 columns gives (1000 -
            ' 200) / 10 = 80.
            SetColumnWidth(GetColumnAt(GetGridColumns(glsysGrid), colIndex), CInt(RoundValue(MaxOf(_defaultColumnWidth, CSng((GetClientSize(glsysGrid).Width - GetColumnWidth(GetColumnAt(GetGridColumns(glsysGrid), 0))) / _columnCount)))))
        Next
        ' Releases only the local reference. The grid itself stays on the form.
        glsysGrid = Nothing

        costsGrid = GetCostsField(Me)
        SetCellTextAlign(GetColumnAt(GetGridColumns(costsGrid), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        SetCellFixedTextAlign(GetColumnAt(GetGridColumns(costsGrid), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        SetColumnWidth(GetColumnAt(GetGridColumns(costsGrid), 0), 200)
        costsLastCol = GetColumnCount(GetGridColumns(costsGrid)) - 1
        For colIndex = 1 To costsLastCol
            SetCellTextAlign(GetColumnAt(GetGridColumns(costsGrid), colIndex), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            SetCellFixedTextAlign(GetColumnAt(GetGridColumns(costsGrid), colIndex), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            ' Costs columns use a star width read from a resource string instead of a computed
            ' pixel width, so they are not tied to _columnCount.
            SetStarWidth(GetColumnAt(GetGridColumns(costsGrid), colIndex), LoadResourceString(5354))
        Next
        costsGrid = Nothing

        resultsGrid = GetResultsField(Me)
        SetCellTextAlign(GetColumnAt(GetGridColumns(resultsGrid), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        ' Unlike the other two grids, the results grid's fixed column 0 is left-aligned.
        SetCellFixedTextAlign(GetColumnAt(GetGridColumns(resultsGrid), 0), C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        SetColumnWidth(GetColumnAt(GetGridColumns(resultsGrid), 0), 200)
        resultsLastCol = GetColumnCount(GetGridColumns(resultsGrid)) - 1
        For colIndex = 1 To resultsLastCol
            SetCellTextAlign(GetColumnAt(GetGridColumns(resultsGrid), colIndex), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            SetCellFixedTextAlign(GetColumnAt(GetGridColumns(resultsGrid), colIndex), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            ' Uses the same width rule as glsys, measured against the results grid's own client
            ' width.
            SetColumnWidth(GetColumnAt(GetGridColumns(resultsGrid), colIndex), CInt(RoundValue(MaxOf(_defaultColumnWidth, CSng((GetClientSize(resultsGrid).Width - GetColumnWidth(GetColumnAt(GetGridColumns(resultsGrid), 0))) / _columnCount)))))
        Next
        resultsGrid = Nothing
    End Sub

    Private Sub ApplyProductCount(ByVal sender As Object, ByVal e As System.EventArgs) Handles NPbox.Validated
        ' The box text is parsed and rounded to a whole product count.
        _productCount = CInt(RoundValue(ParseValue(GetTextBoxText(GetNpBox(Me)))))
        ' Out-of-range input is clamped and written back to the box. The method then exits without
        ' PopulateGrid, so a clamped value does not rebuild the grid here. For example, entering 0
        ' leaves 2 in both the box and _productCount.
        If _productCount < 2 Then
            _productCount = 2
            SetIndexedItem(GetNpBox(Me), 2, LoadResourceString(2334))
            Exit Sub
        End If
        If _productCount > 50 Then
            _productCount = 50
            SetIndexedField(GetNpBox(Me), 50, LoadResourceString(2334))
            Exit Sub
        End If
        PopulateGrid(0)
    End Sub

    Private Sub ValidateCellEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles glsys.ValidateEdit
        Dim row0 As Integer
        Dim col0 As Integer

        ' Edits are stored only while _isInitialized is False.
        If Me._isInitialized Then
            Exit Sub
        End If

        ' The top-left header cell carries no value.
        If GetValidateEditCol(e) = 0 And GetValidateEditRow(e) = 0 Then Exit Sub

        ' With _productCount = 3, rows 1–3 are matrix rows, row 4 is the extra vector row, and
        ' edits from row 5 onward are ignored.
        If GetValidateEditRow(e) > _productCount + 1 Then
            Exit Sub
        End If

        ' Clears any earlier error on this grid before the new text is checked.
        SetControlError(GetRootControl(Me), sender, "")

        Try
            row0 = GetValidateEditRow(e)
            col0 = GetValidateEditCol(e)

            If row0 <= _productCount Then
                If col0 <= _columnCount Then
                    ' The edited text is read through two late-bound member lookups on the sender.
                    ' It is parsed and stored at the same row and column in _cellValues, and
                    ' columns past _columnCount are dropped.
                    _cellValues(row0, col0) = GetBridgeFloat(ObjectToString(LateGetMember(LateGetMember(sender, Nothing, LoadResourceString(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, LoadResourceString(2510), New Object() {}, Nothing, Nothing, Nothing)))
                End If
            ElseIf row0 = _productCount + 1 Then
                If col0 <= _columnCount Then
                    ' The row just below the matrix feeds VectorC, indexed by column.
                    VectorC(col0) = GetBridgeFloat(ObjectToString(LateGetMember(LateGetMember(sender, Nothing, LoadResourceString(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, LoadResourceString(2510), New Object() {}, Nothing, Nothing, Nothing)))
                End If
            End If
        Catch ex As Exception
            ' A parse failure flags the grid, empties the editor text and cancels the validation,
            ' so the array keeps its previous value.
            SetControlError(GetRootControl(Me), sender, LoadResourceString(6796))
            LateSetMember(LateGetMember(sender, Nothing, LoadResourceString(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, LoadResourceString(2510), New Object() {""}, Nothing, Nothing, False, True)
            SetValidateEditCancel(e, True)
        End Try
    End Sub

    ''' <summary>
    ''' Validates edits on the costs grid, where each row is one product and each of columns 1–4
    ''' feeds its own per-row array.
    ''' </summary>
    Private Sub ValidateAndStoreCellEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles fgKosten.ValidateEdit
        Dim row0 As Integer, col0 As Integer

        If Me._isInitialized Then
            Exit Sub
        End If

        If GetValidateEditCol(e) = 0 And GetValidateEditRow(e) = 0 Then Exit Sub

        ' Unlike glsys, this grid has no extra row below the products, so anything past
        ' _productCount is ignored.
        If GetValidateEditRow(e) > _productCount Then
            Exit Sub
        End If

        SetControlError(GetRootControl(Me), sender, "")

        Try
            row0 = GetValidateEditRow(e)
            col0 = GetValidateEditCol(e)

            ' The column picks the target array: 1 is Thresholds, 2 is Values, 3 is VectorB and 4
            ' is WeightsC. Column 0 and any later column are accepted but not stored.
            Select Case col0
                Case 2
                    Values(row0) = GetBridgeFloat(ObjectToString(LateGetMember(LateGetMember(sender, Nothing, LoadResourceString(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, LoadResourceString(2510), New Object() {}, Nothing, Nothing, Nothing)))
                Case 1
                    Thresholds(row0) = GetBridgeFloat(ObjectToString(LateGetMember(LateGetMember(sender, Nothing, LoadResourceString(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, LoadResourceString(2510), New Object() {}, Nothing, Nothing, Nothing)))
                Case 3
                    VectorB(row0) = GetBridgeFloat(ObjectToString(LateGetMember(LateGetMember(sender, Nothing, LoadResourceString(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, LoadResourceString(2510), New Object() {}, Nothing, Nothing, Nothing)))
                Case 4
                    WeightsC(row0) = GetBridgeFloat(ObjectToString(LateGetMember(LateGetMember(sender, Nothing, LoadResourceString(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, LoadResourceString(2510), New Object() {}, Nothing, Nothing, Nothing)))
                Case Else
            End Select
        Catch ex As Exception
            ' Failure handling matches glsys: error text, a cleared editor and a cancelled
            ' validation.
            SetControlError(GetRootControl(Me), sender, LoadResourceString(6796))
            LateSetMember(LateGetMember(sender, Nothing, LoadResourceString(6780), New Object() {}, Nothing, Nothing, Nothing), Nothing, LoadResourceString(2510), New Object() {""}, Nothing, Nothing, False, True)
            SetValidateEditCancel(e, True)
        End Try
    End Sub

    Private Sub OnPlaceholderEvent(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub OnExitClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndeToolStripMenuItem.Click
        CloseForm(Me)
    End Sub

    Private Sub ApplyColumnCount(ByVal sender As Object, ByVal e As System.EventArgs) Handles NTBox.Validated
        _columnCount = ParseInteger(GetTextBoxText(GetNtBox(Me)))

        ' The shared default receives the parsed value before the range check below.
        AppResources.FontDefaults.ColumnCount = _columnCount

        ' The same 2..50 clamp as the product count. A clamped value is written back and the grid
        ' is not rebuilt.
        If _columnCount < 2 Then
            _columnCount = 2
            SetIndexedItem(GetNtBox(Me), 2, LoadResourceString(6828))
            Exit Sub
        End If

        If _columnCount > 50 Then
            _columnCount = 50
            SetIndexedField(GetNtBox(Me), 50, LoadResourceString(6828))
            Exit Sub
        End If

        PopulateGrid(0)
    End Sub

    Private Sub OnPrintClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
        ' Prints whichever control opened the context menu.
        SetBridgeTarget(GetContextMenuSourceControl(GetContextMenuStrip1(Me)), LoadResourceString(2540))
    End Sub

    Private Sub OnExcelSaveClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' Saves whichever control opened the context menu.
        AssignBridgeValue(GetContextMenuSourceControl(GetContextMenuStrip1(Me)), LoadResourceString(2540))
    End Sub

    Private Sub OnCopyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer

        ' The source control's name selects the grid whose size is used. Any name that matches
        ' neither resource string falls back to the costs grid.
        If CompareTexts(GetControlName(GetContextMenuSourceControl(GetContextMenuStrip1(Me))), LoadResourceString(4756), False) = 0 Then
            rowCount = GetRowCount(GetGridRows(GetResultsField(Me)))
            colCount = GetColumnCount(GetGridColumns(GetResultsField(Me)))
        ElseIf CompareTexts(GetControlName(GetContextMenuSourceControl(GetContextMenuStrip1(Me))), LoadResourceString(1318), False) = 0 Then
            rowCount = GetRowCount(GetGridRows(GetGlsys(Me)))
            colCount = GetColumnCount(GetGridColumns(GetGlsys(Me)))
        Else
            rowCount = GetRowCount(GetGridRows(GetCostsField(Me)))
            colCount = GetColumnCount(GetGridColumns(GetCostsField(Me)))
        End If

        ' The row and column counts come from the matched grid, while the copy itself is done on
        ' the source control.
        SetBridgeCell(GetContextMenuSourceControl(GetContextMenuStrip1(Me)), rowCount, colCount)
    End Sub

    Private Sub OnTexCopyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer

        If CompareTexts(GetControlName(GetContextMenuSourceControl(GetContextMenuStrip1(Me))), LoadResourceString(4756), False) = 0 Then
            ' The results grid's pending update is ended before its size is read.
            EndGridUpdate(GetResultsField(Me))
            rowCount = GetRowCount(GetGridRows(GetResultsField(Me)))
            colCount = GetColumnCount(GetGridColumns(GetResultsField(Me)))
        Else
            ' Every source other than the results grid is sized from glsys, including the costs
            ' grid.
            rowCount = GetRowCount(GetGridRows(GetGlsys(Me)))
            colCount = GetColumnCount(GetGridColumns(GetGlsys(Me)))
        End If

        Try
            ' Any exception from the copy is swallowed, so a failed copy leaves no error message.
            ResetBridgeCell(GetContextMenuSourceControl(GetContextMenuStrip1(Me)), rowCount, colCount)
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
