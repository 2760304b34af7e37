Namespace PMT
Partial Class Winters
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Dim ElementSize2 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series2 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OeffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.FlexChart2 = New C1.Win.Chart.FlexChart()
        Me.List2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.List1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Sf11 = New System.Windows.Forms.TextBox()
        Me.Faktlab11 = New System.Windows.Forms.Label()
        Me.Sf10 = New System.Windows.Forms.TextBox()
        Me.Sf9 = New System.Windows.Forms.TextBox()
        Me.Sf8 = New System.Windows.Forms.TextBox()
        Me.Sf7 = New System.Windows.Forms.TextBox()
        Me.Sf6 = New System.Windows.Forms.TextBox()
        Me.Sf5 = New System.Windows.Forms.TextBox()
        Me.Sf4 = New System.Windows.Forms.TextBox()
        Me.Sf3 = New System.Windows.Forms.TextBox()
        Me.Sf2 = New System.Windows.Forms.TextBox()
        Me.Sf1 = New System.Windows.Forms.TextBox()
        Me.B10EIN = New System.Windows.Forms.TextBox()
        Me.B00EIN = New System.Windows.Forms.TextBox()
        Me.YT = New System.Windows.Forms.TextBox()
        Me.Gamma = New System.Windows.Forms.TextBox()
        Me.Beta = New System.Windows.Forms.TextBox()
        Me.Alpha = New System.Windows.Forms.TextBox()
        Me.LblAnzahlSaisonPerioden = New System.Windows.Forms.Label()
        Me.LblAlpha = New System.Windows.Forms.Label()
        Me.LblBeta = New System.Windows.Forms.Label()
        Me.LblGamma = New System.Windows.Forms.Label()
        Me.LblBeobachtungswert = New System.Windows.Forms.Label()
        Me.LblAchsenabschnitt = New System.Windows.Forms.Label()
        Me.LblSteigung = New System.Windows.Forms.Label()
        Me.Faktlab1 = New System.Windows.Forms.Label()
        Me.Faktlab2 = New System.Windows.Forms.Label()
        Me.Faktlab3 = New System.Windows.Forms.Label()
        Me.Faktlab4 = New System.Windows.Forms.Label()
        Me.Faktlab5 = New System.Windows.Forms.Label()
        Me.Faktlab6 = New System.Windows.Forms.Label()
        Me.Faktlab7 = New System.Windows.Forms.Label()
        Me.Faktlab8 = New System.Windows.Forms.Label()
        Me.Faktlab9 = New System.Windows.Forms.Label()
        Me.Faktlab10 = New System.Windows.Forms.Label()
        Me.NZein = New System.Windows.Forms.TextBox()
        Me.Faktlab12 = New System.Windows.Forms.Label()
        Me.Sf12 = New System.Windows.Forms.TextBox()
        Me.ChartContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.SaveImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GridContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlusMinusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MinusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.FlexChart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.List2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ChartContextMenuStrip.SuspendLayout()
        Me.GridContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.PlusMinusToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1061, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OeffnenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = ""
        '
        'OeffnenToolStripMenuItem
        '
        Me.OeffnenToolStripMenuItem.Name = "OeffnenToolStripMenuItem"
        Me.OeffnenToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.OeffnenToolStripMenuItem.Text = ""
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = "EndeToolStripMenuItem"
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = ""
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.FlexChart2)
        Me.C1Sizer1.Controls.Add(Me.List2)
        Me.C1Sizer1.Controls.Add(Me.FlowLayoutPanel1)
        Me.C1Sizer1.Controls.Add(Me.TabControl1)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = ""
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = "C1Sizer1"
        Me.C1Sizer1.Size = New System.Drawing.Size(1061, 741)
        Me.C1Sizer1.TabIndex = 1
        Me.C1Sizer1.TabStop = False
        '
        'FlexChart2
        '
        Me.FlexChart2.AnimationLoad.Direction = CType(1, C1.Chart.AnimationDirection)
        Me.FlexChart2.AnimationLoad.Duration = 400
        Me.FlexChart2.AnimationLoad.Easing = CType(0, C1.Chart.Easing)
        Me.FlexChart2.AnimationLoad.Type = CType(0, C1.Chart.AnimationType)
        Me.FlexChart2.AnimationSettings = CType(0, C1.Chart.AnimationSettings)
        Me.FlexChart2.AnimationUpdate.Duration = 400
        Me.FlexChart2.AnimationUpdate.Easing = CType(0, C1.Chart.Easing)
        Me.FlexChart2.AnimationUpdate.Type = CType(0, C1.Chart.AnimationType)
        Me.FlexChart2.AxisX.Chart = Me.FlexChart2
        Me.FlexChart2.AxisX.DataSource = Nothing
        Me.FlexChart2.AxisX.GroupProvider = Nothing
        Me.FlexChart2.AxisX.GroupSeparator = CType(0, C1.Chart.AxisGroupSeparator)
        Me.FlexChart2.AxisX.GroupTitleAlignment = CType(0, C1.Chart.AxisLabelAlignment)
        Me.FlexChart2.AxisX.LabelAngle = 0
        Me.FlexChart2.AxisX.LabelMax = False
        Me.FlexChart2.AxisX.LabelMin = False
        Me.FlexChart2.AxisX.PlotAreaName = Nothing
        Me.FlexChart2.AxisX.Position = CType(3, C1.Chart.Position)
        Me.FlexChart2.AxisX.TimeUnit = CType(0, C1.Chart.TimeUnits)
        Me.FlexChart2.AxisY.Chart = Me.FlexChart2
        Me.FlexChart2.AxisY.DataSource = Nothing
        Me.FlexChart2.AxisY.GroupProvider = Nothing
        Me.FlexChart2.AxisY.GroupSeparator = CType(0, C1.Chart.AxisGroupSeparator)
        Me.FlexChart2.AxisY.GroupTitleAlignment = CType(0, C1.Chart.AxisLabelAlignment)
        Me.FlexChart2.AxisY.LabelAngle = 0
        Me.FlexChart2.AxisY.LabelMax = False
        Me.FlexChart2.AxisY.LabelMin = False
        Me.FlexChart2.AxisY.MajorGrid = True
        Me.FlexChart2.AxisY.PlotAreaName = Nothing
        Me.FlexChart2.AxisY.Position = CType(0, C1.Chart.Position)
        Me.FlexChart2.AxisY.TimeUnit = CType(0, C1.Chart.TimeUnits)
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
        Me.FlexChart2.DataLabel.Position = CType(0, C1.Chart.LabelPosition)
        Me.FlexChart2.Legend.ItemMaxWidth = 0
        Me.FlexChart2.Legend.Orientation = CType(0, C1.Chart.Orientation)
        Me.FlexChart2.Legend.Position = CType(1, C1.Chart.Position)
        Me.FlexChart2.Legend.Reversed = False
        Me.FlexChart2.Legend.ScrollBars = CType(0, C1.Chart.LegendScrollBars)
        Me.FlexChart2.Legend.TextWrapping = CType(0, C1.Chart.TextWrapping)
        Me.FlexChart2.Legend.Title = Nothing
        Me.FlexChart2.Location = New System.Drawing.Point(731, 4)
        Me.FlexChart2.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart2.Name = "FlexChart2"
        ElementSize1.SizeType = CType(0, C1.Chart.ElementSizeType)
        ElementSize1.Value = 70.0R
        Me.FlexChart2.Options.ClusterSize = ElementSize1
        Me.FlexChart2.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart2.SelectedSeries = Nothing
        Me.FlexChart2.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series1.DataLabel = Nothing
        Series1.Name = ""
        Series1.StackingGroup = -1
        Series1.Style.StrokeWidth = 2.0!
        Series1.Tooltip = Nothing
        Me.FlexChart2.Series.Add(Series1)
        Me.FlexChart2.Size = New System.Drawing.Size(326, 290)
        Me.FlexChart2.TabIndex = 5
        Me.FlexChart2.Text = "FlexChart2"
        '
        '
        '
        Me.FlexChart2.ToolTip.Content = ""
        '
        'List2
        '
        Me.List2.ColumnInfo = ""
        Me.List2.Location = New System.Drawing.Point(402, 4)
        Me.List2.Margin = New System.Windows.Forms.Padding(2)
        Me.List2.Name = "List2"
        Me.List2.Size = New System.Drawing.Size(325, 290)
        Me.List2.TabIndex = 4
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.Button1)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(257, 4)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(141, 290)
        Me.FlowLayoutPanel1.TabIndex = 3
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(3, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 30)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(257, 298)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(800, 439)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.FlexChart1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(792, 413)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = ""
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'FlexChart1
        '
        Me.FlexChart1.AnimationLoad.Direction = CType(1, C1.Chart.AnimationDirection)
        Me.FlexChart1.AnimationLoad.Duration = 400
        Me.FlexChart1.AnimationLoad.Easing = CType(0, C1.Chart.Easing)
        Me.FlexChart1.AnimationLoad.Type = CType(0, C1.Chart.AnimationType)
        Me.FlexChart1.AnimationSettings = CType(0, C1.Chart.AnimationSettings)
        Me.FlexChart1.AnimationUpdate.Duration = 400
        Me.FlexChart1.AnimationUpdate.Easing = CType(0, C1.Chart.Easing)
        Me.FlexChart1.AnimationUpdate.Type = CType(0, C1.Chart.AnimationType)
        Me.FlexChart1.AxisX.Chart = Me.FlexChart1
        Me.FlexChart1.AxisX.DataSource = Nothing
        Me.FlexChart1.AxisX.GroupProvider = Nothing
        Me.FlexChart1.AxisX.GroupSeparator = CType(0, C1.Chart.AxisGroupSeparator)
        Me.FlexChart1.AxisX.GroupTitleAlignment = CType(0, C1.Chart.AxisLabelAlignment)
        Me.FlexChart1.AxisX.LabelAngle = 0
        Me.FlexChart1.AxisX.LabelMax = False
        Me.FlexChart1.AxisX.LabelMin = False
        Me.FlexChart1.AxisX.PlotAreaName = Nothing
        Me.FlexChart1.AxisX.Position = CType(3, C1.Chart.Position)
        Me.FlexChart1.AxisX.TimeUnit = CType(0, C1.Chart.TimeUnits)
        Me.FlexChart1.AxisY.AxisLine = False
        Me.FlexChart1.AxisY.Chart = Me.FlexChart1
        Me.FlexChart1.AxisY.DataSource = Nothing
        Me.FlexChart1.AxisY.GroupProvider = Nothing
        Me.FlexChart1.AxisY.GroupSeparator = CType(0, C1.Chart.AxisGroupSeparator)
        Me.FlexChart1.AxisY.GroupTitleAlignment = CType(0, C1.Chart.AxisLabelAlignment)
        Me.FlexChart1.AxisY.LabelAngle = 0
        Me.FlexChart1.AxisY.LabelMax = False
        Me.FlexChart1.AxisY.LabelMin = False
        Me.FlexChart1.AxisY.MajorGrid = True
        Me.FlexChart1.AxisY.MajorTickMarks = CType(0, C1.Chart.TickMark)
        Me.FlexChart1.AxisY.PlotAreaName = Nothing
        Me.FlexChart1.AxisY.Position = CType(0, C1.Chart.Position)
        Me.FlexChart1.AxisY.TimeUnit = CType(0, C1.Chart.TimeUnits)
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
        Me.FlexChart1.DataLabel.Position = CType(0, C1.Chart.LabelPosition)
        Me.FlexChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlexChart1.Legend.ItemMaxWidth = 0
        Me.FlexChart1.Legend.Orientation = CType(0, C1.Chart.Orientation)
        Me.FlexChart1.Legend.Position = CType(1, C1.Chart.Position)
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = CType(0, C1.Chart.LegendScrollBars)
        Me.FlexChart1.Legend.TextWrapping = CType(0, C1.Chart.TextWrapping)
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(3, 3)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = "FlexChart1"
        ElementSize2.SizeType = CType(0, C1.Chart.ElementSizeType)
        ElementSize2.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = ElementSize2
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series2.DataLabel = Nothing
        Series2.Name = ""
        Series2.StackingGroup = -1
        Series2.Style.StrokeWidth = 2.0!
        Series2.Tooltip = Nothing
        Me.FlexChart1.Series.Add(Series2)
        Me.FlexChart1.Size = New System.Drawing.Size(786, 407)
        Me.FlexChart1.TabIndex = 1
        Me.FlexChart1.Text = "FlexChart1"
        '
        '
        '
        Me.FlexChart1.ToolTip.Content = ""
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.List1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(792, 413)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = ""
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'List1
        '
        Me.List1.ColumnInfo = ""
        Me.List1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.List1.Location = New System.Drawing.Point(3, 3)
        Me.List1.Margin = New System.Windows.Forms.Padding(2)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(786, 407)
        Me.List1.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Sf11, 2, 17)
        Me.TableLayoutPanel1.Controls.Add(Me.Faktlab11, 0, 17)
        Me.TableLayoutPanel1.Controls.Add(Me.Sf10, 2, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.Sf9, 2, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.Sf8, 2, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.Sf7, 2, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.Sf6, 2, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.Sf5, 2, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Sf4, 2, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Sf3, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Sf2, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Sf1, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.B10EIN, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.B00EIN, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.YT, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Gamma, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Beta, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Alpha, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAnzahlSaisonPerioden, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAlpha, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblBeta, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblGamma, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LblBeobachtungswert, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAchsenabschnitt, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LblSteigung, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Faktlab1, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Faktlab2, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Faktlab3, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Faktlab4, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Faktlab5, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Faktlab6, 0, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.Faktlab7, 0, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.Faktlab8, 0, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.Faktlab9, 0, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.Faktlab10, 0, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.NZein, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Faktlab12, 0, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.Sf12, 2, 18)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 20
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(249, 733)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Sf11
        '
        Me.Sf11.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Sf11.Location = New System.Drawing.Point(186, 620)
        Me.Sf11.Name = "Sf11"
        Me.Sf11.Size = New System.Drawing.Size(60, 20)
        Me.Sf11.TabIndex = 35
        '
        'Faktlab11
        '
        Me.Faktlab11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Faktlab11.AutoSize = True
        Me.Faktlab11.Location = New System.Drawing.Point(3, 623)
        Me.Faktlab11.Name = "Faktlab11"
        Me.Faktlab11.Size = New System.Drawing.Size(33, 13)
        Me.Faktlab11.TabIndex = 34
        Me.Faktlab11.Text = ""
        '
        'Sf10
        '
        Me.Sf10.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Sf10.Location = New System.Drawing.Point(186, 584)
        Me.Sf10.Name = "Sf10"
        Me.Sf10.Size = New System.Drawing.Size(60, 20)
        Me.Sf10.TabIndex = 33
        '
        'Sf9
        '
        Me.Sf9.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Sf9.Location = New System.Drawing.Point(186, 548)
        Me.Sf9.Name = "Sf9"
        Me.Sf9.Size = New System.Drawing.Size(60, 20)
        Me.Sf9.TabIndex = 32
        '
        'Sf8
        '
        Me.Sf8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Sf8.Location = New System.Drawing.Point(186, 512)
        Me.Sf8.Name = "Sf8"
        Me.Sf8.Size = New System.Drawing.Size(60, 20)
        Me.Sf8.TabIndex = 31
        '
        'Sf7
        '
        Me.Sf7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Sf7.Location = New System.Drawing.Point(186, 476)
        Me.Sf7.Name = "Sf7"
        Me.Sf7.Size = New System.Drawing.Size(60, 20)
        Me.Sf7.TabIndex = 30
        '
        'Sf6
        '
        Me.Sf6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Sf6.Location = New System.Drawing.Point(186, 440)
        Me.Sf6.Name = "Sf6"
        Me.Sf6.Size = New System.Drawing.Size(60, 20)
        Me.Sf6.TabIndex = 29
        '
        'Sf5
        '
        Me.Sf5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Sf5.Location = New System.Drawing.Point(186, 404)
        Me.Sf5.Name = "Sf5"
        Me.Sf5.Size = New System.Drawing.Size(60, 20)
        Me.Sf5.TabIndex = 28
        '
        'Sf4
        '
        Me.Sf4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Sf4.Location = New System.Drawing.Point(186, 368)
        Me.Sf4.Name = "Sf4"
        Me.Sf4.Size = New System.Drawing.Size(60, 20)
        Me.Sf4.TabIndex = 27
        '
        'Sf3
        '
        Me.Sf3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Sf3.Location = New System.Drawing.Point(186, 332)
        Me.Sf3.Name = "Sf3"
        Me.Sf3.Size = New System.Drawing.Size(60, 20)
        Me.Sf3.TabIndex = 26
        '
        'Sf2
        '
        Me.Sf2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Sf2.Location = New System.Drawing.Point(186, 296)
        Me.Sf2.Name = "Sf2"
        Me.Sf2.Size = New System.Drawing.Size(60, 20)
        Me.Sf2.TabIndex = 25
        '
        'Sf1
        '
        Me.Sf1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Sf1.Location = New System.Drawing.Point(186, 260)
        Me.Sf1.Name = "Sf1"
        Me.Sf1.Size = New System.Drawing.Size(60, 20)
        Me.Sf1.TabIndex = 24
        '
        'B10EIN
        '
        Me.B10EIN.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.B10EIN.Location = New System.Drawing.Point(186, 224)
        Me.B10EIN.Name = "B10EIN"
        Me.B10EIN.Size = New System.Drawing.Size(60, 20)
        Me.B10EIN.TabIndex = 23
        '
        'B00EIN
        '
        Me.B00EIN.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.B00EIN.Location = New System.Drawing.Point(186, 188)
        Me.B00EIN.Name = "B00EIN"
        Me.B00EIN.Size = New System.Drawing.Size(60, 20)
        Me.B00EIN.TabIndex = 22
        '
        'YT
        '
        Me.YT.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.YT.Location = New System.Drawing.Point(186, 152)
        Me.YT.Name = "YT"
        Me.YT.Size = New System.Drawing.Size(60, 20)
        Me.YT.TabIndex = 21
        '
        'Gamma
        '
        Me.Gamma.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Gamma.Location = New System.Drawing.Point(186, 116)
        Me.Gamma.Name = "Gamma"
        Me.Gamma.Size = New System.Drawing.Size(60, 20)
        Me.Gamma.TabIndex = 20
        '
        'Beta
        '
        Me.Beta.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Beta.Location = New System.Drawing.Point(186, 80)
        Me.Beta.Name = "Beta"
        Me.Beta.Size = New System.Drawing.Size(60, 20)
        Me.Beta.TabIndex = 19
        '
        'Alpha
        '
        Me.Alpha.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Alpha.Location = New System.Drawing.Point(186, 44)
        Me.Alpha.Name = "Alpha"
        Me.Alpha.Size = New System.Drawing.Size(60, 20)
        Me.Alpha.TabIndex = 18
        '
        'LblAnzahlSaisonPerioden
        '
        Me.LblAnzahlSaisonPerioden.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblAnzahlSaisonPerioden.AutoSize = True
        Me.LblAnzahlSaisonPerioden.Location = New System.Drawing.Point(3, 11)
        Me.LblAnzahlSaisonPerioden.Name = "LblAnzahlSaisonPerioden"
        Me.LblAnzahlSaisonPerioden.Size = New System.Drawing.Size(83, 13)
        Me.LblAnzahlSaisonPerioden.TabIndex = 0
        Me.LblAnzahlSaisonPerioden.Text = ""
        '
        'LblAlpha
        '
        Me.LblAlpha.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblAlpha.AutoSize = True
        Me.LblAlpha.Location = New System.Drawing.Point(3, 47)
        Me.LblAlpha.Name = "LblAlpha"
        Me.LblAlpha.Size = New System.Drawing.Size(37, 13)
        Me.LblAlpha.TabIndex = 1
        Me.LblAlpha.Text = ""
        '
        'LblBeta
        '
        Me.LblBeta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblBeta.AutoSize = True
        Me.LblBeta.Location = New System.Drawing.Point(3, 83)
        Me.LblBeta.Name = "LblBeta"
        Me.LblBeta.Size = New System.Drawing.Size(32, 13)
        Me.LblBeta.TabIndex = 2
        Me.LblBeta.Text = ""
        '
        'LblGamma
        '
        Me.LblGamma.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblGamma.AutoSize = True
        Me.LblGamma.Location = New System.Drawing.Point(3, 119)
        Me.LblGamma.Name = "LblGamma"
        Me.LblGamma.Size = New System.Drawing.Size(46, 13)
        Me.LblGamma.TabIndex = 3
        Me.LblGamma.Text = ""
        '
        'LblBeobachtungswert
        '
        Me.LblBeobachtungswert.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblBeobachtungswert.AutoSize = True
        Me.LblBeobachtungswert.Location = New System.Drawing.Point(3, 155)
        Me.LblBeobachtungswert.Name = "LblBeobachtungswert"
        Me.LblBeobachtungswert.Size = New System.Drawing.Size(109, 13)
        Me.LblBeobachtungswert.TabIndex = 4
        Me.LblBeobachtungswert.Text = ""
        '
        'LblAchsenabschnitt
        '
        Me.LblAchsenabschnitt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblAchsenabschnitt.AutoSize = True
        Me.LblAchsenabschnitt.Location = New System.Drawing.Point(3, 191)
        Me.LblAchsenabschnitt.Name = "LblAchsenabschnitt"
        Me.LblAchsenabschnitt.Size = New System.Drawing.Size(101, 13)
        Me.LblAchsenabschnitt.TabIndex = 5
        Me.LblAchsenabschnitt.Text = ""
        '
        'LblSteigung
        '
        Me.LblSteigung.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblSteigung.AutoSize = True
        Me.LblSteigung.Location = New System.Drawing.Point(3, 227)
        Me.LblSteigung.Name = "LblSteigung"
        Me.LblSteigung.Size = New System.Drawing.Size(64, 13)
        Me.LblSteigung.TabIndex = 6
        Me.LblSteigung.Text = ""
        '
        'Faktlab1
        '
        Me.Faktlab1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Faktlab1.AutoSize = True
        Me.Faktlab1.Location = New System.Drawing.Point(3, 263)
        Me.Faktlab1.Name = "Faktlab1"
        Me.Faktlab1.Size = New System.Drawing.Size(27, 13)
        Me.Faktlab1.TabIndex = 7
        Me.Faktlab1.Text = ""
        '
        'Faktlab2
        '
        Me.Faktlab2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Faktlab2.AutoSize = True
        Me.Faktlab2.Location = New System.Drawing.Point(3, 299)
        Me.Faktlab2.Name = "Faktlab2"
        Me.Faktlab2.Size = New System.Drawing.Size(27, 13)
        Me.Faktlab2.TabIndex = 8
        Me.Faktlab2.Text = ""
        '
        'Faktlab3
        '
        Me.Faktlab3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Faktlab3.AutoSize = True
        Me.Faktlab3.Location = New System.Drawing.Point(3, 335)
        Me.Faktlab3.Name = "Faktlab3"
        Me.Faktlab3.Size = New System.Drawing.Size(27, 13)
        Me.Faktlab3.TabIndex = 9
        Me.Faktlab3.Text = ""
        '
        'Faktlab4
        '
        Me.Faktlab4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Faktlab4.AutoSize = True
        Me.Faktlab4.Location = New System.Drawing.Point(3, 371)
        Me.Faktlab4.Name = "Faktlab4"
        Me.Faktlab4.Size = New System.Drawing.Size(27, 13)
        Me.Faktlab4.TabIndex = 10
        Me.Faktlab4.Text = ""
        '
        'Faktlab5
        '
        Me.Faktlab5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Faktlab5.AutoSize = True
        Me.Faktlab5.Location = New System.Drawing.Point(3, 407)
        Me.Faktlab5.Name = "Faktlab5"
        Me.Faktlab5.Size = New System.Drawing.Size(27, 13)
        Me.Faktlab5.TabIndex = 11
        Me.Faktlab5.Text = ""
        '
        'Faktlab6
        '
        Me.Faktlab6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Faktlab6.AutoSize = True
        Me.Faktlab6.Location = New System.Drawing.Point(3, 443)
        Me.Faktlab6.Name = "Faktlab6"
        Me.Faktlab6.Size = New System.Drawing.Size(27, 13)
        Me.Faktlab6.TabIndex = 12
        Me.Faktlab6.Text = ""
        '
        'Faktlab7
        '
        Me.Faktlab7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Faktlab7.AutoSize = True
        Me.Faktlab7.Location = New System.Drawing.Point(3, 479)
        Me.Faktlab7.Name = "Faktlab7"
        Me.Faktlab7.Size = New System.Drawing.Size(27, 13)
        Me.Faktlab7.TabIndex = 13
        Me.Faktlab7.Text = ""
        '
        'Faktlab8
        '
        Me.Faktlab8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Faktlab8.AutoSize = True
        Me.Faktlab8.Location = New System.Drawing.Point(3, 515)
        Me.Faktlab8.Name = "Faktlab8"
        Me.Faktlab8.Size = New System.Drawing.Size(27, 13)
        Me.Faktlab8.TabIndex = 14
        Me.Faktlab8.Text = ""
        '
        'Faktlab9
        '
        Me.Faktlab9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Faktlab9.AutoSize = True
        Me.Faktlab9.Location = New System.Drawing.Point(3, 551)
        Me.Faktlab9.Name = "Faktlab9"
        Me.Faktlab9.Size = New System.Drawing.Size(27, 13)
        Me.Faktlab9.TabIndex = 15
        Me.Faktlab9.Text = ""
        '
        'Faktlab10
        '
        Me.Faktlab10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Faktlab10.AutoSize = True
        Me.Faktlab10.Location = New System.Drawing.Point(3, 587)
        Me.Faktlab10.Name = "Faktlab10"
        Me.Faktlab10.Size = New System.Drawing.Size(33, 13)
        Me.Faktlab10.TabIndex = 16
        Me.Faktlab10.Text = ""
        '
        'NZein
        '
        Me.NZein.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.NZein.Location = New System.Drawing.Point(186, 8)
        Me.NZein.Name = "NZein"
        Me.NZein.Size = New System.Drawing.Size(60, 20)
        Me.NZein.TabIndex = 17
        '
        'Faktlab12
        '
        Me.Faktlab12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Faktlab12.AutoSize = True
        Me.Faktlab12.Location = New System.Drawing.Point(3, 659)
        Me.Faktlab12.Name = "Faktlab12"
        Me.Faktlab12.Size = New System.Drawing.Size(33, 13)
        Me.Faktlab12.TabIndex = 36
        Me.Faktlab12.Text = ""
        '
        'Sf12
        '
        Me.Sf12.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Sf12.Location = New System.Drawing.Point(186, 656)
        Me.Sf12.Name = "Sf12"
        Me.Sf12.Size = New System.Drawing.Size(60, 20)
        Me.Sf12.TabIndex = 37
        '
        'ChartContextMenuStrip
        '
        Me.ChartContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveImageToolStripMenuItem, Me.CopyImageToolStripMenuItem, Me.PrintImageToolStripMenuItem})
        Me.ChartContextMenuStrip.Name = "ChartContextMenuStrip"
        Me.ChartContextMenuStrip.Size = New System.Drawing.Size(149, 70)
        '
        'SaveImageToolStripMenuItem
        '
        Me.SaveImageToolStripMenuItem.Name = "SaveImageToolStripMenuItem"
        Me.SaveImageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SaveImageToolStripMenuItem.Text = ""
        '
        'CopyImageToolStripMenuItem
        '
        Me.CopyImageToolStripMenuItem.Name = "CopyImageToolStripMenuItem"
        Me.CopyImageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.CopyImageToolStripMenuItem.Text = ""
        '
        'PrintImageToolStripMenuItem
        '
        Me.PrintImageToolStripMenuItem.Name = "PrintImageToolStripMenuItem"
        Me.PrintImageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PrintImageToolStripMenuItem.Text = ""
        Me.PrintImageToolStripMenuItem.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = ""
        '
        'GridContextMenuStrip
        '
        Me.GridContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.TeXClipboardToolStripMenuItem, Me.ExcelSaveToolStripMenuItem, Me.PrintToolStripMenuItem})
        Me.GridContextMenuStrip.Name = "GridContextMenuStrip"
        Me.GridContextMenuStrip.ShowImageMargin = False
        Me.GridContextMenuStrip.Size = New System.Drawing.Size(169, 92)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CopyToolStripMenuItem.Text = ""
        '
        'TeXClipboardToolStripMenuItem
        '
        Me.TeXClipboardToolStripMenuItem.Name = "TeXClipboardToolStripMenuItem"
        Me.TeXClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXClipboardToolStripMenuItem.Text = ""
        '
        'ExcelSaveToolStripMenuItem
        '
        Me.ExcelSaveToolStripMenuItem.Name = "ExcelSaveToolStripMenuItem"
        Me.ExcelSaveToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveToolStripMenuItem.Text = ""
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintToolStripMenuItem.Text = ""
        '
        'PlusMinusToolStripMenuItem
        '
        Me.PlusMinusToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlusToolStripMenuItem, Me.MinusToolStripMenuItem})
        Me.PlusMinusToolStripMenuItem.Name = "PlusMinusToolStripMenuItem"
        Me.PlusMinusToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.PlusMinusToolStripMenuItem.Text = ""
        '
        'PlusToolStripMenuItem
        '
        Me.PlusToolStripMenuItem.Name = "PlusToolStripMenuItem"
        Me.PlusToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.PlusToolStripMenuItem.Text = ""
        '
        'MinusToolStripMenuItem
        '
        Me.MinusToolStripMenuItem.Name = "MinusToolStripMenuItem"
        Me.MinusToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.MinusToolStripMenuItem.Text = ""
        '
        'Winters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1061, 765)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Winters"
        Me.Text = ""
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.FlexChart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.List2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.List1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ChartContextMenuStrip.ResumeLayout(False)
        Me.GridContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
