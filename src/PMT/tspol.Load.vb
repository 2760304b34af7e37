' Sets up the tspol form when it loads. It applies shared settings from Geometry.UiDefaults to the
' window and fills the input text boxes with localized defaults, letting stored positive values
' override them. It derives the read-only cycle value from the EvR field and styles the two
' C1FlexGrid lists as one-row caption strips. It then attaches Numein to the layout panel's text
' boxes, rescales fonts to Geometry.UiDefaults.Scale10, and sizes the sizer's first row from the
' second grid. All of this runs in one Load handler, and the only field declared here, _lastRatio,
' is reset to zero.
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class tspol
    Inherits Form

    ''' <summary>
    ''' Holds a ratio between calls. Load sets it to 0.0 after the cycle value is written, so every
    ''' fresh form starts from zero.
    ''' </summary>
    Dim _lastRatio As Double

    ''' <summary>
    ''' Runs once on the form's Load event. Text box defaults are written before the stored
    ''' overrides, so the overrides win. Fonts are rebuilt before the sizer row and
    ''' ArrangeGridColumns run, so those last steps see the final sizes.
    ''' </summary>
    Private Sub InitializeGrids(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ctl As Control
        Dim fltgir As C1.Win.C1FlexGrid.C1FlexGrid
        Dim cra As CellRange
        Dim fltps As C1.Win.C1FlexGrid.C1FlexGrid
        Dim cr As CellRange
        Dim MnStr As MenuStrip
        Dim MnStr1 As MenuStrip
        Dim cnt As Control
        Dim cnt1 As Control
        Dim cnt2 As Control
        Dim fltpk As C1.Win.C1FlexGrid.C1FlexGrid
        Dim fltpk1 As C1.Win.C1FlexGrid.C1FlexGrid
        Dim brn As Button

        ' The caption is written to shared Geometry.UiDefaults state rather than directly to the
        ' form, before ConfigureFormControls runs.
        Geometry.UiDefaults.CurrentCaption = GetLocalizedObject(41026)
        ConfigureFormControls(Me)
        If Geometry.UiDefaults.StartMaximized Then
            SetFormWindowState(Me, FormWindowState.Maximized)
        End If
        FlexchartStil(GetFlexChartControl(Me))
        SetFormKeyPreview(Me, True)
        SetFormAcceptButton(Me, GetButtonControl(Me))
        SetControlEnabled(GetEvR(Me), True)
        SetControlEnabled(GetSvRField(Me), True)
        SetControlEnabled(GetLeadtimeEvField(Me), True)
        SetControlEnabled(GetHoldField(Me), True)
        SetControlEnabled(GetSetupField(Me), True)
        SetControlEnabled(GetServiceLevelField(Me), True)
        SetControlEnabled(GetEvR(Me), True)
        ' These are the fallback texts. The blocks after BuildDistributionChart replace some of
        ' them when a stored value is set.
        SetTextBoxText(GetHoldField(Me), FormatValue(0.05, GetLocalizedObject(5492)))
        SetTextBoxText(GetSetupField(Me), GetLocalizedObject(119390))
        SetTextBoxText(GetEvR(Me), GetLocalizedObject(80672))
        SetTextBoxText(GetLeadtimeEvField(Me), GetLocalizedObject(5348))
        SetTextBoxText(GetSvRField(Me), GetLocalizedObject(2200))
        SetTextBoxText(GetServiceLevelField(Me), FormatValue(0.95, GetLocalizedObject(5492)))
        ' Runs after the fallback texts are in place but before the stored values below replace
        ' any of them.
        BuildDistributionChart()
        ' Only strictly positive stored values override. For example, an EvRValue of 0 keeps the
        ' text from GetLocalizedObject(80672).
        If Geometry.UiDefaults.EvRValue > 0.0F Then
            SetTextBoxText(GetEvR(Me), FormatValue(Geometry.UiDefaults.EvRValue, GetLocalizedObject(5492)))
        End If
        If Geometry.UiDefaults.LeadtimeEvValue > 0.0F Then
            SetTextBoxText(GetLeadtimeEvField(Me), FormatValue(Geometry.UiDefaults.LeadtimeEvValue, GetLocalizedObject(2254)))
        End If
        If Geometry.UiDefaults.SvRValue > 0.0F Then
            SetTextBoxText(GetSvRField(Me), FormatValue(Geometry.UiDefaults.SvRValue, GetLocalizedObject(5492)))
        End If
        ' The level box has no earlier default, so the Else branch supplies 10 whenever the stored
        ' LevelValue is zero or negative.
        If Geometry.UiDefaults.LevelValue > 0.0F Then
            SetTextBoxText(GetLevelTextBox(Me), FormatValue(Geometry.UiDefaults.LevelValue, GetLocalizedObject(2440)))
        Else
            SetTextBoxText(GetLevelTextBox(Me), FormatValue(10, GetLocalizedObject(2440)))
        End If
        ' Both option boxes start unchecked, and their text boxes stay visible but read-only. The
        ' cycle box therefore shows the computed value without accepting typed input.
        SetCheckBoxChecked(GetCycleCheckBox(Me), False)
        SetControlVisible(GetCycleTextBox(Me), True)
        SetTextBoxReadOnly(GetCycleTextBox(Me), True)
        SetCheckBoxChecked(GetLevelCheckBox(Me), False)
        SetControlVisible(GetLevelTextBox(Me), True)
        SetTextBoxReadOnly(GetLevelTextBox(Me), True)
        Dim cycleBox As Object = GetCycleTextBox(Me)
        ' This reads EvRTextBox after any stored value has replaced the default. The 0.05 is the literal,
        ' so editing the hold field does not change the result. Example: EvRTextBox 1000 gives
        ' sqrt(120*1000/0.05) = 1549.2, divided by 1000 = 1.55, rounded with no decimals. An EvRTextBox
        ' of zero leaves the division without a usable result.
        Dim cycle As Double = RoundNumber(SquareRoot(120.0 * Val(GetTextBoxText(GetEvR(Me))) / 0.05) / Val(GetTextBoxText(GetEvR(Me))), 0)
        ' ToString uses the current culture, so the decimal separator follows the user's regional
        ' settings.
        SetTextBoxText(cycleBox, cycle.ToString())
        _lastRatio = 0.0

        ' The first grid becomes a single caption strip with one non-fixed row and two non-fixed
        ' columns.
        fltgir = CType(GetFirstListControl(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        SetRowCount(GetFlexGridRows(fltgir), 1)
        SetRowsFixed(GetFlexGridRows(fltgir), 0)
        SetColumnCount2(GetGridCols(fltgir), 2)
        SetColumnFixedCount(GetGridCols(fltgir), 0)
        ' The end column is the column count minus one. With 2 columns this is 1, so the range
        ' covers cells (0,0) to (0,1) and the whole row gets the accent and blue colors.
        cra = GetGridCellRange(fltgir, 0, 0, 0, GetColumnCount(GetGridCols(fltgir)) - 1)
        SetCellBackColor(cra.StyleNew, Helpers.FlexGridHelpers.AccentColor)
        SetCellForeColor(cra.StyleNew, GetBlueColor())
        SetGridCell(GetFirstListControl(Me), 0, 0, Localization.SharedState.FirstGridCaption)
        SetScrollableBorderStyle(fltgir, Geometry.UiDefaults.DefaultBorderStyle)
        Dim stylesGir As Object = GetGridStyles(fltgir)
        SetCellBorderStyle(GetCellBorder(GetNormalCellStyle(stylesGir)), Geometry.UiDefaults.HeaderBorderStyle)
        SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(stylesGir)), BorderStyleEnum.None)
        SetCellBorderStyle(GetCellBorder(GetFixedStyle(stylesGir)), BorderStyleEnum.Flat)
        SetCellBackColor(GetEmptyAreaStyle(stylesGir), GetWindowColor())
        SetCellBackColor(GetEditorStyle(stylesGir), GetGreenYellowColor())
        SetGridAllowEditing(fltgir, False)
        SetGridHighLight(fltgir, HighLightEnum.Never)
        ' Spill merging lets the caption in cell (0,0) run over into the empty second column
        ' instead of being clipped.
        SetGridAllowMerging(fltgir, AllowMergingEnum.Spill)
        SetContextMenuStrip(fltgir, GetFirstContextMenu(Me))
        fltgir = Nothing

        ' The second grid gets exactly the same setup as the first, including the first context
        ' menu, and differs only in its caption text.
        fltps = CType(GetSecondListControl(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        SetRowCount(GetFlexGridRows(fltps), 1)
        SetRowsFixed(GetFlexGridRows(fltps), 0)
        SetColumnCount2(GetGridCols(fltps), 2)
        SetColumnFixedCount(GetGridCols(fltps), 0)
        cr = GetGridCellRange(fltps, 0, 0, 0, GetColumnCount(GetGridCols(fltps)) - 1)
        SetCellBackColor(cr.StyleNew, Helpers.FlexGridHelpers.AccentColor)
        SetCellForeColor(cr.StyleNew, GetBlueColor())
        SetGridCell(GetSecondListControl(Me), 0, 0, Localization.SharedState.SecondGridCaption)
        SetScrollableBorderStyle(fltps, Geometry.UiDefaults.DefaultBorderStyle)
        Dim stylesPs As Object = GetGridStyles(fltps)
        SetCellBorderStyle(GetCellBorder(GetNormalCellStyle(stylesPs)), Geometry.UiDefaults.HeaderBorderStyle)
        SetCellBorderStyle(GetCellBorder(GetEmptyAreaStyle(stylesPs)), BorderStyleEnum.None)
        SetCellBorderStyle(GetCellBorder(GetFixedStyle(stylesPs)), BorderStyleEnum.Flat)
        SetCellBackColor(GetEmptyAreaStyle(stylesPs), GetWindowColor())
        SetCellBackColor(GetEditorStyle(stylesPs), GetGreenYellowColor())
        SetGridAllowEditing(fltps, False)
        SetGridHighLight(fltps, HighLightEnum.Never)
        SetGridAllowMerging(fltps, AllowMergingEnum.Spill)
        SetContextMenuStrip(fltps, GetFirstContextMenu(Me))
        fltps = Nothing

        ' Every TextBox returned for the layout panel gets Numein as a KeyPress handler, including
        ' the read-only cycle and level boxes.
        For Each ctl In GetTableControls(GetLayoutPanelControl(Me))
            If TypeOf ctl Is TextBox Then
                AddKeyPressHandler(ctl, New KeyPressEventHandler(AddressOf Numein))
            End If
        Next

        MnStr = CType(GetMenuStrip(Me), MenuStrip)
        ' A .NET Font's size is read-only, so a new Font is built. It keeps the old name, style
        ' and unit and changes only the size to Scale10.
        SetToolStripFont(MnStr, New Font(CStr(GetFontName(GetToolStripFont(MnStr))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetToolStripFont(MnStr)), GetFontUnit(GetToolStripFont(MnStr))))
        SetToolStripAutoSize(MnStr, True)
        MnStr = Nothing
        SetSizerSplitterWidth(GetSizerControl(Me), 8)
        MnStr1 = CType(GetMenuStrip(Me), MenuStrip)
        SetToolStripFont(MnStr1, New Font(CStr(GetFontName(GetToolStripFont(MnStr1))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetToolStripFont(MnStr1)), GetFontUnit(GetToolStripFont(MnStr1))))
        SetToolStripAutoSize(MnStr1, True)
        MnStr1 = Nothing

        ' Only Label, TextBox and CheckBox controls are resized here. Any other control type in
        ' the panel keeps its font.
        For Each ctl In GetTableControls(GetLayoutPanelControl(Me))
            If TypeOf ctl Is Label Then
                cnt = ctl
                SetControlFont(cnt, New Font(CStr(GetFontName(GetControlFont(cnt))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(cnt)), GetFontUnit(GetControlFont(cnt))))
                cnt = Nothing
            End If
            If TypeOf ctl Is TextBox Then
                cnt1 = ctl
                SetControlFont(cnt1, New Font(CStr(GetFontName(GetControlFont(cnt1))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(cnt1)), GetFontUnit(GetControlFont(cnt1))))
                cnt1 = Nothing
            End If
            If TypeOf ctl Is CheckBox Then
                cnt2 = ctl
                SetControlFont(cnt2, New Font(CStr(GetFontName(GetControlFont(cnt2))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(cnt2)), GetFontUnit(GetControlFont(cnt2))))
                cnt2 = Nothing
            End If
        Next

        fltpk = CType(GetFirstListControl(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        ' The grids are resized after their captions and styles are set, so the caption rows take
        ' on the new size too.
        SetGridFont(fltpk, New Font(CStr(GetFontName(GetGridFont(fltpk))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetGridFont(fltpk)), GetFontUnit(GetGridFont(fltpk))))
        fltpk = Nothing
        fltpk1 = CType(GetSecondListControl(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        SetGridFont(fltpk1, New Font(CStr(GetFontName(GetGridFont(fltpk1))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetGridFont(fltpk1)), GetFontUnit(GetGridFont(fltpk1))))
        fltpk1 = Nothing
        brn = CType(GetButtonControl(Me), Button)
        SetControlFont(brn, New Font(CStr(GetFontName(GetControlFont(brn))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(brn)), GetFontUnit(GetControlFont(brn))))
        ' AutoSize lets the button grow to fit the larger font instead of clipping its text.
        SetButtonAutoSize(brn, True)
        brn = Nothing

        Dim sizer As Object = GetSizerControl(Me)
        ' Column 0 of the sizer becomes a draggable splitter, paired with the 8-pixel splitter
        ' width set earlier.
        SetBandIsSplitter(GetSizerColumnAt(GetSizerColumns(GetSizerGrid(sizer)), 0), True)
        ' The first sizer row is 15 times the displayed height of the second grid's first row. For
        ' example, a 20-pixel row gives a 300-pixel band.
        SetSizerRowSize(GetSizerRowAt(GetSizerRows(GetSizerGrid(sizer)), 0), GetRowHeightDisplay(GetFlexGridRowAt(GetFlexGridRows(GetSecondListControl(Me)), 0)) * 15)
        ' Called directly with Nothing for both arguments, once every font and size above is in
        ' place.
        ArrangeGridColumns(Nothing, Nothing)
    End Sub
End Class
End Namespace
