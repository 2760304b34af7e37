Namespace PMT
Partial Class ChartReportForm2
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Dim ElementSize2 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series2 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.LotGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GridContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.BildSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblBedarfsrate = New System.Windows.Forms.Label()
        Me.LblProduktionsrate = New System.Windows.Forms.Label()
        Me.LblLagerkostensatz = New System.Windows.Forms.Label()
        Me.LblRuestkostensatz = New System.Windows.Forms.Label()
        Me.Bedarf = New System.Windows.Forms.TextBox()
        Me.PValue = New System.Windows.Forms.TextBox()
        Me.TxtC1 = New System.Windows.Forms.TextBox()
        Me.TxtC3 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.FlexChart2 = New C1.Win.Chart.FlexChart()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LotGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GridContextMenu.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.FlexChart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = GetResourceObject(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(1055, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = GetResourceObject(58)
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = GetResourceObject(696)
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = GetResourceObject(27348)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'LotGrid
        '
        Me.LotGrid.ColumnInfo = GetResourceObject(1268)
        Me.LotGrid.Location = New System.Drawing.Point(405, 4)
        Me.LotGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.LotGrid.Name = GetResourceObject(20636)
        Me.LotGrid.Size = New System.Drawing.Size(646, 149)
        Me.LotGrid.TabIndex = 6
        '
        'GridContextMenu
        '
        Me.GridContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
        Me.GridContextMenu.Name = GetResourceObject(1414)
        Me.GridContextMenu.Size = New System.Drawing.Size(149, 70)
        '
        'BildSpeichernToolStripMenuItem
        '
        Me.BildSpeichernToolStripMenuItem.Name = GetResourceObject(1452)
        Me.BildSpeichernToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildSpeichernToolStripMenuItem.Text = GetResourceObject(1516)
        '
        'BildKopierenToolStripMenuItem
        '
        Me.BildKopierenToolStripMenuItem.Name = GetResourceObject(1548)
        Me.BildKopierenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildKopierenToolStripMenuItem.Text = GetResourceObject(1610)
        '
        'BildDruckenToolStripMenuItem
        '
        Me.BildDruckenToolStripMenuItem.Name = GetResourceObject(1640)
        Me.BildDruckenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildDruckenToolStripMenuItem.Text = GetResourceObject(1700)
        Me.BildDruckenToolStripMenuItem.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 146.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 189.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LblBedarfsrate, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblProduktionsrate, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblLagerkostensatz, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblRuestkostensatz, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Bedarf, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PValue, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtC1, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtC3, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 4, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = GetResourceObject(954)
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(397, 149)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'LblBedarfsrate
        '
        Me.LblBedarfsrate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblBedarfsrate.AutoSize = True
        Me.LblBedarfsrate.Location = New System.Drawing.Point(3, 11)
        Me.LblBedarfsrate.Name = GetResourceObject(27716)
        Me.LblBedarfsrate.Size = New System.Drawing.Size(64, 13)
        Me.LblBedarfsrate.TabIndex = 11
        Me.LblBedarfsrate.Text = GetResourceObject(124132)
        '
        'LblProduktionsrate
        '
        Me.LblProduktionsrate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblProduktionsrate.AutoSize = True
        Me.LblProduktionsrate.Location = New System.Drawing.Point(3, 47)
        Me.LblProduktionsrate.Name = GetResourceObject(168606)
        Me.LblProduktionsrate.Size = New System.Drawing.Size(84, 13)
        Me.LblProduktionsrate.TabIndex = 20
        Me.LblProduktionsrate.Text = GetResourceObject(124094)
        '
        'LblLagerkostensatz
        '
        Me.LblLagerkostensatz.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblLagerkostensatz.AutoSize = True
        Me.LblLagerkostensatz.Location = New System.Drawing.Point(3, 83)
        Me.LblLagerkostensatz.Name = GetResourceObject(27914)
        Me.LblLagerkostensatz.Size = New System.Drawing.Size(88, 13)
        Me.LblLagerkostensatz.TabIndex = 12
        Me.LblLagerkostensatz.Text = GetResourceObject(27954)
        '
        'LblRuestkostensatz
        '
        Me.LblRuestkostensatz.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblRuestkostensatz.AutoSize = True
        Me.LblRuestkostensatz.Location = New System.Drawing.Point(3, 119)
        Me.LblRuestkostensatz.Name = GetResourceObject(168646)
        Me.LblRuestkostensatz.Size = New System.Drawing.Size(83, 13)
        Me.LblRuestkostensatz.TabIndex = 13
        Me.LblRuestkostensatz.Text = GetResourceObject(168684)
        '
        'Bedarf
        '
        Me.Bedarf.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Bedarf.Location = New System.Drawing.Point(97, 8)
        Me.Bedarf.Name = GetResourceObject(27898)
        Me.Bedarf.Size = New System.Drawing.Size(40, 20)
        Me.Bedarf.TabIndex = 14
        '
        'PValue
        '
        Me.PValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PValue.Location = New System.Drawing.Point(97, 44)
        Me.PValue.Name = GetResourceObject(5336)
        Me.PValue.Size = New System.Drawing.Size(42, 20)
        Me.PValue.TabIndex = 15
        '
        'TxtC1
        '
        Me.TxtC1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TxtC1.Location = New System.Drawing.Point(97, 80)
        Me.TxtC1.Name = GetResourceObject(27884)
        Me.TxtC1.Size = New System.Drawing.Size(42, 20)
        Me.TxtC1.TabIndex = 16
        '
        'TxtC3
        '
        Me.TxtC3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TxtC3.Location = New System.Drawing.Point(97, 116)
        Me.TxtC3.Name = GetResourceObject(27870)
        Me.TxtC3.Size = New System.Drawing.Size(42, 20)
        Me.TxtC3.TabIndex = 21
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(167, 3)
        Me.Button1.Name = GetResourceObject(5022)
        Me.Button1.Size = New System.Drawing.Size(90, 30)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = GetResourceObject(672)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = GetResourceObject(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = GetResourceObject(1766)
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = GetResourceObject(1820)
        '
        'TeXFormatInsClipboardToolStripMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = GetResourceObject(1840)
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = GetResourceObject(1920)
        '
        'ExcelDateiSpeichernToolStripMenuItem
        '
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = GetResourceObject(1966)
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = GetResourceObject(2042)
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = GetResourceObject(2088)
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = GetResourceObject(2140)
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.FlexChart2)
        Me.C1Sizer1.Controls.Add(Me.FlexChart1)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Controls.Add(Me.LotGrid)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = GetResourceObject(168720)
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = GetResourceObject(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(1055, 606)
        Me.C1Sizer1.TabIndex = 2
        Me.C1Sizer1.Text = GetResourceObject(4914)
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
        Me.FlexChart2.AxisY.Position = C1.Chart.Position.None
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
        Me.FlexChart2.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Hide
        Me.FlexChart2.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OutsidePlotArea
        Me.FlexChart2.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.FlexChart2.Legend.ItemMaxWidth = 0
        Me.FlexChart2.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart2.Legend.Position = C1.Chart.Position.Left
        Me.FlexChart2.Legend.Reversed = False
        Me.FlexChart2.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart2.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart2.Legend.Title = Nothing
        Me.FlexChart2.Location = New System.Drawing.Point(494, 157)
        Me.FlexChart2.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart2.Name = GetResourceObject(27590)
        ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize1.Value = 70.0R
        Me.FlexChart2.Options.ClusterSize = ElementSize1
        Me.FlexChart2.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart2.SelectedSeries = Nothing
        Me.FlexChart2.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series1.DataLabel = Nothing
        Series1.Name = GetResourceObject(1376)
        Series1.StackingGroup = -1
        Series1.Style.StrokeWidth = 2.0!
        Series1.Tooltip = Nothing
        Me.FlexChart2.Series.Add(Series1)
        Me.FlexChart2.Size = New System.Drawing.Size(557, 445)
        Me.FlexChart2.TabIndex = 8
        Me.FlexChart2.Text = GetResourceObject(27590)
        Me.FlexChart2.ToolTip.Content = GetResourceObject(1396)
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
        Me.FlexChart1.Legend.ItemMaxWidth = 0
        Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart1.Legend.Position = C1.Chart.Position.Left
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(4, 157)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = GetResourceObject(1352)
        ElementSize2.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize2.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = ElementSize2
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series2.DataLabel = Nothing
        Series2.Name = GetResourceObject(1376)
        Series2.StackingGroup = -1
        Series2.Style.StrokeWidth = 2.0!
        Series2.Tooltip = Nothing
        Me.FlexChart1.Series.Add(Series2)
        Me.FlexChart1.Size = New System.Drawing.Size(486, 445)
        Me.FlexChart1.TabIndex = 7
        Me.FlexChart1.Text = GetResourceObject(1352)
        Me.FlexChart1.ToolTip.Content = GetResourceObject(1396)
        '
        'ChartReportForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1055, 630)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = GetResourceObject(169010)
        Me.Text = GetResourceObject(169026)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LotGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GridContextMenu.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.FlexChart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
