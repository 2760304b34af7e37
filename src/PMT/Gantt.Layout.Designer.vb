Namespace PMT
    Partial Class Gantt
        Inherits System.Windows.Forms.Form

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            _components = New System.ComponentModel.Container()
            SetC1Sizer1(Me, New C1.Win.C1Sizer.C1Sizer())
            SetTableLayoutPanel1(Me, New TableLayoutPanel())
            SetPeriodLengthBox(Me, New TextBox())
            SetWindowLabel(Me, New Label())
            SetWindowBox(Me, New TextBox())
            SetFontBox(Me, New TextBox())
            SetPeriodLengthLabel(Me, New Label())
            SetTimeLabel(Me, New Label())
            SetDetailsCheck(Me, New CheckBox())
            SetProductsCheck(Me, New CheckBox())
            SetQuantitiesCheck(Me, New CheckBox())
            SetTabControl1(Me, New TabControl())
            SetGanttTabPage(Me, New TabPage())
            SetPomGantt1(Me, New POMGantt())
            SetDataTabPage(Me, New TabPage())
            SetGrid(Me, New C1.Win.C1FlexGrid.C1FlexGrid())
            SetMenuStrip1(Me, New MenuStrip())
            SetDateiToolStripMenuItem(Me, New ToolStripMenuItem())
            SetOpenToolStripMenuItem(Me, New ToolStripMenuItem())
            SetRedrawToolStripMenuItem(Me, New ToolStripMenuItem())
            SetExitToolStripMenuItem(Me, New ToolStripMenuItem())
            SetOpenFileDialog(Me, New OpenFileDialog())
            SetChartContextMenu(Me, New ContextMenuStrip(_components))
            SetSaveGanttChartToolStripMenuItem(Me, New ToolStripMenuItem())
            SetCopyGanttChartToolStripMenuItem(Me, New ToolStripMenuItem())
            SetPrintGanttChartToolStripMenuItem(Me, New ToolStripMenuItem())
            SetToolStripSeparator1(Me, New ToolStripSeparator())
            SetZoomInToolStripMenuItem(Me, New ToolStripMenuItem())
            SetZoomOutToolStripMenuItem(Me, New ToolStripMenuItem())
            SetMainContextMenu(Me, New ContextMenuStrip(_components))
            SetCopyToolStripMenuItem(Me, New ToolStripMenuItem())
            SetCopyTeXFormatToolStripMenuItem(Me, New ToolStripMenuItem())
            SetSaveExcelFileToolStripMenuItem(Me, New ToolStripMenuItem())
            SetPrintToolStripMenuItem(Me, New ToolStripMenuItem())
            BeginInitialization(GetSizerControl(Me))
            SuspendSizerLayout(GetSizerControl(Me))
            SuspendControlLayout(GetMainTableLayout(Me))
            SuspendControlLayout(GetTabControl1(Me))
            SuspendControlLayout(GetGanttTabPage(Me))
            SuspendControlLayout(GetDataTabPage(Me))
            BeginInitialization(GetGridControl(Me))
            SuspendControlLayout(GetMenuStrip(Me))
            SuspendControlLayout(GetChartContextMenu(Me))
            SuspendControlLayout(GetMainContextMenu(Me))
            SuspendDisplayLayout(Me)
            '
            'Sizer
            '
            AddControl(GetControls(GetSizerControl(Me)), GetMainTableLayout(Me))
            AddControl(GetControls(GetSizerControl(Me)), GetTabControl1(Me))
            SetDock(GetSizerControl(Me), DockStyle.Fill)
            SetGridDefinition(GetSizerControl(Me), LoadObjectByIndex(114710))
            SetLocation(GetSizerControl(Me), New Point(0, 24))
            SetName(GetSizerControl(Me), LoadObjectByIndex(934))
            SetSize(GetSizerControl(Me), New Size(1215, 626))
            SetTabIndex(GetSizerControl(Me), 0)
            SetText(GetSizerControl(Me), LoadObjectByIndex(934))
            '
            'MainTableLayout
            '
            SetColumnCount(GetMainTableLayout(Me), 12)
            AddColumnStyle(GetColumnStyles(GetMainTableLayout(Me)), New ColumnStyle())
            AddColumnStyle(GetColumnStyles(GetMainTableLayout(Me)), New ColumnStyle())
            AddColumnStyle(GetColumnStyles(GetMainTableLayout(Me)), New ColumnStyle())
            AddColumnStyle(GetColumnStyles(GetMainTableLayout(Me)), New ColumnStyle())
            AddColumnStyle(GetColumnStyles(GetMainTableLayout(Me)), New ColumnStyle())
            AddColumnStyle(GetColumnStyles(GetMainTableLayout(Me)), New ColumnStyle())
            AddColumnStyle(GetColumnStyles(GetMainTableLayout(Me)), New ColumnStyle(SizeType.Absolute, 73.0!))
            AddColumnStyle(GetColumnStyles(GetMainTableLayout(Me)), New ColumnStyle(SizeType.Absolute, 101.0!))
            AddColumnStyle(GetColumnStyles(GetMainTableLayout(Me)), New ColumnStyle(SizeType.Absolute, 162.0!))
            AddColumnStyle(GetColumnStyles(GetMainTableLayout(Me)), New ColumnStyle(SizeType.Absolute, 58.0!))
            AddColumnStyle(GetColumnStyles(GetMainTableLayout(Me)), New ColumnStyle(SizeType.Absolute, 88.0!))
            AddColumnStyle(GetColumnStyles(GetMainTableLayout(Me)), New ColumnStyle(SizeType.Absolute, 328.0!))
            AddControlAt(GetPanelControls(GetMainTableLayout(Me)), GetPeriodLengthTextBox(Me), 1, 0)
            AddControlAt(GetPanelControls(GetMainTableLayout(Me)), GetWindowLabel(Me), 2, 0)
            AddControlAt(GetPanelControls(GetMainTableLayout(Me)), GetWindowTextBox(Me), 3, 0)
            AddControlAt(GetPanelControls(GetMainTableLayout(Me)), GetFontTextBox(Me), 5, 0)
            AddControlAt(GetPanelControls(GetMainTableLayout(Me)), GetPeriodLengthLabel(Me), 0, 0)
            AddControlAt(GetPanelControls(GetMainTableLayout(Me)), GetTimeLabel(Me), 4, 0)
            AddControlAt(GetPanelControls(GetMainTableLayout(Me)), GetDetailsCheckBox(Me), 7, 0)
            AddControlAt(GetPanelControls(GetMainTableLayout(Me)), GetProductsCheckBox(Me), 6, 0)
            AddControlAt(GetPanelControls(GetMainTableLayout(Me)), GetQuantitiesCheckBox(Me), 8, 0)
            SetLocation(GetMainTableLayout(Me), New Point(4, 4))
            SetName(GetMainTableLayout(Me), LoadObjectByIndex(954))
            SetRowCount2(GetMainTableLayout(Me), 1)
            AddRowStyle(GetRowStyles(GetMainTableLayout(Me)), New RowStyle(SizeType.Percent, 100.0!))
            SetSize(GetMainTableLayout(Me), New Size(1207, 36))
            SetTabIndex(GetMainTableLayout(Me), 9)
            '
            'PeriodLengthTextBox
            '
            SetAnchor(GetPeriodLengthTextBox(Me), AnchorStyles.Left)
            SetLocation(GetPeriodLengthTextBox(Me), New Point(87, 8))
            SetName(GetPeriodLengthTextBox(Me), LoadObjectByIndex(114942))
            SetSize(GetPeriodLengthTextBox(Me), New Size(45, 20))
            SetTabIndex(GetPeriodLengthTextBox(Me), 40)
            SetTextBoxText(GetPeriodLengthTextBox(Me), LoadObjectByIndex(114980))
            '
            'WindowLabel
            '
            SetAnchor(GetWindowLabel(Me), AnchorStyles.Left)
            SetLabelAutoSize(GetWindowLabel(Me), True)
            SetLocation(GetWindowLabel(Me), New Point(138, 11))
            SetName(GetWindowLabel(Me), LoadObjectByIndex(114990))
            SetSize(GetWindowLabel(Me), New Size(103, 13))
            SetTabIndex(GetWindowLabel(Me), 35)
            SetLabelText(GetWindowLabel(Me), LoadObjectByIndex(115014))
            '
            'WindowTextBox
            '
            SetAnchor(GetWindowTextBox(Me), AnchorStyles.Left)
            SetLocation(GetWindowTextBox(Me), New Point(247, 8))
            SetName(GetWindowTextBox(Me), LoadObjectByIndex(115058))
            SetSize(GetWindowTextBox(Me), New Size(32, 20))
            SetTabIndex(GetWindowTextBox(Me), 36)
            SetTextBoxText(GetWindowTextBox(Me), LoadObjectByIndex(5342))
            '
            'FontTextBox
            '
            SetAnchor(GetFontTextBox(Me), AnchorStyles.Left)
            SetLocation(GetFontTextBox(Me), New Point(358, 8))
            SetName(GetFontTextBox(Me), LoadObjectByIndex(115082))
            SetSize(GetFontTextBox(Me), New Size(36, 20))
            SetTabIndex(GetFontTextBox(Me), 39)
            SetTextBoxText(GetFontTextBox(Me), LoadObjectByIndex(2254))
            '
            'PeriodLengthLabel
            '
            SetAnchor(GetPeriodLengthLabel(Me), AnchorStyles.Left)
            SetLabelAutoSize(GetPeriodLengthLabel(Me), True)
            SetLocation(GetPeriodLengthLabel(Me), New Point(3, 11))
            SetName(GetPeriodLengthLabel(Me), LoadObjectByIndex(58954))
            SetSize(GetPeriodLengthLabel(Me), New Size(78, 13))
            SetTabIndex(GetPeriodLengthLabel(Me), 1)
            SetLabelText(GetPeriodLengthLabel(Me), LoadObjectByIndex(115106))
            '
            'TimeLabel
            '
            SetAnchor(GetTimeLabel(Me), AnchorStyles.Left)
            SetLabelAutoSize(GetTimeLabel(Me), True)
            SetLocation(GetTimeLabel(Me), New Point(285, 11))
            SetName(GetTimeLabel(Me), LoadObjectByIndex(115138))
            SetSize(GetTimeLabel(Me), New Size(67, 13))
            SetTabIndex(GetTimeLabel(Me), 37)
            SetLabelText(GetTimeLabel(Me), LoadObjectByIndex(115156))
            '
            'DetailsCheckBox
            '
            SetAnchor(GetDetailsCheckBox(Me), AnchorStyles.Left)
            SetButtonAutoSize(GetDetailsCheckBox(Me), True)
            SetLocation(GetDetailsCheckBox(Me), New Point(473, 9))
            SetName(GetDetailsCheckBox(Me), LoadObjectByIndex(115186))
            SetSize(GetDetailsCheckBox(Me), New Size(58, 17))
            SetTabIndex(GetDetailsCheckBox(Me), 41)
            SetButtonText(GetDetailsCheckBox(Me), LoadObjectByIndex(115210))
            SetButtonUseVisualStyleBackColor(GetDetailsCheckBox(Me), True)
            '
            'ProductsCheckBox
            '
            SetAnchor(GetProductsCheckBox(Me), AnchorStyles.Left)
            SetButtonAutoSize(GetProductsCheckBox(Me), True)
            SetLocation(GetProductsCheckBox(Me), New Point(400, 9))
            SetName(GetProductsCheckBox(Me), LoadObjectByIndex(115228))
            SetSize(GetProductsCheckBox(Me), New Size(67, 17))
            SetTabIndex(GetProductsCheckBox(Me), 42)
            SetButtonText(GetProductsCheckBox(Me), LoadObjectByIndex(2334))
            SetButtonUseVisualStyleBackColor(GetProductsCheckBox(Me), True)
            '
            'QuantitiesCheckBox
            '
            SetAnchor(GetQuantitiesCheckBox(Me), AnchorStyles.Left)
            SetButtonAutoSize(GetQuantitiesCheckBox(Me), True)
            SetLocation(GetQuantitiesCheckBox(Me), New Point(574, 9))
            SetName(GetQuantitiesCheckBox(Me), LoadObjectByIndex(115254))
            SetSize(GetQuantitiesCheckBox(Me), New Size(65, 17))
            SetTabIndex(GetQuantitiesCheckBox(Me), 43)
            SetButtonText(GetQuantitiesCheckBox(Me), LoadObjectByIndex(115276))
            SetButtonUseVisualStyleBackColor(GetQuantitiesCheckBox(Me), True)
            '
            'TabControl1
            '
            AddControl(GetControls(GetTabControl1(Me)), GetGanttTabPage(Me))
            AddControl(GetControls(GetTabControl1(Me)), GetDataTabPage(Me))
            SetLocation(GetTabControl1(Me), New Point(4, 44))
            SetName(GetTabControl1(Me), LoadObjectByIndex(1080))
            SetSelectedTabIndex(GetTabControl1(Me), 0)
            SetSize(GetTabControl1(Me), New Size(1207, 578))
            SetTabIndex(GetTabControl1(Me), 8)
            '
            'GanttTabPage
            '
            AddControl(GetControls(GetGanttTabPage(Me)), GetGanttControl(Me))
            SetTabPageLocation(GetGanttTabPage(Me), New Point(4, 22))
            SetName(GetGanttTabPage(Me), LoadObjectByIndex(115292))
            SetPadding(GetGanttTabPage(Me), New Padding(3))
            SetSize(GetGanttTabPage(Me), New Size(1199, 552))
            SetTabPageTabIndex(GetGanttTabPage(Me), 1)
            SetTabPageText(GetGanttTabPage(Me), LoadObjectByIndex(115320))
            SetTabPageUseVisualStyleBackColor(GetGanttTabPage(Me), True)
            '
            'GanttControl
            '
            SetBackColor(GetGanttControl(Me), GetWindowColor())
            SetConnectorsVisible(GetGanttControl(Me), POMGantt.ConnectorVisibility.Never)
            SetDock(GetGanttControl(Me), DockStyle.Fill)
            SetEarliestDate(GetGanttControl(Me), Double.NaN)
            SetFirstVisibleResource(GetGanttControl(Me), 1)
            SetLatestDate(GetGanttControl(Me), Double.NaN)
            SetLocation(GetGanttControl(Me), New Point(3, 3))
            SetMargin(GetGanttControl(Me), New Padding(0))
            SetName(GetGanttControl(Me), LoadObjectByIndex(20832))
            SetResourceSpan(GetGanttControl(Me), 0)
            SetSize(GetGanttControl(Me), New Size(1193, 546))
            SetSnapToPeriod(GetGanttControl(Me), True)
            SetStartDate(GetGanttControl(Me), Double.NaN)
            SetTabIndex(GetGanttControl(Me), 0)
            SetTimeSpan(GetGanttControl(Me), Double.NaN)
            '
            'DataTabPage
            '
            AddControl(GetControls(GetDataTabPage(Me)), GetGridControl(Me))
            SetTabPageLocation(GetDataTabPage(Me), New Point(4, 22))
            SetName(GetDataTabPage(Me), LoadObjectByIndex(115352))
            SetSize(GetDataTabPage(Me), New Size(1199, 552))
            SetTabPageTabIndex(GetDataTabPage(Me), 2)
            SetTabPageText(GetDataTabPage(Me), LoadObjectByIndex(43972))
            SetTabPageUseVisualStyleBackColor(GetDataTabPage(Me), True)
            '
            'Grid
            '
            SetColumnInfo(GetGridControl(Me), LoadObjectByIndex(115380))
            SetDock(GetGridControl(Me), DockStyle.Fill)
            SetLocation(GetGridControl(Me), New Point(0, 0))
            SetName(GetGridControl(Me), LoadObjectByIndex(115428))
            SetDefaultSize(GetRows(GetGridControl(Me)), 19)
            SetSize(GetGridControl(Me), New Size(1199, 552))
            SetTabIndex(GetGridControl(Me), 0)
            '
            'MenuStrip
            '
            AddToolStripItems(GetToolStripItems(GetMenuStrip(Me)), New ToolStripItem() {GetFileToolStripMenuItem(Me), GetRedrawToolStripMenuItem(Me), GetExitToolStripMenuItem(Me)})
            SetLocation(GetMenuStrip(Me), New Point(0, 0))
            SetName(GetMenuStrip(Me), LoadObjectByIndex(58))
            SetSize(GetMenuStrip(Me), New Size(1215, 24))
            SetTabIndex(GetMenuStrip(Me), 10)
            SetText(GetMenuStrip(Me), LoadObjectByIndex(58))
            '
            'FileToolStripMenuItem
            '
            AddToolStripItems(GetDropDownItems(GetFileToolStripMenuItem(Me)), New ToolStripItem() {GetOpenToolStripMenuItem(Me)})
            SetToolStripItemName(GetFileToolStripMenuItem(Me), LoadObjectByIndex(82))
            SetToolStripItemSize(GetFileToolStripMenuItem(Me), New Size(46, 20))
            SetToolStripItemText(GetFileToolStripMenuItem(Me), LoadObjectByIndex(57774))
            '
            'OpenToolStripMenuItem
            '
            SetToolStripItemName(GetOpenToolStripMenuItem(Me), LoadObjectByIndex(146))
            SetToolStripItemSize(GetOpenToolStripMenuItem(Me), New Size(111, 22))
            SetToolStripItemText(GetOpenToolStripMenuItem(Me), LoadObjectByIndex(196))
            '
            'RedrawToolStripMenuItem
            '
            SetToolStripItemName(GetRedrawToolStripMenuItem(Me), LoadObjectByIndex(115436))
            SetToolStripItemSize(GetRedrawToolStripMenuItem(Me), New Size(91, 20))
            SetToolStripItemText(GetRedrawToolStripMenuItem(Me), LoadObjectByIndex(115496))
            '
            'ExitToolStripMenuItem
            '
            SetToolStripItemName(GetExitToolStripMenuItem(Me), LoadObjectByIndex(696))
            SetToolStripItemSize(GetExitToolStripMenuItem(Me), New Size(45, 20))
            SetToolStripItemText(GetExitToolStripMenuItem(Me), LoadObjectByIndex(27348))
            '
            'ChartContextMenu
            '
            AddToolStripItems(GetToolStripItems(GetChartContextMenu(Me)), New ToolStripItem() {GetSaveGanttChartToolStripMenuItem(Me), GetCopyGanttChartToolStripMenuItem(Me), GetPrintGanttChartToolStripMenuItem(Me), GetToolStripSeparator1(Me), GetZoomInToolStripMenuItem(Me), GetZoomOutToolStripMenuItem(Me)})
            SetName(GetChartContextMenu(Me), LoadObjectByIndex(20854))
            SetSize(GetChartContextMenu(Me), New Size(192, 120))
            '
            'SaveGanttChartToolStripMenuItem
            '
            SetToolStripItemName(GetSaveGanttChartToolStripMenuItem(Me), LoadObjectByIndex(21004))
            SetToolStripItemSize(GetSaveGanttChartToolStripMenuItem(Me), New Size(191, 22))
            SetToolStripItemText(GetSaveGanttChartToolStripMenuItem(Me), LoadObjectByIndex(97772))
            '
            'CopyGanttChartToolStripMenuItem
            '
            SetToolStripItemName(GetCopyGanttChartToolStripMenuItem(Me), LoadObjectByIndex(21146))
            SetToolStripItemSize(GetCopyGanttChartToolStripMenuItem(Me), New Size(191, 22))
            SetToolStripItemText(GetCopyGanttChartToolStripMenuItem(Me), LoadObjectByIndex(21220))
            '
            'PrintGanttChartToolStripMenuItem
            '
            SetToolStripItemName(GetPrintGanttChartToolStripMenuItem(Me), LoadObjectByIndex(21266))
            SetToolStripItemSize(GetPrintGanttChartToolStripMenuItem(Me), New Size(191, 22))
            SetToolStripItemText(GetPrintGanttChartToolStripMenuItem(Me), LoadObjectByIndex(21338))
            '
            'ToolStripSeparator1
            '
            SetToolStripItemName(GetToolStripSeparator1(Me), LoadObjectByIndex(21382))
            SetToolStripItemSize(GetToolStripSeparator1(Me), New Size(188, 6))
            '
            'ZoomInToolStripMenuItem
            '
            SetToolStripItemName(GetZoomInToolStripMenuItem(Me), LoadObjectByIndex(21422))
            SetToolStripItemSize(GetZoomInToolStripMenuItem(Me), New Size(191, 22))
            SetToolStripItemText(GetZoomInToolStripMenuItem(Me), LoadObjectByIndex(21494))
            '
            'ZoomOutToolStripMenuItem
            '
            SetToolStripItemName(GetZoomOutToolStripMenuItem(Me), LoadObjectByIndex(21536))
            SetToolStripItemSize(GetZoomOutToolStripMenuItem(Me), New Size(191, 22))
            SetToolStripItemText(GetZoomOutToolStripMenuItem(Me), LoadObjectByIndex(21610))
            '
            'MainContextMenu
            '
            AddToolStripItems(GetToolStripItems(GetMainContextMenu(Me)), New ToolStripItem() {GetCopyToolStripMenuItem(Me), GetCopyTeXFormatToolStripMenuItem(Me), GetSaveExcelFileToolStripMenuItem(Me), GetPrintToolStripMenuItem(Me)})
            SetName(GetMainContextMenu(Me), LoadObjectByIndex(1728))
            SetShowImageMargin(GetMainContextMenu(Me), False)
            SetSize(GetMainContextMenu(Me), New Size(169, 92))
            '
            'CopyToolStripMenuItem
            '
            SetToolStripItemName(GetCopyToolStripMenuItem(Me), LoadObjectByIndex(1766))
            SetToolStripItemSize(GetCopyToolStripMenuItem(Me), New Size(168, 22))
            SetToolStripItemText(GetCopyToolStripMenuItem(Me), LoadObjectByIndex(1820))
            '
            'CopyTeXFormatToolStripMenuItem
            '
            SetToolStripItemName(GetCopyTeXFormatToolStripMenuItem(Me), LoadObjectByIndex(1840))
            SetToolStripItemSize(GetCopyTeXFormatToolStripMenuItem(Me), New Size(168, 22))
            SetToolStripItemText(GetCopyTeXFormatToolStripMenuItem(Me), LoadObjectByIndex(1920))
            '
            'SaveExcelFileToolStripMenuItem
            '
            SetToolStripItemName(GetSaveExcelFileToolStripMenuItem(Me), LoadObjectByIndex(1966))
            SetToolStripItemSize(GetSaveExcelFileToolStripMenuItem(Me), New Size(168, 22))
            SetToolStripItemText(GetSaveExcelFileToolStripMenuItem(Me), LoadObjectByIndex(2042))
            '
            'PrintToolStripMenuItem
            '
            SetToolStripItemName(GetPrintToolStripMenuItem(Me), LoadObjectByIndex(2088))
            SetToolStripItemSize(GetPrintToolStripMenuItem(Me), New Size(168, 22))
            SetToolStripItemText(GetPrintToolStripMenuItem(Me), LoadObjectByIndex(2140))
            '
            'Gantt
            '
            SetAutoScaleDimensions(Me, New SizeF(6.0!, 13.0!))
            SetAutoScaleMode(Me, AutoScaleMode.Font)
            SetFormClientSize(Me, New Size(1215, 650))
            AddControl(GetControlCollection(Me), GetSizerControl(Me))
            AddControl(GetControlCollection(Me), GetMenuStrip(Me))
            SetFormMainMenuStrip(Me, GetMenuStrip(Me))
            SetControlName(Me, LoadObjectByIndex(115524))
            SetFormText(Me, LoadObjectByIndex(115538))
            EndInitializing(GetSizerControl(Me))
            ResumeSizerLayout(GetSizerControl(Me), False)
            ResumeControlLayout(GetMainTableLayout(Me), False)
            PerformControlLayout(GetMainTableLayout(Me))
            ResumeControlLayout(GetTabControl1(Me), False)
            ResumeControlLayout(GetGanttTabPage(Me), False)
            ResumeControlLayout(GetDataTabPage(Me), False)
            EndInitializing(GetGridControl(Me))
            ResumeControlLayout(GetMenuStrip(Me), False)
            PerformControlLayout(GetMenuStrip(Me))
            ResumeControlLayout(GetChartContextMenu(Me), False)
            ResumeControlLayout(GetMainContextMenu(Me), False)
            ResumeContainerLayout(Me, False)
            PerformContainerLayout(Me)
        End Sub

    End Class
End Namespace
