' Prepares the form when it loads: it applies window defaults, fills the input text boxes with a
' sample case and derives the order quantity from them, then fills and styles the probability grid
' and the result list. The two horizontal scroll bars take their range from the text box values,
' so they are set only after those boxes hold their numbers. All fonts are then rebuilt at size
' UiDefaults.Scale10, and the key press handlers Numein and NumeinFGL are attached last. The field
' _lambda feeds the order quantity formula, and _currentPageIndex ends at 3.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Helpers
Imports Localization

Namespace PMT
Partial Public Class sqPoisson
    Inherits System.Windows.Forms.Form

    'Einstellungen beim Laden der Form
    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim probabilityGrid As C1FlexGrid
        Dim listGrid As C1FlexGrid
        Dim headerRange As CellRange
        ' These locals are typed as Object so that one variable can hold a style collection, a
        ' column, either scroll bar or any of several controls in turn.
        Dim gridStyles As Object
        Dim column As Object
        Dim gridSize As Size
        Dim scrollBar As Object
        Dim mainMenu As MenuStrip
        Dim target As Object

        ' CurrentFormKey is assigned first, so it already holds this form's entry when
        ' ConfigureFormControls runs on the form.
        UiDefaults.CurrentFormKey = CreateMenuEntry(41026)
        ConfigureFormControls(Me)

        If UiDefaults.StartMaximized Then
            SetFormWindowState(Me, FormWindowState.Maximized)
        End If
        SetFormKeyPreview(Me, True)

        SetControlVisible(GetGroupBoxTwo(Me), True)
        SetControlVisible(GetTableLayoutOne(Me), True)
        FlexchartStil(GetFlexChart(Me))

        'Vorgabewerte der Eingabefelder
        SetCheckBoxChecked(GetOrderQuantityCheckBox(Me), True)
        SetCheckBoxChecked(GetPeriodicMonitoringCheckBox(Me), False)
        SetControlVisible(GetPeriodicMonitoringCheckBox(Me), True)
        SetTextBoxReadOnly(GetServControl(Me), False)
        SetTextBoxText(GetEvrTextBox(Me), IntToText(2))
        ' _lambda is set apart from the Evr text box but holds the same value 2; the order
        ' quantity formula below reads this field, not the box, so it must be assigned before that
        ' line.
        _lambda = 2.0F
        SetTextBoxText(GetPeinTextBox(Me), IntToText(9))
        SetTextBoxText(GetHoldTextBox(Me), DoubleToString(0.024))
        ' With these defaults the order quantity works out as sqrt(2 × 2 × 120 / 0.024) =
        ' sqrt(20000) ≈ 141.42, which rounds to 141.
        SetTextBoxText(GetSetupControl(Me), IntToText(120))

        'Bestellmenge aus Rüstkosten und Lagerkostensatz berechnen
        SetTextBoxText(GetOrderQuantityTextBox(Me), IntToText(CInt(RoundValue(SquareRoot(2.0F * _lambda * Val(GetTextBoxText(GetSetupControl(Me))) / Val(GetTextBoxText(GetHoldTextBox(Me))))))))

        SetTextBoxText(GetMlTextBox(Me), IntToText(2))
        SetTextBoxText(GetServControl(Me), DoubleToString(0.95))
        SetTextBoxText(GetMlTextBox(Me), IntToText(1))
        ' The Ml box is written three times in a row; only the last value, 3, remains once loading
        ' finishes.
        SetTextBoxText(GetMlTextBox(Me), IntToText(3))
        _currentPageIndex = 3

        'Wahrscheinlichkeitstabelle mit Beispielwerten füllen
        SetGridCell(GetProbabilityGrid(Me), 0, 0, CreateMenuEntry(41060))
        SetGridCell(GetProbabilityGrid(Me), 0, 1, CreateMenuEntry(41066))
        ' Rows 1 to 3 hold a sample distribution with values 5, 7 and 9 and probabilities 0.4, 0.3
        ' and 0.3, which add up to 1; the two columns use different localized format patterns.
        SetGridCell(GetProbabilityGrid(Me), 1, 0, FormatValue(5, CreateMenuEntry(2254)))
        SetGridCell(GetProbabilityGrid(Me), 1, 1, FormatValue(0.4, CreateMenuEntry(6982)))
        SetGridCell(GetProbabilityGrid(Me), 2, 0, FormatValue(7, CreateMenuEntry(2254)))
        SetGridCell(GetProbabilityGrid(Me), 2, 1, FormatValue(0.3, CreateMenuEntry(6982)))
        SetGridCell(GetProbabilityGrid(Me), 3, 0, FormatValue(9, CreateMenuEntry(2254)))
        SetGridCell(GetProbabilityGrid(Me), 3, 1, FormatValue(0.3, CreateMenuEntry(6982)))

        probabilityGrid = CType(GetProbabilityGrid(Me), C1FlexGrid)
        ' With no fixed rows or columns, row 0 is an ordinary cell row, so its header look is
        ' applied by hand through StyleNew below.
        SetRowsFixed(GetGridRows(probabilityGrid), 0)
        SetColumnsFixed(GetGridCols(probabilityGrid), 0)
        SetGridHighLight(probabilityGrid, HighLightEnum.Never)
        SetScrollBars(probabilityGrid, ScrollBars.Vertical)
        SetScrollableBorderStyle(probabilityGrid, UiDefaults.DefaultBorderStyle)
        SetContextMenuStrip(probabilityGrid, GetContextMenuOne(Me))
        ' The range spans row 0 from column 0 to the last column index, which is the column count
        ' minus one.
        headerRange = GetGridCellRange(probabilityGrid, 0, 0, 0, GetColumnCount(GetGridCols(probabilityGrid)) - 1)
        SetCellBackColor(headerRange.StyleNew, FlexGridHelpers.AccentColor)
        SetCellForeColor(headerRange.StyleNew, GetBlueColor())

        'Summenformeln schreiben
        SummeausgebenL()

        'Bildlaufleisten an die Eingabewerte anpassen
        scrollBar = GetHScrollBarTwo(Me)
        ' Each bar's maximum is twice its text box value and the bar starts at that value, so the
        ' slider sits mid-range; Pein 9 gives a maximum of 18, and the order quantity 141 gives
        ' 282.
        SetScrollBarMaximum(scrollBar, ParseInteger(GetTextBoxText(GetPeinTextBox(Me))) * 2)
        SetScrollBarValue(scrollBar, ParseInteger(GetTextBoxText(GetPeinTextBox(Me))))
        SetScrollBarLargeChange(scrollBar, 1)
        SetScrollBarSmallChange(scrollBar, 1)
        SetControlVisible(scrollBar, True)

        scrollBar = GetHScrollBarThree(Me)
        SetScrollBarMaximum(scrollBar, ParseInteger(GetTextBoxText(GetOrderQuantityTextBox(Me))) * 2)
        SetScrollBarValue(scrollBar, ParseInteger(GetTextBoxText(GetOrderQuantityTextBox(Me))))
        SetScrollBarLargeChange(scrollBar, 1)
        SetScrollBarSmallChange(scrollBar, 1)
        SetControlVisible(scrollBar, True)

        ' Clearing the reorder point box hides bar two, while bar three stays visible with the
        ' order quantity box checked, so only one slider is shown.
        SetCheckBoxChecked(GetReorderPointCheckBox(Me), False)
        SetControlVisible(GetHScrollBarTwo(Me), False)
        SetCheckBoxChecked(GetOrderQuantityCheckBox(Me), True)
        SetControlVisible(GetHScrollBarThree(Me), True)

        'Ergebnisliste formatieren
        listGrid = CType(GetListTwo(Me), C1FlexGrid)
        SetRowsFixed(GetGridRows(listGrid), 0)
        ' The list gets three columns, and column 0 later receives a third of the client width,
        ' for example 120 of 360 pixels.
        SetColumnCount2(GetGridCols(listGrid), 3)
        SetColumnsFixed(GetGridCols(listGrid), 0)
        SetScrollBars(listGrid, ScrollBars.Vertical)
        headerRange = GetGridCellRange(listGrid, 0, 0, 0, GetColumnCount(GetGridCols(listGrid)) - 1)
        SetCellBackColor(headerRange.StyleNew, FlexGridHelpers.AccentColor)
        SetCellForeColor(headerRange.StyleNew, GetBlueColor())
        SetGridCell(GetListTwo(Me), 0, 0, SharedState.ListHeaderText)
        column = GetColumnAt(GetGridCols(listGrid), 0)
        gridSize = GetClientSize(GetListTwo(Me))
        SetColumnWidth(column, CInt(RoundValue(gridSize.Width / 3)))
        SetScrollableBorderStyle(listGrid, UiDefaults.DefaultBorderStyle)
        gridStyles = GetGridStyles(listGrid)
        SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(gridStyles)), BorderStyleEnum.None)
        SetCellBorderStyle(GetCellBorder(GetFixedStyle(gridStyles)), BorderStyleEnum.Flat)
        SetCellBackColor(GetEmptyAreaStyle(gridStyles), GetWindowColor())
        SetCellBackColor(GetHighlightStyle(gridStyles), GetGreenYellowColor())
        SetAllowEditing(listGrid, False)
        SetGridHighLight(listGrid, HighLightEnum.Never)
        ' Spill merging lets a cell's text run into empty neighbouring cells, so the header text
        ' in cell (0,0) can extend across the empty header cells.
        SetGridAllowMerging(listGrid, AllowMergingEnum.Spill)
        SetContextMenuStrip(listGrid, GetContextMenuOne(Me))

        'Wahrscheinlichkeitstabelle formatieren
        probabilityGrid = CType(GetProbabilityGrid(Me), C1FlexGrid)
        SetColumnsFixed(GetGridCols(probabilityGrid), 0)
        ' Eleven rows leave rows 4 to 10 empty below the four rows filled above.
        SetRowCount(GetGridRows(probabilityGrid), 11)
        SetRowColTextAlign(GetColumnAt(GetGridCols(probabilityGrid), 0), TextAlignEnum.CenterCenter)
        SetRowColTextAlign(GetColumnAt(GetGridCols(probabilityGrid), 1), TextAlignEnum.CenterCenter)
        SetRowColTextAlignFixed(GetColumnAt(GetGridCols(probabilityGrid), 0), TextAlignEnum.CenterCenter)
        SetRowColTextAlignFixed(GetColumnAt(GetGridCols(probabilityGrid), 1), TextAlignEnum.CenterCenter)
        column = GetColumnAt(GetGridCols(probabilityGrid), 0)
        gridSize = GetClientSize(probabilityGrid)
        ' Each of the two columns gets half of the client width, for example 100 pixels each on a
        ' 200-pixel grid.
        SetColumnWidth(column, CInt(RoundValue(gridSize.Width / 2)))
        column = GetColumnAt(GetGridCols(probabilityGrid), 1)
        gridSize = GetClientSize(probabilityGrid)
        SetColumnWidth(column, CInt(RoundValue(gridSize.Width / 2)))
        gridStyles = GetGridStyles(probabilityGrid)
        SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(gridStyles)), BorderStyleEnum.None)
        SetCellBorderStyle(GetCellBorder(GetFixedStyle(gridStyles)), BorderStyleEnum.Flat)
        SetCellBackColor(GetEmptyAreaStyle(gridStyles), GetWindowColor())
        SetCellBackColor(GetHighlightStyle(gridStyles), GetGreenYellowColor())

        'Schriftgrößen anpassen
        mainMenu = CType(GetMainMenu(Me), MenuStrip)
        ' A Font cannot be changed in place, so a new one is built that keeps the name, style and
        ' unit and replaces only the size with UiDefaults.Scale10.
        SetToolStripFont(mainMenu, New Font(CStr(GetFontName(GetToolStripFont(mainMenu))), CSng(UiDefaults.Scale10), GetFontStyle(GetToolStripFont(mainMenu)), GetFontUnit(GetToolStripFont(mainMenu))))
        SetToolStripAutoSize(mainMenu, True)

        SetSplitterWidth(GetSizerOne(Me), 8)

        ' Only labels, text boxes and check boxes in the table layout are resized; any other
        ' control in it keeps its font.
        For Each ctl As Control In GetTableControls(GetTableLayoutOne(Me))
            If TypeOf ctl Is Label Then
                SetControlFont(ctl, New Font(CStr(GetFontName(GetControlFont(ctl))), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
            End If
            If TypeOf ctl Is TextBox Then
                SetControlFont(ctl, New Font(CStr(GetFontName(GetControlFont(ctl))), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
            End If
            If TypeOf ctl Is CheckBox Then
                SetControlFont(ctl, New Font(CStr(GetFontName(GetControlFont(ctl))), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
            End If
        Next

        listGrid = CType(GetListTwo(Me), C1FlexGrid)
        ' The list grid and the probability grid get the same rebuilt font size as the table
        ' layout controls.
        SetGridFont(listGrid, New Font(CStr(GetFontName(GetGridFont(listGrid))), CSng(UiDefaults.Scale10), GetFontStyle(GetGridFont(listGrid)), GetFontUnit(GetGridFont(listGrid))))

        target = GetGroupBoxTwo(Me)
        SetControlFont(target, New Font(CStr(GetFontName(GetControlFont(target))), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(target)), GetFontUnit(GetControlFont(target))))

        probabilityGrid = CType(GetProbabilityGrid(Me), C1FlexGrid)
        SetGridFont(probabilityGrid, New Font(CStr(GetFontName(GetGridFont(probabilityGrid))), CSng(UiDefaults.Scale10), GetFontStyle(GetGridFont(probabilityGrid)), GetFontUnit(GetGridFont(probabilityGrid))))

        target = GetSumTextBox(Me)
        SetControlFont(target, New Font(CStr(GetFontName(GetControlFont(target))), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(target)), GetFontUnit(GetControlFont(target))))

        target = GetSumLabel(Me)
        SetControlFont(target, New Font(CStr(GetFontName(GetControlFont(target))), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(target)), GetFontUnit(GetControlFont(target))))

        target = GetButtonOne(Me)
        SetControlFont(target, New Font(CStr(GetFontName(GetControlFont(target))), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(target)), GetFontUnit(GetControlFont(target))))
        ' AutoSize is set after the font change, so the button can grow to fit the larger text.
        SetButtonAutoSize(target, True)

        'nur numerische Eingaben zulassen
        For Each ctl As Control In GetTableControls(GetTableLayoutOne(Me))
            If TypeOf ctl Is TextBox Then
                AddKeyPressHandler(ctl, New KeyPressEventHandler(AddressOf Numein))
            End If
        Next

        ' The probability grid receives typed keys through its own KeyPressEdit event, which is
        ' routed to NumeinFGL rather than Numein.
        AddKeyPressEditHandler(GetProbabilityGrid(Me), New KeyPressEditEventHandler(AddressOf NumeinFGL))
    End Sub

End Class
End Namespace
