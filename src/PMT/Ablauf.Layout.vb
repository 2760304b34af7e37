Namespace PMT
Partial Public Class Ablauf
    Inherits System.Windows.Forms.Form

#Region " Von Windows Form Designer generierter Code "

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        _components = New System.ComponentModel.Container()
        SetMenuStrip1(Me, New MenuStrip())
        SetDateiToolStripMenuItem(Me, New ToolStripMenuItem())
        SetOpenToolStripMenuItem(Me, New ToolStripMenuItem())
        SetSpeichernToolStripMenuItem(Me, New ToolStripMenuItem())
        SetBeispieleToolStripMenuItem(Me, New ToolStripMenuItem())
        SetBeispiel1ToolStripMenuItem(Me, New ToolStripMenuItem())
        SetBeispiel2ToolStripMenuItem(Me, New ToolStripMenuItem())
        SetBeispiel3ToolStripMenuItem(Me, New ToolStripMenuItem())
        SetBeispiel4ToolStripMenuItem(Me, New ToolStripMenuItem())
        SetEndeToolStripMenuItem(Me, New ToolStripMenuItem())
        SetC1Sizer1(Me, New C1.Win.C1Sizer.C1Sizer())
        SetTableLayoutPanel1(Me, New TableLayoutPanel())
        SetLblAnzahlAuftrage(Me, New Label())
        SetNPbox(Me, New TextBox())
        SetC1Sizer3(Me, New C1.Win.C1Sizer.C1Sizer())
        SetGroupBox1(Me, New GroupBox())
        SetTableLayoutPanel2(Me, New TableLayoutPanel())
        SetRadHodgson(Me, New RadioButton())
        SetRadLiefertermin(Me, New RadioButton())
        SetRadFCFS(Me, New RadioButton())
        SetRadKOZ(Me, New RadioButton())
        SetRadAuftragsIndex(Me, New RadioButton())
        SetRadLOZ(Me, New RadioButton())
        SetList2(Me, New C1.Win.C1FlexGrid.C1FlexGrid())
        SetGlsys(Me, New C1.Win.C1FlexGrid.C1FlexGrid())
        SetTabControl1(Me, New TabControl())
        SetTabPage1(Me, New TabPage())
        SetErgeb(Me, New C1.Win.C1FlexGrid.C1FlexGrid())
        SetTabPage2(Me, New TabPage())
        SetC1Sizer4(Me, New C1.Win.C1Sizer.C1Sizer())
        SetPomGantt1(Me, New POMGantt())
        SetContextMenuStrip4(Me, New ContextMenuStrip(_components))
        SetGanttChartSpeichernToolStripMenuItemSVG(Me, New ToolStripMenuItem())
        SetGanttChartSpeichernToolStripMenuItem(Me, New ToolStripMenuItem())
        SetGanttChartkopierenToolStripMenuItem(Me, New ToolStripMenuItem())
        SetGanttChartdruckenToolStripMenuItem(Me, New ToolStripMenuItem())
        SetToolStripMenuItem1(Me, New ToolStripSeparator())
        SetZeichenVergroessernToolStripMenuItem(Me, New ToolStripMenuItem())
        SetZeichenVerkleinernToolStripMenuItem(Me, New ToolStripMenuItem())
        SetSaveFileDialog(Me, New SaveFileDialog())
        SetErrorProvider(Me, New ErrorProvider(_components))
        SetOpenFileDialog1(Me, New OpenFileDialog())
        SetContextMenuStrip1(Me, New ContextMenuStrip(_components))
        SetKopierenToolStripMenuItem(Me, New ToolStripMenuItem())
        SetTeXFormatInsClipboardToolStripMenuItem(Me, New ToolStripMenuItem())
        SetExcelDateiSpeichernToolStripMenuItem(Me, New ToolStripMenuItem())
        SetDruckenToolStripMenuItem(Me, New ToolStripMenuItem())
        SuspendControlLayout(GetMenuStrip1(Me))
        BeginComponentInit(GetC1Sizer1(Me))
        SuspendC1SizerLayout(GetC1Sizer1(Me))
        SuspendControlLayout(GetTableLayoutPanel1(Me))
        BeginComponentInit(GetC1Sizer3(Me))
        SuspendC1SizerLayout(GetC1Sizer3(Me))
        SuspendControlLayout(GetGroupBox1(Me))
        SuspendControlLayout(GetTableLayoutPanel2(Me))
        BeginComponentInit(GetList2(Me))
        BeginComponentInit(GetGlsys(Me))
        SuspendControlLayout(GetTabControl1(Me))
        SuspendControlLayout(GetTabPage1(Me))
        BeginComponentInit(GetErgeb(Me))
        SuspendControlLayout(GetTabPage2(Me))
        BeginComponentInit(GetC1Sizer4(Me))
        SuspendC1SizerLayout(GetC1Sizer4(Me))
        SuspendControlLayout(GetContextMenuStrip4(Me))
        BeginComponentInit(GetErrorProvider(Me))
        SuspendControlLayout(GetContextMenuStrip1(Me))
        SuspendRootLayout(Me)
        '
        'MenuStrip1
        '
        AddToolStripItems(GetToolStripItems(GetMenuStrip1(Me)), New ToolStripItem() {GetDateiToolStripMenuItem(Me), GetBeispieleToolStripMenuItem(Me), GetEndeToolStripMenuItem(Me)})
        SetControlLocation(GetMenuStrip1(Me), New Point(0, 0))
        SetControlName2(GetMenuStrip1(Me), GetResourceObject(58))
        SetControlSize(GetMenuStrip1(Me), New Size(1190, 24))
        SetControlTabIndex(GetMenuStrip1(Me), 7)
        SetControlText(GetMenuStrip1(Me), GetResourceObject(58))
        '
        'DateiToolStripMenuItem
        '
        AddToolStripItems(GetDropDownItems(GetDateiToolStripMenuItem(Me)), New ToolStripItem() {GetOpenFileToolStripMenuItem(Me), GetSpeichernToolStripMenuItem(Me)})
        SetToolStripItemName(GetDateiToolStripMenuItem(Me), GetResourceObject(82))
        SetToolStripItemSize(GetDateiToolStripMenuItem(Me), New Size(46, 20))
        SetToolStripItemText(GetDateiToolStripMenuItem(Me), GetResourceObject(130))
        '
        'OpenFileToolStripMenuItem
        '
        SetToolStripItemName(GetOpenFileToolStripMenuItem(Me), GetResourceObject(146))
        SetToolStripItemSize(GetOpenFileToolStripMenuItem(Me), New Size(126, 22))
        SetToolStripItemText(GetOpenFileToolStripMenuItem(Me), GetResourceObject(196))
        '
        'SpeichernToolStripMenuItem
        '
        SetToolStripItemName(GetSpeichernToolStripMenuItem(Me), GetResourceObject(212))
        SetToolStripItemSize(GetSpeichernToolStripMenuItem(Me), New Size(126, 22))
        SetToolStripItemText(GetSpeichernToolStripMenuItem(Me), GetResourceObject(268))
        '
        'BeispieleToolStripMenuItem
        '
        AddToolStripItems(GetDropDownItems(GetBeispieleToolStripMenuItem(Me)), New ToolStripItem() {GetBeispiel1ToolStripMenuItem(Me), GetBeispiel2ToolStripMenuItem(Me), GetBeispiel3ToolStripMenuItem(Me), GetBeispiel4ToolStripMenuItem(Me)})
        SetToolStripItemName(GetBeispieleToolStripMenuItem(Me), GetResourceObject(290))
        SetToolStripItemSize(GetBeispieleToolStripMenuItem(Me), New Size(65, 20))
        SetToolStripItemText(GetBeispieleToolStripMenuItem(Me), GetResourceObject(346))
        '
        'Beispiel1ToolStripMenuItem
        '
        SetToolStripItemName(GetBeispiel1ToolStripMenuItem(Me), GetResourceObject(370))
        SetToolStripItemSize(GetBeispiel1ToolStripMenuItem(Me), New Size(123, 22))
        SetToolStripItemText(GetBeispiel1ToolStripMenuItem(Me), GetResourceObject(426))
        '
        'Beispiel2ToolStripMenuItem
        '
        SetToolStripItemName(GetBeispiel2ToolStripMenuItem(Me), GetResourceObject(452))
        SetToolStripItemSize(GetBeispiel2ToolStripMenuItem(Me), New Size(123, 22))
        SetToolStripItemText(GetBeispiel2ToolStripMenuItem(Me), GetResourceObject(508))
        '
        'Beispiel3ToolStripMenuItem
        '
        SetToolStripItemName(GetBeispiel3ToolStripMenuItem(Me), GetResourceObject(534))
        SetToolStripItemSize(GetBeispiel3ToolStripMenuItem(Me), New Size(123, 22))
        SetToolStripItemText(GetBeispiel3ToolStripMenuItem(Me), GetResourceObject(590))
        '
        'Beispiel4ToolStripMenuItem
        '
        SetToolStripItemName(GetBeispiel4ToolStripMenuItem(Me), GetResourceObject(19622))
        SetToolStripItemSize(GetBeispiel4ToolStripMenuItem(Me), New Size(123, 22))
        SetToolStripItemText(GetBeispiel4ToolStripMenuItem(Me), GetResourceObject(19678))
        '
        'EndeToolStripMenuItem
        '
        SetToolStripItemName(GetEndeToolStripMenuItem(Me), GetResourceObject(696))
        SetToolStripItemSize(GetEndeToolStripMenuItem(Me), New Size(45, 20))
        SetToolStripItemText(GetEndeToolStripMenuItem(Me), GetResourceObject(742))
        '
        'C1Sizer1
        '
        AddControl(GetControls2(GetC1Sizer1(Me)), GetTableLayoutPanel1(Me))
        AddControl(GetControls2(GetC1Sizer1(Me)), GetC1Sizer3(Me))
        AddControl(GetControls2(GetC1Sizer1(Me)), GetGlsys(Me))
        AddControl(GetControls2(GetC1Sizer1(Me)), GetTabControl1(Me))
        SetControlDock(GetC1Sizer1(Me), DockStyle.Fill)
        SetC1SizerGridDefinition(GetC1Sizer1(Me), GetResourceObject(19704))
        SetControlImeMode(GetC1Sizer1(Me), ImeMode.NoControl)
        SetControlLocation(GetC1Sizer1(Me), New Point(0, 24))
        SetControlName2(GetC1Sizer1(Me), GetResourceObject(934))
        SetControlSize(GetC1Sizer1(Me), New Size(1190, 594))
        SetControlTabIndex(GetC1Sizer1(Me), 8)
        SetControlTabStop(GetC1Sizer1(Me), False)
        '
        'TableLayoutPanel1
        '
        SetTableColumnCount(GetTableLayoutPanel1(Me), 2)
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel1(Me)), New ColumnStyle())
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel1(Me)), New ColumnStyle(SizeType.Percent, 100.0!))
        AddTableControl(GetTableControls(GetTableLayoutPanel1(Me)), GetLblAnzahlAuftrage(Me), 0, 0)
        AddTableControl(GetTableControls(GetTableLayoutPanel1(Me)), GetNPbox(Me), 1, 0)
        SetControlLocation(GetTableLayoutPanel1(Me), New Point(4, 4))
        SetControlName2(GetTableLayoutPanel1(Me), GetResourceObject(954))
        SetTableRowCount(GetTableLayoutPanel1(Me), 1)
        AddRowStyle(GetRowStyles(GetTableLayoutPanel1(Me)), New RowStyle(SizeType.Percent, 100.0!))
        SetControlSize(GetTableLayoutPanel1(Me), New Size(500, 40))
        SetControlTabIndex(GetTableLayoutPanel1(Me), 4)
        '
        'lblAnzahlAuftrage
        '
        SetControlAnchor(GetLblAnzahlAuftrage(Me), AnchorStyles.Left)
        SetLabelAutoSize(GetLblAnzahlAuftrage(Me), True)
        SetControlLocation(GetLblAnzahlAuftrage(Me), New Point(3, 13))
        SetControlName2(GetLblAnzahlAuftrage(Me), GetResourceObject(19994))
        SetControlSize(GetLblAnzahlAuftrage(Me), New Size(88, 13))
        SetControlTabIndex(GetLblAnzahlAuftrage(Me), 0)
        SetLabelText(GetLblAnzahlAuftrage(Me), GetResourceObject(1030))
        '
        'NPbox
        '
        SetControlAnchor(GetNPbox(Me), AnchorStyles.Left)
        SetControlLocation(GetNPbox(Me), New Point(97, 10))
        SetControlName2(GetNPbox(Me), GetResourceObject(1066))
        SetControlSize(GetNPbox(Me), New Size(57, 20))
        SetControlTabIndex(GetNPbox(Me), 1)
        '
        'C1Sizer3
        '
        AddControl(GetControls2(GetC1Sizer3(Me)), GetGroupBox1(Me))
        AddControl(GetControls2(GetC1Sizer3(Me)), GetList2(Me))
        SetC1SizerGridDefinition(GetC1Sizer3(Me), GetResourceObject(20032))
        SetControlImeMode(GetC1Sizer3(Me), ImeMode.NoControl)
        SetControlLocation(GetC1Sizer3(Me), New Point(508, 4))
        SetControlName2(GetC1Sizer3(Me), GetResourceObject(1248))
        SetControlSize(GetC1Sizer3(Me), New Size(678, 309))
        SetControlTabIndex(GetC1Sizer3(Me), 1)
        SetControlTabStop(GetC1Sizer3(Me), False)
        '
        'GroupBox1
        '
        AddControl(GetControls2(GetGroupBox1(Me)), GetTableLayoutPanel2(Me))
        SetControlLocation(GetGroupBox1(Me), New Point(4, 4))
        SetControlName2(GetGroupBox1(Me), GetResourceObject(20212))
        SetControlSize(GetGroupBox1(Me), New Size(670, 97))
        SetControlTabIndex(GetGroupBox1(Me), 3)
        SetGroupBoxTabStop(GetGroupBox1(Me), False)
        SetGroupBoxText(GetGroupBox1(Me), GetResourceObject(20234))
        '
        'TableLayoutPanel2
        '
        SetTableColumnCount(GetTableLayoutPanel2(Me), 2)
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel2(Me)), New ColumnStyle())
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel2(Me)), New ColumnStyle(SizeType.Percent, 100.0!))
        AddTableControl(GetTableControls(GetTableLayoutPanel2(Me)), GetRadHodgson(Me), 1, 0)
        AddTableControl(GetTableControls(GetTableLayoutPanel2(Me)), GetRadLiefertermin(Me), 0, 2)
        AddTableControl(GetTableControls(GetTableLayoutPanel2(Me)), GetRadFCFS(Me), 0, 0)
        AddTableControl(GetTableControls(GetTableLayoutPanel2(Me)), GetRadKOZ(Me), 0, 1)
        AddTableControl(GetTableControls(GetTableLayoutPanel2(Me)), GetRadAuftragsIndex(Me), 1, 2)
        AddTableControl(GetTableControls(GetTableLayoutPanel2(Me)), GetRadLOZ(Me), 1, 1)
        SetControlDock(GetTableLayoutPanel2(Me), DockStyle.Fill)
        SetControlLocation(GetTableLayoutPanel2(Me), New Point(3, 16))
        SetControlName2(GetTableLayoutPanel2(Me), GetResourceObject(20258))
        SetTableRowCount(GetTableLayoutPanel2(Me), 3)
        AddRowStyle(GetRowStyles(GetTableLayoutPanel2(Me)), New RowStyle(SizeType.Percent, 33.33333!))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel2(Me)), New RowStyle(SizeType.Percent, 33.33333!))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel2(Me)), New RowStyle(SizeType.Percent, 33.33333!))
        SetControlSize(GetTableLayoutPanel2(Me), New Size(664, 78))
        SetControlTabIndex(GetTableLayoutPanel2(Me), 0)
        '
        'radHodgson
        '
        SetButtonAutoSize(GetRadHodgson(Me), True)
        SetControlLocation(GetRadHodgson(Me), New Point(88, 3))
        SetControlName2(GetRadHodgson(Me), GetResourceObject(20296))
        SetControlSize(GetRadHodgson(Me), New Size(138, 17))
        SetControlTabIndex(GetRadHodgson(Me), 13)
        SetRadioButtonTabStop(GetRadHodgson(Me), True)
        SetButtonText(GetRadHodgson(Me), GetResourceObject(20320))
        SetButtonUseVisualStyleBackColor(GetRadHodgson(Me), True)
        '
        'radLiefertermin
        '
        SetButtonAutoSize(GetRadLiefertermin(Me), True)
        SetControlLocation(GetRadLiefertermin(Me), New Point(3, 55))
        SetControlName2(GetRadLiefertermin(Me), GetResourceObject(20368))
        SetControlSize(GetRadLiefertermin(Me), New Size(79, 17))
        SetControlTabIndex(GetRadLiefertermin(Me), 12)
        SetRadioButtonTabStop(GetRadLiefertermin(Me), True)
        SetButtonText(GetRadLiefertermin(Me), GetResourceObject(20402))
        SetButtonUseVisualStyleBackColor(GetRadLiefertermin(Me), True)
        '
        'radFCFS
        '
        SetButtonAutoSize(GetRadFCFS(Me), True)
        SetControlLocation(GetRadFCFS(Me), New Point(3, 3))
        SetControlName2(GetRadFCFS(Me), GetResourceObject(20432))
        SetControlSize(GetRadFCFS(Me), New Size(51, 17))
        SetControlTabIndex(GetRadFCFS(Me), 10)
        SetRadioButtonTabStop(GetRadFCFS(Me), True)
        SetButtonText(GetRadFCFS(Me), GetResourceObject(20450))
        SetButtonUseVisualStyleBackColor(GetRadFCFS(Me), True)
        '
        'radKOZ
        '
        SetButtonAutoSize(GetRadKOZ(Me), True)
        SetControlLocation(GetRadKOZ(Me), New Point(3, 29))
        SetControlName2(GetRadKOZ(Me), GetResourceObject(20464))
        SetControlSize(GetRadKOZ(Me), New Size(47, 17))
        SetControlTabIndex(GetRadKOZ(Me), 11)
        SetRadioButtonTabStop(GetRadKOZ(Me), True)
        SetButtonText(GetRadKOZ(Me), GetResourceObject(20480))
        SetButtonUseVisualStyleBackColor(GetRadKOZ(Me), True)
        '
        'radAuftragsIndex
        '
        SetButtonAutoSize(GetRadAuftragsIndex(Me), True)
        SetControlLocation(GetRadAuftragsIndex(Me), New Point(88, 55))
        SetControlMinimumSize(GetRadAuftragsIndex(Me), New Size(0, 18))
        SetControlName2(GetRadAuftragsIndex(Me), GetResourceObject(20492))
        SetControlSize(GetRadAuftragsIndex(Me), New Size(89, 18))
        SetControlTabIndex(GetRadAuftragsIndex(Me), 14)
        SetRadioButtonTabStop(GetRadAuftragsIndex(Me), True)
        SetButtonText(GetRadAuftragsIndex(Me), GetResourceObject(20528))
        SetButtonUseVisualStyleBackColor(GetRadAuftragsIndex(Me), True)
        '
        'radLOZ
        '
        SetButtonAutoSize(GetRadLOZ(Me), True)
        SetControlLocation(GetRadLOZ(Me), New Point(88, 29))
        SetControlName2(GetRadLOZ(Me), GetResourceObject(20560))
        SetControlSize(GetRadLOZ(Me), New Size(46, 17))
        SetControlTabIndex(GetRadLOZ(Me), 15)
        SetRadioButtonTabStop(GetRadLOZ(Me), True)
        SetButtonText(GetRadLOZ(Me), GetResourceObject(20576))
        SetButtonUseVisualStyleBackColor(GetRadLOZ(Me), True)
        '
        'List2
        '
        SetGridAllowDragging(GetList2(Me), C1.Win.C1FlexGrid.AllowDraggingEnum.None)
        SetGridColumnInfo(GetList2(Me), GetResourceObject(20588))
        SetControlLocation(GetList2(Me), New Point(4, 105))
        SetControlName2(GetList2(Me), GetResourceObject(20636))
        SetControlSize(GetList2(Me), New Size(670, 200))
        SetControlTabIndex(GetList2(Me), 2)
        '
        'Glsys
        '
        SetGridAllowDragging(GetGlsys(Me), C1.Win.C1FlexGrid.AllowDraggingEnum.None)
        SetGridColumnInfo(GetGlsys(Me), GetResourceObject(20588))
        SetControlLocation(GetGlsys(Me), New Point(4, 48))
        SetControlName2(GetGlsys(Me), GetResourceObject(1318))
        SetControlSize(GetGlsys(Me), New Size(500, 265))
        SetControlTabIndex(GetGlsys(Me), 3)
        '
        'TabControl1
        '
        AddControl(GetControls2(GetTabControl1(Me)), GetTabPage1(Me))
        AddControl(GetControls2(GetTabControl1(Me)), GetTabPage2(Me))
        SetControlLocation(GetTabControl1(Me), New Point(4, 317))
        SetControlName2(GetTabControl1(Me), GetResourceObject(1080))
        SetTabControlSelectedIndex(GetTabControl1(Me), 0)
        SetControlSize(GetTabControl1(Me), New Size(1182, 273))
        SetControlTabIndex(GetTabControl1(Me), 1)
        '
        'TabPage1
        '
        AddControl(GetControls2(GetTabPage1(Me)), GetErgeb(Me))
        SetTabPageLocation(GetTabPage1(Me), New Point(4, 22))
        SetControlName2(GetTabPage1(Me), GetResourceObject(1106))
        SetControlPadding(GetTabPage1(Me), New Padding(3))
        SetControlSize(GetTabPage1(Me), New Size(1174, 247))
        SetTabPageTabIndex(GetTabPage1(Me), 1)
        SetTabPageText(GetTabPage1(Me), GetResourceObject(2540))
        SetTabPageUseVisualStyleBackColor(GetTabPage1(Me), True)
        '
        'Ergeb
        '
        SetGridAllowDragging(GetErgeb(Me), C1.Win.C1FlexGrid.AllowDraggingEnum.None)
        SetGridColumnInfo(GetErgeb(Me), GetResourceObject(20588))
        SetControlDock(GetErgeb(Me), DockStyle.Fill)
        SetGridEditOptions(GetErgeb(Me), CType(31, C1.Win.C1FlexGrid.EditFlags))
        SetControlLocation(GetErgeb(Me), New Point(3, 3))
        SetControlName2(GetErgeb(Me), GetResourceObject(4756))
        SetControlSize(GetErgeb(Me), New Size(1168, 241))
        SetControlTabIndex(GetErgeb(Me), 2)
        '
        'TabPage2
        '
        AddControl(GetControls2(GetTabPage2(Me)), GetC1Sizer4(Me))
        SetTabPageLocation(GetTabPage2(Me), New Point(4, 22))
        SetControlName2(GetTabPage2(Me), GetResourceObject(1332))
        SetControlPadding(GetTabPage2(Me), New Padding(3))
        SetControlSize(GetTabPage2(Me), New Size(1174, 224))
        SetTabPageTabIndex(GetTabPage2(Me), 2)
        SetTabPageText(GetTabPage2(Me), GetResourceObject(20650))
        SetTabPageUseVisualStyleBackColor(GetTabPage2(Me), True)
        '
        'C1Sizer4
        '
        AddControl(GetControls2(GetC1Sizer4(Me)), GetPomGantt1(Me))
        SetControlDock(GetC1Sizer4(Me), DockStyle.Fill)
        SetC1SizerGridDefinition(GetC1Sizer4(Me), GetResourceObject(20676))
        SetControlImeMode(GetC1Sizer4(Me), ImeMode.NoControl)
        SetControlLocation(GetC1Sizer4(Me), New Point(3, 3))
        SetControlName2(GetC1Sizer4(Me), GetResourceObject(20798))
        SetControlSize(GetC1Sizer4(Me), New Size(1168, 218))
        SetControlTabIndex(GetC1Sizer4(Me), 1)
        SetControlTabStop(GetC1Sizer4(Me), False)
        '
        'PomGantt1
        '
        SetControlBackColor(GetPomGantt1(Me), GetWindowColor())
        SetGanttConnectorsVisible(GetPomGantt1(Me), POMGantt.ConnectorVisibility.Never)
        SetControlDock(GetPomGantt1(Me), DockStyle.Fill)
        SetGanttEarliestDate(GetPomGantt1(Me), Double.NaN)
        SetGanttFirstVisibleResource(GetPomGantt1(Me), 1)
        SetControlFont(GetPomGantt1(Me), New Font(CStr(GetResourceObject(20818)), 8.25!, FontStyle.Regular, GraphicsUnit.Point, CByte(0)))
        SetGanttLatestDate(GetPomGantt1(Me), Double.NaN)
        SetControlLocation(GetPomGantt1(Me), New Point(0, 0))
        SetControlMargin(GetPomGantt1(Me), New Padding(0))
        SetControlName2(GetPomGantt1(Me), GetResourceObject(20832))
        SetGanttResourceSpan(GetPomGantt1(Me), 0)
        SetControlSize(GetPomGantt1(Me), New Size(1168, 218))
        SetGanttSnapToPeriod(GetPomGantt1(Me), True)
        SetGanttStartDate(GetPomGantt1(Me), Double.NaN)
        SetControlTabIndex(GetPomGantt1(Me), 0)
        SetGanttTimeSpan(GetPomGantt1(Me), Double.NaN)
        '
        'ContextMenuStrip4
        '
        AddToolStripItems(GetToolStripItems(GetContextMenuStrip4(Me)), New ToolStripItem() {GetGanttChartSpeichernSvgToolStripMenuItem(Me), GetGanttChartSpeichernToolStripMenuItem(Me), GetGanttChartKopierenToolStripMenuItem(Me), GetGanttChartDruckenToolStripMenuItem(Me), GetToolStripMenuItem1(Me), GetZeichenVergroessernToolStripMenuItem(Me), GetZeichenVerkleinernToolStripMenuItem(Me)})
        SetControlName2(GetContextMenuStrip4(Me), GetResourceObject(20854))
        SetControlSize(GetContextMenuStrip4(Me), New Size(241, 142))
        '
        'GanttChartSpeichernSvgToolStripMenuItem
        '
        SetToolStripItemName(GetGanttChartSpeichernSvgToolStripMenuItem(Me), GetResourceObject(20892))
        SetToolStripItemSize(GetGanttChartSpeichernSvgToolStripMenuItem(Me), New Size(240, 22))
        SetToolStripItemText(GetGanttChartSpeichernSvgToolStripMenuItem(Me), GetResourceObject(20974))
        '
        'GanttChartSpeichernToolStripMenuItem
        '
        SetToolStripItemName(GetGanttChartSpeichernToolStripMenuItem(Me), GetResourceObject(21004))
        SetToolStripItemSize(GetGanttChartSpeichernToolStripMenuItem(Me), New Size(240, 22))
        SetToolStripItemText(GetGanttChartSpeichernToolStripMenuItem(Me), GetResourceObject(21080))
        '
        'GanttChartKopierenToolStripMenuItem
        '
        SetToolStripItemName(GetGanttChartKopierenToolStripMenuItem(Me), GetResourceObject(21146))
        SetToolStripItemSize(GetGanttChartKopierenToolStripMenuItem(Me), New Size(240, 22))
        SetToolStripItemText(GetGanttChartKopierenToolStripMenuItem(Me), GetResourceObject(21220))
        '
        'GanttChartDruckenToolStripMenuItem
        '
        SetToolStripItemName(GetGanttChartDruckenToolStripMenuItem(Me), GetResourceObject(21266))
        SetToolStripItemSize(GetGanttChartDruckenToolStripMenuItem(Me), New Size(240, 22))
        SetToolStripItemText(GetGanttChartDruckenToolStripMenuItem(Me), GetResourceObject(21338))
        '
        'ToolStripMenuItem1
        '
        SetToolStripItemName(GetToolStripMenuItem1(Me), GetResourceObject(21382))
        SetToolStripItemSize(GetToolStripMenuItem1(Me), New Size(237, 6))
        '
        'ZeichenVergroessernToolStripMenuItem
        '
        SetToolStripItemName(GetZeichenVergroessernToolStripMenuItem(Me), GetResourceObject(21422))
        SetToolStripItemSize(GetZeichenVergroessernToolStripMenuItem(Me), New Size(240, 22))
        SetToolStripItemText(GetZeichenVergroessernToolStripMenuItem(Me), GetResourceObject(21494))
        '
        'ZeichenVerkleinernToolStripMenuItem
        '
        SetToolStripItemName(GetZeichenVerkleinernToolStripMenuItem(Me), GetResourceObject(21536))
        SetToolStripItemSize(GetZeichenVerkleinernToolStripMenuItem(Me), New Size(240, 22))
        SetToolStripItemText(GetZeichenVerkleinernToolStripMenuItem(Me), GetResourceObject(21610))
        '
        'ErrorProvider
        '
        SetErrorProviderContainerControl(GetErrorProvider(Me), Me)
        '
        'ContextMenuStrip1
        '
        AddToolStripItems(GetToolStripItems(GetContextMenuStrip1(Me)), New ToolStripItem() {GetKopierenToolStripMenuItem(Me), GetTeXFormatInsClipboardToolStripMenuItem(Me), GetExcelDateiSpeichernToolStripMenuItem(Me), GetPrintMenuItem(Me)})
        SetControlName2(GetContextMenuStrip1(Me), GetResourceObject(1728))
        SetShowImageMargin(GetContextMenuStrip1(Me), False)
        SetControlSize(GetContextMenuStrip1(Me), New Size(169, 92))
        '
        'KopierenToolStripMenuItem
        '
        SetToolStripItemName(GetKopierenToolStripMenuItem(Me), GetResourceObject(1766))
        SetToolStripItemSize(GetKopierenToolStripMenuItem(Me), New Size(168, 22))
        SetToolStripItemText(GetKopierenToolStripMenuItem(Me), GetResourceObject(1820))
        '
        'TeXFormatInsClipboardToolStripMenuItem
        '
        SetToolStripItemName(GetTeXFormatInsClipboardToolStripMenuItem(Me), GetResourceObject(1840))
        SetToolStripItemSize(GetTeXFormatInsClipboardToolStripMenuItem(Me), New Size(168, 22))
        SetToolStripItemText(GetTeXFormatInsClipboardToolStripMenuItem(Me), GetResourceObject(1920))
        '
        'ExcelDateiSpeichernToolStripMenuItem
        '
        SetToolStripItemName(GetExcelDateiSpeichernToolStripMenuItem(Me), GetResourceObject(1966))
        SetToolStripItemSize(GetExcelDateiSpeichernToolStripMenuItem(Me), New Size(168, 22))
        SetToolStripItemText(GetExcelDateiSpeichernToolStripMenuItem(Me), GetResourceObject(2042))
        '
        'DruckenToolStripMenuItem
        '
        SetToolStripItemName(GetPrintMenuItem(Me), GetResourceObject(2088))
        SetToolStripItemSize(GetPrintMenuItem(Me), New Size(168, 22))
        SetToolStripItemText(GetPrintMenuItem(Me), GetResourceObject(2140))
        '
        'Ablauf
        '
        SetAutoScaleDimensions(Me, New SizeF(6.0!, 13.0!))
        SetAutoScaleMode(Me, AutoScaleMode.Font)
        SetFormClientSize(Me, New Size(1190, 618))
        AddControl(GetControls(Me), GetC1Sizer1(Me))
        AddControl(GetControls(Me), GetMenuStrip1(Me))
        SetControlName(Me, GetResourceObject(21654))
        SetFormTitle(Me, GetResourceObject(21670))
        ResumeControlLayout(GetMenuStrip1(Me), False)
        PerformControlLayout(GetMenuStrip1(Me))
        EndControlInit(GetC1Sizer1(Me))
        ResumeSizerLayout(GetC1Sizer1(Me), False)
        ResumeControlLayout(GetTableLayoutPanel1(Me), False)
        PerformControlLayout(GetTableLayoutPanel1(Me))
        EndControlInit(GetC1Sizer3(Me))
        ResumeSizerLayout(GetC1Sizer3(Me), False)
        ResumeControlLayout(GetGroupBox1(Me), False)
        ResumeControlLayout(GetTableLayoutPanel2(Me), False)
        PerformControlLayout(GetTableLayoutPanel2(Me))
        EndControlInit(GetList2(Me))
        EndControlInit(GetGlsys(Me))
        ResumeControlLayout(GetTabControl1(Me), False)
        ResumeControlLayout(GetTabPage1(Me), False)
        EndControlInit(GetErgeb(Me))
        ResumeControlLayout(GetTabPage2(Me), False)
        EndControlInit(GetC1Sizer4(Me))
        ResumeSizerLayout(GetC1Sizer4(Me), False)
        ResumeControlLayout(GetContextMenuStrip4(Me), False)
        EndControlInit(GetErrorProvider(Me))
        ResumeControlLayout(GetContextMenuStrip1(Me), False)
        ResumeChildLayout(Me, False)
        PerformChildLayout(Me)

    End Sub

#End Region

End Class
End Namespace
