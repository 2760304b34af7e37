Namespace PMT
    Partial Class Warte
        Inherits System.Windows.Forms.Form

        'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
        'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
        'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me._components = New System.ComponentModel.Container()
            Dim elementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
            Dim series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
            Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
            Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
            Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
            Me.EndToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
            Me.FlexChart1 = New C1.Win.Chart.FlexChart()
            Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
            Me.MaxCustomersLabel = New System.Windows.Forms.Label()
            Me.CountTextBox = New System.Windows.Forms.TextBox()
            Me.ParallelServerLabel = New System.Windows.Forms.Label()
            Me.SecondaryTextBox = New System.Windows.Forms.TextBox()
            Me.ArrivalRateLabel = New System.Windows.Forms.Label()
            Me.ServiceRateLabel = New System.Windows.Forms.Label()
            Me.ServiceTimeVarianceLabel = New System.Windows.Forms.Label()
            Me.LambdaTextBox = New System.Windows.Forms.TextBox()
            Me.MeanTextBox = New System.Windows.Forms.TextBox()
            Me.VarianceTextBox = New System.Windows.Forms.TextBox()
            Me.GroupBox1 = New System.Windows.Forms.GroupBox()
            Me.Option4 = New System.Windows.Forms.RadioButton()
            Me.Option3 = New System.Windows.Forms.RadioButton()
            Me.Option2 = New System.Windows.Forms.RadioButton()
            Me.Option1 = New System.Windows.Forms.RadioButton()
            Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
            Me.Button1 = New System.Windows.Forms.Button()
            Me.FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.FlexGrid2 = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.SaveImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.CopyImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.PrintImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.TeXFormatClipboardMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.SaveExcelMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
            Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.MenuStrip1.SuspendLayout()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.C1Sizer1.SuspendLayout()
            CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TableLayoutPanel2.SuspendLayout()
            Me.GroupBox1.SuspendLayout()
            Me.TableLayoutPanel1.SuspendLayout()
            CType(Me.FlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.FlexGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.ContextMenuStrip2.SuspendLayout()
            Me.ContextMenuStrip1.SuspendLayout()
            Me.StatusStrip1.SuspendLayout()
            Me.SuspendLayout()
            'ErrorProvider1
            Me.ErrorProvider1.ContainerControl = Me
            'MenuStrip1
            Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
            Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EndToolStripMenuItem})
            Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
            Me.MenuStrip1.Name = LookupResource(58)
            Me.MenuStrip1.Size = New System.Drawing.Size(910, 24)
            Me.MenuStrip1.TabIndex = 0
            Me.MenuStrip1.Text = LookupResource(58)
            'EndToolStripMenuItem
            Me.EndToolStripMenuItem.Name = LookupResource(696)
            Me.EndToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
            Me.EndToolStripMenuItem.Text = LookupResource(742)
            'C1Sizer1
            Me.C1Sizer1.Controls.Add(Me.FlexChart1)
            Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel2)
            Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
            Me.C1Sizer1.Controls.Add(Me.FlexGrid1)
            Me.C1Sizer1.Controls.Add(Me.FlexGrid2)
            Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.C1Sizer1.GridDefinition = LookupResource(304746)
            Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
            Me.C1Sizer1.Name = LookupResource(934)
            Me.C1Sizer1.Size = New System.Drawing.Size(910, 514)
            Me.C1Sizer1.TabIndex = 2
            Me.C1Sizer1.TabStop = False
            'FlexChart1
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
            Me.FlexChart1.DataLabel.ContentOptions = C1.Chart.ContentOptions.Trim
            Me.FlexChart1.DataLabel.MaxAutoLabels = 100
            Me.FlexChart1.DataLabel.MaxLines = 0
            Me.FlexChart1.DataLabel.MaxWidth = 0
            Me.FlexChart1.DataLabel.Offset = 0
            Me.FlexChart1.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Show
            Me.FlexChart1.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OverlapDataPoints
            Me.FlexChart1.DataLabel.Position = C1.Chart.LabelPosition.None
            Me.FlexChart1.Legend.ItemMaxWidth = 0
            Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
            Me.FlexChart1.Legend.Position = C1.Chart.Position.Top
            Me.FlexChart1.Legend.Reversed = False
            Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
            Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
            Me.FlexChart1.Legend.Title = Nothing
            Me.FlexChart1.Location = New System.Drawing.Point(417, 194)
            Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
            Me.FlexChart1.Name = LookupResource(1352)
            elementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
            elementSize1.Value = 70.0R
            Me.FlexChart1.Options.ClusterSize = elementSize1
            Me.FlexChart1.Padding = New System.Windows.Forms.Padding(0)
            Me.FlexChart1.Selection = Nothing
            Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
            series1.DataSource = Nothing
            series1.Name = LookupResource(1376)
            series1.StackingGroup = -1
            series1.Style.StrokeWidth = 2.0!
            series1.TooltipText = Nothing
            Me.FlexChart1.Series.Add(series1)
            Me.FlexChart1.Size = New System.Drawing.Size(489, 316)
            Me.FlexChart1.TabIndex = 11
            Me.FlexChart1.Text = LookupResource(1352)
            Me.FlexChart1.ToolTip.Content = LookupResource(1396)
            'TableLayoutPanel2
            Me.TableLayoutPanel2.ColumnCount = 5
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel2.Controls.Add(Me.ServiceRateLabel, 0, 1)
            Me.TableLayoutPanel2.Controls.Add(Me.LambdaTextBox, 2, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.ArrivalRateLabel, 0, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.SecondaryTextBox, 2, 1)
            Me.TableLayoutPanel2.Controls.Add(Me.ParallelServerLabel, 0, 2)
            Me.TableLayoutPanel2.Controls.Add(Me.MaxCustomersLabel, 0, 3)
            Me.TableLayoutPanel2.Controls.Add(Me.ServiceTimeVarianceLabel, 0, 4)
            Me.TableLayoutPanel2.Controls.Add(Me.CountTextBox, 2, 2)
            Me.TableLayoutPanel2.Controls.Add(Me.MeanTextBox, 2, 3)
            Me.TableLayoutPanel2.Controls.Add(Me.VarianceTextBox, 2, 4)
            Me.TableLayoutPanel2.Controls.Add(Me.GroupBox1, 4, 0)
            Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 4)
            Me.TableLayoutPanel2.Name = LookupResource(20258)
            Me.TableLayoutPanel2.RowCount = 6
            Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
            Me.TableLayoutPanel2.Size = New System.Drawing.Size(536, 186)
            Me.TableLayoutPanel2.TabIndex = 7
            'ServiceRateLabel
            Me.ServiceRateLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.ServiceRateLabel.AutoSize = True
            Me.TableLayoutPanel2.SetColumnSpan(Me.ServiceRateLabel, 2)
            Me.ServiceRateLabel.Location = New System.Drawing.Point(3, 47)
            Me.ServiceRateLabel.Name = LookupResource(305090)
            Me.ServiceRateLabel.Size = New System.Drawing.Size(193, 13)
            Me.ServiceRateLabel.TabIndex = 3
            Me.ServiceRateLabel.Text = LookupResource(305138)
            'LambdaTextBox
            Me.LambdaTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.LambdaTextBox.Location = New System.Drawing.Point(202, 8)
            Me.LambdaTextBox.Name = LookupResource(305216)
            Me.LambdaTextBox.Size = New System.Drawing.Size(31, 20)
            Me.LambdaTextBox.TabIndex = 1
            'ArrivalRateLabel
            Me.ArrivalRateLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.ArrivalRateLabel.AutoSize = True
            Me.TableLayoutPanel2.SetColumnSpan(Me.ArrivalRateLabel, 2)
            Me.ArrivalRateLabel.Location = New System.Drawing.Point(3, 11)
            Me.ArrivalRateLabel.Name = LookupResource(135008)
            Me.ArrivalRateLabel.Size = New System.Drawing.Size(145, 13)
            Me.ArrivalRateLabel.TabIndex = 0
            Me.ArrivalRateLabel.Text = LookupResource(305228)
            'SecondaryTextBox
            Me.SecondaryTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.SecondaryTextBox.Location = New System.Drawing.Point(202, 44)
            Me.SecondaryTextBox.Name = LookupResource(305294)
            Me.SecondaryTextBox.Size = New System.Drawing.Size(31, 20)
            Me.SecondaryTextBox.TabIndex = 4
            'ParallelServerLabel
            Me.ParallelServerLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.ParallelServerLabel.AutoSize = True
            Me.TableLayoutPanel2.SetColumnSpan(Me.ParallelServerLabel, 2)
            Me.ParallelServerLabel.Location = New System.Drawing.Point(3, 83)
            Me.ParallelServerLabel.Name = LookupResource(305306)
            Me.ParallelServerLabel.Size = New System.Drawing.Size(110, 13)
            Me.ParallelServerLabel.TabIndex = 5
            Me.ParallelServerLabel.Text = LookupResource(305340)
            'MaxCustomersLabel
            Me.MaxCustomersLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.MaxCustomersLabel.AutoSize = True
            Me.TableLayoutPanel2.SetColumnSpan(Me.MaxCustomersLabel, 2)
            Me.MaxCustomersLabel.Location = New System.Drawing.Point(3, 119)
            Me.MaxCustomersLabel.Name = LookupResource(305388)
            Me.MaxCustomersLabel.Size = New System.Drawing.Size(80, 13)
            Me.MaxCustomersLabel.TabIndex = 6
            Me.MaxCustomersLabel.Text = LookupResource(305418)
            'ServiceTimeVarianceLabel
            Me.ServiceTimeVarianceLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.ServiceTimeVarianceLabel.AutoSize = True
            Me.TableLayoutPanel2.SetColumnSpan(Me.ServiceTimeVarianceLabel, 2)
            Me.ServiceTimeVarianceLabel.Location = New System.Drawing.Point(3, 155)
            Me.ServiceTimeVarianceLabel.Name = LookupResource(305454)
            Me.ServiceTimeVarianceLabel.Size = New System.Drawing.Size(140, 13)
            Me.ServiceTimeVarianceLabel.TabIndex = 7
            Me.ServiceTimeVarianceLabel.Text = LookupResource(305504)
            'CountTextBox
            Me.CountTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.CountTextBox.Location = New System.Drawing.Point(202, 80)
            Me.CountTextBox.Name = LookupResource(305566)
            Me.CountTextBox.Size = New System.Drawing.Size(59, 20)
            Me.CountTextBox.TabIndex = 8
            'MeanTextBox
            Me.MeanTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.MeanTextBox.Location = New System.Drawing.Point(202, 116)
            Me.MeanTextBox.Name = LookupResource(305588)
            Me.MeanTextBox.Size = New System.Drawing.Size(59, 20)
            Me.MeanTextBox.TabIndex = 9
            'VarianceTextBox
            Me.VarianceTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.VarianceTextBox.Location = New System.Drawing.Point(202, 152)
            Me.VarianceTextBox.Name = LookupResource(305604)
            Me.VarianceTextBox.Size = New System.Drawing.Size(59, 20)
            Me.VarianceTextBox.TabIndex = 10
            'GroupBox1
            Me.GroupBox1.Controls.Add(Me.Option4)
            Me.GroupBox1.Controls.Add(Me.Option3)
            Me.GroupBox1.Controls.Add(Me.Option2)
            Me.GroupBox1.Controls.Add(Me.Option1)
            Me.GroupBox1.Location = New System.Drawing.Point(279, 3)
            Me.GroupBox1.Name = LookupResource(20212)
            Me.TableLayoutPanel2.SetRowSpan(Me.GroupBox1, 5)
            Me.GroupBox1.Size = New System.Drawing.Size(175, 165)
            Me.GroupBox1.TabIndex = 11
            Me.GroupBox1.TabStop = False
            Me.GroupBox1.Text = LookupResource(305622)
            'Option4
            Me.Option4.AutoSize = True
            Me.Option4.Location = New System.Drawing.Point(6, 125)
            Me.Option4.Name = LookupResource(305644)
            Me.Option4.Size = New System.Drawing.Size(121, 17)
            Me.Option4.TabIndex = 3
            Me.Option4.TabStop = True
            Me.Option4.Text = LookupResource(305662)
            Me.Option4.UseVisualStyleBackColor = True
            'Option3
            Me.Option3.AutoSize = True
            Me.Option3.Location = New System.Drawing.Point(6, 93)
            Me.Option3.Name = LookupResource(305706)
            Me.Option3.Size = New System.Drawing.Size(119, 17)
            Me.Option3.TabIndex = 2
            Me.Option3.TabStop = True
            Me.Option3.Text = LookupResource(305724)
            Me.Option3.UseVisualStyleBackColor = True
            'Option2
            Me.Option2.AutoSize = True
            Me.Option2.Location = New System.Drawing.Point(6, 61)
            Me.Option2.Name = LookupResource(305764)
            Me.Option2.Size = New System.Drawing.Size(122, 17)
            Me.Option2.TabIndex = 1
            Me.Option2.TabStop = True
            Me.Option2.Text = LookupResource(305782)
            Me.Option2.UseVisualStyleBackColor = True
            'Option1
            Me.Option1.AutoSize = True
            Me.Option1.Location = New System.Drawing.Point(6, 29)
            Me.Option1.Name = LookupResource(305826)
            Me.Option1.Size = New System.Drawing.Size(122, 17)
            Me.Option1.TabIndex = 0
            Me.Option1.TabStop = True
            Me.Option1.Text = LookupResource(305844)
            Me.Option1.UseVisualStyleBackColor = True
            'TableLayoutPanel1
            Me.TableLayoutPanel1.ColumnCount = 2
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
            Me.TableLayoutPanel1.Controls.Add(Me.Button1, 0, 0)
            Me.TableLayoutPanel1.Location = New System.Drawing.Point(544, 4)
            Me.TableLayoutPanel1.Name = LookupResource(954)
            Me.TableLayoutPanel1.RowCount = 2
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 29.41176!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.58823!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
            Me.TableLayoutPanel1.Size = New System.Drawing.Size(362, 186)
            Me.TableLayoutPanel1.TabIndex = 10
            'Button1
            Me.Button1.Location = New System.Drawing.Point(3, 3)
            Me.Button1.Name = LookupResource(5022)
            Me.TableLayoutPanel1.SetRowSpan(Me.Button1, 2)
            Me.Button1.Size = New System.Drawing.Size(100, 30)
            Me.Button1.TabIndex = 4
            Me.Button1.Text = LookupResource(672)
            Me.Button1.UseVisualStyleBackColor = True
            'FlexGrid1
            Me.FlexGrid1.ColumnInfo = LookupResource(1268)
            Me.FlexGrid1.Location = New System.Drawing.Point(4, 322)
            Me.FlexGrid1.Margin = New System.Windows.Forms.Padding(2)
            Me.FlexGrid1.Name = LookupResource(32502)
            Me.FlexGrid1.Size = New System.Drawing.Size(409, 188)
            Me.FlexGrid1.TabIndex = 9
            'FlexGrid2
            Me.FlexGrid2.ColumnInfo = LookupResource(1268)
            Me.FlexGrid2.Location = New System.Drawing.Point(4, 194)
            Me.FlexGrid2.Margin = New System.Windows.Forms.Padding(2)
            Me.FlexGrid2.Name = LookupResource(32454)
            Me.FlexGrid2.Size = New System.Drawing.Size(409, 124)
            Me.FlexGrid2.TabIndex = 8
            'ContextMenuStrip2
            Me.ContextMenuStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
            Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyImageMenuItem, Me.SaveImageMenuItem, Me.PrintImageMenuItem})
            Me.ContextMenuStrip2.Name = LookupResource(1414)
            Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
            'CopyImageMenuItem
            Me.CopyImageMenuItem.Name = LookupResource(1452)
            Me.CopyImageMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.CopyImageMenuItem.Text = LookupResource(1516)
            'SaveImageMenuItem
            Me.SaveImageMenuItem.Name = LookupResource(1548)
            Me.SaveImageMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.SaveImageMenuItem.Text = LookupResource(1610)
            'PrintImageMenuItem
            Me.PrintImageMenuItem.Name = LookupResource(1640)
            Me.PrintImageMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.PrintImageMenuItem.Text = LookupResource(1700)
            Me.PrintImageMenuItem.Visible = False
            'ContextMenuStrip1
            Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
            Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem, Me.TeXFormatClipboardMenuItem, Me.SaveExcelMenuItem, Me.PrintMenuItem})
            Me.ContextMenuStrip1.Name = LookupResource(1728)
            Me.ContextMenuStrip1.ShowImageMargin = False
            Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
            'CopyMenuItem
            Me.CopyMenuItem.Name = LookupResource(1766)
            Me.CopyMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.CopyMenuItem.Text = LookupResource(1820)
            'TeXFormatClipboardMenuItem
            Me.TeXFormatClipboardMenuItem.Name = LookupResource(1840)
            Me.TeXFormatClipboardMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.TeXFormatClipboardMenuItem.Text = LookupResource(1920)
            'SaveExcelMenuItem
            Me.SaveExcelMenuItem.Name = LookupResource(1966)
            Me.SaveExcelMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.SaveExcelMenuItem.Text = LookupResource(2042)
            'PrintMenuItem
            Me.PrintMenuItem.Name = LookupResource(2088)
            Me.PrintMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.PrintMenuItem.Text = LookupResource(2140)
            'StatusStrip1
            Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
            Me.StatusStrip1.Location = New System.Drawing.Point(0, 538)
            Me.StatusStrip1.Name = LookupResource(5040)
            Me.StatusStrip1.Size = New System.Drawing.Size(910, 22)
            Me.StatusStrip1.TabIndex = 12
            Me.StatusStrip1.Text = LookupResource(5040)
            'StatusLabel
            Me.StatusLabel.Name = LookupResource(5068)
            Me.StatusLabel.Size = New System.Drawing.Size(119, 17)
            Me.StatusLabel.Text = LookupResource(5068)
            'Warte
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(910, 560)
            Me.Controls.Add(Me.C1Sizer1)
            Me.Controls.Add(Me.MenuStrip1)
            Me.Controls.Add(Me.StatusStrip1)
            Me.MainMenuStrip = Me.MenuStrip1
            Me.Name = LookupResource(251692)
            Me.Text = LookupResource(251646)
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.MenuStrip1.ResumeLayout(False)
            Me.MenuStrip1.PerformLayout()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.C1Sizer1.ResumeLayout(False)
            CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TableLayoutPanel2.ResumeLayout(False)
            Me.TableLayoutPanel2.PerformLayout()
            Me.GroupBox1.ResumeLayout(False)
            Me.GroupBox1.PerformLayout()
            Me.TableLayoutPanel1.ResumeLayout(False)
            CType(Me.FlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.FlexGrid2, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ContextMenuStrip2.ResumeLayout(False)
            Me.ContextMenuStrip1.ResumeLayout(False)
            Me.StatusStrip1.ResumeLayout(False)
            Me.StatusStrip1.PerformLayout()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

    End Class
End Namespace
