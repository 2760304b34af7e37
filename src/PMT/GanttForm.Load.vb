' Sets up the Gantt form when it loads. It places the window, clears the flow diagram and result
' state, loads a fixed eight-row sample network, configures the three grids and the chart's
' context menu, and then applies the Scale10 font size. The sample data goes into shared tables on
' Geometry.UiDefaults and into the form's own arrays before the grids are sized, because the grids
' take their row count from RowCount and their row labels from LabelTexts. Each grid follows the
' same pattern: styles, column count, a header row 0 filled and coloured through a cell range,
' then columns of equal width. The method ends with ResizeGridColumns and bild3, called only after
' every setting above is in place.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class GanttForm
        Inherits System.Windows.Forms.Form

        Private Sub OnFormLoad(ByVal sender As Object, ByVal e As EventArgs)
            Dim idx As Integer
            Dim systemRange As CellRange
            Dim ctl As Control
            Dim ergebGrid As C1FlexGrid
            Dim resultRange As CellRange
            Dim ergebHeader As CellRange
            Dim glsysGrid As C1FlexGrid
            Dim glsysHeader As CellRange
            Dim listGrid As C1FlexGrid
            Dim listHeader As CellRange
            Dim mainMenu As MenuStrip
            Dim mainMenu2 As MenuStrip
            Dim tabs As TabControl
            Dim lbl As Control
            Dim txt As Control
            Dim glsysFontGrid As C1FlexGrid
            Dim ergebFontGrid As C1FlexGrid
            Dim listFontGrid As C1FlexGrid
            Dim startButton As Button
            Dim nextButton As Button
            Dim gridSize As Size

            ' The title comes from the resource table, not from a literal, so it follows the
            ' active resource language.
            Geometry.UiDefaults.TitleText = GetResourceObject(175866)
            CenterForm(Me)
            ' Maximizing happens after centring, so the centred position is kept as the restore
            ' position when StartMaximized is set.
            If Geometry.UiDefaults.StartMaximized Then
                SetWindowState(Me, FormWindowState.Maximized)
            End If
            SetKeyPreview(Me, True)
            MIPanschalten()
            ClearFlow(GetAddFlowControl(Me))
            RefreshControl(GetAddFlowControl(Me))
            ResetResultValues()
            ' Both per-row work arrays are zeroed over their whole length, whatever size they were
            ' given elsewhere, so no counts or ticks from an earlier run remain.
            ClearArray(_predecessorCounts, 0, _predecessorCounts.Length)
            ClearArray(_durationTicks, 0, _durationTicks.Length)
            SetButtonBaseText(GetButton1(Me), ConcatStrings(GetResourceObject(5418), Localization.SharedState.ButtonSuffix))
            SetControlEnabled(GetButton1(Me), True)
            SetLabelText(GetNextLabel(Me), GetResourceObject(109322))
            SetTextBoxText(GetNpBox(Me), GetResourceObject(2194))
            ' RowCount drives every row-based loop and grid size below. A value of 8 fits within
            ' the 1–20 range reset in the next loop and within the 1–30 labels built after it.
            RowCount = 8
            UpdateMenuRendererColors()
            _selectedIndex = 0

            ' Clears the per-row tables for indices 1 to 20 before the sample values overwrite
            ' indices 1 to 8, so nothing from a larger earlier network survives above row 8.
            For idx = 1 To 20
                Geometry.UiDefaults.Durations(idx) = 0
                Geometry.UiDefaults.ChildCounts(idx) = 0
                Levels(idx) = 0
            Next

            ' Builds one label for each of 30 possible rows from a resource prefix plus the index.
            ' For example, index 3 gives the prefix followed by the formatted 3. Rows 1..RowCount
            ' of the grids show these labels.
            For idx = 1 To 30
                Geometry.UiDefaults.LabelTexts(idx) = ConcatStrings(GetResourceObject(175896), FormatValue(idx, ""))
            Next

            ' _rowCount is a separate field from RowCount and is reset to zero here, while
            ' RowCount stays at 8.
            _rowCount = 0
            SetButtonBaseText(GetButton1(Me), ConcatStrings(GetResourceObject(5418), Localization.SharedState.ButtonSuffix))
            SetControlVisible(GetNextButton(Me), False)

            ' Sample values, one per row 1..8. Rows 1 and 8 both get 0.
            Geometry.UiDefaults.Factors(1) = 0.0F
            Geometry.UiDefaults.Factors(2) = 3.0F
            Geometry.UiDefaults.Factors(3) = 9.0F
            Geometry.UiDefaults.Factors(4) = 4.0F
            Geometry.UiDefaults.Factors(5) = 7.0F
            Geometry.UiDefaults.Factors(6) = 6.0F
            Geometry.UiDefaults.Factors(7) = 5.0F
            Geometry.UiDefaults.Factors(8) = 0.0F

            ' Sample durations for rows 1..8. Row 1 is the only one with 0.
            Geometry.UiDefaults.Durations(1) = 0
            Geometry.UiDefaults.Durations(2) = 1
            Geometry.UiDefaults.Durations(3) = 1
            Geometry.UiDefaults.Durations(4) = 2
            Geometry.UiDefaults.Durations(5) = 1
            Geometry.UiDefaults.Durations(6) = 1
            Geometry.UiDefaults.Durations(7) = 2
            Geometry.UiDefaults.Durations(8) = 2

            ' Sample predecessor table, indexed (row, slot) with the predecessor row as the value.
            ' Row 1 has no entry. Rows 4, 7 and 8 each have two predecessors: 4 depends on 2 and
            ' 3, 7 on 5 and 6, and 8 on 4 and 7.
            SetArrayElement(Geometry.UiDefaults.PredecessorTable, 2, 1, 1)
            SetArrayElement(Geometry.UiDefaults.PredecessorTable, 3, 1, 1)
            SetArrayElement(Geometry.UiDefaults.PredecessorTable, 4, 1, 2)
            SetArrayElement(Geometry.UiDefaults.PredecessorTable, 4, 2, 3)
            SetArrayElement(Geometry.UiDefaults.PredecessorTable, 5, 1, 1)
            SetArrayElement(Geometry.UiDefaults.PredecessorTable, 6, 1, 1)
            SetArrayElement(Geometry.UiDefaults.PredecessorTable, 7, 1, 5)
            SetArrayElement(Geometry.UiDefaults.PredecessorTable, 7, 2, 6)
            SetArrayElement(Geometry.UiDefaults.PredecessorTable, 8, 1, 4)
            SetArrayElement(Geometry.UiDefaults.PredecessorTable, 8, 2, 7)

            ' ChildCounts gives the number of filled slots per row in Ranks below. Row 1 has 4,
            ' rows 2–7 have 1 and row 8 has 0. These counts must match the entries written into
            ' Ranks.
            Geometry.UiDefaults.ChildCounts(1) = 4
            Geometry.UiDefaults.ChildCounts(2) = 1
            Geometry.UiDefaults.ChildCounts(3) = 1
            Geometry.UiDefaults.ChildCounts(4) = 1
            Geometry.UiDefaults.ChildCounts(5) = 1
            Geometry.UiDefaults.ChildCounts(6) = 1
            Geometry.UiDefaults.ChildCounts(7) = 1
            Geometry.UiDefaults.ChildCounts(8) = 0

            ' Ranks is the inverse of the predecessor table: row 1 lists 2, 3, 5 and 6, which are
            ' exactly the rows whose predecessor is 1. Likewise 4 and 7 both point to 8. If the
            ' predecessor table, ChildCounts and Ranks are changed, they must stay consistent with
            ' one another.
            SetArrayElement(Geometry.UiDefaults.Ranks, 1, 1, 2)
            SetArrayElement(Geometry.UiDefaults.Ranks, 1, 2, 3)
            SetArrayElement(Geometry.UiDefaults.Ranks, 1, 3, 5)
            SetArrayElement(Geometry.UiDefaults.Ranks, 1, 4, 6)
            SetArrayElement(Geometry.UiDefaults.Ranks, 2, 1, 4)
            SetArrayElement(Geometry.UiDefaults.Ranks, 3, 1, 4)
            SetArrayElement(Geometry.UiDefaults.Ranks, 4, 1, 8)
            SetArrayElement(Geometry.UiDefaults.Ranks, 5, 1, 7)
            SetArrayElement(Geometry.UiDefaults.Ranks, 6, 1, 7)
            SetArrayElement(Geometry.UiDefaults.Ranks, 7, 1, 8)

            ' Sample levels per row, each 1 or 2. Both values fall inside the six LevelColors set
            ' further down.
            Levels(1) = 1
            Levels(2) = 1
            Levels(3) = 2
            Levels(4) = 1
            Levels(5) = 1
            Levels(6) = 2
            Levels(7) = 1
            Levels(8) = 1

            RawValues(1) = 1.0F
            RawValues(2) = 1.0F
            RawValues(3) = 1.0F
            RawValues(4) = 1.0F
            RawValues(5) = 1.0F
            RawValues(6) = 1.0F
            RawValues(7) = 1.0F
            RawValues(8) = 1.0F

            ' _activityCount of 2 matches the two FillRatios entries set next.
            _activityCount = 2
            FillRatios(1) = 3.0F
            FillRatios(2) = 1.0F

            ' One extra row is added because row 0 acts as the header. Data rows are 1..RowCount,
            ' so 8 sample rows give 9 grid rows.
            SetRowCount(GetRows(GetGlsys(Me)), RowCount + 1)
            SetRowCount(GetRows(GetErgeb(Me)), RowCount + 1)
            InitializeGridContent()

            ' Colours column 1 of the data rows in the system grid. This happens before that grid
            ' is given six columns at the system-grid step, so the grid must already have a column
            ' 1 at this point.
            systemRange = GetGridCellRange(GetGlsys(Me), 1, 1, RowCount, 1)
            SetCellBackColor(systemRange.StyleNew, GetInfoColor())

            ' Fixed value pairs per sample row, stored at (row, 1) and (row, 2) for rows 1 to 8.
            SetArrayElement(Geometry.UiDefaults.Sizes, 1, 1, 16)
            SetArrayElement(Geometry.UiDefaults.Sizes, 2, 1, 208)
            SetArrayElement(Geometry.UiDefaults.Sizes, 3, 1, 208)
            SetArrayElement(Geometry.UiDefaults.Sizes, 4, 1, 352)
            SetArrayElement(Geometry.UiDefaults.Sizes, 5, 1, 208)
            SetArrayElement(Geometry.UiDefaults.Sizes, 6, 1, 208)
            SetArrayElement(Geometry.UiDefaults.Sizes, 7, 1, 352)
            SetArrayElement(Geometry.UiDefaults.Sizes, 8, 1, 496)
            SetArrayElement(Geometry.UiDefaults.Sizes, 1, 2, 208)
            SetArrayElement(Geometry.UiDefaults.Sizes, 2, 2, 16)
            SetArrayElement(Geometry.UiDefaults.Sizes, 3, 2, 128)
            SetArrayElement(Geometry.UiDefaults.Sizes, 4, 2, 64)
            SetArrayElement(Geometry.UiDefaults.Sizes, 5, 2, 224)
            SetArrayElement(Geometry.UiDefaults.Sizes, 6, 2, 336)
            SetArrayElement(Geometry.UiDefaults.Sizes, 7, 2, 256)
            SetArrayElement(Geometry.UiDefaults.Sizes, 8, 2, 192)

            ' The palette has six entries, indexed from 1.
            LevelColors(1) = GetPaleGreenColor()
            LevelColors(2) = GetMediumSpringGreenColor()
            LevelColors(3) = GetLightSkyBlueColor()
            LevelColors(4) = GetCornflowerBlueColor()
            LevelColors(5) = GetYellowColor()
            LevelColors(6) = GetRedColor()

            SetButtonBaseText(GetButton1(Me), ConcatStrings(GetResourceObject(5418), Localization.SharedState.ButtonSuffix))
            SetControlVisible(GetAddFlowControl(Me), True)
            ' Both fields are reset here, before the font pass below rebuilds every font.
            _fontSize = 0
            _rowHeight = -1

            'Ergebnis-Grid
            ergebGrid = CType(GetErgeb(Me), C1FlexGrid)
            ' Fixed rows and columns are turned off, so row 0 is an ordinary row. Its header look
            ' comes only from the range style applied near the end of this block.
            SetRowFixedCount(GetRows(ergebGrid), 0)
            SetColumnCount(GetColumns(ergebGrid), 6)
            SetColumnFixedCount(GetColumns(ergebGrid), 0)
            SetScrollableBorderStyle(ergebGrid, Geometry.UiDefaults.DefaultBorderStyle)
            Dim ergebStyles As Object = GetStyles(ergebGrid)
            SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(ergebStyles)), BorderStyleEnum.None)
            SetCellBorderStyle(GetCellBorder(GetFixedCellStyle(ergebStyles)), BorderStyleEnum.Flat)
            SetCellBackColor(GetEmptyAreaStyle(ergebStyles), GetWindowSystemColor())
            ' The editor style is set even though editing is disabled a few lines down, so it only
            ' shows if editing is turned back on elsewhere.
            SetCellBackColor(GetEditorStyle(ergebStyles), GetGreenYellowColor())
            SetAllowEditing(ergebGrid, False)
            SetHighLight(ergebGrid, HighLightEnum.Never)
            ' Spill merging lets long text in a cell run into empty neighbouring cells instead of
            ' being cut off.
            SetAllowMerging(ergebGrid, AllowMergingEnum.Spill)
            ' Adds a named style with black text on red, using a resource name, so other code can
            ' look it up by that name.
            Dim customStyle As Object = AddStyle(GetStyles(ergebGrid), GetResourceObject(57444))
            SetCellForeColor(customStyle, GetBlackColor())
            SetCellBackColor(customStyle, GetRedColor())
            SetCellValue(GetErgeb(Me), 0, 0, Localization.SharedState.RowHeader)

            For idx = 1 To RowCount
                SetCellValue(GetErgeb(Me), idx, 0, Geometry.UiDefaults.LabelTexts(idx))
            Next

            ' Colours the result columns in bands across rows 1..RowCount: columns 1–2 green, 3–4
            ' red and column 5 blue. StyleNew gives each range a style of its own, so the bands do
            ' not affect each other.
            resultRange = GetGridCellRange(GetErgeb(Me), 1, 1, RowCount, 2)
            SetCellForeColor(resultRange.StyleNew, GetGreenColor())
            resultRange = GetGridCellRange(GetErgeb(Me), 1, 3, RowCount, 4)
            SetCellForeColor(resultRange.StyleNew, GetRedColor())
            resultRange = GetGridCellRange(GetErgeb(Me), 1, 5, RowCount, 5)
            SetCellForeColor(resultRange.StyleNew, GetBlueColor())

            ' Each column gets an equal share of the client width, rounded. For example, a client
            ' width of 600 with 6 columns gives 100 per column. The width is read again on each
            ' pass, but it does not change inside the loop.
            For idx = 0 To GetColumnCount(GetColumns(ergebGrid)) - 1
                SetTextAlign(GetColumnAt(GetColumns(ergebGrid), idx), TextAlignEnum.CenterCenter)
                SetTextAlignFixed(GetColumnAt(GetColumns(ergebGrid), idx), TextAlignEnum.CenterCenter)
                Dim ergebCol As Object = GetColumnAt(GetColumns(ergebGrid), idx)
                gridSize = GetClientSize(ergebGrid)
                SetColumnWidth(ergebCol, CInt(RoundValue(gridSize.Width / GetColumnCount(GetColumns(ergebGrid)))))
            Next

            ' Clearing only the content wipes row 0 and the labels written above while keeping the
            ' range colours. That is why the header and the row labels are written again straight
            ' after.
            ClearGrid(ergebGrid, ClearFlags.Content)
            SetCellValue(GetErgeb(Me), 0, 0, Localization.SharedState.RowHeader)
            ' All five result headers share the same resource suffix after their localized text.
            SetCellValue(GetErgeb(Me), 0, 1, ConcatStrings(Localization.SharedState.ResultHeader1, GetResourceObject(175842)))
            SetCellValue(GetErgeb(Me), 0, 2, ConcatStrings(Localization.SharedState.ResultHeader2, GetResourceObject(175842)))
            SetCellValue(GetErgeb(Me), 0, 3, ConcatStrings(Localization.SharedState.ResultHeader3, GetResourceObject(175842)))
            SetCellValue(GetErgeb(Me), 0, 4, ConcatStrings(Localization.SharedState.ResultHeader4, GetResourceObject(175842)))
            SetCellValue(GetErgeb(Me), 0, 5, ConcatStrings(Localization.SharedState.ResultHeader5, GetResourceObject(175842)))

            For idx = 1 To RowCount
                SetCellValue(GetErgeb(Me), idx, 0, Geometry.UiDefaults.LabelTexts(idx))
            Next

            SetControlContextMenuStrip(ergebGrid, GetContextMenuStrip1(Me))
            ' The header range covers row 0 across all columns, using the column count set above,
            ' so it must come after SetColumnCount.
            ergebHeader = GetGridCellRange(ergebGrid, 0, 0, 0, GetColumnCount(GetColumns(ergebGrid)) - 1)
            SetCellBackColor(ergebHeader.StyleNew, Helpers.FlexGridHelpers.AccentColor)
            SetCellForeColor(ergebHeader.StyleNew, GetBlueColor())
            ' Releasing the local reference has no effect on the grid itself, which the form still
            ' owns.
            ergebGrid = Nothing

            'System-Grid
            glsysGrid = CType(GetGlsys(Me), C1FlexGrid)
            SetRowFixedCount(GetRows(glsysGrid), 0)
            SetColumnFixedCount(GetColumns(glsysGrid), 0)
            SetScrollableBorderStyle(glsysGrid, Geometry.UiDefaults.DefaultBorderStyle)
            Dim glsysStyles As Object = GetStyles(glsysGrid)
            SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(glsysStyles)), BorderStyleEnum.None)
            SetCellBorderStyle(GetCellBorder(GetFixedCellStyle(glsysStyles)), BorderStyleEnum.Flat)
            SetCellBackColor(GetEmptyAreaStyle(glsysStyles), GetWindowSystemColor())
            SetCellBackColor(GetEditorStyle(glsysStyles), GetGreenYellowColor())
            ' Unlike the result and list grids, editing is not disabled here, so the green-yellow
            ' editor style set above applies when system cells are edited.
            SetHighLight(glsysGrid, HighLightEnum.Never)
            SetAllowMerging(glsysGrid, AllowMergingEnum.Spill)
            ' The column count is set only after the styles. The header cells and the width loop
            ' below depend on it being 6.
            SetColumnCount(GetColumns(glsysGrid), 6)
            SetCellValue(GetGlsys(Me), 0, 0, Localization.SharedState.RowHeader)
            ' Each system header pairs a localized text with its own resource suffix. Columns 4
            ' and 5 share the same suffix.
            SetCellValue(GetGlsys(Me), 0, 1, ConcatStrings(Localization.SharedState.SystemHeader1, GetResourceObject(54544)))
            SetCellValue(GetGlsys(Me), 0, 2, ConcatStrings(Localization.SharedState.SystemHeader2, GetResourceObject(180750)))
            SetCellValue(GetGlsys(Me), 0, 3, ConcatStrings(Localization.SharedState.SystemHeader3, GetResourceObject(180764)))
            SetCellValue(GetGlsys(Me), 0, 4, ConcatStrings(Localization.SharedState.SystemHeader4, GetResourceObject(180782)))
            SetCellValue(GetGlsys(Me), 0, 5, ConcatStrings(Localization.SharedState.SystemHeader5, GetResourceObject(180782)))

            For idx = 1 To RowCount
                SetCellValue(GetGlsys(Me), idx, 0, Geometry.UiDefaults.LabelTexts(idx))
            Next

            ' Uses the same equal-width rule as the result grid, based on this grid's own client
            ' width.
            For idx = 0 To GetColumnCount(GetColumns(glsysGrid)) - 1
                SetTextAlign(GetColumnAt(GetColumns(glsysGrid), idx), TextAlignEnum.CenterCenter)
                SetTextAlignFixed(GetColumnAt(GetColumns(glsysGrid), idx), TextAlignEnum.CenterCenter)
                Dim glsysCol As Object = GetColumnAt(GetColumns(glsysGrid), idx)
                gridSize = GetClientSize(glsysGrid)
                SetColumnWidth(glsysCol, CInt(RoundValue(gridSize.Width / GetColumnCount(GetColumns(glsysGrid)))))
            Next

            SetControlContextMenuStrip(glsysGrid, GetContextMenuStrip1(Me))
            glsysHeader = GetGridCellRange(glsysGrid, 0, 0, 0, GetColumnCount(GetColumns(glsysGrid)) - 1)
            SetCellBackColor(glsysHeader.StyleNew, Helpers.FlexGridHelpers.AccentColor)
            SetCellForeColor(glsysHeader.StyleNew, GetBlueColor())
            glsysGrid = Nothing

            'Listen-Grid
            listGrid = CType(GetList2(Me), C1FlexGrid)
            SetScrollableBorderStyle(listGrid, Geometry.UiDefaults.DefaultBorderStyle)
            Dim listStyles As Object = GetStyles(listGrid)
            SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(listStyles)), BorderStyleEnum.None)
            SetCellBorderStyle(GetCellBorder(GetFixedCellStyle(listStyles)), BorderStyleEnum.Flat)
            SetCellBackColor(GetEmptyAreaStyle(listStyles), GetWindowSystemColor())
            SetCellBackColor(GetEditorStyle(listStyles), GetGreenYellowColor())
            SetAllowEditing(listGrid, False)
            SetHighLight(listGrid, HighLightEnum.Never)
            SetAllowMerging(listGrid, AllowMergingEnum.Spill)
            ' The list grid has a single column and starts with only its header row. Any rows
            ' after row 0 must be added elsewhere.
            SetAllowEditing(listGrid, False)
            SetRowCount(GetRows(listGrid), 1)
            SetRowFixedCount(GetRows(listGrid), 0)
            SetColumnCount(GetColumns(listGrid), 1)
            SetColumnFixedCount(GetColumns(listGrid), 0)
            SetCellValue(GetList2(Me), 0, 0, Localization.SharedState.ListHeader)
            listHeader = GetGridCellRange(listGrid, 0, 0, 0, GetColumnCount(GetColumns(listGrid)) - 1)
            SetCellBackColor(listHeader.StyleNew, Helpers.FlexGridHelpers.AccentColor)
            SetCellForeColor(listHeader.StyleNew, GetBlueColor())
            Dim listCol As Object = GetColumnAt(GetColumns(listGrid), 0)
            gridSize = GetClientSize(GetList2(Me))
            ' The single column takes the full client width, so the list shows no horizontal
            ' split.
            SetColumnWidth(listCol, gridSize.Width)
            SetTextAlign(GetColumnAt(GetColumns(listGrid), 0), TextAlignEnum.LeftCenter)
            SetTextAlignFixed(GetColumnAt(GetColumns(listGrid), 0), TextAlignEnum.LeftCenter)
            SetControlContextMenuStrip(listGrid, GetContextMenuStrip1(Me))
            listGrid = Nothing

            ' The chart gets its own context menu, while the three grids share ContextMenuStrip1.
            SetControlContextMenuStrip(GetPomGanttChart(Me), GetContextMenuStrip4(Me))
            ' Stores half the chart's current width. For example, a chart 800 pixels wide gives
            ' 400. The value is fixed at load time and is not updated here when the chart resizes.
            _scaleFactor2 = 0.5 * GetControlWidth(GetPomGanttChart(Me))
            SelectTab4(GetTabControl1(Me), 1)

            'Schriften
            mainMenu = CType(GetMenuStrip1(Me), MenuStrip)
            ' Each font is rebuilt with the same name, style and unit, changing only the size to
            ' Scale10. AutoSize then lets the strip grow to the larger text.
            SetToolStripFont(mainMenu, New Font(CStr(GetFontName(GetToolStripFont(mainMenu))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetToolStripFont(mainMenu)), GetFontUnit(GetToolStripFont(mainMenu))))
            SetToolStripAutoSize(mainMenu, True)
            mainMenu = Nothing

            ' Sets the C1Sizer1 splitter width to 8.
            SetSizerSplitterWidth(GetC1Sizer1(Me), 8)

            mainMenu2 = CType(GetMenuStrip1(Me), MenuStrip)
            SetToolStripFont(mainMenu2, New Font(CStr(GetFontName(GetToolStripFont(mainMenu2))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetToolStripFont(mainMenu2)), GetFontUnit(GetToolStripFont(mainMenu2))))
            SetToolStripAutoSize(mainMenu2, True)
            mainMenu2 = Nothing

            tabs = CType(GetTabControl1(Me), TabControl)
            SetControlFont(tabs, New Font(CStr(GetFontName(GetControlFont(tabs))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(tabs)), GetFontUnit(GetControlFont(tabs))))
            tabs = Nothing

            ' Only Label and TextBox children of the table layout get the new size. Other control
            ' types in that panel keep their font.
            For Each ctl In GetTableControls(GetTableLayoutPanel1(Me))
                If TypeOf ctl Is Label Then
                    lbl = ctl
                    SetControlFont(lbl, New Font(CStr(GetFontName(GetControlFont(lbl))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(lbl)), GetFontUnit(GetControlFont(lbl))))
                    lbl = Nothing
                End If
                If TypeOf ctl Is TextBox Then
                    txt = ctl
                    SetControlFont(txt, New Font(CStr(GetFontName(GetControlFont(txt))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(txt)), GetFontUnit(GetControlFont(txt))))
                    txt = Nothing
                End If
            Next

            ' The three grids get the Scale10 size after all their columns were sized. This is why
            ' column widths are worked out again at the end.
            glsysFontGrid = CType(GetGlsys(Me), C1FlexGrid)
            SetGridFont(glsysFontGrid, New Font(CStr(GetFontName(GetGridFont(glsysFontGrid))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetGridFont(glsysFontGrid)), GetFontUnit(GetGridFont(glsysFontGrid))))
            glsysFontGrid = Nothing

            ergebFontGrid = CType(GetErgeb(Me), C1FlexGrid)
            SetGridFont(ergebFontGrid, New Font(CStr(GetFontName(GetGridFont(ergebFontGrid))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetGridFont(ergebFontGrid)), GetFontUnit(GetGridFont(ergebFontGrid))))
            ergebFontGrid = Nothing

            listFontGrid = CType(GetList2(Me), C1FlexGrid)
            SetGridFont(listFontGrid, New Font(CStr(GetFontName(GetGridFont(listFontGrid))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetGridFont(listFontGrid)), GetFontUnit(GetGridFont(listFontGrid))))
            listFontGrid = Nothing

            startButton = CType(GetButton1(Me), Button)
            SetControlFont(startButton, New Font(CStr(GetFontName(GetControlFont(startButton))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(startButton)), GetFontUnit(GetControlFont(startButton))))
            ' AutoSize lets each button widen to fit its text at the new font size.
            SetButtonAutoSize(startButton, True)
            startButton = Nothing

            nextButton = CType(GetNextButton(Me), Button)
            SetControlFont(nextButton, New Font(CStr(GetFontName(GetControlFont(nextButton))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(nextButton)), GetFontUnit(GetControlFont(nextButton))))
            SetButtonAutoSize(nextButton, True)
            nextButton = Nothing

            ' Docking the layout panel to the top changes the space left for the grids.
            ' ResizeGridColumns is called after this, with Nothing for both event arguments, so
            ' the widths take the final layout into account.
            SetControlDock(GetTableLayoutPanel1(Me), DockStyle.Top)
            ResizeGridColumns(Nothing, Nothing)
            ' bild3 is called last, with 0, after all data, grids and fonts above are set.
            bild3(0)
        End Sub

    End Class
End Namespace
