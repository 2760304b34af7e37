Namespace PMT
Partial Class ChartGridForm2
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim crossData As C1.Chart.ElementSize
        Dim series As C1.Win.Chart.Series
        Me._components = New System.ComponentModel.Container()
        crossData = New C1.Chart.ElementSize()
        series = New C1.Win.Chart.Series()
        Me.ErrProvider = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.EndMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.List2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ProdRateLabel = New System.Windows.Forms.Label()
        Me.ProdRateBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Bedarf = New System.Windows.Forms.TextBox()
        Me.RuestzeitBox = New System.Windows.Forms.TextBox()
        Me.LosgroesseBox = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.BildSpeichernMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildKopierenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildDruckenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatInsClipboardMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelDateiSpeichernMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.List2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrProvider
        '
        Me.ErrProvider.ContainerControl = Me
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EndMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = LookupObject(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(832, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = LookupObject(58)
        '
        'EndMenuItem
        '
        Me.EndMenuItem.Name = LookupObject(696)
        Me.EndMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndMenuItem.Text = LookupObject(742)
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.FlexChart1)
        Me.C1Sizer1.Controls.Add(Me.List2)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = LookupObject(123752)
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = LookupObject(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(832, 555)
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
        Me.FlexChart1.Location = New System.Drawing.Point(418, 155)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = LookupObject(1352)
        crossData.SizeType = C1.Chart.ElementSizeType.Percentage
        crossData.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = crossData
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = GetDefaultHighlightColor()
        series.DataLabel = Nothing
        series.Name = LookupObject(1376)
        series.StackingGroup = -1
        series.Style.StrokeWidth = 2.0!
        series.Tooltip = Nothing
        Me.FlexChart1.Series.Add(series)
        Me.FlexChart1.Size = New System.Drawing.Size(410, 396)
        Me.FlexChart1.TabIndex = 9
        Me.FlexChart1.Text = LookupObject(1352)
        '
        '
        '
        Me.FlexChart1.ToolTip.Content = LookupObject(1396)
        '
        'List2
        '
        Me.List2.ColumnInfo = LookupObject(1268)
        Me.List2.Location = New System.Drawing.Point(4, 155)
        Me.List2.Margin = New System.Windows.Forms.Padding(2)
        Me.List2.Name = LookupObject(32454)
        Me.List2.Size = New System.Drawing.Size(410, 396)
        Me.List2.TabIndex = 8
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ProdRateLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ProdRateBox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Bedarf, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.RuestzeitBox, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LosgroesseBox, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = LookupObject(954)
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(410, 147)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 119)
        Me.Label4.Name = LookupObject(50500)
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = LookupObject(124044)
        '
        'ProdRateLabel
        '
        Me.ProdRateLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ProdRateLabel.AutoSize = True
        Me.ProdRateLabel.Location = New System.Drawing.Point(3, 11)
        Me.ProdRateLabel.Name = LookupObject(124068)
        Me.ProdRateLabel.Size = New System.Drawing.Size(84, 13)
        Me.ProdRateLabel.TabIndex = 0
        Me.ProdRateLabel.Text = LookupObject(124094)
        '
        'ProdRateBox
        '
        Me.ProdRateBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ProdRateBox.Location = New System.Drawing.Point(93, 8)
        Me.ProdRateBox.Name = LookupObject(30)
        Me.ProdRateBox.Size = New System.Drawing.Size(50, 20)
        Me.ProdRateBox.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 47)
        Me.Label2.Name = LookupObject(41848)
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = LookupObject(124132)
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 83)
        Me.Label3.Name = LookupObject(50434)
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = LookupObject(124162)
        '
        'Bedarf
        '
        Me.Bedarf.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Bedarf.Location = New System.Drawing.Point(93, 44)
        Me.Bedarf.Name = LookupObject(27898)
        Me.Bedarf.Size = New System.Drawing.Size(50, 20)
        Me.Bedarf.TabIndex = 5
        '
        'RuestzeitBox
        '
        Me.RuestzeitBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RuestzeitBox.Location = New System.Drawing.Point(93, 80)
        Me.RuestzeitBox.Name = LookupObject(124186)
        Me.RuestzeitBox.Size = New System.Drawing.Size(50, 20)
        Me.RuestzeitBox.TabIndex = 6
        '
        'LosgroesseBox
        '
        Me.LosgroesseBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LosgroesseBox.Location = New System.Drawing.Point(93, 116)
        Me.LosgroesseBox.Name = LookupObject(124214)
        Me.LosgroesseBox.Size = New System.Drawing.Size(50, 20)
        Me.LosgroesseBox.TabIndex = 7
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(189, 3)
        Me.Button1.Name = LookupObject(5022)
        Me.Button1.Size = New System.Drawing.Size(93, 30)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = LookupObject(672)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernMenuItem, Me.BildKopierenMenuItem, Me.BildDruckenMenuItem})
        Me.ContextMenuStrip2.Name = LookupObject(1414)
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        '
        'BildSpeichernMenuItem
        '
        Me.BildSpeichernMenuItem.Name = LookupObject(1452)
        Me.BildSpeichernMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildSpeichernMenuItem.Text = LookupObject(1516)
        '
        'BildKopierenMenuItem
        '
        Me.BildKopierenMenuItem.Name = LookupObject(1548)
        Me.BildKopierenMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildKopierenMenuItem.Text = LookupObject(1610)
        '
        'BildDruckenMenuItem
        '
        Me.BildDruckenMenuItem.Name = LookupObject(1640)
        Me.BildDruckenMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildDruckenMenuItem.Text = LookupObject(1700)
        Me.BildDruckenMenuItem.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenMenuItem, Me.TeXFormatInsClipboardMenuItem, Me.ExcelDateiSpeichernMenuItem, Me.DruckenMenuItem})
        Me.ContextMenuStrip1.Name = LookupObject(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'KopierenMenuItem
        '
        Me.KopierenMenuItem.Name = LookupObject(1766)
        Me.KopierenMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenMenuItem.Text = LookupObject(1820)
        '
        'TeXFormatInsClipboardMenuItem
        '
        Me.TeXFormatInsClipboardMenuItem.Name = LookupObject(1840)
        Me.TeXFormatInsClipboardMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardMenuItem.Text = LookupObject(1920)
        '
        'ExcelDateiSpeichernMenuItem
        '
        Me.ExcelDateiSpeichernMenuItem.Name = LookupObject(1966)
        Me.ExcelDateiSpeichernMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernMenuItem.Text = LookupObject(2042)
        '
        'DruckenMenuItem
        '
        Me.DruckenMenuItem.Name = LookupObject(2088)
        Me.DruckenMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenMenuItem.Text = LookupObject(2140)
        '
        'ChartGridForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(832, 579)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = LookupObject(124244)
        Me.Text = LookupObject(124260)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.List2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
