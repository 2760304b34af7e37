Imports System.ComponentModel

Namespace PMT
Partial Public Class StaticUncertainty
    Inherits System.Windows.Forms.Form

    'Remarque : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Me.SaveFileDialog1 = New SaveFileDialog()
        Me.ErrorProvider1 = New ErrorProvider(Me._components)
        Me.ContextMenuStrip2 = New ContextMenuStrip(Me._components)
        Me.BildSpeichernToolStripMenuItem = New ToolStripMenuItem()
        Me.BildKopierenToolStripMenuItem = New ToolStripMenuItem()
        Me.BildDruckenToolStripMenuItem = New ToolStripMenuItem()
        Me.MenuStrip1 = New MenuStrip()
        Me.DateiToolStripMenuItem = New ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem = New ToolStripMenuItem()
        Me.BeispieleToolStripMenuItem = New ToolStripMenuItem()
        Me.Beispiel1ToolStripMenuItem = New ToolStripMenuItem()
        Me.Beispiel2ToolStripMenuItem = New ToolStripMenuItem()
        Me.Beispiel3ToolStripMenuItem = New ToolStripMenuItem()
        Me.OptimierenToolStripMenuItem = New ToolStripMenuItem()
        Me.OptionenToolStripMenuItem = New ToolStripMenuItem()
        Me.ExternerSicherheitsbestandToolStripMenuItem = New ToolStripMenuItem()
        Me.AusbeutefaktorToolStripMenuItem = New ToolStripMenuItem()
        Me.ServicegradToolStripMenuItem = New ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New ToolStripMenuItem()
        Me.ContextMenuStrip1 = New ContextMenuStrip(Me._components)
        Me.KopierenToolStripMenuItem = New ToolStripMenuItem()
        Me.TeXFormatInsClipboardToolStripMenuItem = New ToolStripMenuItem()
        Me.ExcelDateiSpeichernToolStripMenuItem = New ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New ToolStripMenuItem()
        Me.LayoutSizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.TableLayoutPanel1 = New TableLayoutPanel()
        Me.VariationBox = New TextBox()
        Me.VariationLabel = New Label()
        Me.LblAnzahlPerioden = New Label()
        Me.NpBox = New TextBox()
        Me.SafetyBox = New TextBox()
        Me.OrderCostLabel = New Label()
        Me.ServiceLevelLabel = New Label()
        Me.BetaTarget = New TextBox()
        Me.StorageCostLabel = New Label()
        Me.ReplicationsLabel = New Label()
        Me.ReplicationsBox = New TextBox()
        Me.SecondButton = New Button()
        Me.FirstButton = New Button()
        Me.HoldingCostBox = New TextBox()
        Me.StockBalanceLabel = New Label()
        Me.StockBalanceBox = New TextBox()
        Me.ThirdButton = New Button()
        Me.TabControl1 = New TabControl()
        Me.TabPage1 = New TabPage()
        Me.ResultGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage4 = New TabPage()
        Me.InputGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GraphTabPage = New TabPage()
        Me.ChartView = New C1.Win.Chart.FlexChart()
        Me.StockBalanceTabPage = New TabPage()
        Me.StockBalanceGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.OpenFileDialog1 = New OpenFileDialog()
        Me.StatusLabel = New ToolStripStatusLabel()
        Me.ProgressBar = New ToolStripProgressBar()
        Me.StatusBar = New StatusStrip()
        CType(Me.ErrorProvider1, ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.LayoutSizer1, ISupportInitialize).BeginInit()
        Me.LayoutSizer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.ResultGrid, ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.InputGrid, ISupportInitialize).BeginInit()
        Me.GraphTabPage.SuspendLayout()
        CType(Me.ChartView, ISupportInitialize).BeginInit()
        Me.StockBalanceTabPage.SuspendLayout()
        CType(Me.StockBalanceGrid, ISupportInitialize).BeginInit()
        Me.StatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.ImageScalingSize = New Size(20, 20)
        Me.ContextMenuStrip2.Items.AddRange(New ToolStripItem() {Me.BildSpeichernToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
        Me.ContextMenuStrip2.Name = GetResource(1414)
        Me.ContextMenuStrip2.Size = New Size(149, 70)
        '
        'BildSpeichernToolStripMenuItem
        '
        Me.BildSpeichernToolStripMenuItem.Name = GetResource(1452)
        Me.BildSpeichernToolStripMenuItem.Size = New Size(148, 22)
        Me.BildSpeichernToolStripMenuItem.Text = GetResource(1516)
        '
        'BildKopierenToolStripMenuItem
        '
        Me.BildKopierenToolStripMenuItem.Name = GetResource(1548)
        Me.BildKopierenToolStripMenuItem.Size = New Size(148, 22)
        Me.BildKopierenToolStripMenuItem.Text = GetResource(1610)
        '
        'BildDruckenToolStripMenuItem
        '
        Me.BildDruckenToolStripMenuItem.Name = GetResource(1640)
        Me.BildDruckenToolStripMenuItem.Size = New Size(148, 22)
        Me.BildDruckenToolStripMenuItem.Text = GetResource(1700)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New ToolStripItem() {Me.DateiToolStripMenuItem, Me.BeispieleToolStripMenuItem, Me.OptimierenToolStripMenuItem, Me.OptionenToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New Point(0, 0)
        Me.MenuStrip1.Name = GetResource(58)
        Me.MenuStrip1.Size = New Size(1124, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = GetResource(58)
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.OpenToolStripMenuItem, Me.SpeichernToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = GetResource(82)
        Me.DateiToolStripMenuItem.Size = New Size(46, 20)
        Me.DateiToolStripMenuItem.Text = GetResource(130)
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = GetResource(146)
        Me.OpenToolStripMenuItem.Size = New Size(126, 22)
        Me.OpenToolStripMenuItem.Text = GetResource(196)
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = GetResource(212)
        Me.SpeichernToolStripMenuItem.Size = New Size(126, 22)
        Me.SpeichernToolStripMenuItem.Text = GetResource(268)
        '
        'BeispieleToolStripMenuItem
        '
        Me.BeispieleToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.Beispiel1ToolStripMenuItem, Me.Beispiel2ToolStripMenuItem, Me.Beispiel3ToolStripMenuItem})
        Me.BeispieleToolStripMenuItem.Name = GetResource(290)
        Me.BeispieleToolStripMenuItem.Size = New Size(65, 20)
        Me.BeispieleToolStripMenuItem.Text = GetResource(346)
        '
        'Beispiel1ToolStripMenuItem
        '
        Me.Beispiel1ToolStripMenuItem.Name = GetResource(370)
        Me.Beispiel1ToolStripMenuItem.Size = New Size(123, 22)
        Me.Beispiel1ToolStripMenuItem.Text = GetResource(426)
        '
        'Beispiel2ToolStripMenuItem
        '
        Me.Beispiel2ToolStripMenuItem.Name = GetResource(452)
        Me.Beispiel2ToolStripMenuItem.Size = New Size(123, 22)
        Me.Beispiel2ToolStripMenuItem.Text = GetResource(508)
        '
        'Beispiel3ToolStripMenuItem
        '
        Me.Beispiel3ToolStripMenuItem.Name = GetResource(534)
        Me.Beispiel3ToolStripMenuItem.Size = New Size(123, 22)
        Me.Beispiel3ToolStripMenuItem.Text = GetResource(590)
        '
        'OptimierenToolStripMenuItem
        '
        Me.OptimierenToolStripMenuItem.Name = GetResource(110458)
        Me.OptimierenToolStripMenuItem.Size = New Size(79, 20)
        Me.OptimierenToolStripMenuItem.Text = GetResource(110516)
        '
        'OptionenToolStripMenuItem
        '
        Me.OptionenToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.ExternerSicherheitsbestandToolStripMenuItem, Me.AusbeutefaktorToolStripMenuItem, Me.ServicegradToolStripMenuItem})
        Me.OptionenToolStripMenuItem.Name = GetResource(41894)
        Me.OptionenToolStripMenuItem.Size = New Size(69, 20)
        Me.OptionenToolStripMenuItem.Text = GetResource(41948)
        '
        'ExternerSicherheitsbestandToolStripMenuItem
        '
        Me.ExternerSicherheitsbestandToolStripMenuItem.Name = GetResource(290580)
        Me.ExternerSicherheitsbestandToolStripMenuItem.Size = New Size(219, 22)
        Me.ExternerSicherheitsbestandToolStripMenuItem.Text = GetResource(290670)
        Me.ExternerSicherheitsbestandToolStripMenuItem.Visible = False
        '
        'AusbeutefaktorToolStripMenuItem
        '
        Me.AusbeutefaktorToolStripMenuItem.Name = GetResource(290728)
        Me.AusbeutefaktorToolStripMenuItem.Size = New Size(219, 22)
        Me.AusbeutefaktorToolStripMenuItem.Text = GetResource(290794)
        Me.AusbeutefaktorToolStripMenuItem.Visible = False
        '
        'ServicegradToolStripMenuItem
        '
        Me.ServicegradToolStripMenuItem.Name = GetResource(290826)
        Me.ServicegradToolStripMenuItem.Size = New Size(219, 22)
        Me.ServicegradToolStripMenuItem.Text = GetResource(290890)
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = GetResource(696)
        Me.EndeToolStripMenuItem.Size = New Size(45, 20)
        Me.EndeToolStripMenuItem.Text = GetResource(742)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = GetResource(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New Size(169, 92)
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = GetResource(1766)
        Me.KopierenToolStripMenuItem.Size = New Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = GetResource(1820)
        '
        'TeXFormatInsClipboardToolStripMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = GetResource(1840)
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = GetResource(1920)
        '
        'ExcelDateiSpeichernToolStripMenuItem
        '
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = GetResource(1966)
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = GetResource(2042)
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = GetResource(2088)
        Me.DruckenToolStripMenuItem.Size = New Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = GetResource(2140)
        '
        'LayoutSizer1
        '
        Me.LayoutSizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.LayoutSizer1.Controls.Add(Me.TabControl1)
        Me.LayoutSizer1.Dock = DockStyle.Fill
        Me.LayoutSizer1.GridDefinition = GetResource(290926)
        Me.LayoutSizer1.ImeMode = ImeMode.NoControl
        Me.LayoutSizer1.Location = New Point(0, 24)
        Me.LayoutSizer1.Name = GetResource(934)
        Me.LayoutSizer1.Size = New Size(1124, 525)
        Me.LayoutSizer1.TabIndex = 6
        Me.LayoutSizer1.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = AnchorStyles.Left
        Me.TableLayoutPanel1.ColumnCount = 14
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.VariationBox, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.VariationLabel, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAnzahlPerioden, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NpBox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.SafetyBox, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OrderCostLabel, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ServiceLevelLabel, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.BetaTarget, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.StorageCostLabel, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ReplicationsLabel, 11, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ReplicationsBox, 12, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.SecondButton, 13, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FirstButton, 11, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.HoldingCostBox, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.StockBalanceLabel, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.StockBalanceBox, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ThirdButton, 13, 1)
        Me.TableLayoutPanel1.Location = New Point(4, 4)
        Me.TableLayoutPanel1.Name = GetResource(954)
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.Size = New Size(1116, 88)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'VariationBox
        '
        Me.VariationBox.Anchor = AnchorStyles.Left
        Me.VariationBox.Location = New Point(207, 12)
        Me.VariationBox.Name = GetResource(288496)
        Me.VariationBox.Size = New Size(88, 20)
        Me.VariationBox.TabIndex = 7
        '
        'VariationLabel
        '
        Me.VariationLabel.Anchor = AnchorStyles.Left
        Me.VariationLabel.AutoSize = True
        Me.VariationLabel.Location = New Point(146, 15)
        Me.VariationLabel.Name = GetResource(288472)
        Me.VariationLabel.Size = New Size(24, 13)
        Me.VariationLabel.TabIndex = 6
        Me.VariationLabel.Text = GetResource(288486)
        '
        'LblAnzahlPerioden
        '
        Me.LblAnzahlPerioden.Anchor = AnchorStyles.Left
        Me.LblAnzahlPerioden.AutoSize = True
        Me.LblAnzahlPerioden.Location = New Point(3, 15)
        Me.LblAnzahlPerioden.Name = GetResource(4948)
        Me.LblAnzahlPerioden.Size = New Size(87, 13)
        Me.LblAnzahlPerioden.TabIndex = 0
        Me.LblAnzahlPerioden.Text = GetResource(44182)
        '
        'NpBox
        '
        Me.NpBox.Anchor = AnchorStyles.Left
        Me.NpBox.Location = New Point(96, 12)
        Me.NpBox.Name = GetResource(1066)
        Me.NpBox.Size = New Size(44, 20)
        Me.NpBox.TabIndex = 1
        '
        'SafetyBox
        '
        Me.SafetyBox.Anchor = AnchorStyles.Left
        Me.SafetyBox.Location = New Point(385, 12)
        Me.SafetyBox.Name = GetResource(288668)
        Me.SafetyBox.Size = New Size(80, 20)
        Me.SafetyBox.TabIndex = 11
        Me.SafetyBox.Text = GetResource(50762)
        '
        'OrderCostLabel
        '
        Me.OrderCostLabel.Anchor = AnchorStyles.Left
        Me.OrderCostLabel.AutoSize = True
        Me.OrderCostLabel.Location = New Point(301, 15)
        Me.OrderCostLabel.Name = GetResource(276024)
        Me.OrderCostLabel.Size = New Size(72, 13)
        Me.OrderCostLabel.TabIndex = 8
        Me.OrderCostLabel.Text = GetResource(288510)
        '
        'ServiceLevelLabel
        '
        Me.ServiceLevelLabel.Anchor = AnchorStyles.Left
        Me.ServiceLevelLabel.AutoSize = True
        Me.ServiceLevelLabel.Location = New Point(3, 59)
        Me.ServiceLevelLabel.Name = GetResource(288392)
        Me.ServiceLevelLabel.Size = New Size(76, 13)
        Me.ServiceLevelLabel.TabIndex = 4
        Me.ServiceLevelLabel.Text = GetResource(284968)
        '
        'BetaTarget
        '
        Me.BetaTarget.Anchor = AnchorStyles.Left
        Me.BetaTarget.Location = New Point(96, 56)
        Me.BetaTarget.Name = GetResource(288452)
        Me.BetaTarget.Size = New Size(44, 20)
        Me.BetaTarget.TabIndex = 3
        '
        'StorageCostLabel
        '
        Me.StorageCostLabel.Anchor = AnchorStyles.Left
        Me.StorageCostLabel.AutoSize = True
        Me.StorageCostLabel.Location = New Point(301, 59)
        Me.StorageCostLabel.Name = GetResource(276056)
        Me.StorageCostLabel.Size = New Size(78, 13)
        Me.StorageCostLabel.TabIndex = 9
        Me.StorageCostLabel.Text = GetResource(288540)
        '
        'ReplicationsLabel
        '
        Me.ReplicationsLabel.Anchor = AnchorStyles.Left
        Me.ReplicationsLabel.AutoSize = True
        Me.ReplicationsLabel.Location = New Point(471, 59)
        Me.ReplicationsLabel.Name = GetResource(288584)
        Me.ReplicationsLabel.Size = New Size(75, 13)
        Me.ReplicationsLabel.TabIndex = 12
        Me.ReplicationsLabel.Text = GetResource(288620)
        '
        'ReplicationsBox
        '
        Me.ReplicationsBox.AcceptsReturn = True
        Me.ReplicationsBox.Anchor = AnchorStyles.Left
        Me.ReplicationsBox.Location = New Point(557, 56)
        Me.ReplicationsBox.Name = GetResource(288652)
        Me.ReplicationsBox.ScrollBars = ScrollBars.Horizontal
        Me.ReplicationsBox.Size = New Size(69, 20)
        Me.ReplicationsBox.TabIndex = 13
        Me.ReplicationsBox.Text = GetResource(119426)
        '
        'SecondButton
        '
        Me.SecondButton.Anchor = AnchorStyles.Left
        Me.SecondButton.Location = New Point(632, 11)
        Me.SecondButton.Name = GetResource(199540)
        Me.SecondButton.Size = New Size(92, 22)
        Me.SecondButton.TabIndex = 14
        Me.SecondButton.Text = GetResource(291102)
        Me.SecondButton.UseVisualStyleBackColor = True
        '
        'FirstButton
        '
        Me.FirstButton.Anchor = AnchorStyles.Left
        Me.FirstButton.Location = New Point(471, 11)
        Me.FirstButton.Name = GetResource(5022)
        Me.FirstButton.Size = New Size(80, 22)
        Me.FirstButton.TabIndex = 5
        Me.FirstButton.Text = GetResource(291110)
        Me.FirstButton.UseVisualStyleBackColor = True
        '
        'HoldingCostBox
        '
        Me.HoldingCostBox.AcceptsReturn = True
        Me.HoldingCostBox.Anchor = AnchorStyles.Left
        Me.HoldingCostBox.Location = New Point(385, 56)
        Me.HoldingCostBox.Name = GetResource(288572)
        Me.HoldingCostBox.ScrollBars = ScrollBars.Horizontal
        Me.HoldingCostBox.Size = New Size(80, 20)
        Me.HoldingCostBox.TabIndex = 10
        Me.HoldingCostBox.Text = GetResource(119426)
        '
        'StockBalanceLabel
        '
        Me.StockBalanceLabel.Anchor = AnchorStyles.Left
        Me.StockBalanceLabel.AutoSize = True
        Me.StockBalanceLabel.Location = New Point(146, 59)
        Me.StockBalanceLabel.Name = GetResource(291138)
        Me.StockBalanceLabel.Size = New Size(55, 13)
        Me.StockBalanceLabel.TabIndex = 15
        Me.StockBalanceLabel.Text = GetResource(291152)
        '
        'StockBalanceBox
        '
        Me.StockBalanceBox.Anchor = AnchorStyles.Left
        Me.StockBalanceBox.Location = New Point(207, 56)
        Me.StockBalanceBox.Name = GetResource(291174)
        Me.StockBalanceBox.Size = New Size(88, 20)
        Me.StockBalanceBox.TabIndex = 16
        Me.StockBalanceBox.Text = GetResource(28086)
        '
        'ThirdButton
        '
        Me.ThirdButton.Anchor = AnchorStyles.Left
        Me.ThirdButton.Location = New Point(632, 55)
        Me.ThirdButton.Name = GetResource(291188)
        Me.ThirdButton.Size = New Size(92, 22)
        Me.ThirdButton.TabIndex = 17
        Me.ThirdButton.Text = GetResource(291206)
        Me.ThirdButton.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.GraphTabPage)
        Me.TabControl1.Controls.Add(Me.StockBalanceTabPage)
        Me.TabControl1.Location = New Point(4, 96)
        Me.TabControl1.Name = GetResource(1080)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New Size(1116, 425)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ResultGrid)
        Me.TabPage1.Location = New Point(4, 22)
        Me.TabPage1.Name = GetResource(1106)
        Me.TabPage1.Padding = New Padding(3)
        Me.TabPage1.Size = New Size(1108, 399)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = GetResource(43972)
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ResultGrid
        '
        Me.ResultGrid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.ResultGrid.ColumnInfo = GetResource(20588)
        Me.ResultGrid.Dock = DockStyle.Fill
        Me.ResultGrid.Location = New Point(3, 3)
        Me.ResultGrid.Name = GetResource(288680)
        Me.ResultGrid.Size = New Size(1102, 393)
        Me.ResultGrid.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.InputGrid)
        Me.TabPage4.Location = New Point(4, 22)
        Me.TabPage4.Name = GetResource(4676)
        Me.TabPage4.Size = New Size(1108, 399)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = GetResource(84270)
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'InputGrid
        '
        Me.InputGrid.ColumnInfo = GetResource(20588)
        Me.InputGrid.Dock = DockStyle.Fill
        Me.InputGrid.Location = New Point(0, 0)
        Me.InputGrid.Name = GetResource(288690)
        Me.InputGrid.Size = New Size(1108, 399)
        Me.InputGrid.TabIndex = 1
        '
        'GraphTabPage
        '
        Me.GraphTabPage.Controls.Add(Me.ChartView)
        Me.GraphTabPage.Location = New Point(4, 22)
        Me.GraphTabPage.Name = GetResource(291228)
        Me.GraphTabPage.Size = New Size(1108, 399)
        Me.GraphTabPage.TabIndex = 5
        Me.GraphTabPage.Text = GetResource(172784)
        Me.GraphTabPage.UseVisualStyleBackColor = True
        '
        'ChartView
        '
        Me.ChartView.AnimationLoad.Direction = C1.Chart.AnimationDirection.Y
        Me.ChartView.AnimationLoad.Duration = 400
        Me.ChartView.AnimationLoad.Easing = C1.Chart.Easing.Linear
        Me.ChartView.AnimationLoad.Type = C1.Chart.AnimationType.All
        Me.ChartView.AnimationSettings = C1.Chart.AnimationSettings.None
        Me.ChartView.AnimationUpdate.Duration = 400
        Me.ChartView.AnimationUpdate.Easing = C1.Chart.Easing.Linear
        Me.ChartView.AnimationUpdate.Type = C1.Chart.AnimationType.All
        Me.ChartView.AxisX.Chart = Me.ChartView
        Me.ChartView.AxisX.DataSource = Nothing
        Me.ChartView.AxisX.GroupProvider = Nothing
        Me.ChartView.AxisX.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.ChartView.AxisX.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
        Me.ChartView.AxisX.GroupVisibilityLevel = 0
        Me.ChartView.AxisX.LabelMax = False
        Me.ChartView.AxisX.LabelMin = False
        Me.ChartView.AxisX.PlotAreaName = Nothing
        Me.ChartView.AxisX.Position = C1.Chart.Position.Bottom
        Me.ChartView.AxisX.TimeUnit = C1.Chart.TimeUnits.Day
        Me.ChartView.AxisY.AxisLine = False
        Me.ChartView.AxisY.Chart = Me.ChartView
        Me.ChartView.AxisY.DataSource = Nothing
        Me.ChartView.AxisY.GroupProvider = Nothing
        Me.ChartView.AxisY.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.ChartView.AxisY.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
        Me.ChartView.AxisY.GroupVisibilityLevel = 0
        Me.ChartView.AxisY.LabelMax = False
        Me.ChartView.AxisY.LabelMin = False
        Me.ChartView.AxisY.MajorGrid = True
        Me.ChartView.AxisY.MajorTickMarks = C1.Chart.TickMark.None
        Me.ChartView.AxisY.PlotAreaName = Nothing
        Me.ChartView.AxisY.Position = C1.Chart.Position.Left
        Me.ChartView.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
        Me.ChartView.DataLabel.Angle = 0
        Me.ChartView.DataLabel.Border = False
        Me.ChartView.DataLabel.ConnectingLine = False
        Me.ChartView.DataLabel.Content = Nothing
        Me.ChartView.DataLabel.ContentOptions = C1.Chart.ContentOptions.Trim
        Me.ChartView.DataLabel.MaxAutoLabels = 100
        Me.ChartView.DataLabel.MaxLines = 0
        Me.ChartView.DataLabel.MaxWidth = 0
        Me.ChartView.DataLabel.Offset = 0
        Me.ChartView.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Show
        Me.ChartView.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OverlapDataPoints
        Me.ChartView.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.ChartView.Dock = DockStyle.Fill
        Me.ChartView.Legend.ItemMaxWidth = 0
        Me.ChartView.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.ChartView.Legend.Position = C1.Chart.Position.Right
        Me.ChartView.Legend.Reversed = False
        Me.ChartView.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.ChartView.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.ChartView.Legend.Title = Nothing
        Me.ChartView.Location = New Point(0, 0)
        Me.ChartView.Margin = New Padding(10)
        Me.ChartView.Name = GetResource(1352)
        ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize1.Value = 70.0R
        Me.ChartView.Options.ClusterSize = ElementSize1
        Me.ChartView.PlotMargin = New Padding(0)
        Me.ChartView.SelectedSeries = Nothing
        Me.ChartView.SelectionStyle.StrokeColor = Color.Red
        Series1.DataLabel = Nothing
        Series1.Name = GetResource(1376)
        Series1.StackingGroup = -1
        Series1.Style.StrokeWidth = 2.0!
        Series1.Tooltip = Nothing
        Me.ChartView.Series.Add(Series1)
        Me.ChartView.Size = New Size(1108, 399)
        Me.ChartView.TabIndex = 4
        Me.ChartView.Text = GetResource(1352)
        Me.ChartView.ToolTip.Content = GetResource(288700)
        '
        'StockBalanceTabPage
        '
        Me.StockBalanceTabPage.Controls.Add(Me.StockBalanceGrid)
        Me.StockBalanceTabPage.Location = New Point(4, 22)
        Me.StockBalanceTabPage.Name = GetResource(291260)
        Me.StockBalanceTabPage.Size = New Size(1108, 399)
        Me.StockBalanceTabPage.TabIndex = 4
        Me.StockBalanceTabPage.Text = GetResource(291282)
        Me.StockBalanceTabPage.UseVisualStyleBackColor = True
        '
        'StockBalanceGrid
        '
        Me.StockBalanceGrid.ColumnInfo = GetResource(20588)
        Me.StockBalanceGrid.Dock = DockStyle.Fill
        Me.StockBalanceGrid.Location = New Point(0, 0)
        Me.StockBalanceGrid.Name = GetResource(291336)
        Me.StockBalanceGrid.Size = New Size(1108, 399)
        Me.StockBalanceGrid.TabIndex = 2
        '
        'StatusLabel
        '
        Me.StatusLabel.Name = GetResource(5068)
        Me.StatusLabel.Size = New Size(119, 17)
        Me.StatusLabel.Text = GetResource(5068)
        '
        'ProgressBar
        '
        Me.ProgressBar.Name = GetResource(287512)
        Me.ProgressBar.Size = New Size(300, 16)
        '
        'StatusBar
        '
        Me.StatusBar.ImageScalingSize = New Size(20, 20)
        Me.StatusBar.Items.AddRange(New ToolStripItem() {Me.StatusLabel, Me.ProgressBar})
        Me.StatusBar.Location = New Point(0, 549)
        Me.StatusBar.Name = GetResource(5040)
        Me.StatusBar.Size = New Size(1124, 22)
        Me.StatusBar.TabIndex = 5
        Me.StatusBar.Text = GetResource(5040)
        '
        'StaticUncertainty
        '
        Me.AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.ClientSize = New Size(1124, 571)
        Me.Controls.Add(Me.LayoutSizer1)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = GetResource(128690)
        Me.Text = GetResource(250442)
        CType(Me.ErrorProvider1, ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.LayoutSizer1, ISupportInitialize).EndInit()
        Me.LayoutSizer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.ResultGrid, ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.InputGrid, ISupportInitialize).EndInit()
        Me.GraphTabPage.ResumeLayout(False)
        CType(Me.ChartView, ISupportInitialize).EndInit()
        Me.StockBalanceTabPage.ResumeLayout(False)
        CType(Me.StockBalanceGrid, ISupportInitialize).EndInit()
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
