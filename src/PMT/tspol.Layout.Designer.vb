Namespace PMT
    Partial Class tspol
        Inherits System.Windows.Forms.Form

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
            Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
            Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
            Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
            Me.EndToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
            Me.FlexChart1 = New C1.Win.Chart.FlexChart()
            Me.C1FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.C1FlexGrid2 = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
            Me.Button1 = New System.Windows.Forms.Button()
            Me.ServiceLevelTextBox = New System.Windows.Forms.TextBox()
            Me.SetupTextBox = New System.Windows.Forms.TextBox()
            Me.HoldTextBox = New System.Windows.Forms.TextBox()
            Me.EvLTextBox = New System.Windows.Forms.TextBox()
            Me.SvRTextBox = New System.Windows.Forms.TextBox()
            Me.EvonLabel = New System.Windows.Forms.Label()
            Me.SigmaLabel = New System.Windows.Forms.Label()
            Me.LeadtimeLabel = New System.Windows.Forms.Label()
            Me.HoldingCostLabel = New System.Windows.Forms.Label()
            Me.SetupCostLabel = New System.Windows.Forms.Label()
            Me.ServiceLevelLabel = New System.Windows.Forms.Label()
            Me.EvRTextBox = New System.Windows.Forms.TextBox()
            Me.CycleCheckBox = New System.Windows.Forms.CheckBox()
            Me.LevelCheckBox = New System.Windows.Forms.CheckBox()
            Me.CycleTextBox = New System.Windows.Forms.TextBox()
            Me.LevelTextBox = New System.Windows.Forms.TextBox()
            Me.Button2 = New System.Windows.Forms.Button()
            Me.ChartContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
            Me.SaveImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.CopyImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.PrintImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.GridContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
            Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.TeXClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ExcelSaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.MenuStrip1.SuspendLayout()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.C1Sizer1.SuspendLayout()
            CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.C1FlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.C1FlexGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TableLayoutPanel1.SuspendLayout()
            Me.ChartContextMenu.SuspendLayout()
            Me.GridContextMenu.SuspendLayout()
            Me.SuspendLayout()
            '
            'ErrorProvider1
            '
            Me.ErrorProvider1.ContainerControl = Me
            '
            'MenuStrip1
            '
            Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EndToolStripMenuItem})
            Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
            Me.MenuStrip1.Name = GetLocalizedObject(58)
            Me.MenuStrip1.Size = New System.Drawing.Size(813, 24)
            Me.MenuStrip1.TabIndex = 0
            Me.MenuStrip1.Text = GetLocalizedObject(58)
            '
            'EndToolStripMenuItem
            '
            Me.EndToolStripMenuItem.Name = GetLocalizedObject(696)
            Me.EndToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
            Me.EndToolStripMenuItem.Text = GetLocalizedObject(742)
            '
            'C1Sizer1
            '
            Me.C1Sizer1.Controls.Add(Me.FlexChart1)
            Me.C1Sizer1.Controls.Add(Me.C1FlexGrid1)
            Me.C1Sizer1.Controls.Add(Me.C1FlexGrid2)
            Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
            Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.C1Sizer1.GridDefinition = GetLocalizedObject(301748)
            Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
            Me.C1Sizer1.Name = GetLocalizedObject(934)
            Me.C1Sizer1.Size = New System.Drawing.Size(813, 533)
            Me.C1Sizer1.TabIndex = 1
            Me.C1Sizer1.TabStop = False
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
            '
            '
            '
            Me.FlexChart1.AxisX.Chart = Me.FlexChart1
            Me.FlexChart1.AxisX.DataSource = Nothing
            Me.FlexChart1.AxisX.GroupProvider = Nothing
            Me.FlexChart1.AxisX.GroupSeparator = C1.Chart.AxisGroupSeparator.None
            Me.FlexChart1.AxisX.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
            Me.FlexChart1.AxisX.GroupVisibilityLevel = 0
            Me.FlexChart1.AxisX.LabelMax = False
            Me.FlexChart1.AxisX.LabelMin = False
            Me.FlexChart1.AxisX.PlotAreaName = Nothing
            Me.FlexChart1.AxisX.Position = C1.Chart.Position.Bottom
            Me.FlexChart1.AxisX.TimeUnit = C1.Chart.TimeUnits.Day
            '
            '
            '
            Me.FlexChart1.AxisY.AxisLine = False
            Me.FlexChart1.AxisY.Chart = Me.FlexChart1
            Me.FlexChart1.AxisY.DataSource = Nothing
            Me.FlexChart1.AxisY.GroupProvider = Nothing
            Me.FlexChart1.AxisY.GroupSeparator = C1.Chart.AxisGroupSeparator.None
            Me.FlexChart1.AxisY.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
            Me.FlexChart1.AxisY.GroupVisibilityLevel = 0
            Me.FlexChart1.AxisY.LabelMax = False
            Me.FlexChart1.AxisY.LabelMin = False
            Me.FlexChart1.AxisY.MajorGrid = True
            Me.FlexChart1.AxisY.MajorTickMarks = C1.Chart.TickMark.None
            Me.FlexChart1.AxisY.PlotAreaName = Nothing
            Me.FlexChart1.AxisY.Position = C1.Chart.Position.None
            Me.FlexChart1.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
            '
            '
            '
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
            '
            '
            '
            Me.FlexChart1.Legend.ItemMaxWidth = 0
            Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
            Me.FlexChart1.Legend.Position = C1.Chart.Position.Left
            Me.FlexChart1.Legend.Reversed = False
            Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
            Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
            Me.FlexChart1.Legend.Title = Nothing
            Me.FlexChart1.Location = New System.Drawing.Point(480, 301)
            Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
            Me.FlexChart1.Name = GetLocalizedObject(1352)
            ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
            ElementSize1.Value = 70.0R
            Me.FlexChart1.Options.ClusterSize = ElementSize1
            Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
            Me.FlexChart1.SelectedSeries = Nothing
            Me.FlexChart1.SelectionStyle.StrokeColor = GetDefaultStrokeColor()
            Series1.DataLabel = Nothing
            Series1.Name = GetLocalizedObject(1376)
            Series1.StackingGroup = -1
            Series1.Style.StrokeWidth = 2.0!
            Series1.Tooltip = Nothing
            Me.FlexChart1.Series.Add(Series1)
            Me.FlexChart1.Size = New System.Drawing.Size(329, 228)
            Me.FlexChart1.TabIndex = 6
            Me.FlexChart1.Text = GetLocalizedObject(1352)
            '
            '
            '
            Me.FlexChart1.ToolTip.Content = GetLocalizedObject(1396)
            '
            'C1FlexGrid1
            '
            Me.C1FlexGrid1.ColumnInfo = GetLocalizedObject(1268)
            Me.C1FlexGrid1.Location = New System.Drawing.Point(4, 301)
            Me.C1FlexGrid1.Margin = New System.Windows.Forms.Padding(2)
            Me.C1FlexGrid1.Name = GetLocalizedObject(31264)
            Me.C1FlexGrid1.Size = New System.Drawing.Size(472, 228)
            Me.C1FlexGrid1.TabIndex = 5
            '
            'C1FlexGrid2
            '
            Me.C1FlexGrid2.ColumnInfo = GetLocalizedObject(1268)
            Me.C1FlexGrid2.Location = New System.Drawing.Point(480, 4)
            Me.C1FlexGrid2.Margin = New System.Windows.Forms.Padding(2)
            Me.C1FlexGrid2.Name = GetLocalizedObject(20636)
            Me.C1FlexGrid2.Size = New System.Drawing.Size(329, 293)
            Me.C1FlexGrid2.TabIndex = 4
            '
            'TableLayoutPanel1
            '
            Me.TableLayoutPanel1.ColumnCount = 4
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.ServiceLevelTextBox, 1, 5)
            Me.TableLayoutPanel1.Controls.Add(Me.SetupTextBox, 1, 4)
            Me.TableLayoutPanel1.Controls.Add(Me.HoldTextBox, 1, 3)
            Me.TableLayoutPanel1.Controls.Add(Me.EvLTextBox, 1, 2)
            Me.TableLayoutPanel1.Controls.Add(Me.SvRTextBox, 1, 1)
            Me.TableLayoutPanel1.Controls.Add(Me.EvonLabel, 0, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.SigmaLabel, 0, 1)
            Me.TableLayoutPanel1.Controls.Add(Me.LeadtimeLabel, 0, 2)
            Me.TableLayoutPanel1.Controls.Add(Me.HoldingCostLabel, 0, 3)
            Me.TableLayoutPanel1.Controls.Add(Me.SetupCostLabel, 0, 4)
            Me.TableLayoutPanel1.Controls.Add(Me.ServiceLevelLabel, 0, 5)
            Me.TableLayoutPanel1.Controls.Add(Me.EvRTextBox, 1, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.CycleCheckBox, 0, 6)
            Me.TableLayoutPanel1.Controls.Add(Me.LevelCheckBox, 0, 7)
            Me.TableLayoutPanel1.Controls.Add(Me.CycleTextBox, 1, 6)
            Me.TableLayoutPanel1.Controls.Add(Me.LevelTextBox, 1, 7)
            Me.TableLayoutPanel1.Controls.Add(Me.Button2, 3, 2)
            Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
            Me.TableLayoutPanel1.Name = GetLocalizedObject(954)
            Me.TableLayoutPanel1.RowCount = 9
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
            Me.TableLayoutPanel1.Size = New System.Drawing.Size(472, 293)
            Me.TableLayoutPanel1.TabIndex = 0
            '
            'Button1
            '
            Me.Button1.Location = New System.Drawing.Point(246, 3)
            Me.Button1.Name = GetLocalizedObject(5022)
            Me.TableLayoutPanel1.SetRowSpan(Me.Button1, 2)
            Me.Button1.Size = New System.Drawing.Size(75, 25)
            Me.Button1.TabIndex = 4
            Me.Button1.Text = GetLocalizedObject(672)
            Me.Button1.UseVisualStyleBackColor = True
            '
            'ServiceLevelTextBox
            '
            Me.ServiceLevelTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.ServiceLevelTextBox.Location = New System.Drawing.Point(167, 188)
            Me.ServiceLevelTextBox.Name = GetLocalizedObject(278556)
            Me.ServiceLevelTextBox.Size = New System.Drawing.Size(63, 20)
            Me.ServiceLevelTextBox.TabIndex = 11
            '
            'SetupTextBox
            '
            Me.SetupTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.SetupTextBox.Location = New System.Drawing.Point(167, 152)
            Me.SetupTextBox.Name = GetLocalizedObject(278568)
            Me.SetupTextBox.Size = New System.Drawing.Size(63, 20)
            Me.SetupTextBox.TabIndex = 10
            '
            'HoldTextBox
            '
            Me.HoldTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.HoldTextBox.Location = New System.Drawing.Point(167, 116)
            Me.HoldTextBox.Name = GetLocalizedObject(278582)
            Me.HoldTextBox.Size = New System.Drawing.Size(63, 20)
            Me.HoldTextBox.TabIndex = 9
            '
            'EvLTextBox
            '
            Me.EvLTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.EvLTextBox.Location = New System.Drawing.Point(167, 80)
            Me.EvLTextBox.Name = GetLocalizedObject(279926)
            Me.EvLTextBox.Size = New System.Drawing.Size(63, 20)
            Me.EvLTextBox.TabIndex = 8
            '
            'SvRTextBox
            '
            Me.SvRTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.SvRTextBox.Location = New System.Drawing.Point(167, 44)
            Me.SvRTextBox.Name = GetLocalizedObject(279936)
            Me.SvRTextBox.Size = New System.Drawing.Size(63, 20)
            Me.SvRTextBox.TabIndex = 7
            '
            'EvonLabel
            '
            Me.EvonLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.EvonLabel.AutoSize = True
            Me.EvonLabel.Location = New System.Drawing.Point(3, 11)
            Me.EvonLabel.Name = GetLocalizedObject(285244)
            Me.EvonLabel.Size = New System.Drawing.Size(158, 13)
            Me.EvonLabel.TabIndex = 0
            Me.EvonLabel.Text = GetLocalizedObject(279946)
            '
            'SigmaLabel
            '
            Me.SigmaLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.SigmaLabel.AutoSize = True
            Me.SigmaLabel.Location = New System.Drawing.Point(3, 47)
            Me.SigmaLabel.Name = GetLocalizedObject(280008)
            Me.SigmaLabel.Size = New System.Drawing.Size(52, 13)
            Me.SigmaLabel.TabIndex = 1
            Me.SigmaLabel.Text = GetLocalizedObject(280028)
            '
            'LeadtimeLabel
            '
            Me.LeadtimeLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.LeadtimeLabel.AutoSize = True
            Me.LeadtimeLabel.Location = New System.Drawing.Point(3, 83)
            Me.LeadtimeLabel.Name = GetLocalizedObject(280050)
            Me.LeadtimeLabel.Size = New System.Drawing.Size(148, 13)
            Me.LeadtimeLabel.TabIndex = 2
            Me.LeadtimeLabel.Text = GetLocalizedObject(280076)
            '
            'HoldingCostLabel
            '
            Me.HoldingCostLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.HoldingCostLabel.AutoSize = True
            Me.HoldingCostLabel.Location = New System.Drawing.Point(3, 119)
            Me.HoldingCostLabel.Name = GetLocalizedObject(278740)
            Me.HoldingCostLabel.Size = New System.Drawing.Size(104, 13)
            Me.HoldingCostLabel.TabIndex = 3
            Me.HoldingCostLabel.Text = GetLocalizedObject(278772)
            '
            'SetupCostLabel
            '
            Me.SetupCostLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.SetupCostLabel.AutoSize = True
            Me.SetupCostLabel.Location = New System.Drawing.Point(3, 155)
            Me.SetupCostLabel.Name = GetLocalizedObject(278816)
            Me.SetupCostLabel.Size = New System.Drawing.Size(109, 13)
            Me.SetupCostLabel.TabIndex = 4
            Me.SetupCostLabel.Text = GetLocalizedObject(278844)
            '
            'ServiceLevelLabel
            '
            Me.ServiceLevelLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.ServiceLevelLabel.AutoSize = True
            Me.ServiceLevelLabel.Location = New System.Drawing.Point(3, 191)
            Me.ServiceLevelLabel.Name = GetLocalizedObject(278894)
            Me.ServiceLevelLabel.Size = New System.Drawing.Size(73, 13)
            Me.ServiceLevelLabel.TabIndex = 5
            Me.ServiceLevelLabel.Text = GetLocalizedObject(278928)
            '
            'EvRTextBox
            '
            Me.EvRTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.EvRTextBox.Location = New System.Drawing.Point(167, 8)
            Me.EvRTextBox.Name = GetLocalizedObject(278960)
            Me.EvRTextBox.Size = New System.Drawing.Size(63, 20)
            Me.EvRTextBox.TabIndex = 6
            '
            'CycleCheckBox
            '
            Me.CycleCheckBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.CycleCheckBox.AutoSize = True
            Me.CycleCheckBox.Location = New System.Drawing.Point(3, 225)
            Me.CycleCheckBox.Name = GetLocalizedObject(302032)
            Me.CycleCheckBox.Size = New System.Drawing.Size(133, 17)
            Me.CycleCheckBox.TabIndex = 12
            Me.CycleCheckBox.Text = GetLocalizedObject(302054)
            Me.CycleCheckBox.UseVisualStyleBackColor = True
            '
            'LevelCheckBox
            '
            Me.LevelCheckBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.LevelCheckBox.AutoSize = True
            Me.LevelCheckBox.Location = New System.Drawing.Point(3, 261)
            Me.LevelCheckBox.Name = GetLocalizedObject(302104)
            Me.LevelCheckBox.Size = New System.Drawing.Size(136, 17)
            Me.LevelCheckBox.TabIndex = 13
            Me.LevelCheckBox.Text = GetLocalizedObject(302126)
            Me.LevelCheckBox.UseVisualStyleBackColor = True
            '
            'CycleTextBox
            '
            Me.CycleTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.CycleTextBox.Location = New System.Drawing.Point(167, 224)
            Me.CycleTextBox.Name = GetLocalizedObject(302176)
            Me.CycleTextBox.Size = New System.Drawing.Size(63, 20)
            Me.CycleTextBox.TabIndex = 15
            '
            'LevelTextBox
            '
            Me.LevelTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.LevelTextBox.Location = New System.Drawing.Point(167, 260)
            Me.LevelTextBox.Name = GetLocalizedObject(302196)
            Me.LevelTextBox.Size = New System.Drawing.Size(63, 20)
            Me.LevelTextBox.TabIndex = 16
            '
            'Button2
            '
            Me.Button2.Location = New System.Drawing.Point(246, 75)
            Me.Button2.Name = GetLocalizedObject(199540)
            Me.Button2.Size = New System.Drawing.Size(75, 25)
            Me.Button2.TabIndex = 17
            Me.Button2.Text = GetLocalizedObject(199540)
            Me.Button2.UseVisualStyleBackColor = True
            Me.Button2.Visible = False
            '
            'ChartContextMenu
            '
            Me.ChartContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveImageToolStripMenuItem, Me.CopyImageToolStripMenuItem, Me.PrintImageToolStripMenuItem})
            Me.ChartContextMenu.Name = GetLocalizedObject(1414)
            Me.ChartContextMenu.Size = New System.Drawing.Size(149, 70)
            '
            'SaveImageToolStripMenuItem
            '
            Me.SaveImageToolStripMenuItem.Name = GetLocalizedObject(1452)
            Me.SaveImageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.SaveImageToolStripMenuItem.Text = GetLocalizedObject(1516)
            '
            'CopyImageToolStripMenuItem
            '
            Me.CopyImageToolStripMenuItem.Name = GetLocalizedObject(1548)
            Me.CopyImageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.CopyImageToolStripMenuItem.Text = GetLocalizedObject(1610)
            '
            'PrintImageToolStripMenuItem
            '
            Me.PrintImageToolStripMenuItem.Name = GetLocalizedObject(1640)
            Me.PrintImageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.PrintImageToolStripMenuItem.Text = GetLocalizedObject(1700)
            Me.PrintImageToolStripMenuItem.Visible = False
            '
            'GridContextMenu
            '
            Me.GridContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.TeXClipboardToolStripMenuItem, Me.ExcelSaveToolStripMenuItem, Me.PrintToolStripMenuItem})
            Me.GridContextMenu.Name = GetLocalizedObject(1728)
            Me.GridContextMenu.ShowImageMargin = False
            Me.GridContextMenu.Size = New System.Drawing.Size(169, 92)
            '
            'CopyToolStripMenuItem
            '
            Me.CopyToolStripMenuItem.Name = GetLocalizedObject(1766)
            Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.CopyToolStripMenuItem.Text = GetLocalizedObject(1820)
            '
            'TeXClipboardToolStripMenuItem
            '
            Me.TeXClipboardToolStripMenuItem.Name = GetLocalizedObject(1840)
            Me.TeXClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.TeXClipboardToolStripMenuItem.Text = GetLocalizedObject(1920)
            '
            'ExcelSaveToolStripMenuItem
            '
            Me.ExcelSaveToolStripMenuItem.Name = GetLocalizedObject(1966)
            Me.ExcelSaveToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.ExcelSaveToolStripMenuItem.Text = GetLocalizedObject(2042)
            '
            'PrintToolStripMenuItem
            '
            Me.PrintToolStripMenuItem.Name = GetLocalizedObject(2088)
            Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.PrintToolStripMenuItem.Text = GetLocalizedObject(2140)
            '
            'tspol
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(813, 557)
            Me.Controls.Add(Me.C1Sizer1)
            Me.Controls.Add(Me.MenuStrip1)
            Me.MainMenuStrip = Me.MenuStrip1
            Me.Name = GetLocalizedObject(251398)
            Me.Text = GetLocalizedObject(249058)
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.MenuStrip1.ResumeLayout(False)
            Me.MenuStrip1.PerformLayout()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.C1Sizer1.ResumeLayout(False)
            CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.C1FlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.C1FlexGrid2, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TableLayoutPanel1.ResumeLayout(False)
            Me.TableLayoutPanel1.PerformLayout()
            Me.ChartContextMenu.ResumeLayout(False)
            Me.GridContextMenu.ResumeLayout(False)
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

    End Class
End Namespace
