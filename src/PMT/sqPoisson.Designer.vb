Namespace PMT
    Partial Class sqPoisson
        Inherits System.Windows.Forms.Form

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me._components = New System.ComponentModel.Container()
            Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
            Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
            Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.KopierenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.TeXFormatInsClipboardMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ExcelSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
            Me.EndMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.SaveImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ImageCopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ImagePrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
            Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
            Me.List2 = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.GroupBox2 = New System.Windows.Forms.GroupBox()
            Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
            Me.SumLabel = New System.Windows.Forms.Label()
            Me.SumTextBox = New System.Windows.Forms.TextBox()
            Me.ProbabilityGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
            Me.ServTextBox = New System.Windows.Forms.TextBox()
            Me.SetupTextBox = New System.Windows.Forms.TextBox()
            Me.HoldTextBox = New System.Windows.Forms.TextBox()
            Me.MlTextBox = New System.Windows.Forms.TextBox()
            Me.DemandLabel = New System.Windows.Forms.Label()
            Me.AnzahlLabel = New System.Windows.Forms.Label()
            Me.HoldingCostLabel = New System.Windows.Forms.Label()
            Me.SetupCostLabel = New System.Windows.Forms.Label()
            Me.ServiceLevelLabel = New System.Windows.Forms.Label()
            Me.EvrTextBox = New System.Windows.Forms.TextBox()
            Me.PeinTextBox = New System.Windows.Forms.TextBox()
            Me.PeriodicMonitoringCheckBox = New System.Windows.Forms.CheckBox()
            Me.OrderQuantityCheckBox = New System.Windows.Forms.CheckBox()
            Me.OrderQuantityTextBox = New System.Windows.Forms.TextBox()
            Me.HScrollBar2 = New System.Windows.Forms.HScrollBar()
            Me.HScrollBar3 = New System.Windows.Forms.HScrollBar()
            Me.Button1 = New System.Windows.Forms.Button()
            Me.ReorderPointCheckBox = New System.Windows.Forms.CheckBox()
            Me.FlexChart1 = New C1.Win.Chart.FlexChart()
            Me.ContextMenuStrip1.SuspendLayout()
            Me.MenuStrip1.SuspendLayout()
            Me.ContextMenuStrip2.SuspendLayout()
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.C1Sizer1.SuspendLayout()
            CType(Me.List2, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.GroupBox2.SuspendLayout()
            Me.TableLayoutPanel2.SuspendLayout()
            CType(Me.ProbabilityGrid, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TableLayoutPanel1.SuspendLayout()
            CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'ContextMenuStrip1
            '
            Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenMenuItem, Me.TeXFormatInsClipboardMenuItem, Me.ExcelSaveMenuItem, Me.PrintMenuItem})
            Me.ContextMenuStrip1.Name = CreateMenuEntry(1728)
            Me.ContextMenuStrip1.ShowImageMargin = False
            Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
            '
            'KopierenMenuItem
            '
            Me.KopierenMenuItem.Name = CreateMenuEntry(1766)
            Me.KopierenMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.KopierenMenuItem.Text = CreateMenuEntry(1820)
            '
            'TeXFormatInsClipboardMenuItem
            '
            Me.TeXFormatInsClipboardMenuItem.Name = CreateMenuEntry(1840)
            Me.TeXFormatInsClipboardMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.TeXFormatInsClipboardMenuItem.Text = CreateMenuEntry(1920)
            '
            'ExcelSaveMenuItem
            '
            Me.ExcelSaveMenuItem.Name = CreateMenuEntry(1966)
            Me.ExcelSaveMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.ExcelSaveMenuItem.Text = CreateMenuEntry(2042)
            '
            'PrintMenuItem
            '
            Me.PrintMenuItem.Name = CreateMenuEntry(2088)
            Me.PrintMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.PrintMenuItem.Text = CreateMenuEntry(2140)
            '
            'MenuStrip1
            '
            Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EndMenuItem})
            Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
            Me.MenuStrip1.Name = CreateMenuEntry(58)
            Me.MenuStrip1.Size = New System.Drawing.Size(1007, 24)
            Me.MenuStrip1.TabIndex = 5
            Me.MenuStrip1.Text = CreateMenuEntry(58)
            '
            'EndMenuItem
            '
            Me.EndMenuItem.Name = CreateMenuEntry(696)
            Me.EndMenuItem.Size = New System.Drawing.Size(45, 20)
            Me.EndMenuItem.Text = CreateMenuEntry(742)
            '
            'ContextMenuStrip2
            '
            Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveImageMenuItem, Me.ImageCopyMenuItem, Me.ImagePrintMenuItem})
            Me.ContextMenuStrip2.Name = CreateMenuEntry(1414)
            Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
            '
            'SaveImageMenuItem
            '
            Me.SaveImageMenuItem.Name = CreateMenuEntry(31962)
            Me.SaveImageMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.SaveImageMenuItem.Text = CreateMenuEntry(1516)
            '
            'ImageCopyMenuItem
            '
            Me.ImageCopyMenuItem.Name = CreateMenuEntry(1548)
            Me.ImageCopyMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.ImageCopyMenuItem.Text = CreateMenuEntry(1610)
            '
            'ImagePrintMenuItem
            '
            Me.ImagePrintMenuItem.Name = CreateMenuEntry(1640)
            Me.ImagePrintMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.ImagePrintMenuItem.Text = CreateMenuEntry(1700)
            '
            'ErrorProvider1
            '
            Me.ErrorProvider1.ContainerControl = Me
            '
            'C1Sizer1
            '
            Me.C1Sizer1.Controls.Add(Me.FlexChart1)
            Me.C1Sizer1.Controls.Add(Me.List2)
            Me.C1Sizer1.Controls.Add(Me.GroupBox2)
            Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
            Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.C1Sizer1.GridDefinition = CreateMenuEntry(278274)
            Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
            Me.C1Sizer1.Name = CreateMenuEntry(934)
            Me.C1Sizer1.Size = New System.Drawing.Size(1007, 706)
            Me.C1Sizer1.TabIndex = 6
            Me.C1Sizer1.TabStop = False
            '
            'List2
            '
            Me.List2.ColumnInfo = CreateMenuEntry(1268)
            Me.List2.Location = New System.Drawing.Point(483, 4)
            Me.List2.Margin = New System.Windows.Forms.Padding(2)
            Me.List2.Name = CreateMenuEntry(32454)
            Me.List2.Size = New System.Drawing.Size(520, 301)
            Me.List2.TabIndex = 12
            '
            'GroupBox2
            '
            Me.GroupBox2.Controls.Add(Me.TableLayoutPanel2)
            Me.GroupBox2.Controls.Add(Me.ProbabilityGrid)
            Me.GroupBox2.Location = New System.Drawing.Point(4, 309)
            Me.GroupBox2.Name = CreateMenuEntry(40192)
            Me.GroupBox2.Size = New System.Drawing.Size(475, 247)
            Me.GroupBox2.TabIndex = 11
            Me.GroupBox2.TabStop = False
            Me.GroupBox2.Text = CreateMenuEntry(40214)
            '
            'TableLayoutPanel2
            '
            Me.TableLayoutPanel2.ColumnCount = 2
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
            Me.TableLayoutPanel2.Controls.Add(Me.SumLabel, 0, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.SumTextBox, 1, 0)
            Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 205)
            Me.TableLayoutPanel2.Name = CreateMenuEntry(20258)
            Me.TableLayoutPanel2.RowCount = 2
            Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
            Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
            Me.TableLayoutPanel2.Size = New System.Drawing.Size(466, 35)
            Me.TableLayoutPanel2.TabIndex = 13
            '
            'SumLabel
            '
            Me.SumLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
            Me.SumLabel.AutoSize = True
            Me.SumLabel.Location = New System.Drawing.Point(153, 8)
            Me.SumLabel.Name = CreateMenuEntry(40310)
            Me.SumLabel.Size = New System.Drawing.Size(77, 13)
            Me.SumLabel.TabIndex = 10
            Me.SumLabel.Text = CreateMenuEntry(40330)
            '
            'SumTextBox
            '
            Me.SumTextBox.Anchor = System.Windows.Forms.AnchorStyles.Right
            Me.SumTextBox.Location = New System.Drawing.Point(359, 5)
            Me.SumTextBox.Name = CreateMenuEntry(40378)
            Me.SumTextBox.Size = New System.Drawing.Size(104, 20)
            Me.SumTextBox.TabIndex = 1
            '
            'ProbabilityGrid
            '
            Me.ProbabilityGrid.ColumnInfo = CreateMenuEntry(1268)
            Me.ProbabilityGrid.Location = New System.Drawing.Point(3, 28)
            Me.ProbabilityGrid.Margin = New System.Windows.Forms.Padding(2)
            Me.ProbabilityGrid.Name = CreateMenuEntry(40292)
            Me.ProbabilityGrid.Size = New System.Drawing.Size(460, 172)
            Me.ProbabilityGrid.TabIndex = 11
            '
            'TableLayoutPanel1
            '
            Me.TableLayoutPanel1.ColumnCount = 3
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.Controls.Add(Me.ServTextBox, 1, 4)
            Me.TableLayoutPanel1.Controls.Add(Me.SetupTextBox, 1, 3)
            Me.TableLayoutPanel1.Controls.Add(Me.HoldTextBox, 1, 2)
            Me.TableLayoutPanel1.Controls.Add(Me.MlTextBox, 1, 1)
            Me.TableLayoutPanel1.Controls.Add(Me.DemandLabel, 0, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.AnzahlLabel, 0, 1)
            Me.TableLayoutPanel1.Controls.Add(Me.HoldingCostLabel, 0, 2)
            Me.TableLayoutPanel1.Controls.Add(Me.SetupCostLabel, 0, 3)
            Me.TableLayoutPanel1.Controls.Add(Me.ServiceLevelLabel, 0, 4)
            Me.TableLayoutPanel1.Controls.Add(Me.EvrTextBox, 1, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.PeinTextBox, 1, 6)
            Me.TableLayoutPanel1.Controls.Add(Me.PeriodicMonitoringCheckBox, 0, 8)
            Me.TableLayoutPanel1.Controls.Add(Me.OrderQuantityCheckBox, 0, 7)
            Me.TableLayoutPanel1.Controls.Add(Me.OrderQuantityTextBox, 1, 7)
            Me.TableLayoutPanel1.Controls.Add(Me.HScrollBar2, 2, 6)
            Me.TableLayoutPanel1.Controls.Add(Me.HScrollBar3, 2, 7)
            Me.TableLayoutPanel1.Controls.Add(Me.Button1, 2, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.ReorderPointCheckBox, 0, 6)
            Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
            Me.TableLayoutPanel1.Name = CreateMenuEntry(954)
            Me.TableLayoutPanel1.RowCount = 10
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
            Me.TableLayoutPanel1.Size = New System.Drawing.Size(475, 301)
            Me.TableLayoutPanel1.TabIndex = 1
            '
            'ServTextBox
            '
            Me.ServTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.ServTextBox.Location = New System.Drawing.Point(170, 152)
            Me.ServTextBox.Name = CreateMenuEntry(278556)
            Me.ServTextBox.Size = New System.Drawing.Size(50, 20)
            Me.ServTextBox.TabIndex = 11
            '
            'SetupTextBox
            '
            Me.SetupTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.SetupTextBox.Location = New System.Drawing.Point(170, 116)
            Me.SetupTextBox.Name = CreateMenuEntry(278568)
            Me.SetupTextBox.Size = New System.Drawing.Size(50, 20)
            Me.SetupTextBox.TabIndex = 10
            '
            'HoldTextBox
            '
            Me.HoldTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.HoldTextBox.Location = New System.Drawing.Point(170, 80)
            Me.HoldTextBox.Name = CreateMenuEntry(278582)
            Me.HoldTextBox.Size = New System.Drawing.Size(50, 20)
            Me.HoldTextBox.TabIndex = 9
            '
            'MlTextBox
            '
            Me.MlTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.MlTextBox.Location = New System.Drawing.Point(170, 44)
            Me.MlTextBox.Name = CreateMenuEntry(40446)
            Me.MlTextBox.Size = New System.Drawing.Size(50, 20)
            Me.MlTextBox.TabIndex = 8
            '
            'DemandLabel
            '
            Me.DemandLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.DemandLabel.AutoSize = True
            Me.DemandLabel.Location = New System.Drawing.Point(3, 11)
            Me.DemandLabel.Name = CreateMenuEntry(278594)
            Me.DemandLabel.Size = New System.Drawing.Size(161, 13)
            Me.DemandLabel.TabIndex = 0
            Me.DemandLabel.Text = CreateMenuEntry(278616)
            '
            'AnzahlLabel
            '
            Me.AnzahlLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.AnzahlLabel.AutoSize = True
            Me.AnzahlLabel.Location = New System.Drawing.Point(3, 47)
            Me.AnzahlLabel.Name = CreateMenuEntry(40454)
            Me.AnzahlLabel.Size = New System.Drawing.Size(142, 13)
            Me.AnzahlLabel.TabIndex = 2
            Me.AnzahlLabel.Text = CreateMenuEntry(278680)
            '
            'HoldingCostLabel
            '
            Me.HoldingCostLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.HoldingCostLabel.AutoSize = True
            Me.HoldingCostLabel.Location = New System.Drawing.Point(3, 83)
            Me.HoldingCostLabel.Name = CreateMenuEntry(278740)
            Me.HoldingCostLabel.Size = New System.Drawing.Size(104, 13)
            Me.HoldingCostLabel.TabIndex = 3
            Me.HoldingCostLabel.Text = CreateMenuEntry(278772)
            '
            'SetupCostLabel
            '
            Me.SetupCostLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.SetupCostLabel.AutoSize = True
            Me.SetupCostLabel.Location = New System.Drawing.Point(3, 119)
            Me.SetupCostLabel.Name = CreateMenuEntry(278816)
            Me.SetupCostLabel.Size = New System.Drawing.Size(109, 13)
            Me.SetupCostLabel.TabIndex = 4
            Me.SetupCostLabel.Text = CreateMenuEntry(278844)
            '
            'ServiceLevelLabel
            '
            Me.ServiceLevelLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.ServiceLevelLabel.AutoSize = True
            Me.ServiceLevelLabel.Location = New System.Drawing.Point(3, 155)
            Me.ServiceLevelLabel.Name = CreateMenuEntry(278894)
            Me.ServiceLevelLabel.Size = New System.Drawing.Size(73, 13)
            Me.ServiceLevelLabel.TabIndex = 5
            Me.ServiceLevelLabel.Text = CreateMenuEntry(278928)
            '
            'EvrTextBox
            '
            Me.EvrTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.EvrTextBox.Location = New System.Drawing.Point(170, 8)
            Me.EvrTextBox.Name = CreateMenuEntry(278960)
            Me.EvrTextBox.Size = New System.Drawing.Size(50, 20)
            Me.EvrTextBox.TabIndex = 6
            '
            'PeinTextBox
            '
            Me.PeinTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.PeinTextBox.Location = New System.Drawing.Point(170, 198)
            Me.PeinTextBox.Name = CreateMenuEntry(278970)
            Me.PeinTextBox.Size = New System.Drawing.Size(50, 20)
            Me.PeinTextBox.TabIndex = 16
            '
            'PeriodicMonitoringCheckBox
            '
            Me.PeriodicMonitoringCheckBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.PeriodicMonitoringCheckBox.AutoSize = True
            Me.PeriodicMonitoringCheckBox.Location = New System.Drawing.Point(3, 271)
            Me.PeriodicMonitoringCheckBox.Name = CreateMenuEntry(278990)
            Me.PeriodicMonitoringCheckBox.Size = New System.Drawing.Size(151, 17)
            Me.PeriodicMonitoringCheckBox.TabIndex = 14
            Me.PeriodicMonitoringCheckBox.Text = CreateMenuEntry(279046)
            Me.PeriodicMonitoringCheckBox.UseVisualStyleBackColor = True
            '
            'OrderQuantityCheckBox
            '
            Me.OrderQuantityCheckBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.OrderQuantityCheckBox.AutoSize = True
            Me.OrderQuantityCheckBox.Location = New System.Drawing.Point(3, 235)
            Me.OrderQuantityCheckBox.Name = CreateMenuEntry(279098)
            Me.OrderQuantityCheckBox.Size = New System.Drawing.Size(136, 17)
            Me.OrderQuantityCheckBox.TabIndex = 12
            Me.OrderQuantityCheckBox.Text = CreateMenuEntry(279132)
            Me.OrderQuantityCheckBox.UseVisualStyleBackColor = True
            '
            'OrderQuantityTextBox
            '
            Me.OrderQuantityTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.OrderQuantityTextBox.Location = New System.Drawing.Point(170, 234)
            Me.OrderQuantityTextBox.Name = CreateMenuEntry(279180)
            Me.OrderQuantityTextBox.Size = New System.Drawing.Size(50, 20)
            Me.OrderQuantityTextBox.TabIndex = 15
            '
            'HScrollBar2
            '
            Me.HScrollBar2.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.HScrollBar2.LargeChange = 1
            Me.HScrollBar2.Location = New System.Drawing.Point(223, 193)
            Me.HScrollBar2.Name = CreateMenuEntry(27664)
            Me.HScrollBar2.Size = New System.Drawing.Size(123, 30)
            Me.HScrollBar2.TabIndex = 20
            '
            'HScrollBar3
            '
            Me.HScrollBar3.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.HScrollBar3.LargeChange = 1
            Me.HScrollBar3.Location = New System.Drawing.Point(223, 229)
            Me.HScrollBar3.Minimum = 1
            Me.HScrollBar3.Name = CreateMenuEntry(27690)
            Me.HScrollBar3.Size = New System.Drawing.Size(123, 30)
            Me.HScrollBar3.TabIndex = 21
            Me.HScrollBar3.Value = 1
            '
            'Button1
            '
            Me.Button1.Location = New System.Drawing.Point(226, 3)
            Me.Button1.Name = CreateMenuEntry(5022)
            Me.Button1.Size = New System.Drawing.Size(120, 30)
            Me.Button1.TabIndex = 23
            Me.Button1.Text = CreateMenuEntry(672)
            Me.Button1.UseVisualStyleBackColor = True
            '
            'ReorderPointCheckBox
            '
            Me.ReorderPointCheckBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.ReorderPointCheckBox.AutoSize = True
            Me.ReorderPointCheckBox.Location = New System.Drawing.Point(3, 199)
            Me.ReorderPointCheckBox.Name = CreateMenuEntry(279212)
            Me.ReorderPointCheckBox.Size = New System.Drawing.Size(131, 17)
            Me.ReorderPointCheckBox.TabIndex = 24
            Me.ReorderPointCheckBox.Text = CreateMenuEntry(279246)
            Me.ReorderPointCheckBox.UseVisualStyleBackColor = True
            '
            'FlexChart1
            '
            Me.FlexChart1.AnimationLoad.Direction = CType(1, C1.Chart.AnimationDirection)
            Me.FlexChart1.AnimationLoad.Duration = 400
            Me.FlexChart1.AnimationLoad.Easing = CType(0, C1.Chart.Easing)
            Me.FlexChart1.AnimationLoad.Type = CType(0, C1.Chart.AnimationType)
            Me.FlexChart1.AnimationSettings = CType(0, C1.Chart.AnimationSettings)
            Me.FlexChart1.AnimationUpdate.Duration = 400
            Me.FlexChart1.AnimationUpdate.Easing = CType(0, C1.Chart.Easing)
            Me.FlexChart1.AnimationUpdate.Type = CType(0, C1.Chart.AnimationType)
            Me.FlexChart1.AxisX.Chart = Me.FlexChart1
            Me.FlexChart1.AxisX.DataSource = Nothing
            Me.FlexChart1.AxisX.GroupProvider = Nothing
            Me.FlexChart1.AxisX.GroupSeparator = CType(0, C1.Chart.AxisGroupSeparator)
            Me.FlexChart1.AxisX.LabelAlignment = CType(0, C1.Chart.AxisLabelAlignment)
            Me.FlexChart1.AxisX.GroupVisibilityLevel = 0
            Me.FlexChart1.AxisX.LabelMax = False
            Me.FlexChart1.AxisX.LabelMin = False
            Me.FlexChart1.AxisX.PlotAreaName = Nothing
            Me.FlexChart1.AxisX.Position = CType(3, C1.Chart.Position)
            Me.FlexChart1.AxisX.TimeUnit = CType(0, C1.Chart.TimeUnits)
            Me.FlexChart1.AxisY.AxisLine = False
            Me.FlexChart1.AxisY.Chart = Me.FlexChart1
            Me.FlexChart1.AxisY.DataSource = Nothing
            Me.FlexChart1.AxisY.GroupProvider = Nothing
            Me.FlexChart1.AxisY.GroupSeparator = CType(0, C1.Chart.AxisGroupSeparator)
            Me.FlexChart1.AxisY.LabelAlignment = CType(0, C1.Chart.AxisLabelAlignment)
            Me.FlexChart1.AxisY.GroupVisibilityLevel = 0
            Me.FlexChart1.AxisY.LabelMax = False
            Me.FlexChart1.AxisY.LabelMin = False
            Me.FlexChart1.AxisY.MajorGrid = True
            Me.FlexChart1.AxisY.MajorTickMarks = CType(0, C1.Chart.TickMark)
            Me.FlexChart1.AxisY.PlotAreaName = Nothing
            Me.FlexChart1.AxisY.Position = CType(0, C1.Chart.Position)
            Me.FlexChart1.AxisY.TimeUnit = CType(0, C1.Chart.TimeUnits)
            Me.FlexChart1.DataLabel.Angle = 0
            Me.FlexChart1.DataLabel.Border = False
            Me.FlexChart1.DataLabel.ConnectingLine = False
            Me.FlexChart1.DataLabel.Content = Nothing
            Me.FlexChart1.DataLabel.ContentOptions = CType(2, C1.Chart.ContentOptions)
            Me.FlexChart1.DataLabel.MaxAutoLabels = 100
            Me.FlexChart1.DataLabel.MaxLines = 0
            Me.FlexChart1.DataLabel.MaxWidth = 0
            Me.FlexChart1.DataLabel.Offset = 0
            Me.FlexChart1.DataLabel.Overlapping = CType(0, C1.Chart.LabelOverlapping)
            Me.FlexChart1.DataLabel.OverlappingOptions = CType(2, C1.Chart.LabelOverlappingOptions)
            Me.FlexChart1.DataLabel.Position = CType(0, C1.Chart.LabelPosition)
            Me.FlexChart1.Legend.ItemMaxWidth = 0
            Me.FlexChart1.Legend.Orientation = CType(0, C1.Chart.Orientation)
            Me.FlexChart1.Legend.Position = CType(1, C1.Chart.Position)
            Me.FlexChart1.Legend.Reversed = False
            Me.FlexChart1.Legend.ScrollBars = CType(0, C1.Chart.LegendScrollBars)
            Me.FlexChart1.Legend.TextWrapping = CType(0, C1.Chart.TextWrapping)
            Me.FlexChart1.Legend.Title = Nothing
            Me.FlexChart1.Location = New System.Drawing.Point(483, 309)
            Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
            Me.FlexChart1.Name = CreateMenuEntry(1352)
            ElementSize1.SizeType = CType(0, C1.Chart.ElementSizeType)
            ElementSize1.Value = 70.0R
            Me.FlexChart1.Options.ClusterSize = ElementSize1
            Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
            Me.FlexChart1.SelectedSeries = Nothing
            Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
            Series1.DataLabel = Nothing
            Series1.Name = CreateMenuEntry(1376)
            Series1.StackingGroup = -1
            Series1.Style.StrokeWidth = 2.0!
            Series1.Tooltip = Nothing
            Me.FlexChart1.Series.Add(Series1)
            Me.FlexChart1.Size = New System.Drawing.Size(520, 393)
            Me.FlexChart1.TabIndex = 16
            Me.FlexChart1.Text = CreateMenuEntry(1352)
            Me.FlexChart1.ToolTip.Content = CreateMenuEntry(1396)
            '
            'sqPoisson
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(1007, 730)
            Me.Controls.Add(Me.C1Sizer1)
            Me.Controls.Add(Me.MenuStrip1)
            Me.Name = CreateMenuEntry(250034)
            Me.Text = CreateMenuEntry(279294)
            Me.ContextMenuStrip1.ResumeLayout(False)
            Me.MenuStrip1.ResumeLayout(False)
            Me.MenuStrip1.PerformLayout()
            Me.ContextMenuStrip2.ResumeLayout(False)
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.C1Sizer1.ResumeLayout(False)
            CType(Me.List2, System.ComponentModel.ISupportInitialize).EndInit()
            Me.GroupBox2.ResumeLayout(False)
            Me.TableLayoutPanel2.ResumeLayout(False)
            Me.TableLayoutPanel2.PerformLayout()
            CType(Me.ProbabilityGrid, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TableLayoutPanel1.ResumeLayout(False)
            Me.TableLayoutPanel1.PerformLayout()
            CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

        Private _components As System.ComponentModel.IContainer
        Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents KopierenMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents TeXFormatInsClipboardMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ExcelSaveMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
        Friend WithEvents EndMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents SaveImageMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ImageCopyMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ImagePrintMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
        Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
        Friend WithEvents List2 As C1.Win.C1FlexGrid.C1FlexGrid
        Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
        Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents SumLabel As System.Windows.Forms.Label
        Friend WithEvents SumTextBox As System.Windows.Forms.TextBox
        Friend WithEvents ProbabilityGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents ServTextBox As System.Windows.Forms.TextBox
        Friend WithEvents SetupTextBox As System.Windows.Forms.TextBox
        Friend WithEvents HoldTextBox As System.Windows.Forms.TextBox
        Friend WithEvents MlTextBox As System.Windows.Forms.TextBox
        Friend WithEvents DemandLabel As System.Windows.Forms.Label
        Friend WithEvents AnzahlLabel As System.Windows.Forms.Label
        Friend WithEvents HoldingCostLabel As System.Windows.Forms.Label
        Friend WithEvents SetupCostLabel As System.Windows.Forms.Label
        Friend WithEvents ServiceLevelLabel As System.Windows.Forms.Label
        Friend WithEvents EvrTextBox As System.Windows.Forms.TextBox
        Friend WithEvents PeinTextBox As System.Windows.Forms.TextBox
        Friend WithEvents PeriodicMonitoringCheckBox As System.Windows.Forms.CheckBox
        Friend WithEvents OrderQuantityCheckBox As System.Windows.Forms.CheckBox
        Friend WithEvents OrderQuantityTextBox As System.Windows.Forms.TextBox
        Friend WithEvents HScrollBar2 As System.Windows.Forms.HScrollBar
        Friend WithEvents HScrollBar3 As System.Windows.Forms.HScrollBar
        Friend WithEvents Button1 As System.Windows.Forms.Button
        Friend WithEvents ReorderPointCheckBox As System.Windows.Forms.CheckBox
        Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    End Class
End Namespace
