Namespace PMT
Partial Class prozkon
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XMapMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RMapMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.Sizer = New C1.Win.C1Sizer.C1Sizer()
        Me.ChartView = New C1.Win.Chart.FlexChart()
        Me.List2Grid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.List1Grid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GlsysGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.LayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SampleSizeLabel = New System.Windows.Forms.Label()
        Me.NpBox = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.SaveImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXClipboardMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sizer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Sizer.SuspendLayout()
        CType(Me.ChartView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.List2Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.List1Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GlsysGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutPanel.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.ViewMenuItem, Me.ExitMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = GetResourceObject(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(871, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = GetResourceObject(58)
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenMenuItem, Me.SaveMenuItem})
        Me.FileMenuItem.Name = GetResourceObject(82)
        Me.FileMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.FileMenuItem.Text = GetResourceObject(57774)
        Me.OpenMenuItem.Name = GetResourceObject(146)
        Me.OpenMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.OpenMenuItem.Text = GetResourceObject(196)
        Me.SaveMenuItem.Name = GetResourceObject(212)
        Me.SaveMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SaveMenuItem.Text = GetResourceObject(268)
        Me.ViewMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.XMapMenuItem, Me.RMapMenuItem})
        Me.ViewMenuItem.Name = GetResourceObject(51990)
        Me.ViewMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.ViewMenuItem.Text = GetResourceObject(52042)
        Me.XMapMenuItem.Checked = True
        Me.XMapMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.XMapMenuItem.Name = GetResourceObject(258018)
        Me.XMapMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.XMapMenuItem.Text = GetResourceObject(258068)
        Me.RMapMenuItem.Name = GetResourceObject(258088)
        Me.RMapMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.RMapMenuItem.Text = GetResourceObject(258138)
        Me.ExitMenuItem.Name = GetResourceObject(696)
        Me.ExitMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.ExitMenuItem.Text = GetResourceObject(742)
        Me.ErrorProvider1.ContainerControl = Me
        Me.Sizer.Controls.Add(Me.ChartView)
        Me.Sizer.Controls.Add(Me.List2Grid)
        Me.Sizer.Controls.Add(Me.List1Grid)
        Me.Sizer.Controls.Add(Me.GlsysGrid)
        Me.Sizer.Controls.Add(Me.LayoutPanel)
        Me.Sizer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Sizer.GridDefinition = GetResourceObject(258158)
        Me.Sizer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Sizer.Location = New System.Drawing.Point(0, 24)
        Me.Sizer.Name = GetResourceObject(934)
        Me.Sizer.Size = New System.Drawing.Size(871, 606)
        Me.Sizer.TabIndex = 1
        Me.Sizer.TabStop = False
        Me.ChartView.Anchor = System.Windows.Forms.AnchorStyles.None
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
        Me.ChartView.AxisX.Position = CType(3, C1.Chart.Position)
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
        Me.ChartView.AxisY.Position = CType(0, C1.Chart.Position)
        Me.ChartView.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
        Me.ChartView.DataLabel.Angle = 0
        Me.ChartView.DataLabel.Border = False
        Me.ChartView.DataLabel.ConnectingLine = False
        Me.ChartView.DataLabel.Content = Nothing
        Me.ChartView.DataLabel.ContentOptions = CType(2, C1.Chart.ContentOptions)
        Me.ChartView.DataLabel.MaxAutoLabels = 100
        Me.ChartView.DataLabel.MaxLines = 0
        Me.ChartView.DataLabel.MaxWidth = 0
        Me.ChartView.DataLabel.Offset = 0
        Me.ChartView.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Show
        Me.ChartView.DataLabel.OverlappingOptions = CType(2, C1.Chart.LabelOverlappingOptions)
        Me.ChartView.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.ChartView.Legend.ItemMaxWidth = 0
        Me.ChartView.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.ChartView.Legend.Position = CType(1, C1.Chart.Position)
        Me.ChartView.Legend.Reversed = False
        Me.ChartView.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.ChartView.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.ChartView.Legend.Title = Nothing
        Me.ChartView.Location = New System.Drawing.Point(526, 228)
        Me.ChartView.Margin = New System.Windows.Forms.Padding(10)
        Me.ChartView.Name = GetResourceObject(1352)
        ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize1.Value = 70.0R
        Me.ChartView.Options.ClusterSize = ElementSize1
        Me.ChartView.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.ChartView.SelectedSeries = Nothing
        Me.ChartView.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series1.DataLabel = Nothing
        Series1.Name = GetResourceObject(1376)
        Series1.StackingGroup = -1
        Series1.Style.StrokeWidth = 2.0!
        Series1.TooltipText = Nothing
        Me.ChartView.Series.Add(Series1)
        Me.ChartView.Size = New System.Drawing.Size(341, 374)
        Me.ChartView.TabIndex = 9
        Me.ChartView.Text = GetResourceObject(1352)
        Me.ChartView.ToolTip.Content = ""
        Me.List2Grid.ColumnInfo = GetResourceObject(1268)
        Me.List2Grid.Location = New System.Drawing.Point(236, 228)
        Me.List2Grid.Margin = New System.Windows.Forms.Padding(2)
        Me.List2Grid.Name = GetResourceObject(32454)
        Me.List2Grid.Size = New System.Drawing.Size(286, 374)
        Me.List2Grid.TabIndex = 8
        Me.List1Grid.ColumnInfo = GetResourceObject(1268)
        Me.List1Grid.Location = New System.Drawing.Point(4, 228)
        Me.List1Grid.Margin = New System.Windows.Forms.Padding(2)
        Me.List1Grid.Name = GetResourceObject(32502)
        Me.List1Grid.Size = New System.Drawing.Size(228, 374)
        Me.List1Grid.TabIndex = 7
        Me.GlsysGrid.ColumnInfo = GetResourceObject(1268)
        Me.GlsysGrid.Location = New System.Drawing.Point(4, 52)
        Me.GlsysGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.GlsysGrid.Name = GetResourceObject(1318)
        Me.GlsysGrid.Size = New System.Drawing.Size(863, 172)
        Me.GlsysGrid.TabIndex = 6
        Me.LayoutPanel.ColumnCount = 6
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 145.0!))
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 474.0!))
        Me.LayoutPanel.Controls.Add(Me.Button2, 5, 0)
        Me.LayoutPanel.Controls.Add(Me.SampleSizeLabel, 0, 0)
        Me.LayoutPanel.Controls.Add(Me.NpBox, 1, 0)
        Me.LayoutPanel.Controls.Add(Me.Button1, 4, 0)
        Me.LayoutPanel.Location = New System.Drawing.Point(4, 4)
        Me.LayoutPanel.Name = GetResourceObject(954)
        Me.LayoutPanel.RowCount = 1
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.LayoutPanel.Size = New System.Drawing.Size(863, 44)
        Me.LayoutPanel.TabIndex = 4
        Me.Button2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button2.Location = New System.Drawing.Point(404, 7)
        Me.Button2.Name = GetResourceObject(199540)
        Me.Button2.Size = New System.Drawing.Size(100, 30)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = GetResourceObject(258506)
        Me.Button2.UseVisualStyleBackColor = True
        Me.SampleSizeLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SampleSizeLabel.AutoSize = True
        Me.SampleSizeLabel.Location = New System.Drawing.Point(3, 15)
        Me.SampleSizeLabel.Name = GetResourceObject(40786)
        Me.SampleSizeLabel.Size = New System.Drawing.Size(102, 13)
        Me.SampleSizeLabel.TabIndex = 0
        Me.SampleSizeLabel.Text = GetResourceObject(258538)
        Me.NpBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NpBox.Location = New System.Drawing.Point(111, 12)
        Me.NpBox.Name = GetResourceObject(117398)
        Me.NpBox.Size = New System.Drawing.Size(35, 20)
        Me.NpBox.TabIndex = 1
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button1.Location = New System.Drawing.Point(259, 7)
        Me.Button1.Name = GetResourceObject(5022)
        Me.Button1.Size = New System.Drawing.Size(139, 30)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = GetResourceObject(258580)
        Me.Button1.UseVisualStyleBackColor = True
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveImageMenuItem, Me.CopyImageMenuItem, Me.PrintImageMenuItem})
        Me.ContextMenuStrip2.Name = GetResourceObject(1414)
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        Me.SaveImageMenuItem.Name = GetResourceObject(1452)
        Me.SaveImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SaveImageMenuItem.Text = GetResourceObject(1516)
        Me.CopyImageMenuItem.Name = GetResourceObject(1548)
        Me.CopyImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.CopyImageMenuItem.Text = GetResourceObject(1610)
        Me.PrintImageMenuItem.Name = GetResourceObject(1640)
        Me.PrintImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PrintImageMenuItem.Text = GetResourceObject(1700)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem, Me.TeXClipboardMenuItem, Me.ExcelSaveMenuItem, Me.PrintMenuItem})
        Me.ContextMenuStrip1.Name = GetResourceObject(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        Me.CopyMenuItem.Name = GetResourceObject(1766)
        Me.CopyMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CopyMenuItem.Text = GetResourceObject(1820)
        Me.TeXClipboardMenuItem.Name = GetResourceObject(1840)
        Me.TeXClipboardMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXClipboardMenuItem.Text = GetResourceObject(1920)
        Me.ExcelSaveMenuItem.Name = GetResourceObject(1966)
        Me.ExcelSaveMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveMenuItem.Text = GetResourceObject(2042)
        Me.PrintMenuItem.Name = GetResourceObject(2088)
        Me.PrintMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintMenuItem.Text = GetResourceObject(2140)
        Me.OpenFileDialog1.FileName = GetResourceObject(5114)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(871, 630)
        Me.Controls.Add(Me.Sizer)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = GetResourceObject(248758)
        Me.Text = GetResourceObject(248684)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sizer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Sizer.ResumeLayout(False)
        CType(Me.ChartView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.List2Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.List1Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GlsysGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutPanel.ResumeLayout(False)
        Me.LayoutPanel.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
End Namespace
