Namespace PMT
Partial Class ChartReportForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OeffnenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeispieleMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel1MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel2MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel3MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BerechnenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ProductCountLabel = New System.Windows.Forms.Label()
        Me.InputTextBox = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.C1Sizer3 = New C1.Win.C1Sizer.C1Sizer()
        Me.FlexGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.BildSpeichernMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildKopierenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildDruckenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.C1Sizer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer3.SuspendLayout()
        CType(Me.FlexGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiMenuItem, Me.BeispieleMenuItem, Me.BerechnenMenuItem, Me.EndeMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = GetObjectByIndex(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(886, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = GetObjectByIndex(58)
        '
        'DateiMenuItem
        '
        Me.DateiMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OeffnenMenuItem, Me.SpeichernMenuItem})
        Me.DateiMenuItem.Name = GetObjectByIndex(82)
        Me.DateiMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiMenuItem.Text = GetObjectByIndex(130)
        '
        'OeffnenMenuItem
        '
        Me.OeffnenMenuItem.Name = GetObjectByIndex(146)
        Me.OeffnenMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.OeffnenMenuItem.Text = GetObjectByIndex(196)
        '
        'SpeichernMenuItem
        '
        Me.SpeichernMenuItem.Name = GetObjectByIndex(212)
        Me.SpeichernMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SpeichernMenuItem.Text = GetObjectByIndex(268)
        '
        'BeispieleMenuItem
        '
        Me.BeispieleMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Beispiel1MenuItem, Me.Beispiel2MenuItem, Me.Beispiel3MenuItem})
        Me.BeispieleMenuItem.Name = GetObjectByIndex(290)
        Me.BeispieleMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.BeispieleMenuItem.Text = GetObjectByIndex(346)
        '
        'Beispiel1MenuItem
        '
        Me.Beispiel1MenuItem.Name = GetObjectByIndex(370)
        Me.Beispiel1MenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel1MenuItem.Text = GetObjectByIndex(426)
        '
        'Beispiel2MenuItem
        '
        Me.Beispiel2MenuItem.Name = GetObjectByIndex(452)
        Me.Beispiel2MenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel2MenuItem.Text = GetObjectByIndex(508)
        '
        'Beispiel3MenuItem
        '
        Me.Beispiel3MenuItem.Name = GetObjectByIndex(534)
        Me.Beispiel3MenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel3MenuItem.Text = GetObjectByIndex(590)
        '
        'BerechnenMenuItem
        '
        Me.BerechnenMenuItem.Name = GetObjectByIndex(616)
        Me.BerechnenMenuItem.Size = New System.Drawing.Size(75, 20)
        Me.BerechnenMenuItem.Text = GetObjectByIndex(672)
        Me.BerechnenMenuItem.Visible = False
        '
        'EndeMenuItem
        '
        Me.EndeMenuItem.Name = GetObjectByIndex(696)
        Me.EndeMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeMenuItem.Text = GetObjectByIndex(742)
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Controls.Add(Me.TabControl1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = GetObjectByIndex(756)
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = GetObjectByIndex(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(886, 663)
        Me.C1Sizer1.TabIndex = 5
        Me.C1Sizer1.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 208.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ProductCountLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.InputTextBox, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = GetObjectByIndex(954)
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(878, 36)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'ProductCountLabel
        '
        Me.ProductCountLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ProductCountLabel.AutoSize = True
        Me.ProductCountLabel.Location = New System.Drawing.Point(3, 11)
        Me.ProductCountLabel.Name = GetObjectByIndex(992)
        Me.ProductCountLabel.Size = New System.Drawing.Size(88, 13)
        Me.ProductCountLabel.TabIndex = 1
        Me.ProductCountLabel.Text = GetObjectByIndex(1030)
        '
        'InputTextBox
        '
        Me.InputTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.InputTextBox.Location = New System.Drawing.Point(211, 8)
        Me.InputTextBox.Name = GetObjectByIndex(1066)
        Me.InputTextBox.Size = New System.Drawing.Size(50, 20)
        Me.InputTextBox.TabIndex = 2
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(4, 44)
        Me.TabControl1.Name = GetObjectByIndex(1080)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(878, 615)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.C1Sizer3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = GetObjectByIndex(1106)
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(870, 589)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = GetObjectByIndex(1106)
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'C1Sizer3
        '
        Me.C1Sizer3.Controls.Add(Me.FlexGrid)
        Me.C1Sizer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer3.GridDefinition = GetObjectByIndex(1126)
        Me.C1Sizer3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer3.Location = New System.Drawing.Point(3, 3)
        Me.C1Sizer3.Name = GetObjectByIndex(1248)
        Me.C1Sizer3.Size = New System.Drawing.Size(864, 583)
        Me.C1Sizer3.TabIndex = 1
        Me.C1Sizer3.TabStop = False
        '
        'FlexGrid
        '
        Me.FlexGrid.ColumnInfo = GetObjectByIndex(1268)
        Me.FlexGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlexGrid.Location = New System.Drawing.Point(0, 0)
        Me.FlexGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.FlexGrid.Name = GetObjectByIndex(1318)
        Me.FlexGrid.Size = New System.Drawing.Size(864, 583)
        Me.FlexGrid.TabIndex = 5
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.FlexChart1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = GetObjectByIndex(1332)
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(870, 589)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = GetObjectByIndex(1332)
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'FlexChart1
        '
        Me.FlexChart1.AnimationLoad.Direction = C1.Chart.AnimationDirection.Y
        Me.FlexChart1.AnimationLoad.Duration = 400
        Me.FlexChart1.AnimationLoad.Easing = C1.Chart.Easing.Swing
        Me.FlexChart1.AnimationLoad.Type = C1.Chart.AnimationType.All
        Me.FlexChart1.AnimationSettings = C1.Chart.AnimationSettings.None
        Me.FlexChart1.AnimationUpdate.Duration = 400
        Me.FlexChart1.AnimationUpdate.Easing = C1.Chart.Easing.Swing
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
        Me.FlexChart1.BackColor = System.Drawing.SystemColors.Window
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
        Me.FlexChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlexChart1.Legend.ItemMaxWidth = 0
        Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart1.Legend.Position = C1.Chart.Position.Right
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(3, 3)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = GetObjectByIndex(1352)
        ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize1.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = ElementSize1
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series1.DataLabel = Nothing
        Series1.Name = GetObjectByIndex(1376)
        Series1.StackingGroup = -1
        Series1.Style.StrokeWidth = 2.0!
        Series1.Tooltip = Nothing
        Me.FlexChart1.Series.Add(Series1)
        Me.FlexChart1.Size = New System.Drawing.Size(864, 583)
        Me.FlexChart1.TabIndex = 3
        Me.FlexChart1.Text = GetObjectByIndex(1352)
        Me.FlexChart1.ToolTip.Content = GetObjectByIndex(1396)
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernMenuItem, Me.BildKopierenMenuItem, Me.BildDruckenMenuItem})
        Me.ContextMenuStrip2.Name = GetObjectByIndex(1414)
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        '
        'BildSpeichernMenuItem
        '
        Me.BildSpeichernMenuItem.Name = GetObjectByIndex(1452)
        Me.BildSpeichernMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildSpeichernMenuItem.Text = GetObjectByIndex(1516)
        '
        'BildKopierenMenuItem
        '
        Me.BildKopierenMenuItem.Name = GetObjectByIndex(1548)
        Me.BildKopierenMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildKopierenMenuItem.Text = GetObjectByIndex(1610)
        '
        'BildDruckenMenuItem
        '
        Me.BildDruckenMenuItem.Name = GetObjectByIndex(1640)
        Me.BildDruckenMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildDruckenMenuItem.Text = GetObjectByIndex(1700)
        Me.BildDruckenMenuItem.Visible = False
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenMenuItem, Me.TeXFormatMenuItem, Me.ExcelSaveMenuItem, Me.DruckenMenuItem})
        Me.ContextMenuStrip1.Name = GetObjectByIndex(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'KopierenMenuItem
        '
        Me.KopierenMenuItem.Name = GetObjectByIndex(1766)
        Me.KopierenMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenMenuItem.Text = GetObjectByIndex(1820)
        '
        'TeXFormatMenuItem
        '
        Me.TeXFormatMenuItem.Name = GetObjectByIndex(1840)
        Me.TeXFormatMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatMenuItem.Text = GetObjectByIndex(1920)
        '
        'ExcelSaveMenuItem
        '
        Me.ExcelSaveMenuItem.Name = GetObjectByIndex(1966)
        Me.ExcelSaveMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveMenuItem.Text = GetObjectByIndex(2042)
        '
        'DruckenMenuItem
        '
        Me.DruckenMenuItem.Name = GetObjectByIndex(2088)
        Me.DruckenMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenMenuItem.Text = GetObjectByIndex(2140)
        '
        'ChartReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(886, 687)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = GetObjectByIndex(2158)
        Me.Text = GetObjectByIndex(2168)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        Me.C1Sizer1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.C1Sizer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer3.ResumeLayout(False)
        CType(Me.FlexGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
