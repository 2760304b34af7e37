Namespace PMT
Partial Class StaticDynamic
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.ImageSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageCopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImagePrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExamplesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Example1MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Example2MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Example3MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BetaServiceGradMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlphaServiceGradMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlphaCMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DetermineQuantityMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatClipboardMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.NPBox = New System.Windows.Forms.TextBox()
        Me.ServicegradLabel = New System.Windows.Forms.Label()
        Me.BetaTarget = New System.Windows.Forms.TextBox()
        Me.CvLabel = New System.Windows.Forms.Label()
        Me.CvBox = New System.Windows.Forms.TextBox()
        Me.SetupCostLabel = New System.Windows.Forms.Label()
        Me.StorageCostLabel = New System.Windows.Forms.Label()
        Me.HBox = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ReplicationLabel = New System.Windows.Forms.Label()
        Me.RepBox = New System.Windows.Forms.TextBox()
        Me.PeriodCountLabel = New System.Windows.Forms.Label()
        Me.SBox = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Grid3 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ProtocolGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Grid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.Grid3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.ProtocolGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImageSaveMenuItem, Me.ImageCopyMenuItem, Me.ImagePrintMenuItem})
        Me.ContextMenuStrip2.Name = LookupResource(1414)
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        '
        'ImageSaveMenuItem
        '
        Me.ImageSaveMenuItem.Name = LookupResource(1452)
        Me.ImageSaveMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.ImageSaveMenuItem.Text = LookupResource(1516)
        '
        'ImageCopyMenuItem
        '
        Me.ImageCopyMenuItem.Name = LookupResource(1548)
        Me.ImageCopyMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.ImageCopyMenuItem.Text = LookupResource(1610)
        '
        'ImagePrintMenuItem
        '
        Me.ImagePrintMenuItem.Name = LookupResource(1640)
        Me.ImagePrintMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.ImagePrintMenuItem.Text = LookupResource(1700)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 656)
        Me.StatusStrip1.Name = LookupResource(5040)
        Me.StatusStrip1.Size = New System.Drawing.Size(980, 22)
        Me.StatusStrip1.TabIndex = 3
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = LookupResource(5068)
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(119, 17)
        Me.ToolStripStatusLabel1.Text = LookupResource(5068)
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = LookupResource(287512)
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(300, 16)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.ExamplesMenuItem, Me.OptionsMenuItem, Me.ExitMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = LookupResource(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(980, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = LookupResource(58)
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenMenuItem, Me.SaveMenuItem})
        Me.FileMenuItem.Name = LookupResource(82)
        Me.FileMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.FileMenuItem.Text = LookupResource(130)
        '
        'OpenMenuItem
        '
        Me.OpenMenuItem.Name = LookupResource(146)
        Me.OpenMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.OpenMenuItem.Text = LookupResource(196)
        '
        'SaveMenuItem
        '
        Me.SaveMenuItem.Name = LookupResource(212)
        Me.SaveMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SaveMenuItem.Text = LookupResource(268)
        '
        'ExamplesMenuItem
        '
        Me.ExamplesMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Example1MenuItem, Me.Example2MenuItem, Me.Example3MenuItem})
        Me.ExamplesMenuItem.Name = LookupResource(290)
        Me.ExamplesMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.ExamplesMenuItem.Text = LookupResource(346)
        '
        'Example1MenuItem
        '
        Me.Example1MenuItem.Name = LookupResource(370)
        Me.Example1MenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Example1MenuItem.Text = LookupResource(426)
        '
        'Example2MenuItem
        '
        Me.Example2MenuItem.Name = LookupResource(452)
        Me.Example2MenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Example2MenuItem.Text = LookupResource(508)
        '
        'Example3MenuItem
        '
        Me.Example3MenuItem.Name = LookupResource(534)
        Me.Example3MenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Example3MenuItem.Text = LookupResource(590)
        '
        'OptionsMenuItem
        '
        Me.OptionsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BetaServiceGradMenuItem, Me.AlphaServiceGradMenuItem, Me.AlphaCMenuItem, Me.ToolStripSeparator1, Me.DetermineQuantityMenuItem})
        Me.OptionsMenuItem.Name = LookupResource(41894)
        Me.OptionsMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.OptionsMenuItem.Text = LookupResource(3420)
        Me.OptionsMenuItem.Visible = False
        '
        'BetaServiceGradMenuItem
        '
        Me.BetaServiceGradMenuItem.Name = LookupResource(287558)
        Me.BetaServiceGradMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.BetaServiceGradMenuItem.Text = LookupResource(287626)
        Me.BetaServiceGradMenuItem.ToolTipText = LookupResource(287664)
        '
        'AlphaServiceGradMenuItem
        '
        Me.AlphaServiceGradMenuItem.Name = LookupResource(287732)
        Me.AlphaServiceGradMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.AlphaServiceGradMenuItem.Text = LookupResource(287802)
        Me.AlphaServiceGradMenuItem.ToolTipText = LookupResource(287848)
        '
        'AlphaCMenuItem
        '
        Me.AlphaCMenuItem.Name = LookupResource(287922)
        Me.AlphaCMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.AlphaCMenuItem.Text = LookupResource(287972)
        Me.AlphaCMenuItem.ToolTipText = LookupResource(288016)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = LookupResource(82974)
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(231, 6)
        '
        'DetermineQuantityMenuItem
        '
        Me.DetermineQuantityMenuItem.CheckOnClick = True
        Me.DetermineQuantityMenuItem.Name = LookupResource(288086)
        Me.DetermineQuantityMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.DetermineQuantityMenuItem.Text = LookupResource(288154)
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Name = LookupResource(696)
        Me.ExitMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.ExitMenuItem.Text = LookupResource(742)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem, Me.TeXFormatClipboardMenuItem, Me.ExcelSaveMenuItem, Me.PrintMenuItem})
        Me.ContextMenuStrip1.Name = LookupResource(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = LookupResource(1766)
        Me.CopyMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CopyMenuItem.Text = LookupResource(1820)
        '
        'TeXFormatClipboardMenuItem
        '
        Me.TeXFormatClipboardMenuItem.Name = LookupResource(1840)
        Me.TeXFormatClipboardMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatClipboardMenuItem.Text = LookupResource(1920)
        '
        'ExcelSaveMenuItem
        '
        Me.ExcelSaveMenuItem.Name = LookupResource(1966)
        Me.ExcelSaveMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveMenuItem.Text = LookupResource(2042)
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = LookupResource(2088)
        Me.PrintMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintMenuItem.Text = LookupResource(2140)
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Controls.Add(Me.TabControl1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = LookupResource(288214)
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = LookupResource(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(980, 632)
        Me.C1Sizer1.TabIndex = 4
        Me.C1Sizer1.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel1.ColumnCount = 11
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.NPBox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ServicegradLabel, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.BetaTarget, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.CvLabel, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CvBox, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.SetupCostLabel, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.StorageCostLabel, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.HBox, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ReplicationLabel, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.RepBox, 8, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PeriodCountLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.SBox, 5, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = LookupResource(954)
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(972, 76)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'NPBox
        '
        Me.NPBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NPBox.Location = New System.Drawing.Point(96, 9)
        Me.NPBox.Name = LookupResource(1066)
        Me.NPBox.Size = New System.Drawing.Size(56, 20)
        Me.NPBox.TabIndex = 1
        '
        'ServicegradLabel
        '
        Me.ServicegradLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ServicegradLabel.AutoSize = True
        Me.ServicegradLabel.Location = New System.Drawing.Point(3, 50)
        Me.ServicegradLabel.Name = LookupResource(288392)
        Me.ServicegradLabel.Size = New System.Drawing.Size(67, 13)
        Me.ServicegradLabel.TabIndex = 4
        Me.ServicegradLabel.Text = LookupResource(288424)
        '
        'BetaTarget
        '
        Me.BetaTarget.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BetaTarget.Location = New System.Drawing.Point(96, 47)
        Me.BetaTarget.Name = LookupResource(288452)
        Me.BetaTarget.Size = New System.Drawing.Size(56, 20)
        Me.BetaTarget.TabIndex = 3
        '
        'CvLabel
        '
        Me.CvLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CvLabel.AutoSize = True
        Me.CvLabel.Location = New System.Drawing.Point(158, 12)
        Me.CvLabel.Name = LookupResource(288472)
        Me.CvLabel.Size = New System.Drawing.Size(24, 13)
        Me.CvLabel.TabIndex = 6
        Me.CvLabel.Text = LookupResource(288486)
        '
        'CvBox
        '
        Me.CvBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CvBox.Location = New System.Drawing.Point(188, 9)
        Me.CvBox.Name = LookupResource(288496)
        Me.CvBox.Size = New System.Drawing.Size(56, 20)
        Me.CvBox.TabIndex = 7
        '
        'SetupCostLabel
        '
        Me.SetupCostLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SetupCostLabel.AutoSize = True
        Me.SetupCostLabel.Location = New System.Drawing.Point(250, 12)
        Me.SetupCostLabel.Name = LookupResource(276024)
        Me.SetupCostLabel.Size = New System.Drawing.Size(72, 13)
        Me.SetupCostLabel.TabIndex = 8
        Me.SetupCostLabel.Text = LookupResource(288510)
        '
        'StorageCostLabel
        '
        Me.StorageCostLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.StorageCostLabel.AutoSize = True
        Me.StorageCostLabel.Location = New System.Drawing.Point(250, 50)
        Me.StorageCostLabel.Name = LookupResource(276056)
        Me.StorageCostLabel.Size = New System.Drawing.Size(78, 13)
        Me.StorageCostLabel.TabIndex = 9
        Me.StorageCostLabel.Text = LookupResource(288540)
        '
        'HBox
        '
        Me.HBox.AcceptsReturn = True
        Me.HBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HBox.Location = New System.Drawing.Point(334, 47)
        Me.HBox.Name = LookupResource(288572)
        Me.HBox.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.HBox.Size = New System.Drawing.Size(56, 20)
        Me.HBox.TabIndex = 10
        Me.HBox.Text = LookupResource(119426)
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button1.Location = New System.Drawing.Point(396, 9)
        Me.Button1.Name = LookupResource(5022)
        Me.Button1.Size = New System.Drawing.Size(80, 20)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = LookupResource(672)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ReplicationLabel
        '
        Me.ReplicationLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ReplicationLabel.AutoSize = True
        Me.ReplicationLabel.Location = New System.Drawing.Point(396, 50)
        Me.ReplicationLabel.Name = LookupResource(288584)
        Me.ReplicationLabel.Size = New System.Drawing.Size(75, 13)
        Me.ReplicationLabel.TabIndex = 12
        Me.ReplicationLabel.Text = LookupResource(288620)
        '
        'RepBox
        '
        Me.RepBox.AcceptsReturn = True
        Me.RepBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RepBox.Location = New System.Drawing.Point(482, 47)
        Me.RepBox.Name = LookupResource(288652)
        Me.RepBox.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.RepBox.Size = New System.Drawing.Size(79, 20)
        Me.RepBox.TabIndex = 13
        Me.RepBox.Text = LookupResource(119426)
        '
        'PeriodCountLabel
        '
        Me.PeriodCountLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PeriodCountLabel.AutoSize = True
        Me.PeriodCountLabel.Location = New System.Drawing.Point(3, 12)
        Me.PeriodCountLabel.Name = LookupResource(4948)
        Me.PeriodCountLabel.Size = New System.Drawing.Size(87, 13)
        Me.PeriodCountLabel.TabIndex = 0
        Me.PeriodCountLabel.Text = LookupResource(44182)
        '
        'SBox
        '
        Me.SBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SBox.Location = New System.Drawing.Point(334, 9)
        Me.SBox.Name = LookupResource(288668)
        Me.SBox.Size = New System.Drawing.Size(56, 20)
        Me.SBox.TabIndex = 11
        Me.SBox.Text = LookupResource(50762)
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(4, 84)
        Me.TabControl1.Name = LookupResource(1080)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(972, 544)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Grid3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = LookupResource(4676)
        Me.TabPage4.Size = New System.Drawing.Size(964, 518)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = LookupResource(43972)
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Grid3
        '
        Me.Grid3.ColumnInfo = LookupResource(1268)
        Me.Grid3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid3.Location = New System.Drawing.Point(0, 0)
        Me.Grid3.Margin = New System.Windows.Forms.Padding(2)
        Me.Grid3.Name = LookupResource(288680)
        Me.Grid3.Size = New System.Drawing.Size(964, 518)
        Me.Grid3.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ProtocolGrid)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = LookupResource(1332)
        Me.TabPage2.Size = New System.Drawing.Size(964, 518)
        Me.TabPage2.TabIndex = 5
        Me.TabPage2.Text = LookupResource(31242)
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ProtocolGrid
        '
        Me.ProtocolGrid.ColumnInfo = LookupResource(1268)
        Me.ProtocolGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProtocolGrid.Location = New System.Drawing.Point(0, 0)
        Me.ProtocolGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.ProtocolGrid.Name = LookupResource(58726)
        Me.ProtocolGrid.Size = New System.Drawing.Size(964, 518)
        Me.ProtocolGrid.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Grid1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = LookupResource(1106)
        Me.TabPage1.Size = New System.Drawing.Size(964, 518)
        Me.TabPage1.TabIndex = 4
        Me.TabPage1.Text = LookupResource(84270)
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Grid1
        '
        Me.Grid1.ColumnInfo = LookupResource(1268)
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid1.Location = New System.Drawing.Point(0, 0)
        Me.Grid1.Margin = New System.Windows.Forms.Padding(2)
        Me.Grid1.Name = LookupResource(288690)
        Me.Grid1.Size = New System.Drawing.Size(964, 518)
        Me.Grid1.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.FlexChart1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = LookupResource(4622)
        Me.TabPage3.Size = New System.Drawing.Size(964, 518)
        Me.TabPage3.TabIndex = 6
        Me.TabPage3.Text = LookupResource(172784)
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'FlexChart1
        '
        Me.FlexChart1.AnimationLoad.Direction = C1.Chart.AnimationDirection.Y
        Me.FlexChart1.AnimationLoad.Duration = 400
        Me.FlexChart1.AnimationLoad.Easing = C1.Chart.Easing.Linear
        Me.FlexChart1.AnimationLoad.Type = C1.Chart.AnimationType.All
        Me.FlexChart1.AnimationSettings = C1.Chart.AnimationSettings.None
        Me.FlexChart1.AnimationUpdate.Duration = 400
        Me.FlexChart1.AnimationUpdate.Easing = C1.Chart.Easing.Linear
        Me.FlexChart1.AnimationUpdate.Type = C1.Chart.AnimationType.All
        Me.FlexChart1.AxisX.Chart = Me.FlexChart1
        Me.FlexChart1.AxisX.DataSource = Nothing
        Me.FlexChart1.AxisX.GroupProvider = Nothing
        Me.FlexChart1.AxisX.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.FlexChart1.AxisX.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Left
        Me.FlexChart1.AxisX.GroupVisibilityLevel = 0
        Me.FlexChart1.AxisX.LabelMax = False
        Me.FlexChart1.AxisX.LabelMin = False
        Me.FlexChart1.AxisX.PlotAreaName = Nothing
        Me.FlexChart1.AxisX.Position = C1.Chart.Position.Bottom
        Me.FlexChart1.AxisX.TimeUnit = C1.Chart.TimeUnits.Day
        Me.FlexChart1.AxisY.AxisLine = False
        Me.FlexChart1.AxisY.Chart = Me.FlexChart1
        Me.FlexChart1.AxisY.DataSource = Nothing
        Me.FlexChart1.AxisY.GroupProvider = Nothing
        Me.FlexChart1.AxisY.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.FlexChart1.AxisY.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Left
        Me.FlexChart1.AxisY.GroupVisibilityLevel = 0
        Me.FlexChart1.AxisY.LabelMax = False
        Me.FlexChart1.AxisY.LabelMin = False
        Me.FlexChart1.AxisY.MajorGrid = True
        Me.FlexChart1.AxisY.MajorTickMarks = C1.Chart.TickMark.None
        Me.FlexChart1.AxisY.PlotAreaName = Nothing
        Me.FlexChart1.AxisY.Position = C1.Chart.Position.None
        Me.FlexChart1.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
        Me.FlexChart1.DataLabel.Angle = 0
        Me.FlexChart1.DataLabel.Border = False
        Me.FlexChart1.DataLabel.ConnectingLine = False
        Me.FlexChart1.DataLabel.Content = Nothing
        Me.FlexChart1.DataLabel.ContentOptions = C1.Chart.ContentOptions.WordWrap
        Me.FlexChart1.DataLabel.MaxAutoLabels = 100
        Me.FlexChart1.DataLabel.MaxLines = 0
        Me.FlexChart1.DataLabel.MaxWidth = 0
        Me.FlexChart1.DataLabel.Offset = 0
        Me.FlexChart1.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Hide
        Me.FlexChart1.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OutsidePlotArea
        Me.FlexChart1.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.FlexChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlexChart1.Legend.ItemMaxWidth = 0
        Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart1.Legend.Position = C1.Chart.Position.Left
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(0, 0)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = LookupResource(1352)
        ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize1.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = ElementSize1
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series1.DataLabel = Nothing
        Series1.Name = LookupResource(1376)
        Series1.StackingGroup = -1
        Series1.Style.StrokeWidth = 2.0!
        Series1.Tooltip = Nothing
        Me.FlexChart1.Series.Add(Series1)
        Me.FlexChart1.Size = New System.Drawing.Size(964, 518)
        Me.FlexChart1.TabIndex = 3
        Me.FlexChart1.Text = LookupResource(1352)
        Me.FlexChart1.ToolTip.Content = LookupResource(288700)
        '
        'StaticDynamic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(980, 678)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = LookupResource(128780)
        Me.Text = LookupResource(250272)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        CType(Me.Grid3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.ProtocolGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
