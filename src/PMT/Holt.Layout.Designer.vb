Namespace PMT
Partial Class Holt
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Dim ElementSize2 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series2 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.List2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.FlexChart2 = New C1.Win.Chart.FlexChart()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.List1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.C1Sizer2 = New C1.Win.C1Sizer.C1Sizer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAlpha = New System.Windows.Forms.Label()
        Me.Alpha = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblBeobachtungswert = New System.Windows.Forms.Label()
        Me.lblSteigung = New System.Windows.Forms.Label()
        Me.lblAchsenabschnitt = New System.Windows.Forms.Label()
        Me.lblBeta = New System.Windows.Forms.Label()
        Me.YT = New System.Windows.Forms.TextBox()
        Me.B10ein = New System.Windows.Forms.TextBox()
        Me.B00ein = New System.Windows.Forms.TextBox()
        Me.BETA = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BildSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OeffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MinusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.List2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlexChart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.List2)
        Me.C1Sizer1.Controls.Add(Me.FlexChart2)
        Me.C1Sizer1.Controls.Add(Me.FlexChart1)
        Me.C1Sizer1.Controls.Add(Me.List1)
        Me.C1Sizer1.Controls.Add(Me.C1Sizer2)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = GetResourceText(116112)
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = GetResourceText(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(836, 526)
        Me.C1Sizer1.TabIndex = 5
        Me.C1Sizer1.TabStop = False
        '
        'List2
        '
        Me.List2.ColumnInfo = GetResourceText(1268)
        Me.List2.Location = New System.Drawing.Point(384, 4)
        Me.List2.Margin = New System.Windows.Forms.Padding(2)
        Me.List2.Name = GetResourceText(20636)
        Me.List2.Size = New System.Drawing.Size(448, 180)
        Me.List2.TabIndex = 0
        '
        'FlexChart2
        '
        Me.FlexChart2.AnimationLoad.Direction = CType(1, C1.Chart.AnimationDirection)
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
        Me.FlexChart2.AxisX.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
        Me.FlexChart2.AxisX.GroupVisibilityLevel = 0
        Me.FlexChart2.AxisX.LabelMax = False
        Me.FlexChart2.AxisX.LabelMin = False
        Me.FlexChart2.AxisX.PlotAreaName = Nothing
        Me.FlexChart2.AxisX.Position = CType(3, C1.Chart.Position)
        Me.FlexChart2.AxisX.TimeUnit = C1.Chart.TimeUnits.Day
        Me.FlexChart2.AxisY.AxisLine = False
        Me.FlexChart2.AxisY.Chart = Me.FlexChart2
        Me.FlexChart2.AxisY.DataSource = Nothing
        Me.FlexChart2.AxisY.GroupProvider = Nothing
        Me.FlexChart2.AxisY.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.FlexChart2.AxisY.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
        Me.FlexChart2.AxisY.GroupVisibilityLevel = 0
        Me.FlexChart2.AxisY.LabelMax = False
        Me.FlexChart2.AxisY.LabelMin = False
        Me.FlexChart2.AxisY.MajorGrid = True
        Me.FlexChart2.AxisY.MajorTickMarks = C1.Chart.TickMark.None
        Me.FlexChart2.AxisY.PlotAreaName = Nothing
        Me.FlexChart2.AxisY.Position = CType(0, C1.Chart.Position)
        Me.FlexChart2.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
        Me.FlexChart2.DataLabel.Angle = 0
        Me.FlexChart2.DataLabel.Border = False
        Me.FlexChart2.DataLabel.ConnectingLine = False
        Me.FlexChart2.DataLabel.Content = Nothing
        Me.FlexChart2.DataLabel.ContentOptions = CType(2, C1.Chart.ContentOptions)
        Me.FlexChart2.DataLabel.MaxAutoLabels = 100
        Me.FlexChart2.DataLabel.MaxLines = 0
        Me.FlexChart2.DataLabel.MaxWidth = 0
        Me.FlexChart2.DataLabel.Offset = 0
        Me.FlexChart2.DataLabel.Overlapping = CType(0, C1.Chart.LabelOverlapping)
        Me.FlexChart2.DataLabel.OverlappingOptions = CType(2, C1.Chart.LabelOverlappingOptions)
        Me.FlexChart2.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.FlexChart2.Legend.ItemMaxWidth = 0
        Me.FlexChart2.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart2.Legend.Position = CType(1, C1.Chart.Position)
        Me.FlexChart2.Legend.Reversed = False
        Me.FlexChart2.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart2.Legend.TextWrapping = CType(0, C1.Chart.TextWrapping)
        Me.FlexChart2.Legend.Title = Nothing
        Me.FlexChart2.Location = New System.Drawing.Point(4, 345)
        Me.FlexChart2.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart2.Name = GetResourceText(27590)
        ElementSize1.SizeType = CType(0, C1.Chart.ElementSizeType)
        ElementSize1.Value = 70.0R
        Me.FlexChart2.Options.ClusterSize = ElementSize1
        Me.FlexChart2.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart2.SelectedSeries = Nothing
        Me.FlexChart2.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series1.DataLabel = Nothing
        Series1.Name = GetResourceText(1376)
        Series1.StackingGroup = -1
        Series1.Style.StrokeWidth = 2.0!
        Series1.Tooltip = Nothing
        Me.FlexChart2.Series.Add(Series1)
        Me.FlexChart2.Size = New System.Drawing.Size(376, 177)
        Me.FlexChart2.TabIndex = 1
        Me.FlexChart2.Text = GetResourceText(27590)
        Me.FlexChart2.ToolTip.Content = GetResourceText(1396)
        '
        'FlexChart1
        '
        Me.FlexChart1.AnimationLoad.Direction = CType(1, C1.Chart.AnimationDirection)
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
        Me.FlexChart1.AxisX.Position = CType(3, C1.Chart.Position)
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
        Me.FlexChart1.AxisY.Position = CType(0, C1.Chart.Position)
        Me.FlexChart1.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
        Me.FlexChart1.DataLabel.Angle = 0
        Me.FlexChart1.DataLabel.Border = False
        Me.FlexChart1.DataLabel.ConnectingLine = False
        Me.FlexChart1.DataLabel.Content = Nothing
        Me.FlexChart1.DataLabel.ContentOptions = CType(2, C1.Chart.ContentOptions)
        Me.FlexChart1.DataLabel.MaxAutoLabels = 100
        Me.FlexChart1.DataLabel.MaxLines = 0
        Me.FlexChart1.DataLabel.MaxWidth = 0
        Me.FlexChart1.DataLabel.Offset = 0
        Me.FlexChart1.DataLabel.Overlapping = CType(0, C1.Chart.LabelOverlapping)
        Me.FlexChart1.DataLabel.OverlappingOptions = CType(2, C1.Chart.LabelOverlappingOptions)
        Me.FlexChart1.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.FlexChart1.Legend.ItemMaxWidth = 0
        Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart1.Legend.Position = CType(1, C1.Chart.Position)
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart1.Legend.TextWrapping = CType(0, C1.Chart.TextWrapping)
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(384, 188)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = GetResourceText(1352)
        ElementSize2.SizeType = CType(0, C1.Chart.ElementSizeType)
        ElementSize2.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = ElementSize2
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series2.DataLabel = Nothing
        Series2.Name = GetResourceText(1376)
        Series2.StackingGroup = -1
        Series2.Style.StrokeWidth = 2.0!
        Series2.Tooltip = Nothing
        Me.FlexChart1.Series.Add(Series2)
        Me.FlexChart1.Size = New System.Drawing.Size(448, 334)
        Me.FlexChart1.TabIndex = 6
        Me.FlexChart1.Text = GetResourceText(1352)
        Me.FlexChart1.ToolTip.Content = GetResourceText(1396)
        '
        'List1
        '
        Me.List1.ColumnInfo = GetResourceText(1268)
        Me.List1.Location = New System.Drawing.Point(4, 188)
        Me.List1.Margin = New System.Windows.Forms.Padding(2)
        Me.List1.Name = GetResourceText(31264)
        Me.List1.Size = New System.Drawing.Size(376, 153)
        Me.List1.TabIndex = 5
        '
        'C1Sizer2
        '
        Me.C1Sizer2.GridDefinition = GetResourceText(116456)
        Me.C1Sizer2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer2.Location = New System.Drawing.Point(384, 4)
        Me.C1Sizer2.Name = GetResourceText(4914)
        Me.C1Sizer2.Size = New System.Drawing.Size(234, 180)
        Me.C1Sizer2.TabIndex = 4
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
        Me.TableLayoutPanel1.Controls.Add(Me.lblAlpha, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Alpha, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblBeobachtungswert, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSteigung, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAchsenabschnitt, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblBeta, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.YT, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.B10ein, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.B00ein, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.BETA, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = GetResourceText(954)
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(376, 180)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'lblAlpha
        '
        Me.lblAlpha.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAlpha.AutoSize = True
        Me.lblAlpha.Location = New System.Drawing.Point(3, 11)
        Me.lblAlpha.Name = GetResourceText(116634)
        Me.lblAlpha.Size = New System.Drawing.Size(37, 13)
        Me.lblAlpha.TabIndex = 0
        Me.lblAlpha.Text = GetResourceText(56760)
        '
        'Alpha
        '
        Me.Alpha.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Alpha.Location = New System.Drawing.Point(125, 8)
        Me.Alpha.Name = GetResourceText(56868)
        Me.Alpha.Size = New System.Drawing.Size(50, 20)
        Me.Alpha.TabIndex = 3
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(201, 3)
        Me.Button1.Name = GetResourceText(5022)
        Me.Button1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TableLayoutPanel1.SetRowSpan(Me.Button1, 2)
        Me.Button1.Size = New System.Drawing.Size(120, 30)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = GetResourceText(672)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblBeobachtungswert
        '
        Me.lblBeobachtungswert.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBeobachtungswert.AutoSize = True
        Me.lblBeobachtungswert.Location = New System.Drawing.Point(3, 155)
        Me.lblBeobachtungswert.Name = GetResourceText(56882)
        Me.lblBeobachtungswert.Size = New System.Drawing.Size(109, 13)
        Me.lblBeobachtungswert.TabIndex = 2
        Me.lblBeobachtungswert.Text = GetResourceText(56924)
        '
        'lblSteigung
        '
        Me.lblSteigung.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSteigung.AutoSize = True
        Me.lblSteigung.Location = New System.Drawing.Point(3, 119)
        Me.lblSteigung.Name = GetResourceText(56992)
        Me.lblSteigung.Size = New System.Drawing.Size(79, 13)
        Me.lblSteigung.TabIndex = 9
        Me.lblSteigung.Text = GetResourceText(57018)
        '
        'lblAchsenabschnitt
        '
        Me.lblAchsenabschnitt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAchsenabschnitt.AutoSize = True
        Me.lblAchsenabschnitt.Location = New System.Drawing.Point(3, 83)
        Me.lblAchsenabschnitt.Name = GetResourceText(56778)
        Me.lblAchsenabschnitt.Size = New System.Drawing.Size(116, 13)
        Me.lblAchsenabschnitt.TabIndex = 1
        Me.lblAchsenabschnitt.Text = GetResourceText(56818)
        '
        'lblBeta
        '
        Me.lblBeta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBeta.AutoSize = True
        Me.lblBeta.Location = New System.Drawing.Point(3, 47)
        Me.lblBeta.Name = GetResourceText(116654)
        Me.lblBeta.Size = New System.Drawing.Size(32, 13)
        Me.lblBeta.TabIndex = 10
        Me.lblBeta.Text = GetResourceText(116672)
        '
        'YT
        '
        Me.YT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.YT.Location = New System.Drawing.Point(125, 152)
        Me.YT.Name = GetResourceText(56968)
        Me.YT.Size = New System.Drawing.Size(50, 20)
        Me.YT.TabIndex = 5
        '
        'B10ein
        '
        Me.B10ein.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.B10ein.Location = New System.Drawing.Point(125, 116)
        Me.B10ein.Name = GetResourceText(56976)
        Me.B10ein.Size = New System.Drawing.Size(50, 20)
        Me.B10ein.TabIndex = 8
        '
        'B00ein
        '
        Me.B00ein.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.B00ein.Location = New System.Drawing.Point(125, 80)
        Me.B00ein.Name = GetResourceText(56724)
        Me.B00ein.Size = New System.Drawing.Size(50, 20)
        Me.B00ein.TabIndex = 4
        '
        'BETA
        '
        Me.BETA.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BETA.Location = New System.Drawing.Point(125, 44)
        Me.BETA.Name = GetResourceText(116688)
        Me.BETA.Size = New System.Drawing.Size(50, 20)
        Me.BETA.TabIndex = 11
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
        Me.ContextMenuStrip2.Name = GetResourceText(1414)
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        '
        'BildSpeichernToolStripMenuItem
        '
        Me.BildSpeichernToolStripMenuItem.Name = GetResourceText(1452)
        Me.BildSpeichernToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildSpeichernToolStripMenuItem.Text = GetResourceText(1516)
        '
        'BildKopierenToolStripMenuItem
        '
        Me.BildKopierenToolStripMenuItem.Name = GetResourceText(1548)
        Me.BildKopierenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildKopierenToolStripMenuItem.Text = GetResourceText(1610)
        '
        'BildDruckenToolStripMenuItem
        '
        Me.BildDruckenToolStripMenuItem.Name = GetResourceText(1640)
        Me.BildDruckenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildDruckenToolStripMenuItem.Text = GetResourceText(1700)
        Me.BildDruckenToolStripMenuItem.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = GetResourceText(5114)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.OptionenToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = GetResourceText(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(836, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = GetResourceText(58)
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OeffnenToolStripMenuItem, Me.SpeichernToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = GetResourceText(82)
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = GetResourceText(130)
        '
        'OeffnenToolStripMenuItem
        '
        Me.OeffnenToolStripMenuItem.Name = GetResourceText(146)
        Me.OeffnenToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.OeffnenToolStripMenuItem.Text = GetResourceText(196)
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = GetResourceText(212)
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SpeichernToolStripMenuItem.Text = GetResourceText(268)
        Me.SpeichernToolStripMenuItem.Visible = False
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = GetResourceText(696)
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = GetResourceText(742)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = GetResourceText(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = GetResourceText(1766)
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = GetResourceText(1820)
        '
        'TeXFormatInsClipboardToolStripMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = GetResourceText(1840)
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = GetResourceText(1920)
        '
        'ExcelDateiSpeichernToolStripMenuItem
        '
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = GetResourceText(1966)
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = GetResourceText(2042)
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = GetResourceText(2088)
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = GetResourceText(2140)
        '
        'OptionenToolStripMenuItem
        '
        Me.OptionenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlusToolStripMenuItem, Me.MinusToolStripMenuItem})
        Me.OptionenToolStripMenuItem.Name = GetResourceText(41894)
        Me.OptionenToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.OptionenToolStripMenuItem.Text = GetResourceText(41948)
        '
        'PlusToolStripMenuItem
        '
        Me.PlusToolStripMenuItem.Name = GetResourceText(116700)
        Me.PlusToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.PlusToolStripMenuItem.Text = GetResourceText(57116)
        '
        'MinusToolStripMenuItem
        '
        Me.MinusToolStripMenuItem.Name = GetResourceText(116746)
        Me.MinusToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.MinusToolStripMenuItem.Text = GetResourceText(57192)
        '
        'Holt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(836, 550)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = GetResourceText(116794)
        Me.Text = GetResourceText(116806)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.List2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlexChart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
