' Keeps the form's data and result grids in step with its inputs, switches controls between the
' two tabs, and routes the grids' context-menu commands to whichever grid opened the menu. Reset
' clears both grids, sizes them from _periodCount, writes the header row and the per-period
' Demand, Deviation and ChangeFlags values, and zeroes _demandMean. The leave handlers of three
' inputs and the undo handler go back to the first tab and call Reset, so editing any of those
' inputs discards earlier results.
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class StaticUncertaintyRollend
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tab 0 hides the replication box, its label, the progress bar and the first button; tab 1
    ''' shows them, clears the status text and refreshes the chart panel. The two branches set the
    ''' same named member of _actionButton2 to opposite values. Any other index changes nothing, but
    ''' the column resize below still runs.
    ''' </summary>
    Private Sub OnTabControlSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim selectedTab As Integer

        selectedTab = GetSelectedTabIndex(GetTabControl(Me))
        If selectedTab = 0 Then
            SetButtonText(GetFirstButton(Me), ConcatStrings("", Localization.SharedState.CalculateCaption))
            SetControlVisible(GetRepBox(Me), False)
            SetControlVisible(GetReplicationsLabel(Me), False)
            SetMemberByName(_actionButton2, Nothing, GetString(293030), New Object() {True}, Nothing, Nothing)
            SetToolStripItemVisible(GetProgressBar(Me), False)
            SetControlVisible(GetFirstButton(Me), False)
        ElseIf selectedTab = 1 Then
            SetButtonText(GetFirstButton(Me), ConcatStrings("", Localization.SharedState.UncertaintyCaption))
            SetControlVisible(GetRepBox(Me), True)
            SetControlVisible(GetReplicationsLabel(Me), True)
            SetMemberByName(_actionButton2, Nothing, GetString(293030), New Object() {False}, Nothing, Nothing)
            SetStatusText(GetStatusLabel(Me), Nothing)
            SetToolStripItemVisible(GetProgressBar(Me), True)
            RefreshControl(GetChartPanel(Me))
            SetControlVisible(GetFirstButton(Me), True)
        End If
        ResizeGridColumns(Nothing, Nothing)
    End Sub

    Private Sub OnPrintClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
        ' CType throws InvalidCastException if the control that opened the menu is not a
        ' C1FlexGrid; the same holds for the other menu handlers.
        AssignObjectValue(CType(GetSourceControl(GetGridContextMenu(Me)), C1FlexGrid), GetString(2540))
    End Sub

    Private Sub OnExcelSaveClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        SetObjectReference(CType(GetSourceControl(GetGridContextMenu(Me)), C1FlexGrid), GetString(2540))
    End Sub

    Private Sub OnTexCopyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim gr, nr As Integer

        ' The row count comes from the entered count, rounded and plus eleven. An entry of 12 gives
        ' 23, which matches the result grid built by Reset.
        If CompareStrings(GetControlName(GetSourceControl(GetGridContextMenu(Me))), GetString(288680), False) <> 0 Then
            ' A source name that differs from the compared string takes the row count from the
            ' entry box and the column count from the result grid; a matching name takes both from
            ' the data grid.
            nr = CInt(RoundValue(ValFromString(GetTextBoxText(GetNpBox(Me))) + 11))
            gr = GetColumnCount(GetGridColumns(GetResultGrid(Me)))
        Else
            ' This count includes the header row, so 12 periods give 13 rows.
            nr = GetRowCount(GetGridRows(GetDataGrid(Me)))
            gr = GetColumnCount(GetGridColumns(GetDataGrid(Me)))
        End If
        InvokeWithIntPair(CType(GetSourceControl(GetGridContextMenu(Me)), C1FlexGrid), nr, gr)
    End Sub

    Private Sub OnCopyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim gr, nr As Integer

        ' Chooses the counts exactly as the TeX copy handler does, then hands them to
        ' ProcessIntPair instead.
        If CompareStrings(GetControlName(GetSourceControl(GetGridContextMenu(Me))), GetString(288680), False) <> 0 Then
            nr = CInt(RoundValue(ValFromString(GetTextBoxText(GetNpBox(Me))) + 11))
            gr = GetColumnCount(GetGridColumns(GetResultGrid(Me)))
        Else
            nr = GetRowCount(GetGridRows(GetDataGrid(Me)))
            gr = GetColumnCount(GetGridColumns(GetDataGrid(Me)))
        End If
        ProcessIntPair(CType(GetSourceControl(GetGridContextMenu(Me)), C1FlexGrid), nr, gr)
    End Sub

    Public Sub Reset()
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim i As Integer
        Dim cr As C1.Win.C1FlexGrid.CellRange

        SetControlVisible(GetRepBox(Me), False)
        SetControlVisible(GetReplicationsLabel(Me), False)
        SetTextBoxText(GetRepBox(Me), GetString(28086))
        ClearGrid(GetDataGrid(Me))
        ' Eleven columns match header cells 0 to 10 written below.
        SetGridColumnCount(GetGridColumns(GetDataGrid(Me)), 11)
        ' Row 0 is the header and rows 1 to _periodCount hold one period each; 12 periods give 13
        ' rows.
        SetRowCount(GetGridRows(GetDataGrid(Me)), _periodCount + 1)
        ClearGrid(GetResultGrid(Me))
        SetGridColumnCount(GetGridColumns(GetResultGrid(Me)), 7)
        ' Ten rows more than the data grid: 12 periods give 23 rows in 7 columns.
        SetRowCount(GetGridRows(GetResultGrid(Me)), _periodCount + 11)
        SetStatusText(GetStatusLabel(Me), "")
        ResizeGridColumns(Nothing, Nothing)

        SetCellValue(GetDataGrid(Me), 0, 0, GetString(7742))
        SetCellValue(GetDataGrid(Me), 0, 1, GetString(288750))
        SetCellValue(GetDataGrid(Me), 0, 2, ConcatStrings(Localization.SharedState.ErrorText, GetString(292498)))
        SetCellValue(GetDataGrid(Me), 0, 3, Localization.SharedState.EmptyGridMessage)
        SetCellValue(GetDataGrid(Me), 0, 4, GetString(288784))
        SetCellValue(GetDataGrid(Me), 0, 5, ConcatStrings(Localization.SharedState.ErrorText, GetString(292514)))
        SetCellValue(GetDataGrid(Me), 0, 6, GetString(291420))
        SetCellValue(GetDataGrid(Me), 0, 7, GetString(288830))
        SetCellValue(GetDataGrid(Me), 0, 8, GetString(289220))
        SetCellValue(GetDataGrid(Me), 0, 9, GetString(288868))
        SetCellValue(GetDataGrid(Me), 0, 10, Localization.SharedState.Caption2)

        ' Only columns 0 to 3 are filled; columns 4 to 10 stay empty after ClearGrid. Demand,
        ' Deviation and ChangeFlags are read from index 1 up, and with _periodCount at 0 the loop
        ' does not run.
        For i = 1 To _periodCount
            SetCellValue(GetDataGrid(Me), i, 0, FormatValue(i, GetString(2254)))
            SetCellValue(GetDataGrid(Me), i, 1, FormatValue(Demand(i), GetString(2254)))
            SetCellValue(GetDataGrid(Me), i, 2, FormatValue(Deviation(i), GetString(2254)))
            SetCellValue(GetDataGrid(Me), i, 3, FormatValue(ChangeFlags(i), GetString(2254)))
        Next i

        grid = CType(GetDataGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        ' Spans the whole header row, columns 0 to 10, so the yellow background and blue text
        ' cover every header cell.
        cr = GetCellRange9(grid, 0, 0, 0, GetColumnCount(GetGridColumns(grid)) - 1)
        SetCellBackColor(cr.StyleNew, GetYellowColor())
        SetCellStyleForeColor(cr.StyleNew, GetBlueColor())
        grid = Nothing
        _demandMean = 0
    End Sub

    Private Sub OnSInputLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SInput.Leave
        ' Returning to tab 0 before Reset leaves the form on the tab whose controls Reset has just
        ' hidden.
        SetTabSelectedIndex(GetTabControl(Me), 0)
        Reset()
    End Sub

    Private Sub OnHInputLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HInput.Leave
        SetTabSelectedIndex(GetTabControl(Me), 0)
        Reset()
    End Sub

    Private Sub OnIn0BoxLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles In0Box.Leave
        SetTabSelectedIndex(GetTabControl(Me), 0)
        Reset()
    End Sub

    Private Sub OnBetaTargetLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles betaziel.Leave
        ' Both fields receive the same parsed value. Unlike the other leave handlers, this one
        ' neither changes the tab nor calls Reset, so existing results remain.
        _savedWidth = ConvertToFloat(GetTextBoxText(GetBetaTarget(Me)))
        CostFactor = ConvertToFloat(GetTextBoxText(GetBetaTarget(Me)))
    End Sub

    ''' <summary>
    ''' Does the same as the three input leave handlers: first tab, then a full Reset.
    ''' </summary>
    Private Sub OnUndoButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetTabSelectedIndex(GetTabControl(Me), 0)
        Reset()
    End Sub

End Class
End Namespace
