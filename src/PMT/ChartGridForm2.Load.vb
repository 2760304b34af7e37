' Runs once per load of the form to set it up before first display. It forwards external
' notifications and, if the shared UI defaults ask for it, maximizes the window. It seeds the
' input boxes with default text and reduces the list grid to one styled, read-only cell, then
' empties the chart's series. Next it rescales the menu, table-layout labels and text boxes, grid
' and button to the shared Scale10 size, and attaches numeric key handling to the text boxes. It
' ends by calling the resize handler so layout is computed with the final fonts.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class ChartGridForm2
    Inherits System.Windows.Forms.Form

    Private Sub InitializeControls(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim ctl As Control
        Dim grid As C1FlexGrid
        Dim headerRange As CellRange
        Dim mainMenu As MenuStrip
        Dim labelCtl As Control
        Dim textCtl As Control
        Dim fontGrid As C1FlexGrid
        Dim btn As Button

        ForwardExternalNotify(Me)
        Geometry.UiDefaults.CurrentFormKey = LookupObject(123510)
        ' Maximizing depends only on the shared MaximizeForms flag, which this form reads but does
        ' not change.
        If Geometry.UiDefaults.MaximizeForms Then
            SetFormWindowState(Me, FormWindowState.Maximized)
        End If
        ForwardExternalClose(GetFlexChart(Me))
        SetFormKeyPreview(Me, True)

        ' Three boxes are enabled before seeding; the Losgroesse box gets a default at 32 but
        ' keeps whatever enabled state it already has.
        SetControlEnabled(GetBedarf(Me), True)
        SetControlEnabled(GetRuestzeitBox(Me), True)
        SetControlEnabled(GetQuantityBox(Me), True)
        SetTextBoxText(GetQuantityBox(Me), LookupObject(5342))
        ' Unlike the other defaults, Bedarf gets a literal number formatted by DoubleToString, not
        ' a looked-up value.
        SetTextBoxText(GetBedarf(Me), DoubleToString(1.5))
        SetTextBoxText(GetRuestzeitBox(Me), LookupObject(28086))
        SetTextBoxText(GetLosgroesseBox(Me), LookupObject(42286))

        grid = CType(GetList2(Me), C1FlexGrid)
        SetFlexGridCell(GetList2(Me), 0, 0, LookupObject(4732))
        ' With one column, one row and no fixed ones, cell (0,0) written at 35 is the only cell.
        SetColumnCollectionCount(GetFlexGridColumns(grid), 1)
        SetRowCollectionCount(GetFlexGridRows(grid), 1)
        SetColumnCollectionFixed(GetFlexGridColumns(grid), 0)
        SetRowCollectionFixed(GetFlexGridRows(grid), 0)

        Dim firstColumn As Object = GetColumnAt2(GetFlexGridColumns(grid), 0)
        Dim gridSize As Size = GetControlClientSize(grid)
        ' The sole column is sized to the grid's client width at load time so it spans the visible
        ' area.
        SetColumnWidth(firstColumn, gridSize.Width)

        SetScrollableBorderStyle(grid, Geometry.UiDefaults.DefaultBorderStyle)
        SetFlexGridAllowSorting(grid, AllowSortingEnum.None)

        Dim styles As Object = GetFlexGridStyles(grid)
        SetCellBorderStyle(GetCellStyleBorder(GetCellStyleNormal(styles)), BorderStyleEnum.None)
        SetCellBorderStyle(GetCellStyleBorder(GetCellStyleEmptyArea(styles)), BorderStyleEnum.None)
        SetCellBorderStyle(GetCellStyleBorder(GetCellStyleFixed(styles)), BorderStyleEnum.Flat)
        SetCellStyleBackColor(GetCellStyleEmptyArea(styles), GetSystemWindowColor())
        SetCellStyleBackColor(GetCellStyleEditor(styles), GetGreenYellowColor())

        SetFlexGridAllowSorting(grid, AllowSortingEnum.None)
        SetFlexGridAllowEditing(grid, False)
        SetFlexGridHighLight(grid, HighLightEnum.Never)
        SetControlContextMenuStrip(grid, GetContextMenuStrip1(Me))

        ' The column count is 1 here, so the range spans row 0, columns 0 to 0, the single cell.
        ' StyleNew gives that range its own style, so the accent and blue colors do not touch the
        ' shared Normal style.
        headerRange = GetFlexGridCellRange(grid, 0, 0, 0, GetColumnCollectionCount(GetFlexGridColumns(grid)) - 1)
        SetCellStyleBackColor(headerRange.StyleNew, Helpers.FlexGridHelpers.AccentColor)
        SetCellStyleForeColor(headerRange.StyleNew, GetBlueColor())
        grid = Nothing

        ClearChartSeries(CType(GetFlexChart(Me), C1.Win.Chart.FlexChart).Series)

        mainMenu = CType(GetMenuStrip(Me), MenuStrip)
        ' Each rescale here and below builds a new Font that keeps the current name, style and
        ' unit and changes only the size to Scale10.
        SetToolStripFont(mainMenu, New Font(CStr(GetFontName(GetToolStripFont(mainMenu))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetToolStripFont(mainMenu)), GetFontUnit(GetToolStripFont(mainMenu))))
        SetToolStripAutoSize(mainMenu, True)
        mainMenu = Nothing

        SetSizerSplitterWidth(GetC1Sizer(Me), 8)

        ' Only Label and TextBox controls placed directly in the table layout are rescaled; other
        ' controls keep their fonts.
        For Each ctl In GetTableLayoutControls(GetTableLayoutPanel(Me))
            If TypeOf ctl Is Label Then
                labelCtl = ctl
                SetControlFont(labelCtl, New Font(CStr(GetFontName(GetControlFont(labelCtl))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(labelCtl)), GetFontUnit(GetControlFont(labelCtl))))
                labelCtl = Nothing
            End If
            If TypeOf ctl Is TextBox Then
                textCtl = ctl
                SetControlFont(textCtl, New Font(CStr(GetFontName(GetControlFont(textCtl))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(textCtl)), GetFontUnit(GetControlFont(textCtl))))
                textCtl = Nothing
            End If
        Next

        fontGrid = CType(GetList2(Me), C1FlexGrid)
        SetFlexGridFont(fontGrid, New Font(CStr(GetFontName(GetFlexGridFont(fontGrid))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetFlexGridFont(fontGrid)), GetFontUnit(GetFlexGridFont(fontGrid))))
        fontGrid = Nothing

        btn = CType(GetButton1(Me), Button)
        SetControlFont(btn, New Font(CStr(GetFontName(GetControlFont(btn))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(btn)), GetFontUnit(GetControlFont(btn))))
        SetButtonAutoSize(btn, True)
        btn = Nothing

        For Each ctl In GetTableLayoutControls(GetTableLayoutPanel(Me))
            If TypeOf ctl Is TextBox Then
                ' Each TextBox in the table layout gets the Numein key-press handler.
                AddControlKeyPressHandler2(ctl, New KeyPressEventHandler(AddressOf Numein))
            End If
        Next

        ' Passing Nothing for sender and e requires OnFormResize to work without them. It runs
        ' last so layout uses the rescaled fonts.
        OnFormResize(Nothing, Nothing)
    End Sub
End Class

End Namespace
