' Prepares the form on load by resetting its arrays and controls and loading a built-in sample
' network of 8 activities: durations, predecessor and successor lists, a two-column per-activity
' matrix and node positions. It then configures the result, system and list grids and rebuilds
' fonts at the shared scale. Most sample values go into shared fields of Geometry.UiDefaults
' rather than locals, so they persist after the handler returns. The order matters: _activityCount
' is set before the grids are sized from it, and the sample tables are filled before
' FillResourceGrid runs. The tab control is hidden at the start and shown again only by the last
' line.
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class RCPSPinventory
    Inherits Form

    Private Sub OnFormLoad(sender As Object, e As EventArgs)
        Dim i As Integer
        Dim j As Integer
        Dim u As Size
        Dim range As CellRange
        Dim styles As Object
        Dim errorStyle As Object
        Dim resultGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim systemGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim listGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim menu As MenuStrip
        Dim tabs As TabControl
        Dim btn As Button

        Geometry.UiDefaults.StatusText = GetResourceByIndex(175866)
        ' The tab control stays hidden while every grid, font and layout step below runs, and is
        ' made visible again only at the very end.
        SetControlVisible(GetTabControl1(Me), False)
        CenterForm(Me)
        If Geometry.UiDefaults.StartMaximized Then
            SetWindowState(Me, FormWindowState.Maximized)
        End If
        ' With KeyPreview on, the form sees key events before the focused control does.
        SetKeyPreview(Me, True)
        SetToolStripItemVisible(GetBerechnungenToolStripMenuItem(Me), False)
        MIPanschalten()
        ClearFlow(GetAddFlowControl(Me))
        RefreshControl(GetAddFlowControl(Me))
        ResetArrays()
        ClearArrayRange(ResourceTypes, 0, ResourceTypes.Length)
        ClearArrayRange(_timestamps, 0, _timestamps.Length)
        SetButtonText(GetFirstButton(Me), ConcatStrings(GetResourceByIndex(5418), Localization.SharedState.StartCaption))
        SetControlEnabled(GetFirstButton(Me), True)
        SetLabelText(GetNextLabel(Me), GetResourceByIndex(109322))
        SetTextBoxText(GetNpBox(Me), GetResourceByIndex(2194))
        ' Everything sized per activity below uses this count. With 8 activities each grid gets 9
        ' rows, a header row 0 plus rows 1 to 8.
        _activityCount = 8
        UpdateMenuRendererColors()
        ResultCount = 0

        ' Slot 0 is never touched, because these tables are used from index 1. The arrays must
        ' accept index 20, or this loop throws.
        For i = 1 To 20
            Geometry.UiDefaults.Durations(i) = 0
            Geometry.UiDefaults.ChildCounts(i) = 0
            ColorIndexes(i) = 0
        Next

        For i = 1 To 20
            For j = 1 To 20
                _precedenceMatrix(i, j) = 0
            Next
        Next

        ' Labels are built for 30 slots although only the first _activityCount are shown. Each
        ' label is a resource prefix followed by the formatted number, so slot 3 ends with "3".
        For i = 1 To 30
            Geometry.UiDefaults.LabelTexts(i) = ConcatStrings(GetResourceByIndex(175896), FormatValue(i, ""))
        Next

        _lineCount = 0
        SetButtonText(GetFirstButton(Me), ConcatStrings(GetResourceByIndex(5418), Localization.SharedState.StartCaption))
        SetControlVisible(GetNextButton(Me), False)

        ' The first and last activities get 0 here, as they do in Durations below. They bracket
        ' the sample network as its single start and single end.
        Geometry.UiDefaults.Factors(1) = 0
        Geometry.UiDefaults.Factors(2) = 3
        Geometry.UiDefaults.Factors(3) = 9
        Geometry.UiDefaults.Factors(4) = 4
        Geometry.UiDefaults.Factors(5) = 7
        Geometry.UiDefaults.Factors(6) = 6
        Geometry.UiDefaults.Factors(7) = 5
        Geometry.UiDefaults.Factors(8) = 0

        Geometry.UiDefaults.Durations(1) = 0
        Geometry.UiDefaults.Durations(2) = 1
        Geometry.UiDefaults.Durations(3) = 1
        Geometry.UiDefaults.Durations(4) = 2
        Geometry.UiDefaults.Durations(5) = 1
        Geometry.UiDefaults.Durations(6) = 1
        Geometry.UiDefaults.Durations(7) = 2
        Geometry.UiDefaults.Durations(8) = 2

        ' Row i lists the predecessors of activity i, so activity 4 waits for 2 and 3, and
        ' activity 8 waits for 4 and 7. Activity 1 has no entry, which makes it the only start.
        Geometry.UiDefaults.PredecessorTable(2, 1) = 1
        Geometry.UiDefaults.PredecessorTable(3, 1) = 1
        Geometry.UiDefaults.PredecessorTable(4, 1) = 2
        Geometry.UiDefaults.PredecessorTable(4, 2) = 3
        Geometry.UiDefaults.PredecessorTable(5, 1) = 1
        Geometry.UiDefaults.PredecessorTable(6, 1) = 1
        Geometry.UiDefaults.PredecessorTable(7, 1) = 5
        Geometry.UiDefaults.PredecessorTable(7, 2) = 6
        Geometry.UiDefaults.PredecessorTable(8, 1) = 4
        Geometry.UiDefaults.PredecessorTable(8, 2) = 7

        ' Each count equals the number of filled entries in the matching row of Ranks below.
        ' Activity 1 has four, and activity 8 has none.
        Geometry.UiDefaults.ChildCounts(1) = 4
        Geometry.UiDefaults.ChildCounts(2) = 1
        Geometry.UiDefaults.ChildCounts(3) = 1
        Geometry.UiDefaults.ChildCounts(4) = 1
        Geometry.UiDefaults.ChildCounts(5) = 1
        Geometry.UiDefaults.ChildCounts(6) = 1
        Geometry.UiDefaults.ChildCounts(7) = 1
        Geometry.UiDefaults.ChildCounts(8) = 0

        ' Ranks is the exact inverse of PredecessorTable. For example, 1 precedes 2, 3, 5 and 6,
        ' and those are the activities whose predecessor rows contain 1. Editing one table without
        ' the other, or without ChildCounts, leaves the sample network disagreeing with itself.
        Geometry.UiDefaults.Ranks(1, 1) = 2
        Geometry.UiDefaults.Ranks(1, 2) = 3
        Geometry.UiDefaults.Ranks(1, 3) = 5
        Geometry.UiDefaults.Ranks(1, 4) = 6
        Geometry.UiDefaults.Ranks(2, 1) = 4
        Geometry.UiDefaults.Ranks(3, 1) = 4
        Geometry.UiDefaults.Ranks(4, 1) = 8
        Geometry.UiDefaults.Ranks(5, 1) = 7
        Geometry.UiDefaults.Ranks(6, 1) = 7
        Geometry.UiDefaults.Ranks(7, 1) = 8

        ' Activities 3 and 6 get index 2 and all others get 1.
        ColorIndexes(1) = 1
        ColorIndexes(2) = 1
        ColorIndexes(3) = 2
        ColorIndexes(4) = 1
        ColorIndexes(5) = 1
        ColorIndexes(6) = 2
        ColorIndexes(7) = 1
        ColorIndexes(8) = 1

        SecondaryLabels(1) = 1
        SecondaryLabels(2) = 1
        SecondaryLabels(3) = 1
        SecondaryLabels(4) = 1
        SecondaryLabels(5) = 1
        SecondaryLabels(6) = 1
        SecondaryLabels(7) = 1
        SecondaryLabels(8) = 1

        ' Only the second index's values 1 and 2 are filled, matching _resourceCount = 2 below. In
        ' column 1 every activity has 1, and in column 2 only activities 3, 4 and 5 have 1. The 20
        ' by 20 block was zeroed above, so all other cells stay 0.
        _precedenceMatrix(1, 1) = 1
        _precedenceMatrix(2, 1) = 1
        _precedenceMatrix(3, 1) = 1
        _precedenceMatrix(4, 1) = 1
        _precedenceMatrix(5, 1) = 1
        _precedenceMatrix(6, 1) = 1
        _precedenceMatrix(7, 1) = 1
        _precedenceMatrix(8, 1) = 1
        _precedenceMatrix(1, 2) = 0
        _precedenceMatrix(2, 2) = 0
        _precedenceMatrix(3, 2) = 1
        _precedenceMatrix(4, 2) = 1
        _precedenceMatrix(5, 2) = 1
        _precedenceMatrix(6, 2) = 0
        _precedenceMatrix(7, 2) = 0
        _precedenceMatrix(8, 2) = 0

        _resourceCount = 2
        ' Two entries are filled, one for each of the two columns counted by _resourceCount.
        ActivityStarts(1) = 1
        ActivityStarts(2) = 1
        ScheduleHorizon = 4
        ' The text box shows the same count that the sample tables are built for, so the displayed
        ' value starts in step with the data.
        SetTextBoxText(GetNrBox(Me), _resourceCount.ToString())
        ' Both grids get _activityCount + 1 rows before FillResourceGrid runs and before cells up
        ' to row _activityCount are styled or written.
        SetGridRowCount(GetGridRows(GetSystemGrid(Me)), _activityCount + 1)
        SetGridRowCount(GetGridRows(GetResultGrid(Me)), _activityCount + 1)
        FillResourceGrid()
        ' Shades column 1 of the system grid for rows 1 to 8. The header row 0 keeps its own
        ' style.
        range = GetCellRangeAt(GetSystemGrid(Me), 1, 1, _activityCount, 1)
        SetCellBackColor(range.StyleNew, GetInfoColor())

        ' The first column rises by 144 for each level of the precedence graph: activity 1 is at
        ' 16, activities 2, 3, 5 and 6 at 208, activities 4 and 7 at 352, and activity 8 at 496. A
        ' new activity placed at the wrong level breaks that stepping.
        Geometry.UiDefaults.Sizes(1, 1) = 16
        Geometry.UiDefaults.Sizes(2, 1) = 208
        Geometry.UiDefaults.Sizes(3, 1) = 208
        Geometry.UiDefaults.Sizes(4, 1) = 352
        Geometry.UiDefaults.Sizes(5, 1) = 208
        Geometry.UiDefaults.Sizes(6, 1) = 208
        Geometry.UiDefaults.Sizes(7, 1) = 352
        Geometry.UiDefaults.Sizes(8, 1) = 496
        Geometry.UiDefaults.Sizes(1, 2) = 208
        Geometry.UiDefaults.Sizes(2, 2) = 16
        Geometry.UiDefaults.Sizes(3, 2) = 128
        Geometry.UiDefaults.Sizes(4, 2) = 64
        Geometry.UiDefaults.Sizes(5, 2) = 224
        Geometry.UiDefaults.Sizes(6, 2) = 336
        Geometry.UiDefaults.Sizes(7, 2) = 256
        Geometry.UiDefaults.Sizes(8, 2) = 192

        ' Six colors are filled, indexed from 1.
        _activityColors(1) = GetPaleGreenColor()
        _activityColors(2) = GetMediumSpringGreenColor()
        _activityColors(3) = GetLightSkyBlueColor()
        _activityColors(4) = GetCornflowerBlueColor()
        _activityColors(5) = GetYellowColor()
        _activityColors(6) = GetRedColor()

        SetButtonText(GetFirstButton(Me), ConcatStrings(GetResourceByIndex(5418), Localization.SharedState.StartCaption))
        SetControlVisible(GetAddFlowControl(Me), True)
        _iterationCount = 0
        _maxIterations = -1

        '-- Ergebnisgitter
        resultGrid = CType(GetResultGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        ' With no fixed rows or columns, row 0 and column 0 are ordinary cells. Their header look
        ' comes only from the explicit styling further down.
        SetFixedRows(GetGridRows(resultGrid), 0)
        SetColumnCount(GetGridColumns(resultGrid), 6)
        SetFixedColumns(GetGridColumns(resultGrid), 0)
        SetScrollBorderStyle(resultGrid, Geometry.UiDefaults.DefaultBorderStyle)
        styles = GetGridStyles(resultGrid)
        SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(styles)), BorderStyleEnum.None)
        SetCellBorderStyle(GetCellBorder(GetFixedStyle(styles)), BorderStyleEnum.Flat)
        SetCellBackColor(GetEmptyAreaStyle(styles), GetWindowColor())
        SetCellBackColor(GetStyleEditor(styles), GetGreenYellowColor())
        SetAllowEditing(resultGrid, False)
        SetHighLight(resultGrid, HighLightEnum.Never)
        SetAllowMerging(resultGrid, AllowMergingEnum.Spill)
        ' The added style is named by a resource string and drawn black on red. The name is what
        ' lets cells pick it up later.
        errorStyle = AddStyle(GetGridStyles(resultGrid), GetResourceByIndex(57444))
        SetCellForeColor(errorStyle, GetBlackColor())
        SetCellBackColor(errorStyle, GetRedColor())
        SetGridCell(GetResultGrid(Me), 0, 0, Localization.SharedState.ActivityHeader)
        For i = 1 To _activityCount
            SetGridCell(GetResultGrid(Me), i, 0, Geometry.UiDefaults.LabelTexts(i))
        Next
        ' Columns 1 and 2 get green text, 3 and 4 red, and 5 blue, for the activity rows only.
        range = GetCellRangeAt(GetResultGrid(Me), 1, 1, _activityCount, 2)
        SetCellForeColor(range.StyleNew, GetGreenColor())
        range = GetCellRangeAt(GetResultGrid(Me), 1, 3, _activityCount, 4)
        SetCellForeColor(range.StyleNew, GetRedColor())
        range = GetCellRangeAt(GetResultGrid(Me), 1, 5, _activityCount, 5)
        SetCellForeColor(range.StyleNew, GetBlueColor())
        ' Every column gets an equal share of the client width, and CInt rounds to the nearest
        ' even number on ties. A 605-pixel client over 6 columns gives 100.83, rounded to 101, so
        ' the columns together can slightly exceed the visible width.
        For i = 0 To GetColumnCount(GetGridColumns(resultGrid)) - 1
            SetTextAlign(GetGridColumnAt(GetGridColumns(resultGrid), i), TextAlignEnum.CenterCenter)
            SetTextAlignFixed(GetGridColumnAt(GetGridColumns(resultGrid), i), TextAlignEnum.CenterCenter)
            u = GetControlClientSize(resultGrid)
            SetColumnWidth(GetGridColumnAt(GetGridColumns(resultGrid), i), CInt(u.Width / GetColumnCount(GetGridColumns(resultGrid))))
        Next
        ' Clearing only content keeps the styles set above. The header text and activity labels
        ' therefore have to be written again right after.
        ClearGrid(resultGrid, ClearFlags.Content)
        SetGridCell(GetResultGrid(Me), 0, 0, Localization.SharedState.ActivityHeader)
        ' Each header combines a localized caption with the same resource suffix.
        SetGridCell(GetResultGrid(Me), 0, 1, ConcatStrings(Localization.SharedState.ResultHeader1, GetResourceByIndex(175842)))
        SetGridCell(GetResultGrid(Me), 0, 2, ConcatStrings(Localization.SharedState.ResultHeader2, GetResourceByIndex(175842)))
        SetGridCell(GetResultGrid(Me), 0, 3, ConcatStrings(Localization.SharedState.ResultHeader3, GetResourceByIndex(175842)))
        SetGridCell(GetResultGrid(Me), 0, 4, ConcatStrings(Localization.SharedState.ResultHeader4, GetResourceByIndex(175842)))
        SetGridCell(GetResultGrid(Me), 0, 5, ConcatStrings(Localization.SharedState.ResultHeader5, GetResourceByIndex(175842)))
        For i = 1 To _activityCount
            SetGridCell(GetResultGrid(Me), i, 0, Geometry.UiDefaults.LabelTexts(i))
        Next
        SetControlContextMenuStrip(resultGrid, GetContextMenuStrip1(Me))
        ' Because row 0 is not fixed, it gets its header colors through a cell range spanning
        ' every column.
        range = GetCellRangeAt(resultGrid, 0, 0, 0, GetColumnCount(GetGridColumns(resultGrid)) - 1)
        SetCellBackColor(range.StyleNew, Helpers.FlexGridHelpers.AccentColor)
        SetCellForeColor(range.StyleNew, GetBlueColor())

        '-- Systemgitter
        systemGrid = CType(GetSystemGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        SetFixedRows(GetGridRows(systemGrid), 0)
        SetFixedColumns(GetGridColumns(systemGrid), 0)
        SetScrollBorderStyle(systemGrid, Geometry.UiDefaults.DefaultBorderStyle)
        styles = GetGridStyles(systemGrid)
        SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(styles)), BorderStyleEnum.None)
        SetCellBorderStyle(GetCellBorder(GetFixedStyle(styles)), BorderStyleEnum.Flat)
        SetCellBackColor(GetEmptyAreaStyle(styles), GetWindowColor())
        SetCellBackColor(GetStyleEditor(styles), GetGreenYellowColor())
        SetHighLight(systemGrid, HighLightEnum.Never)
        SetAllowMerging(systemGrid, AllowMergingEnum.Spill)
        ' Ten columns are created but only columns 0 to 3 receive header text. Editing is not
        ' switched off here, unlike the result and list grids.
        SetColumnCount(GetGridColumns(systemGrid), 10)
        SetGridCell(GetSystemGrid(Me), 0, 0, Localization.SharedState.ActivityHeader)
        SetGridCell(GetSystemGrid(Me), 0, 1, ConcatStrings(Localization.SharedState.SystemHeader1, GetResourceByIndex(54544)))
        SetGridCell(GetSystemGrid(Me), 0, 2, ConcatStrings(Localization.SharedState.SystemHeader2, GetResourceByIndex(180782)))
        SetGridCell(GetSystemGrid(Me), 0, 3, ConcatStrings(Localization.SharedState.SystemHeader3, GetResourceByIndex(180782)))
        For i = 1 To _activityCount
            SetGridCell(GetSystemGrid(Me), i, 0, Geometry.UiDefaults.LabelTexts(i))
        Next
        For i = 0 To GetColumnCount(GetGridColumns(systemGrid)) - 1
            SetTextAlign(GetGridColumnAt(GetGridColumns(systemGrid), i), TextAlignEnum.CenterCenter)
            SetTextAlignFixed(GetGridColumnAt(GetGridColumns(systemGrid), i), TextAlignEnum.CenterCenter)
            u = GetControlClientSize(systemGrid)
            SetColumnWidth(GetGridColumnAt(GetGridColumns(systemGrid), i), CInt(u.Width / GetColumnCount(GetGridColumns(systemGrid))))
        Next
        SetControlContextMenuStrip(systemGrid, GetContextMenuStrip1(Me))
        range = GetCellRangeAt(systemGrid, 0, 0, 0, GetColumnCount(GetGridColumns(systemGrid)) - 1)
        SetCellBackColor(range.StyleNew, Helpers.FlexGridHelpers.AccentColor)
        SetCellForeColor(range.StyleNew, GetBlueColor())

        '-- Liste
        listGrid = CType(GetList2Grid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        SetScrollBorderStyle(listGrid, Geometry.UiDefaults.DefaultBorderStyle)
        styles = GetGridStyles(listGrid)
        SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(styles)), BorderStyleEnum.None)
        SetCellBorderStyle(GetCellBorder(GetFixedStyle(styles)), BorderStyleEnum.Flat)
        SetCellBackColor(GetEmptyAreaStyle(styles), GetWindowColor())
        SetCellBackColor(GetStyleEditor(styles), GetGreenYellowColor())
        SetAllowEditing(listGrid, False)
        SetHighLight(listGrid, HighLightEnum.Never)
        SetAllowMerging(listGrid, AllowMergingEnum.Spill)
        SetAllowEditing(listGrid, False)
        SetGridRowCount(GetGridRows(listGrid), 1)
        SetFixedRows(GetGridRows(listGrid), 0)
        SetColumnCount(GetGridColumns(listGrid), 1)
        SetFixedColumns(GetGridColumns(listGrid), 0)
        SetGridCell(GetList2Grid(Me), 0, 0, Localization.SharedState.ListHeader)
        range = GetCellRangeAt(listGrid, 0, 0, 0, GetColumnCount(GetGridColumns(listGrid)) - 1)
        SetCellBackColor(range.StyleNew, Helpers.FlexGridHelpers.AccentColor)
        SetCellForeColor(range.StyleNew, GetBlueColor())
        u = GetControlClientSize(GetList2Grid(Me))
        ' The single column takes the full client width, so no horizontal space is left over.
        SetColumnWidth(GetGridColumnAt(GetGridColumns(listGrid), 0), u.Width)
        SetTextAlign(GetGridColumnAt(GetGridColumns(listGrid), 0), TextAlignEnum.LeftCenter)
        SetTextAlignFixed(GetGridColumnAt(GetGridColumns(listGrid), 0), TextAlignEnum.LeftCenter)
        SetControlContextMenuStrip(listGrid, GetContextMenuStrip1(Me))

        ' Both Gantt controls share one context menu, separate from the one used by the grids.
        SetControlContextMenuStrip(GetFirstGantt(Me), GetContextMenuStrip4(Me))
        SetControlContextMenuStrip(GetSecondGantt(Me), GetContextMenuStrip4(Me))
        ' The value is half the first Gantt control's current width, for example 400 for an
        ' 800-pixel control. It depends on the width at load time.
        _elapsedSeconds = 0.5 * GetControlWidth(GetFirstGantt(Me))
        SelectTabPage(GetTabControl1(Me), 1)

        '-- Schriftgroessen
        menu = CType(GetMenuStrip1(Me), MenuStrip)
        ' Each font is rebuilt with its own name, style and unit, and only the size is replaced by
        ' Geometry.UiDefaults.Scale10. The same pattern repeats for every control below.
        SetToolStripFont(menu, New Font(CStr(GetFontName(GetToolStripFont(menu))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetToolStripFont(menu)), GetFontUnit(GetToolStripFont(menu))))
        SetMenuStripAutoSize(menu, True)
        SetC1SizerSplitterWidth(GetC1Sizer1(Me), 8)
        menu = CType(GetMenuStrip1(Me), MenuStrip)
        SetToolStripFont(menu, New Font(CStr(GetFontName(GetToolStripFont(menu))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetToolStripFont(menu)), GetFontUnit(GetToolStripFont(menu))))
        SetMenuStripAutoSize(menu, True)
        tabs = CType(GetTabControl1(Me), TabControl)
        SetControlFont(tabs, New Font(CStr(GetFontName(GetControlFont(tabs))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(tabs)), GetFontUnit(GetControlFont(tabs))))

        ' Only labels and text boxes inside the table layout panel are rescaled, so other control
        ' types there keep their designer font.
        For Each ctl As Control In GetTablePanelControls(GetTableLayoutPanel1(Me))
            If TypeOf ctl Is Label Then
                SetControlFont(ctl, New Font(CStr(GetFontName(GetControlFont(ctl))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
            End If
            If TypeOf ctl Is TextBox Then
                SetControlFont(ctl, New Font(CStr(GetFontName(GetControlFont(ctl))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
            End If
        Next

        grid = CType(GetSystemGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        SetGridFont(grid, New Font(CStr(GetFontName(GetGridFont(grid))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
        grid = CType(GetResultGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        SetGridFont(grid, New Font(CStr(GetFontName(GetGridFont(grid))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
        grid = CType(GetList2Grid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        SetGridFont(grid, New Font(CStr(GetFontName(GetGridFont(grid))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))

        btn = CType(GetFirstButton(Me), Button)
        SetControlFont(btn, New Font(CStr(GetFontName(GetControlFont(btn))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(btn)), GetFontUnit(GetControlFont(btn))))
        ' AutoSize lets the button grow to fit its text at the new font size.
        SetButtonAutoSize(btn, True)
        btn = CType(GetNextButton(Me), Button)
        SetControlFont(btn, New Font(CStr(GetFontName(GetControlFont(btn))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(btn)), GetFontUnit(GetControlFont(btn))))
        SetButtonAutoSize(btn, True)

        ' Both editable grids share the same key-press handler.
        AddKeyPressEditHandler(GetSystemGrid(Me), New KeyPressEditEventHandler(AddressOf NumeinFG))
        AddKeyPressEditHandler(GetOperationGrid(Me), New KeyPressEditEventHandler(AddressOf NumeinFG))
        ' The layout routine is called directly with no sender or event arguments, after all
        ' column counts and fonts are final.
        ApplyGridLayout(Nothing, Nothing)
        ' Tab page 0 is selected as the last step before the tab control becomes visible, even
        ' though page 1 was selected earlier.
        SetTabControlSelectedIndex(GetTabControl1(Me), 0)
        SetControlVisible(GetTabControl1(Me), True)
    End Sub
End Class
End Namespace
