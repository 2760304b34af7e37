' Event handlers for a stock policy form respond to the exit menu, sizer splitter moves, the
' reorder-point checkbox, a mode menu item and focus leaving numeric text boxes. The reorder-point
' checkbox sets the layout of the second list grid and of the splitter handler. When checked, the
' grid gets a styled three-column header row and the reorder-point box becomes editable. When
' unchecked, the grid collapses to one full-width column and the density chart is rebuilt. The
' mode menu flips ParseMode and then calls NeuInitiliasieren. That call resets both grids, the
' status button text and _flowState, and re-enables the input boxes.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer
Imports Geometry
Imports Helpers
Imports Localization

Namespace PMT
Partial Public Class StockPolicyForm
    Inherits Form

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndMenuItem.Click
        CloseForm(Me)
    End Sub

    ''' <summary>
    ''' Recomputes column widths after the splitter moves, following the same checked or unchecked
    ''' layout that HandleGridSetup builds. The first list's two columns are always reset to the
    ''' star width from resource 5354.
    ''' </summary>
    Private Sub OnSplitterMoved(sender As Object, e As C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        Dim grid As C1FlexGrid

        If IsCheckBoxChecked(GetReorderPointCheck(Me)) Then
            SetColumnStarWidth(GetColumnAt(GetGridCols(GetList2(Me)), 0), LookupResource(5354))
            SetColumnStarWidth(GetColumnAt(GetGridCols(GetList2(Me)), 1), LookupResource(5354))
            SetColumnStarWidth(GetColumnAt(GetGridCols(GetList2(Me)), 2), LookupResource(5354))
        Else
            grid = CType(GetList2(Me), C1FlexGrid)
            ' Forces a single column before sizing it, so any leftover columns from the checked
            ' layout disappear.
            SetColumnCount(GetGridCols(grid), 1)
            SetColumnWidth(GetColumnAt(GetGridCols(grid), 0), CInt(RoundValue(GetFormClientSize(grid).Width / 1)))
            grid = Nothing
        End If

        Dim list As Object = GetList1(Me)
        SetColumnStarWidth(GetColumnAt(GetGridCols(list), 0), LookupResource(5354))
        SetColumnStarWidth(GetColumnAt(GetGridCols(list), 1), LookupResource(5354))
    End Sub

    Private Sub HandleGridSetup(sender As Object, e As EventArgs) Handles ReorderPointCheckBox.CheckedChanged
        Dim col As Integer
        Dim grid As C1FlexGrid
        Dim range As CellRange
        Dim other As C1FlexGrid

        ' Clears _flowState on every toggle, in both directions, just as NeuInitiliasieren does.
        _flowState = -1
        If IsCheckBoxChecked(GetReorderPointCheck(Me)) Then
            _elapsedTicks = 0L
            SetRowCount(GetGridRows(GetList1(Me)), 1)
            SetControlVisible(GetReorderPointBox(Me), True)
            SetTextBoxReadOnly(GetReorderPointBox(Me), False)
            ' Seeds the now-editable reorder-point box with _safetyStock, formatted with the
            ' pattern from resource 5492.
            SetTextBoxText(GetReorderPointBox(Me), FormatValue(_safetyStock, LookupResource(5492)))
            ' Disables service-level entry while the reorder point is entered directly; the
            ' unchecked branch re-enables it.
            SetControlEnabled(GetServiceLevelBox(Me), False)
            FocusControl(GetReorderPointBox(Me))

            grid = CType(GetList2(Me), C1FlexGrid)
            SetRowCount(GetGridRows(grid), 1)
            SetRowFixed(GetGridRows(grid), 0)
            If IsCheckBoxChecked(GetReorderPointCheck(Me)) Then
                SetColumnCount(GetGridCols(GetList2(Me)), 3)
            Else
                SetColumnCount(GetGridCols(GetList2(Me)), 1)
            End If

            ' The style range spans row 0 across every column, so with three columns it covers
            ' cells (0,0) to (0,2).
            range = GetGridCellRange(grid, 0, 0, 0, GetColumnCount(GetGridCols(grid)) - 1)
            SetCellStyleBackColor(range.StyleNew, FlexGridHelpers.AccentColor)
            SetCellStyleForeColor(range.StyleNew, GetBlueColor())

            ' Splits the client width evenly across the columns, so a width of 300 with three
            ' columns gives 100 per column.
            For col = 0 To GetColumnCount(GetGridCols(grid)) - 1
                SetColumnWidth(GetColumnAt(GetGridCols(grid), col), CInt(RoundValue(GetFormClientSize(grid).Width / GetColumnCount(GetGridCols(grid)))))
            Next

            ' Adds the header text, which joins the first-cell text with two resource strings,
            ' each followed by the separator.
            AddGridItem(grid, SharedState.FirstCellText & LookupResource(280480) & SharedState.Separator & LookupResource(280494) & SharedState.Separator)
            SetRowColTextAlign(GetColumnAt(GetGridCols(grid), 0), TextAlignEnum.LeftCenter)
            SetRowColTextAlign(GetColumnAt(GetGridCols(grid), 1), TextAlignEnum.LeftCenter)
            SetGridHighLight(grid, HighLightEnum.Never)
            SetCellStyleBackColor(GetEditorStyle(GetGridStyles(grid)), GetGreenYellowColor())
            SetGridAllowMerging(grid, AllowMergingEnum.Spill)
            SetScrollBars(grid, ScrollBars.Vertical)
            SetScrollableBorderStyle(grid, UiDefaults.DefaultBorderStyle)
            grid = Nothing
            SetRowCount(GetGridRows(GetList1(Me)), 1)
        Else
            other = CType(GetList2(Me), C1FlexGrid)
            SetRowCount(GetGridRows(other), 1)
            SetColumnCount(GetGridCols(other), 1)
            ' With no fixed rows, the single remaining row holds ordinary cells and no header.
            SetRowFixed(GetGridRows(other), 0)
            SetColumnWidth(GetColumnAt(GetGridCols(other), 0), GetFormClientSize(other).Width)
            other = Nothing

            SetTextBoxReadOnly(GetReorderPointBox(Me), True)
            ' Val reads the leading numeric part of the text. A service level such as "1.5" is
            ' therefore clamped to 0.999 before the box is re-enabled.
            If Val(GetTextBoxText(GetServiceLevelBox(Me))) > 0.999 Then
                SetTextBoxText(GetServiceLevelBox(Me), DoubleToText(0.999))
            End If
            SetControlEnabled(GetServiceLevelBox(Me), True)
            ' The chart is rebuilt only on the unchecked path, after the service level has been
            ' clamped.
            BuildDensityChart()
        End If

        ' The status button shows the active suffix when any of the three checks is set.
        ' UpdateStatusButtonText applies the same rule.
        If IsCheckBoxChecked(GetDeficitCheck(Me)) Or IsCheckBoxChecked(GetOrderQuantityCheck(Me)) Or IsCheckBoxChecked(GetReorderPointCheck(Me)) Then
            SetButtonText(GetButton1Control(Me), ConcatStrings(LookupResource(5418), SharedState.ActiveSuffix))
        Else
            SetButtonText(GetButton1Control(Me), ConcatStrings(LookupResource(5418), SharedState.InactiveSuffix))
        End If
    End Sub

    Private Sub UpdateStatusButtonText(sender As Object, e As EventArgs)
        If IsCheckBoxChecked(GetDeficitCheck(Me)) Or IsCheckBoxChecked(GetOrderQuantityCheck(Me)) Or IsCheckBoxChecked(GetReorderPointCheck(Me)) Then
            SetButtonText(GetButton1Control(Me), ConcatStrings(LookupResource(5418), SharedState.ActiveSuffix))
        Else
            SetButtonText(GetButton1Control(Me), ConcatStrings(LookupResource(5418), SharedState.InactiveSuffix))
        End If
    End Sub

    Private Sub ValidateEvaluationLeft(sender As Object, e As EventArgs) Handles EvaluationLeft.Leave
        ' A value of zero or below is replaced by 1.0, so the left evaluation bound stays
        ' positive.
        If ParseSingle(GetTextBoxText(GetEvaluationLeft(Me))) <= 0.0F Then
            WriteHelperDouble(GetEvaluationLeft(Me), 1.0)
        End If
    End Sub

    Private Sub ValidateEvaluationRight(sender As Object, e As EventArgs) Handles EvaluationRight.Leave
        ' A non-positive right bound is written back as 0. A positive one is stored in ValueSeven,
        ' and the chart is rebuilt only when ValueEight is also positive.
        If ParseSingle(GetTextBoxText(GetEvaluationRight(Me))) <= 0 Then
            WriteHelperSingle(GetEvaluationRight(Me), 0.0F)
        Else
            ValueSeven = ParseSingle(GetTextBoxText(GetEvaluationRight(Me)))
            If ValueEight > 0.0F Then
                BuildDensityChart()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the form to its initial input state. Both lists drop to one row, the button shows
    ''' the inactive suffix, and all six parameter inputs become enabled again.
    ''' </summary>
    Public Sub NeuInitiliasieren()
        SetRowCount(GetGridRows(GetList1(Me)), 1)
        SetRowCount(GetGridRows(GetList2(Me)), 1)
        SetButtonText(GetButton1Control(Me), ConcatStrings(LookupResource(5418), SharedState.InactiveSuffix))
        _flowState = -1
        SetControlEnabled(GetEvaluationRight(Me), True)
        SetControlEnabled(GetServiceRight(Me), True)
        SetControlEnabled(GetEvaluationLeft(Me), True)
        SetControlEnabled(GetHoldingCostBox(Me), True)
        SetControlEnabled(GetSetupCostBox(Me), True)
        SetControlEnabled(GetServiceLevelBox(Me), True)
    End Sub

    Private Sub ToggleServiceLevelMode(sender As Object, e As EventArgs) Handles MissingMenuItem.Click
        ' ParseMode alternates between 1 and 0. Each branch swaps the menu text and label text,
        ' enables or disables the deficit check, and loads a different default service-level text.
        ' It then calls NeuInitiliasieren, so any results from the previous mode are cleared.
        If ParseMode = 1 Then
            SetToolStripItemText(GetMissingMenuItem(Me), ConcatStrings(LookupResource(5418), SharedState.ModeSuffix))
            SetLabelText(GetServiceLevelLabel(Me), ConcatStrings(LookupResource(279630), SharedState.Separator))
            ParseMode = 0
            SetControlEnabled(GetDeficitCheck(Me), True)
            SetControlEnabled(GetServiceLevelBox(Me), True)
            SetTextBoxText(GetServiceLevelBox(Me), LookupResource(280508))
            NeuInitiliasieren()
        Else
            SetToolStripItemText(GetMissingMenuItem(Me), ConcatStrings(LookupResource(279630), SharedState.Separator))
            SetLabelText(GetServiceLevelLabel(Me), ConcatStrings(LookupResource(5418), SharedState.ModeSuffix))
            ParseMode = 1
            SetControlEnabled(GetDeficitCheck(Me), False)
            SetControlEnabled(GetServiceLevelBox(Me), True)
            SetTextBoxText(GetServiceLevelBox(Me), LookupResource(280520))
            NeuInitiliasieren()
        End If
    End Sub

    Private Sub ValidateOrderQuantity(sender As Object, e As EventArgs) Handles OrderQuantityTextBox.Leave
        ' A quantity of zero or below is rewritten as 0; positive entries are left as typed.
        If ParseSingle(GetTextBoxText(GetOrderQuantityBox(Me))) <= 0.0F Then
            WriteHelperSingle(GetOrderQuantityBox(Me), 0.0F)
        End If
    End Sub

End Class
End Namespace
