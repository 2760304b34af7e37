Namespace PMT
Partial Class BstMeng
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ElementSize4 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series4 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Dim ElementSize5 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series5 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BstMeng))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.FlexChart2 = New C1.Win.Chart.FlexChart()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.C1Sizer2 = New C1.Win.C1Sizer.C1Sizer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.StorageCostScrollBar = New System.Windows.Forms.HScrollBar()
        Me.OrderCostScrollBar = New System.Windows.Forms.HScrollBar()
        Me.DemandLabel = New System.Windows.Forms.Label()
        Me.OrderCostLabel = New System.Windows.Forms.Label()
        Me.OrderCostTextBox = New System.Windows.Forms.TextBox()
        Me.StorageCostTextBox = New System.Windows.Forms.TextBox()
        Me.DemandTextBox = New System.Windows.Forms.TextBox()
        Me.StorageCostLabel = New System.Windows.Forms.Label()
        Me.DemandScrollBar = New System.Windows.Forms.HScrollBar()
        Me.C1FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ChartContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SaveImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.GridContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.FlexChart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.C1FlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ChartContextMenuStrip.SuspendLayout()
        Me.GridContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = GetLocalizedText(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(1141, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = GetLocalizedText(58)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = GetLocalizedText(696)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.ExitToolStripMenuItem.Text = GetLocalizedText(27348)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.FlexChart2)
        Me.C1Sizer1.Controls.Add(Me.FlexChart1)
        Me.C1Sizer1.Controls.Add(Me.C1Sizer2)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = GetLocalizedText(27360)
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = GetLocalizedText(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(1141, 606)
        Me.C1Sizer1.TabIndex = 1
        Me.C1Sizer1.TabStop = False
        '
        'FlexChart2
        '
        Me.FlexChart2.AnimationLoad.Direction = C1.Chart.AnimationDirection.Y
        Me.FlexChart2.AnimationLoad.Duration = 400
        Me.FlexChart2.AnimationLoad.Easing = C1.Chart.Easing.Linear
        Me.FlexChart2.AnimationLoad.Type = C1.Chart.AnimationType.All
        Me.FlexChart2.AnimationSettings = C1.Chart.AnimationSettings.None
        Me.FlexChart2.AnimationUpdate.Duration = 400
        Me.FlexChart2.AnimationUpdate.Easing = C1.Chart.Easing.Linear
        Me.FlexChart2.AnimationUpdate.Type = C1.Chart.AnimationType.All
        Me.FlexChart2.AxisX.Chart = Me.FlexChart2
        Me.FlexChart2.AxisX.DataSource = Nothing
        Me.FlexChart2.AxisX.GroupProvider = Nothing
        Me.FlexChart2.AxisX.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.FlexChart2.AxisX.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Left
        Me.FlexChart2.AxisX.GroupVisibilityLevel = 0
        Me.FlexChart2.AxisX.LabelMax = False
        Me.FlexChart2.AxisX.LabelMin = False
        Me.FlexChart2.AxisX.PlotAreaName = Nothing
        Me.FlexChart2.AxisX.Position = C1.Chart.Position.Bottom
        Me.FlexChart2.AxisX.TimeUnit = C1.Chart.TimeUnits.Day
        Me.FlexChart2.AxisY.AxisLine = False
        Me.FlexChart2.AxisY.Chart = Me.FlexChart2
        Me.FlexChart2.AxisY.DataSource = Nothing
        Me.FlexChart2.AxisY.GroupProvider = Nothing
        Me.FlexChart2.AxisY.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.FlexChart2.AxisY.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Left
        Me.FlexChart2.AxisY.GroupVisibilityLevel = 0
        Me.FlexChart2.AxisY.LabelMax = False
        Me.FlexChart2.AxisY.LabelMin = False
        Me.FlexChart2.AxisY.MajorGrid = True
        Me.FlexChart2.AxisY.MajorTickMarks = C1.Chart.TickMark.None
        Me.FlexChart2.AxisY.PlotAreaName = Nothing
        Me.FlexChart2.AxisY.Position = C1.Chart.Position.Left
        Me.FlexChart2.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
        Me.FlexChart2.DataLabel.Angle = 0
        Me.FlexChart2.DataLabel.Border = False
        Me.FlexChart2.DataLabel.ConnectingLine = False
        Me.FlexChart2.DataLabel.Content = Nothing
        Me.FlexChart2.DataLabel.ContentOptions = C1.Chart.ContentOptions.WordWrap
        Me.FlexChart2.DataLabel.MaxAutoLabels = 100
        Me.FlexChart2.DataLabel.MaxLines = 0
        Me.FlexChart2.DataLabel.MaxWidth = 0
        Me.FlexChart2.DataLabel.Offset = 0
        Me.FlexChart2.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Show
        Me.FlexChart2.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OutsidePlotArea
        Me.FlexChart2.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.FlexChart2.Legend.ItemMaxWidth = 0
        Me.FlexChart2.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart2.Legend.Position = C1.Chart.Position.Top
        Me.FlexChart2.Legend.Reversed = False
        Me.FlexChart2.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart2.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart2.Legend.Title = Nothing
        Me.FlexChart2.Location = New System.Drawing.Point(573, 145)
        Me.FlexChart2.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart2.Name = GetLocalizedText(27590)
        ElementSize4.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize4.Value = 70.0R
        Me.FlexChart2.Options.ClusterSize = ElementSize4
        Me.FlexChart2.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart2.SelectedSeries = Nothing
        Me.FlexChart2.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series4.DataLabel = Nothing
        Series4.Name = GetLocalizedText(1376)
        Series4.StackingGroup = -1
        Series4.Style.StrokeWidth = 2.0!
        Series4.Tooltip = Nothing
        Me.FlexChart2.Series.Add(Series4)
        Me.FlexChart2.Size = New System.Drawing.Size(564, 457)
        Me.FlexChart2.TabIndex = 2
        Me.FlexChart2.Text = GetLocalizedText(27590)
        Me.FlexChart2.ToolTip.Content = GetLocalizedText(1396)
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
        Me.FlexChart1.AxisY.Position = C1.Chart.Position.Left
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
        Me.FlexChart1.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Show
        Me.FlexChart1.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OutsidePlotArea
        Me.FlexChart1.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.FlexChart1.Legend.ItemMaxWidth = 0
        Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart1.Legend.Position = C1.Chart.Position.Top
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(4, 145)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = GetLocalizedText(1352)
        ElementSize5.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize5.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = ElementSize5
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series5.DataLabel = Nothing
        Series5.Name = GetLocalizedText(1376)
        Series5.StackingGroup = -1
        Series5.Style.StrokeWidth = 2.0!
        Series5.Tooltip = Nothing
        Me.FlexChart1.Series.Add(Series5)
        Me.FlexChart1.Size = New System.Drawing.Size(565, 457)
        Me.FlexChart1.TabIndex = 1
        Me.FlexChart1.Text = GetLocalizedText(1352)
        Me.FlexChart1.ToolTip.Content = GetLocalizedText(1396)
        '
        'C1Sizer2
        '
        Me.C1Sizer2.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer2.Controls.Add(Me.C1FlexGrid1)
        Me.C1Sizer2.GridDefinition = resources.GetString(GetLocalizedText(27614))
        Me.C1Sizer2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer2.Location = New System.Drawing.Point(4, 4)
        Me.C1Sizer2.Name = GetLocalizedText(4914)
        Me.C1Sizer2.Size = New System.Drawing.Size(1133, 137)
        Me.C1Sizer2.TabIndex = 0
        Me.C1Sizer2.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DemandLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OrderCostLabel, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.OrderCostTextBox, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.StorageCostTextBox, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.DemandTextBox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.StorageCostLabel, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.DemandScrollBar, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OrderCostScrollBar, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.StorageCostScrollBar, 4, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = GetLocalizedText(954)
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(321, 129)
        Me.TableLayoutPanel1.TabIndex = 13
        '
        'StorageCostScrollBar
        '
        Me.StorageCostScrollBar.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.StorageCostScrollBar.LargeChange = 1
        Me.StorageCostScrollBar.Location = New System.Drawing.Point(274, 78)
        Me.StorageCostScrollBar.Name = GetLocalizedText(27664)
        Me.StorageCostScrollBar.Size = New System.Drawing.Size(47, 24)
        Me.StorageCostScrollBar.TabIndex = 7
        '
        'OrderCostScrollBar
        '
        Me.OrderCostScrollBar.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OrderCostScrollBar.LargeChange = 1
        Me.OrderCostScrollBar.Location = New System.Drawing.Point(274, 41)
        Me.OrderCostScrollBar.Name = GetLocalizedText(27690)
        Me.OrderCostScrollBar.Size = New System.Drawing.Size(47, 25)
        Me.OrderCostScrollBar.TabIndex = 8
        '
        'DemandLabel
        '
        Me.DemandLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DemandLabel.AutoSize = True
        Me.DemandLabel.Location = New System.Drawing.Point(3, 11)
        Me.DemandLabel.Name = GetLocalizedText(27716)
        Me.DemandLabel.Size = New System.Drawing.Size(82, 13)
        Me.DemandLabel.TabIndex = 0
        Me.DemandLabel.Text = GetLocalizedText(27748)
        '
        'OrderCostLabel
        '
        Me.OrderCostLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OrderCostLabel.AutoSize = True
        Me.OrderCostLabel.Location = New System.Drawing.Point(3, 47)
        Me.OrderCostLabel.Name = GetLocalizedText(27784)
        Me.OrderCostLabel.Size = New System.Drawing.Size(92, 13)
        Me.OrderCostLabel.TabIndex = 2
        Me.OrderCostLabel.Text = GetLocalizedText(27828)
        '
        'OrderCostTextBox
        '
        Me.OrderCostTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OrderCostTextBox.Location = New System.Drawing.Point(101, 44)
        Me.OrderCostTextBox.Name = GetLocalizedText(27870)
        Me.OrderCostTextBox.Size = New System.Drawing.Size(50, 20)
        Me.OrderCostTextBox.TabIndex = 5
        '
        'StorageCostTextBox
        '
        Me.StorageCostTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.StorageCostTextBox.Location = New System.Drawing.Point(101, 80)
        Me.StorageCostTextBox.Name = GetLocalizedText(27884)
        Me.StorageCostTextBox.Size = New System.Drawing.Size(50, 20)
        Me.StorageCostTextBox.TabIndex = 4
        '
        'DemandTextBox
        '
        Me.DemandTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DemandTextBox.Location = New System.Drawing.Point(101, 8)
        Me.DemandTextBox.Name = GetLocalizedText(27898)
        Me.DemandTextBox.Size = New System.Drawing.Size(50, 20)
        Me.DemandTextBox.TabIndex = 3
        '
        'StorageCostLabel
        '
        Me.StorageCostLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.StorageCostLabel.AutoSize = True
        Me.StorageCostLabel.Location = New System.Drawing.Point(3, 83)
        Me.StorageCostLabel.Name = GetLocalizedText(27914)
        Me.StorageCostLabel.Size = New System.Drawing.Size(88, 13)
        Me.StorageCostLabel.TabIndex = 1
        Me.StorageCostLabel.Text = GetLocalizedText(27954)
        '
        'DemandScrollBar
        '
        Me.DemandScrollBar.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DemandScrollBar.LargeChange = 1
        Me.DemandScrollBar.Location = New System.Drawing.Point(274, 7)
        Me.DemandScrollBar.Name = GetLocalizedText(27992)
        Me.DemandScrollBar.Size = New System.Drawing.Size(58, 22)
        Me.DemandScrollBar.TabIndex = 6
        '
        'C1FlexGrid1
        '
        Me.C1FlexGrid1.ColumnInfo = GetLocalizedText(1268)
        Me.C1FlexGrid1.Location = New System.Drawing.Point(342, 4)
        Me.C1FlexGrid1.Margin = New System.Windows.Forms.Padding(2)
        Me.C1FlexGrid1.Name = GetLocalizedText(20636)
        Me.C1FlexGrid1.Size = New System.Drawing.Size(787, 129)
        Me.C1FlexGrid1.TabIndex = 2
        '
        'ChartContextMenuStrip
        '
        Me.ChartContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveImageToolStripMenuItem, Me.CopyImageToolStripMenuItem, Me.PrintImageToolStripMenuItem})
        Me.ChartContextMenuStrip.Name = GetLocalizedText(1414)
        Me.ChartContextMenuStrip.Size = New System.Drawing.Size(149, 70)
        '
        'SaveImageToolStripMenuItem
        '
        Me.SaveImageToolStripMenuItem.Name = GetLocalizedText(1452)
        Me.SaveImageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SaveImageToolStripMenuItem.Text = GetLocalizedText(1516)
        '
        'CopyImageToolStripMenuItem
        '
        Me.CopyImageToolStripMenuItem.Name = GetLocalizedText(1548)
        Me.CopyImageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.CopyImageToolStripMenuItem.Text = GetLocalizedText(1610)
        '
        'PrintImageToolStripMenuItem
        '
        Me.PrintImageToolStripMenuItem.Name = GetLocalizedText(1640)
        Me.PrintImageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PrintImageToolStripMenuItem.Text = GetLocalizedText(1700)
        Me.PrintImageToolStripMenuItem.Visible = False
        '
        'GridContextMenuStrip
        '
        Me.GridContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.TeXClipboardToolStripMenuItem, Me.ExcelSaveToolStripMenuItem, Me.PrintToolStripMenuItem})
        Me.GridContextMenuStrip.Name = GetLocalizedText(1728)
        Me.GridContextMenuStrip.ShowImageMargin = False
        Me.GridContextMenuStrip.Size = New System.Drawing.Size(169, 92)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = GetLocalizedText(1766)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CopyToolStripMenuItem.Text = GetLocalizedText(1820)
        '
        'TeXClipboardToolStripMenuItem
        '
        Me.TeXClipboardToolStripMenuItem.Name = GetLocalizedText(1840)
        Me.TeXClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXClipboardToolStripMenuItem.Text = GetLocalizedText(1920)
        '
        'ExcelSaveToolStripMenuItem
        '
        Me.ExcelSaveToolStripMenuItem.Name = GetLocalizedText(1966)
        Me.ExcelSaveToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveToolStripMenuItem.Text = GetLocalizedText(2042)
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = GetLocalizedText(2088)
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintToolStripMenuItem.Text = GetLocalizedText(2140)
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button1.Location = New System.Drawing.Point(177, 3)
        Me.Button1.Name = GetLocalizedText(5022)
        Me.Button1.Size = New System.Drawing.Size(90, 30)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = GetLocalizedText(672)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'BstMeng
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1141, 630)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = GetLocalizedText(28018)
        Me.Text = GetLocalizedText(28036)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.FlexChart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.C1FlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ChartContextMenuStrip.ResumeLayout(False)
        Me.GridContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
