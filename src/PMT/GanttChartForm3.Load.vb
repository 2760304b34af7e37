' Runs when the form loads: it prepares an editable main grid and a read-only list grid, both
' sized from a column count read from a text box. It applies one font size to the menu, labels,
' text boxes, grids, tabs and a button, and attaches a key filter to the main grid's cell editor.
' The load handler reads the count first, then fills the main grid's header cells, then shapes
' both grids, then scales fonts and resizes columns. The filter, NumeinFG, is attached last, so
' editing is checked only once the grids are set up.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class GanttChartForm3
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Order matters here: _columnIndex has to be read before the header loop and before either
        ''' grid's column count is set, because both depend on it.
        ''' </summary>
        Private Sub InitializeGrids(a As Object, b As EventArgs) Handles MyBase.Load
            Dim i As Integer
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
            Dim listGrid As C1.Win.C1FlexGrid.C1FlexGrid
            Dim styles As Object
            Dim mainMenu As MenuStrip
            Dim tabs As TabControl
            Dim btn As Button

            ReleaseResources(Me)
            Geometry.UiDefaults.ActiveTitle = GetResourceObject(98456)
            If Geometry.UiDefaults.StartMaximized Then
                SetWindowState(Me, FormWindowState.Maximized)
            End If
            SetKeyPreview(Me, True)
            LoadExample(1)
            ' Column count comes from the text box: the text is parsed, rounded and converted to
            ' Integer. For example, a value of 5 gives header cells 1 to 5 and a grid of 6
            ' columns, since column 0 holds row labels. A value of 0 skips the header loop and
            ' leaves only the label column.
            _columnIndex = CInt(RoundValue(ParseValText(GetTextBoxText(GetNAUF(Me)))))

            ' The main grid has three rows: row 0 carries the header text and the column numbers,
            ' and rows 1 and 2 carry prefixed resource labels in column 0.
            SetCellValue(GetMainGrid(Me), 0, 0, Localization.SharedState.HeaderText)
            SetCellValue(GetMainGrid(Me), 1, 0, ConcatStrings(Localization.SharedState.RowPrefix, GetResourceObject(30856)))
            SetCellValue(GetMainGrid(Me), 2, 0, ConcatStrings(Localization.SharedState.RowPrefix, GetResourceObject(120364)))
            For i = 1 To _columnIndex
                SetCellValue(GetMainGrid(Me), 0, i, i.ToString())
            Next

            SetButtonText(GetButton1(Me), ConcatStrings(GetResourceObject(5418), ResourceKeys.CellText.StartSuffix))
            _barCount = -1

            grid = GetMainGrid(Me)
            SetFixedColumns(GetGridColumns(grid), 0)
            SetFixedRows(GetFlexGridRows(grid), 0)
            ' One column more than _columnIndex, so that column 0 holds labels and columns
            ' 1.._columnIndex hold data.
            SetColumnCount(GetGridColumns(grid), _columnIndex + 1)
            SetRowCount2(GetFlexGridRows(grid), 3)
            SetScrollBars(grid, ScrollBars.None)
            SetTextAlign(GetColumnAt(GetGridColumns(grid), 0), TextAlignEnum.LeftCenter)
            SetTextAlign(GetColumnAt(GetGridColumns(grid), 0), TextAlignEnum.CenterCenter)
            SetFixedTextAlign(GetColumnAt(GetGridColumns(grid), 0), TextAlignEnum.CenterCenter)
            ' The upper bound is the column count minus one, which covers exactly the data columns
            ' 1.._columnIndex; column 0 is aligned separately above.
            For i = 1 To GetColumnCount(GetGridColumns(grid)) - 1
                SetTextAlign(GetColumnAt(GetGridColumns(grid), i), TextAlignEnum.CenterCenter)
                SetFixedTextAlign(GetColumnAt(GetGridColumns(grid), i), TextAlignEnum.CenterCenter)
            Next
            SetAllowSorting(grid, AllowSortingEnum.None)
            SetHighLight(grid, HighLightEnum.Never)
            styles = GetGridStyles(grid)
            SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(styles)), BorderStyleEnum.None)
            SetCellBorderStyle(GetCellBorder(GetFixedStyle(styles)), BorderStyleEnum.Flat)
            SetCellBackColor(GetEmptyAreaStyle(styles), GetWindowColor())
            SetCellBackColor(GetEditorStyle(styles), GetGreenYellowColor())
            SetScrollableBorderStyle(grid, Geometry.UiDefaults.DefaultBorderStyle)
            SetCellBackColor(GetEmptyAreaStyle(GetGridStyles(grid)), GetWindowColor())
            SetContextMenuStrip(grid, GetGridContextMenu(Me))
            SetDefaultRowColSize(GetFlexGridRows(grid), -1)

            listGrid = GetListGrid(Me)
            SetFixedColumns(GetGridColumns(listGrid), 0)
            SetFixedRows(GetFlexGridRows(listGrid), 0)
            ' The list grid starts with no rows but gets the same column count as the main grid,
            ' so their columns line up.
            SetRowCount2(GetFlexGridRows(listGrid), 0)
            SetColumnCount(GetGridColumns(listGrid), _columnIndex + 1)
            SetFixedRows(GetFlexGridRows(listGrid), 0)
            SetScrollBars(listGrid, ScrollBars.None)
            SetTextAlign(GetColumnAt(GetGridColumns(listGrid), 0), TextAlignEnum.CenterCenter)
            SetFixedTextAlign(GetColumnAt(GetGridColumns(listGrid), 0), TextAlignEnum.CenterCenter)
            For i = 1 To GetColumnCount(GetGridColumns(listGrid)) - 1
                SetTextAlign(GetColumnAt(GetGridColumns(listGrid), i), TextAlignEnum.CenterCenter)
                SetFixedTextAlign(GetColumnAt(GetGridColumns(listGrid), i), TextAlignEnum.CenterCenter)
            Next
            SetAllowSorting(listGrid, AllowSortingEnum.None)
            SetHighLight(listGrid, HighLightEnum.Never)
            ' Only the list grid is made read-only; the main grid stays editable, with typed input
            ' limited by NumeinFG.
            SetAllowEditing(listGrid, False)
            SetScrollableBorderStyle(listGrid, Geometry.UiDefaults.DefaultBorderStyle)
            styles = GetGridStyles(listGrid)
            SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(styles)), BorderStyleEnum.None)
            SetCellBorderStyle(GetCellBorder(GetFixedStyle(styles)), BorderStyleEnum.Flat)
            SetCellBackColor(GetEmptyAreaStyle(styles), GetWindowColor())
            SetCellBackColor(GetEditorStyle(styles), GetGreenYellowColor())
            SetHighLight(listGrid, HighLightEnum.Never)
            SetContextMenuStrip(listGrid, GetGridContextMenu(Me))

            InvokeStartupRoutine()
            SetContextMenuStrip(GetGanttChart(Me), GetChartContextMenu(Me))
            ' The factor is derived from the chart's width at this point, after the startup
            ' routine has run. For example, a chart 800 wide gives 600.
            _fontScaleFactor = 0.75 * GetControlWidth(GetGanttChart(Me))

            mainMenu = GetMainMenuStrip(Me)
            ' A System.Drawing.Font cannot be changed once created, so a new font is built. It
            ' keeps the old name, style and unit and replaces only the size with Scale10; the same
            ' pattern is used for each control below.
            SetToolStripFont(mainMenu, New System.Drawing.Font(CStr(GetFontName(GetToolStripFont(mainMenu))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetToolStripFont(mainMenu)), GetFontUnit(GetToolStripFont(mainMenu))))
            SetToolStripAutoSize(mainMenu, True)

            ' Only Label and TextBox controls in the layout panel's collection are resized;
            ' controls of any other type keep their current font.
            For Each ctl As Control In GetTableControls(GetLayoutPanel(Me))
                If TypeOf ctl Is Label Then
                    SetControlFont(ctl, New System.Drawing.Font(CStr(GetFontName(GetControlFont(ctl))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
                End If
                If TypeOf ctl Is TextBox Then
                    SetControlFont(ctl, New System.Drawing.Font(CStr(GetFontName(GetControlFont(ctl))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
                End If
            Next

            grid = GetMainGrid(Me)
            SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))

            listGrid = GetListGrid(Me)
            SetGridFont(listGrid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(listGrid))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetGridFont(listGrid)), GetFontUnit(GetGridFont(listGrid))))

            tabs = GetMainTabControl(Me)
            SetControlFont(tabs, New System.Drawing.Font(CStr(GetFontName(GetControlFont(tabs))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(tabs)), GetFontUnit(GetControlFont(tabs))))

            btn = GetButton1(Me)
            SetControlFont(btn, New System.Drawing.Font(CStr(GetFontName(GetControlFont(btn))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(btn)), GetFontUnit(GetControlFont(btn))))
            SetButtonAutoSize(btn, True)

            ' Called after every font change, so column fitting works with the final font sizes.
            ResizeColumnsToFit(Nothing, Nothing)
            AddKeyPressEditHandler(GetMainGrid(Me), New KeyPressEditEventHandler(AddressOf NumeinFG))
        End Sub

        ''' <summary>
        ''' Filters keys typed into the main grid's editor. It clears the error first, lets
        ''' label-column keys through, and rejects anything else that is not allowed.
        ''' </summary>
        Public Sub NumeinFG(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
            ' An empty message clears any error left from an earlier rejected key.
            ShowFieldError(GetErrorProvider(Me), GetGridEditor(GetMainGrid(Me)), "")
            ' Column 0 holds row labels, so keys typed there are not filtered.
            If GetKeyPressColumn(e) = 0 Then
                Exit Sub
            End If

            ' VB's And binds tighter than Or, so a key passes if it is a digit, a control
            ' character, or the configured DefaultValue character while the editor text does not
            ' yet contain it. This allows that character at most once: typing it into "12" is
            ' accepted, but typing it again is refused.
            If Not (IsDigitChar(GetKeyPressChar(e)) Or IsControlChar(GetKeyPressChar(e)) Or CompareTexts(CharToText(GetKeyPressChar(e)), Geometry.UiDefaults.DefaultValue, False) = 0 And FindTextIndex(GetControlText(GetGridEditor(GetMainGrid(Me))), Geometry.UiDefaults.DefaultValue) = -1) Then
                ShowFieldError(GetErrorProvider(Me), GetGridEditor(GetMainGrid(Me)), Localization.SharedState.OkOnly2)
                ' Marking the event handled stops the rejected character from reaching the editor,
                ' while the error provider shows the message.
                SetKeyPressHandled(e, True)
            End If
        End Sub

        Private Sub EmptyHandler()
        End Sub

    End Class
End Namespace
