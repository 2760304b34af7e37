Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D

Namespace PMT
Partial Public Class ChartForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares the form when it loads: it sets shared UI state, builds four label prefixes and
    ''' numbers them with the current index, then configures two FlexGrid controls. The first grid
    ''' is a one-row, five-column grid with no fixed rows. The second is a tree grid with a single
    ''' fixed header row and three columns. The method then resets the index and selection fields,
    ''' hooks the Numein key filter to the layout panel's text boxes, and rescales the fonts of the
    ''' menu, labels, text boxes, grids and the first button to Geometry.UiDefaults.Scale10. It ends
    ''' with one direct call to OnFormResize, so that layout runs after every size and font has been
    ''' set.
    ''' </summary>
    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ctrl As Control
        Dim mainGrid As C1FlexGrid
        Dim headerRange As CellRange
        Dim detailGrid As C1FlexGrid
        Dim detailHeaderRange As CellRange
        Dim menu As MenuStrip
        Dim sizedButton As Button
        Dim styledButton As Button

        RunHelperOnObject(Me)
        ' Writes the title into shared UiDefaults state, so other code reading ActiveFormTitle
        ' sees this form's resource text.
        Geometry.UiDefaults.ActiveFormTitle = GetResourceObject(5320)
        If Geometry.UiDefaults.StartMaximized Then
            SetWindowState(Me, FormWindowState.Maximized)
        End If
        SetKeyPreview(Me, True)
        ' The same button found by GetFirstButton is restyled at the end of this method, so the
        ' Enter key and the styled button are one control.
        SetAcceptButton(Me, GetFirstButton(Me))

        _exportFileName = CStr(ConcatStringArray(New String() {CStr(Localization.SharedState.ExportPrefix), CStr(GetResourceObject(2248)), CStr(Localization.SharedState.MiddlePart), CStr(GetResourceObject(2248)), CStr(Localization.SharedState.SuffixPart), CStr(GetResourceObject(2248))}))
        _titleText = CStr(ConcatStringArray(New String() {CStr(Localization.SharedState.TitlePrefix), CStr(GetResourceObject(2248)), CStr(Localization.SharedState.MiddlePart), CStr(GetResourceObject(2248)), CStr(Localization.SharedState.SuffixPart), CStr(GetResourceObject(2248))}))
        _unitText = CStr(ConcatStringArray(New String() {CStr(Localization.SharedState.UnitPrefix), CStr(GetResourceObject(2248)), CStr(Localization.SharedState.MiddlePart), CStr(GetResourceObject(2248)), CStr(Localization.SharedState.SuffixPart), CStr(GetResourceObject(2248))}))
        _formatText = CStr(ConcatStrings(Localization.SharedState.FormatPrefix, GetResourceObject(2248)))

        _currentIndex = 1
        ' Each label shows its prefix, the index as text and a trailing resource. With
        ' _currentIndex = 1 the number part is "1". Code that changes _currentIndex has to rebuild
        ' these texts the same way to keep the labels in step.
        SetLabelText(GetFirstLabel(Me), ConcatThreeStrings(_exportFileName, IntToString(_currentIndex), GetResourceObject(2656)))
        SetLabelText(GetSecondLabel(Me), ConcatThreeStrings(_titleText, IntToString(_currentIndex), GetResourceObject(2656)))
        SetLabelText(GetThirdLabel(Me), ConcatThreeStrings(_unitText, IntToString(_currentIndex), GetResourceObject(2656)))
        SetLabelText(GetFourthLabel(Me), ConcatThreeStrings(_formatText, IntToString(_currentIndex), GetResourceObject(2656)))

        mainGrid = CType(GetPrimaryGrid(Me), C1FlexGrid)
        SetRowCount(GetRows(mainGrid), 1)
        SetColumnCount(GetColumns(mainGrid), 5)
        SetFixedRows(GetRows(mainGrid), 0)
        SetFixedColumns(GetColumns(mainGrid), 0)
        headerRange = GetCellRangeOf(mainGrid, 0, 0, 0, GetColumnCount(GetColumns(mainGrid)) - 1)
        SetCellBackColor(headerRange.StyleNew, Helpers.FlexGridHelpers.AccentColor)
        SetCellForeColor(headerRange.StyleNew, GetBlueColor())
        ' Alignment is set for both normal and fixed cells in every column, so the cells stay
        ' centred if fixed rows are added later.
        SetCellTextAlign(GetColumnAt(GetColumns(mainGrid), 0), TextAlignEnum.CenterCenter)
        SetCellTextAlign(GetColumnAt(GetColumns(mainGrid), 1), TextAlignEnum.CenterCenter)
        SetCellTextAlign(GetColumnAt(GetColumns(mainGrid), 2), TextAlignEnum.CenterCenter)
        SetCellTextAlign(GetColumnAt(GetColumns(mainGrid), 3), TextAlignEnum.CenterCenter)
        SetCellTextAlign(GetColumnAt(GetColumns(mainGrid), 4), TextAlignEnum.CenterCenter)
        SetCellTextAlignFixed(GetColumnAt(GetColumns(mainGrid), 0), TextAlignEnum.CenterCenter)
        SetCellTextAlignFixed(GetColumnAt(GetColumns(mainGrid), 1), TextAlignEnum.CenterCenter)
        SetCellTextAlignFixed(GetColumnAt(GetColumns(mainGrid), 2), TextAlignEnum.CenterCenter)
        SetCellTextAlignFixed(GetColumnAt(GetColumns(mainGrid), 3), TextAlignEnum.CenterCenter)
        SetCellTextAlignFixed(GetColumnAt(GetColumns(mainGrid), 4), TextAlignEnum.CenterCenter)
        SetScrollBars(mainGrid, ScrollBars.Vertical)
        SetScrollableBorderStyle(mainGrid, Geometry.UiDefaults.DefaultBorderStyle)
        Dim mainStyles As Object = GetStyles(mainGrid)
        SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(mainStyles)), BorderStyleEnum.None)
        SetCellBorderStyle(GetCellBorder(GetFixedStyle(mainStyles)), BorderStyleEnum.Flat)
        SetCellBackColor(GetEmptyAreaStyle(mainStyles), GetWindowColor())
        SetCellBackColor(GetEditorStyle(mainStyles), GetGreenYellowColor())
        SetColumnWidth(GetColumnAt(GetColumns(mainGrid), 0), 90)
        For _columnCount = 1 To GetColumnCount(GetColumns(mainGrid)) - 1
            ' Columns 1 to 4 share the width left after the 90-pixel first column. For a client
            ' width of 490, (490 - 90) / 4 = 100 each. The "/" gives a Double that CInt rounds, so
            ' 487 gives 99.25, which becomes 99, and the columns may not fill the width exactly.
            SetColumnWidth(GetColumnAt(GetColumns(mainGrid), _columnCount), CInt((GetClientSize(mainGrid).Width - GetColumnWidth(GetColumnAt(GetColumns(mainGrid), 0))) / (GetColumnCount(GetColumns(mainGrid)) - 1)))
        Next
        SetHighLightMode(mainGrid, HighLightEnum.Never)
        SetContextMenu(mainGrid, GetGridContextMenu(Me))
        ' Selecting (-1, -1) leaves no cell selected. Any exception is ignored so that loading
        ' continues.
        Try
            SelectRange(mainGrid, -1, -1)
        Catch ex As Exception
        End Try
        mainGrid = Nothing

        ' _currentIndex is 1 here, so ZValues must allow index 1.
        ZValues(_currentIndex) = 0.0F
        SetTextBoxText(GetCrControl(Me), GetResourceObject(50752))
        SetTextBoxText(GetClControl(Me), GetResourceObject(5342))
        SetTextBoxText(GetCpControl(Me), GetResourceObject(2254))
        SetTextBoxText(GetDjControl(Me), GetResourceObject(50762))

        detailGrid = CType(GetSecondaryGrid(Me), C1FlexGrid)
        SetRowCount(GetRows(detailGrid), 1)
        ' Unlike the main grid, row 0 here is a fixed header row. It starts as the grid's only row
        ' and holds HeaderText in cell (0, 0).
        SetFixedRows(GetRows(detailGrid), 1)
        SetColumnCount(GetColumns(detailGrid), 3)
        SetFixedColumns(GetColumns(detailGrid), 0)
        detailHeaderRange = GetCellRangeOf(detailGrid, 0, 0, 0, GetColumnCount(GetColumns(detailGrid)) - 1)
        SetCellBackColor(detailHeaderRange.StyleNew, Helpers.FlexGridHelpers.AccentColor)
        SetCellForeColor(detailHeaderRange.StyleNew, GetBlueColor())
        SetCellValue(GetSecondaryGrid(Me), 0, 0, Localization.SharedState.HeaderText)
        ' Column 0 carries the outline tree, drawn with dashed dark-blue lines.
        SetTreeColumn(GetGridTree(detailGrid), 0)
        SetTreeStyle(GetGridTree(detailGrid), TreeStyleFlags.CompleteLeaf)
        SetTreeLineColor(GetGridTree(detailGrid), GetDarkBlueColor())
        SetTreeLineStyle(GetGridTree(detailGrid), DashStyle.Dash)
        SetScrollableBorderStyle(detailGrid, Geometry.UiDefaults.DefaultBorderStyle)
        Dim detailStyles As Object = GetStyles(detailGrid)
        SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(detailStyles)), BorderStyleEnum.None)
        SetCellBorderStyle(GetCellBorder(GetFixedStyle(detailStyles)), BorderStyleEnum.None)
        SetCellBackColor(GetEmptyAreaStyle(detailStyles), GetWindowColor())
        SetCellBackColor(GetEditorStyle(detailStyles), GetGreenYellowColor())
        SetHighLightMode(detailGrid, HighLightEnum.Never)
        ' Spill merging lets the header text in cell (0, 0) draw into the empty cells beside it.
        SetAllowMerging(detailGrid, AllowMergingEnum.Spill)
        SetContextMenu(detailGrid, GetGridContextMenu(Me))
        SetAllowResizing(detailGrid, CType(-1, AllowResizingEnum))
        Try
            SelectRange(detailGrid, -1, -1)
        Catch ex As Exception
        End Try
        detailGrid = Nothing

        ' These fields are reset after both grids are built. This also undoes the value the column
        ' loop left in _columnCount.
        _currentIndex = 1
        _currentScale = 0.0F
        _columnCount = 0
        _rowCount = 0
        _selectedRow = 0
        _selectedColumn = 0

        ' Only TextBox controls among those returned from the layout panel get the Numein key
        ' filter. Text boxes outside that panel get no filter.
        For Each ctrl In GetTableControls(GetLayoutPanel(Me))
            If TypeOf ctrl Is TextBox Then
                AddKeyPressHandler2(ctrl, New KeyPressEventHandler(AddressOf Numein))
            End If
        Next

        DisposeHelperObject(GetChartView(Me))

        menu = CType(GetMainMenuStrip(Me), MenuStrip)
        ' Font objects cannot be changed in place, so a new Font is built with the same name,
        ' style and unit and only the size replaced by Scale10. The same pattern repeats for the
        ' labels, text boxes, grids and button below.
        SetToolStripFont(menu, New Font(CStr(GetFontName(GetToolStripFont(menu))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetToolStripFont(menu)), GetFontUnit(GetToolStripFont(menu))))
        SetToolStripAutoSize(menu, True)
        menu = Nothing

        SetSplitterWidth(GetSizerPanel(Me), 8)

        For Each ctrl In GetTableControls(GetLayoutPanel(Me))
            If TypeOf ctrl Is Label Then
                SetControlFont(ctrl, New Font(CStr(GetFontName(GetControlFont(ctrl))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(ctrl)), GetFontUnit(GetControlFont(ctrl))))
            End If
            If TypeOf ctrl Is TextBox Then
                SetControlFont(ctrl, New Font(CStr(GetFontName(GetControlFont(ctrl))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(ctrl)), GetFontUnit(GetControlFont(ctrl))))
            End If
        Next

        mainGrid = CType(GetPrimaryGrid(Me), C1FlexGrid)
        SetGridFont(mainGrid, New Font(CStr(GetFontName(GetGridFont(mainGrid))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetGridFont(mainGrid)), GetFontUnit(GetGridFont(mainGrid))))
        mainGrid = Nothing

        detailGrid = CType(GetSecondaryGrid(Me), C1FlexGrid)
        SetGridFont(detailGrid, New Font(CStr(GetFontName(GetGridFont(detailGrid))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetGridFont(detailGrid)), GetFontUnit(GetGridFont(detailGrid))))
        detailGrid = Nothing

        ' sizedButton and styledButton both come from GetFirstButton, so this button's font is set
        ' twice.
        sizedButton = CType(GetFirstButton(Me), Button)
        SetControlFont(sizedButton, New Font(CStr(GetFontName(GetControlFont(sizedButton))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(sizedButton)), GetFontUnit(GetControlFont(sizedButton))))
        SetButtonAutoSize(sizedButton, True)
        sizedButton = Nothing

        styledButton = CType(GetFirstButton(Me), Button)
        SetButtonVisualStyleBackColor(styledButton, False)
        SetButtonFlatStyle(styledButton, FlatStyle.Flat)
        SetFlatBorderSize(GetButtonFlatAppearance(styledButton), 1)
        SetFlatBorderColor(GetButtonFlatAppearance(styledButton), CType(Geometry.UiDefaults.ButtonBorderColor, Color))
        SetButtonBackColor(styledButton, CType(Geometry.UiDefaults.ButtonBackColor, Color))
        SetControlWidth(styledButton, 120)
        SetControlHeight(styledButton, 30)
        SetControlFont(styledButton, New Font(CStr(GetFontName(GetControlFont(styledButton))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(styledButton)), GetFontUnit(GetControlFont(styledButton))))
        SetButtonAutoSize(styledButton, True)
        ' The hover handlers come from pomall and are attached here alone. Running this load code
        ' a second time would attach them again.
        AddMouseEnterHandler(styledButton, New EventHandler(AddressOf pomall.Button_MouseEnter))
        AddMouseLeaveHandler(styledButton, New EventHandler(AddressOf pomall.Button_MouseLeave))
        styledButton = Nothing

        ' Called directly with Nothing for both arguments, so OnFormResize must not use its sender
        ' or event arguments. It runs last so that layout uses the final fonts and sizes.
        OnFormResize(Nothing, Nothing)
    End Sub
End Class
End Namespace
