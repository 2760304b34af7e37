' Sets up the form when it loads: it restores the window, fills the input text boxes with
' defaults, builds the two C1FlexGrid lists, rescales fonts and wires key handling. Work runs in a
' fixed order, because later steps depend on earlier ones. The form is reset first. Then the
' inputs and the first button are set. Then the single-column list and the four-column list are
' shaped and styled. Then the menu, labels, text boxes, grids and button get fonts sized to
' Geometry.UiDefaults.Scale10. Last, Numein is attached to the text boxes in the table layout
' panel. The form-level fields SelectedRowIndex, ExportInProgress and CurrentColumn are put into
' their starting state here for the rest of the class.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class ExpoGl2
        Inherits System.Windows.Forms.Form

        Private Sub OnFormLoad(ByVal a As Object, ByVal b As System.EventArgs) Handles Me.Load
            Dim ctl As Control

            ' ResetForm runs before everything else so every setting below is applied on top of
            ' its result.
            ResetForm(Me)
            Geometry.UiDefaults.ActiveScreenKey = GetFactoryItem(2314)
            If Geometry.UiDefaults.StartMaximized Then
                SetFormWindowState(Me, FormWindowState.Maximized)
            End If
            SetFormKeyPreview(Me, True)
            FinishForm(GetFlexChartOne(Me))
            FinishForm(GetFlexChartTwo(Me))
            SetFormAcceptButton(Me, GetFirstButton(Me))
            ' Minus one lies outside any 0-based row index, so no grid row counts as chosen when
            ' the form opens.
            SelectedRowIndex = -1
            SetControlEnabled(GetYtValue(Me), True)
            SetTextBoxReadOnly(GetYtValue(Me), False)
            ExportInProgress = False
            ' CurrentColumn is a form field that also serves as the loop counter further down, so
            ' its value after Load is the column count of the four-column list, 4, not this 0.
            CurrentColumn = 0

            SetControlEnabled(GetBinInputZero(Me), True)
            SetControlEnabled(GetBinInputOne(Me), True)
            SetControlEnabled(GetAlpha(Me), True)
            ' These literals are the fallback values; the two checks below replace the bin values
            ' only when the configured defaults give non-empty text.
            SetTextBoxText(GetAlpha(Me), FormatValue(0.1, GetFactoryItem(5492)))
            SetTextBoxText(GetBinInputZero(Me), IntToString(275))
            SetTextBoxText(GetBinInputOne(Me), DoubleToString(10.88))

            ' The configured value is turned into a string first, so the text box keeps its
            ' literal default whenever that string is empty.
            If CompareStringsWithOption(ConvertToString(Geometry.UiDefaults.BinZeroDefault), "", False) <> 0 Then
                SetTextBoxText(GetBinInputZero(Me), FormatValue(Geometry.UiDefaults.BinZeroDefault, GetFactoryItem(5492)))
            End If
            If CompareStringsWithOption(ConvertToString(Geometry.UiDefaults.BinOneDefault), "", False) <> 0 Then
                SetTextBoxText(GetBinInputOne(Me), FormatValue(Geometry.UiDefaults.BinOneDefault, GetFactoryItem(5492)))
            End If

            SetControlEnabled(GetFirstButton(Me), True)
            SetButtonText(GetFirstButton(Me), JoinTwoStrings(GetFactoryItem(5418), Localization.SharedState.ButtonCaptionSuffix))
            ' The value is selected and focused so the user's first keystroke replaces it rather
            ' than appending to it.
            SetTextBoxText(GetYtValue(Me), IntToString(275))
            SelectAllText(GetYtValue(Me))
            FocusControl(GetYtValue(Me))

            Dim listTwo As C1FlexGrid = CType(GetListTwo(Me), C1FlexGrid)
            ' The second list gets one row and one column with no fixed rows or columns, so its
            ' caption in cell (0,0) is an ordinary scrollable cell.
            SetGridRowCount(GetGridRows2(listTwo), 1)
            SetRowCollectionFixed(GetGridRows2(listTwo), 0)
            SetColumnCount(GetGridCols(listTwo), 1)
            SetColumnCollectionFixed(GetGridCols(listTwo), 0)
            SetGridCell(GetListTwo(Me), 0, 0, Localization.SharedState.ListTwoHeader)

            ' The range runs from the last row to the last column; with one row and one column
            ' both ends are (0,0), so the "footer" styling lands on the caption cell itself.
            Dim footerRange As CellRange = GetGridCellRange(listTwo, GetRowCount(GetGridRows2(listTwo)) - 1, 0, GetRowCount(GetGridRows2(listTwo)) - 1, GetColumnCount(GetGridCols(listTwo)) - 1)
            ' StyleNew gives the range its own style, so the colour change does not touch the
            ' grid's shared Normal style.
            SetCellStyleBackColor(footerRange.StyleNew, Helpers.FlexGridHelpers.AccentColor)
            SetCellForeColor(footerRange.StyleNew, GetBlueColor())
            SetScrollableBorderStyle(listTwo, Geometry.UiDefaults.DefaultBorderStyle)

            Dim listTwoStyles As Object = GetGridStyles(listTwo)
            SetCellBorderStyle(GetCellBorder(GetCellStyleNormal(listTwoStyles)), BorderStyleEnum.None)
            SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(listTwoStyles)), BorderStyleEnum.None)
            SetCellBorderStyle(GetCellBorder(GetFixedStyle(listTwoStyles)), BorderStyleEnum.Flat)
            SetCellStyleBackColor(GetEmptyAreaStyle(listTwoStyles), WindowColor())
            SetCellStyleBackColor(GetEditorStyle(listTwoStyles), GreenYellowColor())

            ' The second list is display-only: no sorting, no editing, no selection highlight, and
            ' only a vertical scroll bar.
            SetGridAllowSorting(listTwo, AllowSortingEnum.None)
            SetGridAllowEditing(listTwo, False)
            SetGridHighLight(listTwo, HighLightEnum.Never)
            SetScrollableScrollBars(listTwo, ScrollBars.Vertical)
            SetControlContextMenu(listTwo, GetContextMenuOne(Me))
            ' Clearing the local variable only drops this reference; the grid stays on the form.
            listTwo = Nothing

            Dim listOne As C1FlexGrid = CType(GetListOne(Me), C1FlexGrid)
            SetGridRowCount(GetGridRows2(listOne), 1)
            ' The first list has one fixed header row and four columns, whose captions are written
            ' into row 0.
            SetRowCollectionFixed(GetGridRows2(listOne), 1)
            SetColumnCount(GetGridCols(listOne), 4)
            SetGridCell(GetListOne(Me), 0, 0, GetFactoryItem(7742))
            SetGridCell(GetListOne(Me), 0, 1, GetFactoryItem(57656))
            SetGridCell(GetListOne(Me), 0, 2, Localization.SharedState.ListOneThirdHeader)
            SetGridCell(GetListOne(Me), 0, 3, Localization.SharedState.ListOneFourthHeader)

            ' Covers row 0 from column 0 to column count minus one, which is columns 0 to 3, so
            ' the whole header row gets the accent colours.
            Dim headerRange As CellRange = GetGridCellRange(listOne, 0, 0, 0, GetColumnCount(GetGridCols(listOne)) - 1)
            SetCellStyleBackColor(headerRange.StyleNew, Helpers.FlexGridHelpers.AccentColor)
            SetCellForeColor(headerRange.StyleNew, GetBlueColor())

            Dim listOneStyles As Object = GetGridStyles(listOne)
            SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(listOneStyles)), BorderStyleEnum.None)
            SetCellBorderStyle(GetCellBorder(GetFixedStyle(listOneStyles)), BorderStyleEnum.None)
            SetCellStyleBackColor(GetEmptyAreaStyle(listOneStyles), WindowColor())
            SetCellStyleBackColor(GetEditorStyle(listOneStyles), GreenYellowColor())

            SetGridAllowResizing(GetListOne(Me), AllowResizingEnum.Columns)
            SetRowColTextAlign(GetColumnByIndex(GetGridCols(listOne), 0), TextAlignEnum.CenterCenter)
            SetRowColTextAlignFixed(GetColumnByIndex(GetGridCols(listOne), 0), TextAlignEnum.CenterCenter)

            ' Each column gets an equal share of the client width. For example, 602 pixels divided
            ' by 4 is 150.5, and CInt rounds that half to the even value, 150.
            For CurrentColumn = 0 To GetColumnCount(GetGridCols(listOne)) - 1
                Dim column As Object = GetColumnByIndex(GetGridCols(listOne), CurrentColumn)
                Dim gridSize As System.Drawing.Size = GetClientSize(listOne)
                SetColumnWidth(column, CInt(gridSize.Width / GetColumnCount(GetGridCols(listOne))))
                SetRowColTextAlign(GetColumnByIndex(GetGridCols(listOne), CurrentColumn), TextAlignEnum.CenterCenter)
                SetRowColTextAlignFixed(GetColumnByIndex(GetGridCols(listOne), CurrentColumn), TextAlignEnum.CenterCenter)
            Next

            SetScrollableBorderStyle(listOne, Geometry.UiDefaults.DefaultBorderStyle)
            listOne = Nothing

            SetLabelText(GetObservationValueLabel(Me), JoinTwoStrings(Localization.SharedState.ObservationLabelPrefix, GetFactoryItem(57668)))
            SetControlContextMenu(GetFlexChartTwo(Me), GetContextMenuTwo(Me))

            Dim mainMenu As MenuStrip = CType(GetMenuStrip(Me), MenuStrip)
            ' Font objects cannot be resized in place, so a new Font is built that keeps the name,
            ' style and unit and changes only the size.
            SetToolStripFont(mainMenu, New Font(CStr(GetFontName(GetToolStripFont(mainMenu))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetToolStripFont(mainMenu)), GetFontUnit(GetToolStripFont(mainMenu))))
            SetToolStripAutoSize(mainMenu, True)
            mainMenu = Nothing

            ' The splitter width is set to 8 pixels.
            SetSizerSplitterWidth(GetSizerOne(Me), 8)

            ' Only Label and TextBox children of the table layout panel are rescaled; other
            ' control types keep their fonts.
            For Each ctl In GetPanelControls(GetTableLayoutPanel(Me))
                If TypeOf ctl Is Label Then
                    Dim labelControl As Control = ctl
                    SetControlFont(labelControl, New Font(CStr(GetFontName(GetControlFont(labelControl))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(labelControl)), GetFontUnit(GetControlFont(labelControl))))
                    labelControl = Nothing
                End If
                If TypeOf ctl Is TextBox Then
                    Dim textBoxControl As Control = ctl
                    SetControlFont(textBoxControl, New Font(CStr(GetFontName(GetControlFont(textBoxControl))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(textBoxControl)), GetFontUnit(GetControlFont(textBoxControl))))
                    textBoxControl = Nothing
                End If
            Next

            Dim gridOne As C1FlexGrid = CType(GetListOne(Me), C1FlexGrid)
            SetGridFont(gridOne, New Font(CStr(GetFontName(GetGridFont(gridOne))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetGridFont(gridOne)), GetFontUnit(GetGridFont(gridOne))))
            gridOne = Nothing

            Dim gridTwo As C1FlexGrid = CType(GetListTwo(Me), C1FlexGrid)
            SetGridFont(gridTwo, New Font(CStr(GetFontName(GetGridFont(gridTwo))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetGridFont(gridTwo)), GetFontUnit(GetGridFont(gridTwo))))
            gridTwo = Nothing

            ' The first button is switched to AutoSize after its font grows, so its size can
            ' adjust to the larger caption.
            Dim firstButton As System.Windows.Forms.Button = CType(GetFirstButton(Me), System.Windows.Forms.Button)
            SetControlFont(firstButton, New Font(CStr(GetFontName(GetControlFont(firstButton))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(firstButton)), GetFontUnit(GetControlFont(firstButton))))
            SetButtonAutoSize(firstButton, True)
            firstButton = Nothing

            ' A second pass attaches Numein as a KeyPress handler to each TextBox in the panel.
            ' This is done after the fonts are set, and only once per form instance because Load
            ' fires once.
            For Each ctl In GetPanelControls(GetTableLayoutPanel(Me))
                If TypeOf ctl Is TextBox Then
                    AddControlKeyPressHandler(ctl, New KeyPressEventHandler(AddressOf Numein))
                End If
            Next
        End Sub

    End Class
End Namespace
