' Sets up the form when it loads, validates numeric input, and runs the grid context-menu
' commands. The load handler sets defaults for three input boxes and makes the second list a
' single styled header cell. It rescales the fonts of the menu, the layout's labels and text
' boxes, the grid and the button to the shared Scale10 size. It then attaches Numein to every text
' box in the main table layout, and ends by running the resize and chart-recalculation handlers
' once. The two LostFocus handlers and the menu handlers run later, in response to the user.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class BstMeng
        Inherits System.Windows.Forms.Form

        Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
            Dim grid As C1FlexGrid
            Dim headerRange As CellRange
            Dim mainStrip As MenuStrip
            Dim layoutGrid As C1FlexGrid
            Dim actionButton As System.Windows.Forms.Button

            Geometry.UiDefaults.CurrentCaption = GetLocalizedText(28132)
            ExecuteHelperAction(Me)
            ' The form is maximized only when the shared StartMaximized flag is set; otherwise the
            ' window state is left unchanged.
            If Geometry.UiDefaults.StartMaximized Then
                SetFormWindowState(Me, FormWindowState.Maximized)
            End If
            ' Key preview lets the form receive key events before the focused control does.
            SetFormKeyPreview(Me, True)
            ExecuteHelperCleanup(GetPrimaryFlexChart(Me))
            ExecuteHelperCleanup(GetSecondFlexChart(Me))
            ' The point count is set before RecalculateCharts runs at the end of this handler.
            _pointCount = 30
            SetControlEnabled(GetDemand(Me), True)
            SetControlEnabled(GetC1TextBox(Me), True)
            SetTextBoxText(GetDemand(Me), GetLocalizedText(2200))
            SetTextBoxText(GetC1TextBox(Me), GetLocalizedText(28086))
            SetTextBoxText(GetC3TextBox(Me), GetLocalizedText(2208))
            SetControlVisible(GetPrimaryScrollBar(Me), False)
            SetControlVisible(GetSecondScrollBar(Me), False)
            SetControlVisible(GetThirdScrollBar(Me), False)

            grid = DirectCast(GetSecondList(Me), C1FlexGrid)
            ' One row, one column and no fixed rows or columns leave exactly one normal cell,
            ' (0,0), which is then styled and filled as a header.
            SetRowCount2(GetGridRows(grid), 1)
            SetRowFixedCount(GetGridRows(grid), 0)
            SetColumnCount2(GetGridCols(grid), 1)
            SetColumnFixedCount(GetGridCols(grid), 0)
            ' The range runs from column 0 to column count minus 1; with one column that is 0 to
            ' 0, so it covers just cell (0,0).
            headerRange = GetGridCellRange(grid, 0, 0, 0, GetColumnCount(GetGridCols(grid)) - 1)
            SetCellStyleBackColor(headerRange.StyleNew, Helpers.FlexGridHelpers.AccentColor)
            SetCellStyleForeColor(headerRange.StyleNew, GetBlueColor())
            SetGridCellValue(GetSecondList(Me), 0, 0, Localization.SharedState.GridHeaderText)
            SetScrollableScrollBars(grid, ScrollBars.Vertical)
            Dim firstColumn As Object = GetColumnAt(GetGridCols(grid), 0)
            Dim gridSize As Size = GetControlClientSize(grid)
            ' The only column is given the grid's full client width, so it fills the visible area.
            SetColumnWidth(firstColumn, gridSize.Width)
            SetScrollableBorderStyle(grid, Geometry.UiDefaults.DefaultBorderStyle)
            Dim gridStyles As Object = GetGridStyles(grid)
            SetCellBorderStyle(GetCellBorder(GetNormalCellStyle(gridStyles)), BorderStyleEnum.None)
            SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(gridStyles)), BorderStyleEnum.None)
            SetCellBorderStyle(GetCellBorder(GetFixedCellStyle(gridStyles)), BorderStyleEnum.Flat)
            SetCellStyleBackColor(GetEmptyAreaStyle(gridStyles), GetWindowBackgroundColor())
            SetCellStyleBackColor(GetEditorCellStyle(gridStyles), GetGreenYellowColor())
            SetGridHighLight(grid, HighLightEnum.Never)
            SetGridAllowMerging(grid, AllowMergingEnum.Spill)
            SetAllowEditing(grid, False)
            SetContextMenuStrip(grid, GetPrimaryContextMenu(Me))
            ' Row and column -1 lie outside the grid's cells. Any exception from this selection is
            ' caught and ignored, so the rest of the load still runs.
            Try
                SelectGridRange(grid, -1, -1)
            Catch ex As Exception
            End Try

            mainStrip = DirectCast(GetMainMenu(Me), MenuStrip)
            ' Each new Font keeps the old name, style and unit and changes only the size, to
            ' Scale10. The same pattern is used for the labels, text boxes, grid and button below.
            SetToolStripFont(mainStrip, New Font(CStr(GetFontName(GetToolStripFont(mainStrip))), Geometry.UiDefaults.Scale10, GetFontStyle(GetToolStripFont(mainStrip)), GetFontUnit(GetToolStripFont(mainStrip))))
            SetToolStripAutoSize(mainStrip, True)

            ' Only labels and text boxes that sit directly in the main table layout are rescaled;
            ' other control types are skipped.
            For Each ctl As Control In GetLayoutControls(GetMainTableLayout(Me))
                If TypeOf ctl Is Label Then
                    SetControlFont(ctl, New Font(CStr(GetFontName(GetControlFont(ctl))), Geometry.UiDefaults.Scale10, GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
                End If
                If TypeOf ctl Is TextBox Then
                    SetControlFont(ctl, New Font(CStr(GetFontName(GetControlFont(ctl))), Geometry.UiDefaults.Scale10, GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
                End If
            Next

            ' This is the same second-list grid cast at the start, now cast again to set its font.
            layoutGrid = DirectCast(GetSecondList(Me), C1FlexGrid)
            SetGridFont(layoutGrid, New Font(CStr(GetFontName(GetGridFont(layoutGrid))), Geometry.UiDefaults.Scale10, GetFontStyle(GetGridFont(layoutGrid)), GetFontUnit(GetGridFont(layoutGrid))))

            actionButton = DirectCast(GetPrimaryButton(Me), System.Windows.Forms.Button)
            SetButtonUseVisualStyleBackColor(actionButton, False)
            SetButtonFlatStyle(actionButton, FlatStyle.Flat)
            SetFlatBorderSize(GetButtonFlatAppearance(actionButton), 1)
            SetFlatBorderColor(GetButtonFlatAppearance(actionButton), CType(Geometry.UiDefaults.ButtonBorderColor, Color))
            SetButtonBackColor(actionButton, CType(Geometry.UiDefaults.ButtonBackColor, Color))
            ' The 120 by 30 size is set before AutoSize is switched on, so it acts as the starting
            ' size that AutoSize may change.
            SetControlWidth(actionButton, 120)
            SetControlHeight(actionButton, 30)
            SetControlFont(actionButton, New Font(CStr(GetFontName(GetControlFont(actionButton))), Geometry.UiDefaults.Scale10, GetFontStyle(GetControlFont(actionButton)), GetFontUnit(GetControlFont(actionButton))))
            SetButtonAutoSize(actionButton, True)
            AddMouseEnterHandler(actionButton, New EventHandler(AddressOf pomall.Button_MouseEnter))
            AddMouseLeaveHandler(actionButton, New EventHandler(AddressOf pomall.Button_MouseLeave))

            ' This runs after the button setup, so every text box in the layout gets the Numein
            ' key filter.
            For Each ctl As Control In GetLayoutControls(GetMainTableLayout(Me))
                If TypeOf ctl Is TextBox Then
                    AttachKeyPressHandler(ctl, New KeyPressEventHandler(AddressOf Numein))
                End If
            Next
            ' Both handlers are called with Nothing arguments so layout and charts are computed
            ' once at load, without a real event.
            OnFormResize(Nothing, Nothing)
            RecalculateCharts(Nothing, Nothing)
        End Sub

        Private Sub ValidateStorageCost(sender As Object, e As EventArgs) Handles txtC1.LostFocus
            ' Any parsed value of zero or below, for example 0 or -5, shows the error message and
            ' puts the default text back.
            If GetHelperFloat(GetTextBoxText(GetC1TextBox(Me))) <= 0 Then
                MsgBox(Localization.SharedState.MessagePrefix & GetLocalizedText(28152), MsgBoxStyle.Critical, GetFormText(Me))
                SetTextBoxText(GetC1TextBox(Me), GetLocalizedText(28086))
            End If
        End Sub

        Private Sub ValidateOrderCost(sender As Object, e As EventArgs) Handles txtC3.LostFocus
            If GetHelperFloat(GetTextBoxText(GetC3TextBox(Me))) <= 0 Then
                MsgBox(Localization.SharedState.MessagePrefix & GetLocalizedText(28152), MsgBoxStyle.Critical, GetFormText(Me))
                SetTextBoxText(GetC3TextBox(Me), GetLocalizedText(28086))
            End If
        End Sub

        Public Sub Numein(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
            ' Clearing the error first means an accepted key removes the marker left by an earlier
            ' rejected key.
            SetValidationError(GetErrorProvider(Me), DirectCast(sender, Control), "")
            ' A key passes if it is a digit, a control character such as backspace, or the
            ' DefaultValue character when a late-bound call on the sender returns -1. The property
            ' and method names for that call come from localized texts. Because VB's Or and And do
            ' not short-circuit, the late-bound call runs on every key press.
            If Not (IsDigitChar(GetPressedKeyChar(e)) Or IsControlChar(GetPressedKeyChar(e)) Or (GetPressedKeyChar(e) = Geometry.UiDefaults.DefaultValue And CallByName(CallByName(sender, GetLocalizedText(2510), CallType.Get), GetLocalizedText(2522), CallType.Method, Geometry.UiDefaults.DefaultValue) = -1)) Then
                ' A rejected key gets an error marker, and setting Handled stops the character
                ' from reaching the text box.
                SetValidationError(GetErrorProvider(Me), DirectCast(sender, Control), Localization.SharedState.OkOnly2)
                SetKeyPressHandled(e, True)
            End If
        End Sub

        Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
            ' Adds under the same key that OnExcelSaveClick removes.
            AddSharedHandler(DirectCast(GetMenuSourceControl(GetPrimaryContextMenu(Me)), C1FlexGrid), GetLocalizedText(2540))
        End Sub

        ''' <summary>
        ''' The grid is whichever control opened the primary context menu; DirectCast throws if that
        ''' control is not a C1FlexGrid.
        ''' </summary>
        Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
            RemoveSharedHandler(DirectCast(GetMenuSourceControl(GetPrimaryContextMenu(Me)), C1FlexGrid), GetLocalizedText(2540))
        End Sub

        Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click
            Dim rowCount As Integer
            Dim colCount As Integer
            ' The counts stay 0 unless the menu's source control has the matching name. For the
            ' second list after load they would be 1 and 1.
            If GetControlName(GetMenuSourceControl(GetPrimaryContextMenu(Me))) = GetLocalizedText(20636) Then
                rowCount = GetRowCount(GetGridRows(GetSecondList(Me)))
                colCount = GetColumnCount(GetGridCols(GetSecondList(Me)))
            End If
            ApplyRowRange(DirectCast(GetMenuSourceControl(GetPrimaryContextMenu(Me)), C1FlexGrid), rowCount, colCount)
        End Sub

        ''' <summary>
        ''' This handler differs from OnCopyClick only in calling ApplyColumnRange instead of
        ''' ApplyRowRange.
        ''' </summary>
        Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
            Dim rowCount As Integer
            Dim colCount As Integer
            If GetControlName(GetMenuSourceControl(GetPrimaryContextMenu(Me))) = GetLocalizedText(20636) Then
                rowCount = GetRowCount(GetGridRows(GetSecondList(Me)))
                colCount = GetColumnCount(GetGridCols(GetSecondList(Me)))
            End If
            ' Uses the same name check and zero defaults as OnCopyClick.
            ApplyColumnRange(DirectCast(GetMenuSourceControl(GetPrimaryContextMenu(Me)), C1FlexGrid), rowCount, colCount)
        End Sub

    End Class
End Namespace
