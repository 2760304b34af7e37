Namespace PMT
Partial Class FlowGG1BL
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        _components = New System.ComponentModel.Container()
        Dim elementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        SetMenuStrip(Me, New System.Windows.Forms.MenuStrip())
        SetFileMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetOpenMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetSaveMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetExamplesMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetExample1MenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetExample2MenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetExample3MenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetExitMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetSimulationTestMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetErrorProvider(Me, New System.Windows.Forms.ErrorProvider(_components))
        SetStatusStrip(Me, New System.Windows.Forms.StatusStrip())
        SetStatusLabel(Me, New System.Windows.Forms.ToolStripStatusLabel())
        SetSaveFileDialog(Me, New System.Windows.Forms.SaveFileDialog())
        SetContextMenuStrip2(Me, New System.Windows.Forms.ContextMenuStrip(_components))
        SetSaveImageMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetCopyImageMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetPrintImageMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetContextMenuStrip1(Me, New System.Windows.Forms.ContextMenuStrip(_components))
        SetCopyMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetTeXFormatCopyMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetExcelSaveMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetPrintMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetC1Sizer(Me, New C1.Win.C1Sizer.C1Sizer())
        SetTableLayoutPanel1(Me, New System.Windows.Forms.TableLayoutPanel())
        SetLblAnzahlStationen(Me, New System.Windows.Forms.Label())
        SetNPbox(Me, New System.Windows.Forms.TextBox())
        SetButton1(Me, New System.Windows.Forms.Button())
        SetTextBox1(Me, New System.Windows.Forms.TextBox())
        SetTabControl1(Me, New System.Windows.Forms.TabControl())
        SetTabPage1(Me, New System.Windows.Forms.TabPage())
        SetFlexDaten(Me, New C1.Win.C1FlexGrid.C1FlexGrid())
        SetTabPage3(Me, New System.Windows.Forms.TabPage())
        SetFlexChart1(Me, New C1.Win.Chart.FlexChart())
        SetTabPage4(Me, New System.Windows.Forms.TabPage())
        SetList1(Me, New C1.Win.C1FlexGrid.C1FlexGrid())
        SetOpenFileDialog1(Me, New System.Windows.Forms.OpenFileDialog())
        SetLabel1(Me, New System.Windows.Forms.Label())
        PauseFormLayout(GetMenuStrip1(Me))
        StartInitializing(GetDesignerLayout(Me))
        PauseFormLayout(GetStatusStrip1(Me))
        PauseFormLayout(GetContextMenuStrip2(Me))
        PauseFormLayout(GetContextMenuStrip1(Me))
        StartInitializing(GetC1Sizer1(Me))
        PauseSizerLayout(GetC1Sizer1(Me))
        PauseFormLayout(GetTableLayoutPanel1(Me))
        PauseFormLayout(GetTabControl1(Me))
        PauseFormLayout(GetTabPage1(Me))
        StartInitializing(GetFlexDaten(Me))
        PauseFormLayout(GetTabPage3(Me))
        StartInitializing(GetFlexChart1(Me))
        PauseFormLayout(GetTabPage4(Me))
        StartInitializing(GetList1(Me))
        PauseControlLayout(Me)
        '
        'MenuStrip1
        '
        AddToolStripItems(GetToolStripItems(GetMenuStrip1(Me)), New System.Windows.Forms.ToolStripItem() {GetDateiToolStripMenuItem(Me), GetExamplesToolStripMenuItem(Me), GetEndeToolStripMenuItem(Me), GetSimulationstestToolStripMenuItem(Me)})
        SetControlLocation(GetMenuStrip1(Me), New System.Drawing.Point(0, 0))
        SetControlName2(GetMenuStrip1(Me), GetResourceObject(58))
        SetControlSize(GetMenuStrip1(Me), New System.Drawing.Size(1238, 24))
        SetControlTabIndex(GetMenuStrip1(Me), 1)
        SetControlText(GetMenuStrip1(Me), GetResourceObject(58))
        '
        'DateiToolStripMenuItem
        '
        AddToolStripItems(GetDropDownItems(GetDateiToolStripMenuItem(Me)), New System.Windows.Forms.ToolStripItem() {GetOpenToolStripMenuItem(Me), GetSaveToolStripMenuItem(Me)})
        SetToolStripItemName(GetDateiToolStripMenuItem(Me), GetResourceObject(82))
        SetToolStripItemSize(GetDateiToolStripMenuItem(Me), New System.Drawing.Size(46, 20))
        SetToolStripItemText(GetDateiToolStripMenuItem(Me), GetResourceObject(57774))
        '
        'OpenToolStripMenuItem
        '
        SetToolStripItemName(GetOpenToolStripMenuItem(Me), GetResourceObject(146))
        SetToolStripItemSize(GetOpenToolStripMenuItem(Me), New System.Drawing.Size(126, 22))
        SetToolStripItemText(GetOpenToolStripMenuItem(Me), GetResourceObject(196))
        '
        'SaveToolStripMenuItem
        '
        SetToolStripItemName(GetSaveToolStripMenuItem(Me), GetResourceObject(212))
        SetToolStripItemSize(GetSaveToolStripMenuItem(Me), New System.Drawing.Size(126, 22))
        SetToolStripItemText(GetSaveToolStripMenuItem(Me), GetResourceObject(268))
        '
        'ExamplesToolStripMenuItem
        '
        AddToolStripItems(GetDropDownItems(GetExamplesToolStripMenuItem(Me)), New System.Windows.Forms.ToolStripItem() {GetExample1ToolStripMenuItem(Me), GetExample2ToolStripMenuItem(Me), GetExample3ToolStripMenuItem(Me)})
        SetToolStripItemName(GetExamplesToolStripMenuItem(Me), GetResourceObject(290))
        SetToolStripItemSize(GetExamplesToolStripMenuItem(Me), New System.Drawing.Size(65, 20))
        SetToolStripItemText(GetExamplesToolStripMenuItem(Me), GetResourceObject(346))
        '
        'Example1ToolStripMenuItem
        '
        SetToolStripItemName(GetExample1ToolStripMenuItem(Me), GetResourceObject(370))
        SetToolStripItemSize(GetExample1ToolStripMenuItem(Me), New System.Drawing.Size(123, 22))
        SetToolStripItemText(GetExample1ToolStripMenuItem(Me), GetResourceObject(426))
        '
        'Example2ToolStripMenuItem
        '
        SetToolStripItemName(GetExample2ToolStripMenuItem(Me), GetResourceObject(452))
        SetToolStripItemSize(GetExample2ToolStripMenuItem(Me), New System.Drawing.Size(123, 22))
        SetToolStripItemText(GetExample2ToolStripMenuItem(Me), GetResourceObject(508))
        '
        'Example3ToolStripMenuItem
        '
        SetToolStripItemName(GetExample3ToolStripMenuItem(Me), GetResourceObject(534))
        SetToolStripItemSize(GetExample3ToolStripMenuItem(Me), New System.Drawing.Size(123, 22))
        SetToolStripItemText(GetExample3ToolStripMenuItem(Me), GetResourceObject(590))
        '
        'EndeToolStripMenuItem
        '
        SetToolStripItemName(GetEndeToolStripMenuItem(Me), GetResourceObject(696))
        SetToolStripItemSize(GetEndeToolStripMenuItem(Me), New System.Drawing.Size(45, 20))
        SetToolStripItemText(GetEndeToolStripMenuItem(Me), GetResourceObject(742))
        '
        'SimulationstestToolStripMenuItem
        '
        SetToolStripItemName(GetSimulationstestToolStripMenuItem(Me), GetResourceObject(72232))
        SetToolStripItemSize(GetSimulationstestToolStripMenuItem(Me), New System.Drawing.Size(100, 20))
        SetToolStripItemText(GetSimulationstestToolStripMenuItem(Me), GetResourceObject(72300))
        '
        'ErrorProvider
        '
        SetErrorProviderContainer(GetDesignerLayout(Me), Me)
        '
        'StatusStrip1
        '
        AddToolStripItems(GetToolStripItems(GetStatusStrip1(Me)), New System.Windows.Forms.ToolStripItem() {GetToolStripStatusLabel1(Me)})
        SetControlLocation(GetStatusStrip1(Me), New System.Drawing.Point(0, 689))
        SetControlName2(GetStatusStrip1(Me), GetResourceObject(5040))
        SetControlSize(GetStatusStrip1(Me), New System.Drawing.Size(1238, 22))
        SetControlTabIndex(GetStatusStrip1(Me), 2)
        SetControlText(GetStatusStrip1(Me), GetResourceObject(5040))
        '
        'ToolStripStatusLabel1
        '
        SetToolStripItemName(GetToolStripStatusLabel1(Me), GetResourceObject(5068))
        SetToolStripItemSize(GetToolStripStatusLabel1(Me), New System.Drawing.Size(119, 17))
        SetToolStripItemText(GetToolStripStatusLabel1(Me), GetResourceObject(5068))
        '
        'ContextMenuStrip2
        '
        AddToolStripItems(GetToolStripItems(GetContextMenuStrip2(Me)), New System.Windows.Forms.ToolStripItem() {GetSaveImageToolStripMenuItem(Me), GetCopyImageToolStripMenuItem(Me), GetPrintImageToolStripMenuItem(Me)})
        SetControlName2(GetContextMenuStrip2(Me), GetResourceObject(1414))
        SetControlSize(GetContextMenuStrip2(Me), New System.Drawing.Size(149, 70))
        '
        'SaveImageToolStripMenuItem
        '
        SetToolStripItemName(GetSaveImageToolStripMenuItem(Me), GetResourceObject(1452))
        SetToolStripItemSize(GetSaveImageToolStripMenuItem(Me), New System.Drawing.Size(148, 22))
        SetToolStripItemText(GetSaveImageToolStripMenuItem(Me), GetResourceObject(1516))
        '
        'CopyImageToolStripMenuItem
        '
        SetToolStripItemName(GetCopyImageToolStripMenuItem(Me), GetResourceObject(1548))
        SetToolStripItemSize(GetCopyImageToolStripMenuItem(Me), New System.Drawing.Size(148, 22))
        SetToolStripItemText(GetCopyImageToolStripMenuItem(Me), GetResourceObject(1610))
        '
        'PrintImageToolStripMenuItem
        '
        SetToolStripItemName(GetPrintImageToolStripMenuItem(Me), GetResourceObject(1640))
        SetToolStripItemSize(GetPrintImageToolStripMenuItem(Me), New System.Drawing.Size(148, 22))
        SetToolStripItemText(GetPrintImageToolStripMenuItem(Me), GetResourceObject(1700))
        SetToolStripItemVisible(GetPrintImageToolStripMenuItem(Me), False)
        '
        'ContextMenuStrip1
        '
        AddToolStripItems(GetToolStripItems(GetContextMenuStrip1(Me)), New System.Windows.Forms.ToolStripItem() {GetCopyToolStripMenuItem(Me), GetTeXClipboardToolStripMenuItem(Me), GetExcelSaveToolStripMenuItem(Me), GetPrintToolStripMenuItem(Me)})
        SetControlName2(GetContextMenuStrip1(Me), GetResourceObject(1728))
        SetDropDownMenuShowImageMargin(GetContextMenuStrip1(Me), False)
        SetControlSize(GetContextMenuStrip1(Me), New System.Drawing.Size(169, 92))
        '
        'CopyToolStripMenuItem
        '
        SetToolStripItemName(GetCopyToolStripMenuItem(Me), GetResourceObject(1766))
        SetToolStripItemSize(GetCopyToolStripMenuItem(Me), New System.Drawing.Size(168, 22))
        SetToolStripItemText(GetCopyToolStripMenuItem(Me), GetResourceObject(1820))
        '
        'TeXClipboardToolStripMenuItem
        '
        SetToolStripItemName(GetTeXClipboardToolStripMenuItem(Me), GetResourceObject(1840))
        SetToolStripItemSize(GetTeXClipboardToolStripMenuItem(Me), New System.Drawing.Size(168, 22))
        SetToolStripItemText(GetTeXClipboardToolStripMenuItem(Me), GetResourceObject(1920))
        '
        'ExcelSaveToolStripMenuItem
        '
        SetToolStripItemName(GetExcelSaveToolStripMenuItem(Me), GetResourceObject(1966))
        SetToolStripItemSize(GetExcelSaveToolStripMenuItem(Me), New System.Drawing.Size(168, 22))
        SetToolStripItemText(GetExcelSaveToolStripMenuItem(Me), GetResourceObject(2042))
        '
        'PrintToolStripMenuItem
        '
        SetToolStripItemName(GetPrintToolStripMenuItem(Me), GetResourceObject(2088))
        SetToolStripItemSize(GetPrintToolStripMenuItem(Me), New System.Drawing.Size(168, 22))
        SetToolStripItemText(GetPrintToolStripMenuItem(Me), GetResourceObject(2140))
        '
        'C1Sizer1
        '
        AddControlToCollection(GetControlCollection(GetC1Sizer1(Me)), GetTableLayoutPanel1(Me))
        AddControlToCollection(GetControlCollection(GetC1Sizer1(Me)), GetTabControl1(Me))
        SetControlDock(GetC1Sizer1(Me), System.Windows.Forms.DockStyle.Fill)
        SetSizerGridDefinition(GetC1Sizer1(Me), GetResourceObject(72334))
        SetControlImeMode(GetC1Sizer1(Me), System.Windows.Forms.ImeMode.NoControl)
        SetControlLocation(GetC1Sizer1(Me), New System.Drawing.Point(0, 24))
        SetControlName2(GetC1Sizer1(Me), GetResourceObject(934))
        SetControlSize(GetC1Sizer1(Me), New System.Drawing.Size(1238, 665))
        SetControlTabIndex(GetC1Sizer1(Me), 5)
        SetControlTabStop(GetC1Sizer1(Me), False)
        '
        'TableLayoutPanel1
        '
        SetControlAnchor(GetTableLayoutPanel1(Me), System.Windows.Forms.AnchorStyles.Left)
        SetTableLayoutColumnCount(GetTableLayoutPanel1(Me), 7)
        AddColumnStyle(GetTableLayoutColumnStyles(GetTableLayoutPanel1(Me)), New System.Windows.Forms.ColumnStyle())
        AddColumnStyle(GetTableLayoutColumnStyles(GetTableLayoutPanel1(Me)), New System.Windows.Forms.ColumnStyle())
        AddColumnStyle(GetTableLayoutColumnStyles(GetTableLayoutPanel1(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87.0F))
        AddColumnStyle(GetTableLayoutColumnStyles(GetTableLayoutPanel1(Me)), New System.Windows.Forms.ColumnStyle())
        AddColumnStyle(GetTableLayoutColumnStyles(GetTableLayoutPanel1(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 42.0F))
        AddColumnStyle(GetTableLayoutColumnStyles(GetTableLayoutPanel1(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 22.0F))
        AddColumnStyle(GetTableLayoutColumnStyles(GetTableLayoutPanel1(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0F))
        AddControlToTableLayout(GetTableLayoutControls(GetTableLayoutPanel1(Me)), GetLblAnzahlStationen(Me), 0, 0)
        AddControlToTableLayout(GetTableLayoutControls(GetTableLayoutPanel1(Me)), GetNPbox(Me), 1, 0)
        AddControlToTableLayout(GetTableLayoutControls(GetTableLayoutPanel1(Me)), GetLabel1(Me), 2, 0)
        AddControlToTableLayout(GetTableLayoutControls(GetTableLayoutPanel1(Me)), GetTextBox1(Me), 4, 0)
        AddControlToTableLayout(GetTableLayoutControls(GetTableLayoutPanel1(Me)), GetButton1(Me), 6, 0)
        SetControlLocation(GetTableLayoutPanel1(Me), New System.Drawing.Point(4, 4))
        SetControlName2(GetTableLayoutPanel1(Me), GetResourceObject(954))
        SetTableLayoutRowCount(GetTableLayoutPanel1(Me), 1)
        AddRowStyle(GetTableLayoutRowStyles(GetTableLayoutPanel1(Me)), New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0F))
        SetControlSize(GetTableLayoutPanel1(Me), New System.Drawing.Size(1025, 36))
        SetControlTabIndex(GetTableLayoutPanel1(Me), 6)
        '
        'LblAnzahlStationen
        '
        SetControlAnchor(GetLblAnzahlStationen(Me), System.Windows.Forms.AnchorStyles.Left)
        SetLabelAutoSize(GetLblAnzahlStationen(Me), True)
        SetControlLocation(GetLblAnzahlStationen(Me), New System.Drawing.Point(3, 11))
        SetControlName2(GetLblAnzahlStationen(Me), GetResourceObject(31002))
        SetControlSize(GetLblAnzahlStationen(Me), New System.Drawing.Size(90, 13))
        SetControlTabIndex(GetLblAnzahlStationen(Me), 0)
        SetLabelText(GetLblAnzahlStationen(Me), GetResourceObject(31042))
        '
        'NPbox
        '
        SetControlAnchor(GetNPbox(Me), System.Windows.Forms.AnchorStyles.Left)
        SetControlLocation(GetNPbox(Me), New System.Drawing.Point(99, 8))
        SetControlName2(GetNPbox(Me), GetResourceObject(1066))
        SetControlSize(GetNPbox(Me), New System.Drawing.Size(31, 20))
        SetControlTabIndex(GetNPbox(Me), 1)
        '
        'Button1
        '
        SetControlAnchor(GetButton1(Me), System.Windows.Forms.AnchorStyles.Left)
        SetControlLocation(GetButton1(Me), New System.Drawing.Point(287, 8))
        SetControlName2(GetButton1(Me), GetResourceObject(5022))
        SetControlSize(GetButton1(Me), New System.Drawing.Size(80, 20))
        SetControlTabIndex(GetButton1(Me), 2)
        SetButtonBaseText(GetButton1(Me), GetResourceObject(672))
        SetButtonVisualStyleBackColor(GetButton1(Me), True)
        '
        'TextBox1
        '
        SetControlAnchor(GetTextBox1(Me), System.Windows.Forms.AnchorStyles.Left)
        SetControlLocation(GetTextBox1(Me), New System.Drawing.Point(223, 8))
        SetControlName2(GetTextBox1(Me), GetResourceObject(51330))
        SetControlSize(GetTextBox1(Me), New System.Drawing.Size(32, 20))
        SetControlTabIndex(GetTextBox1(Me), 3)
        SetTextBoxText(GetTextBox1(Me), GetResourceObject(28086))
        '
        'TabControl1
        '
        AddControlToCollection(GetControlCollection(GetTabControl1(Me)), GetTabPage1(Me))
        AddControlToCollection(GetControlCollection(GetTabControl1(Me)), GetTabPage3(Me))
        AddControlToCollection(GetControlCollection(GetTabControl1(Me)), GetTabPage4(Me))
        SetControlLocation(GetTabControl1(Me), New System.Drawing.Point(4, 44))
        SetControlName2(GetTabControl1(Me), GetResourceObject(1080))
        SetTabControlSelectedIndex(GetTabControl1(Me), 0)
        SetControlSize(GetTabControl1(Me), New System.Drawing.Size(1230, 617))
        SetControlTabIndex(GetTabControl1(Me), 0)
        '
        'TabPage1
        '
        AddControlToCollection(GetControlCollection(GetTabPage1(Me)), GetFlexDaten(Me))
        SetTabPageLocation(GetTabPage1(Me), New System.Drawing.Point(4, 22))
        SetControlName2(GetTabPage1(Me), GetResourceObject(1106))
        SetControlPadding(GetTabPage1(Me), New System.Windows.Forms.Padding(3))
        SetControlSize(GetTabPage1(Me), New System.Drawing.Size(1222, 591))
        SetTabPageTabIndex(GetTabPage1(Me), 0)
        SetTabPageText(GetTabPage1(Me), GetResourceObject(43972))
        SetTabPageVisualStyleBackColor(GetTabPage1(Me), True)
        '
        'FlexDaten
        '
        SetGridColumnInfo(GetFlexDaten(Me), GetResourceObject(1268))
        SetControlDock(GetFlexDaten(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetFlexDaten(Me), New System.Drawing.Point(3, 3))
        SetControlMargin(GetFlexDaten(Me), New System.Windows.Forms.Padding(2))
        SetControlName2(GetFlexDaten(Me), GetResourceObject(72566))
        SetControlSize(GetFlexDaten(Me), New System.Drawing.Size(1216, 585))
        SetControlTabIndex(GetFlexDaten(Me), 0)
        '
        'TabPage3
        '
        AddControlToCollection(GetControlCollection(GetTabPage3(Me)), GetFlexChart1(Me))
        SetTabPageLocation(GetTabPage3(Me), New System.Drawing.Point(4, 22))
        SetControlName2(GetTabPage3(Me), GetResourceObject(4622))
        SetControlSize(GetTabPage3(Me), New System.Drawing.Size(1222, 591))
        SetTabPageTabIndex(GetTabPage3(Me), 2)
        SetTabPageText(GetTabPage3(Me), GetResourceObject(70144))
        SetTabPageVisualStyleBackColor(GetTabPage3(Me), True)
        '
        'FlexChart1
        '
        SetAnimationLoadDirection(GetFlexChartAnimationLoad(GetFlexChart1(Me)), C1.Chart.AnimationDirection.Y)
        SetAnimationOptionsDuration(GetFlexChartAnimationLoad(GetFlexChart1(Me)), 400)
        SetAnimationOptionsEasing(GetFlexChartAnimationLoad(GetFlexChart1(Me)), C1.Chart.Easing.Linear)
        SetAnimationOptionsType(GetFlexChartAnimationLoad(GetFlexChart1(Me)), C1.Chart.AnimationType.All)
        SetFlexChartAnimationSettings(GetFlexChart1(Me), C1.Chart.AnimationSettings.None)
        SetAnimationOptionsDuration(GetFlexChartAnimationUpdate(GetFlexChart1(Me)), 400)
        SetAnimationOptionsEasing(GetFlexChartAnimationUpdate(GetFlexChart1(Me)), C1.Chart.Easing.Linear)
        SetAnimationOptionsType(GetFlexChartAnimationUpdate(GetFlexChart1(Me)), C1.Chart.AnimationType.All)
        SetAxisChart(GetFlexChartAxisX(GetFlexChart1(Me)), GetFlexChart1(Me))
        SetAxisDataSource(GetFlexChartAxisX(GetFlexChart1(Me)), Nothing)
        SetAxisGroupProvider(GetFlexChartAxisX(GetFlexChart1(Me)), Nothing)
        SetAxisGroupSeparator(GetFlexChartAxisX(GetFlexChart1(Me)), C1.Chart.AxisGroupSeparator.None)
        SetAxisGroupTitleAlignment(GetFlexChartAxisX(GetFlexChart1(Me)), C1.Chart.AxisLabelAlignment.Center)
        SetAxisGroupVisibilityLevel(GetFlexChartAxisX(GetFlexChart1(Me)), 0)
        SetAxisLabelMax(GetFlexChartAxisX(GetFlexChart1(Me)), False)
        SetAxisLabelMin(GetFlexChartAxisX(GetFlexChart1(Me)), False)
        SetAxisPlotAreaName(GetFlexChartAxisX(GetFlexChart1(Me)), Nothing)
        SetAxisPosition(GetFlexChartAxisX(GetFlexChart1(Me)), C1.Chart.Position.Right)
        SetAxisTimeUnit(GetFlexChartAxisX(GetFlexChart1(Me)), C1.Chart.TimeUnits.Day)
        SetAxisLine(GetChartAxisY(GetFlexChart1(Me)), False)
        SetAxisChart(GetChartAxisY(GetFlexChart1(Me)), GetFlexChart1(Me))
        SetAxisDataSource(GetChartAxisY(GetFlexChart1(Me)), Nothing)
        SetAxisGroupProvider(GetChartAxisY(GetFlexChart1(Me)), Nothing)
        SetAxisGroupSeparator(GetChartAxisY(GetFlexChart1(Me)), C1.Chart.AxisGroupSeparator.None)
        SetAxisGroupTitleAlignment(GetChartAxisY(GetFlexChart1(Me)), C1.Chart.AxisLabelAlignment.Center)
        SetAxisGroupVisibilityLevel(GetChartAxisY(GetFlexChart1(Me)), 0)
        SetAxisLabelMax(GetChartAxisY(GetFlexChart1(Me)), False)
        SetAxisLabelMin(GetChartAxisY(GetFlexChart1(Me)), False)
        SetAxisMajorGrid(GetChartAxisY(GetFlexChart1(Me)), True)
        SetAxisMajorTickMarks(GetChartAxisY(GetFlexChart1(Me)), C1.Chart.TickMark.None)
        SetAxisPlotAreaName(GetChartAxisY(GetFlexChart1(Me)), Nothing)
        SetAxisPosition(GetChartAxisY(GetFlexChart1(Me)), C1.Chart.Position.None)
        SetAxisTimeUnit(GetChartAxisY(GetFlexChart1(Me)), C1.Chart.TimeUnits.Day)
        SetDataLabelAngle(GetChartDataLabel(GetFlexChart1(Me)), 0)
        SetDataLabelBorder(GetChartDataLabel(GetFlexChart1(Me)), False)
        SetDataLabelConnectingLine(GetChartDataLabel(GetFlexChart1(Me)), False)
        SetDataLabelContent(GetChartDataLabel(GetFlexChart1(Me)), Nothing)
        SetDataLabelContentOptions(GetChartDataLabel(GetFlexChart1(Me)), C1.Chart.ContentOptions.Trim)
        SetDataLabelMaxAutoLabels(GetChartDataLabel(GetFlexChart1(Me)), 100)
        SetDataLabelMaxLines(GetChartDataLabel(GetFlexChart1(Me)), 0)
        SetDataLabelMaxWidth(GetChartDataLabel(GetFlexChart1(Me)), 0)
        SetDataLabelOffset(GetChartDataLabel(GetFlexChart1(Me)), 0)
        SetDataLabelOverlapping(GetChartDataLabel(GetFlexChart1(Me)), C1.Chart.LabelOverlapping.Show)
        SetDataLabelOverlappingOptions(GetChartDataLabel(GetFlexChart1(Me)), C1.Chart.LabelOverlappingOptions.OverlapDataPoints)
        SetDataLabelPosition(GetChartDataLabel(GetFlexChart1(Me)), C1.Chart.LabelPosition.None)
        SetControlDock(GetFlexChart1(Me), System.Windows.Forms.DockStyle.Fill)
        SetLegendItemMaxWidth(GetChartLegend(GetFlexChart1(Me)), 0)
        SetLegendOrientation(GetChartLegend(GetFlexChart1(Me)), C1.Chart.Orientation.Auto)
        SetLegendPosition(GetChartLegend(GetFlexChart1(Me)), C1.Chart.Position.Left)
        SetLegendReversed(GetChartLegend(GetFlexChart1(Me)), False)
        SetLegendScrollBars(GetChartLegend(GetFlexChart1(Me)), C1.Chart.LegendScrollBars.None)
        SetLegendTextWrapping(GetChartLegend(GetFlexChart1(Me)), C1.Chart.TextWrapping.None)
        SetLegendTitle(GetChartLegend(GetFlexChart1(Me)), Nothing)
        SetControlLocation(GetFlexChart1(Me), New System.Drawing.Point(0, 0))
        SetControlMargin(GetFlexChart1(Me), New System.Windows.Forms.Padding(10))
        SetControlName2(GetFlexChart1(Me), GetResourceObject(1352))
        SetElementSizeType(elementSize1, C1.Chart.ElementSizeType.Percentage)
        SetElementSizeValue(elementSize1, 70.0)
        SetChartOptionsClusterSize(GetChartOptions(GetFlexChart1(Me)), elementSize1)
        SetChartPlotMargin(GetFlexChart1(Me), New System.Windows.Forms.Padding(0))
        SetChartSelectedSeries(GetFlexChart1(Me), Nothing)
        SetChartStyleStrokeColor(GetChartSelectionStyle(GetFlexChart1(Me)), GetRedColor())
        SetSeriesDataLabel(series1, Nothing)
        SetSeriesBaseName(series1, GetResourceObject(1376))
        SetSeriesBaseStackingGroup(series1, -1)
        SetChartStyleStrokeWidth(GetSeriesStyle(series1), 2.0F)
        SetSeriesTooltip(series1, Nothing)
        GetFlexChart1(Me).Series.Add(series1)
        SetControlSize(GetFlexChart1(Me), New System.Drawing.Size(1222, 591))
        SetControlTabIndex(GetFlexChart1(Me), 1)
        SetControlText(GetFlexChart1(Me), GetResourceObject(1352))
        SetToolTipContent(GetChartToolTip(GetFlexChart1(Me)), GetResourceObject(1396))
        '
        'TabPage4
        '
        AddControlToCollection(GetControlCollection(GetTabPage4(Me)), GetList1(Me))
        SetTabPageLocation(GetTabPage4(Me), New System.Drawing.Point(4, 22))
        SetControlName2(GetTabPage4(Me), GetResourceObject(4676))
        SetControlSize(GetTabPage4(Me), New System.Drawing.Size(1222, 591))
        SetTabPageTabIndex(GetTabPage4(Me), 3)
        SetTabPageText(GetTabPage4(Me), GetResourceObject(31242))
        SetTabPageVisualStyleBackColor(GetTabPage4(Me), True)
        '
        'List1
        '
        SetGridColumnInfo(GetList1(Me), GetResourceObject(1268))
        SetControlDock(GetList1(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetList1(Me), New System.Drawing.Point(0, 0))
        SetControlMargin(GetList1(Me), New System.Windows.Forms.Padding(2))
        SetControlName2(GetList1(Me), GetResourceObject(31264))
        SetControlSize(GetList1(Me), New System.Drawing.Size(1222, 591))
        SetControlTabIndex(GetList1(Me), 0)
        '
        'OpenFileDialog1
        '
        SetFileDialogFileName(GetOpenFileDialog(Me), GetResourceObject(5114))
        '
        'Label1
        '
        SetControlAnchor(GetLabel1(Me), System.Windows.Forms.AnchorStyles.Left)
        SetLabelAutoSize(GetLabel1(Me), True)
        SetControlLocation(GetLabel1(Me), New System.Drawing.Point(136, 11))
        SetControlName2(GetLabel1(Me), GetResourceObject(32818))
        SetControlSize(GetLabel1(Me), New System.Drawing.Size(74, 13))
        SetControlTabIndex(GetLabel1(Me), 4)
        SetLabelText(GetLabel1(Me), GetResourceObject(72588))
        '
        'FlowGG1BL
        '
        SetContainerAutoScaleDimensions(Me, New System.Drawing.SizeF(6.0F, 13.0F))
        SetContainerAutoScaleMode(Me, System.Windows.Forms.AutoScaleMode.Font)
        SetFormClientSize(Me, New System.Drawing.Size(1238, 711))
        AddControlToCollection(GetControlControls(Me), GetC1Sizer1(Me))
        AddControlToCollection(GetControlControls(Me), GetMenuStrip1(Me))
        AddControlToCollection(GetControlControls(Me), GetStatusStrip1(Me))
        SetControlName(Me, GetResourceObject(72624))
        SetFormText(Me, GetResourceObject(72624))
        ResumeControlLayout(GetMenuStrip1(Me), False)
        PerformControlLayout(GetMenuStrip1(Me))
        EndComponentInit(GetDesignerLayout(Me))
        ResumeControlLayout(GetStatusStrip1(Me), False)
        PerformControlLayout(GetStatusStrip1(Me))
        ResumeControlLayout(GetContextMenuStrip2(Me), False)
        ResumeControlLayout(GetContextMenuStrip1(Me), False)
        EndComponentInit(GetC1Sizer1(Me))
        ResumeSizerLayout(GetC1Sizer1(Me), False)
        ResumeControlLayout(GetTableLayoutPanel1(Me), False)
        PerformControlLayout(GetTableLayoutPanel1(Me))
        ResumeControlLayout(GetTabControl1(Me), False)
        ResumeControlLayout(GetTabPage1(Me), False)
        EndComponentInit(GetFlexDaten(Me))
        ResumeControlLayout(GetTabPage3(Me), False)
        EndComponentInit(GetFlexChart1(Me))
        ResumeControlLayout(GetTabPage4(Me), False)
        EndComponentInit(GetList1(Me))
        ResumeLayoutSuspended(Me, False)
        ApplyControlLayout(Me)
    End Sub

End Class
End Namespace
