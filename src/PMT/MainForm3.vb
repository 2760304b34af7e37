Namespace PMT
Partial Public Class MainForm3
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim elementSize1 As C1.Chart.ElementSize
        Dim series1 As C1.Win.Chart.Series
        Me._components = New System.ComponentModel.Container()
        elementSize1 = New C1.Chart.ElementSize()
        series1 = New C1.Win.Chart.Series()
        SetC1SizerControl(Me, New C1.Win.C1Sizer.C1Sizer())
        SetGlsysGrid(Me, New C1.Win.C1FlexGrid.C1FlexGrid())
        SetMainTabControl(Me, New System.Windows.Forms.TabControl())
        SetFirstTabPage(Me, New System.Windows.Forms.TabPage())
        SetListGrid(Me, New C1.Win.C1FlexGrid.C1FlexGrid())
        SetThirdTabPage(Me, New System.Windows.Forms.TabPage())
        SetFlexChart(Me, New C1.Win.Chart.FlexChart())
        SetLayoutPanel(Me, New System.Windows.Forms.TableLayoutPanel())
        SetStationTextBox(Me, New System.Windows.Forms.TextBox())
        SetPieceCountLabel(Me, New System.Windows.Forms.Label())
        SetLabel1(Me, New System.Windows.Forms.Label())
        SetNaufTextBox(Me, New System.Windows.Forms.TextBox())
        SetNmaschTextBox(Me, New System.Windows.Forms.TextBox())
        SetButton1(Me, New System.Windows.Forms.Button())
        SetLabel2(Me, New System.Windows.Forms.Label())
        SetLabel3(Me, New System.Windows.Forms.Label())
        SetTaktzeitTextBox(Me, New System.Windows.Forms.TextBox())
        SetContextMenuStrip1(Me, New System.Windows.Forms.ContextMenuStrip(Me._components))
        SetKopierenMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetTeXFormatInsClipboardMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetExcelSaveMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetPrintMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetOpenFileDialog(Me, New System.Windows.Forms.OpenFileDialog())
        SetErrorProvider(Me, New System.Windows.Forms.ErrorProvider(Me._components))
        SetContextMenuStrip4(Me, New System.Windows.Forms.ContextMenuStrip(Me._components))
        SetGanttSaveMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetGanttCopyMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetGanttPrintMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetToolStripSeparator1(Me, New System.Windows.Forms.ToolStripSeparator())
        SetZoomInMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetZoomOutMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetSaveFileDialog(Me, New System.Windows.Forms.SaveFileDialog())
        SetMenuStrip1(Me, New System.Windows.Forms.MenuStrip())
        SetFileMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetOpenMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetSaveMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetExamplesMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetExample1MenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetExample2MenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetExample3MenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetExample4MenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetOptionsMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetClearIntermediateMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetDrawShiftTimesMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetOptimizationMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetHeuristicMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetMipSeparator(Me, New System.Windows.Forms.ToolStripSeparator())
        SetAmplExportMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetGamsExportMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetGamsResultImportMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetPythonSeparator(Me, New System.Windows.Forms.ToolStripSeparator())
        SetPythonModelMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetEndMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetContextMenuStrip2(Me, New System.Windows.Forms.ContextMenuStrip(Me._components))
        SetImageSaveMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetImageCopyMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetImagePrintMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        BeginInitObject(GetC1SizerControl(Me))
        SuspendSizerLayout(GetC1SizerControl(Me))
        BeginInitObject(GetGlsysGrid(Me))
        SuspendControlLayout(GetMainTabControl(Me))
        SuspendControlLayout(GetTabPage1(Me))
        BeginInitObject(GetList1(Me))
        SuspendControlLayout(GetTabPage3(Me))
        BeginInitObject(GetFlexChart1(Me))
        SuspendControlLayout(GetTableLayoutPanel3(Me))
        SuspendControlLayout(GetContextMenuStrip1(Me))
        BeginInitObject(GetErrorProvider1(Me))
        SuspendControlLayout(GetContextMenuStrip4(Me))
        SuspendControlLayout(GetMenuStrip1(Me))
        SuspendControlLayout(GetContextMenuStrip2(Me))
        SuspendTabLayout(Me)
        '
        'C1Sizer
        '
        AddControl(GetControls(GetC1SizerControl(Me)), GetGlsysGrid(Me))
        AddControl(GetControls(GetC1SizerControl(Me)), GetMainTabControl(Me))
        AddControl(GetControls(GetC1SizerControl(Me)), GetTableLayoutPanel3(Me))
        SetDock(GetC1SizerControl(Me), System.Windows.Forms.DockStyle.Fill)
        SetGridDefinition(GetC1SizerControl(Me), GetResourceText(97186))
        SetImeMode(GetC1SizerControl(Me), System.Windows.Forms.ImeMode.NoControl)
        SetLocation(GetC1SizerControl(Me), New System.Drawing.Point(0, 24))
        SetName(GetC1SizerControl(Me), GetResourceText(934))
        SetSize(GetC1SizerControl(Me), New System.Drawing.Size(1195, 645))
        SetTabIndex(GetC1SizerControl(Me), 4)
        SetTabStop(GetC1SizerControl(Me), False)
        '
        'Glsys
        '
        SetColumnInfo(GetGlsysGrid(Me), GetResourceText(1268))
        SetLocation(GetGlsysGrid(Me), New System.Drawing.Point(4, 44))
        SetMargin(GetGlsysGrid(Me), New System.Windows.Forms.Padding(2))
        SetName(GetGlsysGrid(Me), GetResourceText(1318))
        SetSize(GetGlsysGrid(Me), New System.Drawing.Size(1187, 219))
        SetTabIndex(GetGlsysGrid(Me), 6)
        '
        'TabControl
        '
        AddControl(GetControls(GetMainTabControl(Me)), GetTabPage1(Me))
        AddControl(GetControls(GetMainTabControl(Me)), GetTabPage3(Me))
        SetLocation(GetMainTabControl(Me), New System.Drawing.Point(4, 267))
        SetName(GetMainTabControl(Me), GetResourceText(1080))
        SetSelectedTabIndex(GetMainTabControl(Me), 0)
        SetSize(GetMainTabControl(Me), New System.Drawing.Size(1187, 374))
        SetTabIndex(GetMainTabControl(Me), 5)
        '
        'TabPage1
        '
        AddControl(GetControls(GetTabPage1(Me)), GetList1(Me))
        SetTabPageLocation(GetTabPage1(Me), New System.Drawing.Point(4, 22))
        SetName(GetTabPage1(Me), GetResourceText(1106))
        SetPadding(GetTabPage1(Me), New System.Windows.Forms.Padding(3))
        SetSize(GetTabPage1(Me), New System.Drawing.Size(1179, 348))
        SetTabPageIndex(GetTabPage1(Me), 0)
        SetTabPageText(GetTabPage1(Me), GetResourceText(43678))
        SetUseVisualStyleBackColor(GetTabPage1(Me), True)
        '
        'List1
        '
        SetColumnInfo(GetList1(Me), GetResourceText(20588))
        SetDock(GetList1(Me), System.Windows.Forms.DockStyle.Fill)
        SetLocation(GetList1(Me), New System.Drawing.Point(3, 3))
        SetName(GetList1(Me), GetResourceText(32502))
        SetSize(GetList1(Me), New System.Drawing.Size(1173, 342))
        SetTabIndex(GetList1(Me), 0)
        '
        'TabPage3
        '
        AddControl(GetControls(GetTabPage3(Me)), GetFlexChart1(Me))
        SetTabPageLocation(GetTabPage3(Me), New System.Drawing.Point(4, 22))
        SetName(GetTabPage3(Me), GetResourceText(4622))
        SetPadding(GetTabPage3(Me), New System.Windows.Forms.Padding(3))
        SetSize(GetTabPage3(Me), New System.Drawing.Size(1179, 348))
        SetTabPageIndex(GetTabPage3(Me), 2)
        SetTabPageText(GetTabPage3(Me), GetResourceText(97474))
        SetUseVisualStyleBackColor(GetTabPage3(Me), True)
        '
        'FlexChart1
        '
        SetAnimationDirection(GetAnimationLoad(GetFlexChart1(Me)), CType(1, C1.Chart.AnimationDirection))
        SetAnimationDuration(GetAnimationLoad(GetFlexChart1(Me)), 400)
        SetAnimationEasing(GetAnimationLoad(GetFlexChart1(Me)), CType(0, C1.Chart.Easing))
        SetAnimationType(GetAnimationLoad(GetFlexChart1(Me)), CType(0, C1.Chart.AnimationType))
        SetAnimationSettings(GetFlexChart1(Me), CType(0, C1.Chart.AnimationSettings))
        SetAnimationDuration(GetAnimationUpdate(GetFlexChart1(Me)), 400)
        SetAnimationEasing(GetAnimationUpdate(GetFlexChart1(Me)), CType(0, C1.Chart.Easing))
        SetAnimationType(GetAnimationUpdate(GetFlexChart1(Me)), CType(0, C1.Chart.AnimationType))
        SetAxisChart(GetAxisX(GetFlexChart1(Me)), GetFlexChart1(Me))
        SetAxisDataSource(GetAxisX(GetFlexChart1(Me)), Nothing)
        SetAxisGroupProvider(GetAxisX(GetFlexChart1(Me)), Nothing)
        SetAxisGroupSeparator(GetAxisX(GetFlexChart1(Me)), CType(0, C1.Chart.AxisGroupSeparator))
        SetAxisGroupTitleAlignment(GetAxisX(GetFlexChart1(Me)), CType(0, C1.Chart.AxisLabelAlignment))
        SetAxisGroupVisibilityLevel(GetAxisX(GetFlexChart1(Me)), 0)
        SetAxisLabelMax(GetAxisX(GetFlexChart1(Me)), False)
        SetAxisLabelMin(GetAxisX(GetFlexChart1(Me)), False)
        SetAxisPlotAreaName(GetAxisX(GetFlexChart1(Me)), Nothing)
        SetAxisPosition(GetAxisX(GetFlexChart1(Me)), CType(3, C1.Chart.Position))
        SetAxisTimeUnit(GetAxisX(GetFlexChart1(Me)), CType(0, C1.Chart.TimeUnits))
        SetAxisLine(GetAxisY(GetFlexChart1(Me)), False)
        SetAxisChart(GetAxisY(GetFlexChart1(Me)), GetFlexChart1(Me))
        SetAxisDataSource(GetAxisY(GetFlexChart1(Me)), Nothing)
        SetAxisGroupProvider(GetAxisY(GetFlexChart1(Me)), Nothing)
        SetAxisGroupSeparator(GetAxisY(GetFlexChart1(Me)), CType(0, C1.Chart.AxisGroupSeparator))
        SetAxisGroupTitleAlignment(GetAxisY(GetFlexChart1(Me)), CType(0, C1.Chart.AxisLabelAlignment))
        SetAxisGroupVisibilityLevel(GetAxisY(GetFlexChart1(Me)), 0)
        SetAxisLabelMax(GetAxisY(GetFlexChart1(Me)), False)
        SetAxisLabelMin(GetAxisY(GetFlexChart1(Me)), False)
        SetAxisMajorGrid(GetAxisY(GetFlexChart1(Me)), True)
        SetAxisMajorTickMarks(GetAxisY(GetFlexChart1(Me)), CType(0, C1.Chart.TickMark))
        SetAxisPlotAreaName(GetAxisY(GetFlexChart1(Me)), Nothing)
        SetAxisPosition(GetAxisY(GetFlexChart1(Me)), CType(0, C1.Chart.Position))
        SetAxisTimeUnit(GetAxisY(GetFlexChart1(Me)), CType(0, C1.Chart.TimeUnits))
        SetAxisTitle(GetAxisY(GetFlexChart1(Me)), GetResourceText(97494))
        SetDataLabelAngle(GetDataLabel(GetFlexChart1(Me)), 0)
        SetDataLabelBorder(GetDataLabel(GetFlexChart1(Me)), False)
        SetDataLabelConnectingLine(GetDataLabel(GetFlexChart1(Me)), False)
        SetDataLabelContent(GetDataLabel(GetFlexChart1(Me)), Nothing)
        SetDataLabelContentOptions(GetDataLabel(GetFlexChart1(Me)), CType(2, C1.Chart.ContentOptions))
        SetDataLabelMaxAutoLabels(GetDataLabel(GetFlexChart1(Me)), 100)
        SetDataLabelMaxLines(GetDataLabel(GetFlexChart1(Me)), 0)
        SetDataLabelMaxWidth(GetDataLabel(GetFlexChart1(Me)), 0)
        SetDataLabelOffset(GetDataLabel(GetFlexChart1(Me)), 0)
        SetDataLabelOverlapping(GetDataLabel(GetFlexChart1(Me)), CType(0, C1.Chart.LabelOverlapping))
        SetDataLabelOverlappingOptions(GetDataLabel(GetFlexChart1(Me)), CType(2, C1.Chart.LabelOverlappingOptions))
        SetDataLabelPosition(GetDataLabel(GetFlexChart1(Me)), CType(0, C1.Chart.LabelPosition))
        SetDock(GetFlexChart1(Me), System.Windows.Forms.DockStyle.Fill)
        SetLegendItemMaxWidth(GetLegend(GetFlexChart1(Me)), 0)
        SetLegendOrientation(GetLegend(GetFlexChart1(Me)), CType(0, C1.Chart.Orientation))
        SetLegendPosition(GetLegend(GetFlexChart1(Me)), CType(1, C1.Chart.Position))
        SetLegendReversed(GetLegend(GetFlexChart1(Me)), False)
        SetLegendScrollBars(GetLegend(GetFlexChart1(Me)), CType(0, C1.Chart.LegendScrollBars))
        SetLegendTextWrapping(GetLegend(GetFlexChart1(Me)), CType(0, C1.Chart.TextWrapping))
        SetLegendTitle(GetLegend(GetFlexChart1(Me)), Nothing)
        SetLocation(GetFlexChart1(Me), New System.Drawing.Point(3, 3))
        SetMargin(GetFlexChart1(Me), New System.Windows.Forms.Padding(10))
        SetName(GetFlexChart1(Me), GetResourceText(1352))
        SetElementSizeType(elementSize1, CType(0, C1.Chart.ElementSizeType))
        SetElementSizeValue(elementSize1, 70.0R)
        SetChartClusterSize(GetChartOptions(GetFlexChart1(Me)), elementSize1)
        SetPlotMargin(GetFlexChart1(Me), New System.Windows.Forms.Padding(0))
        SetSelectedSeries(GetFlexChart1(Me), Nothing)
        SetStrokeColor(GetSelectionStyle(GetFlexChart1(Me)), GetRedColor())
        SetSeriesDataLabel(series1, Nothing)
        SetSeriesName(series1, GetResourceText(1376))
        SetSeriesStackingGroup(series1, -1)
        SetStrokeWidth(GetSeriesStyle(series1), 2.0!)
        SetSeriesTooltip(series1, Nothing)
        CType(GetFlexChart1(Me), C1.Win.Chart.FlexChart).Series.Add(series1)
        SetSize(GetFlexChart1(Me), New System.Drawing.Size(1173, 342))
        SetTabIndex(GetFlexChart1(Me), 1)
        SetControlText(GetFlexChart1(Me), GetResourceText(1352))
        SetToolTipContent(GetToolTip(GetFlexChart1(Me)), "")
        '
        'TableLayoutPanel3
        '
        SetColumnCount(GetTableLayoutPanel3(Me), 9)
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel3(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 157.0!))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel3(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel3(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 149.0!))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel3(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 51.0!))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel3(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel3(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 51.0!))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel3(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 98.0!))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel3(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel3(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 462.0!))
        AddControlAt(GetTableLayoutControls(GetTableLayoutPanel3(Me)), GetTxtStation(Me), 5, 0)
        AddControlAt(GetTableLayoutControls(GetTableLayoutPanel3(Me)), GetLblAnzahlWerkstuecke(Me), 0, 0)
        AddControlAt(GetTableLayoutControls(GetTableLayoutPanel3(Me)), GetLabel1(Me), 2, 0)
        AddControlAt(GetTableLayoutControls(GetTableLayoutPanel3(Me)), GetNauf(Me), 1, 0)
        AddControlAt(GetTableLayoutControls(GetTableLayoutPanel3(Me)), GetNmasch(Me), 3, 0)
        AddControlAt(GetTableLayoutControls(GetTableLayoutPanel3(Me)), GetButton1(Me), 8, 0)
        AddControlAt(GetTableLayoutControls(GetTableLayoutPanel3(Me)), GetLabel2(Me), 4, 0)
        AddControlAt(GetTableLayoutControls(GetTableLayoutPanel3(Me)), GetLabel3(Me), 6, 0)
        AddControlAt(GetTableLayoutControls(GetTableLayoutPanel3(Me)), GetTxtTaktzeit(Me), 7, 0)
        SetLocation(GetTableLayoutPanel3(Me), New System.Drawing.Point(4, 4))
        SetName(GetTableLayoutPanel3(Me), GetResourceText(97528))
        SetRowCount(GetTableLayoutPanel3(Me), 1)
        AddRowStyle(GetRowStyles(GetTableLayoutPanel3(Me)), New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel3(Me)), New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        SetSize(GetTableLayoutPanel3(Me), New System.Drawing.Size(1187, 36))
        SetTabIndex(GetTableLayoutPanel3(Me), 3)
        '
        'txtStation
        '
        SetAnchor(GetTxtStation(Me), System.Windows.Forms.AnchorStyles.Left)
        SetLocation(GetTxtStation(Me), New System.Drawing.Point(479, 8))
        SetName(GetTxtStation(Me), GetResourceText(97566))
        SetSize(GetTxtStation(Me), New System.Drawing.Size(34, 20))
        SetTabIndex(GetTxtStation(Me), 37)
        '
        'lblAnzahlWerkstuecke
        '
        SetAnchor(GetLblAnzahlWerkstuecke(Me), System.Windows.Forms.AnchorStyles.Left)
        SetLabelAutoSize(GetLblAnzahlWerkstuecke(Me), True)
        SetLocation(GetLblAnzahlWerkstuecke(Me), New System.Drawing.Point(3, 11))
        SetName(GetLblAnzahlWerkstuecke(Me), GetResourceText(97590))
        SetSize(GetLblAnzahlWerkstuecke(Me), New System.Drawing.Size(103, 13))
        SetTabIndex(GetLblAnzahlWerkstuecke(Me), 0)
        SetLabelText(GetLblAnzahlWerkstuecke(Me), GetResourceText(97634))
        '
        'Label1
        '
        SetAnchor(GetLabel1(Me), System.Windows.Forms.AnchorStyles.Left)
        SetLabelAutoSize(GetLabel1(Me), True)
        SetLocation(GetLabel1(Me), New System.Drawing.Point(206, 11))
        SetName(GetLabel1(Me), GetResourceText(32818))
        SetSize(GetLabel1(Me), New System.Drawing.Size(90, 13))
        SetTabIndex(GetLabel1(Me), 34)
        SetLabelText(GetLabel1(Me), GetResourceText(69382))
        '
        'nauf
        '
        SetAnchor(GetNauf(Me), System.Windows.Forms.AnchorStyles.Left)
        SetLocation(GetNauf(Me), New System.Drawing.Point(160, 8))
        SetName(GetNauf(Me), GetResourceText(97676))
        SetSize(GetNauf(Me), New System.Drawing.Size(34, 20))
        SetTabIndex(GetNauf(Me), 33)
        '
        'nmasch
        '
        SetAnchor(GetNmasch(Me), System.Windows.Forms.AnchorStyles.Left)
        SetLocation(GetNmasch(Me), New System.Drawing.Point(355, 8))
        SetName(GetNmasch(Me), GetResourceText(97688))
        SetSize(GetNmasch(Me), New System.Drawing.Size(34, 20))
        SetTabIndex(GetNmasch(Me), 35)
        '
        'Button1
        '
        SetAnchor(GetButton1(Me), System.Windows.Forms.AnchorStyles.Left)
        SetLocation(GetButton1(Me), New System.Drawing.Point(728, 5))
        SetName(GetButton1(Me), GetResourceText(5022))
        SetSize(GetButton1(Me), New System.Drawing.Size(90, 25))
        SetTabIndex(GetButton1(Me), 0)
        SetButtonText(GetButton1(Me), GetResourceText(32438))
        SetButtonVisualStyleBackColor(GetButton1(Me), True)
        '
        'Label2
        '
        SetAnchor(GetLabel2(Me), System.Windows.Forms.AnchorStyles.Left)
        SetLabelAutoSize(GetLabel2(Me), True)
        SetLocation(GetLabel2(Me), New System.Drawing.Point(406, 11))
        SetName(GetLabel2(Me), GetResourceText(41848))
        SetSize(GetLabel2(Me), New System.Drawing.Size(43, 13))
        SetTabIndex(GetLabel2(Me), 36)
        SetLabelText(GetLabel2(Me), GetResourceText(97704))
        '
        'Label3
        '
        SetAnchor(GetLabel3(Me), System.Windows.Forms.AnchorStyles.Left)
        SetLabelAutoSize(GetLabel3(Me), True)
        SetLocation(GetLabel3(Me), New System.Drawing.Point(530, 11))
        SetName(GetLabel3(Me), GetResourceText(50434))
        SetSize(GetLabel3(Me), New System.Drawing.Size(48, 13))
        SetTabIndex(GetLabel3(Me), 38)
        SetLabelText(GetLabel3(Me), GetResourceText(97724))
        '
        'txtTaktzeit
        '
        SetAnchor(GetTxtTaktzeit(Me), System.Windows.Forms.AnchorStyles.Left)
        SetLocation(GetTxtTaktzeit(Me), New System.Drawing.Point(628, 8))
        SetName(GetTxtTaktzeit(Me), GetResourceText(97746))
        SetSize(GetTxtTaktzeit(Me), New System.Drawing.Size(60, 20))
        SetTabIndex(GetTxtTaktzeit(Me), 39)
        '
        'ContextMenuStrip1
        '
        AddToolStripItems(GetToolStripItems(GetContextMenuStrip1(Me)), New System.Windows.Forms.ToolStripItem() {CType(GetCopyMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetTeXFormatInsClipboardMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetExcelSaveMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetPrintMenuItem(Me), System.Windows.Forms.ToolStripItem)})
        SetName(GetContextMenuStrip1(Me), GetResourceText(1728))
        SetShowImageMargin(GetContextMenuStrip1(Me), False)
        SetSize(GetContextMenuStrip1(Me), New System.Drawing.Size(169, 92))
        '
        'CopyMenuItem
        '
        SetToolStripItemName(GetCopyMenuItem(Me), GetResourceText(1766))
        SetToolStripItemSize(GetCopyMenuItem(Me), New System.Drawing.Size(168, 22))
        SetToolStripItemText(GetCopyMenuItem(Me), GetResourceText(1820))
        '
        'TeXFormatInsClipboardMenuItem
        '
        SetToolStripItemName(GetTeXFormatInsClipboardMenuItem(Me), GetResourceText(1840))
        SetToolStripItemSize(GetTeXFormatInsClipboardMenuItem(Me), New System.Drawing.Size(168, 22))
        SetToolStripItemText(GetTeXFormatInsClipboardMenuItem(Me), GetResourceText(1920))
        '
        'ExcelSaveMenuItem
        '
        SetToolStripItemName(GetExcelSaveMenuItem(Me), GetResourceText(1966))
        SetToolStripItemSize(GetExcelSaveMenuItem(Me), New System.Drawing.Size(168, 22))
        SetToolStripItemText(GetExcelSaveMenuItem(Me), GetResourceText(2042))
        '
        'PrintMenuItem
        '
        SetToolStripItemName(GetPrintMenuItem(Me), GetResourceText(2088))
        SetToolStripItemSize(GetPrintMenuItem(Me), New System.Drawing.Size(168, 22))
        SetToolStripItemText(GetPrintMenuItem(Me), GetResourceText(2140))
        '
        'ErrorProvider
        '
        SetErrorProviderContainer(GetErrorProvider1(Me), Me)
        '
        'ContextMenuStrip4
        '
        AddToolStripItems(GetToolStripItems(GetContextMenuStrip4(Me)), New System.Windows.Forms.ToolStripItem() {CType(GetGanttChartSaveMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetGanttChartCopyMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetGanttChartPrintMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetToolStripMenuItem1(Me), System.Windows.Forms.ToolStripItem), CType(GetZoomInMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetZoomOutMenuItem(Me), System.Windows.Forms.ToolStripItem)})
        SetName(GetContextMenuStrip4(Me), GetResourceText(20854))
        SetSize(GetContextMenuStrip4(Me), New System.Drawing.Size(192, 120))
        '
        'GanttChartSaveMenuItem
        '
        SetToolStripItemName(GetGanttChartSaveMenuItem(Me), GetResourceText(21004))
        SetToolStripItemSize(GetGanttChartSaveMenuItem(Me), New System.Drawing.Size(191, 22))
        SetToolStripItemText(GetGanttChartSaveMenuItem(Me), GetResourceText(97772))
        '
        'GanttChartCopyMenuItem
        '
        SetToolStripItemName(GetGanttChartCopyMenuItem(Me), GetResourceText(21146))
        SetToolStripItemSize(GetGanttChartCopyMenuItem(Me), New System.Drawing.Size(191, 22))
        SetToolStripItemText(GetGanttChartCopyMenuItem(Me), GetResourceText(21220))
        '
        'GanttChartPrintMenuItem
        '
        SetToolStripItemName(GetGanttChartPrintMenuItem(Me), GetResourceText(21266))
        SetToolStripItemSize(GetGanttChartPrintMenuItem(Me), New System.Drawing.Size(191, 22))
        SetToolStripItemText(GetGanttChartPrintMenuItem(Me), GetResourceText(21338))
        '
        'ToolStripMenuItem1
        '
        SetToolStripItemName(GetToolStripMenuItem1(Me), GetResourceText(21382))
        SetToolStripItemSize(GetToolStripMenuItem1(Me), New System.Drawing.Size(188, 6))
        '
        'ZoomInMenuItem
        '
        SetToolStripItemName(GetZoomInMenuItem(Me), GetResourceText(21422))
        SetToolStripItemSize(GetZoomInMenuItem(Me), New System.Drawing.Size(191, 22))
        SetToolStripItemText(GetZoomInMenuItem(Me), GetResourceText(21494))
        '
        'ZoomOutMenuItem
        '
        SetToolStripItemName(GetZoomOutMenuItem(Me), GetResourceText(21536))
        SetToolStripItemSize(GetZoomOutMenuItem(Me), New System.Drawing.Size(191, 22))
        SetToolStripItemText(GetZoomOutMenuItem(Me), GetResourceText(21610))
        '
        'MenuStrip1
        '
        AddToolStripItems(GetToolStripItems(GetMenuStrip1(Me)), New System.Windows.Forms.ToolStripItem() {CType(GetFileMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetExamplesMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetOptionsMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetOptimizationMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetExitMenuItem(Me), System.Windows.Forms.ToolStripItem)})
        SetLocation(GetMenuStrip1(Me), New System.Drawing.Point(0, 0))
        SetName(GetMenuStrip1(Me), GetResourceText(58))
        SetSize(GetMenuStrip1(Me), New System.Drawing.Size(1195, 24))
        SetTabIndex(GetMenuStrip1(Me), 8)
        SetControlText(GetMenuStrip1(Me), GetResourceText(58))
        '
        'FileMenuItem
        '
        AddToolStripItems(GetDropDownItems(GetFileMenuItem(Me)), New System.Windows.Forms.ToolStripItem() {CType(GetOpenMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetSaveMenuItem(Me), System.Windows.Forms.ToolStripItem)})
        SetToolStripItemName(GetFileMenuItem(Me), GetResourceText(82))
        SetToolStripItemSize(GetFileMenuItem(Me), New System.Drawing.Size(46, 20))
        SetToolStripItemText(GetFileMenuItem(Me), GetResourceText(130))
        '
        'OpenMenuItem
        '
        SetToolStripItemName(GetOpenMenuItem(Me), GetResourceText(146))
        SetToolStripItemSize(GetOpenMenuItem(Me), New System.Drawing.Size(126, 22))
        SetToolStripItemText(GetOpenMenuItem(Me), GetResourceText(2662))
        '
        'SaveMenuItem
        '
        SetToolStripItemName(GetSaveMenuItem(Me), GetResourceText(212))
        SetToolStripItemSize(GetSaveMenuItem(Me), New System.Drawing.Size(126, 22))
        SetToolStripItemText(GetSaveMenuItem(Me), GetResourceText(2680))
        '
        'ExamplesMenuItem
        '
        AddToolStripItems(GetDropDownItems(GetExamplesMenuItem(Me)), New System.Windows.Forms.ToolStripItem() {CType(GetExample1MenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetExample2MenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetExample3MenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetExample4MenuItem(Me), System.Windows.Forms.ToolStripItem)})
        SetToolStripItemName(GetExamplesMenuItem(Me), GetResourceText(290))
        SetToolStripItemSize(GetExamplesMenuItem(Me), New System.Drawing.Size(65, 20))
        SetToolStripItemText(GetExamplesMenuItem(Me), GetResourceText(346))
        '
        'Example1MenuItem
        '
        SetToolStripItemName(GetExample1MenuItem(Me), GetResourceText(370))
        SetToolStripItemSize(GetExample1MenuItem(Me), New System.Drawing.Size(123, 22))
        SetToolStripItemText(GetExample1MenuItem(Me), GetResourceText(426))
        '
        'Example2MenuItem
        '
        SetToolStripItemName(GetExample2MenuItem(Me), GetResourceText(452))
        SetToolStripItemSize(GetExample2MenuItem(Me), New System.Drawing.Size(123, 22))
        SetToolStripItemText(GetExample2MenuItem(Me), GetResourceText(508))
        '
        'Example3MenuItem
        '
        SetToolStripItemName(GetExample3MenuItem(Me), GetResourceText(534))
        SetToolStripItemSize(GetExample3MenuItem(Me), New System.Drawing.Size(123, 22))
        SetToolStripItemText(GetExample3MenuItem(Me), GetResourceText(590))
        '
        'Example4MenuItem
        '
        SetToolStripItemName(GetExample4MenuItem(Me), GetResourceText(19622))
        SetToolStripItemSize(GetExample4MenuItem(Me), New System.Drawing.Size(123, 22))
        SetToolStripItemText(GetExample4MenuItem(Me), GetResourceText(19678))
        SetToolStripItemVisible(GetExample4MenuItem(Me), False)
        '
        'OptionsMenuItem
        '
        AddToolStripItems(GetDropDownItems(GetOptionsMenuItem(Me)), New System.Windows.Forms.ToolStripItem() {CType(GetClearIntermediateResultsMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetJumperDeploymentTimesDrawMenuItem(Me), System.Windows.Forms.ToolStripItem)})
        SetToolStripItemName(GetOptionsMenuItem(Me), GetResourceText(41894))
        SetToolStripItemSize(GetOptionsMenuItem(Me), New System.Drawing.Size(69, 20))
        SetToolStripItemText(GetOptionsMenuItem(Me), GetResourceText(41948))
        '
        'ClearIntermediateResultsMenuItem
        '
        SetToolStripItemName(GetClearIntermediateResultsMenuItem(Me), GetResourceText(97820))
        SetToolStripItemSize(GetClearIntermediateResultsMenuItem(Me), New System.Drawing.Size(235, 22))
        SetToolStripItemText(GetClearIntermediateResultsMenuItem(Me), GetResourceText(97908))
        '
        'JumperDeploymentTimesDrawMenuItem
        '
        SetMenuItemChecked(GetJumperDeploymentTimesDrawMenuItem(Me), True)
        SetMenuItemCheckState(GetJumperDeploymentTimesDrawMenuItem(Me), System.Windows.Forms.CheckState.Checked)
        SetToolStripItemName(GetJumperDeploymentTimesDrawMenuItem(Me), GetResourceText(97964))
        SetToolStripItemSize(GetJumperDeploymentTimesDrawMenuItem(Me), New System.Drawing.Size(235, 22))
        SetToolStripItemText(GetJumperDeploymentTimesDrawMenuItem(Me), GetResourceText(98060))
        '
        'OptimizationMenuItem
        '
        AddToolStripItems(GetDropDownItems(GetOptimizationMenuItem(Me)), New System.Windows.Forms.ToolStripItem() {CType(GetVamHeuristicMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetMipSeparator(Me), System.Windows.Forms.ToolStripItem), CType(GetAmplLocalFileCreateMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetGamsFileCreateMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetGamsResultImportMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetPythonSeparator(Me), System.Windows.Forms.ToolStripItem), CType(GetPythonModelMenuItem(Me), System.Windows.Forms.ToolStripItem)})
        SetToolStripItemName(GetOptimizationMenuItem(Me), GetResourceText(3360))
        SetToolStripItemSize(GetOptimizationMenuItem(Me), New System.Drawing.Size(79, 20))
        SetToolStripItemText(GetOptimizationMenuItem(Me), GetResourceText(98124))
        '
        'VamHeuristicMenuItem
        '
        SetToolStripItemName(GetVamHeuristicMenuItem(Me), GetResourceText(98148))
        SetToolStripItemSize(GetVamHeuristicMenuItem(Me), New System.Drawing.Size(158, 22))
        SetToolStripItemText(GetVamHeuristicMenuItem(Me), GetResourceText(98210))
        '
        'MipSeparator
        '
        SetToolStripItemName(GetMipSeparator(Me), GetResourceText(98220))
        SetToolStripItemSize(GetMipSeparator(Me), New System.Drawing.Size(155, 6))
        '
        'AmplLocalFileCreateMenuItem
        '
        SetToolStripItemName(GetAmplLocalFileCreateMenuItem(Me), GetResourceText(3442))
        SetToolStripItemSize(GetAmplLocalFileCreateMenuItem(Me), New System.Drawing.Size(158, 22))
        SetToolStripItemText(GetAmplLocalFileCreateMenuItem(Me), GetResourceText(98248))
        '
        'GamsFileCreateMenuItem
        '
        SetToolStripItemName(GetGamsFileCreateMenuItem(Me), GetResourceText(3942))
        SetToolStripItemSize(GetGamsFileCreateMenuItem(Me), New System.Drawing.Size(158, 22))
        SetToolStripItemText(GetGamsFileCreateMenuItem(Me), GetResourceText(98260))
        '
        'GamsResultImportMenuItem
        '
        SetToolStripItemName(GetGamsResultImportMenuItem(Me), GetResourceText(4026))
        SetToolStripItemSize(GetGamsResultImportMenuItem(Me), New System.Drawing.Size(158, 22))
        SetToolStripItemText(GetGamsResultImportMenuItem(Me), GetResourceText(98290))
        '
        'PythonToolStripSeparator
        '
        SetToolStripItemName(GetPythonSeparator(Me), GetResourceText(4130))
        SetToolStripItemSize(GetPythonSeparator(Me), New System.Drawing.Size(155, 6))
        '
        'PythonModelMenuItem
        '
        SetToolStripItemName(GetPythonModelMenuItem(Me), GetResourceText(4182))
        SetToolStripItemSize(GetPythonModelMenuItem(Me), New System.Drawing.Size(158, 22))
        SetToolStripItemText(GetPythonModelMenuItem(Me), GetResourceText(98320))
        '
        'ExitMenuItem
        '
        SetToolStripItemName(GetExitMenuItem(Me), GetResourceText(696))
        SetToolStripItemSize(GetExitMenuItem(Me), New System.Drawing.Size(45, 20))
        SetToolStripItemText(GetExitMenuItem(Me), GetResourceText(27348))
        '
        'ContextMenuStrip2
        '
        AddToolStripItems(GetToolStripItems(GetContextMenuStrip2(Me)), New System.Windows.Forms.ToolStripItem() {CType(GetImageSaveMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetImageCopyMenuItem(Me), System.Windows.Forms.ToolStripItem), CType(GetImagePrintMenuItem(Me), System.Windows.Forms.ToolStripItem)})
        SetName(GetContextMenuStrip2(Me), GetResourceText(1414))
        SetSize(GetContextMenuStrip2(Me), New System.Drawing.Size(149, 70))
        '
        'ImageSaveMenuItem
        '
        SetToolStripItemName(GetImageSaveMenuItem(Me), GetResourceText(1452))
        SetToolStripItemSize(GetImageSaveMenuItem(Me), New System.Drawing.Size(148, 22))
        SetToolStripItemText(GetImageSaveMenuItem(Me), GetResourceText(1516))
        '
        'ImageCopyMenuItem
        '
        SetToolStripItemName(GetImageCopyMenuItem(Me), GetResourceText(1548))
        SetToolStripItemSize(GetImageCopyMenuItem(Me), New System.Drawing.Size(148, 22))
        SetToolStripItemText(GetImageCopyMenuItem(Me), GetResourceText(1610))
        '
        'ImagePrintMenuItem
        '
        SetToolStripItemName(GetImagePrintMenuItem(Me), GetResourceText(1640))
        SetToolStripItemSize(GetImagePrintMenuItem(Me), New System.Drawing.Size(148, 22))
        SetToolStripItemText(GetImagePrintMenuItem(Me), GetResourceText(1700))
        SetToolStripItemVisible(GetImagePrintMenuItem(Me), False)
        '
        'MainForm3
        '
        SetAutoScaleDimensions(Me, New System.Drawing.SizeF(6.0!, 13.0!))
        SetAutoScaleMode(Me, System.Windows.Forms.AutoScaleMode.Font)
        SetFormClientSize(Me, New System.Drawing.Size(1195, 669))
        AddControl(GetControls2(Me), GetC1SizerControl(Me))
        AddControl(GetControls2(Me), GetMenuStrip1(Me))
        SetControlName(Me, GetResourceText(98336))
        SetFormText(Me, GetResourceText(98346))
        EndInitComponent(GetC1SizerControl(Me))
        ResumeSizerLayout(GetC1SizerControl(Me), False)
        EndInitComponent(GetGlsysGrid(Me))
        ResumeControlLayout(GetMainTabControl(Me), False)
        ResumeControlLayout(GetTabPage1(Me), False)
        EndInitComponent(GetList1(Me))
        ResumeControlLayout(GetTabPage3(Me), False)
        EndInitComponent(GetFlexChart1(Me))
        ResumeControlLayout(GetTableLayoutPanel3(Me), False)
        PerformControlLayout(GetTableLayoutPanel3(Me))
        ResumeControlLayout(GetContextMenuStrip1(Me), False)
        EndInitComponent(GetErrorProvider1(Me))
        ResumeControlLayout(GetContextMenuStrip4(Me), False)
        ResumeControlLayout(GetMenuStrip1(Me), False)
        PerformControlLayout(GetMenuStrip1(Me))
        ResumeControlLayout(GetContextMenuStrip2(Me), False)
        ResumeLayoutWithFlag(Me, False)
        RunControlLayout(Me)
    End Sub

End Class
End Namespace
