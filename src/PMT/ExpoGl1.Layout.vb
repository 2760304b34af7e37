Namespace PMT
Partial Public Class ExpoGl1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Top-level File menu, the first of three items on MenuStrip1; its dropdown holds Open, then
    ''' Save.
    ''' </summary>
    Friend WithEvents DateiMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OeffnenMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Starts hidden, so the File menu shows only Open until this item is made visible.
    ''' </summary>
    Friend WithEvents SpeichernMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Its dropdown lists four entries in a fixed order, each 270 pixels wide.
    ''' </summary>
    Friend WithEvents OptionenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SensitivitaetsanalyseMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' CheckOnClick is set, so each click flips Checked before any click handler runs.
    ''' </summary>
    Friend WithEvents Durchschnitte2OrdnungMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BinwidthPlusMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BinwidthMinusMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Third top-level item, placed directly on MenuStrip1 with no dropdown of its own.
    ''' </summary>
    Friend WithEvents EndeMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Sits in column 1, row 2 of TableLayoutPanel1, beside LblBeobachtungswert, with HScrollBar1
    ''' in column 3 of the same row.
    ''' </summary>
    Friend WithEvents YMinTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Sits in column 1, row 1, beside LblStartwert; Button1 spans rows 0 and 1 of column 3.
    ''' </summary>
    Friend WithEvents YStartTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' First of the three items on ContextMenuStrip2.
    ''' </summary>
    Friend WithEvents BildSpeichernMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Starts hidden, so the chart menu offers only save and copy.
    ''' </summary>
    Friend WithEvents BildDruckenMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' First of four items on ContextMenuStrip1, which hides its image margin.
    ''' </summary>
    Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TexClipboardMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelSaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Dim ElementSize2 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series2 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OeffnenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SensitivitaetsanalyseMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Durchschnitte2OrdnungMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BinwidthPlusMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BinwidthMinusMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.C1Sizer3 = New C1.Win.C1Sizer.C1Sizer()
        Me.C1FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.FlexChart2 = New C1.Win.Chart.FlexChart()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.C1Sizer2 = New C1.Win.C1Sizer.C1Sizer()
        Me.List2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.YMinTextBox = New System.Windows.Forms.TextBox()
        Me.YStartTextBox = New System.Windows.Forms.TextBox()
        Me.LblAlpha = New System.Windows.Forms.Label()
        Me.LblStartwert = New System.Windows.Forms.Label()
        Me.LblBeobachtungswert = New System.Windows.Forms.Label()
        Me.Alpha = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BildSpeichernMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildKopierenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildDruckenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TexClipboardMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.C1Sizer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer3.SuspendLayout()
        CType(Me.C1FlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlexChart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer2.SuspendLayout()
        CType(Me.List2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiMenuItem, Me.OptionenMenuItem, Me.EndeMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = ResolveResource(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(910, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = ResolveResource(58)
        '
        'DateiMenuItem
        '
        Me.DateiMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OeffnenMenuItem, Me.SpeichernMenuItem})
        Me.DateiMenuItem.Name = ResolveResource(82)
        Me.DateiMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiMenuItem.Text = ResolveResource(130)
        '
        'OeffnenMenuItem
        '
        Me.OeffnenMenuItem.Name = ResolveResource(146)
        Me.OeffnenMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.OeffnenMenuItem.Text = ResolveResource(196)
        '
        'SpeichernMenuItem
        '
        Me.SpeichernMenuItem.Name = ResolveResource(212)
        Me.SpeichernMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SpeichernMenuItem.Text = ResolveResource(268)
        Me.SpeichernMenuItem.Visible = False
        '
        'OptionenMenuItem
        '
        Me.OptionenMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SensitivitaetsanalyseMenuItem, Me.Durchschnitte2OrdnungMenuItem, Me.BinwidthPlusMenuItem, Me.BinwidthMinusMenuItem})
        Me.OptionenMenuItem.Name = ResolveResource(239896)
        Me.OptionenMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.OptionenMenuItem.Text = ResolveResource(41948)
        '
        'SensitivitaetsanalyseMenuItem
        '
        Me.SensitivitaetsanalyseMenuItem.Name = ResolveResource(70878)
        Me.SensitivitaetsanalyseMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.SensitivitaetsanalyseMenuItem.Text = ResolveResource(239922)
        '
        'Durchschnitte2OrdnungMenuItem
        '
        Me.Durchschnitte2OrdnungMenuItem.CheckOnClick = True
        Me.Durchschnitte2OrdnungMenuItem.Name = ResolveResource(239966)
        Me.Durchschnitte2OrdnungMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.Durchschnitte2OrdnungMenuItem.Text = ResolveResource(240064)
        '
        'BinwidthPlusMenuItem
        '
        Me.BinwidthPlusMenuItem.Name = ResolveResource(240136)
        Me.BinwidthPlusMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.BinwidthPlusMenuItem.Text = ResolveResource(140766)
        '
        'BinwidthMinusMenuItem
        '
        Me.BinwidthMinusMenuItem.Name = ResolveResource(240164)
        Me.BinwidthMinusMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.BinwidthMinusMenuItem.Text = ResolveResource(140800)
        '
        'EndeMenuItem
        '
        Me.EndeMenuItem.Name = ResolveResource(696)
        Me.EndeMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeMenuItem.Text = ResolveResource(742)
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.C1Sizer3)
        Me.C1Sizer1.Controls.Add(Me.FlexChart2)
        Me.C1Sizer1.Controls.Add(Me.FlexChart1)
        Me.C1Sizer1.Controls.Add(Me.C1Sizer2)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = ResolveResource(240194)
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = ResolveResource(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(910, 664)
        Me.C1Sizer1.TabIndex = 3
        SetSizerOption(Me.C1Sizer1, False)
        '
        'C1Sizer3
        '
        Me.C1Sizer3.Controls.Add(Me.C1FlexGrid1)
        Me.C1Sizer3.GridDefinition = ResolveResource(240482)
        Me.C1Sizer3.Location = New System.Drawing.Point(4, 118)
        Me.C1Sizer3.Name = ResolveResource(1248)
        Me.C1Sizer3.Size = New System.Drawing.Size(416, 227)
        Me.C1Sizer3.TabIndex = 9
        Me.C1Sizer3.Text = ResolveResource(1248)
        '
        'C1FlexGrid1
        '
        Me.C1FlexGrid1.ColumnInfo = ResolveResource(115380)
        Me.C1FlexGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1FlexGrid1.Location = New System.Drawing.Point(0, 0)
        Me.C1FlexGrid1.Name = ResolveResource(240604)
        Me.C1FlexGrid1.Size = New System.Drawing.Size(416, 227)
        Me.C1FlexGrid1.TabIndex = 8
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
        Me.FlexChart2.AxisX.GroupVisibilityLevel = 0
        Me.FlexChart2.AxisX.LabelMax = False
        Me.FlexChart2.AxisX.LabelMin = False
        Me.FlexChart2.AxisX.PlotAreaName = Nothing
        Me.FlexChart2.AxisX.Position = CType(3, C1.Chart.Position)
        Me.FlexChart2.AxisX.TimeUnit = CType(0, C1.Chart.TimeUnits)
        Me.FlexChart2.AxisY.AxisLine = False
        Me.FlexChart2.AxisY.Chart = Me.FlexChart2
        Me.FlexChart2.AxisY.DataSource = Nothing
        Me.FlexChart2.AxisY.GroupProvider = Nothing
        Me.FlexChart2.AxisY.GroupSeparator = CType(0, C1.Chart.AxisGroupSeparator)
        Me.FlexChart2.AxisY.GroupTitleAlignment = CType(0, C1.Chart.AxisLabelAlignment)
        Me.FlexChart2.AxisY.GroupVisibilityLevel = 0
        Me.FlexChart2.AxisY.LabelMax = False
        Me.FlexChart2.AxisY.LabelMin = False
        Me.FlexChart2.AxisY.MajorGrid = True
        Me.FlexChart2.AxisY.MajorTickMarks = CType(0, C1.Chart.TickMark)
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
        Me.FlexChart2.Location = New System.Drawing.Point(4, 349)
        Me.FlexChart2.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart2.Name = ResolveResource(27590)
        ElementSize1.SizeType = CType(0, C1.Chart.ElementSizeType)
        ElementSize1.Value = 70.0R
        Me.FlexChart2.Options.ClusterSize = ElementSize1
        Me.FlexChart2.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart2.SelectedSeries = Nothing
        Me.FlexChart2.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series1.DataLabel = Nothing
        Series1.Name = ResolveResource(1376)
        Series1.StackingGroup = -1
        Series1.Style.StrokeWidth = 2.0!
        Series1.Tooltip = Nothing
        Me.FlexChart2.Series.Add(Series1)
        Me.FlexChart2.Size = New System.Drawing.Size(416, 311)
        Me.FlexChart2.TabIndex = 7
        Me.FlexChart2.Text = ResolveResource(27590)
        Me.FlexChart2.ToolTip.Content = ResolveResource(1396)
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
        Me.FlexChart1.AxisX.GroupVisibilityLevel = 0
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
        Me.FlexChart1.AxisY.GroupVisibilityLevel = 0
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
        Me.FlexChart1.Legend.ItemMaxWidth = 0
        Me.FlexChart1.Legend.Orientation = CType(0, C1.Chart.Orientation)
        Me.FlexChart1.Legend.Position = CType(1, C1.Chart.Position)
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = CType(0, C1.Chart.LegendScrollBars)
        Me.FlexChart1.Legend.TextWrapping = CType(0, C1.Chart.TextWrapping)
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(424, 118)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = ResolveResource(1352)
        ElementSize2.SizeType = CType(0, C1.Chart.ElementSizeType)
        ElementSize2.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = ElementSize2
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series2.DataLabel = Nothing
        Series2.Name = ResolveResource(1376)
        Series2.StackingGroup = -1
        Series2.Style.StrokeWidth = 2.0!
        Series2.Tooltip = Nothing
        Me.FlexChart1.Series.Add(Series2)
        Me.FlexChart1.Size = New System.Drawing.Size(482, 542)
        Me.FlexChart1.TabIndex = 6
        Me.FlexChart1.Text = ResolveResource(1352)
        Me.FlexChart1.ToolTip.Content = ResolveResource(1396)
        '
        'C1Sizer2
        '
        Me.C1Sizer2.Controls.Add(Me.List2)
        Me.C1Sizer2.GridDefinition = ResolveResource(240630)
        Me.C1Sizer2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer2.Location = New System.Drawing.Point(424, 4)
        Me.C1Sizer2.Name = ResolveResource(4914)
        Me.C1Sizer2.Size = New System.Drawing.Size(482, 110)
        Me.C1Sizer2.TabIndex = 4
        SetSizerOption(Me.C1Sizer2, False)
        '
        'List2
        '
        Me.List2.ColumnInfo = ResolveResource(1268)
        Me.List2.Location = New System.Drawing.Point(4, 4)
        Me.List2.Margin = New System.Windows.Forms.Padding(2)
        Me.List2.Name = ResolveResource(20636)
        Me.List2.Size = New System.Drawing.Size(474, 102)
        Me.List2.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.YMinTextBox, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.YStartTextBox, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAlpha, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblStartwert, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblBeobachtungswert, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Alpha, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.HScrollBar1, 3, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = ResolveResource(954)
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(416, 110)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'YMinTextBox
        '
        Me.YMinTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.YMinTextBox.Location = New System.Drawing.Point(118, 80)
        Me.YMinTextBox.Name = ResolveResource(56968)
        Me.YMinTextBox.Size = New System.Drawing.Size(50, 20)
        Me.YMinTextBox.TabIndex = 5
        '
        'YStartTextBox
        '
        Me.YStartTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.YStartTextBox.Location = New System.Drawing.Point(118, 44)
        Me.YStartTextBox.Name = ResolveResource(240806)
        Me.YStartTextBox.Size = New System.Drawing.Size(50, 20)
        Me.YStartTextBox.TabIndex = 4
        '
        'LblAlpha
        '
        Me.LblAlpha.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblAlpha.AutoSize = True
        Me.LblAlpha.Location = New System.Drawing.Point(3, 11)
        Me.LblAlpha.Name = ResolveResource(116634)
        Me.LblAlpha.Size = New System.Drawing.Size(37, 13)
        Me.LblAlpha.TabIndex = 0
        Me.LblAlpha.Text = ResolveResource(56760)
        '
        'LblStartwert
        '
        Me.LblStartwert.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblStartwert.AutoSize = True
        Me.LblStartwert.Location = New System.Drawing.Point(3, 47)
        Me.LblStartwert.Name = ResolveResource(240814)
        Me.LblStartwert.Size = New System.Drawing.Size(74, 13)
        Me.LblStartwert.TabIndex = 1
        Me.LblStartwert.Text = ResolveResource(240842)
        '
        'LblBeobachtungswert
        '
        Me.LblBeobachtungswert.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblBeobachtungswert.AutoSize = True
        Me.LblBeobachtungswert.Location = New System.Drawing.Point(3, 83)
        Me.LblBeobachtungswert.Name = ResolveResource(56882)
        Me.LblBeobachtungswert.Size = New System.Drawing.Size(109, 13)
        Me.LblBeobachtungswert.TabIndex = 2
        Me.LblBeobachtungswert.Text = ResolveResource(56924)
        '
        'Alpha
        '
        Me.Alpha.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Alpha.Location = New System.Drawing.Point(118, 8)
        Me.Alpha.Name = ResolveResource(56868)
        Me.Alpha.Size = New System.Drawing.Size(50, 20)
        Me.Alpha.TabIndex = 3
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(194, 3)
        Me.Button1.Name = ResolveResource(5022)
        Me.TableLayoutPanel1.SetRowSpan(Me.Button1, 2)
        Me.Button1.Size = New System.Drawing.Size(100, 30)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = ResolveResource(180358)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HScrollBar1.Location = New System.Drawing.Point(191, 80)
        Me.HScrollBar1.Name = ResolveResource(27992)
        Me.HScrollBar1.Size = New System.Drawing.Size(81, 19)
        Me.HScrollBar1.TabIndex = 7
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernMenuItem, Me.BildKopierenMenuItem, Me.BildDruckenMenuItem})
        Me.ContextMenuStrip2.Name = ResolveResource(1414)
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        '
        'BildSpeichernMenuItem
        '
        Me.BildSpeichernMenuItem.Name = ResolveResource(1452)
        Me.BildSpeichernMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildSpeichernMenuItem.Text = ResolveResource(1516)
        '
        'BildKopierenMenuItem
        '
        Me.BildKopierenMenuItem.Name = ResolveResource(1548)
        Me.BildKopierenMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildKopierenMenuItem.Text = ResolveResource(1610)
        '
        'BildDruckenMenuItem
        '
        Me.BildDruckenMenuItem.Name = ResolveResource(1640)
        Me.BildDruckenMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildDruckenMenuItem.Text = ResolveResource(1700)
        Me.BildDruckenMenuItem.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = ResolveResource(5114)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem, Me.TexClipboardMenuItem, Me.ExcelSaveMenuItem, Me.PrintMenuItem})
        Me.ContextMenuStrip1.Name = ResolveResource(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = ResolveResource(1766)
        Me.CopyMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CopyMenuItem.Text = ResolveResource(1820)
        '
        'TexClipboardMenuItem
        '
        Me.TexClipboardMenuItem.Name = ResolveResource(1840)
        Me.TexClipboardMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TexClipboardMenuItem.Text = ResolveResource(1920)
        '
        'ExcelSaveMenuItem
        '
        Me.ExcelSaveMenuItem.Name = ResolveResource(1966)
        Me.ExcelSaveMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveMenuItem.Text = ResolveResource(2042)
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = ResolveResource(2088)
        Me.PrintMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintMenuItem.Text = ResolveResource(2140)
        '
        'ExpoGl1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(910, 688)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = ResolveResource(240878)
        Me.Text = ResolveResource(240896)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.C1Sizer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer3.ResumeLayout(False)
        CType(Me.C1FlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlexChart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer2.ResumeLayout(False)
        CType(Me.List2, System.ComponentModel.ISupportInitialize).EndInit()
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
