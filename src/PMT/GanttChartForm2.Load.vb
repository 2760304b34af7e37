' Prepares the Gantt chart form when it first loads: sets window and menu state, seeds the period
' labels and default values, and then styles the system, cost and result grids, the status strip,
' the menu and the table controls. `FillGrid` runs only after every grid and font has been
' configured. The gamma, epsilon and delta fields are then read back from their text boxes, and
' the sizer row is fitted to the system grid's row height. Numeric key-press handlers are wired up
' last, so they apply to the text boxes and to the system and cost grids.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class GanttChartForm2
        Inherits Form

        Private Sub FormLoad(sender As Object, e As EventArgs) Handles Me.Load
            Dim index As Integer
            Dim ctl As Control

            Geometry.UiDefaults.ContextText = ResolveLookupValue(5320)
            ReleaseObject(Me)
            If Geometry.UiDefaults.StartMaximized Then
                SetFormWindowState(Me, FormWindowState.Maximized)
            End If
            SetFormKeyPreview(Me, True)

            ' `_canOpenWithSolution` and the visibility of the open-with-solution menu item both
            ' follow `IsLocked`, so the two stay in step. `UpdateMenuStates` runs only after both
            ' have been set.
            If Helpers.FlexGridHelpers.IsLocked Then
                _canOpenWithSolution = True
                SetToolStripItemVisible(GetOpenWithSolutionMenuItem(Me), True)
            Else
                _canOpenWithSolution = False
                SetToolStripItemVisible(GetOpenWithSolutionMenuItem(Me), False)
            End If
            UpdateMenuStates()

            ' Both arrays are filled from index 1 to 10, and index 0 is not touched. Each label is
            ' the lookup text followed by its number, so index 3 gets that text with "3" appended.
            For index = 1 To 10
                _periodLabels(index) = CStr(ConcatStrings(ResolveLookupValue(5336), index.ToString()))
            Next
            For index = 1 To 10
                Column3Values(index) = 1.0!
            Next

            _iterationCount = 10
            SetTextBoxText(GetNtBox(Me), ResolveLookupValue(5348))
            _columnCount = 4
            _horizon = 0
            SetMenuItemChecked(GetLogMenuItem(Me), False)
            Beispiel(1)
            SelectControl(GetSystemGrid(Me))

            ' The system grid has no fixed rows or columns, and every column is centred for both
            ' normal and fixed styles. Only the single cell (0,0) gets the accent background and
            ' blue text.
            Dim systemGrid As C1FlexGrid = CType(GetSystemGrid(Me), C1FlexGrid)
            SetRowCollectionFixed(GetGridRows(systemGrid), 0)
            SetColumnCollectionFixed(GetGridCols(systemGrid), 0)
            SetRowColTextAlign(GetColumnAt(GetGridCols(systemGrid), 0), TextAlignEnum.CenterCenter)
            SetRowColTextAlignFixed(GetColumnAt(GetGridCols(systemGrid), 0), TextAlignEnum.CenterCenter)
            For index = 1 To GetGridColumnCount(GetGridCols(systemGrid)) - 1
                SetRowColTextAlign(GetColumnAt(GetGridCols(systemGrid), index), TextAlignEnum.CenterCenter)
                SetRowColTextAlignFixed(GetColumnAt(GetGridCols(systemGrid), index), TextAlignEnum.CenterCenter)
            Next
            Dim systemStyles As Object = GetGridStyles(systemGrid)
            SetCellBorderStyle(GetCellStyleBorder(GetCellStyleEmptyArea(systemStyles)), BorderStyleEnum.None)
            SetCellBorderStyle(GetCellStyleBorder(GetCellStyleFixed(systemStyles)), BorderStyleEnum.Flat)
            SetCellBackColor(GetCellStyleEmptyArea(systemStyles), GetWindowColor())
            SetCellBackColor(GetCellStyleEditor(systemStyles), GetGreenYellowColor())
            SetScrollableBorderStyle(systemGrid, Geometry.UiDefaults.DefaultBorderStyle)
            SetGridHighLight(systemGrid, HighLightEnum.Never)
            SetGridAllowMerging(systemGrid, AllowMergingEnum.Spill)
            SetGridAllowSorting(systemGrid, AllowSortingEnum.None)
            SetControlContextMenu(systemGrid, GetContextMenuStripOne(Me))
            Dim systemHeader As CellRange = GetGridCellRange(systemGrid, 0, 0, 0, 0)
            SetCellBackColor(systemHeader.StyleNew, Helpers.FlexGridHelpers.AccentColor)
            SetCellForeColor(systemHeader.StyleNew, GetBlueColor())
            ' `FinishGridSetup` is called for the system grid only, and the cost and result grids
            ' do not get this step.
            FinishGridSetup(systemGrid)

            Dim costGrid As C1FlexGrid = CType(GetCostGrid(Me), C1FlexGrid)
            ' The cost grid has 5 columns if either flag is set, otherwise 3. Column count must be
            ' set before the alignment and width loop below, because that loop's range and width
            ' formula depend on it.
            If Geometry.UiDefaults.IsLockedFlag Or Geometry.UiDefaults.IsDirtyFlag Then
                SetGridColumnCount(GetGridCols(costGrid), 5)
            Else
                SetGridColumnCount(GetGridCols(costGrid), 3)
            End If
            SetRowCollectionFixed(GetGridRows(costGrid), 0)
            SetColumnCollectionFixed(GetGridCols(costGrid), 0)
            SetRowColTextAlign(GetColumnAt(GetGridCols(costGrid), 0), TextAlignEnum.CenterCenter)
            SetRowColTextAlignFixed(GetColumnAt(GetGridCols(costGrid), 0), TextAlignEnum.LeftCenter)
            ' Column 0 is sized to `_iterationCount` (10) before the loop, because the loop
            ' subtracts this width from the client width.
            SetColumnWidth(GetColumnAt(GetGridCols(costGrid), 0), _iterationCount)
            For index = 1 To GetGridColumnCount(GetGridCols(costGrid)) - 1
                SetRowColTextAlign(GetColumnAt(GetGridCols(costGrid), index), TextAlignEnum.CenterCenter)
                SetRowColTextAlignFixed(GetColumnAt(GetGridCols(costGrid), index), TextAlignEnum.CenterCenter)
                ' Each data column gets an equal share of the remaining client width, but never
                ' less than `_iterationCount`. For example, with a client width of 410, column 0
                ' at 10 and 5 columns: (410-10)/4 = 100, and max(10, 100) = 100.
                SetColumnWidth(GetColumnAt(GetGridCols(costGrid), index), CInt(MaxSingle(_iterationCount, CSng((GetControlClientSize(costGrid).Width - GetColumnWidth(GetColumnAt(GetGridCols(costGrid), 0))) / (GetGridColumnCount(GetGridCols(costGrid)) - 1)))))
            Next
            Dim costStyles As Object = GetGridStyles(costGrid)
            SetCellBorderStyle(GetCellStyleBorder(GetCellStyleEmptyArea(costStyles)), BorderStyleEnum.None)
            SetCellBorderStyle(GetCellStyleBorder(GetCellStyleFixed(costStyles)), BorderStyleEnum.Flat)
            SetCellBackColor(GetCellStyleEmptyArea(costStyles), GetWindowColor())
            SetCellBackColor(GetCellStyleEditor(costStyles), GetGreenYellowColor())
            SetScrollableBorderStyle(costGrid, Geometry.UiDefaults.DefaultBorderStyle)
            SetGridHighLight(costGrid, HighLightEnum.Never)
            SetGridAllowMerging(costGrid, AllowMergingEnum.Spill)
            SetGridAllowSorting(costGrid, AllowSortingEnum.None)
            SetControlContextMenu(costGrid, GetContextMenuStripOne(Me))
            ' Unlike the system grid, the header range covers the whole of row 0 across every cost
            ' grid column, so all header cells get the accent colour.
            Dim costHeader As CellRange = GetGridCellRange(costGrid, 0, 0, 0, GetGridColumnCount(GetGridCols(costGrid)) - 1)
            SetCellBackColor(costHeader.StyleNew, Helpers.FlexGridHelpers.AccentColor)
            SetCellForeColor(costHeader.StyleNew, GetBlueColor())

            ' The result grid keeps its existing column count and gets the same alignment and
            ' styling as the cost grid. Its header cells are not given the accent colour.
            Dim resultGrid As C1FlexGrid = CType(GetResultGrid(Me), C1FlexGrid)
            SetRowCollectionFixed(GetGridRows(resultGrid), 0)
            SetColumnCollectionFixed(GetGridCols(resultGrid), 0)
            SetRowColTextAlign(GetColumnAt(GetGridCols(resultGrid), 0), TextAlignEnum.CenterCenter)
            SetRowColTextAlignFixed(GetColumnAt(GetGridCols(resultGrid), 0), TextAlignEnum.LeftCenter)
            For index = 1 To GetGridColumnCount(GetGridCols(resultGrid)) - 1
                SetRowColTextAlign(GetColumnAt(GetGridCols(resultGrid), index), TextAlignEnum.CenterCenter)
                SetRowColTextAlignFixed(GetColumnAt(GetGridCols(resultGrid), index), TextAlignEnum.CenterCenter)
            Next
            Dim resultStyles As Object = GetGridStyles(resultGrid)
            SetCellBorderStyle(GetCellStyleBorder(GetCellStyleEmptyArea(resultStyles)), BorderStyleEnum.None)
            SetCellBorderStyle(GetCellStyleBorder(GetCellStyleFixed(resultStyles)), BorderStyleEnum.Flat)
            SetCellBackColor(GetCellStyleEmptyArea(resultStyles), GetWindowColor())
            SetCellBackColor(GetCellStyleEditor(resultStyles), GetGreenYellowColor())
            SetScrollableBorderStyle(resultGrid, Geometry.UiDefaults.DefaultBorderStyle)
            SetGridHighLight(resultGrid, HighLightEnum.Never)
            SetGridAllowMerging(resultGrid, AllowMergingEnum.Spill)
            SetGridAllowSorting(resultGrid, AllowSortingEnum.None)
            SetControlContextMenu(resultGrid, GetContextMenuStripOne(Me))

            SetToolStripItemText(GetStatusLabel(Me), Nothing)

            ' Fussleiste formatieren
            Dim footerStrip As StatusStrip = CType(GetStatusStrip(Me), StatusStrip)
            ' The status strip's font is rebuilt with the same name, style and unit, and only the
            ' size is changed to `Scale10`. The menu, labels, text boxes, tab control and grids
            ' below are rescaled the same way.
            SetToolStripBackColor(footerStrip, Geometry.UiDefaults.LightBlueColor)
            SetToolStripForeColor(footerStrip, GetWhiteColor())
            SetToolStripFont(footerStrip, New Font(CStr(GetFontName(GetToolStripFont(footerStrip))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetToolStripFont(footerStrip)), GetFontUnit(GetToolStripFont(footerStrip))))

            ' The Gantt control gets context menu four, while all three grids share context menu
            ' one.
            SetControlContextMenu(GetGanttControl(Me), GetContextMenuStripFour(Me))
            RunStartupTask()

            ' Menü-Schriftart formatieren
            Dim mainMenu As MenuStrip = CType(GetMenuStrip(Me), MenuStrip)
            SetToolStripFont(mainMenu, New Font(CStr(GetFontName(GetToolStripFont(mainMenu))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetToolStripFont(mainMenu)), GetFontUnit(GetToolStripFont(mainMenu))))
            SetToolStripAutoSize(mainMenu, True)

            ' Only `Label` and `TextBox` children directly inside the main table layout are
            ' rescaled, and other control types are left at their designer font.
            For Each ctl In GetTableControls(GetMainTableLayout(Me))
                If TypeOf ctl Is Label Then
                    SetControlFont(ctl, New Font(CStr(GetFontName(GetControlFont(ctl))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
                End If
                If TypeOf ctl Is TextBox Then
                    SetControlFont(ctl, New Font(CStr(GetFontName(GetControlFont(ctl))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
                End If
            Next

            Dim tabs As TabControl = CType(GetFirstTabControl(Me), TabControl)
            SetControlFont(tabs, New Font(CStr(GetFontName(GetControlFont(tabs))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(tabs)), GetFontUnit(GetControlFont(tabs))))

            ' Gitter formatieren
            systemGrid = CType(GetSystemGrid(Me), C1FlexGrid)
            SetGridFont(systemGrid, New Font(CStr(GetFontName(GetGridFont(systemGrid))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetGridFont(systemGrid)), GetFontUnit(GetGridFont(systemGrid))))
            costGrid = CType(GetCostGrid(Me), C1FlexGrid)
            _columnCount = 4
            SetGridFont(costGrid, New Font(CStr(GetFontName(GetGridFont(costGrid))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetGridFont(costGrid)), GetFontUnit(GetGridFont(costGrid))))

            ' `FillGrid` is called as if it were an event handler, with no sender or arguments,
            ' after all grid styling and fonts are in place.
            FillGrid(Nothing, Nothing)
            SetToolStripItemText(GetStatusLabel(Me), "")

            ' Each value is written to its text box as formatted text and then parsed back into
            ' its field, so the field holds exactly what the box displays. For example, 0.5 is
            ' formatted, shown, and then re-read as a `Single`.
            SetTextBoxText(GetGammaBox(Me), FormatValue(0.5, ResolveLookupValue(6982)))
            _gamma = ParseStringToSingle(GetTextBoxText(GetGammaBox(Me)))
            SetTextBoxText(GetEpsilonBox(Me), FormatValue(1, ResolveLookupValue(6982)))
            _epsilon = ParseStringToSingle(GetTextBoxText(GetEpsilonBox(Me)))
            SetTextBoxText(GetDeltaBox(Me), FormatValue(1, ResolveLookupValue(6982)))
            _delta = ParseStringToSingle(GetTextBoxText(GetDeltaBox(Me)))
            ' `_divisor` is half the Gantt control's current width, so a control 800 pixels wide
            ' gives 400.
            _divisor = 0.5 * GetControlWidth(GetGanttControl(Me))

            Dim rowHeight As Object = GetRowHeightDisplay(GetRowAt(GetGridRows(GetSystemGrid(Me)), 0))
            ' Sizer row 1 is made tall enough for `_rowCount + 3` system-grid rows plus 3 pixels,
            ' using `_rowCount` as it stands after `FillGrid`. For example, with a row height of
            ' 20 and `_rowCount` of 5: 20 × 8 + 3 = 163.
            SetRowSize(GetSizerRowAt(GetGridRows2(GetSizerGrid(GetPrimarySizer(Me))), 1), ToIntegerValue(AddObjects(MultiplyObjects(BoxFloat(ToSingleValue(rowHeight)), _rowCount + 3), 3)))

            ' `Numein` is attached only to text boxes directly in the main table layout. Text
            ' boxes elsewhere on the form get no key filtering here.
            For Each ctl In GetTableControls(GetMainTableLayout(Me))
                If TypeOf ctl Is TextBox Then
                    AddControlKeyPress(ctl, New KeyPressEventHandler(AddressOf Numein))
                End If
            Next

            ' The two grids get separate edit-time key handlers, `NumeinFG` for the system grid
            ' and `NumeinFGE` for the cost grid. The result grid gets none.
            AddGridKeyPressEdit(GetSystemGrid(Me), New KeyPressEditEventHandler(AddressOf NumeinFG))
            AddGridKeyPressEdit(GetCostGrid(Me), New KeyPressEditEventHandler(AddressOf NumeinFGE))
        End Sub

    End Class
End Namespace
