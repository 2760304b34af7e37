Namespace PMT
Partial Class StaticUncertaintyRollend
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        _components = New System.ComponentModel.Container()
        SetSaveDialog(Me, New SaveFileDialog())
        SetErrorProvider(Me, New ErrorProvider(_components))
        SetImageContextMenu(Me, New ContextMenuStrip(_components))
        SetSaveAsWmfMenuItem(Me, New ToolStripMenuItem())
        SetCopyMenuItem(Me, New ToolStripMenuItem())
        SetPrintMenuItem(Me, New ToolStripMenuItem())
        SetMainMenuStrip(Me, New MenuStrip())
        SetMenuItem1(Me, New ToolStripMenuItem())
        SetMenuItem2(Me, New ToolStripMenuItem())
        SetMenuItem3(Me, New ToolStripMenuItem())
        SetMenuItem4(Me, New ToolStripMenuItem())
        SetMenuItem5(Me, New ToolStripMenuItem())
        SetMenuItem6(Me, New ToolStripMenuItem())
        SetMenuItem7(Me, New ToolStripMenuItem())
        SetMenuItem8(Me, New ToolStripMenuItem())
        SetMenuItem9(Me, New ToolStripMenuItem())
        SetMenuItem10(Me, New ToolStripMenuItem())
        SetMenuItem11(Me, New ToolStripMenuItem())
        SetSecondContextMenu(Me, New ContextMenuStrip(_components))
        SetContextMenuItem1(Me, New ToolStripMenuItem())
        SetContextMenuItem2(Me, New ToolStripMenuItem())
        SetContextMenuItem3(Me, New ToolStripMenuItem())
        SetContextMenuItem4(Me, New ToolStripMenuItem())
        SetSizer(Me, New C1.Win.C1Sizer.C1Sizer())
        SetTablePanel(Me, New TableLayoutPanel())
        SetLabel1(Me, New Label())
        SetTextBox1(Me, New TextBox())
        SetLabel2(Me, New Label())
        SetLabel3(Me, New Label())
        SetTextBox2(Me, New TextBox())
        SetTextBox3(Me, New TextBox())
        SetLabel4(Me, New Label())
        SetLabel5(Me, New Label())
        SetTextBox4(Me, New TextBox())
        SetLabel6(Me, New Label())
        SetTextBox5(Me, New TextBox())
        SetFirstButton(Me, New Button())
        SetTextBox6(Me, New TextBox())
        SetTextBox7(Me, New TextBox())
        SetLabel7(Me, New Label())
        SetTextBox8(Me, New TextBox())
        SetLabel8(Me, New Label())
        SetTextBox9(Me, New TextBox())
        SetLabel9(Me, New Label())
        SetTabControl(Me, New TabControl())
        SetTabPage1(Me, New TabPage())
        SetGrid1(Me, New C1.Win.C1FlexGrid.C1FlexGrid())
        SetTabPage2(Me, New TabPage())
        SetGrid2(Me, New C1.Win.C1FlexGrid.C1FlexGrid())
        SetOpenDialog(Me, New OpenFileDialog())
        SetStatusLabel(Me, New ToolStripStatusLabel())
        SetProgressBar(Me, New ToolStripProgressBar())
        SetStatusStrip(Me, New StatusStrip())
        BeginInitializing(GetErrorProvider(Me))
        SuspendControlLayout(GetImageContextMenu(Me))
        SuspendControlLayout(GetMainMenuStrip(Me))
        SuspendControlLayout(GetSecondContextMenu(Me))
        BeginInitializing(GetSizer(Me))
        SuspendSizerLayout(GetSizer(Me))
        SuspendControlLayout(GetTablePanel(Me))
        SuspendControlLayout(GetTabControl(Me))
        SuspendControlLayout(GetFirstTabPage(Me))
        BeginInitializing(GetFirstGrid(Me))
        SuspendControlLayout(GetSecondTabPage(Me))
        BeginInitializing(GetSecondGrid(Me))
        SuspendControlLayout(GetStatusStrip(Me))
        SuspendFormLayout(Me)
        '
        'ErrorProvider
        '
        SetErrorContainer(GetErrorProvider(Me), Me)
        '
        'ImageContextMenu
        '
        SetImageScalingSize(GetImageContextMenu(Me), New Size(20, 20))
        AddToolStripItems(GetToolStripItems(GetImageContextMenu(Me)), New ToolStripItem() {GetImageMenuItem1(Me), GetImageMenuItem2(Me), GetImageMenuItem3(Me)})
        SetComponentName(GetImageContextMenu(Me), LookupString(1414))
        SetControlSize(GetImageContextMenu(Me), New Size(149, 70))
        SetItemName(GetImageMenuItem1(Me), LookupString(31962))
        SetItemSize(GetImageMenuItem1(Me), New Size(148, 22))
        SetItemText(GetImageMenuItem1(Me), LookupString(1516))
        SetItemName(GetImageMenuItem2(Me), LookupString(1548))
        SetItemSize(GetImageMenuItem2(Me), New Size(148, 22))
        SetItemText(GetImageMenuItem2(Me), LookupString(1610))
        SetItemName(GetImageMenuItem3(Me), LookupString(1640))
        SetItemSize(GetImageMenuItem3(Me), New Size(148, 22))
        SetItemText(GetImageMenuItem3(Me), LookupString(1700))
        '
        'MainMenuStrip
        '
        SetImageScalingSize(GetMainMenuStrip(Me), New Size(20, 20))
        AddToolStripItems(GetToolStripItems(GetMainMenuStrip(Me)), New ToolStripItem() {GetFirstMenu(Me), GetSecondMenu(Me), GetThirdMenu(Me), GetFourthMenu(Me)})
        SetControlLocation(GetMainMenuStrip(Me), New Point(0, 0))
        SetComponentName(GetMainMenuStrip(Me), LookupString(58))
        SetControlSize(GetMainMenuStrip(Me), New Size(1124, 24))
        SetTabIndex(GetMainMenuStrip(Me), 4)
        SetControlText(GetMainMenuStrip(Me), LookupString(58))
        AddToolStripItems(GetDropDownItems(GetFirstMenu(Me)), New ToolStripItem() {GetFirstMenuItem1(Me), GetFirstMenuItem2(Me)})
        SetItemName(GetFirstMenu(Me), LookupString(82))
        SetItemSize(GetFirstMenu(Me), New Size(46, 20))
        SetItemText(GetFirstMenu(Me), LookupString(130))
        SetItemName(GetFirstMenuItem1(Me), LookupString(146))
        SetItemSize(GetFirstMenuItem1(Me), New Size(126, 22))
        SetItemText(GetFirstMenuItem1(Me), LookupString(196))
        SetItemName(GetFirstMenuItem2(Me), LookupString(212))
        SetItemSize(GetFirstMenuItem2(Me), New Size(126, 22))
        SetItemText(GetFirstMenuItem2(Me), LookupString(268))
        AddToolStripItems(GetDropDownItems(GetSecondMenu(Me)), New ToolStripItem() {GetSecondMenuItem1(Me), GetSecondMenuItem2(Me), GetSecondMenuItem3(Me), GetSecondMenuItem4(Me), GetSecondMenuItem5(Me)})
        SetItemName(GetSecondMenu(Me), LookupString(290))
        SetItemSize(GetSecondMenu(Me), New Size(65, 20))
        SetItemText(GetSecondMenu(Me), LookupString(346))
        SetItemName(GetSecondMenuItem1(Me), LookupString(370))
        SetItemSize(GetSecondMenuItem1(Me), New Size(178, 22))
        SetItemText(GetSecondMenuItem1(Me), LookupString(426))
        SetItemName(GetSecondMenuItem2(Me), LookupString(452))
        SetItemSize(GetSecondMenuItem2(Me), New Size(178, 22))
        SetItemText(GetSecondMenuItem2(Me), LookupString(508))
        SetItemName(GetSecondMenuItem3(Me), LookupString(534))
        SetItemSize(GetSecondMenuItem3(Me), New Size(178, 22))
        SetItemText(GetSecondMenuItem3(Me), LookupString(590))
        SetItemName(GetSecondMenuItem4(Me), LookupString(292086))
        SetItemSize(GetSecondMenuItem4(Me), New Size(178, 22))
        SetItemText(GetSecondMenuItem4(Me), LookupString(292144))
        SetItemName(GetSecondMenuItem5(Me), LookupString(292168))
        SetItemSize(GetSecondMenuItem5(Me), New Size(178, 22))
        SetItemText(GetSecondMenuItem5(Me), LookupString(292242))
        SetItemName(GetThirdMenu(Me), LookupString(110458))
        SetItemSize(GetThirdMenu(Me), New Size(79, 20))
        SetItemText(GetThirdMenu(Me), LookupString(110516))
        SetItemName(GetFourthMenu(Me), LookupString(696))
        SetItemSize(GetFourthMenu(Me), New Size(45, 20))
        SetItemText(GetFourthMenu(Me), LookupString(742))
        '
        'SecondContextMenu
        '
        SetImageScalingSize(GetSecondContextMenu(Me), New Size(20, 20))
        AddToolStripItems(GetToolStripItems(GetSecondContextMenu(Me)), New ToolStripItem() {GetContextMenuItem1(Me), GetContextMenuItem2(Me), GetContextMenuItem3(Me), GetContextMenuItem4(Me)})
        SetComponentName(GetSecondContextMenu(Me), LookupString(1728))
        SetShowImageMargin(GetSecondContextMenu(Me), False)
        SetControlSize(GetSecondContextMenu(Me), New Size(169, 92))
        SetItemName(GetContextMenuItem1(Me), LookupString(1766))
        SetItemSize(GetContextMenuItem1(Me), New Size(168, 22))
        SetItemText(GetContextMenuItem1(Me), LookupString(1820))
        SetItemName(GetContextMenuItem2(Me), LookupString(1840))
        SetItemSize(GetContextMenuItem2(Me), New Size(168, 22))
        SetItemText(GetContextMenuItem2(Me), LookupString(1920))
        SetItemName(GetContextMenuItem3(Me), LookupString(1966))
        SetItemSize(GetContextMenuItem3(Me), New Size(168, 22))
        SetItemText(GetContextMenuItem3(Me), LookupString(2042))
        SetItemName(GetContextMenuItem4(Me), LookupString(2088))
        SetItemSize(GetContextMenuItem4(Me), New Size(168, 22))
        SetItemText(GetContextMenuItem4(Me), LookupString(2140))
        '
        'Sizer
        '
        AddControl(GetChildControls(GetSizer(Me)), GetTablePanel(Me))
        AddControl(GetChildControls(GetSizer(Me)), GetTabControl(Me))
        SetControlDock(GetSizer(Me), DockStyle.Fill)
        SetSizerGridDefinition(GetSizer(Me), LookupString(290926))
        SetImeMode(GetSizer(Me), ImeMode.NoControl)
        SetControlLocation(GetSizer(Me), New Point(0, 24))
        SetComponentName(GetSizer(Me), LookupString(934))
        SetControlSize(GetSizer(Me), New Size(1124, 525))
        SetTabIndex(GetSizer(Me), 6)
        SetTabStop(GetSizer(Me), False)
        '
        'TablePanel
        '
        SetControlAnchor(GetTablePanel(Me), AnchorStyles.Left)
        SetTableColumnCount(GetTablePanel(Me), 14)
        AddTableColumnStyle(GetTableColumnStyles(GetTablePanel(Me)), New ColumnStyle())
        AddTableColumnStyle(GetTableColumnStyles(GetTablePanel(Me)), New ColumnStyle())
        AddTableColumnStyle(GetTableColumnStyles(GetTablePanel(Me)), New ColumnStyle())
        AddTableColumnStyle(GetTableColumnStyles(GetTablePanel(Me)), New ColumnStyle())
        AddTableColumnStyle(GetTableColumnStyles(GetTablePanel(Me)), New ColumnStyle())
        AddTableColumnStyle(GetTableColumnStyles(GetTablePanel(Me)), New ColumnStyle())
        AddTableColumnStyle(GetTableColumnStyles(GetTablePanel(Me)), New ColumnStyle())
        AddTableColumnStyle(GetTableColumnStyles(GetTablePanel(Me)), New ColumnStyle())
        AddTableColumnStyle(GetTableColumnStyles(GetTablePanel(Me)), New ColumnStyle())
        AddTableColumnStyle(GetTableColumnStyles(GetTablePanel(Me)), New ColumnStyle())
        AddTableColumnStyle(GetTableColumnStyles(GetTablePanel(Me)), New ColumnStyle())
        AddTableColumnStyle(GetTableColumnStyles(GetTablePanel(Me)), New ColumnStyle())
        AddTableColumnStyle(GetTableColumnStyles(GetTablePanel(Me)), New ColumnStyle())
        AddTableColumnStyle(GetTableColumnStyles(GetTablePanel(Me)), New ColumnStyle())
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetTbStartLabel(Me), 0, 2)
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetCvBox(Me), 5, 0)
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetCvLabel(Me), 4, 0)
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetPeriodCountLabel(Me), 0, 0)
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetNpBox(Me), 1, 0)
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetSBox(Me), 7, 0)
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetSetupCostLabel(Me), 6, 0)
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetServiceLevelLabel(Me), 0, 1)
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetBetaTarget(Me), 1, 1)
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetHoldingCostLabel(Me), 6, 1)
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetHBox(Me), 7, 1)
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetFirstButton(Me), 13, 0)
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetTbStart(Me), 1, 2)
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetTbEnde(Me), 5, 2)
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetTbEndeLabel(Me), 4, 2)
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetIn0Box(Me), 7, 2)
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetOpeningStockLabel(Me), 6, 2)
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetRepBox(Me), 13, 2)
        AddTableControl(GetTableControls(GetTablePanel(Me)), GetReplicationsLabel(Me), 13, 1)
        SetControlLocation(GetTablePanel(Me), New Point(4, 4))
        SetComponentName(GetTablePanel(Me), LookupString(954))
        SetTableRowCount(GetTablePanel(Me), 3)
        AddTableRowStyle(GetTableRowStyles(GetTablePanel(Me)), New RowStyle(SizeType.Percent, 50.0F))
        AddTableRowStyle(GetTableRowStyles(GetTablePanel(Me)), New RowStyle(SizeType.Percent, 50.0F))
        AddTableRowStyle(GetTableRowStyles(GetTablePanel(Me)), New RowStyle())
        SetControlSize(GetTablePanel(Me), New Size(1116, 88))
        SetTabIndex(GetTablePanel(Me), 7)
        '
        'TbStartLabel
        '
        SetControlAnchor(GetTbStartLabel(Me), AnchorStyles.Left)
        SetLabelAutoSize(GetTbStartLabel(Me), True)
        SetControlLocation(GetTbStartLabel(Me), New Point(3, 68))
        SetComponentName(GetTbStartLabel(Me), LookupString(292284))
        SetControlSize(GetTbStartLabel(Me), New Size(32, 13))
        SetTabIndex(GetTbStartLabel(Me), 20)
        SetLabelText(GetTbStartLabel(Me), LookupString(292308))
        '
        'CvBox
        '
        SetControlAnchor(GetCvBox(Me), AnchorStyles.Left)
        SetControlLocation(GetCvBox(Me), New Point(208, 5))
        SetComponentName(GetCvBox(Me), LookupString(288496))
        SetControlSize(GetCvBox(Me), New Size(57, 20))
        SetTabIndex(GetCvBox(Me), 7)
        '
        'CvLabel
        '
        SetControlAnchor(GetCvLabel(Me), AnchorStyles.Left)
        SetLabelAutoSize(GetCvLabel(Me), True)
        SetControlLocation(GetCvLabel(Me), New Point(167, 9))
        SetComponentName(GetCvLabel(Me), LookupString(288472))
        SetControlSize(GetCvLabel(Me), New Size(24, 13))
        SetTabIndex(GetCvLabel(Me), 6)
        SetLabelText(GetCvLabel(Me), LookupString(288486))
        '
        'PeriodCountLabel
        '
        SetControlAnchor(GetPeriodCountLabel(Me), AnchorStyles.Left)
        SetLabelAutoSize(GetPeriodCountLabel(Me), True)
        SetControlLocation(GetPeriodCountLabel(Me), New Point(3, 9))
        SetComponentName(GetPeriodCountLabel(Me), LookupString(4948))
        SetControlSize(GetPeriodCountLabel(Me), New Size(87, 13))
        SetTabIndex(GetPeriodCountLabel(Me), 0)
        SetLabelText(GetPeriodCountLabel(Me), LookupString(44182))
        '
        'NpBox
        '
        SetControlAnchor(GetNpBox(Me), AnchorStyles.Left)
        SetControlLocation(GetNpBox(Me), New Point(96, 5))
        SetComponentName(GetNpBox(Me), LookupString(1066))
        SetControlSize(GetNpBox(Me), New Size(44, 20))
        SetTabIndex(GetNpBox(Me), 1)
        '
        'SBox
        '
        SetControlAnchor(GetSBox(Me), AnchorStyles.Left)
        SetControlLocation(GetSBox(Me), New Point(403, 5))
        SetComponentName(GetSBox(Me), LookupString(288668))
        SetControlSize(GetSBox(Me), New Size(65, 20))
        SetTabIndex(GetSBox(Me), 11)
        SetTextBoxText(GetSBox(Me), LookupString(50762))
        '
        'SetupCostLabel
        '
        SetControlAnchor(GetSetupCostLabel(Me), AnchorStyles.Left)
        SetLabelAutoSize(GetSetupCostLabel(Me), True)
        SetControlLocation(GetSetupCostLabel(Me), New Point(279, 9))
        SetComponentName(GetSetupCostLabel(Me), LookupString(276024))
        SetControlSize(GetSetupCostLabel(Me), New Size(72, 13))
        SetTabIndex(GetSetupCostLabel(Me), 8)
        SetLabelText(GetSetupCostLabel(Me), LookupString(288510))
        '
        'ServiceLevelLabel
        '
        SetControlAnchor(GetServiceLevelLabel(Me), AnchorStyles.Left)
        SetLabelAutoSize(GetServiceLevelLabel(Me), True)
        SetControlLocation(GetServiceLevelLabel(Me), New Point(3, 40))
        SetComponentName(GetServiceLevelLabel(Me), LookupString(288392))
        SetControlSize(GetServiceLevelLabel(Me), New Size(76, 13))
        SetTabIndex(GetServiceLevelLabel(Me), 4)
        SetLabelText(GetServiceLevelLabel(Me), LookupString(284968))
        '
        'BetaTarget
        '
        SetControlAnchor(GetBetaTarget(Me), AnchorStyles.Left)
        SetControlLocation(GetBetaTarget(Me), New Point(96, 36))
        SetComponentName(GetBetaTarget(Me), LookupString(288452))
        SetControlSize(GetBetaTarget(Me), New Size(65, 20))
        SetTabIndex(GetBetaTarget(Me), 3)
        '
        'HoldingCostLabel
        '
        SetControlAnchor(GetHoldingCostLabel(Me), AnchorStyles.Left)
        SetLabelAutoSize(GetHoldingCostLabel(Me), True)
        SetControlLocation(GetHoldingCostLabel(Me), New Point(279, 40))
        SetComponentName(GetHoldingCostLabel(Me), LookupString(276056))
        SetControlSize(GetHoldingCostLabel(Me), New Size(78, 13))
        SetTabIndex(GetHoldingCostLabel(Me), 9)
        SetLabelText(GetHoldingCostLabel(Me), LookupString(288540))
        '
        'HBox
        '
        SetTextBoxAcceptsReturn(GetHBox(Me), True)
        SetControlAnchor(GetHBox(Me), AnchorStyles.Left)
        SetControlLocation(GetHBox(Me), New Point(403, 36))
        SetComponentName(GetHBox(Me), LookupString(288572))
        SetTextBoxScrollBars(GetHBox(Me), ScrollBars.Horizontal)
        SetControlSize(GetHBox(Me), New Size(65, 20))
        SetTabIndex(GetHBox(Me), 10)
        SetTextBoxText(GetHBox(Me), LookupString(28086))
        '
        'FirstButton
        '
        SetControlAnchor(GetFirstButton(Me), AnchorStyles.Left)
        SetControlLocation(GetFirstButton(Me), New Point(474, 3))
        SetComponentName(GetFirstButton(Me), LookupString(5022))
        SetControlSize(GetFirstButton(Me), New Size(80, 25))
        SetTabIndex(GetFirstButton(Me), 5)
        SetButtonText(GetFirstButton(Me), LookupString(672))
        SetButtonVisualStyle(GetFirstButton(Me), True)
        '
        'TbStart
        '
        SetControlAnchor(GetTbStart(Me), AnchorStyles.Left)
        SetControlLocation(GetTbStart(Me), New Point(96, 65))
        SetComponentName(GetTbStart(Me), LookupString(292324))
        SetControlSize(GetTbStart(Me), New Size(65, 20))
        SetTabIndex(GetTbStart(Me), 17)
        SetTextBoxText(GetTbStart(Me), LookupString(28086))
        '
        'TbEnde
        '
        SetControlAnchor(GetTbEnde(Me), AnchorStyles.Left)
        SetControlLocation(GetTbEnde(Me), New Point(208, 65))
        SetComponentName(GetTbEnde(Me), LookupString(292342))
        SetControlSize(GetTbEnde(Me), New Size(65, 20))
        SetTabIndex(GetTbEnde(Me), 18)
        SetTextBoxText(GetTbEnde(Me), LookupString(2200))
        '
        'TbEndeLabel
        '
        SetControlAnchor(GetTbEndeLabel(Me), AnchorStyles.Left)
        SetLabelAutoSize(GetTbEndeLabel(Me), True)
        SetControlLocation(GetTbEndeLabel(Me), New Point(167, 68))
        SetComponentName(GetTbEndeLabel(Me), LookupString(292358))
        SetControlSize(GetTbEndeLabel(Me), New Size(35, 13))
        SetTabIndex(GetTbEndeLabel(Me), 19)
        SetLabelText(GetTbEndeLabel(Me), LookupString(292380))
        '
        'In0Box
        '
        SetControlAnchor(GetIn0Box(Me), AnchorStyles.Left)
        SetControlLocation(GetIn0Box(Me), New Point(403, 65))
        SetComponentName(GetIn0Box(Me), LookupString(292394))
        SetControlSize(GetIn0Box(Me), New Size(57, 20))
        SetTabIndex(GetIn0Box(Me), 16)
        SetTextBoxText(GetIn0Box(Me), LookupString(2254))
        '
        'OpeningStockLabel
        '
        SetControlAnchor(GetOpeningStockLabel(Me), AnchorStyles.Left)
        SetLabelAutoSize(GetOpeningStockLabel(Me), True)
        SetControlLocation(GetOpeningStockLabel(Me), New Point(279, 68))
        SetComponentName(GetOpeningStockLabel(Me), LookupString(292410))
        SetControlSize(GetOpeningStockLabel(Me), New Size(118, 13))
        SetTabIndex(GetOpeningStockLabel(Me), 15)
        SetLabelText(GetOpeningStockLabel(Me), LookupString(292448))
        '
        'RepBox
        '
        SetTextBoxAcceptsReturn(GetRepBox(Me), True)
        SetControlAnchor(GetRepBox(Me), AnchorStyles.Left)
        SetControlEnabled(GetRepBox(Me), False)
        SetControlLocation(GetRepBox(Me), New Point(474, 65))
        SetComponentName(GetRepBox(Me), LookupString(288652))
        SetTextBoxScrollBars(GetRepBox(Me), ScrollBars.Horizontal)
        SetControlSize(GetRepBox(Me), New Size(69, 20))
        SetTabIndex(GetRepBox(Me), 13)
        SetTextBoxText(GetRepBox(Me), LookupString(28086))
        '
        'ReplicationsLabel
        '
        SetControlAnchor(GetReplicationsLabel(Me), AnchorStyles.Left)
        SetLabelAutoSize(GetReplicationsLabel(Me), True)
        SetControlLocation(GetReplicationsLabel(Me), New Point(474, 40))
        SetComponentName(GetReplicationsLabel(Me), LookupString(288584))
        SetControlSize(GetReplicationsLabel(Me), New Size(75, 13))
        SetTabIndex(GetReplicationsLabel(Me), 12)
        SetLabelText(GetReplicationsLabel(Me), LookupString(288620))
        '
        'TabControl
        '
        AddControl(GetChildControls(GetTabControl(Me)), GetFirstTabPage(Me))
        AddControl(GetChildControls(GetTabControl(Me)), GetSecondTabPage(Me))
        SetControlLocation(GetTabControl(Me), New Point(4, 96))
        SetComponentName(GetTabControl(Me), LookupString(1080))
        SetTabSelectedIndex(GetTabControl(Me), 0)
        SetControlSize(GetTabControl(Me), New Size(1116, 425))
        SetTabIndex(GetTabControl(Me), 0)
        '
        'FirstTabPage
        '
        AddControl(GetChildControls(GetFirstTabPage(Me)), GetFirstGrid(Me))
        SetTabPageLocation(GetFirstTabPage(Me), New Point(4, 22))
        SetComponentName(GetFirstTabPage(Me), LookupString(1106))
        SetControlPadding(GetFirstTabPage(Me), New Padding(3))
        SetControlSize(GetFirstTabPage(Me), New Size(1108, 399))
        SetTabPageIndex(GetFirstTabPage(Me), 0)
        SetTabPageTitle(GetFirstTabPage(Me), LookupString(43972))
        SetTabPageVisualStyle(GetFirstTabPage(Me), True)
        '
        'FirstGrid
        '
        SetGridColumnInfo(GetFirstGrid(Me), LookupString(20588))
        SetControlDock(GetFirstGrid(Me), DockStyle.Fill)
        SetControlLocation(GetFirstGrid(Me), New Point(3, 3))
        SetComponentName(GetFirstGrid(Me), LookupString(288680))
        SetControlSize(GetFirstGrid(Me), New Size(1102, 393))
        SetTabIndex(GetFirstGrid(Me), 0)
        '
        'SecondTabPage
        '
        AddControl(GetChildControls(GetSecondTabPage(Me)), GetSecondGrid(Me))
        SetTabPageLocation(GetSecondTabPage(Me), New Point(4, 22))
        SetComponentName(GetSecondTabPage(Me), LookupString(4676))
        SetControlSize(GetSecondTabPage(Me), New Size(1108, 399))
        SetTabPageIndex(GetSecondTabPage(Me), 3)
        SetTabPageTitle(GetSecondTabPage(Me), LookupString(84270))
        SetTabPageVisualStyle(GetSecondTabPage(Me), True)
        '
        'SecondGrid
        '
        SetGridColumnInfo(GetSecondGrid(Me), LookupString(20588))
        SetControlDock(GetSecondGrid(Me), DockStyle.Fill)
        SetControlLocation(GetSecondGrid(Me), New Point(0, 0))
        SetComponentName(GetSecondGrid(Me), LookupString(288690))
        SetControlSize(GetSecondGrid(Me), New Size(1108, 399))
        SetTabIndex(GetSecondGrid(Me), 1)
        '
        'StatusLabel
        '
        SetItemName(GetStatusLabel(Me), LookupString(5068))
        SetItemSize(GetStatusLabel(Me), New Size(119, 17))
        SetItemText(GetStatusLabel(Me), LookupString(5068))
        '
        'ProgressBar
        '
        SetItemName(GetProgressBar(Me), LookupString(287512))
        SetToolStripHostSize(GetProgressBar(Me), New Size(300, 16))
        '
        'StatusStrip
        '
        SetImageScalingSize(GetStatusStrip(Me), New Size(20, 20))
        AddToolStripItems(GetToolStripItems(GetStatusStrip(Me)), New ToolStripItem() {GetStatusLabel(Me), GetProgressBar(Me)})
        SetControlLocation(GetStatusStrip(Me), New Point(0, 549))
        SetComponentName(GetStatusStrip(Me), LookupString(5040))
        SetControlSize(GetStatusStrip(Me), New Size(1124, 22))
        SetTabIndex(GetStatusStrip(Me), 5)
        SetControlText(GetStatusStrip(Me), LookupString(5040))
        '
        'StaticUncertaintyRollend
        '
        SetContainerScaleDimensions(Me, New SizeF(6.0F, 13.0F))
        SetAutoScaleMode(Me, AutoScaleMode.Font)
        SetFormClientSize(Me, New Size(1124, 571))
        AddControl(GetControlCollection(Me), GetSizer(Me))
        AddControl(GetControlCollection(Me), GetStatusStrip(Me))
        AddControl(GetControlCollection(Me), GetMainMenuStrip(Me))
        SetControlName(Me, LookupString(128728))
        SetFormTitle(Me, LookupString(250442))
        EndInitializing(GetErrorProvider(Me))
        ResumeControlLayout(GetImageContextMenu(Me), False)
        ResumeControlLayout(GetMainMenuStrip(Me), False)
        PerformControlLayout(GetMainMenuStrip(Me))
        ResumeControlLayout(GetSecondContextMenu(Me), False)
        EndInitializing(GetSizer(Me))
        ResumeSizerLayout(GetSizer(Me), False)
        ResumeControlLayout(GetTablePanel(Me), False)
        PerformControlLayout(GetTablePanel(Me))
        ResumeControlLayout(GetTabControl(Me), False)
        ResumeControlLayout(GetFirstTabPage(Me), False)
        EndInitializing(GetFirstGrid(Me))
        ResumeControlLayout(GetSecondTabPage(Me), False)
        EndInitializing(GetSecondGrid(Me))
        ResumeControlLayout(GetStatusStrip(Me), False)
        PerformControlLayout(GetStatusStrip(Me))
        ApplyResumeLayout(Me, False)
        ReapplyControlLayout(Me)

    End Sub

End Class
End Namespace
