Namespace PMT
Partial Public Class DDLTFALT
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ChartArea5 As C1.Chart.ElementSize
        Dim Series7 As C1.Win.Chart.Series
        _components = New System.ComponentModel.Container()
        ChartArea5 = New C1.Chart.ElementSize()
        Series7 = New C1.Win.Chart.Series()
        AssignMenuStrip(Me, New System.Windows.Forms.MenuStrip())
        AssignBeispieleItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        AssignBeispiel1Item(Me, New System.Windows.Forms.ToolStripMenuItem())
        AssignBeispiel2Item(Me, New System.Windows.Forms.ToolStripMenuItem())
        AssignBeispiel3Item(Me, New System.Windows.Forms.ToolStripMenuItem())
        AssignEndeItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        AssignSizer1(Me, New C1.Win.C1Sizer.C1Sizer())
        AssignSizer2(Me, New C1.Win.C1Sizer.C1Sizer())
        AssignSumLabel(Me, New System.Windows.Forms.Label())
        AssignGroupBox(Me, New System.Windows.Forms.GroupBox())
        AssignFlexGrid(Me, New C1.Win.C1FlexGrid.C1FlexGrid())
        SetSumLeftTextBox(Me, New System.Windows.Forms.TextBox())
        SetSumLeftLabel(Me, New System.Windows.Forms.Label())
        SetSumDTextBox(Me, New System.Windows.Forms.TextBox())
        SetFirstGroupBox(Me, New System.Windows.Forms.GroupBox())
        SetProbabilityGrid(Me, New C1.Win.C1FlexGrid.C1FlexGrid())
        SetMainTabControl(Me, New System.Windows.Forms.TabControl())
        SetFirstTabPage(Me, New System.Windows.Forms.TabPage())
        SetFlexChart(Me, New C1.Win.Chart.FlexChart())
        SetSecondTabPage(Me, New System.Windows.Forms.TabPage())
        SetListGrid(Me, New C1.Win.C1FlexGrid.C1FlexGrid())
        SetTableLayoutPanel(Me, New System.Windows.Forms.TableLayoutPanel())
        SetDemandCountLabel(Me, New System.Windows.Forms.Label())
        SetMlTextBox(Me, New System.Windows.Forms.TextBox())
        SetWbzCountLabel(Me, New System.Windows.Forms.Label())
        SetMrTextBox(Me, New System.Windows.Forms.TextBox())
        SetFirstButton(Me, New System.Windows.Forms.Button())
        SetSecondLabel(Me, New System.Windows.Forms.Label())
        SetVeinTextBox(Me, New System.Windows.Forms.TextBox())
        SetSecondContextMenu(Me, New System.Windows.Forms.ContextMenuStrip(_components))
        SetSaveImageMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetCopyImageMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetPrintImageMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetErrorProvider(Me, New System.Windows.Forms.ErrorProvider(_components))
        ApplySaveFileDialog(Me, New System.Windows.Forms.SaveFileDialog())
        SetMainContextMenu(Me, New System.Windows.Forms.ContextMenuStrip(_components))
        SetCopyMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetTeXClipboardMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetExcelSaveMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetPrintMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetOptionsMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetDeficitCalcMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SuspendControlLayout(GetMainMenuStrip(Me))
        BeginInitializing(GetFirstSizer(Me))
        SuspendSizerLayout(GetFirstSizer(Me))
        BeginInitializing(GetSecondSizer(Me))
        SuspendSizerLayout(GetSecondSizer(Me))
        SuspendControlLayout(GetSecondGroupBox(Me))
        BeginInitializing(GetLeftProbabilityGrid(Me))
        SuspendControlLayout(GetFirstGroupBox(Me))
        BeginInitializing(GetProbabilityGrid(Me))
        SuspendControlLayout(GetMainTabControl(Me))
        SuspendControlLayout(GetFirstTabPage(Me))
        BeginInitializing(GetFlexChart(Me))
        SuspendControlLayout(GetSecondTabPage(Me))
        BeginInitializing(GetListGrid(Me))
        SuspendControlLayout(GetTableLayoutPanel(Me))
        SuspendControlLayout(GetSecondContextMenu(Me))
        BeginInitializing(GetErrorProvider(Me))
        SuspendControlLayout(GetMainContextMenu(Me))
        SuspendPanelLayout(Me)
        '
        'MainMenuStrip
        '
        AddToolStripItems(GetToolStripItems(GetMainMenuStrip(Me)), New System.Windows.Forms.ToolStripItem() {GetExamplesMenuItem(Me), GetOptionsMenuItem(Me), GetExitMenuItem(Me)})
        SetControlLocation(GetMainMenuStrip(Me), New System.Drawing.Point(0, 0))
        SetControlName2(GetMainMenuStrip(Me), LookupResource(58))
        SetControlSize(GetMainMenuStrip(Me), New System.Drawing.Size(989, 24))
        SetControlTabIndex(GetMainMenuStrip(Me), 3)
        SetControlText(GetMainMenuStrip(Me), LookupResource(58))
        '
        'ExamplesMenuItem
        '
        AddToolStripItems(GetDropDownItems(GetExamplesMenuItem(Me)), New System.Windows.Forms.ToolStripItem() {GetExample1MenuItem(Me), GetExample2MenuItem(Me), GetExample3MenuItem(Me)})
        SetToolStripItemName(GetExamplesMenuItem(Me), LookupResource(290))
        SetToolStripItemSize(GetExamplesMenuItem(Me), New System.Drawing.Size(65, 20))
        SetToolStripItemText(GetExamplesMenuItem(Me), LookupResource(346))
        '
        'Example1MenuItem
        '
        SetToolStripItemName(GetExample1MenuItem(Me), LookupResource(370))
        SetToolStripItemSize(GetExample1MenuItem(Me), New System.Drawing.Size(123, 22))
        SetToolStripItemText(GetExample1MenuItem(Me), LookupResource(426))
        '
        'Example2MenuItem
        '
        SetToolStripItemName(GetExample2MenuItem(Me), LookupResource(452))
        SetToolStripItemSize(GetExample2MenuItem(Me), New System.Drawing.Size(123, 22))
        SetToolStripItemText(GetExample2MenuItem(Me), LookupResource(508))
        '
        'Example3MenuItem
        '
        SetToolStripItemName(GetExample3MenuItem(Me), LookupResource(534))
        SetToolStripItemSize(GetExample3MenuItem(Me), New System.Drawing.Size(123, 22))
        SetToolStripItemText(GetExample3MenuItem(Me), LookupResource(590))
        '
        'ExitMenuItem
        '
        SetToolStripItemName(GetExitMenuItem(Me), LookupResource(696))
        SetToolStripItemSize(GetExitMenuItem(Me), New System.Drawing.Size(45, 20))
        SetToolStripItemText(GetExitMenuItem(Me), LookupResource(742))
        '
        'FirstSizer
        '
        AddControl(GetControls(GetFirstSizer(Me)), GetSecondSizer(Me))
        AddControl(GetControls(GetFirstSizer(Me)), GetMainTabControl(Me))
        AddControl(GetControls(GetFirstSizer(Me)), GetTableLayoutPanel(Me))
        SetControlDock(GetFirstSizer(Me), System.Windows.Forms.DockStyle.Fill)
        SetSizerGridDefinition(GetFirstSizer(Me), LookupResource(41226))
        SetControlImeMode(GetFirstSizer(Me), System.Windows.Forms.ImeMode.NoControl)
        SetControlLocation(GetFirstSizer(Me), New System.Drawing.Point(0, 24))
        SetControlName2(GetFirstSizer(Me), LookupResource(934))
        SetControlSize(GetFirstSizer(Me), New System.Drawing.Size(989, 663))
        SetControlTabIndex(GetFirstSizer(Me), 4)
        SetControlTabStop(GetFirstSizer(Me), False)
        '
        'SecondSizer
        '
        AddControl(GetControls(GetSecondSizer(Me)), GetSumPDLabel(Me))
        AddControl(GetControls(GetSecondSizer(Me)), GetSecondGroupBox(Me))
        AddControl(GetControls(GetSecondSizer(Me)), GetSumLTextBox(Me))
        AddControl(GetControls(GetSecondSizer(Me)), GetSumLeftLabel(Me))
        AddControl(GetControls(GetSecondSizer(Me)), GetSumDTextBox(Me))
        AddControl(GetControls(GetSecondSizer(Me)), GetFirstGroupBox(Me))
        SetSizerGridDefinition(GetSecondSizer(Me), LookupResource(41456))
        SetControlLocation(GetSecondSizer(Me), New System.Drawing.Point(4, 76))
        SetControlName2(GetSecondSizer(Me), LookupResource(4914))
        SetControlSize(GetSecondSizer(Me), New System.Drawing.Size(300, 583))
        SetControlTabIndex(GetSecondSizer(Me), 11)
        SetControlText(GetSecondSizer(Me), LookupResource(4914))
        '
        'SumPDLabel
        '
        SetLabelAutoSize(GetSumPDLabel(Me), True)
        SetControlLocation(GetSumPDLabel(Me), New System.Drawing.Point(4, 191))
        SetControlName2(GetSumPDLabel(Me), LookupResource(40396))
        SetControlSize(GetSumPDLabel(Me), New System.Drawing.Size(83, 13))
        SetControlTabIndex(GetSumPDLabel(Me), 10)
        SetLabelText(GetSumPDLabel(Me), LookupResource(40416))
        '
        'SecondGroupBox
        '
        AddControl(GetControls(GetSecondGroupBox(Me)), GetLeftProbabilityGrid(Me))
        SetControlLocation(GetSecondGroupBox(Me), New System.Drawing.Point(4, 235))
        SetControlName2(GetSecondGroupBox(Me), LookupResource(40192))
        SetControlSize(GetSecondGroupBox(Me), New System.Drawing.Size(292, 199))
        SetControlTabIndex(GetSecondGroupBox(Me), 10)
        SetGroupBoxTabStop(GetSecondGroupBox(Me), False)
        SetGroupBoxText(GetSecondGroupBox(Me), LookupResource(40214))
        '
        'LeftProbabilityGrid
        '
        SetGridColumnInfo(GetLeftProbabilityGrid(Me), LookupResource(1268))
        SetControlDock(GetLeftProbabilityGrid(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetLeftProbabilityGrid(Me), New System.Drawing.Point(3, 16))
        SetControlMargin(GetLeftProbabilityGrid(Me), New System.Windows.Forms.Padding(2))
        SetControlName2(GetLeftProbabilityGrid(Me), LookupResource(40292))
        SetControlSize(GetLeftProbabilityGrid(Me), New System.Drawing.Size(286, 180))
        SetControlTabIndex(GetLeftProbabilityGrid(Me), 11)
        '
        'SumLTextBox
        '
        SetControlLocation(GetSumLTextBox(Me), New System.Drawing.Point(207, 438))
        SetControlName2(GetSumLTextBox(Me), LookupResource(40378))
        SetControlSize(GetSumLTextBox(Me), New System.Drawing.Size(89, 20))
        SetControlTabIndex(GetSumLTextBox(Me), 1)
        '
        'SumLeftLabel
        '
        SetLabelAutoSize(GetSumLeftLabel(Me), True)
        SetControlLocation(GetSumLeftLabel(Me), New System.Drawing.Point(4, 438))
        SetControlName2(GetSumLeftLabel(Me), LookupResource(41810))
        SetControlSize(GetSumLeftLabel(Me), New System.Drawing.Size(77, 13))
        SetControlTabIndex(GetSumLeftLabel(Me), 10)
        SetLabelText(GetSumLeftLabel(Me), LookupResource(40330))
        '
        'SumDTextBox
        '
        SetControlLocation(GetSumDTextBox(Me), New System.Drawing.Point(207, 191))
        SetControlName2(GetSumDTextBox(Me), LookupResource(40360))
        SetControlSize(GetSumDTextBox(Me), New System.Drawing.Size(89, 20))
        SetControlTabIndex(GetSumDTextBox(Me), 1)
        '
        'FirstGroupBox
        '
        AddControl(GetControls(GetFirstGroupBox(Me)), GetProbabilityGrid(Me))
        SetControlLocation(GetFirstGroupBox(Me), New System.Drawing.Point(4, 4))
        SetControlName2(GetFirstGroupBox(Me), LookupResource(20212))
        SetControlSize(GetFirstGroupBox(Me), New System.Drawing.Size(292, 183))
        SetControlTabIndex(GetFirstGroupBox(Me), 9)
        SetGroupBoxTabStop(GetFirstGroupBox(Me), False)
        SetGroupBoxText(GetFirstGroupBox(Me), LookupResource(40114))
        '
        'ProbabilityGrid
        '
        SetGridColumnInfo(GetProbabilityGrid(Me), LookupResource(1268))
        SetControlDock(GetProbabilityGrid(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetProbabilityGrid(Me), New System.Drawing.Point(3, 16))
        SetControlMargin(GetProbabilityGrid(Me), New System.Windows.Forms.Padding(2))
        SetControlName2(GetProbabilityGrid(Me), LookupResource(40176))
        SetControlSize(GetProbabilityGrid(Me), New System.Drawing.Size(286, 164))
        SetControlTabIndex(GetProbabilityGrid(Me), 11)
        '
        'MainTabControl
        '
        AddControl(GetControls(GetMainTabControl(Me)), GetFirstTabPage(Me))
        AddControl(GetControls(GetMainTabControl(Me)), GetSecondTabPage(Me))
        SetControlLocation(GetMainTabControl(Me), New System.Drawing.Point(308, 76))
        SetControlName2(GetMainTabControl(Me), LookupResource(1080))
        SetTabControlSelectedIndex(GetMainTabControl(Me), 0)
        SetControlSize(GetMainTabControl(Me), New System.Drawing.Size(677, 583))
        SetControlTabIndex(GetMainTabControl(Me), 13)
        '
        'FirstTabPage
        '
        AddControl(GetControls(GetFirstTabPage(Me)), GetFlexChart(Me))
        SetTabPageLocation(GetFirstTabPage(Me), New System.Drawing.Point(4, 22))
        SetControlName2(GetFirstTabPage(Me), LookupResource(1106))
        SetControlPadding(GetFirstTabPage(Me), New System.Windows.Forms.Padding(3))
        SetControlSize(GetFirstTabPage(Me), New System.Drawing.Size(669, 557))
        SetTabPageTabIndex(GetFirstTabPage(Me), 0)
        SetTabPageText(GetFirstTabPage(Me), LookupResource(39608))
        SetTabPageVisualStyleBackColor(GetFirstTabPage(Me), True)
        '
        'FlexChart
        '
        SetAnimationDirection(GetAnimationLoad(GetFlexChart(Me)), C1.Chart.AnimationDirection.Y)
        SetAnimationDuration(GetAnimationLoad(GetFlexChart(Me)), 400)
        SetAnimationEasing(GetAnimationLoad(GetFlexChart(Me)), C1.Chart.Easing.Linear)
        SetAnimationType(GetAnimationLoad(GetFlexChart(Me)), C1.Chart.AnimationType.All)
        SetChartAnimationSettings(GetFlexChart(Me), C1.Chart.AnimationSettings.None)
        SetAnimationDuration(GetAnimationUpdate(GetFlexChart(Me)), 400)
        SetAnimationEasing(GetAnimationUpdate(GetFlexChart(Me)), C1.Chart.Easing.Linear)
        SetAnimationType(GetAnimationUpdate(GetFlexChart(Me)), C1.Chart.AnimationType.All)
        SetAxisChart(GetAxisX(GetFlexChart(Me)), GetFlexChart(Me))
        SetAxisDataSource(GetAxisX(GetFlexChart(Me)), Nothing)
        SetAxisGroupProvider(GetAxisX(GetFlexChart(Me)), Nothing)
        SetAxisGroupSeparator(GetAxisX(GetFlexChart(Me)), C1.Chart.AxisGroupSeparator.None)
        SetAxisGroupTitleAlignment(GetAxisX(GetFlexChart(Me)), C1.Chart.AxisLabelAlignment.Center)
        SetAxisGroupVisibilityLevel(GetAxisX(GetFlexChart(Me)), 0)
        SetAxisLabelMax(GetAxisX(GetFlexChart(Me)), False)
        SetAxisLabelMin(GetAxisX(GetFlexChart(Me)), False)
        SetAxisPlotAreaName(GetAxisX(GetFlexChart(Me)), Nothing)
        SetAxisPosition(GetAxisX(GetFlexChart(Me)), C1.Chart.Position.Bottom)
        SetAxisTimeUnit(GetAxisX(GetFlexChart(Me)), C1.Chart.TimeUnits.Day)
        SetAxisLine(GetAxisY(GetFlexChart(Me)), False)
        SetAxisChart(GetAxisY(GetFlexChart(Me)), GetFlexChart(Me))
        SetAxisDataSource(GetAxisY(GetFlexChart(Me)), Nothing)
        SetAxisGroupProvider(GetAxisY(GetFlexChart(Me)), Nothing)
        SetAxisGroupSeparator(GetAxisY(GetFlexChart(Me)), C1.Chart.AxisGroupSeparator.None)
        SetAxisGroupTitleAlignment(GetAxisY(GetFlexChart(Me)), C1.Chart.AxisLabelAlignment.Center)
        SetAxisGroupVisibilityLevel(GetAxisY(GetFlexChart(Me)), 0)
        SetAxisLabelMax(GetAxisY(GetFlexChart(Me)), False)
        SetAxisLabelMin(GetAxisY(GetFlexChart(Me)), False)
        SetAxisMajorGrid(GetAxisY(GetFlexChart(Me)), True)
        SetAxisMajorTickMarks(GetAxisY(GetFlexChart(Me)), C1.Chart.TickMark.None)
        SetAxisPlotAreaName(GetAxisY(GetFlexChart(Me)), Nothing)
        SetAxisPosition(GetAxisY(GetFlexChart(Me)), C1.Chart.Position.Left)
        SetAxisTimeUnit(GetAxisY(GetFlexChart(Me)), C1.Chart.TimeUnits.Day)
        SetDataLabelAngle(GetFlexChartDataLabel(GetFlexChart(Me)), 0)
        SetDataLabelBorder(GetFlexChartDataLabel(GetFlexChart(Me)), False)
        SetDataLabelConnectingLine(GetFlexChartDataLabel(GetFlexChart(Me)), False)
        SetDataLabelContent(GetFlexChartDataLabel(GetFlexChart(Me)), Nothing)
        SetDataLabelContentOptions(GetFlexChartDataLabel(GetFlexChart(Me)), C1.Chart.ContentOptions.WordWrap)
        SetDataLabelMaxAutoLabels(GetFlexChartDataLabel(GetFlexChart(Me)), 100)
        SetDataLabelMaxLines(GetFlexChartDataLabel(GetFlexChart(Me)), 0)
        SetDataLabelMaxWidth(GetFlexChartDataLabel(GetFlexChart(Me)), 0)
        SetDataLabelOffset(GetFlexChartDataLabel(GetFlexChart(Me)), 0)
        SetDataLabelOverlapping(GetFlexChartDataLabel(GetFlexChart(Me)), C1.Chart.LabelOverlapping.Show)
        SetDataLabelOverlappingOptions(GetFlexChartDataLabel(GetFlexChart(Me)), C1.Chart.LabelOverlappingOptions.OutsidePlotArea)
        SetDataLabelPosition(GetFlexChartDataLabel(GetFlexChart(Me)), C1.Chart.LabelPosition.None)
        SetControlDock(GetFlexChart(Me), System.Windows.Forms.DockStyle.Fill)
        SetLegendItemMaxWidth(GetFlexChartBaseLegend(GetFlexChart(Me)), 0)
        SetLegendOrientation(GetFlexChartBaseLegend(GetFlexChart(Me)), C1.Chart.Orientation.Auto)
        SetLegendPosition(GetFlexChartBaseLegend(GetFlexChart(Me)), C1.Chart.Position.Right)
        SetLegendReversed(GetFlexChartBaseLegend(GetFlexChart(Me)), False)
        SetLegendScrollBars(GetFlexChartBaseLegend(GetFlexChart(Me)), C1.Chart.LegendScrollBars.None)
        SetLegendTextWrapping(GetFlexChartBaseLegend(GetFlexChart(Me)), C1.Chart.TextWrapping.None)
        SetLegendTitle(GetFlexChartBaseLegend(GetFlexChart(Me)), Nothing)
        SetControlLocation(GetFlexChart(Me), New System.Drawing.Point(3, 3))
        SetControlMargin(GetFlexChart(Me), New System.Windows.Forms.Padding(10))
        SetControlName2(GetFlexChart(Me), LookupResource(1352))
        SetElementSizeType(ChartArea5, C1.Chart.ElementSizeType.Percentage)
        SetElementSizeValue(ChartArea5, 70.0R)
        SetChartOptionsClusterSize(GetFlexChartOptions(GetFlexChart(Me)), ChartArea5)
        SetFlexChartPlotMargin(GetFlexChart(Me), New System.Windows.Forms.Padding(0))
        SetFlexChartSelectedSeries(GetFlexChart(Me), Nothing)
        SetChartStyleStrokeColor(GetFlexChartBaseSelectionStyle(GetFlexChart(Me)), GetRedColor())
        SetSeriesDataLabel(Series7, Nothing)
        SetSeriesBaseName(Series7, LookupResource(1376))
        SetSeriesBaseStackingGroup(Series7, -1)
        SetChartStyleStrokeWidth(GetSeriesStyle(Series7), 2.0!)
        SetSeriesTooltip(Series7, Nothing)
        GetFlexChart(Me).Series.Add(Series7)
        SetControlSize(GetFlexChart(Me), New System.Drawing.Size(663, 551))
        SetControlTabIndex(GetFlexChart(Me), 8)
        SetControlText(GetFlexChart(Me), LookupResource(1352))
        SetChartToolTipContent(GetFlexChartBaseToolTip(GetFlexChart(Me)), LookupResource(1396))
        '
        'SecondTabPage
        '
        AddControl(GetControls(GetSecondTabPage(Me)), GetListGrid(Me))
        SetTabPageLocation(GetSecondTabPage(Me), New System.Drawing.Point(4, 22))
        SetControlName2(GetSecondTabPage(Me), LookupResource(1332))
        SetControlPadding(GetSecondTabPage(Me), New System.Windows.Forms.Padding(3))
        SetControlSize(GetSecondTabPage(Me), New System.Drawing.Size(669, 557))
        SetTabPageTabIndex(GetSecondTabPage(Me), 1)
        SetTabPageText(GetSecondTabPage(Me), LookupResource(2540))
        SetTabPageVisualStyleBackColor(GetSecondTabPage(Me), True)
        '
        'ListGrid
        '
        SetGridColumnInfo(GetListGrid(Me), LookupResource(1268))
        SetControlDock(GetListGrid(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetListGrid(Me), New System.Drawing.Point(3, 3))
        SetControlMargin(GetListGrid(Me), New System.Windows.Forms.Padding(2))
        SetControlName2(GetListGrid(Me), LookupResource(31264))
        SetControlSize(GetListGrid(Me), New System.Drawing.Size(663, 551))
        SetControlTabIndex(GetListGrid(Me), 0)
        '
        'TableLayoutPanel
        '
        SetControlAnchor(GetTableLayoutPanel(Me), System.Windows.Forms.AnchorStyles.Left)
        SetTableLayoutColumnCount(GetTableLayoutPanel(Me), 6)
        AddColumnStyle(GetTableLayoutColumnStyles(GetTableLayoutPanel(Me)), New System.Windows.Forms.ColumnStyle())
        AddColumnStyle(GetTableLayoutColumnStyles(GetTableLayoutPanel(Me)), New System.Windows.Forms.ColumnStyle())
        AddColumnStyle(GetTableLayoutColumnStyles(GetTableLayoutPanel(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        AddColumnStyle(GetTableLayoutColumnStyles(GetTableLayoutPanel(Me)), New System.Windows.Forms.ColumnStyle())
        AddColumnStyle(GetTableLayoutColumnStyles(GetTableLayoutPanel(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        AddColumnStyle(GetTableLayoutColumnStyles(GetTableLayoutPanel(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 419.0!))
        AddControlToLayout(GetTableLayoutPanelControls(GetTableLayoutPanel(Me)), GetDemandCountLabel(Me), 0, 1)
        AddControlToLayout(GetTableLayoutPanelControls(GetTableLayoutPanel(Me)), GetMLControl(Me), 1, 0)
        AddControlToLayout(GetTableLayoutPanelControls(GetTableLayoutPanel(Me)), GetCountWBZLabel(Me), 0, 0)
        AddControlToLayout(GetTableLayoutPanelControls(GetTableLayoutPanel(Me)), GetMRControl(Me), 1, 1)
        AddControlToLayout(GetTableLayoutPanelControls(GetTableLayoutPanel(Me)), GetButton1(Me), 3, 0)
        AddControlToLayout(GetTableLayoutPanelControls(GetTableLayoutPanel(Me)), GetLabel2(Me), 3, 1)
        AddControlToLayout(GetTableLayoutPanelControls(GetTableLayoutPanel(Me)), GetVeinControl(Me), 4, 1)
        SetControlLocation(GetTableLayoutPanel(Me), New System.Drawing.Point(4, 4))
        SetControlName2(GetTableLayoutPanel(Me), LookupResource(20258))
        SetTableLayoutRowCount(GetTableLayoutPanel(Me), 2)
        AddRowStyle(GetTableLayoutRowStyles(GetTableLayoutPanel(Me)), New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        AddRowStyle(GetTableLayoutRowStyles(GetTableLayoutPanel(Me)), New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        SetControlSize(GetTableLayoutPanel(Me), New System.Drawing.Size(981, 68))
        SetControlTabIndex(GetTableLayoutPanel(Me), 6)
        '
        'DemandCountLabel
        '
        SetControlAnchor(GetDemandCountLabel(Me), System.Windows.Forms.AnchorStyles.Left)
        SetLabelAutoSize(GetDemandCountLabel(Me), True)
        SetControlLocation(GetDemandCountLabel(Me), New System.Drawing.Point(3, 46))
        SetControlName2(GetDemandCountLabel(Me), LookupResource(40618))
        SetControlSize(GetDemandCountLabel(Me), New System.Drawing.Size(310, 13))
        SetControlTabIndex(GetDemandCountLabel(Me), 3)
        SetLabelText(GetDemandCountLabel(Me), LookupResource(40658))
        '
        'MLControl
        '
        SetControlAnchor(GetMLControl(Me), System.Windows.Forms.AnchorStyles.Left)
        SetControlLocation(GetMLControl(Me), New System.Drawing.Point(319, 9))
        SetControlName2(GetMLControl(Me), LookupResource(40446))
        SetControlSize(GetMLControl(Me), New System.Drawing.Size(31, 20))
        SetControlTabIndex(GetMLControl(Me), 1)
        '
        'CountWBZLabel
        '
        SetControlAnchor(GetCountWBZLabel(Me), System.Windows.Forms.AnchorStyles.Left)
        SetLabelAutoSize(GetCountWBZLabel(Me), True)
        SetControlLocation(GetCountWBZLabel(Me), New System.Drawing.Point(3, 12))
        SetControlName2(GetCountWBZLabel(Me), LookupResource(40454))
        SetControlSize(GetCountWBZLabel(Me), New System.Drawing.Size(302, 13))
        SetControlTabIndex(GetCountWBZLabel(Me), 0)
        SetLabelText(GetCountWBZLabel(Me), LookupResource(40482))
        '
        'MRControl
        '
        SetControlAnchor(GetMRControl(Me), System.Windows.Forms.AnchorStyles.Left)
        SetControlLocation(GetMRControl(Me), New System.Drawing.Point(319, 43))
        SetControlName2(GetMRControl(Me), LookupResource(40610))
        SetControlSize(GetMRControl(Me), New System.Drawing.Size(31, 20))
        SetControlTabIndex(GetMRControl(Me), 4)
        '
        'Button1
        '
        SetControlAnchor(GetButton1(Me), System.Windows.Forms.AnchorStyles.Left)
        SetControlLocation(GetButton1(Me), New System.Drawing.Point(376, 4))
        SetControlName2(GetButton1(Me), LookupResource(5022))
        SetControlSize(GetButton1(Me), New System.Drawing.Size(88, 30))
        SetControlTabIndex(GetButton1(Me), 2)
        SetButtonText(GetButton1(Me), LookupResource(41830))
        SetButtonUseVisualStyleBackColor(GetButton1(Me), True)
        '
        'Label2
        '
        SetControlAnchor(GetLabel2(Me), System.Windows.Forms.AnchorStyles.Left)
        SetLabelAutoSize(GetLabel2(Me), True)
        SetControlLocation(GetLabel2(Me), New System.Drawing.Point(376, 46))
        SetControlName2(GetLabel2(Me), LookupResource(41848))
        SetControlSize(GetLabel2(Me), New System.Drawing.Size(47, 13))
        SetControlTabIndex(GetLabel2(Me), 2)
        SetLabelText(GetLabel2(Me), LookupResource(41864))
        '
        'VeinControl
        '
        SetControlLocation(GetVeinControl(Me), New System.Drawing.Point(470, 41))
        SetControlName2(GetVeinControl(Me), LookupResource(41882))
        SetControlSize(GetVeinControl(Me), New System.Drawing.Size(63, 20))
        SetControlTabIndex(GetVeinControl(Me), 0)
        '
        'SecondContextMenu
        '
        AddToolStripItems(GetToolStripItems(GetSecondContextMenu(Me)), New System.Windows.Forms.ToolStripItem() {GetSaveImageMenuItem(Me), GetCopyImageMenuItem(Me), GetPrintImageMenuItem(Me)})
        SetControlName2(GetSecondContextMenu(Me), LookupResource(1414))
        SetControlSize(GetSecondContextMenu(Me), New System.Drawing.Size(149, 70))
        '
        'SaveImageMenuItem
        '
        SetToolStripItemName(GetSaveImageMenuItem(Me), LookupResource(1452))
        SetToolStripItemSize(GetSaveImageMenuItem(Me), New System.Drawing.Size(148, 22))
        SetToolStripItemText(GetSaveImageMenuItem(Me), LookupResource(1516))
        '
        'CopyImageMenuItem
        '
        SetToolStripItemName(GetCopyImageMenuItem(Me), LookupResource(1548))
        SetToolStripItemSize(GetCopyImageMenuItem(Me), New System.Drawing.Size(148, 22))
        SetToolStripItemText(GetCopyImageMenuItem(Me), LookupResource(1610))
        '
        'PrintImageMenuItem
        '
        SetToolStripItemName(GetPrintImageMenuItem(Me), LookupResource(1640))
        SetToolStripItemSize(GetPrintImageMenuItem(Me), New System.Drawing.Size(148, 22))
        SetToolStripItemText(GetPrintImageMenuItem(Me), LookupResource(1700))
        SetToolStripItemVisible(GetPrintImageMenuItem(Me), False)
        '
        'ErrorProvider
        '
        SetErrorProviderContainerControl(GetErrorProvider(Me), Me)
        '
        'MainContextMenu
        '
        AddToolStripItems(GetToolStripItems(GetMainContextMenu(Me)), New System.Windows.Forms.ToolStripItem() {GetCopyMenuItem(Me), GetTeXFormatClipboardMenuItem(Me), GetExcelSaveMenuItem(Me), GetPrintMenuItem(Me)})
        SetControlName2(GetMainContextMenu(Me), LookupResource(1728))
        SetDropDownMenuShowImageMargin(GetMainContextMenu(Me), False)
        SetControlSize(GetMainContextMenu(Me), New System.Drawing.Size(169, 92))
        '
        'CopyMenuItem
        '
        SetToolStripItemName(GetCopyMenuItem(Me), LookupResource(1766))
        SetToolStripItemSize(GetCopyMenuItem(Me), New System.Drawing.Size(168, 22))
        SetToolStripItemText(GetCopyMenuItem(Me), LookupResource(1820))
        '
        'TeXFormatClipboardMenuItem
        '
        SetToolStripItemName(GetTeXFormatClipboardMenuItem(Me), LookupResource(1840))
        SetToolStripItemSize(GetTeXFormatClipboardMenuItem(Me), New System.Drawing.Size(168, 22))
        SetToolStripItemText(GetTeXFormatClipboardMenuItem(Me), LookupResource(1920))
        '
        'ExcelSaveMenuItem
        '
        SetToolStripItemName(GetExcelSaveMenuItem(Me), LookupResource(1966))
        SetToolStripItemSize(GetExcelSaveMenuItem(Me), New System.Drawing.Size(168, 22))
        SetToolStripItemText(GetExcelSaveMenuItem(Me), LookupResource(2042))
        '
        'PrintMenuItem
        '
        SetToolStripItemName(GetPrintMenuItem(Me), LookupResource(2088))
        SetToolStripItemSize(GetPrintMenuItem(Me), New System.Drawing.Size(168, 22))
        SetToolStripItemText(GetPrintMenuItem(Me), LookupResource(2140))
        '
        'OptionsMenuItem
        '
        AddToolStripItems(GetDropDownItems(GetOptionsMenuItem(Me)), New System.Windows.Forms.ToolStripItem() {GetDeficitCalculationMenuItem(Me)})
        SetToolStripItemName(GetOptionsMenuItem(Me), LookupResource(41894))
        SetToolStripItemSize(GetOptionsMenuItem(Me), New System.Drawing.Size(69, 20))
        SetToolStripItemText(GetOptionsMenuItem(Me), LookupResource(41948))
        '
        'DeficitCalculationMenuItem
        '
        SetToolStripMenuItemCheckOnClick(GetDeficitCalculationMenuItem(Me), True)
        SetToolStripItemName(GetDeficitCalculationMenuItem(Me), LookupResource(41968))
        SetToolStripItemSize(GetDeficitCalculationMenuItem(Me), New System.Drawing.Size(180, 22))
        SetToolStripItemText(GetDeficitCalculationMenuItem(Me), LookupResource(42038))
        '
        'DDLTFALT
        '
        SetContainerAutoScaleDimensions(Me, New System.Drawing.SizeF(6.0!, 13.0!))
        SetContainerAutoScaleMode(Me, System.Windows.Forms.AutoScaleMode.Font)
        SetFormClientSize(Me, New System.Drawing.Size(989, 687))
        AddControl(GetControlControls(Me), GetFirstSizer(Me))
        AddControl(GetControlControls(Me), GetMainMenuStrip(Me))
        SetControlName(Me, LookupResource(42076))
        SetFormText(Me, LookupResource(42096))
        ResumeControlLayout(GetMainMenuStrip(Me), False)
        PerformControlLayout(GetMainMenuStrip(Me))
        EndComponentInit(GetFirstSizer(Me))
        ResumeSizerLayout(GetFirstSizer(Me), False)
        EndComponentInit(GetSecondSizer(Me))
        ResumeSizerLayout(GetSecondSizer(Me), False)
        PerformControlLayout(GetSecondSizer(Me))
        ResumeControlLayout(GetSecondGroupBox(Me), False)
        EndComponentInit(GetLeftProbabilityGrid(Me))
        ResumeControlLayout(GetFirstGroupBox(Me), False)
        EndComponentInit(GetProbabilityGrid(Me))
        ResumeControlLayout(GetMainTabControl(Me), False)
        ResumeControlLayout(GetFirstTabPage(Me), False)
        EndComponentInit(GetFlexChart(Me))
        ResumeControlLayout(GetSecondTabPage(Me), False)
        EndComponentInit(GetListGrid(Me))
        ResumeControlLayout(GetTableLayoutPanel(Me), False)
        PerformControlLayout(GetTableLayoutPanel(Me))
        ResumeControlLayout(GetSecondContextMenu(Me), False)
        EndComponentInit(GetErrorProvider(Me))
        ResumeControlLayout(GetMainContextMenu(Me), False)
        ResumePageLayout(Me, False)
        PerformPageLayout(Me)

    End Sub
End Class
End Namespace
