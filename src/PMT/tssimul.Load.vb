' Prepares the form when it loads: it fills the input text boxes and the two probability grids
' either with fixed defaults or with values saved in UiDefaults, then reads some of that text back
' into the row and column limits before the two summing routines run. After the data is in place
' it gives the three grids the same look, with differences for the waiting-time grid. It then
' rebuilds fonts at the UiDefaults.Scale10 size and attaches the numeric-input key handlers. The
' order matters: text boxes are written before they are parsed, and grid cells are written before
' the grids are resized and styled.
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports Geometry
Imports Helpers

Namespace PMT
Partial Public Class tssimul
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every Load of the form. It resets _gainFactor and _periodCount to zero and rebuilds
    ''' _rowLimit, _columnLimit, _currentRun and UiDefaults.SimulationResults, so no earlier values
    ''' for these carry over.
    ''' </summary>
    Private Sub InitializeLayout(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim ctl As Control
        Dim g As Integer
        Dim gridProbL As C1FlexGrid
        Dim headerProbL As CellRange
        Dim gridProb As C1FlexGrid
        Dim headerProb As CellRange
        Dim gridWarten As C1FlexGrid
        Dim headerWarten As CellRange
        Dim menu As MenuStrip
        Dim tabs As TabControl
        Dim box As GroupBox
        Dim firstButton As Button
        Dim gridStyles As Object

        ApplyFormStyling(Me)
        UiDefaults.CurrentCaption = GetResourceByIndex(41026)
        If UiDefaults.StartMaximized Then
            SetFormWindowState(Me, FormWindowState.Maximized)
        End If
        ApplyFormBehavior(GetFlexChart1(Me))
        SetFormKeyPreview(Me, True)
        SetFormAcceptButton(Me, GetFirstButton(Me))
        _gainFactor = 0

        ' The wait-per-unit setting decides whether its menu item and the FgWarten grid are shown.
        ' Check-on-click is only switched on when the item is visible, so the hidden branch leaves
        ' that property unchanged.
        If UiDefaults.WaitPerUnitEnabled Then
            SetToolStripItemVisible(GetWartezeitProMengeneinheitMenuItem(Me), True)
            SetMenuCheckOnClick(GetWartezeitProMengeneinheitMenuItem(Me), True)
            SetControlVisibility(GetFgWarten(Me), True)
        Else
            SetToolStripItemVisible(GetWartezeitProMengeneinheitMenuItem(Me), False)
            SetControlVisibility(GetFgWarten(Me), False)
        End If
        ' The separator and the distribution menu item are hidden in both branches.
        SetToolStripItemVisible(GetToolStripSeparator1(Me), False)
        SetToolStripItemVisible(GetWartezeitverteilungMenuItem(Me), False)
        UiDefaults.SimulationInitialized = True

        ' Only cell content is cleared, not layout, so that old rows can't survive when fewer rows
        ' are written below.
        ClearGridWithFlags(GetFgProb(Me), ClearFlags.Content)
        ClearGridWithFlags(GetFgProbL(Me), ClearFlags.Content)

        ' A SavedCycles of zero or less counts as no saved state. The boxes then get the fixed
        ' values 50, 5, 14, 700 and 1, and FgProbL gets one data row holding 4 with probability
        ' 1.0.
        If UiDefaults.SavedCycles <= 0 Then
            SetTextBoxText(GetInitialValueControl(Me), ConvertIntToText(50))
            SetTextBoxText(GetSvRControl(Me), ConvertIntToText(5))
            SetTextBoxText(GetBzykl(Me), ConvertIntToText(14))
            SetTextBoxText(GetBnivControl(Me), ConvertIntToText(700))
            SetTextBoxText(GetMlControl(Me), ConvertIntToText(1))
            SetGridCell(GetFgProbL(Me), 0, 0, GetResourceByIndex(41060))
            SetGridCell(GetFgProbL(Me), 0, 1, GetResourceByIndex(41066))
            SetGridCell(GetFgProbL(Me), 1, 0, FormatValue(4, GetResourceByIndex(2254)))
            SetGridCell(GetFgProbL(Me), 1, 1, FormatValue(1.0, GetResourceByIndex(2254)))
        Else
            SetTextBoxText(GetInitialValueControl(Me), FormatValue(UiDefaults.SavedInitialValue, GetResourceByIndex(5492)))
            SetTextBoxText(GetSvRControl(Me), FormatValue(UiDefaults.SavedServiceRate, GetResourceByIndex(5492)))
            SetTextBoxText(GetBzykl(Me), FormatValue(UiDefaults.SavedCycles, GetResourceByIndex(2254)))
            SetTextBoxText(GetBnivControl(Me), FormatValue(UiDefaults.SavedLevel, GetResourceByIndex(5492)))
            ' A zero first quantity means the saved table is empty. A single row is written from
            ' SavedDefaultQuantity with probability 1.0, matching the Ml count of 1.
            If UiDefaults.Quantities(1) = 0 Then
                SetTextBoxText(GetMlControl(Me), ConvertIntToText(1))
                SetGridCell(GetFgProbL(Me), 0, 0, GetResourceByIndex(41060))
                SetGridCell(GetFgProbL(Me), 0, 1, GetResourceByIndex(41066))
                SetGridCell(GetFgProbL(Me), 1, 0, FormatValue(UiDefaults.SavedDefaultQuantity, GetResourceByIndex(2254)))
                SetGridCell(GetFgProbL(Me), 1, 1, FormatValue(1.0, GetResourceByIndex(2254)))
            Else
                SetGridCell(GetFgProbL(Me), 0, 0, GetResourceByIndex(41060))
                SetGridCell(GetFgProbL(Me), 0, 1, GetResourceByIndex(41066))
                ' Ml starts at 10 and keeps that value only if all ten entries are positive,
                ' because the loop then ends without Exit For.
                SetTextBoxText(GetMlControl(Me), ConvertIntToText(10))
                ' Entries are read from index 1 until the first quantity that is not positive, and
                ' Ml becomes the number of rows written. For example, if Quantities(1) to (3) are
                ' positive and Quantities(4) is 0, rows 1 to 3 are filled and Ml becomes "3". A
                ' negative Quantities(1) reaches this branch and gives "0" with no data rows.
                For g = 1 To 10
                    If UiDefaults.Quantities(g) > 0 Then
                        SetGridCell(GetFgProbL(Me), g, 0, FormatValue(UiDefaults.Quantities(g), GetResourceByIndex(2254)))
                        SetGridCell(GetFgProbL(Me), g, 1, FormatValue(UiDefaults.Probabilities(g), GetResourceByIndex(2440)))
                    Else
                        SetTextBoxText(GetMlControl(Me), FormatValue(g - 1, ""))
                        Exit For
                    End If
                Next
            End If
        End If

        ' _rowLimit is parsed back from the Ml text, so it equals the row count chosen above (1,
        ' 10 or g-1). It is set before SummeausgebenL runs.
        _rowLimit = ParseInteger(GetTextBoxText(GetMlControl(Me)))
        SummeausgebenL()
        ResetSimulationState()
        ' Called directly with Nothing for sender and e, so this handler must work without event
        ' arguments.
        OnNormalDistributionClick(Nothing, Nothing)
        _periodCount = 0
        SetTextBoxText(GetFirstTextBox(Me), GetResourceByIndex(2254))
        ' The first text box is filled from resource text, parsed, multiplied by 10 and rounded. A
        ' parsed 1.5 would give _currentRun = 15.
        _currentRun = CInt(RoundValue(ParseDouble(GetTextBoxText(GetFirstTextBox(Me))) * 10))
        SetTextBoxText(GetMrControl(Me), GetResourceByIndex(5342))
        ' FgProb gets its header in row 0 and two data rows, all taken from resource text.
        SetGridCell(GetFgProb(Me), 0, 0, GetResourceByIndex(41082))
        SetGridCell(GetFgProb(Me), 0, 1, GetResourceByIndex(41088))
        SetGridCell(GetFgProb(Me), 1, 0, GetResourceByIndex(5342))
        SetGridCell(GetFgProb(Me), 1, 1, GetResourceByIndex(285832))
        SetGridCell(GetFgProb(Me), 2, 0, GetResourceByIndex(5348))
        SetGridCell(GetFgProb(Me), 2, 1, GetResourceByIndex(285842))
        _columnLimit = ParseInteger(GetTextBoxText(GetMrControl(Me)))
        SetControlEnabled(GetMrControl(Me), False)
        Summeausgeben()
        ' New Single(20) has 21 elements, indices 0 to 20, the same count as the 21 rows given to
        ' both probability grids below.
        UiDefaults.SimulationResults = New Single(20) {}

        gridProbL = GetFgProbL(Me)
        ' Resizing runs after the cells above were written. Row 0 stays non-fixed, so the header
        ' row can be edited like any data row and is coloured through StyleNew below rather than
        ' the fixed style.
        SetColumnCount(GetGridColumns(gridProbL), 2)
        SetRowCount(GetGridRows(gridProbL), 21)
        SetFixedRowCount(GetGridRows(gridProbL), 0)
        SetFixedColumnCount(GetGridColumns(gridProbL), 0)
        ' Each column takes half of the client width, rounded. A width of 301 gives 150.5, which
        ' is rounded for both columns, so together they can differ from the client width by a
        ' pixel.
        SetColumnWidth(GetGridColumnAt(GetGridColumns(gridProbL), 0), CInt(RoundValue(GetControlClientSize(gridProbL).Width / 2)))
        SetColumnWidth(GetGridColumnAt(GetGridColumns(gridProbL), 1), CInt(RoundValue(GetControlClientSize(gridProbL).Width / 2)))
        SetRowCellTextAlign(GetGridColumnAt(GetGridColumns(gridProbL), 0), TextAlignEnum.CenterCenter)
        SetRowCellTextAlign(GetGridColumnAt(GetGridColumns(gridProbL), 1), TextAlignEnum.CenterCenter)
        SetRowCellFixedTextAlign(GetGridColumnAt(GetGridColumns(gridProbL), 0), TextAlignEnum.CenterCenter)
        SetRowCellFixedTextAlign(GetGridColumnAt(GetGridColumns(gridProbL), 1), TextAlignEnum.CenterCenter)
        SetScrollableBorderStyle(gridProbL, UiDefaults.DefaultBorderStyle)
        gridStyles = GetGridStyles(gridProbL)
        SetBorderStyle(GetCellBorder(GetEmptyAreaStyle(gridStyles)), BorderStyleEnum.None)
        SetBorderStyle(GetCellBorder(GetFixedStyle(gridStyles)), BorderStyleEnum.Flat)
        SetCellBackColor(GetEmptyAreaStyle(gridStyles), GetWindowColor())
        SetCellBackColor(GetEditorStyle(gridStyles), GetGreenYellowColor())
        SetHighLight(gridProbL, HighLightEnum.Never)
        SetAllowEditing(gridProbL, True)
        SetAllowSorting(gridProbL, AllowSortingEnum.None)
        ' Starts the cursor on the first data row, column 0, below the header row.
        SelectRange(gridProbL, 1, 0)
        SetAutoClipboard(gridProbL, True)
        headerProbL = FetchCellRange(gridProbL, 0, 0, 0, GetColumnCount(GetGridColumns(gridProbL)) - 1)
        SetCellBackColor(headerProbL.StyleNew, FlexGridHelpers.AccentColor)
        SetCellForeColor(headerProbL.StyleNew, GetBlueColor())

        ' Gets the same settings as FgProbL, so a change to one grid's look usually needs the same
        ' change here.
        gridProb = GetFgProb(Me)
        SetColumnCount(GetGridColumns(gridProb), 2)
        SetRowCount(GetGridRows(gridProb), 21)
        SetFixedRowCount(GetGridRows(gridProb), 0)
        SetFixedColumnCount(GetGridColumns(gridProb), 0)
        SetColumnWidth(GetGridColumnAt(GetGridColumns(gridProb), 0), CInt(RoundValue(GetControlClientSize(gridProb).Width / 2)))
        SetColumnWidth(GetGridColumnAt(GetGridColumns(gridProb), 1), CInt(RoundValue(GetControlClientSize(gridProb).Width / 2)))
        SetRowCellTextAlign(GetGridColumnAt(GetGridColumns(gridProb), 0), TextAlignEnum.CenterCenter)
        SetRowCellTextAlign(GetGridColumnAt(GetGridColumns(gridProb), 1), TextAlignEnum.CenterCenter)
        SetRowCellFixedTextAlign(GetGridColumnAt(GetGridColumns(gridProb), 0), TextAlignEnum.CenterCenter)
        SetRowCellFixedTextAlign(GetGridColumnAt(GetGridColumns(gridProb), 1), TextAlignEnum.CenterCenter)
        SetScrollableBorderStyle(gridProb, UiDefaults.DefaultBorderStyle)
        gridStyles = GetGridStyles(gridProb)
        SetBorderStyle(GetCellBorder(GetEmptyAreaStyle(gridStyles)), BorderStyleEnum.None)
        SetBorderStyle(GetCellBorder(GetFixedStyle(gridStyles)), BorderStyleEnum.Flat)
        SetCellBackColor(GetEmptyAreaStyle(gridStyles), GetWindowColor())
        SetCellBackColor(GetEditorStyle(gridStyles), GetGreenYellowColor())
        SetHighLight(gridProb, HighLightEnum.Never)
        SetAllowEditing(gridProb, True)
        SetAllowSorting(gridProb, AllowSortingEnum.None)
        SelectRange(gridProb, 1, 0)
        SetAutoClipboard(gridProb, True)
        headerProb = FetchCellRange(gridProb, 0, 0, 0, GetColumnCount(GetGridColumns(gridProb)) - 1)
        SetCellBackColor(headerProb.StyleNew, FlexGridHelpers.AccentColor)
        SetCellForeColor(headerProb.StyleNew, GetBlueColor())
        SetGridCell(GetFgProb(Me), 0, 0, GetResourceByIndex(41082))
        SetGridCell(GetFgProb(Me), 0, 1, GetResourceByIndex(41088))

        ' Differs from the two probability grids: the column count is set before its content is
        ' cleared, row 0 is a real fixed row, its row count is not set here, and it alone gets the
        ' context menu.
        gridWarten = GetFgWarten(Me)
        SetColumnCount(GetGridColumns(gridWarten), 2)
        ClearGridWithFlags(gridWarten, ClearFlags.Content)
        SetFixedRowCount(GetGridRows(gridWarten), 1)
        SetFixedColumnCount(GetGridColumns(gridWarten), 0)
        ' Widths are split one third to two thirds. A client width of 300 gives 100 and 200.
        SetColumnWidth(GetGridColumnAt(GetGridColumns(gridWarten), 0), CInt(RoundValue(GetControlClientSize(gridWarten).Width / 3)))
        SetColumnWidth(GetGridColumnAt(GetGridColumns(gridWarten), 1), CInt(RoundValue(GetControlClientSize(gridWarten).Width / 3 * 2)))
        SetRowCellTextAlign(GetGridColumnAt(GetGridColumns(gridWarten), 0), TextAlignEnum.CenterCenter)
        SetRowCellTextAlign(GetGridColumnAt(GetGridColumns(gridWarten), 1), TextAlignEnum.CenterCenter)
        SetRowCellFixedTextAlign(GetGridColumnAt(GetGridColumns(gridWarten), 0), TextAlignEnum.CenterCenter)
        SetRowCellFixedTextAlign(GetGridColumnAt(GetGridColumns(gridWarten), 1), TextAlignEnum.CenterCenter)
        SetScrollableBorderStyle(gridWarten, UiDefaults.DefaultBorderStyle)
        gridStyles = GetGridStyles(gridWarten)
        SetBorderStyle(GetCellBorder(GetEmptyAreaStyle(gridStyles)), BorderStyleEnum.None)
        SetBorderStyle(GetCellBorder(GetFixedStyle(gridStyles)), BorderStyleEnum.Flat)
        SetCellBackColor(GetEmptyAreaStyle(gridStyles), GetWindowColor())
        SetCellBackColor(GetEditorStyle(gridStyles), GetGreenYellowColor())
        SetHighLight(gridWarten, HighLightEnum.Never)
        SetAllowEditing(gridWarten, True)
        SetAllowSorting(gridWarten, AllowSortingEnum.None)
        SelectRange(gridWarten, 1, 0)
        SetContextMenuStrip(gridWarten, GetContextMenuStrip1(Me))
        SetAutoClipboard(gridWarten, True)
        headerWarten = FetchCellRange(gridWarten, 0, 0, 0, GetColumnCount(GetGridColumns(gridWarten)) - 1)
        SetCellBackColor(headerWarten.StyleNew, FlexGridHelpers.AccentColor)
        SetCellForeColor(headerWarten.StyleNew, GetBlueColor())

        SetTextBoxBackColor(GetServ(Me), GetYellowColor())
        SetTextBoxForeColor(GetServ(Me), GetBlueColor())
        ' The chart is reset only after all three grids are set up.
        ChartReset()

        menu = GetMenuStrip1(Me)
        ' A Font can't be resized in place, so a new one is built from the old family, style and
        ' unit with only the size replaced.
        SetToolStripFont2(menu, New Font(CStr(GetFontName(GetToolStripFont2(menu))), UiDefaults.Scale10, GetFontStyle(GetToolStripFont2(menu)), GetFontUnit(GetToolStripFont2(menu))))
        SetToolStripAutoSize(menu, True)

        ' Only Label, TextBox and CheckBox controls in this panel are resized. Other control types
        ' keep their current font.
        For Each ctl In GetTableLayoutControls(GetTableLayoutPanel2(Me))
            If TypeOf ctl Is Label Then
                SetControlFont(ctl, New Font(CStr(GetFontName(GetControlFont(ctl))), UiDefaults.Scale10, GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
            End If
            If TypeOf ctl Is TextBox Then
                SetControlFont(ctl, New Font(CStr(GetFontName(GetControlFont(ctl))), UiDefaults.Scale10, GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
            End If
            If TypeOf ctl Is CheckBox Then
                SetControlFont(ctl, New Font(CStr(GetFontName(GetControlFont(ctl))), UiDefaults.Scale10, GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
            End If
        Next

        ' In GroupBox4 and TableLayoutPanel4 only labels and text boxes are resized. Check boxes
        ' there keep their font.
        For Each ctl In GetControls(GetGroupBox4(Me))
            If TypeOf ctl Is Label Then
                SetControlFont(ctl, New Font(CStr(GetFontName(GetControlFont(ctl))), UiDefaults.Scale10, GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
            End If
            If TypeOf ctl Is TextBox Then
                SetControlFont(ctl, New Font(CStr(GetFontName(GetControlFont(ctl))), UiDefaults.Scale10, GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
            End If
        Next

        tabs = GetTabControl1(Me)
        SetControlFont(tabs, New Font(CStr(GetFontName(GetControlFont(tabs))), UiDefaults.Scale10, GetFontStyle(GetControlFont(tabs)), GetFontUnit(GetControlFont(tabs))))

        For Each ctl In GetTableLayoutControls(GetTableLayoutPanel4(Me))
            If TypeOf ctl Is Label Then
                SetControlFont(ctl, New Font(CStr(GetFontName(GetControlFont(ctl))), UiDefaults.Scale10, GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
            End If
            If TypeOf ctl Is TextBox Then
                SetControlFont(ctl, New Font(CStr(GetFontName(GetControlFont(ctl))), UiDefaults.Scale10, GetFontStyle(GetControlFont(ctl)), GetFontUnit(GetControlFont(ctl))))
            End If
        Next

        ' The four group boxes get the scaled font on the boxes themselves, separately from the
        ' loops over their contents.
        box = GetGroupBox1(Me)
        SetControlFont(box, New Font(CStr(GetFontName(GetControlFont(box))), UiDefaults.Scale10, GetFontStyle(GetControlFont(box)), GetFontUnit(GetControlFont(box))))
        box = GetGroupBox2(Me)
        SetControlFont(box, New Font(CStr(GetFontName(GetControlFont(box))), UiDefaults.Scale10, GetFontStyle(GetControlFont(box)), GetFontUnit(GetControlFont(box))))
        box = GetGroupBox3(Me)
        SetControlFont(box, New Font(CStr(GetFontName(GetControlFont(box))), UiDefaults.Scale10, GetFontStyle(GetControlFont(box)), GetFontUnit(GetControlFont(box))))
        box = GetGroupBox4(Me)
        SetControlFont(box, New Font(CStr(GetFontName(GetControlFont(box))), UiDefaults.Scale10, GetFontStyle(GetControlFont(box)), GetFontUnit(GetControlFont(box))))

        firstButton = GetFirstButton(Me)
        SetControlFont(firstButton, New Font(CStr(GetFontName(GetControlFont(firstButton))), UiDefaults.Scale10, GetFontStyle(GetControlFont(firstButton)), GetFontUnit(GetControlFont(firstButton))))
        ' Auto-size lets the button grow to fit its text at the larger font.
        SetButtonAutoSize(firstButton, True)

        ' nur Zahleneingabe zulassen
        For Each ctl In GetTableLayoutControls(GetTableLayoutPanel2(Me))
            ' The Numein key handler is attached only to text boxes in TableLayoutPanel2. Each
            ' Load adds it again.
            If TypeOf ctl Is TextBox Then
                AddKeyPressHandler(ctl, New KeyPressEventHandler(AddressOf Numein))
            End If
        Next
        ' The probability grids get their own edit-key handlers, one each. FgWarten gets none, so
        ' its cells accept any key.
        AddKeyPressEditHandler(GetFgProb(Me), New KeyPressEditEventHandler(AddressOf NumeinFG))
        AddKeyPressEditHandler(GetFgProbL(Me), New KeyPressEditEventHandler(AddressOf NumeinFGL))
    End Sub

End Class
End Namespace
