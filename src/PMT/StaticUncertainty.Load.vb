' Prepares the uncertainty window when it loads. It sets the module name and window state, runs
' scenario 1, and shows or drops the stock-balance features depending on a lock flag. It then
' configures the input and result grids and a named cell style, clears the chart, and rescales the
' fonts of the menu, tabs, table labels, text boxes, buttons and status bar. Last, it wires
' numeric key-press handlers and sets StatusCode to 1, after all controls are set up.
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart

Namespace PMT
Partial Public Class StaticUncertainty
    Inherits System.Windows.Forms.Form

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim idx As Integer
        Dim g As Control
        Dim i As C1FlexGrid
        Dim n As C1FlexGrid
        Dim p As MenuStrip
        Dim s As TabControl
        Dim x As Button
        Dim y As Button
        Dim z As StatusStrip
        Dim k As Size
        Dim styles As Object

        ConfigureForm(Me)
        Geometry.UiDefaults.CurrentModuleName = GetResource(291362)
        If Geometry.UiDefaults.StartMaximized Then
            SetFormWindowState(Me, FormWindowState.Maximized)
        End If
        SetFormKeyPreview(Me, True)
        SetToolStripItemText(GetStatusLabel(Me), Nothing)
        ' Scenario 1 runs before the grids, chart and fonts are configured further down.
        RunScenario(1)
        SetButtonBaseText(GetFirstButton(Me), ConcatStrings(GetResource(5418), Localization.SharedState.UnitSuffix))
        SetToolStripItemVisible(GetProgressBar(Me), False)
        UpdateStatusBar(GetStatusBar(Me))
        SetToolStripItemText(GetServicegradToolStripMenuItem(Me), GetResource(291382))
        ' When locked, the stock-balance grid gets the shared context menu and its tab and third
        ' button are shown. Otherwise the button is hidden and the tab page is taken out of the
        ' tab control's page collection rather than hidden.
        If Helpers.FlexGridHelpers.IsLocked Then
            SetControlContextMenu(GetStockBalanceGrid(Me), GetContextMenuStrip1(Me))
            SetControlVisible(GetThirdButton(Me), True)
            SetTabPageVisible(GetStockBalanceTabPage(Me), True)
        Else
            SetControlVisible(GetThirdButton(Me), False)
            RemoveTabPage(GetTabPages(GetTabControl1(Me)), GetStockBalanceTabPage(Me))
        End If

        i = CType(GetInputGrid(Me), C1FlexGrid)
        SetRowColDefaultSize(GetGridRows(i), -1)
        ' The input grid has seven columns and no fixed rows or columns, so row 0 and column 0
        ' hold ordinary cells. Editing is turned off below, so users can only view and copy this
        ' grid.
        SetColumnCount(GetGridCols(i), 7)
        SetColumnFixed(GetGridCols(i), 0)
        SetRowFixed(GetGridRows(i), 0)
        SetGridAutoClipboard(i, True)
        SetRowColTextAlign(GetColumnAt(GetGridCols(i), 0), TextAlignEnum.RightCenter)
        SetScrollableBorderStyle(i, Geometry.UiDefaults.DefaultBorderStyle)
        styles = GetGridStyles(i)
        SetCellBorderStyle(GetCellStyleBorder(GetCellStyleEmptyArea(styles)), BorderStyleEnum.None)
        SetCellBorderStyle(GetCellStyleBorder(GetCellStyleFixed(styles)), BorderStyleEnum.Flat)
        SetCellStyleBackColor(GetCellStyleEmptyArea(styles), GetSystemWindowColor())
        SetCellStyleBackColor(GetCellStyleEditor(styles), GetGreenYellowColor())
        SetGridHighLight(i, HighLightEnum.Never)
        SetGridAllowMerging(i, AllowMergingEnum.Spill)
        SetGridAllowSorting(i, AllowSortingEnum.None)
        SetGridAllowEditing(i, False)
        SetControlContextMenu(i, GetContextMenuStrip1(Me))
        ' Column 0 keeps its own width, and the client width is split evenly over the remaining
        ' columns. For example, a 600-pixel client area with 7 columns gives 600 / 6 = 100 per
        ' column. With a single column the loop does not run, so there is no division by zero.
        For idx = 1 To GetColumnCollectionCount(GetGridCols(i)) - 1
            k = GetControlClientSize(i)
            SetColumnWidth(GetColumnAt(GetGridCols(i), idx), CInt(RoundValue(k.Width / (GetColumnCollectionCount(GetGridCols(i)) - 1))))
            SetRowColTextAlign(GetColumnAt(GetGridCols(i), idx), TextAlignEnum.RightCenter)
        Next
        SetRowColDefaultSize(GetGridRows(i), -1)

        n = CType(GetResultGrid(Me), C1FlexGrid)
        ' The result grid has twelve editable columns. Unlike the input grid, every column
        ' including column 0 shares the client width, so 600 pixels gives 600 / 12 = 50 per
        ' column.
        SetColumnCount(GetGridCols(n), 12)
        SetColumnFixed(GetGridCols(n), 0)
        SetRowFixed(GetGridRows(n), 0)
        SetGridAutoClipboard(n, True)
        SetGridClipboardCopyMode(n, ClipboardCopyModeEnum.[Default])
        SetScrollableBorderStyle(n, Geometry.UiDefaults.DefaultBorderStyle)
        styles = GetGridStyles(n)
        SetCellBorderStyle(GetCellStyleBorder(GetCellStyleEmptyArea(styles)), BorderStyleEnum.None)
        SetCellBorderStyle(GetCellStyleBorder(GetCellStyleFixed(styles)), BorderStyleEnum.Flat)
        SetCellStyleBackColor(GetCellStyleEmptyArea(styles), GetSystemWindowColor())
        SetCellStyleBackColor(GetCellStyleEditor(styles), GetGreenYellowColor())
        SetGridHighLight(n, HighLightEnum.Never)
        SetGridAllowMerging(n, AllowMergingEnum.Spill)
        SetGridAllowSorting(n, AllowSortingEnum.None)
        SetGridAllowEditing(n, True)
        SetControlContextMenu(n, GetContextMenuStrip1(Me))
        For idx = 0 To GetColumnCollectionCount(GetGridCols(n)) - 1
            k = GetControlClientSize(n)
            SetColumnWidth(GetColumnAt(GetGridCols(n), idx), CInt(RoundValue(k.Width / GetColumnCollectionCount(GetGridCols(n)))))
            SetRowColTextAlign(GetColumnAt(GetGridCols(n), idx), TextAlignEnum.CenterCenter)
            SetRowColTextAlignFixed(GetColumnAt(GetGridCols(n), idx), TextAlignEnum.CenterBottom)
        Next

        ' This style is registered under a resource-supplied name in the result grid's style
        ' collection. It is kept in _cellStyle so other code can apply blue text on the accent
        ' background to chosen cells.
        _cellStyle = CType(AddCellStyleByName(GetGridStyles(GetResultGrid(Me)), GetResource(21908)), CellStyle)
        SetCellStyleForeColor(_cellStyle, GetBlueColor())
        SetCellStyleBackColor(_cellStyle, Helpers.FlexGridHelpers.AccentColor)

        ' After the helper processes the chart, its series collection is emptied, so the chart
        ' starts with no series.
        ProcessWithHelper(GetChartView(Me))
        ClearChartSeries(CType(GetChartView(Me), FlexChart).Series)
        SetControlContextMenu(GetChartView(Me), GetContextMenuStrip2(Me))
        SetControlAnchor(GetVariationBox(Me), AnchorStyles.Right)

        p = CType(GetMenuStrip1(Me), MenuStrip)
        ' The font is rebuilt with the same family, style and unit, and only its size is changed
        ' to Scale10. The same pattern repeats for every control below.
        SetToolStripFont(p, New Font(CStr(GetFontFamilyName(GetToolStripFont(p))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetToolStripFont(p)), GetFontUnit(GetToolStripFont(p))))
        SetToolStripAutoSize(p, True)

        s = CType(GetTabControl1(Me), TabControl)
        SetControlFont(s, New Font(CStr(GetFontFamilyName(GetControlFont(s))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(s)), GetFontUnit(GetControlFont(s))))

        ' Only Label and TextBox children of the table panel are rescaled. Other control types
        ' keep their fonts.
        For Each g In GetTableControls(GetTableLayoutPanel1(Me))
            If TypeOf g Is Label Then
                SetControlFont(g, New Font(CStr(GetFontFamilyName(GetControlFont(g))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(g)), GetFontUnit(GetControlFont(g))))
            End If
            If TypeOf g Is TextBox Then
                SetControlFont(g, New Font(CStr(GetFontFamilyName(GetControlFont(g))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(g)), GetFontUnit(GetControlFont(g))))
            End If
        Next

        x = CType(GetFirstButton(Me), Button)
        SetControlFont(x, New Font(CStr(GetFontFamilyName(GetControlFont(x))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(x)), GetFontUnit(GetControlFont(x))))
        SetButtonAutoSize(x, True)

        y = CType(GetSecondButton(Me), Button)
        SetControlFont(y, New Font(CStr(GetFontFamilyName(GetControlFont(y))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(y)), GetFontUnit(GetControlFont(y))))
        SetButtonAutoSize(y, True)
        SetControlVisible(y, True)

        z = CType(GetStatusBar(Me), StatusStrip)
        SetToolStripBackColor(z, Geometry.UiDefaults.LightBlueColor)
        SetToolStripForeColor(z, GetWhiteColor())
        SetToolStripFont(z, New Font(CStr(GetFontFamilyName(GetToolStripFont(z))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetToolStripFont(z)), GetFontUnit(GetToolStripFont(z))))

        ' Column fitting is called directly with Nothing sender and arguments, after all fonts
        ' have been set.
        AutoFitGridColumns(Nothing, Nothing)
        ' Edit key presses in the result grid go to NumeinFG, and those in the input grid go to
        ' NumeinFG1.
        AddGridKeyPressEditHandler(GetResultGrid(Me), New KeyPressEditEventHandler(AddressOf NumeinFG))
        AddGridKeyPressEditHandler(GetInputGrid(Me), New KeyPressEditEventHandler(AddressOf NumeinFG1))

        ' Each text box in the table panel routes its key presses through Numein.
        For Each g In GetTableControls(GetTableLayoutPanel1(Me))
            If TypeOf g Is TextBox Then
                AddControlKeyPressHandler(g, New KeyPressEventHandler(AddressOf Numein))
            End If
        Next

        ' StatusCode is set to 1 only once the load steps above have finished.
        StatusCode = 1
        SetControlVisible(GetStockBalanceBox(Me), True)
        SetControlVisible(GetStockBalanceLabel(Me), True)
        SetControlDock(GetTableLayoutPanel1(Me), DockStyle.Top)
    End Sub

End Class
End Namespace
