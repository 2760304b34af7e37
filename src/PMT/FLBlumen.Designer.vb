Namespace PMT
    Partial Class FLBlumen
        Inherits System.Windows.Forms.Form

        Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
        Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents DToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents AndersonMoodieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents BasuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents BlumenfeldToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents KnottToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents MartinToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
        Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
        Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
        Friend WithEvents List1 As C1.Win.C1FlexGrid.C1FlexGrid
        Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
        Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
        Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents Button1 As System.Windows.Forms.Button
        Friend WithEvents lblAnzahlStationen As System.Windows.Forms.Label
        Friend WithEvents lblMaxPuffergroesse As System.Windows.Forms.Label
        Friend WithEvents lblVariationskoeffizient As System.Windows.Forms.Label
        Friend WithEvents Mstat As System.Windows.Forms.TextBox
        Friend WithEvents Nmax As System.Windows.Forms.TextBox
        Friend WithEvents VK As System.Windows.Forms.TextBox
        Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
        Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
        Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me._components = New System.ComponentModel.Container()
            Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
            Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
            Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
            Me.OptionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.DToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
            Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
            Me.AndersonMoodieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.BasuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.BlumenfeldToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.KnottToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.MartinToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
            Me.TabControl1 = New System.Windows.Forms.TabControl()
            Me.TabPage1 = New System.Windows.Forms.TabPage()
            Me.List1 = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.TabPage2 = New System.Windows.Forms.TabPage()
            Me.FlexChart1 = New C1.Win.Chart.FlexChart()
            Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
            Me.Button1 = New System.Windows.Forms.Button()
            Me.lblAnzahlStationen = New System.Windows.Forms.Label()
            Me.lblMaxPuffergroesse = New System.Windows.Forms.Label()
            Me.lblVariationskoeffizient = New System.Windows.Forms.Label()
            Me.Mstat = New System.Windows.Forms.TextBox()
            Me.Nmax = New System.Windows.Forms.TextBox()
            Me.VK = New System.Windows.Forms.TextBox()
            Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.BildSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.BildKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.BildDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
            Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
            Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.MenuStrip1.SuspendLayout()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.C1Sizer1.SuspendLayout()
            Me.TabControl1.SuspendLayout()
            Me.TabPage1.SuspendLayout()
            CType(Me.List1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TabPage2.SuspendLayout()
            CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TableLayoutPanel1.SuspendLayout()
            Me.ContextMenuStrip2.SuspendLayout()
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.ContextMenuStrip1.SuspendLayout()
            Me.SuspendLayout()
            '
            'MenuStrip1
            '
            Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionenToolStripMenuItem, Me.EndeToolStripMenuItem})
            Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
            Me.MenuStrip1.Name = GetResourceObject(58)
            Me.MenuStrip1.Size = New System.Drawing.Size(841, 24)
            Me.MenuStrip1.TabIndex = 0
            Me.MenuStrip1.Text = GetResourceObject(58)
            '
            'OptionenToolStripMenuItem
            '
            Me.OptionenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DToolStripMenuItem, Me.DToolStripMenuItem1, Me.ToolStripMenuItem1, Me.AndersonMoodieToolStripMenuItem, Me.BasuToolStripMenuItem, Me.BlumenfeldToolStripMenuItem, Me.KnottToolStripMenuItem, Me.MartinToolStripMenuItem})
            Me.OptionenToolStripMenuItem.Name = GetResourceObject(41894)
            Me.OptionenToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
            Me.OptionenToolStripMenuItem.Text = GetResourceObject(41948)
            '
            'DToolStripMenuItem
            '
            Me.DToolStripMenuItem.Checked = True
            Me.DToolStripMenuItem.CheckOnClick = True
            Me.DToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
            Me.DToolStripMenuItem.Name = GetResourceObject(68684)
            Me.DToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
            Me.DToolStripMenuItem.Text = GetResourceObject(68724)
            Me.DToolStripMenuItem.Visible = False
            '
            'DToolStripMenuItem1
            '
            Me.DToolStripMenuItem1.CheckOnClick = True
            Me.DToolStripMenuItem1.Name = GetResourceObject(68732)
            Me.DToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
            Me.DToolStripMenuItem1.Text = GetResourceObject(68774)
            Me.DToolStripMenuItem1.Visible = False
            '
            'ToolStripMenuItem1
            '
            Me.ToolStripMenuItem1.Name = GetResourceObject(21382)
            Me.ToolStripMenuItem1.Size = New System.Drawing.Size(168, 6)
            Me.ToolStripMenuItem1.Visible = False
            '
            'AndersonMoodieToolStripMenuItem
            '
            Me.AndersonMoodieToolStripMenuItem.Name = GetResourceObject(68782)
            Me.AndersonMoodieToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
            Me.AndersonMoodieToolStripMenuItem.Text = GetResourceObject(68848)
            '
            'BasuToolStripMenuItem
            '
            Me.BasuToolStripMenuItem.Name = GetResourceObject(68882)
            Me.BasuToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
            Me.BasuToolStripMenuItem.Text = GetResourceObject(68928)
            '
            'BlumenfeldToolStripMenuItem
            '
            Me.BlumenfeldToolStripMenuItem.Checked = True
            Me.BlumenfeldToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
            Me.BlumenfeldToolStripMenuItem.Name = GetResourceObject(68940)
            Me.BlumenfeldToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
            Me.BlumenfeldToolStripMenuItem.Text = GetResourceObject(68998)
            '
            'KnottToolStripMenuItem
            '
            Me.KnottToolStripMenuItem.Name = GetResourceObject(69022)
            Me.KnottToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
            Me.KnottToolStripMenuItem.Text = GetResourceObject(69070)
            '
            'MartinToolStripMenuItem
            '
            Me.MartinToolStripMenuItem.Name = GetResourceObject(69084)
            Me.MartinToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
            Me.MartinToolStripMenuItem.Text = GetResourceObject(69134)
            '
            'EndeToolStripMenuItem
            '
            Me.EndeToolStripMenuItem.Name = GetResourceObject(696)
            Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
            Me.EndeToolStripMenuItem.Text = GetResourceObject(742)
            '
            'C1Sizer1
            '
            Me.C1Sizer1.Controls.Add(Me.TabControl1)
            Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
            Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.C1Sizer1.GridDefinition = GetResourceObject(69150)
            Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
            Me.C1Sizer1.Name = GetResourceObject(934)
            Me.C1Sizer1.Size = New System.Drawing.Size(841, 587)
            Me.C1Sizer1.TabIndex = 1
            Me.C1Sizer1.TabStop = False
            '
            'TabControl1
            '
            Me.TabControl1.Controls.Add(Me.TabPage1)
            Me.TabControl1.Controls.Add(Me.TabPage2)
            Me.TabControl1.Location = New System.Drawing.Point(4, 112)
            Me.TabControl1.Name = GetResourceObject(1080)
            Me.TabControl1.SelectedIndex = 0
            Me.TabControl1.Size = New System.Drawing.Size(833, 471)
            Me.TabControl1.TabIndex = 1
            '
            'TabPage1
            '
            Me.TabPage1.Controls.Add(Me.List1)
            Me.TabPage1.Location = New System.Drawing.Point(4, 22)
            Me.TabPage1.Name = GetResourceObject(1106)
            Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
            Me.TabPage1.Size = New System.Drawing.Size(825, 445)
            Me.TabPage1.TabIndex = 0
            Me.TabPage1.Text = GetResourceObject(2540)
            Me.TabPage1.UseVisualStyleBackColor = True
            '
            'List1
            '
            Me.List1.ColumnInfo = GetResourceObject(1268)
            Me.List1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.List1.Location = New System.Drawing.Point(3, 3)
            Me.List1.Margin = New System.Windows.Forms.Padding(2)
            Me.List1.Name = GetResourceObject(32502)
            Me.List1.Size = New System.Drawing.Size(819, 439)
            Me.List1.TabIndex = 0
            '
            'TabPage2
            '
            Me.TabPage2.Controls.Add(Me.FlexChart1)
            Me.TabPage2.Location = New System.Drawing.Point(4, 22)
            Me.TabPage2.Name = GetResourceObject(1332)
            Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
            Me.TabPage2.Size = New System.Drawing.Size(825, 445)
            Me.TabPage2.TabIndex = 1
            Me.TabPage2.Text = GetResourceObject(39608)
            Me.TabPage2.UseVisualStyleBackColor = True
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
            Me.FlexChart1.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OutsidePointArea
            Me.FlexChart1.DataLabel.Position = C1.Chart.LabelPosition.None
            Me.FlexChart1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.FlexChart1.Legend.ItemMaxWidth = 0
            Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
            Me.FlexChart1.Legend.Position = C1.Chart.Position.Left
            Me.FlexChart1.Legend.Reversed = False
            Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
            Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
            Me.FlexChart1.Legend.Title = Nothing
            Me.FlexChart1.Location = New System.Drawing.Point(3, 3)
            Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
            Me.FlexChart1.Name = GetResourceObject(1352)
            ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
            ElementSize1.Value = 70.0R
            Me.FlexChart1.Options.ClusterSize = ElementSize1
            Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
            Me.FlexChart1.SelectedSeries = Nothing
            Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
            Series1.DataLabel = Nothing
            Series1.Name = GetResourceObject(1376)
            Series1.StackingGroup = -1
            Series1.Style.StrokeWidth = 2.0!
            Series1.Tooltip = Nothing
            Me.FlexChart1.Series.Add(Series1)
            Me.FlexChart1.Size = New System.Drawing.Size(819, 439)
            Me.FlexChart1.TabIndex = 1
            Me.FlexChart1.Text = GetResourceObject(1352)
            Me.FlexChart1.ToolTip.Content = ""
            '
            'TableLayoutPanel1
            '
            Me.TableLayoutPanel1.ColumnCount = 4
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.Controls.Add(Me.Button1, 2, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.lblAnzahlStationen, 0, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.lblMaxPuffergroesse, 0, 1)
            Me.TableLayoutPanel1.Controls.Add(Me.lblVariationskoeffizient, 0, 2)
            Me.TableLayoutPanel1.Controls.Add(Me.Mstat, 1, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.Nmax, 1, 1)
            Me.TableLayoutPanel1.Controls.Add(Me.VK, 1, 2)
            Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
            Me.TableLayoutPanel1.Name = GetResourceObject(954)
            Me.TableLayoutPanel1.RowCount = 4
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
            Me.TableLayoutPanel1.Size = New System.Drawing.Size(423, 104)
            Me.TableLayoutPanel1.TabIndex = 0
            '
            'Button1
            '
            Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.Button1.Location = New System.Drawing.Point(188, 8)
            Me.Button1.Name = GetResourceObject(5022)
            Me.Button1.Size = New System.Drawing.Size(80, 19)
            Me.Button1.TabIndex = 6
            Me.Button1.Text = GetResourceObject(672)
            Me.Button1.UseVisualStyleBackColor = True
            '
            'lblAnzahlStationen
            '
            Me.lblAnzahlStationen.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.lblAnzahlStationen.AutoSize = True
            Me.lblAnzahlStationen.Location = New System.Drawing.Point(3, 11)
            Me.lblAnzahlStationen.Name = GetResourceObject(31002)
            Me.lblAnzahlStationen.Size = New System.Drawing.Size(90, 13)
            Me.lblAnzahlStationen.TabIndex = 0
            Me.lblAnzahlStationen.Text = GetResourceObject(69382)
            '
            'lblMaxPuffergroesse
            '
            Me.lblMaxPuffergroesse.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.lblMaxPuffergroesse.AutoSize = True
            Me.lblMaxPuffergroesse.Location = New System.Drawing.Point(3, 47)
            Me.lblMaxPuffergroesse.Name = GetResourceObject(69422)
            Me.lblMaxPuffergroesse.Size = New System.Drawing.Size(109, 13)
            Me.lblMaxPuffergroesse.TabIndex = 1
            Me.lblMaxPuffergroesse.Text = GetResourceObject(69460)
            '
            'lblVariationskoeffizient
            '
            Me.lblVariationskoeffizient.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.lblVariationskoeffizient.AutoSize = True
            Me.lblVariationskoeffizient.Location = New System.Drawing.Point(3, 83)
            Me.lblVariationskoeffizient.Name = GetResourceObject(69506)
            Me.lblVariationskoeffizient.Size = New System.Drawing.Size(127, 13)
            Me.lblVariationskoeffizient.TabIndex = 2
            Me.lblVariationskoeffizient.Text = GetResourceObject(69558)
            '
            'Mstat
            '
            Me.Mstat.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.Mstat.Location = New System.Drawing.Point(136, 8)
            Me.Mstat.Name = GetResourceObject(69618)
            Me.Mstat.Size = New System.Drawing.Size(46, 20)
            Me.Mstat.TabIndex = 3
            '
            'Nmax
            '
            Me.Nmax.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.Nmax.Location = New System.Drawing.Point(136, 44)
            Me.Nmax.Name = GetResourceObject(69632)
            Me.Nmax.Size = New System.Drawing.Size(46, 20)
            Me.Nmax.TabIndex = 4
            '
            'VK
            '
            Me.VK.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.VK.Location = New System.Drawing.Point(136, 80)
            Me.VK.Name = GetResourceObject(69644)
            Me.VK.Size = New System.Drawing.Size(46, 20)
            Me.VK.TabIndex = 5
            '
            'ContextMenuStrip2
            '
            Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
            Me.ContextMenuStrip2.Name = GetResourceObject(1414)
            Me.ContextMenuStrip2.Size = New System.Drawing.Size(181, 92)
            '
            'BildSpeichernToolStripMenuItem
            '
            Me.BildSpeichernToolStripMenuItem.Name = GetResourceObject(1452)
            Me.BildSpeichernToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
            Me.BildSpeichernToolStripMenuItem.Text = GetResourceObject(1516)
            '
            'BildKopierenToolStripMenuItem
            '
            Me.BildKopierenToolStripMenuItem.Name = GetResourceObject(1548)
            Me.BildKopierenToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
            Me.BildKopierenToolStripMenuItem.Text = GetResourceObject(1610)
            '
            'BildDruckenToolStripMenuItem
            '
            Me.BildDruckenToolStripMenuItem.Name = GetResourceObject(1640)
            Me.BildDruckenToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
            Me.BildDruckenToolStripMenuItem.Text = GetResourceObject(1700)
            Me.BildDruckenToolStripMenuItem.Visible = False
            '
            'ErrorProvider1
            '
            Me.ErrorProvider1.ContainerControl = Me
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
            'FLBlumen
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(841, 611)
            Me.Controls.Add(Me.C1Sizer1)
            Me.Controls.Add(Me.MenuStrip1)
            Me.MainMenuStrip = Me.MenuStrip1
            Me.Name = GetResourceObject(69652)
            Me.Text = GetResourceObject(69672)
            Me.MenuStrip1.ResumeLayout(False)
            Me.MenuStrip1.PerformLayout()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.C1Sizer1.ResumeLayout(False)
            Me.TabControl1.ResumeLayout(False)
            Me.TabPage1.ResumeLayout(False)
            CType(Me.List1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TabPage2.ResumeLayout(False)
            CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TableLayoutPanel1.ResumeLayout(False)
            Me.TableLayoutPanel1.PerformLayout()
            Me.ContextMenuStrip2.ResumeLayout(False)
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ContextMenuStrip1.ResumeLayout(False)
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub
    End Class
End Namespace
