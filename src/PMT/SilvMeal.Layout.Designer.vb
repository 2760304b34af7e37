Namespace PMT
Partial Class SilvMeal
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.List2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.List1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.C1Sizer2 = New C1.Win.C1Sizer.C1Sizer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.DT = New System.Windows.Forms.TextBox()
        Me.txtC1 = New System.Windows.Forms.TextBox()
        Me.lblRuestkosten = New System.Windows.Forms.Label()
        Me.lblLagerkosten = New System.Windows.Forms.Label()
        Me.lblPeriode = New System.Windows.Forms.Label()
        Me.txtC3 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.BildSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.VerfahrenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SilverMealToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GleitendeWirtschaftlicheLosgroesseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KostenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.List2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.FlexChart1)
        Me.C1Sizer1.Controls.Add(Me.List2)
        Me.C1Sizer1.Controls.Add(Me.List1)
        Me.C1Sizer1.Controls.Add(Me.C1Sizer2)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = CreateLookupValue(275610)
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = CreateLookupValue(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(973, 515)
        Me.C1Sizer1.TabIndex = 0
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
        Me.FlexChart1.DataLabel.ContentOptions = C1.Chart.ContentOptions.WordWrap
        Me.FlexChart1.DataLabel.MaxAutoLabels = 100
        Me.FlexChart1.DataLabel.MaxLines = 0
        Me.FlexChart1.DataLabel.MaxWidth = 0
        Me.FlexChart1.DataLabel.Offset = 0
        Me.FlexChart1.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Show
        Me.FlexChart1.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OutsidePlotArea
        Me.FlexChart1.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.FlexChart1.Legend.ItemMaxWidth = 0
        Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart1.Legend.Position = C1.Chart.Position.Left
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(407, 127)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = CreateLookupValue(1352)
        ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize1.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = ElementSize1
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = GetHighlightColor()
        Series1.DataLabel = Nothing
        Series1.Name = CreateLookupValue(1376)
        Series1.StackingGroup = -1
        Series1.Style.StrokeWidth = 2.0!
        Series1.Tooltip = Nothing
        Me.FlexChart1.Series.Add(Series1)
        Me.FlexChart1.Size = New System.Drawing.Size(562, 384)
        Me.FlexChart1.TabIndex = 6
        Me.FlexChart1.Text = CreateLookupValue(1352)
        Me.FlexChart1.ToolTip.Content = CreateLookupValue(1396)
        '
        'List2
        '
        Me.List2.ColumnInfo = CreateLookupValue(1268)
        Me.List2.Location = New System.Drawing.Point(407, 4)
        Me.List2.Margin = New System.Windows.Forms.Padding(2)
        Me.List2.Name = CreateLookupValue(32454)
        Me.List2.Size = New System.Drawing.Size(562, 119)
        Me.List2.TabIndex = 5
        '
        'List1
        '
        Me.List1.ColumnInfo = CreateLookupValue(1268)
        Me.List1.Location = New System.Drawing.Point(4, 127)
        Me.List1.Margin = New System.Windows.Forms.Padding(2)
        Me.List1.Name = CreateLookupValue(32502)
        Me.List1.Size = New System.Drawing.Size(399, 384)
        Me.List1.TabIndex = 4
        '
        'C1Sizer2
        '
        Me.C1Sizer2.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer2.GridDefinition = CreateLookupValue(275836)
        Me.C1Sizer2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer2.Location = New System.Drawing.Point(4, 4)
        Me.C1Sizer2.Name = CreateLookupValue(4914)
        Me.C1Sizer2.Size = New System.Drawing.Size(399, 119)
        Me.C1Sizer2.TabIndex = 1
        Me.C1Sizer2.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.DT, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtC1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRuestkosten, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLagerkosten, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPeriode, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtC3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = CreateLookupValue(954)
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(385, 111)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'DT
        '
        Me.DT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DT.Location = New System.Drawing.Point(116, 80)
        Me.DT.Name = CreateLookupValue(276016)
        Me.DT.Size = New System.Drawing.Size(53, 20)
        Me.DT.TabIndex = 6
        '
        'txtC1
        '
        Me.txtC1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtC1.Location = New System.Drawing.Point(116, 44)
        Me.txtC1.Name = CreateLookupValue(27884)
        Me.txtC1.Size = New System.Drawing.Size(53, 20)
        Me.txtC1.TabIndex = 5
        '
        'lblRuestkosten
        '
        Me.lblRuestkosten.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRuestkosten.AutoSize = True
        Me.lblRuestkosten.Location = New System.Drawing.Point(3, 11)
        Me.lblRuestkosten.Name = CreateLookupValue(276024)
        Me.lblRuestkosten.Size = New System.Drawing.Size(83, 13)
        Me.lblRuestkosten.TabIndex = 0
        Me.lblRuestkosten.Text = CreateLookupValue(50398)
        '
        'lblLagerkosten
        '
        Me.lblLagerkosten.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLagerkosten.AutoSize = True
        Me.lblLagerkosten.Location = New System.Drawing.Point(3, 47)
        Me.lblLagerkosten.Name = CreateLookupValue(276056)
        Me.lblLagerkosten.Size = New System.Drawing.Size(88, 13)
        Me.lblLagerkosten.TabIndex = 1
        Me.lblLagerkosten.Text = CreateLookupValue(27954)
        '
        'lblPeriode
        '
        Me.lblPeriode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPeriode.AutoSize = True
        Me.lblPeriode.Location = New System.Drawing.Point(3, 83)
        Me.lblPeriode.Name = CreateLookupValue(276088)
        Me.lblPeriode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPeriode.Size = New System.Drawing.Size(107, 13)
        Me.lblPeriode.TabIndex = 2
        Me.lblPeriode.Text = CreateLookupValue(276112)
        '
        'txtC3
        '
        Me.txtC3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtC3.Location = New System.Drawing.Point(116, 8)
        Me.txtC3.Name = CreateLookupValue(27870)
        Me.txtC3.Size = New System.Drawing.Size(53, 20)
        Me.txtC3.TabIndex = 4
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(195, 3)
        Me.Button1.Name = CreateLookupValue(5022)
        Me.Button1.Size = New System.Drawing.Size(100, 30)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = CreateLookupValue(672)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
        Me.ContextMenuStrip2.Name = CreateLookupValue(1414)
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        '
        'BildSpeichernToolStripMenuItem
        '
        Me.BildSpeichernToolStripMenuItem.Name = CreateLookupValue(1452)
        Me.BildSpeichernToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildSpeichernToolStripMenuItem.Text = CreateLookupValue(1516)
        '
        'BildKopierenToolStripMenuItem
        '
        Me.BildKopierenToolStripMenuItem.Name = CreateLookupValue(1548)
        Me.BildKopierenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildKopierenToolStripMenuItem.Text = CreateLookupValue(1610)
        '
        'BildDruckenToolStripMenuItem
        '
        Me.BildDruckenToolStripMenuItem.Name = CreateLookupValue(1640)
        Me.BildDruckenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildDruckenToolStripMenuItem.Text = CreateLookupValue(1700)
        Me.BildDruckenToolStripMenuItem.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = CreateLookupValue(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = CreateLookupValue(1766)
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = CreateLookupValue(1820)
        '
        'TeXFormatInsClipboardToolStripMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = CreateLookupValue(1840)
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = CreateLookupValue(1920)
        '
        'ExcelSpeichernToolStripMenuItem
        '
        Me.ExcelSpeichernToolStripMenuItem.Name = CreateLookupValue(1966)
        Me.ExcelSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSpeichernToolStripMenuItem.Text = CreateLookupValue(2042)
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = CreateLookupValue(2088)
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = CreateLookupValue(2140)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerfahrenToolStripMenuItem, Me.KostenToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = CreateLookupValue(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(973, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = CreateLookupValue(58)
        '
        'VerfahrenToolStripMenuItem
        '
        Me.VerfahrenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SilverMealToolStripMenuItem, Me.GroffToolStripMenuItem, Me.GleitendeWirtschaftlicheLosgroesseToolStripMenuItem})
        Me.VerfahrenToolStripMenuItem.Name = CreateLookupValue(276156)
        Me.VerfahrenToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.VerfahrenToolStripMenuItem.Text = CreateLookupValue(276212)
        '
        'SilverMealToolStripMenuItem
        '
        Me.SilverMealToolStripMenuItem.Checked = True
        Me.SilverMealToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SilverMealToolStripMenuItem.Name = CreateLookupValue(276234)
        Me.SilverMealToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.SilverMealToolStripMenuItem.Text = CreateLookupValue(276292)
        '
        'GroffToolStripMenuItem
        '
        Me.GroffToolStripMenuItem.Name = CreateLookupValue(276318)
        Me.GroffToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.GroffToolStripMenuItem.Text = CreateLookupValue(276366)
        '
        'GleitendeWirtschaftlicheLosgroesseToolStripMenuItem
        '
        Me.GleitendeWirtschaftlicheLosgroesseToolStripMenuItem.Name = CreateLookupValue(276380)
        Me.GleitendeWirtschaftlicheLosgroesseToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.GleitendeWirtschaftlicheLosgroesseToolStripMenuItem.Text = CreateLookupValue(276482)
        '
        'KostenToolStripMenuItem
        '
        Me.KostenToolStripMenuItem.Name = CreateLookupValue(276526)
        Me.KostenToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.KostenToolStripMenuItem.Text = CreateLookupValue(4696)
        Me.KostenToolStripMenuItem.Visible = False
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = CreateLookupValue(696)
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = CreateLookupValue(27348)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'SilvMeal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(973, 539)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "SilvMeal"
        Me.Text = CreateLookupValue(249732)
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.List2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

End Namespace
