Namespace PMT
Partial Class Service
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.OptionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FehlmengenwahrscheinlichkeitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VFFehlmengenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErwartungswertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VFErwartungswertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BerechnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.ItemList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblStartwert = New System.Windows.Forms.Label()
        Me.lblSchrittweite = New System.Windows.Forms.Label()
        Me.lblSuchen = New System.Windows.Forms.Label()
        Me.txtStart = New System.Windows.Forms.TextBox()
        Me.txtStep = New System.Windows.Forms.TextBox()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtMu = New System.Windows.Forms.TextBox()
        Me.txtSigma = New System.Windows.Forms.TextBox()
        Me.lblMean = New System.Windows.Forms.Label()
        Me.lblStdDev = New System.Windows.Forms.Label()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.SaveImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.C1FlexGridDetails = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.C1FlexGridDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionenToolStripMenuItem, Me.BerechnenToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = LoadStringResource(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(1049, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = LoadStringResource(58)
        '
        'OptionenToolStripMenuItem
        '
        Me.OptionenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FehlmengenwahrscheinlichkeitToolStripMenuItem, Me.VFFehlmengenToolStripMenuItem, Me.ErwartungswertToolStripMenuItem, Me.VFErwartungswertToolStripMenuItem})
        Me.OptionenToolStripMenuItem.Name = LoadStringResource(41894)
        Me.OptionenToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.OptionenToolStripMenuItem.Text = LoadStringResource(3420)
        '
        'FehlmengenwahrscheinlichkeitToolStripMenuItem
        '
        Me.FehlmengenwahrscheinlichkeitToolStripMenuItem.Checked = True
        Me.FehlmengenwahrscheinlichkeitToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FehlmengenwahrscheinlichkeitToolStripMenuItem.Name = LoadStringResource(265860)
        Me.FehlmengenwahrscheinlichkeitToolStripMenuItem.Size = New System.Drawing.Size(363, 22)
        Me.FehlmengenwahrscheinlichkeitToolStripMenuItem.Text = LoadStringResource(265958)
        '
        'VFFehlmengenToolStripMenuItem
        '
        Me.VFFehlmengenToolStripMenuItem.Name = LoadStringResource(266066)
        Me.VFFehlmengenToolStripMenuItem.Size = New System.Drawing.Size(363, 22)
        Me.VFFehlmengenToolStripMenuItem.Text = LoadStringResource(266164)
        '
        'ErwartungswertToolStripMenuItem
        '
        Me.ErwartungswertToolStripMenuItem.Name = LoadStringResource(266272)
        Me.ErwartungswertToolStripMenuItem.Size = New System.Drawing.Size(363, 22)
        Me.ErwartungswertToolStripMenuItem.Text = LoadStringResource(266366)
        '
        'VFErwartungswertToolStripMenuItem
        '
        Me.VFErwartungswertToolStripMenuItem.Name = LoadStringResource(266474)
        Me.VFErwartungswertToolStripMenuItem.Size = New System.Drawing.Size(363, 22)
        Me.VFErwartungswertToolStripMenuItem.Text = LoadStringResource(266568)
        '
        'BerechnenToolStripMenuItem
        '
        Me.BerechnenToolStripMenuItem.Name = LoadStringResource(616)
        Me.BerechnenToolStripMenuItem.Size = New System.Drawing.Size(75, 20)
        Me.BerechnenToolStripMenuItem.Text = LoadStringResource(672)
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = LoadStringResource(696)
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = LoadStringResource(742)
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.FlexChart1)
        Me.C1Sizer1.Controls.Add(Me.ItemList)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = LoadStringResource(266676)
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = LoadStringResource(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(1049, 543)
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
        Me.FlexChart1.AxisY.Position = C1.Chart.Position.None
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
        Me.FlexChart1.Legend.Position = C1.Chart.Position.Left
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(360, 120)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = LoadStringResource(1352)
        ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize1.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = ElementSize1
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series1.DataLabel = Nothing
        Series1.Name = LoadStringResource(1376)
        Series1.StackingGroup = -1
        Series1.Style.StrokeWidth = 2.0!
        Series1.Tooltip = Nothing
        Me.FlexChart1.Series.Add(Series1)
        Me.FlexChart1.Size = New System.Drawing.Size(685, 419)
        Me.FlexChart1.TabIndex = 4
        Me.FlexChart1.Text = LoadStringResource(1352)
        Me.FlexChart1.ToolTip.Content = LoadStringResource(1396)
        '
        'ItemList
        '
        Me.ItemList.ColumnInfo = LoadStringResource(1268)
        Me.ItemList.Location = New System.Drawing.Point(4, 4)
        Me.ItemList.Margin = New System.Windows.Forms.Padding(2)
        Me.ItemList.Name = LoadStringResource(32454)
        Me.ItemList.Size = New System.Drawing.Size(352, 535)
        Me.ItemList.TabIndex = 3
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 368.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblStartwert, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSchrittweite, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSuchen, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtStart, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtStep, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSearch, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMu, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSigma, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblMean, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStdDev, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.C1FlexGridDetails, 5, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(360, 4)
        Me.TableLayoutPanel1.Name = LoadStringResource(954)
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(685, 112)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblStartwert
        '
        Me.lblStartwert.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblStartwert.AutoSize = True
        Me.lblStartwert.Location = New System.Drawing.Point(3, 11)
        Me.lblStartwert.Name = LoadStringResource(240814)
        Me.lblStartwert.Size = New System.Drawing.Size(108, 13)
        Me.lblStartwert.TabIndex = 0
        Me.lblStartwert.Text = LoadStringResource(266966)
        '
        'lblSchrittweite
        '
        Me.lblSchrittweite.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSchrittweite.AutoSize = True
        Me.lblSchrittweite.Location = New System.Drawing.Point(3, 47)
        Me.lblSchrittweite.Name = LoadStringResource(267016)
        Me.lblSchrittweite.Size = New System.Drawing.Size(121, 13)
        Me.lblSchrittweite.TabIndex = 1
        Me.lblSchrittweite.Text = LoadStringResource(267050)
        '
        'lblSuchen
        '
        Me.lblSuchen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSuchen.AutoSize = True
        Me.lblSuchen.Location = New System.Drawing.Point(3, 83)
        Me.lblSuchen.Name = LoadStringResource(267106)
        Me.lblSuchen.Size = New System.Drawing.Size(47, 13)
        Me.lblSuchen.TabIndex = 2
        Me.lblSuchen.Text = LoadStringResource(267128)
        '
        'txtStart
        '
        Me.txtStart.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtStart.Location = New System.Drawing.Point(130, 8)
        Me.txtStart.Name = LoadStringResource(267148)
        Me.txtStart.Size = New System.Drawing.Size(61, 20)
        Me.txtStart.TabIndex = 3
        '
        'txtStep
        '
        Me.txtStep.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtStep.Location = New System.Drawing.Point(130, 44)
        Me.txtStep.Name = LoadStringResource(267164)
        Me.txtStep.Size = New System.Drawing.Size(61, 20)
        Me.txtStep.TabIndex = 4
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSearch.Location = New System.Drawing.Point(130, 80)
        Me.txtSearch.Name = LoadStringResource(41882)
        Me.txtSearch.Size = New System.Drawing.Size(61, 20)
        Me.txtSearch.TabIndex = 5
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(217, 75)
        Me.Button1.Name = LoadStringResource(5022)
        Me.Button1.Size = New System.Drawing.Size(55, 19)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = LoadStringResource(5022)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtMu
        '
        Me.txtMu.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtMu.Location = New System.Drawing.Point(279, 8)
        Me.txtMu.Name = LoadStringResource(267182)
        Me.txtMu.Size = New System.Drawing.Size(61, 20)
        Me.txtMu.TabIndex = 7
        '
        'txtSigma
        '
        Me.txtSigma.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSigma.Location = New System.Drawing.Point(279, 44)
        Me.txtSigma.Name = LoadStringResource(267196)
        Me.txtSigma.Size = New System.Drawing.Size(61, 20)
        Me.txtSigma.TabIndex = 8
        '
        'lblMean
        '
        Me.lblMean.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMean.AutoSize = True
        Me.lblMean.Location = New System.Drawing.Point(217, 11)
        Me.lblMean.Name = LoadStringResource(267216)
        Me.lblMean.Size = New System.Drawing.Size(55, 13)
        Me.lblMean.TabIndex = 9
        Me.lblMean.Text = LoadStringResource(267246)
        '
        'lblStdDev
        '
        Me.lblStdDev.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblStdDev.AutoSize = True
        Me.lblStdDev.Location = New System.Drawing.Point(217, 47)
        Me.lblStdDev.Name = LoadStringResource(267272)
        Me.lblStdDev.Size = New System.Drawing.Size(56, 13)
        Me.lblStdDev.TabIndex = 10
        Me.lblStdDev.Text = LoadStringResource(267304)
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveImageToolStripMenuItem, Me.CopyImageToolStripMenuItem, Me.PrintImageToolStripMenuItem})
        Me.ContextMenuStrip2.Name = LoadStringResource(1414)
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        '
        'SaveImageToolStripMenuItem
        '
        Me.SaveImageToolStripMenuItem.Name = LoadStringResource(1452)
        Me.SaveImageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SaveImageToolStripMenuItem.Text = LoadStringResource(1516)
        '
        'CopyImageToolStripMenuItem
        '
        Me.CopyImageToolStripMenuItem.Name = LoadStringResource(1548)
        Me.CopyImageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.CopyImageToolStripMenuItem.Text = LoadStringResource(1610)
        '
        'PrintImageToolStripMenuItem
        '
        Me.PrintImageToolStripMenuItem.Name = LoadStringResource(1640)
        Me.PrintImageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PrintImageToolStripMenuItem.Text = LoadStringResource(1700)
        Me.PrintImageToolStripMenuItem.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.PrintToolStripMenuItem, Me.ExcelSaveToolStripMenuItem, Me.TeXClipboardToolStripMenuItem})
        Me.ContextMenuStrip1.Name = LoadStringResource(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = LoadStringResource(1766)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CopyToolStripMenuItem.Text = LoadStringResource(1820)
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = LoadStringResource(2088)
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintToolStripMenuItem.Text = LoadStringResource(2140)
        '
        'ExcelSaveToolStripMenuItem
        '
        Me.ExcelSaveToolStripMenuItem.Name = LoadStringResource(1966)
        Me.ExcelSaveToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveToolStripMenuItem.Text = LoadStringResource(2042)
        '
        'TeXClipboardToolStripMenuItem
        '
        Me.TeXClipboardToolStripMenuItem.Name = LoadStringResource(1840)
        Me.TeXClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXClipboardToolStripMenuItem.Text = LoadStringResource(1920)
        '
        'C1FlexGridDetails
        '
        Me.C1FlexGridDetails.ColumnInfo = LoadStringResource(267328)
        Me.C1FlexGridDetails.Location = New System.Drawing.Point(346, 3)
        Me.C1FlexGridDetails.Name = LoadStringResource(267376)
        Me.TableLayoutPanel1.SetRowSpan(Me.C1FlexGridDetails, 3)
        Me.C1FlexGridDetails.Size = New System.Drawing.Size(331, 102)
        Me.C1FlexGridDetails.TabIndex = 11
        '
        'Service
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1049, 567)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = LoadStringResource(128672)
        Me.Text = LoadStringResource(267414)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.C1FlexGridDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

End Namespace
