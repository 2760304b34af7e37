Namespace PMT
Partial Class ChartForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim totalsMenuItem As System.Windows.Forms.ToolStripMenuItem
        Dim clusterSize As C1.Chart.ElementSize
        Dim chartSeries As C1.Win.Chart.Series
        Me._components = New System.ComponentModel.Container()
        clusterSize = New C1.Chart.ElementSize()
        chartSeries = New C1.Win.Chart.Series()
        SetSizerPanel(Me, New C1.Win.C1Sizer.C1Sizer())
        SetChartView(Me, New C1.Win.Chart.FlexChart())
        SetSecondaryGrid(Me, New C1.Win.C1FlexGrid.C1FlexGrid())
        SetPrimaryGrid(Me, New C1.Win.C1FlexGrid.C1FlexGrid())
        SetLayoutPanel(Me, New System.Windows.Forms.TableLayoutPanel())
        SetSourceTextBox(Me, New System.Windows.Forms.TextBox())
        SetPathTextBox(Me, New System.Windows.Forms.TextBox())
        SetClientTextBox(Me, New System.Windows.Forms.TextBox())
        SetLabelTop(Me, New System.Windows.Forms.Label())
        SetLabelMiddle(Me, New System.Windows.Forms.Label())
        SetLabelBottom(Me, New System.Windows.Forms.Label())
        SetLabelFooter(Me, New System.Windows.Forms.Label())
        SetReferenceTextBox(Me, New System.Windows.Forms.TextBox())
        SetActionButton(Me, New System.Windows.Forms.Button())
        SetMainMenuStrip(Me, New System.Windows.Forms.MenuStrip())
        SetExitMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        ApplyErrorProvider(Me, New System.Windows.Forms.ErrorProvider(Me._components))
        SetGridContextMenu(Me, New System.Windows.Forms.ContextMenuStrip(Me._components))
        SetCopyMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetCopyTeXMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetSaveExcelMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetPrintMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetChartContextMenu(Me, New System.Windows.Forms.ContextMenuStrip(Me._components))
        SetSaveImageMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetCopyImageMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetPrintImageMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        totalsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        BeginInitialize(GetSizerPanel(Me))
        SuspendSizerLayout(GetSizerPanel(Me))
        BeginInitialize(GetChartView(Me))
        BeginInitialize(GetSecondaryGrid(Me))
        BeginInitialize(GetPrimaryGrid(Me))
        SuspendControlLayout(GetLayoutPanel(Me))
        SuspendControlLayout(GetMainMenuStrip(Me))
        BeginInitialize(GetErrorProvider(Me))
        SuspendControlLayout(GetGridContextMenu(Me))
        SuspendControlLayout(GetChartContextMenu(Me))
        SuspendHostLayout(Me)
        '
        'totalsMenuItem
        '
        SetToolStripItemName(totalsMenuItem, GetResourceObject(50112))
        SetToolStripItemSize(totalsMenuItem, New System.Drawing.Size(75, 20))
        SetToolStripItemText(totalsMenuItem, GetResourceObject(5542))
        SetToolStripItemVisible(totalsMenuItem, False)
        AddToolStripItemClick(totalsMenuItem, New System.EventHandler(AddressOf AccumulateTotals))
        '
        'Sizer panel
        '
        AddChildControl(GetChildControls(GetSizerPanel(Me)), GetChartView(Me))
        AddChildControl(GetChildControls(GetSizerPanel(Me)), GetSecondaryGrid(Me))
        AddChildControl(GetChildControls(GetSizerPanel(Me)), GetPrimaryGrid(Me))
        AddChildControl(GetChildControls(GetSizerPanel(Me)), GetLayoutPanel(Me))
        SetControlDock(GetSizerPanel(Me), System.Windows.Forms.DockStyle.Fill)
        SetSizerGridDefinition(GetSizerPanel(Me), GetResourceObject(50172))
        SetControlImeMode(GetSizerPanel(Me), System.Windows.Forms.ImeMode.NoControl)
        SetControlLocation(GetSizerPanel(Me), New System.Drawing.Point(0, 24))
        SetControlName(GetSizerPanel(Me), GetResourceObject(934))
        SetControlSize(GetSizerPanel(Me), New System.Drawing.Size(861, 525))
        SetControlTabIndex(GetSizerPanel(Me), 0)
        SetControlTabStop(GetSizerPanel(Me), False)
        '
        'Chart
        '
        SetAnimationLoadDirection(GetChartAnimationLoad(GetChartView(Me)), CType(1, C1.Chart.AnimationDirection))
        SetAnimationDuration(GetChartAnimationLoad(GetChartView(Me)), 400)
        SetAnimationEasing(GetChartAnimationLoad(GetChartView(Me)), CType(0, C1.Chart.Easing))
        SetAnimationType(GetChartAnimationLoad(GetChartView(Me)), CType(0, C1.Chart.AnimationType))
        SetChartAnimationSettings(GetChartView(Me), C1.Chart.AnimationSettings.None)
        SetAnimationDuration(GetChartAnimationUpdate(GetChartView(Me)), 400)
        SetAnimationEasing(GetChartAnimationUpdate(GetChartView(Me)), CType(0, C1.Chart.Easing))
        SetAnimationType(GetChartAnimationUpdate(GetChartView(Me)), CType(0, C1.Chart.AnimationType))
        SetAxisChart(GetChartAxisX(GetChartView(Me)), GetChartView(Me))
        SetAxisDataSource(GetChartAxisX(GetChartView(Me)), Nothing)
        SetAxisGroupProvider(GetChartAxisX(GetChartView(Me)), Nothing)
        SetAxisGroupSeparator(GetChartAxisX(GetChartView(Me)), C1.Chart.AxisGroupSeparator.None)
        SetAxisGroupTitleAlignment(GetChartAxisX(GetChartView(Me)), CType(0, C1.Chart.AxisLabelAlignment))
        SetAxisGroupVisibilityLevel(GetChartAxisX(GetChartView(Me)), 0)
        SetAxisLabelMax(GetChartAxisX(GetChartView(Me)), False)
        SetAxisLabelMin(GetChartAxisX(GetChartView(Me)), False)
        SetAxisPlotAreaName(GetChartAxisX(GetChartView(Me)), Nothing)
        SetAxisPosition(GetChartAxisX(GetChartView(Me)), CType(3, C1.Chart.Position))
        SetAxisTimeUnit(GetChartAxisX(GetChartView(Me)), C1.Chart.TimeUnits.Day)
        SetAxisLine(GetChartAxisY(GetChartView(Me)), False)
        SetAxisChart(GetChartAxisY(GetChartView(Me)), GetChartView(Me))
        SetAxisDataSource(GetChartAxisY(GetChartView(Me)), Nothing)
        SetAxisGroupProvider(GetChartAxisY(GetChartView(Me)), Nothing)
        SetAxisGroupSeparator(GetChartAxisY(GetChartView(Me)), C1.Chart.AxisGroupSeparator.None)
        SetAxisGroupTitleAlignment(GetChartAxisY(GetChartView(Me)), CType(0, C1.Chart.AxisLabelAlignment))
        SetAxisGroupVisibilityLevel(GetChartAxisY(GetChartView(Me)), 0)
        SetAxisLabelMax(GetChartAxisY(GetChartView(Me)), False)
        SetAxisLabelMin(GetChartAxisY(GetChartView(Me)), False)
        SetAxisMajorGrid(GetChartAxisY(GetChartView(Me)), True)
        SetAxisMajorTickMarks(GetChartAxisY(GetChartView(Me)), C1.Chart.TickMark.None)
        SetAxisPlotAreaName(GetChartAxisY(GetChartView(Me)), Nothing)
        SetAxisPosition(GetChartAxisY(GetChartView(Me)), CType(0, C1.Chart.Position))
        SetAxisTimeUnit(GetChartAxisY(GetChartView(Me)), C1.Chart.TimeUnits.Day)
        SetDataLabelAngle(GetChartDataLabel(GetChartView(Me)), 0)
        SetDataLabelBorder(GetChartDataLabel(GetChartView(Me)), False)
        SetDataLabelConnectingLine(GetChartDataLabel(GetChartView(Me)), False)
        SetDataLabelContent(GetChartDataLabel(GetChartView(Me)), Nothing)
        SetDataLabelContentOptions(GetChartDataLabel(GetChartView(Me)), CType(2, C1.Chart.ContentOptions))
        SetDataLabelMaxAutoLabels(GetChartDataLabel(GetChartView(Me)), 100)
        SetDataLabelMaxLines(GetChartDataLabel(GetChartView(Me)), 0)
        SetDataLabelMaxWidth(GetChartDataLabel(GetChartView(Me)), 0)
        SetDataLabelOffset(GetChartDataLabel(GetChartView(Me)), 0)
        SetDataLabelOverlapping(GetChartDataLabel(GetChartView(Me)), CType(0, C1.Chart.LabelOverlapping))
        SetDataLabelOverlappingOptions(GetChartDataLabel(GetChartView(Me)), CType(2, C1.Chart.LabelOverlappingOptions))
        SetDataLabelPosition(GetChartDataLabel(GetChartView(Me)), C1.Chart.LabelPosition.None)
        SetLegendItemMaxWidth(GetChartLegend(GetChartView(Me)), 0)
        SetLegendOrientation(GetChartLegend(GetChartView(Me)), CType(0, C1.Chart.Orientation))
        SetLegendPosition(GetChartLegend(GetChartView(Me)), CType(1, C1.Chart.Position))
        SetLegendReversed(GetChartLegend(GetChartView(Me)), False)
        SetLegendScrollBars(GetChartLegend(GetChartView(Me)), C1.Chart.LegendScrollBars.None)
        SetLegendTextWrapping(GetChartLegend(GetChartView(Me)), CType(0, C1.Chart.TextWrapping))
        SetLegendTitle(GetChartLegend(GetChartView(Me)), Nothing)
        SetControlLocation(GetChartView(Me), New System.Drawing.Point(459, 164))
        SetControlMargin(GetChartView(Me), New System.Windows.Forms.Padding(10))
        SetControlName(GetChartView(Me), GetResourceObject(1352))
        SetElementSizeType(clusterSize, CType(0, C1.Chart.ElementSizeType))
        SetElementSizeValue(clusterSize, 70.0)
        SetChartClusterSize(GetChartOptions(GetChartView(Me)), clusterSize)
        SetChartPlotMargin(GetChartView(Me), New System.Windows.Forms.Padding(0))
        SetChartSelectedSeries(GetChartView(Me), Nothing)
        SetChartStyleStrokeColor(GetChartSelectionStyle(GetChartView(Me)), CreateRedColor())
        SetSeriesDataLabel(chartSeries, Nothing)
        SetSeriesName(chartSeries, GetResourceObject(1376))
        SetSeriesStackingGroup(chartSeries, -1)
        SetChartStyleStrokeWidth(GetSeriesStyle(chartSeries), 2.0F)
        SetSeriesTooltip(chartSeries, Nothing)
        DirectCast(GetChartView(Me), C1.Win.Chart.FlexChart).Series.Add(chartSeries)
        SetControlSize(GetChartView(Me), New System.Drawing.Size(398, 357))
        SetControlTabIndex(GetChartView(Me), 6)
        SetControlText(GetChartView(Me), GetResourceObject(1352))
        SetToolTipContent(GetChartToolTip(GetChartView(Me)), GetResourceObject(1396))
        '
        'Secondary grid
        '
        SetControlAnchor(GetSecondaryGrid(Me), System.Windows.Forms.AnchorStyles.None)
        SetGridColumnInfo(GetSecondaryGrid(Me), GetResourceObject(1268))
        SetControlLocation(GetSecondaryGrid(Me), New System.Drawing.Point(4, 164))
        SetControlMargin(GetSecondaryGrid(Me), New System.Windows.Forms.Padding(2))
        SetControlName(GetSecondaryGrid(Me), GetResourceObject(32454))
        SetControlSize(GetSecondaryGrid(Me), New System.Drawing.Size(451, 357))
        SetControlTabIndex(GetSecondaryGrid(Me), 5)
        '
        'Primary grid
        '
        SetGridColumnInfo(GetPrimaryGrid(Me), GetResourceObject(1268))
        SetControlLocation(GetPrimaryGrid(Me), New System.Drawing.Point(459, 4))
        SetControlMargin(GetPrimaryGrid(Me), New System.Windows.Forms.Padding(2))
        SetControlName(GetPrimaryGrid(Me), GetResourceObject(32502))
        SetControlSize(GetPrimaryGrid(Me), New System.Drawing.Size(398, 156))
        SetControlTabIndex(GetPrimaryGrid(Me), 0)
        '
        'Layout panel
        '
        SetTableColumnCount(GetLayoutPanel(Me), 3)
        AddTableColumnStyle(GetTableColumnStyles(GetLayoutPanel(Me)), New System.Windows.Forms.ColumnStyle())
        AddTableColumnStyle(GetTableColumnStyles(GetLayoutPanel(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0F))
        AddTableColumnStyle(GetTableColumnStyles(GetLayoutPanel(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 262.0F))
        AddTableControl(GetTableControls(GetLayoutPanel(Me)), GetDjControl(Me), 1, 3)
        AddTableControl(GetTableControls(GetLayoutPanel(Me)), GetCpControl(Me), 1, 2)
        AddTableControl(GetTableControls(GetLayoutPanel(Me)), GetClControl(Me), 1, 1)
        AddTableControl(GetTableControls(GetLayoutPanel(Me)), GetFirstLabel(Me), 0, 0)
        AddTableControl(GetTableControls(GetLayoutPanel(Me)), GetSecondLabel(Me), 0, 1)
        AddTableControl(GetTableControls(GetLayoutPanel(Me)), GetThirdLabel(Me), 0, 2)
        AddTableControl(GetTableControls(GetLayoutPanel(Me)), GetFourthLabel(Me), 0, 3)
        AddTableControl(GetTableControls(GetLayoutPanel(Me)), GetCrControl(Me), 1, 0)
        AddTableControl(GetTableControls(GetLayoutPanel(Me)), GetFirstButton(Me), 2, 0)
        SetControlLocation(GetLayoutPanel(Me), New System.Drawing.Point(4, 4))
        SetControlName(GetLayoutPanel(Me), GetResourceObject(954))
        SetTableRowCount(GetLayoutPanel(Me), 5)
        AddTableRowStyle(GetTableRowStyles(GetLayoutPanel(Me)), New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0F))
        AddTableRowStyle(GetTableRowStyles(GetLayoutPanel(Me)), New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0F))
        AddTableRowStyle(GetTableRowStyles(GetLayoutPanel(Me)), New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0F))
        AddTableRowStyle(GetTableRowStyles(GetLayoutPanel(Me)), New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0F))
        AddTableRowStyle(GetTableRowStyles(GetLayoutPanel(Me)), New System.Windows.Forms.RowStyle())
        SetControlSize(GetLayoutPanel(Me), New System.Drawing.Size(451, 156))
        SetControlTabIndex(GetLayoutPanel(Me), 1)
        '
        'SourceTextBox
        '
        SetControlAnchor(GetDjControl(Me), System.Windows.Forms.AnchorStyles.Left)
        SetControlLocation(GetDjControl(Me), New System.Drawing.Point(126, 116))
        SetControlName(GetDjControl(Me), GetResourceObject(50374))
        SetControlSize(GetDjControl(Me), New System.Drawing.Size(44, 20))
        SetControlTabIndex(GetDjControl(Me), 7)
        '
        'PathTextBox
        '
        SetControlAnchor(GetCpControl(Me), System.Windows.Forms.AnchorStyles.Left)
        SetControlLocation(GetCpControl(Me), New System.Drawing.Point(126, 80))
        SetControlName(GetCpControl(Me), GetResourceObject(50382))
        SetControlSize(GetCpControl(Me), New System.Drawing.Size(44, 20))
        SetControlTabIndex(GetCpControl(Me), 6)
        '
        'ClientTextBox
        '
        SetControlAnchor(GetClControl(Me), System.Windows.Forms.AnchorStyles.Left)
        SetControlLocation(GetClControl(Me), New System.Drawing.Point(126, 44))
        SetControlName(GetClControl(Me), GetResourceObject(50390))
        SetControlSize(GetClControl(Me), New System.Drawing.Size(44, 20))
        SetControlTabIndex(GetClControl(Me), 5)
        '
        'First label
        '
        SetControlAnchor(GetFirstLabel(Me), System.Windows.Forms.AnchorStyles.Left)
        SetLabelAutoSize(GetFirstLabel(Me), True)
        SetControlLocation(GetFirstLabel(Me), New System.Drawing.Point(3, 11))
        SetControlName(GetFirstLabel(Me), GetResourceObject(32818))
        SetControlSize(GetFirstLabel(Me), New System.Drawing.Size(83, 13))
        SetControlTabIndex(GetFirstLabel(Me), 0)
        SetLabelText(GetFirstLabel(Me), GetResourceObject(50398))
        '
        'Second label
        '
        SetControlAnchor(GetSecondLabel(Me), System.Windows.Forms.AnchorStyles.Left)
        SetLabelAutoSize(GetSecondLabel(Me), True)
        SetControlLocation(GetSecondLabel(Me), New System.Drawing.Point(3, 47))
        SetControlName(GetSecondLabel(Me), GetResourceObject(41848))
        SetControlSize(GetSecondLabel(Me), New System.Drawing.Size(88, 13))
        SetControlTabIndex(GetSecondLabel(Me), 1)
        SetLabelText(GetSecondLabel(Me), GetResourceObject(27954))
        '
        'Third label
        '
        SetControlAnchor(GetThirdLabel(Me), System.Windows.Forms.AnchorStyles.Left)
        SetLabelAutoSize(GetThirdLabel(Me), True)
        SetControlLocation(GetThirdLabel(Me), New System.Drawing.Point(3, 83))
        SetControlName(GetThirdLabel(Me), GetResourceObject(50434))
        SetControlSize(GetThirdLabel(Me), New System.Drawing.Size(117, 13))
        SetControlTabIndex(GetThirdLabel(Me), 2)
        SetLabelText(GetThirdLabel(Me), GetResourceObject(50450))
        '
        'Fourth label
        '
        SetControlAnchor(GetFourthLabel(Me), System.Windows.Forms.AnchorStyles.Left)
        SetLabelAutoSize(GetFourthLabel(Me), True)
        SetControlLocation(GetFourthLabel(Me), New System.Drawing.Point(3, 119))
        SetControlName(GetFourthLabel(Me), GetResourceObject(50500))
        SetControlSize(GetFourthLabel(Me), New System.Drawing.Size(114, 13))
        SetControlTabIndex(GetFourthLabel(Me), 3)
        SetLabelText(GetFourthLabel(Me), GetResourceObject(50516))
        '
        'ReferenceTextBox
        '
        SetControlAnchor(GetCrControl(Me), System.Windows.Forms.AnchorStyles.Left)
        SetControlLocation(GetCrControl(Me), New System.Drawing.Point(126, 8))
        SetControlName(GetCrControl(Me), GetResourceObject(50562))
        SetControlSize(GetCrControl(Me), New System.Drawing.Size(44, 20))
        SetControlTabIndex(GetCrControl(Me), 4)
        '
        'First button
        '
        SetControlAnchor(GetFirstButton(Me), System.Windows.Forms.AnchorStyles.Left)
        SetControlLocation(GetFirstButton(Me), New System.Drawing.Point(206, 3))
        SetControlName(GetFirstButton(Me), GetResourceObject(5022))
        SetControlSize(GetFirstButton(Me), New System.Drawing.Size(100, 30))
        SetControlTabIndex(GetFirstButton(Me), 0)
        SetButtonText(GetFirstButton(Me), GetResourceObject(672))
        SetButtonVisualStyleBackColor(GetFirstButton(Me), True)
        '
        'MainMenuStrip
        '
        AddToolStripItems(GetToolStripItems(GetMainMenuStrip(Me)), New System.Windows.Forms.ToolStripItem() {totalsMenuItem, GetEndeMenuItem(Me)})
        SetControlLocation(GetMainMenuStrip(Me), New System.Drawing.Point(0, 0))
        SetControlName(GetMainMenuStrip(Me), GetResourceObject(58))
        SetControlSize(GetMainMenuStrip(Me), New System.Drawing.Size(861, 24))
        SetControlTabIndex(GetMainMenuStrip(Me), 1)
        SetControlText(GetMainMenuStrip(Me), GetResourceObject(58))
        '
        'Exit menu item
        '
        SetToolStripItemName(GetEndeMenuItem(Me), GetResourceObject(696))
        SetToolStripItemSize(GetEndeMenuItem(Me), New System.Drawing.Size(45, 20))
        SetToolStripItemText(GetEndeMenuItem(Me), GetResourceObject(27348))
        '
        'Error provider
        '
        SetErrorProviderContainer(GetErrorProvider(Me), Me)
        '
        'Grid context menu
        '
        AddToolStripItems(GetToolStripItems(GetGridContextMenu(Me)), New System.Windows.Forms.ToolStripItem() {GetCopyMenuItem(Me), GetTeXClipboardMenuItem(Me), GetExcelSaveMenuItem(Me), GetPrintMenuItem(Me)})
        SetControlName(GetGridContextMenu(Me), GetResourceObject(1728))
        SetDropDownShowImageMargin(GetGridContextMenu(Me), False)
        SetControlSize(GetGridContextMenu(Me), New System.Drawing.Size(169, 92))
        SetToolStripItemName(GetCopyMenuItem(Me), GetResourceObject(1766))
        SetToolStripItemSize(GetCopyMenuItem(Me), New System.Drawing.Size(168, 22))
        SetToolStripItemText(GetCopyMenuItem(Me), GetResourceObject(1820))
        SetToolStripItemName(GetTeXClipboardMenuItem(Me), GetResourceObject(1840))
        SetToolStripItemSize(GetTeXClipboardMenuItem(Me), New System.Drawing.Size(168, 22))
        SetToolStripItemText(GetTeXClipboardMenuItem(Me), GetResourceObject(1920))
        SetToolStripItemName(GetExcelSaveMenuItem(Me), GetResourceObject(1966))
        SetToolStripItemSize(GetExcelSaveMenuItem(Me), New System.Drawing.Size(168, 22))
        SetToolStripItemText(GetExcelSaveMenuItem(Me), GetResourceObject(2042))
        SetToolStripItemName(GetPrintMenuItem(Me), GetResourceObject(2088))
        SetToolStripItemSize(GetPrintMenuItem(Me), New System.Drawing.Size(168, 22))
        SetToolStripItemText(GetPrintMenuItem(Me), GetResourceObject(2140))
        '
        'Chart context menu
        '
        AddToolStripItems(GetToolStripItems(GetChartContextMenu(Me)), New System.Windows.Forms.ToolStripItem() {GetSaveImageMenuItem(Me), GetCopyImageMenuItem(Me), GetPrintImageMenuItem(Me)})
        SetControlName(GetChartContextMenu(Me), GetResourceObject(1414))
        SetControlSize(GetChartContextMenu(Me), New System.Drawing.Size(149, 70))
        SetToolStripItemName(GetSaveImageMenuItem(Me), GetResourceObject(1452))
        SetToolStripItemSize(GetSaveImageMenuItem(Me), New System.Drawing.Size(148, 22))
        SetToolStripItemText(GetSaveImageMenuItem(Me), GetResourceObject(1516))
        SetToolStripItemName(GetCopyImageMenuItem(Me), GetResourceObject(1548))
        SetToolStripItemSize(GetCopyImageMenuItem(Me), New System.Drawing.Size(148, 22))
        SetToolStripItemText(GetCopyImageMenuItem(Me), GetResourceObject(1610))
        SetToolStripItemName(GetPrintImageMenuItem(Me), GetResourceObject(1640))
        SetToolStripItemSize(GetPrintImageMenuItem(Me), New System.Drawing.Size(148, 22))
        SetToolStripItemText(GetPrintImageMenuItem(Me), GetResourceObject(1700))
        SetToolStripItemVisible(GetPrintImageMenuItem(Me), False)
        '
        'ChartForm
        '
        SetFormAutoScaleDimensions(Me, New System.Drawing.SizeF(6.0F, 13.0F))
        SetFormAutoScaleMode(Me, System.Windows.Forms.AutoScaleMode.Font)
        SetFormClientSize(Me, New System.Drawing.Size(861, 549))
        AddChildControl(GetControlControls(Me), GetSizerPanel(Me))
        AddChildControl(GetControlControls(Me), GetMainMenuStrip(Me))
        SetFormMainMenuStrip(Me, GetMainMenuStrip(Me))
        SetControlName2(Me, GetResourceObject(50570))
        SetFormText(Me, GetResourceObject(50586))
        FinishInitialization(GetSizerPanel(Me))
        ResumeSizerLayout(GetSizerPanel(Me), False)
        FinishInitialization(GetChartView(Me))
        FinishInitialization(GetSecondaryGrid(Me))
        FinishInitialization(GetPrimaryGrid(Me))
        ResumeControlLayout(GetLayoutPanel(Me), False)
        PerformControlLayout(GetLayoutPanel(Me))
        ResumeControlLayout(GetMainMenuStrip(Me), False)
        PerformControlLayout(GetMainMenuStrip(Me))
        FinishInitialization(GetErrorProvider(Me))
        ResumeControlLayout(GetGridContextMenu(Me), False)
        ResumeControlLayout(GetChartContextMenu(Me), False)
        ResumeContainerLayout(Me, False)
        PerformContainerLayout(Me)

    End Sub

End Class
End Namespace
