' Prepares the form for entry when it first loads. A smoothing weight defaults to 0.15 and is
' mirrored on a 0–100 slider, and two starting values default to 100. A four-column data grid is
' built with only a styled header row, and a one-column results list is set up beside it. The
' handler then rescales fonts, allows only numeric keystrokes in the text boxes and grid editor,
' and clears the working arrays and flags that later steps read.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class ExpoGl1
        Inherits Form

        ''' <summary>
        ''' Runs once per form instance, so each handler added below is attached once; running it
        ''' again would stack duplicate key handlers.
        ''' </summary>
        Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles Me.Load
            Dim ctl As Control
            Dim range As CellRange
            Dim styles As Object

            ResetForm(Me)
            Geometry.UiDefaults.CurrentForm = ResolveResource(2314)
            ' The window is maximized only when the shared default asks for it; otherwise the
            ' designer's window state is kept.
            If Geometry.UiDefaults.StartMaximized Then
                SetWindowState(Me, FormWindowState.Maximized)
            End If
            SetKeyPreview(Me, True)
            FinishForm(GetFirstChart(Me))
            FinishForm(GetSecondChart(Me))
            _dialogVisible = False
            SetMenuItemChecked(GetAverageOrderMenuItem(Me), False)
            SetMenuItemChecked(GetSensitivityMenuItem(Me), False)
            SetControlVisible(GetHorizontalScrollBar(Me), False)
            SetAcceptButton(Me, GetFirstButton(Me))
            FocusControl(GetYtControl(Me))
            ' -1 is a value no 0-based position can take, so it marks that no index has been
            ' chosen yet.
            _lastIndex = -1
            ' Each array is cleared over its full length, so all four must already be allocated; a
            ' Nothing array would fail on its Length.
            ClearArray(_colWidths, 0, _colWidths.Length)
            ClearArray(_dataValues, 0, _dataValues.Length)
            ClearArray(_colSpacings, 0, _colSpacings.Length)
            ClearArray(_doubleSmoothed, 0, _doubleSmoothed.Length)
            ' This field also serves as the loop counter of the column loop below and is left at 4
            ' after it, not 0.
            _columnIndex = 0

            SetControlEnabled(GetY0Control(Me), True)
            SetTextBoxReadOnly(GetY0Control(Me), False)
            SetControlEnabled(GetYtControl(Me), True)
            SetTextBoxReadOnly(GetYtControl(Me), False)
            SetControlEnabled(GetAlphaControl(Me), True)
            SetTextBoxText(GetAlphaControl(Me), FormatValue(0.15, ResolveResource(5492)))
            ' The slider holds alpha as a whole percentage, so 0.15 gives position 15. It is taken
            ' from the value, not read back from the text: the text's format comes from the string
            ' pool, whose stand-in gives a placeholder that is no number.
            SetScrollValue(GetHorizontalScrollBar(Me), CInt(RoundValue(0.15 * 100.0F)))
            ' With LargeChange 1, the highest value the user can reach is Maximum − LargeChange +
            ' 1 = 100, so the slider covers 0 to 100 percent in whole steps.
            SetScrollLargeChange(GetHorizontalScrollBar(Me), 1)
            SetScrollMaximum(GetHorizontalScrollBar(Me), 100)
            SetScrollMinimum(GetHorizontalScrollBar(Me), 0)
            ' Both starting values begin at 100.
            SetTextBoxText(GetY0Control(Me), IntToString(100))
            SetTextBoxText(GetYtControl(Me), IntToString(100))
            ' Focus returns here last and the text is selected, so the first keystroke replaces
            ' the default 100.
            FocusControl(GetYtControl(Me))
            SelectAllText(GetYtControl(Me))

            ' Data grid
            Dim mainGrid As C1FlexGrid = DirectCast(GetFlexGrid(Me), C1FlexGrid)
            ' The grid's one row is its fixed header row, so no data rows exist after load.
            SetRowCollectionCount(GetGridRows2(mainGrid), 1)
            SetRowFixedCount(GetGridRows2(mainGrid), 1)
            SetColumnCount(GetGridColumns2(mainGrid), 4)
            SetColumnFixedCount(GetGridColumns2(mainGrid), 0)
            SetCellValue(GetFlexGrid(Me), 0, 0, ResolveResource(7742))
            SetCellValue(GetFlexGrid(Me), 0, 1, ResolveResource(57656))
            SetCellValue(GetFlexGrid(Me), 0, 2, Localization.SharedState.Column2Caption)
            SetCellValue(GetFlexGrid(Me), 0, 3, Localization.SharedState.Column3Caption)
            ' With one row and four columns, this range runs from row 0, column 0 to row 0, column
            ' 3, which is exactly the header row that gets the accent back color and blue text.
            range = GetCellRange2(mainGrid, GetRowCount(GetGridRows2(mainGrid)) - 1, 0, GetRowCount(GetGridRows2(mainGrid)) - 1, GetColumnCount(GetGridColumns2(mainGrid)) - 1)
            SetCellStyleBackColor(range.StyleNew, Helpers.FlexGridHelpers.AccentColor)
            SetCellForeColor(range.StyleNew, GetBlueColor())
            SetAllowResizing(GetFlexGrid(Me), AllowResizingEnum.None)
            SetRowTextAlign(GetColumn(GetGridColumns2(mainGrid), 0), TextAlignEnum.CenterCenter)
            SetRowTextAlignFixed(GetColumn(GetGridColumns2(mainGrid), 0), TextAlignEnum.CenterCenter)
            ' Each column gets an equal, rounded share of the client width. For example, a width
            ' of 402 gives 402 / 4 = 100.5, which rounds to 100 or 101 depending on RoundValue.
            For _columnIndex = 0 To GetColumnCount(GetGridColumns2(mainGrid)) - 1
                SetColumnWidth(GetColumn(GetGridColumns2(mainGrid), _columnIndex), CInt(RoundValue(GetClientSize(mainGrid).Width / GetColumnCount(GetGridColumns2(mainGrid)))))
                SetRowTextAlign(GetColumn(GetGridColumns2(mainGrid), _columnIndex), TextAlignEnum.CenterCenter)
                SetRowTextAlignFixed(GetColumn(GetGridColumns2(mainGrid), _columnIndex), TextAlignEnum.CenterCenter)
            Next
            SetScrollableBorderStyle(mainGrid, Geometry.UiDefaults.DefaultBorderStyle)
            styles = GetGridStyles(mainGrid)
            SetCellBorderStyle(GetCellBorder(GetCellStyleFixed(styles)), BorderStyleEnum.None)
            SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(styles)), BorderStyleEnum.None)
            SetCellStyleBackColor(GetEmptyAreaStyle(styles), WindowColor())
            SetCellStyleBackColor(GetEditorStyle(styles), GreenYellowColor())
            SetAllowSorting(mainGrid, AllowSortingEnum.None)
            ' The grid cannot be sorted, edited or highlighted by the user, and it shares the
            ' first context menu with the results list.
            SetAllowEditing(mainGrid, False)
            SetHighLight(mainGrid, HighLightEnum.Never)
            SetScrollBars(mainGrid, ScrollBars.Both)
            SetContextMenu(mainGrid, GetFirstContextMenu(Me))

            ' Results list
            Dim listGrid As C1FlexGrid = DirectCast(GetSecondList(Me), C1FlexGrid)
            ' The results list has one row that is not fixed. Its caption cell is styled like a
            ' header through a cell range instead of a fixed row.
            SetRowCollectionCount(GetGridRows2(listGrid), 1)
            SetRowFixedCount(GetGridRows2(listGrid), 0)
            SetColumnCount(GetGridColumns2(listGrid), 1)
            SetCellValue(GetSecondList(Me), 0, 0, Localization.SharedState.ListCaption)
            range = GetCellRange2(listGrid, 0, 0, 0, GetColumnCount(GetGridColumns2(listGrid)) - 1)
            SetCellStyleBackColor(range.StyleNew, Helpers.FlexGridHelpers.AccentColor)
            SetCellForeColor(range.StyleNew, GetBlueColor())
            styles = GetGridStyles(listGrid)
            ' The list's normal cells use the header border style from the shared defaults, while
            ' fixed cells use flat borders.
            SetCellBorderStyle(GetCellBorder(GetNormalCellStyle(styles)), Geometry.UiDefaults.HeaderBorderStyle)
            SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(styles)), BorderStyleEnum.None)
            SetCellBorderStyle(GetCellBorder(GetCellStyleFixed(styles)), BorderStyleEnum.Flat)
            SetCellStyleBackColor(GetEmptyAreaStyle(styles), WindowColor())
            SetCellStyleBackColor(GetEditorStyle(styles), GreenYellowColor())
            SetHighLight(listGrid, HighLightEnum.Never)
            SetContextMenu(listGrid, GetFirstContextMenu(Me))

            _dataLoaded = False
            SetCheckOnClick(GetSensitivityMenuItem(Me), True)

            Dim secondList As Object = GetSecondList(Me)
            ' The single column is sized to the list's full client width so it fills the list.
            ' Only a vertical scroll bar is shown, because nothing extends sideways.
            SetColumnWidth(GetColumn(GetGridColumns2(secondList), 0), GetClientSize(GetSecondList(Me)).Width)
            SetAllowMerging(secondList, AllowMergingEnum.Spill)
            SetScrollBars(secondList, ScrollBars.Vertical)
            SetScrollableBorderStyle(secondList, Geometry.UiDefaults.DefaultBorderStyle)

            SetContextMenu(GetSecondChart(Me), GetSecondContextMenu(Me))
            ' The label text is the observation caption joined to a pooled resource string.
            SetLabelText(GetObservationValueLabel(Me), ConcatTwoStrings(Localization.SharedState.ObservationCaption, ResolveResource(241014)))
            _dataLoaded = False

            ' Fonts
            Dim menu As MenuStrip = DirectCast(GetMainMenuStrip(Me), MenuStrip)
            ' A Font cannot be changed in place, so a new one is built that keeps the name, style
            ' and unit and replaces only the size with the shared Scale10 value.
            SetToolStripFont(menu, New Font(CStr(GetFontName(GetToolStripFont(menu))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetToolStripFont(menu)), GetFontUnit(GetToolStripFont(menu))))
            SetToolStripAutoSize(menu, True)

            SetSizerSplitterWidth(GetFirstSizer(Me), 8)

            ' Only the layout panel's direct children are visited, so labels or text boxes nested
            ' inside other containers keep their designer font.
            For Each ctl In GetPanelControls(GetLayoutPanel(Me))
                If TypeOf ctl Is Label Then
                    SetControlFont(ctl, New Font(CStr(GetFontName(GetControlFont(ctl))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
                End If
                If TypeOf ctl Is TextBox Then
                    SetControlFont(ctl, New Font(CStr(GetFontName(GetControlFont(ctl))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
                End If
            Next

            Dim dataGrid As C1FlexGrid = DirectCast(GetFlexGrid(Me), C1FlexGrid)
            ' Both grids get the same size change, each based on its own current font.
            SetGridFont(dataGrid, New Font(CStr(GetFontName(GetGridFont(dataGrid))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetGridFont(dataGrid)), GetFontUnit(GetGridFont(dataGrid))))

            Dim resultsGrid As C1FlexGrid = DirectCast(GetSecondList(Me), C1FlexGrid)
            SetGridFont(resultsGrid, New Font(CStr(GetFontName(GetGridFont(resultsGrid))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetGridFont(resultsGrid)), GetFontUnit(GetGridFont(resultsGrid))))

            Dim calcButton As Button = DirectCast(GetFirstButton(Me), Button)
            SetControlFont(calcButton, New Font(CStr(GetFontName(GetControlFont(calcButton))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(calcButton)), GetFontUnit(GetControlFont(calcButton))))
            ' AutoSize lets the button grow to fit text drawn at the new font size.
            SetButtonAutoSize(calcButton, True)

            ' Numeric input only
            For Each ctl In GetPanelControls(GetLayoutPanel(Me))
                If TypeOf ctl Is TextBox Then
                    AddKeyPressHandler(ctl, New KeyPressEventHandler(AddressOf Numein))
                End If
            Next
            AddKeyPressEditHandler(GetFlexGrid(Me), New KeyPressEditEventHandler(AddressOf NumeinFG))

            ' The tooltip is attached to the first chart only; the second chart gets only its
            ' context menu.
            SetToolTipContent(GetChartToolTip(GetFirstChart(Me)), ResolveResource(241032))
        End Sub

    End Class
End Namespace
