Namespace PMT
Partial Class SampleSizeForm
    Inherits Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim ChartElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SampleSizeForm))
        Me.ChartContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.BildSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.BeispieleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.InputSizer = New C1.Win.C1Sizer.C1Sizer()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.FirstTabPage = New System.Windows.Forms.TabPage()
        Me.ResultChart = New C1.Win.Chart.FlexChart()
        Me.SecondTabPage = New System.Windows.Forms.TabPage()
        Me.OutputSizer = New C1.Win.C1Sizer.C1Sizer()
        Me.SecondaryGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.PrimaryGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ResultSizer = New C1.Win.C1Sizer.C1Sizer()
        Me.SizeGroupBox = New System.Windows.Forms.GroupBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.OptionsGroupBox = New System.Windows.Forms.GroupBox()
        Me.ProbabilityGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.MethodGroupBox = New System.Windows.Forms.GroupBox()
        Me.ProbabilityGridLeft = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SumPLabel = New System.Windows.Forms.Label()
        Me.SumDTextBox = New System.Windows.Forms.TextBox()
        Me.SumLTextBox = New System.Windows.Forms.TextBox()
        Me.SumPDLabel = New System.Windows.Forms.Label()
        Me.MainLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.ML = New System.Windows.Forms.TextBox()
        Me.CountLabelWBZ = New System.Windows.Forms.Label()
        Me.MR = New System.Windows.Forms.TextBox()
        Me.DemandCountLabel = New System.Windows.Forms.Label()
        Me.SampleSizeLabel = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Nbox = New System.Windows.Forms.TextBox()
        Me.GridContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChartContextMenu.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InputSizer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InputSizer.SuspendLayout()
        Me.MainTabControl.SuspendLayout()
        Me.FirstTabPage.SuspendLayout()
        CType(Me.ResultChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SecondTabPage.SuspendLayout()
        CType(Me.OutputSizer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OutputSizer.SuspendLayout()
        CType(Me.SecondaryGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrimaryGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResultSizer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ResultSizer.SuspendLayout()
        Me.SizeGroupBox.SuspendLayout()
        Me.OptionsGroupBox.SuspendLayout()
        CType(Me.ProbabilityGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MethodGroupBox.SuspendLayout()
        CType(Me.ProbabilityGridLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainLayoutPanel.SuspendLayout()
        Me.GridContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChartContextMenu
        '
        Me.ChartContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ChartContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
        Me.ChartContextMenu.Name = ""
        Me.ChartContextMenu.Size = New System.Drawing.Size(149, 70)
        '
        'BildSpeichernToolStripMenuItem
        '
        Me.BildSpeichernToolStripMenuItem.Name = ""
        Me.BildSpeichernToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildSpeichernToolStripMenuItem.Text = ""
        '
        'BildKopierenToolStripMenuItem
        '
        Me.BildKopierenToolStripMenuItem.Name = ""
        Me.BildKopierenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildKopierenToolStripMenuItem.Text = ""
        '
        'BildDruckenToolStripMenuItem
        '
        Me.BildDruckenToolStripMenuItem.Name = ""
        Me.BildDruckenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildDruckenToolStripMenuItem.Text = ""
        Me.BildDruckenToolStripMenuItem.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeispieleToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = ""
        Me.MenuStrip1.Size = New System.Drawing.Size(1106, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = ""
        '
        'BeispieleToolStripMenuItem
        '
        Me.BeispieleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Beispiel1ToolStripMenuItem, Me.Beispiel2ToolStripMenuItem, Me.Beispiel3ToolStripMenuItem})
        Me.BeispieleToolStripMenuItem.Name = ""
        Me.BeispieleToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.BeispieleToolStripMenuItem.Text = ""
        '
        'Beispiel1ToolStripMenuItem
        '
        Me.Beispiel1ToolStripMenuItem.Name = ""
        Me.Beispiel1ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel1ToolStripMenuItem.Text = ""
        '
        'Beispiel2ToolStripMenuItem
        '
        Me.Beispiel2ToolStripMenuItem.Name = ""
        Me.Beispiel2ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel2ToolStripMenuItem.Text = ""
        '
        'Beispiel3ToolStripMenuItem
        '
        Me.Beispiel3ToolStripMenuItem.Name = ""
        Me.Beispiel3ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel3ToolStripMenuItem.Text = ""
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = ""
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = ""
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'InputSizer
        '
        Me.InputSizer.Controls.Add(Me.MainTabControl)
        Me.InputSizer.Controls.Add(Me.ResultSizer)
        Me.InputSizer.Controls.Add(Me.MainLayoutPanel)
        Me.InputSizer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InputSizer.GridDefinition = ""
        Me.InputSizer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.InputSizer.Location = New System.Drawing.Point(0, 24)
        Me.InputSizer.Name = ""
        Me.InputSizer.Size = New System.Drawing.Size(1106, 670)
        Me.InputSizer.TabIndex = 5
        Me.InputSizer.TabStop = False
        '
        'MainTabControl
        '
        Me.MainTabControl.Controls.Add(Me.FirstTabPage)
        Me.MainTabControl.Controls.Add(Me.SecondTabPage)
        Me.MainTabControl.Location = New System.Drawing.Point(306, 76)
        Me.MainTabControl.Name = ""
        Me.MainTabControl.SelectedIndex = 0
        Me.MainTabControl.Size = New System.Drawing.Size(796, 590)
        Me.MainTabControl.TabIndex = 13
        '
        'FirstTabPage
        '
        Me.FirstTabPage.Controls.Add(Me.ResultChart)
        Me.FirstTabPage.Location = New System.Drawing.Point(4, 22)
        Me.FirstTabPage.Name = ""
        Me.FirstTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.FirstTabPage.Size = New System.Drawing.Size(788, 564)
        Me.FirstTabPage.TabIndex = 0
        Me.FirstTabPage.Text = ""
        Me.FirstTabPage.UseVisualStyleBackColor = True
        '
        'ResultChart
        '
        Me.ResultChart.AnimationLoad.Direction = CType(1, C1.Chart.AnimationDirection)
        Me.ResultChart.AnimationLoad.Duration = 400
        Me.ResultChart.AnimationLoad.Easing = C1.Chart.Easing.Linear
        Me.ResultChart.AnimationLoad.Type = C1.Chart.AnimationType.All
        Me.ResultChart.AnimationSettings = C1.Chart.AnimationSettings.None
        Me.ResultChart.AnimationUpdate.Duration = 400
        Me.ResultChart.AnimationUpdate.Easing = C1.Chart.Easing.Linear
        Me.ResultChart.AnimationUpdate.Type = C1.Chart.AnimationType.All
        Me.ResultChart.AxisX.Chart = Me.ResultChart
        Me.ResultChart.AxisX.DataSource = Nothing
        Me.ResultChart.AxisX.GroupProvider = Nothing
        Me.ResultChart.AxisX.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.ResultChart.AxisX.GroupTitleAlignment = CType(0, C1.Chart.AxisLabelAlignment)
        Me.ResultChart.AxisX.GroupVisibilityLevel = 0
        Me.ResultChart.AxisX.LabelMax = False
        Me.ResultChart.AxisX.LabelMin = False
        Me.ResultChart.AxisX.PlotAreaName = Nothing
        Me.ResultChart.AxisX.Position = CType(3, C1.Chart.Position)
        Me.ResultChart.AxisX.TimeUnit = C1.Chart.TimeUnits.Day
        Me.ResultChart.AxisY.AxisLine = False
        Me.ResultChart.AxisY.Chart = Me.ResultChart
        Me.ResultChart.AxisY.DataSource = Nothing
        Me.ResultChart.AxisY.GroupProvider = Nothing
        Me.ResultChart.AxisY.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.ResultChart.AxisY.GroupTitleAlignment = CType(0, C1.Chart.AxisLabelAlignment)
        Me.ResultChart.AxisY.GroupVisibilityLevel = 0
        Me.ResultChart.AxisY.LabelMax = False
        Me.ResultChart.AxisY.LabelMin = False
        Me.ResultChart.AxisY.MajorGrid = True
        Me.ResultChart.AxisY.MajorTickMarks = C1.Chart.TickMark.None
        Me.ResultChart.AxisY.PlotAreaName = Nothing
        Me.ResultChart.AxisY.Position = CType(0, C1.Chart.Position)
        Me.ResultChart.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
        Me.ResultChart.DataLabel.Angle = 0
        Me.ResultChart.DataLabel.Border = False
        Me.ResultChart.DataLabel.ConnectingLine = False
        Me.ResultChart.DataLabel.Content = Nothing
        Me.ResultChart.DataLabel.ContentOptions = CType(2, C1.Chart.ContentOptions)
        Me.ResultChart.DataLabel.MaxAutoLabels = 100
        Me.ResultChart.DataLabel.MaxLines = 0
        Me.ResultChart.DataLabel.MaxWidth = 0
        Me.ResultChart.DataLabel.Offset = 0
        Me.ResultChart.DataLabel.Overlapping = CType(0, C1.Chart.LabelOverlapping)
        Me.ResultChart.DataLabel.OverlappingOptions = CType(2, C1.Chart.LabelOverlappingOptions)
        Me.ResultChart.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.ResultChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultChart.Legend.ItemMaxWidth = 0
        Me.ResultChart.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.ResultChart.Legend.Position = CType(1, C1.Chart.Position)
        Me.ResultChart.Legend.Reversed = False
        Me.ResultChart.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.ResultChart.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.ResultChart.Legend.Title = Nothing
        Me.ResultChart.Location = New System.Drawing.Point(3, 3)
        Me.ResultChart.Margin = New System.Windows.Forms.Padding(10)
        Me.ResultChart.Name = ""
        ChartElementSize1.SizeType = CType(0, C1.Chart.ElementSizeType)
        ChartElementSize1.Value = 70.0R
        Me.ResultChart.Options.ClusterSize = ChartElementSize1
        Me.ResultChart.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.ResultChart.SelectedSeries = Nothing
        Me.ResultChart.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series1.DataLabel = Nothing
        Series1.Name = ""
        Series1.StackingGroup = -1
        Series1.Style.StrokeWidth = 2.0!
        Series1.Tooltip = Nothing
        Me.ResultChart.Series.Add(Series1)
        Me.ResultChart.Size = New System.Drawing.Size(782, 558)
        Me.ResultChart.TabIndex = 8
        Me.ResultChart.Text = ""
        Me.ResultChart.ToolTip.Content = ""
        '
        'SecondTabPage
        '
        Me.SecondTabPage.Controls.Add(Me.OutputSizer)
        Me.SecondTabPage.Location = New System.Drawing.Point(4, 22)
        Me.SecondTabPage.Name = ""
        Me.SecondTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.SecondTabPage.Size = New System.Drawing.Size(788, 564)
        Me.SecondTabPage.TabIndex = 1
        Me.SecondTabPage.Text = ""
        Me.SecondTabPage.UseVisualStyleBackColor = True
        '
        'OutputSizer
        '
        Me.OutputSizer.Controls.Add(Me.SecondaryGrid)
        Me.OutputSizer.Controls.Add(Me.PrimaryGrid)
        Me.OutputSizer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutputSizer.GridDefinition = ""
        Me.OutputSizer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OutputSizer.Location = New System.Drawing.Point(3, 3)
        Me.OutputSizer.Name = ""
        Me.OutputSizer.Size = New System.Drawing.Size(782, 558)
        Me.OutputSizer.TabIndex = 0
        Me.OutputSizer.TabStop = False
        '
        'SecondaryGrid
        '
        Me.SecondaryGrid.ColumnInfo = ""
        Me.SecondaryGrid.Location = New System.Drawing.Point(392, 4)
        Me.SecondaryGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.SecondaryGrid.Name = ""
        Me.SecondaryGrid.Rows.Fixed = 0
        Me.SecondaryGrid.Size = New System.Drawing.Size(386, 550)
        Me.SecondaryGrid.TabIndex = 3
        '
        'PrimaryGrid
        '
        Me.PrimaryGrid.ColumnInfo = ""
        Me.PrimaryGrid.Location = New System.Drawing.Point(4, 4)
        Me.PrimaryGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.PrimaryGrid.Name = ""
        Me.PrimaryGrid.Rows.Fixed = 0
        Me.PrimaryGrid.Size = New System.Drawing.Size(384, 550)
        Me.PrimaryGrid.TabIndex = 2
        '
        'ResultSizer
        '
        Me.ResultSizer.Controls.Add(Me.SizeGroupBox)
        Me.ResultSizer.Controls.Add(Me.OptionsGroupBox)
        Me.ResultSizer.Controls.Add(Me.MethodGroupBox)
        Me.ResultSizer.Controls.Add(Me.SumPLabel)
        Me.ResultSizer.Controls.Add(Me.SumDTextBox)
        Me.ResultSizer.Controls.Add(Me.SumLTextBox)
        Me.ResultSizer.Controls.Add(Me.SumPDLabel)
        Me.ResultSizer.GridDefinition = resources.GetString("")
        Me.ResultSizer.Location = New System.Drawing.Point(4, 76)
        Me.ResultSizer.Name = ""
        Me.ResultSizer.Size = New System.Drawing.Size(298, 590)
        Me.ResultSizer.TabIndex = 12
        Me.ResultSizer.Text = ""
        '
        'SizeGroupBox
        '
        Me.SizeGroupBox.Controls.Add(Me.RadioButton3)
        Me.SizeGroupBox.Controls.Add(Me.RadioButton2)
        Me.SizeGroupBox.Controls.Add(Me.RadioButton1)
        Me.SizeGroupBox.Location = New System.Drawing.Point(4, 4)
        Me.SizeGroupBox.Name = ""
        Me.SizeGroupBox.Size = New System.Drawing.Size(218, 100)
        Me.SizeGroupBox.TabIndex = 11
        Me.SizeGroupBox.TabStop = False
        Me.SizeGroupBox.Text = ""
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(15, 70)
        Me.RadioButton3.Name = ""
        Me.RadioButton3.Size = New System.Drawing.Size(111, 17)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = ""
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(15, 45)
        Me.RadioButton2.Name = ""
        Me.RadioButton2.Size = New System.Drawing.Size(104, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = ""
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(15, 21)
        Me.RadioButton1.Name = ""
        Me.RadioButton1.Size = New System.Drawing.Size(114, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = ""
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'OptionsGroupBox
        '
        Me.OptionsGroupBox.Controls.Add(Me.ProbabilityGrid)
        Me.OptionsGroupBox.Location = New System.Drawing.Point(4, 108)
        Me.OptionsGroupBox.Name = ""
        Me.OptionsGroupBox.Size = New System.Drawing.Size(290, 199)
        Me.OptionsGroupBox.TabIndex = 9
        Me.OptionsGroupBox.TabStop = False
        Me.OptionsGroupBox.Text = ""
        '
        'ProbabilityGrid
        '
        Me.ProbabilityGrid.ColumnInfo = ""
        Me.ProbabilityGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProbabilityGrid.Location = New System.Drawing.Point(3, 16)
        Me.ProbabilityGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.ProbabilityGrid.Name = ""
        Me.ProbabilityGrid.Rows.Fixed = 0
        Me.ProbabilityGrid.Size = New System.Drawing.Size(284, 180)
        Me.ProbabilityGrid.TabIndex = 11
        '
        'MethodGroupBox
        '
        Me.MethodGroupBox.Controls.Add(Me.ProbabilityGridLeft)
        Me.MethodGroupBox.Location = New System.Drawing.Point(4, 337)
        Me.MethodGroupBox.Name = ""
        Me.MethodGroupBox.Size = New System.Drawing.Size(290, 221)
        Me.MethodGroupBox.TabIndex = 10
        Me.MethodGroupBox.TabStop = False
        Me.MethodGroupBox.Text = ""
        '
        'ProbabilityGridLeft
        '
        Me.ProbabilityGridLeft.ColumnInfo = ""
        Me.ProbabilityGridLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProbabilityGridLeft.Location = New System.Drawing.Point(3, 16)
        Me.ProbabilityGridLeft.Margin = New System.Windows.Forms.Padding(2)
        Me.ProbabilityGridLeft.Name = ""
        Me.ProbabilityGridLeft.Rows.Fixed = 0
        Me.ProbabilityGridLeft.Size = New System.Drawing.Size(284, 202)
        Me.ProbabilityGridLeft.TabIndex = 11
        '
        'SumPLabel
        '
        Me.SumPLabel.AutoSize = True
        Me.SumPLabel.Location = New System.Drawing.Point(4, 562)
        Me.SumPLabel.Name = ""
        Me.SumPLabel.Size = New System.Drawing.Size(77, 13)
        Me.SumPLabel.TabIndex = 10
        Me.SumPLabel.Text = ""
        '
        'SumDTextBox
        '
        Me.SumDTextBox.Location = New System.Drawing.Point(226, 311)
        Me.SumDTextBox.Name = ""
        Me.SumDTextBox.Size = New System.Drawing.Size(68, 20)
        Me.SumDTextBox.TabIndex = 1
        '
        'SumLTextBox
        '
        Me.SumLTextBox.Location = New System.Drawing.Point(226, 562)
        Me.SumLTextBox.Name = ""
        Me.SumLTextBox.Size = New System.Drawing.Size(68, 20)
        Me.SumLTextBox.TabIndex = 1
        '
        'SumPDLabel
        '
        Me.SumPDLabel.AutoSize = True
        Me.SumPDLabel.Location = New System.Drawing.Point(4, 311)
        Me.SumPDLabel.Name = ""
        Me.SumPDLabel.Size = New System.Drawing.Size(83, 13)
        Me.SumPDLabel.TabIndex = 10
        Me.SumPDLabel.Text = ""
        '
        'MainLayoutPanel
        '
        Me.MainLayoutPanel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MainLayoutPanel.ColumnCount = 7
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 9.0!))
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayoutPanel.Controls.Add(Me.ML, 1, 0)
        Me.MainLayoutPanel.Controls.Add(Me.CountLabelWBZ, 0, 0)
        Me.MainLayoutPanel.Controls.Add(Me.MR, 1, 1)
        Me.MainLayoutPanel.Controls.Add(Me.DemandCountLabel, 0, 1)
        Me.MainLayoutPanel.Controls.Add(Me.SampleSizeLabel, 3, 0)
        Me.MainLayoutPanel.Controls.Add(Me.Button1, 6, 0)
        Me.MainLayoutPanel.Controls.Add(Me.Nbox, 4, 0)
        Me.MainLayoutPanel.Location = New System.Drawing.Point(4, 4)
        Me.MainLayoutPanel.Name = ""
        Me.MainLayoutPanel.RowCount = 2
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MainLayoutPanel.Size = New System.Drawing.Size(1098, 68)
        Me.MainLayoutPanel.TabIndex = 6
        '
        'ML
        '
        Me.ML.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ML.Location = New System.Drawing.Point(319, 7)
        Me.ML.Name = ""
        Me.ML.Size = New System.Drawing.Size(42, 20)
        Me.ML.TabIndex = 1
        '
        'CountLabelWBZ
        '
        Me.CountLabelWBZ.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CountLabelWBZ.AutoSize = True
        Me.CountLabelWBZ.Location = New System.Drawing.Point(3, 10)
        Me.CountLabelWBZ.Name = ""
        Me.CountLabelWBZ.Size = New System.Drawing.Size(302, 13)
        Me.CountLabelWBZ.TabIndex = 0
        Me.CountLabelWBZ.Text = ""
        '
        'MR
        '
        Me.MR.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MR.Location = New System.Drawing.Point(319, 41)
        Me.MR.Name = ""
        Me.MR.Size = New System.Drawing.Size(42, 20)
        Me.MR.TabIndex = 4
        '
        'DemandCountLabel
        '
        Me.DemandCountLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DemandCountLabel.AutoSize = True
        Me.DemandCountLabel.Location = New System.Drawing.Point(3, 44)
        Me.DemandCountLabel.Name = ""
        Me.DemandCountLabel.Size = New System.Drawing.Size(310, 13)
        Me.DemandCountLabel.TabIndex = 3
        Me.DemandCountLabel.Text = ""
        '
        'SampleSizeLabel
        '
        Me.SampleSizeLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SampleSizeLabel.AutoSize = True
        Me.SampleSizeLabel.Location = New System.Drawing.Point(387, 10)
        Me.SampleSizeLabel.Name = ""
        Me.SampleSizeLabel.Size = New System.Drawing.Size(102, 13)
        Me.SampleSizeLabel.TabIndex = 6
        Me.SampleSizeLabel.Text = ""
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(570, 3)
        Me.Button1.Name = ""
        Me.MainLayoutPanel.SetRowSpan(Me.Button1, 2)
        Me.Button1.Size = New System.Drawing.Size(100, 30)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = ""
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Nbox
        '
        Me.Nbox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Nbox.Location = New System.Drawing.Point(495, 7)
        Me.Nbox.Name = ""
        Me.Nbox.Size = New System.Drawing.Size(60, 20)
        Me.Nbox.TabIndex = 5
        '
        'GridContextMenu
        '
        Me.GridContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.GridContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.GridContextMenu.Name = ""
        Me.GridContextMenu.ShowImageMargin = False
        Me.GridContextMenu.Size = New System.Drawing.Size(169, 92)
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = ""
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = ""
        '
        'TeXFormatInsClipboardToolStripMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = ""
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = ""
        '
        'ExcelDateiSpeichernToolStripMenuItem
        '
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = ""
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = ""
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = ""
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = ""
        '
        'SampleSizeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1106, 694)
        Me.Controls.Add(Me.InputSizer)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = ""
        Me.Text = ""
        Me.ChartContextMenu.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InputSizer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InputSizer.ResumeLayout(False)
        Me.MainTabControl.ResumeLayout(False)
        Me.FirstTabPage.ResumeLayout(False)
        CType(Me.ResultChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SecondTabPage.ResumeLayout(False)
        CType(Me.OutputSizer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OutputSizer.ResumeLayout(False)
        CType(Me.SecondaryGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrimaryGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResultSizer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResultSizer.ResumeLayout(False)
        Me.ResultSizer.PerformLayout()
        Me.SizeGroupBox.ResumeLayout(False)
        Me.SizeGroupBox.PerformLayout()
        Me.OptionsGroupBox.ResumeLayout(False)
        CType(Me.ProbabilityGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MethodGroupBox.ResumeLayout(False)
        CType(Me.ProbabilityGridLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainLayoutPanel.ResumeLayout(False)
        Me.MainLayoutPanel.PerformLayout()
        Me.GridContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
