' The constructor builds the form, then overwrites the text of menu items, buttons, labels, group
' boxes and tab pages with strings from Localization.SharedState, many joined to resource strings
' fetched by index. It also inserts an extra menu item, wired to OnHelpClick, just before the last
' item of the main menu strip. The waiting-time menu handlers set flags on Geometry.UiDefaults,
' and unchecking that item clears the FgWarten grid's contents. The context-menu handlers act on
' whichever grid opened the shared context menu.
Namespace PMT
Partial Public Class tssimul
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' VB array declarations give the upper bound, not the length, so each (50) buffer holds 51
    ''' elements, indexed 0 through 50.
    ''' </summary>
    Private _cellIndexBuffer(50) As Integer
    Private _rowIndexBuffer(50) As Integer

    Private _pressureLevels(50) As Single
    ''' <summary>
    ''' Each (10) array holds 11 elements, indexes 0 to 10.
    ''' </summary>
    Private _demandSamples(10) As Single
    Private _arrivalSamples(10) As Single
    Private _humidityReadings(10) As Single
    Private _shortageSamples(10) As Single
    Private _currentSamples(10) As Single
    Private _availableSamples(10) As Single
    ''' <summary>
    ''' Each (30) array holds 31 elements, indexes 0 to 30.
    ''' </summary>
    Private _evSeries(30) As Single
    Private _outputBuffer(30) As Single
    Private _massSamples(30) As Single
    Private _chartScale As Single = 1.0F
    ''' <summary>
    ''' Both lists are created with the instance, so they are empty but not Nothing once
    ''' construction finishes.
    ''' </summary>
    Private _demandRecords As New List(Of Geometry.UiDefaults.ArrivalTimes)
    Private _gridColumns As New List(Of Geometry.UiDefaults.Point3)

    ''' <summary>
    ''' InitializeComponent must run before everything else, because every getter below returns a
    ''' control it creates. The text set afterwards replaces the designer's text.
    ''' </summary>
    Public Sub New()
        Dim itemCount As Integer

        InitializeComponent()

        ' Any exception while building or inserting the extra menu item is swallowed by the empty
        ' Catch. The form then opens without that item instead of failing to construct.
        Try
            Dim helpItem As New ToolStripMenuItem
            SetToolStripItemText(helpItem, GetResourceByIndex(2650))
            ' The new font keeps the name, style and unit of the item's current font. Its size is
            ' 2 larger, measured in that font's own unit.
            SetToolStripFont(helpItem, New Font(CStr(GetFontName(GetToolStripFont(helpItem))), GetFontSize(GetToolStripFont(helpItem)) + 2.0F, GetFontStyle(GetToolStripFont(helpItem)), GetFontUnit(GetToolStripFont(helpItem))))
            HookToolStripItemClickHandler(helpItem, New EventHandler(AddressOf OnHelpClick))
            ' Inserting at itemCount - 1 places the new item before the last existing one. For
            ' example, with 5 items it goes to index 4, and the former last item moves to index 5.
            ' With zero items the index is -1, and any exception that causes ends in the empty
            ' Catch.
            itemCount = GetArrangedElementCount(GetToolStripItems(GetMenuStrip1(Me)))
            InsertToolStripItem(GetToolStripItems(GetMenuStrip1(Me)), itemCount - 1, helpItem)
        Catch ex As Exception
        End Try

        ' Every text below is read once, while the form is being built.
        SetFormTitle(Me, Localization.SharedState.SimulationTitle)
        SetToolStripItemText(GetNachfrageMenuItem(Me), Localization.SharedState.DemandText)
        SetToolStripItemText(GetOptionenMenuItem(Me), Localization.SharedState.OptionsText)
        SetToolStripItemText(GetEndeMenuItem(Me), Localization.SharedState.ExitText)
        SetToolStripItemText(GetNormalverteilungMenuItem(Me), Localization.SharedState.NormalDistributionText)
        SetToolStripItemText(GetDiskreteVerteilungMenuItem(Me), Localization.SharedState.DiscreteDistributionText)
        SetToolStripItemText(GetGammaverteilungMenuItem(Me), Localization.SharedState.GammaDistributionText)
        SetToolStripItemText(GetExterneDateiMenuItem(Me), Localization.SharedState.ExternalFileText)
        SetToolStripItemText(GetWartezeitverteilungMenuItem(Me), Localization.SharedState.WaitingTimeDistributionText)
        SetToolStripItemText(GetWartezeitProMengeneinheitMenuItem(Me), Localization.SharedState.WaitingTimePerUnitText)
        SetToolStripItemText(GetGraphikToolStripMenuItem(Me), Localization.SharedState.GraphicsText)
        SetButtonText(GetFirstButton(Me), GetResourceByIndex(5418) & Localization.SharedState.StartText)

        ' These labels share the suffix from resource 2656, except the order cycle and order level
        ' labels, which use their own resource suffixes.
        SetLabelText(GetEvonDLabel(Me), Localization.SharedState.DemandLabelText & GetResourceByIndex(2656))
        SetLabelText(GetSigmaDLabel(Me), Localization.SharedState.SigmaDText & GetResourceByIndex(2656))
        SetLabelText(GetCountWbzLabel(Me), Localization.SharedState.ReorderCountText & GetResourceByIndex(2656))
        SetLabelText(GetDemandCountLabel(Me), Localization.SharedState.DemandCountText & GetResourceByIndex(2656))
        SetLabelText(GetOrderCycleLabel(Me), Localization.SharedState.OrderCycleText & GetResourceByIndex(285952))
        SetLabelText(GetOrderLevelLabel(Me), Localization.SharedState.OrderLevelText & GetResourceByIndex(287502))
        SetLabelText(GetDelayLabel(Me), Localization.SharedState.DelayText & GetResourceByIndex(2656))
        SetButtonText(GetAutomaticCheckBox(Me), Localization.SharedState.AutomaticText)

        SetLabelText(GetLblRDemand(Me), Localization.SharedState.DemandLabelText & GetResourceByIndex(2656))
        SetLabelText(GetLblRAccess(Me), Localization.SharedState.AccessText & GetResourceByIndex(2656))
        SetLabelText(GetLblRPhysical(Me), Localization.SharedState.PhysicalStockText & GetResourceByIndex(2656))
        SetLabelText(GetLblRShortage(Me), Localization.SharedState.ShortageText & GetResourceByIndex(2656))
        SetLabelText(GetLblROrdered(Me), Localization.SharedState.OrderedText & GetResourceByIndex(2656))
        SetLabelText(GetLblRAvailable(Me), Localization.SharedState.AvailableText & GetResourceByIndex(2656))

        SetLabelText(GetLblR2Demand(Me), Localization.SharedState.DemandLabelText & GetResourceByIndex(2656))
        SetLabelText(GetLblR2Shortage(Me), Localization.SharedState.ShortageSumText & GetResourceByIndex(2656))
        ' The three service-level labels differ only in the resource prefix placed before the
        ' shared service-level text.
        SetLabelText(GetLblR2Beta(Me), GetResourceByIndex(285962) & Localization.SharedState.ServiceLevelText & GetResourceByIndex(2656))
        SetLabelText(GetLblR2Aper(Me), GetResourceByIndex(285970) & Localization.SharedState.ServiceLevelText & GetResourceByIndex(2656))
        SetLabelText(GetLblR2Azyk(Me), GetResourceByIndex(285988) & Localization.SharedState.ServiceLevelText & GetResourceByIndex(2656))
        SetLabelText(GetLblR2NetStock(Me), Localization.SharedState.NetStockText & GetResourceByIndex(2656))

        SetGroupBoxText(GetGroupBox1(Me), Localization.SharedState.GroupBox1Text)
        SetGroupBoxText(GetGroupBox2(Me), Localization.SharedState.GroupBox2Text)
        SetGroupBoxText(GetGroupBox3(Me), Localization.SharedState.GroupBox3Text)
        SetGroupBoxText(GetGroupBox4(Me), Localization.SharedState.GroupBox4Text)
        SetGroupBoxText(GetGroupBox5(Me), Localization.SharedState.GroupBox5Text)

        ' The tab pages are addressed by position 0 and 1, so these texts depend on the designer's
        ' tab order.
        SetTabPageText(GetTabPageAt(GetTabPages(GetTabControl1(Me)), 0), Localization.SharedState.FirstTabText)
        SetTabPageText(GetTabPageAt(GetTabPages(GetTabControl1(Me)), 1), Localization.SharedState.SecondTabText)

        SetLabelText(GetSumPdLabel(Me), Localization.SharedState.SumPdText)
        SetLabelText(GetSumPlLabel(Me), Localization.SharedState.SumPlText)

        SetToolStripItemText(GetPrintImageMenuItem(Me), Localization.SharedState.PrintImageText)
        SetToolStripItemText(GetSaveImageMenuItem(Me), Localization.SharedState.SaveImageText)
        SetToolStripItemText(GetCopyImageMenuItem(Me), Localization.SharedState.CopyImageText)
    End Sub

    ''' <summary>
    ''' This runs on every change of the checked state, whether it comes from a click or from code.
    ''' Unchecking clears only the content of FgWarten, so its layout and formatting stay in place.
    ''' </summary>
    Private Sub OnWaitingTimeDistributionCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WartezeitverteilungToolStripMenuItem.CheckedChanged
        If IsMenuItemChecked(GetWartezeitverteilungMenuItem(Me)) Then
            Geometry.UiDefaults.WaitingTimeDistributionActive = True
        Else
            Geometry.UiDefaults.WaitingTimeDistributionActive = False
            ClearGridWithFlags(GetFgWarten(Me), C1.Win.C1FlexGrid.ClearFlags.Content)
        End If
    End Sub

    ''' <summary>
    ''' When the item is checked, this sets both flags, so they end up true in whichever order the
    ''' Click and CheckedChanged handlers run. When it is unchecked, this clears only the settings
    ''' flag; the distribution flag is cleared by the CheckedChanged handler.
    ''' </summary>
    Private Sub OnWaitingTimeDistributionClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles WartezeitverteilungToolStripMenuItem.Click
        If IsMenuItemChecked(GetWartezeitverteilungMenuItem(Me)) Then
            Geometry.UiDefaults.WaitingTimeDistributionActive = True
            Geometry.UiDefaults.WaitingTimeSettingsActive = True
        Else
            Geometry.UiDefaults.WaitingTimeSettingsActive = False
        End If
    End Sub

    Private Sub OnExcelSaveClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' The target is whatever control opened the shared context menu. The cast assumes it is a
        ' C1FlexGrid, and any other control type raises InvalidCastException.
        RegisterControlPair(CType(GetContextMenuSourceControl(GetContextMenuStrip1(Me)), C1.Win.C1FlexGrid.C1FlexGrid), GetResourceByIndex(2540))
    End Sub

    Private Sub OnPrintClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
        UnregisterControlPair(CType(GetContextMenuSourceControl(GetContextMenuStrip1(Me)), C1.Win.C1FlexGrid.C1FlexGrid), GetResourceByIndex(2540))
    End Sub

    Private Sub OnCopyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer

        ' The range is applied only when the source control's name equals resource string 284128.
        ' The row and column counts are always read from FgWarten, not from the source grid
        ' itself.
        If GetControlName(GetContextMenuSourceControl(GetContextMenuStrip1(Me))) = GetResourceByIndex(284128) Then
            rowCount = GetRowCount(GetGridRows(GetFgWarten(Me)))
            colCount = GetColumnCount(GetGridColumns(GetFgWarten(Me)))
            ApplyRowColRange(CType(GetContextMenuSourceControl(GetContextMenuStrip1(Me)), C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
        End If
    End Sub

    Private Sub OnTexCopyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer

        ' This uses the same name check as OnCopyClick, but ApplyColumnRange replaces
        ' ApplyRowColRange.
        If GetControlName(GetContextMenuSourceControl(GetContextMenuStrip1(Me))) = GetResourceByIndex(284128) Then
            rowCount = GetRowCount(GetGridRows(GetFgWarten(Me)))
            colCount = GetColumnCount(GetGridColumns(GetFgWarten(Me)))
            ApplyColumnRange(CType(GetContextMenuSourceControl(GetContextMenuStrip1(Me)), C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
        End If
    End Sub

    ''' <summary>
    ''' Neither placeholder has a Handles clause, and both return without doing anything when
    ''' invoked.
    ''' </summary>
    Private Sub OnPlaceholderEvent(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub OnPlaceholderLoad(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
End Class
End Namespace
