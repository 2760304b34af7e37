Namespace PMT
Partial Class FlowMMC
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me._components = New System.ComponentModel.Container()
        Dim area1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Me.TopMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SizerControl = New C1.Win.C1Sizer.C1Sizer()
        Me.FlexChart = New C1.Win.Chart.FlexChart()
        Me.GridOne = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GridTwo = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SecondContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.SaveImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonOne = New System.Windows.Forms.Button()
        Me.LambdaTextBox = New System.Windows.Forms.TextBox()
        Me.BmTextBox = New System.Windows.Forms.TextBox()
        Me.LabelOne = New System.Windows.Forms.Label()
        Me.BLabel = New System.Windows.Forms.Label()
        Me.FlowLayout = New System.Windows.Forms.FlowLayoutPanel()
        Me.SaveDialog = New System.Windows.Forms.SaveFileDialog()
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.MainContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TexClipboardMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TopMenuStrip.SuspendLayout()
        CType(Me.SizerControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SizerControl.SuspendLayout()
        CType(Me.FlexChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridOne, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridTwo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SecondContextMenu.SuspendLayout()
        Me.TableLayout.SuspendLayout()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'TopMenuStrip
        '
        Me.TopMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitMenuItem})
        Me.TopMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.TopMenuStrip.Name = GetLocalizedText(58)
        Me.TopMenuStrip.Size = New System.Drawing.Size(828, 24)
        Me.TopMenuStrip.TabIndex = 0
        Me.TopMenuStrip.Text = GetLocalizedText(58)
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Name = GetLocalizedText(696)
        Me.ExitMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.ExitMenuItem.Text = GetLocalizedText(742)
        '
        'SizerControl
        '
        Me.SizerControl.Controls.Add(Me.FlexChart)
        Me.SizerControl.Controls.Add(Me.GridOne)
        Me.SizerControl.Controls.Add(Me.GridTwo)
        Me.SizerControl.Controls.Add(Me.TableLayout)
        Me.SizerControl.Controls.Add(Me.FlowLayout)
        Me.SizerControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SizerControl.GridDefinition = GetLocalizedText(72880)
        Me.SizerControl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SizerControl.Location = New System.Drawing.Point(0, 24)
        Me.SizerControl.Name = GetLocalizedText(934)
        Me.SizerControl.Size = New System.Drawing.Size(828, 627)
        Me.SizerControl.TabIndex = 1
        Me.SizerControl.TabStop = False
        '
        'FlexChart
        '
        Me.FlexChart.AnimationLoad.Direction = C1.Chart.AnimationDirection.Y
        Me.FlexChart.AnimationLoad.Duration = 400
        Me.FlexChart.AnimationLoad.Easing = C1.Chart.Easing.Linear
        Me.FlexChart.AnimationLoad.Type = C1.Chart.AnimationType.All
        Me.FlexChart.AnimationSettings = C1.Chart.AnimationSettings.None
        Me.FlexChart.AnimationUpdate.Duration = 400
        Me.FlexChart.AnimationUpdate.Easing = C1.Chart.Easing.Linear
        Me.FlexChart.AnimationUpdate.Type = C1.Chart.AnimationType.All
        Me.FlexChart.AxisX.Chart = Me.FlexChart
        Me.FlexChart.AxisX.DataSource = Nothing
        Me.FlexChart.AxisX.GroupProvider = Nothing
        Me.FlexChart.AxisX.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.FlexChart.AxisX.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
        Me.FlexChart.AxisX.GroupVisibilityLevel = 0
        Me.FlexChart.AxisX.LabelMax = False
        Me.FlexChart.AxisX.LabelMin = False
        Me.FlexChart.AxisX.PlotAreaName = Nothing
        Me.FlexChart.AxisX.Position = C1.Chart.Position.Bottom
        Me.FlexChart.AxisX.TimeUnit = C1.Chart.TimeUnits.Day
        Me.FlexChart.AxisY.AxisLine = False
        Me.FlexChart.AxisY.Chart = Me.FlexChart
        Me.FlexChart.AxisY.DataSource = Nothing
        Me.FlexChart.AxisY.GroupProvider = Nothing
        Me.FlexChart.AxisY.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.FlexChart.AxisY.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
        Me.FlexChart.AxisY.GroupVisibilityLevel = 0
        Me.FlexChart.AxisY.LabelMax = False
        Me.FlexChart.AxisY.LabelMin = False
        Me.FlexChart.AxisY.MajorGrid = True
        Me.FlexChart.AxisY.MajorTickMarks = C1.Chart.TickMark.None
        Me.FlexChart.AxisY.PlotAreaName = Nothing
        Me.FlexChart.AxisY.Position = C1.Chart.Position.None
        Me.FlexChart.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
        Me.FlexChart.DataLabel.Angle = 0
        Me.FlexChart.DataLabel.Border = False
        Me.FlexChart.DataLabel.ConnectingLine = False
        Me.FlexChart.DataLabel.Content = Nothing
        Me.FlexChart.DataLabel.ContentOptions = C1.Chart.ContentOptions.WordWrap
        Me.FlexChart.DataLabel.MaxAutoLabels = 100
        Me.FlexChart.DataLabel.MaxLines = 0
        Me.FlexChart.DataLabel.MaxWidth = 0
        Me.FlexChart.DataLabel.Offset = 0
        Me.FlexChart.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Hide
        Me.FlexChart.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OutsidePlotArea
        Me.FlexChart.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.FlexChart.Legend.ItemMaxWidth = 0
        Me.FlexChart.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart.Legend.Position = C1.Chart.Position.Left
        Me.FlexChart.Legend.Reversed = False
        Me.FlexChart.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart.Legend.Title = Nothing
        Me.FlexChart.Location = New System.Drawing.Point(394, 164)
        Me.FlexChart.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart.Name = "FlexChart"
        area1.SizeType = C1.Chart.ElementSizeType.Percentage
        area1.Value = 70.0R
        Me.FlexChart.Options.ClusterSize = area1
        Me.FlexChart.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart.SelectedSeries = Nothing
        Me.FlexChart.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        series1.DataLabel = Nothing
        series1.Name = GetLocalizedText(1376)
        series1.StackingGroup = -1
        series1.Style.StrokeWidth = 2.0!
        series1.Tooltip = Nothing
        Me.FlexChart.Series.Add(series1)
        Me.FlexChart.Size = New System.Drawing.Size(430, 459)
        Me.FlexChart.TabIndex = 14
        Me.FlexChart.Text = "FlexChart"
        Me.FlexChart.ToolTip.Content = GetLocalizedText(1396)
        '
        'GridOne
        '
        Me.GridOne.ColumnInfo = GetLocalizedText(1268)
        Me.GridOne.Location = New System.Drawing.Point(4, 164)
        Me.GridOne.Margin = New System.Windows.Forms.Padding(2)
        Me.GridOne.Name = GetLocalizedText(32502)
        Me.GridOne.Size = New System.Drawing.Size(386, 459)
        Me.GridOne.TabIndex = 13
        '
        'GridTwo
        '
        Me.GridTwo.ColumnInfo = GetLocalizedText(1268)
        Me.GridTwo.Location = New System.Drawing.Point(394, 4)
        Me.GridTwo.Margin = New System.Windows.Forms.Padding(2)
        Me.GridTwo.Name = GetLocalizedText(32454)
        Me.GridTwo.Size = New System.Drawing.Size(430, 156)
        Me.GridTwo.TabIndex = 12
        '
        'SecondContextMenu
        '
        Me.SecondContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveImageMenuItem, Me.CopyImageMenuItem, Me.PrintImageMenuItem})
        Me.SecondContextMenu.Name = GetLocalizedText(1414)
        Me.SecondContextMenu.Size = New System.Drawing.Size(149, 70)
        '
        'SaveImageMenuItem
        '
        Me.SaveImageMenuItem.Name = GetLocalizedText(1452)
        Me.SaveImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SaveImageMenuItem.Text = GetLocalizedText(1516)
        '
        'CopyImageMenuItem
        '
        Me.CopyImageMenuItem.Name = GetLocalizedText(1548)
        Me.CopyImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.CopyImageMenuItem.Text = GetLocalizedText(1610)
        '
        'PrintImageMenuItem
        '
        Me.PrintImageMenuItem.Name = GetLocalizedText(1640)
        Me.PrintImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PrintImageMenuItem.Text = GetLocalizedText(1700)
        Me.PrintImageMenuItem.Visible = False
        '
        'TableLayout
        '
        Me.TableLayout.ColumnCount = 4
        Me.TableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayout.Controls.Add(Me.ButtonOne, 3, 0)
        Me.TableLayout.Controls.Add(Me.LambdaTextBox, 1, 0)
        Me.TableLayout.Controls.Add(Me.BmTextBox, 1, 1)
        Me.TableLayout.Controls.Add(Me.LabelOne, 0, 0)
        Me.TableLayout.Controls.Add(Me.BLabel, 0, 1)
        Me.TableLayout.Location = New System.Drawing.Point(4, 4)
        Me.TableLayout.Name = GetLocalizedText(954)
        Me.TableLayout.RowCount = 3
        Me.TableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayout.Size = New System.Drawing.Size(386, 156)
        Me.TableLayout.TabIndex = 9
        '
        'ButtonOne
        '
        Me.ButtonOne.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonOne.Location = New System.Drawing.Point(211, 3)
        Me.ButtonOne.Name = GetLocalizedText(5022)
        Me.ButtonOne.Size = New System.Drawing.Size(100, 30)
        Me.ButtonOne.TabIndex = 3
        Me.ButtonOne.Text = GetLocalizedText(32438)
        Me.ButtonOne.UseVisualStyleBackColor = True
        '
        'LambdaTextBox
        '
        Me.LambdaTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LambdaTextBox.Location = New System.Drawing.Point(118, 8)
        Me.LambdaTextBox.Name = GetLocalizedText(71292)
        Me.LambdaTextBox.Size = New System.Drawing.Size(47, 20)
        Me.LambdaTextBox.TabIndex = 0
        '
        'BmTextBox
        '
        Me.BmTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BmTextBox.Location = New System.Drawing.Point(118, 44)
        Me.BmTextBox.Name = GetLocalizedText(71440)
        Me.BmTextBox.Size = New System.Drawing.Size(47, 20)
        Me.BmTextBox.TabIndex = 1
        '
        'LabelOne
        '
        Me.LabelOne.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelOne.AutoSize = True
        Me.LabelOne.Location = New System.Drawing.Point(3, 11)
        Me.LabelOne.Name = GetLocalizedText(32818)
        Me.LabelOne.Size = New System.Drawing.Size(70, 13)
        Me.LabelOne.TabIndex = 2
        Me.LabelOne.Text = GetLocalizedText(71320)
        '
        'BLabel
        '
        Me.BLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BLabel.AutoSize = True
        Me.BLabel.Location = New System.Drawing.Point(3, 47)
        Me.BLabel.Name = GetLocalizedText(71352)
        Me.BLabel.Size = New System.Drawing.Size(109, 13)
        Me.BLabel.TabIndex = 3
        Me.BLabel.Text = GetLocalizedText(71368)
        '
        'FlowLayout
        '
        Me.FlowLayout.Location = New System.Drawing.Point(394, 4)
        Me.FlowLayout.Name = GetLocalizedText(71458)
        Me.FlowLayout.Size = New System.Drawing.Size(430, 156)
        Me.FlowLayout.TabIndex = 0
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        '
        'MainContextMenu
        '
        Me.MainContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem, Me.TexClipboardMenuItem, Me.ExcelSaveMenuItem, Me.PrintMenuItem})
        Me.MainContextMenu.Name = GetLocalizedText(1728)
        Me.MainContextMenu.ShowImageMargin = False
        Me.MainContextMenu.Size = New System.Drawing.Size(169, 92)
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = GetLocalizedText(1766)
        Me.CopyMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CopyMenuItem.Text = GetLocalizedText(1820)
        '
        'TexClipboardMenuItem
        '
        Me.TexClipboardMenuItem.Name = GetLocalizedText(1840)
        Me.TexClipboardMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TexClipboardMenuItem.Text = GetLocalizedText(1920)
        '
        'ExcelSaveMenuItem
        '
        Me.ExcelSaveMenuItem.Name = GetLocalizedText(1966)
        Me.ExcelSaveMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveMenuItem.Text = GetLocalizedText(2042)
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = GetLocalizedText(2088)
        Me.PrintMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintMenuItem.Text = GetLocalizedText(2140)
        '
        'FlowMMC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(828, 651)
        Me.Controls.Add(Me.SizerControl)
        Me.Controls.Add(Me.TopMenuStrip)
        Me.MainMenuStrip = Me.TopMenuStrip
        Me.Name = "FlowMMC"
        Me.Text = GetLocalizedText(73132)
        Me.TopMenuStrip.ResumeLayout(False)
        Me.TopMenuStrip.PerformLayout()
        CType(Me.SizerControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SizerControl.ResumeLayout(False)
        CType(Me.FlexChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridOne, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridTwo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SecondContextMenu.ResumeLayout(False)
        Me.TableLayout.ResumeLayout(False)
        Me.TableLayout.PerformLayout()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
