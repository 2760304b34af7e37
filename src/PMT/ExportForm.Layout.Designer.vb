Namespace PMT
Partial Class ExportForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExportForm))
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.BildSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeispieleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptimierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.List1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.List20 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.List21 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Konstanten0 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Konstanten1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.C1Sizer3 = New C1.Win.C1Sizer.C1Sizer()
        Me.Konstanten2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.AddFlow2 = New Lassalle.Flow.AddFlow()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.AddflowSpeichernImWMFFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddflowKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddflowDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Daten0 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Daten1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Daten2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.C1Sizer2 = New C1.Win.C1Sizer.C1Sizer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ProdBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PerBox = New System.Windows.Forms.TextBox()
        Me.ProdBox2 = New System.Windows.Forms.TextBox()
        Me.AddFlow1 = New Lassalle.Flow.AddFlow()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage9.SuspendLayout()
        CType(Me.List20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        CType(Me.List21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage11.SuspendLayout()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.Konstanten0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.Konstanten1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.C1Sizer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer3.SuspendLayout()
        CType(Me.Konstanten2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.Daten0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.Daten1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        CType(Me.Daten2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
        Me.ContextMenuStrip2.Name = GetLocalizedString(1414)
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        '
        'BildSpeichernToolStripMenuItem
        '
        Me.BildSpeichernToolStripMenuItem.Name = GetLocalizedString(1452)
        Me.BildSpeichernToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildSpeichernToolStripMenuItem.Text = GetLocalizedString(1516)
        '
        'BildKopierenToolStripMenuItem
        '
        Me.BildKopierenToolStripMenuItem.Name = GetLocalizedString(1548)
        Me.BildKopierenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildKopierenToolStripMenuItem.Text = GetLocalizedString(1610)
        '
        'BildDruckenToolStripMenuItem
        '
        Me.BildDruckenToolStripMenuItem.Name = GetLocalizedString(1640)
        Me.BildDruckenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildDruckenToolStripMenuItem.Text = GetLocalizedString(1700)
        Me.BildDruckenToolStripMenuItem.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = GetLocalizedString(5114)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.BeispieleToolStripMenuItem, Me.OptimierenToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = GetLocalizedString(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(911, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = GetLocalizedString(58)
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÖffnenToolStripMenuItem, Me.SpeichernToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = GetLocalizedString(82)
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = GetLocalizedString(130)
        '
        'ÖffnenToolStripMenuItem
        '
        Me.ÖffnenToolStripMenuItem.Name = GetLocalizedString(146)
        Me.ÖffnenToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.ÖffnenToolStripMenuItem.Text = GetLocalizedString(2662)
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = GetLocalizedString(212)
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SpeichernToolStripMenuItem.Text = GetLocalizedString(2680)
        '
        'BeispieleToolStripMenuItem
        '
        Me.BeispieleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Beispiel1ToolStripMenuItem, Me.Beispiel2ToolStripMenuItem, Me.Beispiel3ToolStripMenuItem, Me.Beispiel4ToolStripMenuItem, Me.Beispiel5ToolStripMenuItem})
        Me.BeispieleToolStripMenuItem.Name = GetLocalizedString(290)
        Me.BeispieleToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.BeispieleToolStripMenuItem.Text = GetLocalizedString(346)
        '
        'Beispiel1ToolStripMenuItem
        '
        Me.Beispiel1ToolStripMenuItem.Name = GetLocalizedString(370)
        Me.Beispiel1ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel1ToolStripMenuItem.Text = GetLocalizedString(426)
        '
        'Beispiel2ToolStripMenuItem
        '
        Me.Beispiel2ToolStripMenuItem.Name = GetLocalizedString(452)
        Me.Beispiel2ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel2ToolStripMenuItem.Text = GetLocalizedString(508)
        '
        'Beispiel3ToolStripMenuItem
        '
        Me.Beispiel3ToolStripMenuItem.Name = GetLocalizedString(534)
        Me.Beispiel3ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel3ToolStripMenuItem.Text = GetLocalizedString(590)
        '
        'Beispiel4ToolStripMenuItem
        '
        Me.Beispiel4ToolStripMenuItem.Name = GetLocalizedString(19622)
        Me.Beispiel4ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel4ToolStripMenuItem.Text = GetLocalizedString(19678)
        Me.Beispiel4ToolStripMenuItem.Visible = False
        '
        'Beispiel5ToolStripMenuItem
        '
        Me.Beispiel5ToolStripMenuItem.Name = GetLocalizedString(110376)
        Me.Beispiel5ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel5ToolStripMenuItem.Text = GetLocalizedString(110432)
        Me.Beispiel5ToolStripMenuItem.Visible = False
        '
        'OptimierenToolStripMenuItem
        '
        Me.OptimierenToolStripMenuItem.Name = GetLocalizedString(110458)
        Me.OptimierenToolStripMenuItem.Size = New System.Drawing.Size(79, 20)
        Me.OptimierenToolStripMenuItem.Text = GetLocalizedString(110516)
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = GetLocalizedString(696)
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = GetLocalizedString(742)
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.TabControl3)
        Me.C1Sizer1.Controls.Add(Me.TabControl2)
        Me.C1Sizer1.Controls.Add(Me.TabControl1)
        Me.C1Sizer1.Controls.Add(Me.C1Sizer2)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = GetLocalizedString(113612)
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = GetLocalizedString(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(911, 625)
        Me.C1Sizer1.TabIndex = 3
        Me.C1Sizer1.TabStop = False
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage8)
        Me.TabControl3.Controls.Add(Me.TabPage9)
        Me.TabControl3.Controls.Add(Me.TabPage10)
        Me.TabControl3.Controls.Add(Me.TabPage11)
        Me.TabControl3.Location = New System.Drawing.Point(408, 325)
        Me.TabControl3.Name = GetLocalizedString(110776)
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(499, 296)
        Me.TabControl3.TabIndex = 3
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.List1)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = GetLocalizedString(110802)
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(491, 270)
        Me.TabPage8.TabIndex = 0
        Me.TabPage8.Text = GetLocalizedString(4732)
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'List1
        '
        Me.List1.ColumnInfo = GetLocalizedString(1268)
        Me.List1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.List1.Location = New System.Drawing.Point(3, 3)
        Me.List1.Margin = New System.Windows.Forms.Padding(2)
        Me.List1.Name = GetLocalizedString(31264)
        Me.List1.Size = New System.Drawing.Size(485, 264)
        Me.List1.TabIndex = 0
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.List20)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = GetLocalizedString(110822)
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(491, 270)
        Me.TabPage9.TabIndex = 1
        Me.TabPage9.Text = GetLocalizedString(110842)
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'List20
        '
        Me.List20.ColumnInfo = GetLocalizedString(1268)
        Me.List20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.List20.Location = New System.Drawing.Point(3, 3)
        Me.List20.Margin = New System.Windows.Forms.Padding(2)
        Me.List20.Name = GetLocalizedString(110862)
        Me.List20.Size = New System.Drawing.Size(485, 264)
        Me.List20.TabIndex = 0
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.List21)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = GetLocalizedString(110878)
        Me.TabPage10.Size = New System.Drawing.Size(491, 270)
        Me.TabPage10.TabIndex = 2
        Me.TabPage10.Text = GetLocalizedString(110900)
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'List21
        '
        Me.List21.ColumnInfo = GetLocalizedString(1268)
        Me.List21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.List21.Location = New System.Drawing.Point(0, 0)
        Me.List21.Margin = New System.Windows.Forms.Padding(2)
        Me.List21.Name = GetLocalizedString(110920)
        Me.List21.Size = New System.Drawing.Size(491, 270)
        Me.List21.TabIndex = 0
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.FlexChart1)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = GetLocalizedString(110936)
        Me.TabPage11.Size = New System.Drawing.Size(491, 270)
        Me.TabPage11.TabIndex = 3
        Me.TabPage11.Text = GetLocalizedString(39608)
        Me.TabPage11.UseVisualStyleBackColor = True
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
        Me.FlexChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlexChart1.Legend.ItemMaxWidth = 0
        Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart1.Legend.Position = C1.Chart.Position.Left
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(0, 0)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = GetLocalizedString(1352)
        ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize1.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = ElementSize1
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = GetHighlightColor()
        Series1.DataLabel = Nothing
        Series1.Name = GetLocalizedString(1376)
        Series1.StackingGroup = -1
        Series1.Style.StrokeWidth = 2.0!
        Series1.Tooltip = Nothing
        Me.FlexChart1.Series.Add(Series1)
        Me.FlexChart1.Size = New System.Drawing.Size(491, 270)
        Me.FlexChart1.TabIndex = 2
        Me.FlexChart1.Text = GetLocalizedString(1352)
        Me.FlexChart1.ToolTip.Content = ""
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Location = New System.Drawing.Point(4, 325)
        Me.TabControl2.Name = GetLocalizedString(4596)
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(400, 296)
        Me.TabControl2.TabIndex = 2
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Konstanten0)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = GetLocalizedString(4622)
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(392, 270)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = GetLocalizedString(110842)
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Konstanten0
        '
        Me.Konstanten0.ColumnInfo = GetLocalizedString(1268)
        Me.Konstanten0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Konstanten0.Location = New System.Drawing.Point(3, 3)
        Me.Konstanten0.Margin = New System.Windows.Forms.Padding(2)
        Me.Konstanten0.Name = GetLocalizedString(110958)
        Me.Konstanten0.Size = New System.Drawing.Size(386, 264)
        Me.Konstanten0.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Konstanten1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = GetLocalizedString(4676)
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(392, 270)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = GetLocalizedString(110900)
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Konstanten1
        '
        Me.Konstanten1.ColumnInfo = GetLocalizedString(1268)
        Me.Konstanten1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Konstanten1.Location = New System.Drawing.Point(3, 3)
        Me.Konstanten1.Margin = New System.Windows.Forms.Padding(2)
        Me.Konstanten1.Name = GetLocalizedString(110984)
        Me.Konstanten1.Size = New System.Drawing.Size(386, 264)
        Me.Konstanten1.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.C1Sizer3)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = GetLocalizedString(44050)
        Me.TabPage5.Size = New System.Drawing.Size(392, 270)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = GetLocalizedString(113800)
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'C1Sizer3
        '
        Me.C1Sizer3.Controls.Add(Me.Konstanten2)
        Me.C1Sizer3.Controls.Add(Me.AddFlow2)
        Me.C1Sizer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer3.GridDefinition = GetLocalizedString(113828)
        Me.C1Sizer3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer3.Location = New System.Drawing.Point(0, 0)
        Me.C1Sizer3.Name = GetLocalizedString(1248)
        Me.C1Sizer3.Size = New System.Drawing.Size(392, 270)
        Me.C1Sizer3.TabIndex = 1
        Me.C1Sizer3.TabStop = False
        '
        'Konstanten2
        '
        Me.Konstanten2.ColumnInfo = GetLocalizedString(1268)
        Me.Konstanten2.Location = New System.Drawing.Point(4, 4)
        Me.Konstanten2.Margin = New System.Windows.Forms.Padding(2)
        Me.Konstanten2.Name = GetLocalizedString(111034)
        Me.Konstanten2.Size = New System.Drawing.Size(384, 129)
        Me.Konstanten2.TabIndex = 2
        '
        'AddFlow2
        '
        Me.AddFlow2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.AddFlow2.ContextMenuStrip = Me.ContextMenuStrip3
        Me.AddFlow2.Location = New System.Drawing.Point(4, 137)
        Me.AddFlow2.Name = GetLocalizedString(114006)
        Me.AddFlow2.Size = New System.Drawing.Size(384, 129)
        Me.AddFlow2.TabIndex = 1
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddflowSpeichernImWMFFormatToolStripMenuItem, Me.AddflowKopierenToolStripMenuItem, Me.AddflowDruckenToolStripMenuItem})
        Me.ContextMenuStrip3.Name = GetLocalizedString(1414)
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(149, 70)
        '
        'AddflowSpeichernImWMFFormatToolStripMenuItem
        '
        Me.AddflowSpeichernImWMFFormatToolStripMenuItem.Name = GetLocalizedString(43746)
        Me.AddflowSpeichernImWMFFormatToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.AddflowSpeichernImWMFFormatToolStripMenuItem.Text = GetLocalizedString(1516)
        '
        'AddflowKopierenToolStripMenuItem
        '
        Me.AddflowKopierenToolStripMenuItem.Name = GetLocalizedString(43838)
        Me.AddflowKopierenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.AddflowKopierenToolStripMenuItem.Text = GetLocalizedString(1610)
        '
        'AddflowDruckenToolStripMenuItem
        '
        Me.AddflowDruckenToolStripMenuItem.Name = GetLocalizedString(43906)
        Me.AddflowDruckenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.AddflowDruckenToolStripMenuItem.Text = GetLocalizedString(1700)
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Location = New System.Drawing.Point(408, 4)
        Me.TabControl1.Name = GetLocalizedString(1080)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(499, 317)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Daten0)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = GetLocalizedString(1106)
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(491, 291)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = GetLocalizedString(110842)
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Daten0
        '
        Me.Daten0.ColumnInfo = GetLocalizedString(1268)
        Me.Daten0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Daten0.Location = New System.Drawing.Point(3, 3)
        Me.Daten0.Margin = New System.Windows.Forms.Padding(2)
        Me.Daten0.Name = GetLocalizedString(111060)
        Me.Daten0.Size = New System.Drawing.Size(485, 285)
        Me.Daten0.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Daten1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = GetLocalizedString(1332)
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(491, 291)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = GetLocalizedString(110900)
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Daten1
        '
        Me.Daten1.ColumnInfo = GetLocalizedString(1268)
        Me.Daten1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Daten1.Location = New System.Drawing.Point(3, 3)
        Me.Daten1.Margin = New System.Windows.Forms.Padding(2)
        Me.Daten1.Name = GetLocalizedString(111076)
        Me.Daten1.Size = New System.Drawing.Size(485, 285)
        Me.Daten1.TabIndex = 0
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Daten2)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = GetLocalizedString(111092)
        Me.TabPage7.Size = New System.Drawing.Size(491, 291)
        Me.TabPage7.TabIndex = 2
        Me.TabPage7.Text = GetLocalizedString(111112)
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Daten2
        '
        Me.Daten2.ColumnInfo = GetLocalizedString(1268)
        Me.Daten2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Daten2.Location = New System.Drawing.Point(0, 0)
        Me.Daten2.Margin = New System.Windows.Forms.Padding(2)
        Me.Daten2.Name = GetLocalizedString(111136)
        Me.Daten2.Size = New System.Drawing.Size(491, 291)
        Me.Daten2.TabIndex = 0
        '
        'C1Sizer2
        '
        Me.C1Sizer2.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer2.Controls.Add(Me.AddFlow1)
        Me.C1Sizer2.GridDefinition = GetLocalizedString(114026)
        Me.C1Sizer2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer2.Location = New System.Drawing.Point(4, 4)
        Me.C1Sizer2.Name = GetLocalizedString(4914)
        Me.C1Sizer2.Size = New System.Drawing.Size(400, 317)
        Me.C1Sizer2.TabIndex = 0
        Me.C1Sizer2.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.ProdBox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PerBox, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ProdBox2, 4, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = GetLocalizedString(954)
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(392, 70)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'ProdBox
        '
        Me.ProdBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ProdBox.Location = New System.Drawing.Point(97, 8)
        Me.ProdBox.Name = GetLocalizedString(111330)
        Me.ProdBox.Size = New System.Drawing.Size(31, 20)
        Me.ProdBox.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 11)
        Me.Label1.Name = GetLocalizedString(32818)
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = GetLocalizedString(111364)
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 47)
        Me.Label2.Name = GetLocalizedString(41848)
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = GetLocalizedString(44182)
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(154, 11)
        Me.Label3.Name = GetLocalizedString(50434)
        Me.Label3.Size = New System.Drawing.Size(103, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = GetLocalizedString(114176)
        '
        'PerBox
        '
        Me.PerBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PerBox.Location = New System.Drawing.Point(97, 44)
        Me.PerBox.Name = GetLocalizedString(111348)
        Me.PerBox.Size = New System.Drawing.Size(31, 20)
        Me.PerBox.TabIndex = 1
        '
        'ProdBox2
        '
        Me.ProdBox2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ProdBox2.Location = New System.Drawing.Point(263, 8)
        Me.ProdBox2.Name = GetLocalizedString(114220)
        Me.ProdBox2.Size = New System.Drawing.Size(31, 20)
        Me.ProdBox2.TabIndex = 5
        '
        'AddFlow1
        '
        Me.AddFlow1.BackgroundImage = CType(resources.GetObject(GetLocalizedString(111402)), System.Drawing.Image)
        Me.AddFlow1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.AddFlow1.Location = New System.Drawing.Point(4, 78)
        Me.AddFlow1.Name = GetLocalizedString(32550)
        Me.AddFlow1.Size = New System.Drawing.Size(392, 235)
        Me.AddFlow1.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = GetLocalizedString(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = GetLocalizedString(1766)
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = GetLocalizedString(1820)
        '
        'TeXFormatInsClipboardToolStripMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = GetLocalizedString(1840)
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = GetLocalizedString(1920)
        '
        'ExcelDateiSpeichernToolStripMenuItem
        '
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = GetLocalizedString(1966)
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = GetLocalizedString(2042)
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = GetLocalizedString(2088)
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = GetLocalizedString(2140)
        '
        'ExportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(911, 649)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = GetLocalizedString(114240)
        Me.Text = GetLocalizedString(114258)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        CType(Me.List1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage9.ResumeLayout(False)
        CType(Me.List20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        CType(Me.List21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage11.ResumeLayout(False)
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.Konstanten0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.Konstanten1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.C1Sizer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer3.ResumeLayout(False)
        CType(Me.Konstanten2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.Daten0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.Daten1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        CType(Me.Daten2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
