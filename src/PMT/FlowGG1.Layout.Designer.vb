Namespace PMT
Partial Class FlowGG1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim elementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize
        Dim series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip
        Me.neuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.optionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sensitivityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.exitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.c1Sizer1 = New C1.Win.C1Sizer.C1Sizer
        Me.flexChart1 = New C1.Win.Chart.FlexChart
        Me.c1sFlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.c1sFlexGrid2 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.syTableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.cvLabel = New System.Windows.Forms.Label
        Me.lambdaTextBox = New System.Windows.Forms.TextBox
        Me.cvaTextBox = New System.Windows.Forms.TextBox
        Me.lambdaLabel = New System.Windows.Forms.Label
        Me.bLabel = New System.Windows.Forms.Label
        Me.cvaLabel = New System.Windows.Forms.Label
        Me.bmTextBox = New System.Windows.Forms.TextBox
        Me.cvmTextBox = New System.Windows.Forms.TextBox
        Me.button1 = New System.Windows.Forms.Button
        Me.flowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.contextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.saveImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.copyImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.printImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.chartSaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.errorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.contextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.copyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.texClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.saveExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.printToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuStrip1.SuspendLayout()
        CType(Me.c1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c1Sizer1.SuspendLayout()
        CType(Me.flexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1sFlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c1sFlexGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.syTableLayoutPanel1.SuspendLayout()
        Me.contextMenuStrip2.SuspendLayout()
        CType(Me.errorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.contextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'menuStrip1
        '
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.neuToolStripMenuItem, Me.optionsToolStripMenuItem, Me.exitToolStripMenuItem})
        Me.menuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.menuStrip1.Name = GetResourceObject(58)
        Me.menuStrip1.Size = New System.Drawing.Size(994, 24)
        Me.menuStrip1.TabIndex = 0
        Me.menuStrip1.Text = GetResourceObject(58)
        '
        'neuToolStripMenuItem
        '
        Me.neuToolStripMenuItem.Name = GetResourceObject(51514)
        Me.neuToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.neuToolStripMenuItem.Text = GetResourceObject(70868)
        '
        'optionsToolStripMenuItem
        '
        Me.optionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sensitivityToolStripMenuItem})
        Me.optionsToolStripMenuItem.Name = GetResourceObject(41894)
        Me.optionsToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.optionsToolStripMenuItem.Text = GetResourceObject(41948)
        '
        'sensitivityToolStripMenuItem
        '
        Me.sensitivityToolStripMenuItem.CheckOnClick = True
        Me.sensitivityToolStripMenuItem.Name = GetResourceObject(70878)
        Me.sensitivityToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.sensitivityToolStripMenuItem.Text = GetResourceObject(70956)
        '
        'exitToolStripMenuItem
        '
        Me.exitToolStripMenuItem.Name = GetResourceObject(696)
        Me.exitToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.exitToolStripMenuItem.Text = GetResourceObject(742)
        '
        'c1Sizer1
        '
        Me.c1Sizer1.Controls.Add(Me.flexChart1)
        Me.c1Sizer1.Controls.Add(Me.c1sFlexGrid1)
        Me.c1Sizer1.Controls.Add(Me.c1sFlexGrid2)
        Me.c1Sizer1.Controls.Add(Me.syTableLayoutPanel1)
        Me.c1Sizer1.Controls.Add(Me.flowLayoutPanel1)
        Me.c1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1Sizer1.GridDefinition = GetResourceObject(71020)
        Me.c1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.c1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.c1Sizer1.Name = GetResourceObject(934)
        Me.c1Sizer1.Size = New System.Drawing.Size(994, 669)
        Me.c1Sizer1.TabIndex = 2
        Me.c1Sizer1.TabStop = False
        '
        'flexChart1
        '
        Me.flexChart1.AnimationLoad.Direction = C1.Chart.AnimationDirection.Y
        Me.flexChart1.AnimationLoad.Duration = 400
        Me.flexChart1.AnimationLoad.Easing = C1.Chart.Easing.Linear
        Me.flexChart1.AnimationLoad.Type = C1.Chart.AnimationType.All
        Me.flexChart1.AnimationSettings = C1.Chart.AnimationSettings.None
        Me.flexChart1.AnimationUpdate.Duration = 400
        Me.flexChart1.AnimationUpdate.Easing = C1.Chart.Easing.Linear
        Me.flexChart1.AnimationUpdate.Type = C1.Chart.AnimationType.All
        Me.flexChart1.AxisX.Chart = Me.flexChart1
        Me.flexChart1.AxisX.DataSource = Nothing
        Me.flexChart1.AxisX.GroupProvider = Nothing
        Me.flexChart1.AxisX.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.flexChart1.AxisX.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
        Me.flexChart1.AxisX.GroupVisibilityLevel = 0
        Me.flexChart1.AxisX.LabelMax = False
        Me.flexChart1.AxisX.LabelMin = False
        Me.flexChart1.AxisX.PlotAreaName = Nothing
        Me.flexChart1.AxisX.Position = C1.Chart.Position.Bottom
        Me.flexChart1.AxisX.TimeUnit = C1.Chart.TimeUnits.Day
        Me.flexChart1.AxisY.AxisLine = False
        Me.flexChart1.AxisY.Chart = Me.flexChart1
        Me.flexChart1.AxisY.DataSource = Nothing
        Me.flexChart1.AxisY.GroupProvider = Nothing
        Me.flexChart1.AxisY.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.flexChart1.AxisY.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
        Me.flexChart1.AxisY.GroupVisibilityLevel = 0
        Me.flexChart1.AxisY.LabelMax = False
        Me.flexChart1.AxisY.LabelMin = False
        Me.flexChart1.AxisY.MajorGrid = True
        Me.flexChart1.AxisY.MajorTickMarks = C1.Chart.TickMark.None
        Me.flexChart1.AxisY.PlotAreaName = Nothing
        Me.flexChart1.AxisY.Position = C1.Chart.Position.None
        Me.flexChart1.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
        Me.flexChart1.DataLabel.Angle = 0
        Me.flexChart1.DataLabel.Border = False
        Me.flexChart1.DataLabel.ConnectingLine = False
        Me.flexChart1.DataLabel.Content = Nothing
        Me.flexChart1.DataLabel.ContentOptions = C1.Chart.ContentOptions.Trim
        Me.flexChart1.DataLabel.MaxAutoLabels = 100
        Me.flexChart1.DataLabel.MaxLines = 0
        Me.flexChart1.DataLabel.MaxWidth = 0
        Me.flexChart1.DataLabel.Offset = 0
        Me.flexChart1.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Show
        Me.flexChart1.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OverlapDataPoints
        Me.flexChart1.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.flexChart1.Legend.ItemMaxWidth = 0
        Me.flexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.flexChart1.Legend.Position = C1.Chart.Position.Left
        Me.flexChart1.Legend.Reversed = False
        Me.flexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.flexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.flexChart1.Legend.Title = Nothing
        Me.flexChart1.Location = New System.Drawing.Point(447, 158)
        Me.flexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.flexChart1.Name = GetResourceObject(1352)
        elementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        elementSize1.Value = 70.0R
        Me.flexChart1.Options.ClusterSize = elementSize1
        Me.flexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.flexChart1.SelectedSeries = Nothing
        Me.flexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        series1.DataLabel = Nothing
        series1.Name = GetResourceObject(1376)
        series1.StackingGroup = -1
        series1.Style.StrokeWidth = 2.0!
        series1.Tooltip = Nothing
        Me.flexChart1.Series.Add(series1)
        Me.flexChart1.Size = New System.Drawing.Size(543, 507)
        Me.flexChart1.TabIndex = 14
        Me.flexChart1.Text = GetResourceObject(1352)
        '
        '
        '
        Me.flexChart1.ToolTip.Content = GetResourceObject(1396)
        '
        'c1sFlexGrid1
        '
        Me.c1sFlexGrid1.ColumnInfo = GetResourceObject(1268)
        Me.c1sFlexGrid1.Location = New System.Drawing.Point(4, 158)
        Me.c1sFlexGrid1.Margin = New System.Windows.Forms.Padding(2)
        Me.c1sFlexGrid1.Name = GetResourceObject(32502)
        Me.c1sFlexGrid1.Size = New System.Drawing.Size(439, 507)
        Me.c1sFlexGrid1.TabIndex = 13
        '
        'c1sFlexGrid2
        '
        Me.c1sFlexGrid2.ColumnInfo = GetResourceObject(1268)
        Me.c1sFlexGrid2.Location = New System.Drawing.Point(447, 4)
        Me.c1sFlexGrid2.Margin = New System.Windows.Forms.Padding(2)
        Me.c1sFlexGrid2.Name = GetResourceObject(32454)
        Me.c1sFlexGrid2.Size = New System.Drawing.Size(543, 150)
        Me.c1sFlexGrid2.TabIndex = 12
        '
        'syTableLayoutPanel1
        '
        Me.syTableLayoutPanel1.ColumnCount = 4
        Me.syTableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.syTableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.syTableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.syTableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.syTableLayoutPanel1.Controls.Add(Me.cvLabel, 0, 3)
        Me.syTableLayoutPanel1.Controls.Add(Me.lambdaTextBox, 1, 0)
        Me.syTableLayoutPanel1.Controls.Add(Me.cvaTextBox, 1, 1)
        Me.syTableLayoutPanel1.Controls.Add(Me.lambdaLabel, 0, 0)
        Me.syTableLayoutPanel1.Controls.Add(Me.bLabel, 0, 2)
        Me.syTableLayoutPanel1.Controls.Add(Me.cvaLabel, 0, 1)
        Me.syTableLayoutPanel1.Controls.Add(Me.bmTextBox, 1, 2)
        Me.syTableLayoutPanel1.Controls.Add(Me.cvmTextBox, 1, 3)
        Me.syTableLayoutPanel1.Controls.Add(Me.button1, 3, 0)
        Me.syTableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.syTableLayoutPanel1.Name = GetResourceObject(954)
        Me.syTableLayoutPanel1.RowCount = 5
        Me.syTableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.syTableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.syTableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.syTableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.syTableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.syTableLayoutPanel1.Size = New System.Drawing.Size(439, 150)
        Me.syTableLayoutPanel1.TabIndex = 9
        '
        'cvLabel
        '
        Me.cvLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cvLabel.AutoSize = True
        Me.cvLabel.Location = New System.Drawing.Point(3, 119)
        Me.cvLabel.Name = GetResourceObject(71254)
        Me.cvLabel.Size = New System.Drawing.Size(42, 13)
        Me.cvLabel.TabIndex = 5
        Me.cvLabel.Text = GetResourceObject(71272)
        '
        'lambdaTextBox
        '
        Me.lambdaTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lambdaTextBox.Location = New System.Drawing.Point(118, 8)
        Me.lambdaTextBox.Name = GetResourceObject(71292)
        Me.lambdaTextBox.Size = New System.Drawing.Size(46, 20)
        Me.lambdaTextBox.TabIndex = 0
        '
        'cvaTextBox
        '
        Me.cvaTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cvaTextBox.Location = New System.Drawing.Point(118, 44)
        Me.cvaTextBox.Name = GetResourceObject(71308)
        Me.cvaTextBox.Size = New System.Drawing.Size(46, 20)
        Me.cvaTextBox.TabIndex = 1
        '
        'lambdaLabel
        '
        Me.lambdaLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lambdaLabel.AutoSize = True
        Me.lambdaLabel.Location = New System.Drawing.Point(3, 11)
        Me.lambdaLabel.Name = GetResourceObject(32818)
        Me.lambdaLabel.Size = New System.Drawing.Size(70, 13)
        Me.lambdaLabel.TabIndex = 2
        Me.lambdaLabel.Text = GetResourceObject(71320)
        '
        'bLabel
        '
        Me.bLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.bLabel.AutoSize = True
        Me.bLabel.Location = New System.Drawing.Point(3, 83)
        Me.bLabel.Name = GetResourceObject(71352)
        Me.bLabel.Size = New System.Drawing.Size(109, 13)
        Me.bLabel.TabIndex = 3
        Me.bLabel.Text = GetResourceObject(71368)
        '
        'cvaLabel
        '
        Me.cvaLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cvaLabel.AutoSize = True
        Me.cvaLabel.Location = New System.Drawing.Point(3, 47)
        Me.cvaLabel.Name = GetResourceObject(41848)
        Me.cvaLabel.Size = New System.Drawing.Size(48, 13)
        Me.cvaLabel.TabIndex = 4
        Me.cvaLabel.Text = GetResourceObject(71418)
        '
        'bmTextBox
        '
        Me.bmTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.bmTextBox.Location = New System.Drawing.Point(118, 80)
        Me.bmTextBox.Name = GetResourceObject(71440)
        Me.bmTextBox.Size = New System.Drawing.Size(46, 20)
        Me.bmTextBox.TabIndex = 6
        '
        'cvmTextBox
        '
        Me.cvmTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cvmTextBox.Location = New System.Drawing.Point(118, 116)
        Me.cvmTextBox.Name = GetResourceObject(71448)
        Me.cvmTextBox.Size = New System.Drawing.Size(46, 20)
        Me.cvmTextBox.TabIndex = 7
        '
        'button1
        '
        Me.button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.button1.Location = New System.Drawing.Point(190, 3)
        Me.button1.Name = GetResourceObject(5022)
        Me.button1.Size = New System.Drawing.Size(100, 30)
        Me.button1.TabIndex = 3
        Me.button1.Text = GetResourceObject(672)
        Me.button1.UseVisualStyleBackColor = True
        '
        'flowLayoutPanel1
        '
        Me.flowLayoutPanel1.Location = New System.Drawing.Point(447, 4)
        Me.flowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.flowLayoutPanel1.Name = GetResourceObject(71458)
        Me.flowLayoutPanel1.Size = New System.Drawing.Size(543, 150)
        Me.flowLayoutPanel1.TabIndex = 0
        '
        'contextMenuStrip2
        '
        Me.contextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.saveImageToolStripMenuItem, Me.copyImageToolStripMenuItem, Me.printImageToolStripMenuItem})
        Me.contextMenuStrip2.Name = GetResourceObject(1414)
        Me.contextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        '
        'saveImageToolStripMenuItem
        '
        Me.saveImageToolStripMenuItem.Name = GetResourceObject(1452)
        Me.saveImageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.saveImageToolStripMenuItem.Text = GetResourceObject(1516)
        '
        'copyImageToolStripMenuItem
        '
        Me.copyImageToolStripMenuItem.Name = GetResourceObject(1548)
        Me.copyImageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.copyImageToolStripMenuItem.Text = GetResourceObject(1610)
        '
        'printImageToolStripMenuItem
        '
        Me.printImageToolStripMenuItem.Name = GetResourceObject(1640)
        Me.printImageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.printImageToolStripMenuItem.Text = GetResourceObject(1700)
        Me.printImageToolStripMenuItem.Visible = False
        '
        'errorProvider1
        '
        Me.errorProvider1.ContainerControl = Me
        '
        'contextMenuStrip1
        '
        Me.contextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.copyToolStripMenuItem, Me.texClipboardToolStripMenuItem, Me.saveExcelToolStripMenuItem, Me.printToolStripMenuItem})
        Me.contextMenuStrip1.Name = GetResourceObject(1728)
        Me.contextMenuStrip1.ShowImageMargin = False
        Me.contextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'copyToolStripMenuItem
        '
        Me.copyToolStripMenuItem.Name = GetResourceObject(1766)
        Me.copyToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.copyToolStripMenuItem.Text = GetResourceObject(1820)
        '
        'texClipboardToolStripMenuItem
        '
        Me.texClipboardToolStripMenuItem.Name = GetResourceObject(1840)
        Me.texClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.texClipboardToolStripMenuItem.Text = GetResourceObject(1920)
        '
        'saveExcelToolStripMenuItem
        '
        Me.saveExcelToolStripMenuItem.Name = GetResourceObject(1966)
        Me.saveExcelToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.saveExcelToolStripMenuItem.Text = GetResourceObject(2042)
        '
        'printToolStripMenuItem
        '
        Me.printToolStripMenuItem.Name = GetResourceObject(2088)
        Me.printToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.printToolStripMenuItem.Text = GetResourceObject(2140)
        '
        'FlowGG1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(994, 693)
        Me.Controls.Add(Me.c1Sizer1)
        Me.Controls.Add(Me.menuStrip1)
        Me.MainMenuStrip = Me.menuStrip1
        Me.Name = GetResourceObject(71494)
        Me.Text = GetResourceObject(71512)
        Me.menuStrip1.ResumeLayout(False)
        Me.menuStrip1.PerformLayout()
        CType(Me.c1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c1Sizer1.ResumeLayout(False)
        CType(Me.flexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1sFlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c1sFlexGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.syTableLayoutPanel1.ResumeLayout(False)
        Me.syTableLayoutPanel1.PerformLayout()
        Me.contextMenuStrip2.ResumeLayout(False)
        CType(Me.errorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.contextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
