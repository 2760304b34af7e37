' Sets up a simulation input form when it loads. It seeds parameter text boxes and two probability
' grids, taking values from UiDefaults when BLevelDefault is positive and from fixed numbers
' otherwise. It then reads several of those texts back into integer fields and calls
' SummeausgebenL, ResetState and Summeausgeben. Next it gives both grids the same layout and
' styling and rescales fonts to UiDefaults.Scale10. Last, it attaches numeric key-press handlers
' to the input text boxes and the two grids. The fields are parsed from text written just above
' them, so the seeding has to stay ahead of the parsing.
Imports Geometry
Imports Helpers

Namespace PMT
    Partial Public Class SSSimul
        Inherits System.Windows.Forms.Form

        Private Sub OnFormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            Dim ctl As Control
            Dim grdLow As C1.Win.C1FlexGrid.C1FlexGrid
            Dim grd As C1.Win.C1FlexGrid.C1FlexGrid
            Dim rngLow As C1.Win.C1FlexGrid.CellRange
            Dim rng As C1.Win.C1FlexGrid.CellRange
            Dim styles As Object
            Dim mnu As MenuStrip
            Dim tabs As TabControl
            Dim grp As GroupBox
            Dim btn As Button

            ReleaseSupportObject(Me)
            UiDefaults.HeaderText = GetLocalizedResource(41026)
            ' The window is maximized only when UiDefaults asks for it; otherwise it keeps its
            ' designer state.
            If UiDefaults.StartMaximized Then
                SetWindowState(Me, FormWindowState.Maximized)
            End If
            ResetSupportObject(GetResultChart(Me))
            ' KeyPreview lets the form see key events before the focused control does.
            SetKeyPreview(Me, True)
            ' The first button becomes the accept button, so Enter triggers it. The same button is
            ' resized to fit its text near the end of this method.
            SetAcceptButton(Me, GetFirstButton(Me))
            ' ClearFlags.Content removes cell data but keeps cell styles, so both grids start
            ' empty before their headers and seed rows are written.
            ClearGridCells(GetProbabilityGrid(Me), C1.Win.C1FlexGrid.ClearFlags.Content)
            ClearGridCells(GetProbabilityGridLow(Me), C1.Win.C1FlexGrid.ClearFlags.Content)
            SetControlEnabled(GetEvrValue(Me), True)
            SetControlEnabled(GetSvrValue(Me), True)
            SetControlEnabled(GetServiceLevel(Me), True)
            SetControlEnabled(GetEvrValue(Me), True)

            ' A positive BLevelDefault means UiDefaults holds usable defaults. Zero or a negative
            ' value falls back to the fixed numbers 50, 5, 350, 50 and a low-grid probability of
            ' 4.
            If UiDefaults.BLevelDefault > 0 Then
                ' All four defaults are formatted with the same localized format string.
                SetTextBoxText(GetEvrValue(Me), FormatText(UiDefaults.EvrDefault, GetLocalizedResource(5492)))
                SetTextBoxText(GetSvrValue(Me), FormatText(UiDefaults.SvrDefault, GetLocalizedResource(5492)))
                SetTextBoxText(GetBLevelControl(Me), FormatText(UiDefaults.BLevelDefault, GetLocalizedResource(5492)))
                SetTextBoxText(GetBPointControl(Me), FormatText(UiDefaults.BPointDefault, GetLocalizedResource(5492)))
                ' The ML field gets 1 in both branches.
                SetTextBoxText(GetMLControl(Me), ConvertIntToString(1))
                ' Row 0 of the low grid holds localized header text. Row 1 holds the default first
                ' value and 1.0.
                SetGridCell(GetProbabilityGridLow(Me), 0, 0, GetLocalizedResource(41060))
                SetGridCell(GetProbabilityGridLow(Me), 0, 1, GetLocalizedResource(41066))
                SetGridCell(GetProbabilityGridLow(Me), 1, 0, FormatText(UiDefaults.LowProbabilityDefault, GetLocalizedResource(2254)))
                SetGridCell(GetProbabilityGridLow(Me), 1, 1, FormatText(1.0, GetLocalizedResource(2254)))
            Else
                SetTextBoxText(GetEvrValue(Me), ConvertIntToString(50))
                SetTextBoxText(GetSvrValue(Me), ConvertIntToString(5))
                SetTextBoxText(GetBLevelControl(Me), ConvertIntToString(350))
                SetTextBoxText(GetBPointControl(Me), ConvertIntToString(50))
                SetTextBoxText(GetMLControl(Me), ConvertIntToString(1))
                SetGridCell(GetProbabilityGridLow(Me), 0, 0, GetLocalizedResource(41060))
                SetGridCell(GetProbabilityGridLow(Me), 0, 1, GetLocalizedResource(41066))
                SetGridCell(GetProbabilityGridLow(Me), 1, 0, FormatText(4, GetLocalizedResource(2254)))
                SetGridCell(GetProbabilityGridLow(Me), 1, 1, FormatText(1.0, GetLocalizedResource(2254)))
            End If

            ' The ML text was just set to 1, so _intValue4 is 1 after load in both branches.
            _intValue4 = ParseInteger(GetTextBoxText(GetMLControl(Me)))
            SummeausgebenL()
            ResetState()
            ' These assignments come after ResetState, so they win over any value ResetState may
            ' leave in these two fields.
            _intValue1 = 1
            _intValue2 = 0
            SetTextBoxText(GetTextBoxOne(Me), GetLocalizedResource(2254))
            ' The text is parsed, scaled by 10 and rounded. For example, a text that parses to 2.5
            ' gives 25.
            _intValue7 = CInt(RoundValue(ParseNumericValue(GetTextBoxText(GetTextBoxOne(Me))) * 10.0))
            SetTextBoxText(GetMrValue(Me), GetLocalizedResource(5342))
            ' Row 0 of the main grid holds headers. Rows 1 and 2 hold localized seed pairs.
            SetGridCell(GetProbabilityGrid(Me), 0, 0, GetLocalizedResource(41082))
            SetGridCell(GetProbabilityGrid(Me), 0, 1, GetLocalizedResource(41088))
            SetGridCell(GetProbabilityGrid(Me), 1, 0, GetLocalizedResource(5342))
            SetGridCell(GetProbabilityGrid(Me), 1, 1, GetLocalizedResource(285832))
            SetGridCell(GetProbabilityGrid(Me), 2, 0, GetLocalizedResource(5348))
            SetGridCell(GetProbabilityGrid(Me), 2, 1, GetLocalizedResource(285842))
            ' _intValue5 is taken from the Mr text once, and the box is then disabled, so the user
            ' can't change that value on this form.
            _intValue5 = ParseInteger(GetTextBoxText(GetMrValue(Me)))
            SetControlEnabled(GetMrValue(Me), False)
            Summeausgeben()

            grdLow = DirectCast(GetProbabilityGridLow(Me), C1.Win.C1FlexGrid.C1FlexGrid)
            ' Two columns and 21 rows, with no fixed rows or columns. Row 0 is therefore an
            ' ordinary cell row and is styled as a header further down.
            SetColumnCount(GetGridColumns(grdLow), 2)
            SetRowCount(GetGridRows(grdLow), 21)
            SetRowFixedCount(GetGridRows(grdLow), 0)
            SetColumnFixedCount(GetGridColumns(grdLow), 0)
            ' Each column gets half the client width. For example, a 300-pixel client area gives
            ' two 150-pixel columns.
            SetColumnWidth(GetGridColumn(GetGridColumns(grdLow), 0), CInt(RoundValue(GetClientSize(grdLow).Width / 2)))
            SetColumnWidth(GetGridColumn(GetGridColumns(grdLow), 1), CInt(RoundValue(GetClientSize(grdLow).Width / 2)))
            SetCellTextAlign(GetGridColumn(GetGridColumns(grdLow), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            SetCellTextAlign(GetGridColumn(GetGridColumns(grdLow), 1), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            SetCellTextAlignFixed(GetGridColumn(GetGridColumns(grdLow), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            SetCellTextAlignFixed(GetGridColumn(GetGridColumns(grdLow), 1), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            SetScrollableBorderStyle(grdLow, UiDefaults.DefaultBorderStyle)
            styles = GetGridStyles(grdLow)
            ' Empty grid area has no borders and uses the window color, so unused space blends
            ' with the form.
            SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(styles)), C1.Win.C1FlexGrid.BorderStyleEnum.None)
            SetCellBorderStyle(GetCellBorder(GetFixedCellStyle(styles)), C1.Win.C1FlexGrid.BorderStyleEnum.Flat)
            SetCellBackColor(GetEmptyAreaStyle(styles), GetWindowColor())
            ' Cells being edited show a green-yellow background.
            SetCellBackColor(GetEditorCellStyle(styles), GetGreenYellowColor())
            SetGridHighLight(grdLow, C1.Win.C1FlexGrid.HighLightEnum.Never)
            SetAllowEditing(grdLow, True)
            SetAllowSorting(grdLow, C1.Win.C1FlexGrid.AllowSortingEnum.None)
            ' Row 1, column 0 is selected, the first cell below the header row.
            SelectGridCells(grdLow, 1, 0)
            SetAutoClipboard(grdLow, True)
            ' The range covers row 0 from column 0 to the last column, which is column 1 with two
            ' columns. It gets the accent back color and blue text, so the header row stands out.
            rngLow = GetGridCellRange(grdLow, 0, 0, 0, GetColumnCount(GetGridColumns(grdLow)) - 1)
            SetCellBackColor(rngLow.StyleNew, FlexGridHelpers.AccentColor)
            SetCellForeColor(rngLow.StyleNew, GetBlueColor())

            ' The main grid gets exactly the same layout and styling as the low grid. A change to
            ' one block usually needs the same change in the other.
            grd = DirectCast(GetProbabilityGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
            SetColumnCount(GetGridColumns(grd), 2)
            SetRowCount(GetGridRows(grd), 21)
            SetRowFixedCount(GetGridRows(grd), 0)
            SetColumnFixedCount(GetGridColumns(grd), 0)
            SetColumnWidth(GetGridColumn(GetGridColumns(grd), 0), CInt(RoundValue(GetClientSize(grd).Width / 2)))
            SetColumnWidth(GetGridColumn(GetGridColumns(grd), 1), CInt(RoundValue(GetClientSize(grd).Width / 2)))
            SetCellTextAlign(GetGridColumn(GetGridColumns(grd), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            SetCellTextAlign(GetGridColumn(GetGridColumns(grd), 1), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            SetCellTextAlignFixed(GetGridColumn(GetGridColumns(grd), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            SetCellTextAlignFixed(GetGridColumn(GetGridColumns(grd), 1), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            SetScrollableBorderStyle(grd, UiDefaults.DefaultBorderStyle)
            styles = GetGridStyles(grd)
            SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(styles)), C1.Win.C1FlexGrid.BorderStyleEnum.None)
            SetCellBorderStyle(GetCellBorder(GetFixedCellStyle(styles)), C1.Win.C1FlexGrid.BorderStyleEnum.Flat)
            SetCellBackColor(GetEmptyAreaStyle(styles), GetWindowColor())
            SetCellBackColor(GetEditorCellStyle(styles), GetGreenYellowColor())
            SetGridHighLight(grd, C1.Win.C1FlexGrid.HighLightEnum.Never)
            SetAllowEditing(grd, True)
            SetAllowSorting(grd, C1.Win.C1FlexGrid.AllowSortingEnum.None)
            SelectGridCells(grd, 1, 0)
            SetAutoClipboard(grd, True)
            rng = GetGridCellRange(grd, 0, 0, 0, GetColumnCount(GetGridColumns(grd)) - 1)
            SetCellBackColor(rng.StyleNew, FlexGridHelpers.AccentColor)
            SetCellForeColor(rng.StyleNew, GetBlueColor())

            ' The service level box is set apart with a yellow background and blue text.
            SetTextBoxBackColor(GetServiceLevel(Me), GetYellowColor())
            SetTextBoxForeColor(GetServiceLevel(Me), GetBlueColor())
            ChartReset()

            mnu = DirectCast(GetMenuBar(Me), MenuStrip)
            ' A Font can't be resized in place, so a new one is built. It keeps the old name,
            ' style and unit, and only the size becomes UiDefaults.Scale10. The same pattern is
            ' used for every control below.
            SetToolStripFont(mnu, New Font(DirectCast(GetFontName(GetToolStripFont(mnu)), String), CSng(UiDefaults.Scale10), GetFontStyle(GetToolStripFont(mnu)), GetFontUnit(GetToolStripFont(mnu))))
            ' With AutoSize on, the menu bar adjusts its size to the new font.
            SetToolStripAutoSize(mnu, True)
            SetSizerSplitterWidth(GetSizerLayout(Me), 8)

            ' In the input table only labels, text boxes and check boxes are rescaled. Any other
            ' control type keeps its font.
            For Each ctl In GetTableControls(GetInputTable(Me))
                If TypeOf ctl Is Label Then
                    SetControlFont(ctl, New Font(DirectCast(GetFontName(GetControlFont(ctl)), String), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
                End If
                If TypeOf ctl Is TextBox Then
                    SetControlFont(ctl, New Font(DirectCast(GetFontName(GetControlFont(ctl)), String), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
                End If
                If TypeOf ctl Is CheckBox Then
                    SetControlFont(ctl, New Font(DirectCast(GetFontName(GetControlFont(ctl)), String), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
                End If
            Next ctl

            ' In the restock group only labels and text boxes are rescaled. Check boxes there keep
            ' their font.
            For Each ctl In GetChildControls(GetRestockGroup(Me))
                If TypeOf ctl Is Label Then
                    SetControlFont(ctl, New Font(DirectCast(GetFontName(GetControlFont(ctl)), String), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
                End If
                If TypeOf ctl Is TextBox Then
                    SetControlFont(ctl, New Font(DirectCast(GetFontName(GetControlFont(ctl)), String), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
                End If
            Next ctl

            tabs = DirectCast(GetMainTabs(Me), TabControl)
            SetControlFont(tabs, New Font(DirectCast(GetFontName(GetControlFont(tabs)), String), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(tabs)), GetFontUnit(GetControlFont(tabs))))

            ' Labels and text boxes in the status table are rescaled in the same way.
            For Each ctl In GetTableControls(GetStatusTable(Me))
                If TypeOf ctl Is Label Then
                    SetControlFont(ctl, New Font(DirectCast(GetFontName(GetControlFont(ctl)), String), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
                End If
                If TypeOf ctl Is TextBox Then
                    SetControlFont(ctl, New Font(DirectCast(GetFontName(GetControlFont(ctl)), String), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
                End If
            Next ctl

            ' Each group box is rescaled separately because the loops above touch only the
            ' controls inside the tables and the restock group.
            grp = DirectCast(GetInputGroup(Me), GroupBox)
            SetControlFont(grp, New Font(DirectCast(GetFontName(GetControlFont(grp)), String), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(grp)), GetFontUnit(GetControlFont(grp))))
            grp = DirectCast(GetParameterGroup(Me), GroupBox)
            SetControlFont(grp, New Font(DirectCast(GetFontName(GetControlFont(grp)), String), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(grp)), GetFontUnit(GetControlFont(grp))))
            grp = DirectCast(GetDemandGroup(Me), GroupBox)
            SetControlFont(grp, New Font(DirectCast(GetFontName(GetControlFont(grp)), String), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(grp)), GetFontUnit(GetControlFont(grp))))
            grp = DirectCast(GetRestockGroup(Me), GroupBox)
            SetControlFont(grp, New Font(DirectCast(GetFontName(GetControlFont(grp)), String), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(grp)), GetFontUnit(GetControlFont(grp))))

            btn = DirectCast(GetFirstButton(Me), Button)
            SetControlFont(btn, New Font(DirectCast(GetFontName(GetControlFont(btn)), String), CSng(UiDefaults.Scale10), GetFontStyle(GetControlFont(btn)), GetFontUnit(GetControlFont(btn))))
            ' AutoSize is set after the font change, so the accept button grows to fit the larger
            ' text.
            SetButtonAutoSize(btn, True)

            ' Every text box in the input table shares the Numein key-press handler. Text boxes in
            ' the restock group and the status table don't get it here.
            For Each ctl In GetTableControls(GetInputTable(Me))
                If TypeOf ctl Is TextBox Then
                    AttachKeyPress(ctl, New KeyPressEventHandler(AddressOf Numein))
                End If
            Next ctl

            ' The two grids use separate edit-time key-press handlers, NumeinFG for the main grid
            ' and NumeinFGL for the low grid.
            AttachGridKeyPressEdit(GetProbabilityGrid(Me), New C1.Win.C1FlexGrid.KeyPressEditEventHandler(AddressOf NumeinFG))
            AttachGridKeyPressEdit(GetProbabilityGridLow(Me), New C1.Win.C1FlexGrid.KeyPressEditEventHandler(AddressOf NumeinFGL))
        End Sub

    End Class
End Namespace
