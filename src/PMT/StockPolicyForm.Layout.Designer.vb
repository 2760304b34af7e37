Namespace PMT
Partial Class StockPolicyForm
    Inherits System.Windows.Forms.Form

    'NOTA: le procedure che seguono sono richieste da Progettazione Windows Form
    'Possono essere modificate in Progettazione Windows Form.  
    'Non modificarle nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Dim ElementSize2 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series2 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.FlexChart2 = New C1.Win.Chart.FlexChart()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.List1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.List2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ServTextBox = New System.Windows.Forms.TextBox()
        Me.SetupTextBox = New System.Windows.Forms.TextBox()
        Me.HoldTextBox = New System.Windows.Forms.TextBox()
        Me.EvaluationLeft = New System.Windows.Forms.TextBox()
        Me.ServiceRight = New System.Windows.Forms.TextBox()
        Me.DemandLabel = New System.Windows.Forms.Label()
        Me.SigmaLabel = New System.Windows.Forms.Label()
        Me.LeadtimeLabel = New System.Windows.Forms.Label()
        Me.HoldingCostLabel = New System.Windows.Forms.Label()
        Me.SetupCostLabel = New System.Windows.Forms.Label()
        Me.ServiceLevelLabel = New System.Windows.Forms.Label()
        Me.EvaluationRight = New System.Windows.Forms.TextBox()
        Me.OrderQuantityCheckBox = New System.Windows.Forms.CheckBox()
        Me.ReorderPointCheckBox = New System.Windows.Forms.CheckBox()
        Me.DeficitCheckBox = New System.Windows.Forms.CheckBox()
        Me.OrderQuantityTextBox = New System.Windows.Forms.TextBox()
        Me.ReorderPointTextBox = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.SaveBuildMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyBuildMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintBuildMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TablesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MissingMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteTeXMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.FlexChart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.List2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.FlexChart2)
        Me.C1Sizer1.Controls.Add(Me.FlexChart1)
        Me.C1Sizer1.Controls.Add(Me.List1)
        Me.C1Sizer1.Controls.Add(Me.List2)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = LookupResource(279640)
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = LookupResource(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(788, 719)
        Me.C1Sizer1.TabIndex = 0
        Me.C1Sizer1.TabStop = False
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
        Me.FlexChart2.AxisY.Position = C1.Chart.Position.Left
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
        Me.FlexChart2.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Show
        Me.FlexChart2.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OutsidePlotArea
        Me.FlexChart2.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.FlexChart2.Legend.ItemMaxWidth = 0
        Me.FlexChart2.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart2.Legend.Position = C1.Chart.Position.Right
        Me.FlexChart2.Legend.Reversed = False
        Me.FlexChart2.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart2.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart2.Legend.Title = Nothing
        Me.FlexChart2.Location = New System.Drawing.Point(404, 335)
        Me.FlexChart2.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart2.Name = LookupResource(27590)
        ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize1.Value = 70.0R
        Me.FlexChart2.Options.ClusterSize = ElementSize1
        Me.FlexChart2.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart2.SelectedSeries = Nothing
        Me.FlexChart2.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series1.DataLabel = Nothing
        Series1.Name = LookupResource(1376)
        Series1.StackingGroup = -1
        Series1.Style.StrokeWidth = 2.0!
        Series1.Tooltip = Nothing
        Me.FlexChart2.Series.Add(Series1)
        Me.FlexChart2.Size = New System.Drawing.Size(380, 380)
        Me.FlexChart2.TabIndex = 7
        Me.FlexChart2.Text = LookupResource(27590)
        Me.FlexChart2.ToolTip.Content = LookupResource(1396)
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
        Me.FlexChart1.AxisY.Position = C1.Chart.Position.Left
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
        Me.FlexChart1.Legend.Position = C1.Chart.Position.Right
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(404, 335)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = LookupResource(1352)
        ElementSize2.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize2.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = ElementSize2
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series2.DataLabel = Nothing
        Series2.Name = LookupResource(1376)
        Series2.StackingGroup = -1
        Series2.Style.StrokeWidth = 2.0!
        Series2.Tooltip = Nothing
        Me.FlexChart1.Series.Add(Series2)
        Me.FlexChart1.Size = New System.Drawing.Size(380, 380)
        Me.FlexChart1.TabIndex = 6
        Me.FlexChart1.Text = LookupResource(1352)
        Me.FlexChart1.ToolTip.Content = LookupResource(1396)
        '
        'List1
        '
        Me.List1.AllowEditing = False
        Me.List1.ColumnInfo = LookupResource(1268)
        Me.List1.Location = New System.Drawing.Point(4, 335)
        Me.List1.Margin = New System.Windows.Forms.Padding(2)
        Me.List1.Name = LookupResource(32502)
        Me.List1.Size = New System.Drawing.Size(396, 380)
        Me.List1.TabIndex = 5
        '
        'List2
        '
        Me.List2.ColumnInfo = LookupResource(1268)
        Me.List2.Location = New System.Drawing.Point(404, 4)
        Me.List2.Margin = New System.Windows.Forms.Padding(2)
        Me.List2.Name = LookupResource(32454)
        Me.List2.Size = New System.Drawing.Size(380, 327)
        Me.List2.TabIndex = 4
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.ServTextBox, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.SetupTextBox, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.HoldTextBox, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.EvaluationLeft, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ServiceRight, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.DemandLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.SigmaLabel, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LeadtimeLabel, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.HoldingCostLabel, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.SetupCostLabel, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ServiceLevelLabel, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.EvaluationRight, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OrderQuantityCheckBox, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ReorderPointCheckBox, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.DeficitCheckBox, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.OrderQuantityTextBox, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ReorderPointTextBox, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = LookupResource(954)
        Me.TableLayoutPanel1.RowCount = 10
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
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(396, 327)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ServTextBox
        '
        Me.ServTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ServTextBox.Location = New System.Drawing.Point(167, 188)
        Me.ServTextBox.Name = LookupResource(278556)
        Me.ServTextBox.Size = New System.Drawing.Size(64, 20)
        Me.ServTextBox.TabIndex = 11
        '
        'SetupTextBox
        '
        Me.SetupTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SetupTextBox.Location = New System.Drawing.Point(167, 152)
        Me.SetupTextBox.Name = LookupResource(278568)
        Me.SetupTextBox.Size = New System.Drawing.Size(64, 20)
        Me.SetupTextBox.TabIndex = 10
        '
        'HoldTextBox
        '
        Me.HoldTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HoldTextBox.Location = New System.Drawing.Point(167, 116)
        Me.HoldTextBox.Name = LookupResource(278582)
        Me.HoldTextBox.Size = New System.Drawing.Size(64, 20)
        Me.HoldTextBox.TabIndex = 9
        '
        'EvaluationLeft
        '
        Me.EvaluationLeft.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.EvaluationLeft.Location = New System.Drawing.Point(167, 80)
        Me.EvaluationLeft.Name = LookupResource(279926)
        Me.EvaluationLeft.Size = New System.Drawing.Size(64, 20)
        Me.EvaluationLeft.TabIndex = 8
        '
        'ServiceRight
        '
        Me.ServiceRight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ServiceRight.Location = New System.Drawing.Point(167, 44)
        Me.ServiceRight.Name = LookupResource(279936)
        Me.ServiceRight.Size = New System.Drawing.Size(64, 20)
        Me.ServiceRight.TabIndex = 7
        '
        'DemandLabel
        '
        Me.DemandLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DemandLabel.AutoSize = True
        Me.DemandLabel.Location = New System.Drawing.Point(3, 11)
        Me.DemandLabel.Name = LookupResource(278594)
        Me.DemandLabel.Size = New System.Drawing.Size(158, 13)
        Me.DemandLabel.TabIndex = 0
        Me.DemandLabel.Text = LookupResource(279946)
        '
        'SigmaLabel
        '
        Me.SigmaLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SigmaLabel.AutoSize = True
        Me.SigmaLabel.Location = New System.Drawing.Point(3, 47)
        Me.SigmaLabel.Name = LookupResource(280008)
        Me.SigmaLabel.Size = New System.Drawing.Size(52, 13)
        Me.SigmaLabel.TabIndex = 1
        Me.SigmaLabel.Text = LookupResource(280028)
        '
        'LeadtimeLabel
        '
        Me.LeadtimeLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LeadtimeLabel.AutoSize = True
        Me.LeadtimeLabel.Location = New System.Drawing.Point(3, 83)
        Me.LeadtimeLabel.Name = LookupResource(280050)
        Me.LeadtimeLabel.Size = New System.Drawing.Size(148, 13)
        Me.LeadtimeLabel.TabIndex = 2
        Me.LeadtimeLabel.Text = LookupResource(280076)
        '
        'HoldingCostLabel
        '
        Me.HoldingCostLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HoldingCostLabel.AutoSize = True
        Me.HoldingCostLabel.Location = New System.Drawing.Point(3, 119)
        Me.HoldingCostLabel.Name = LookupResource(278740)
        Me.HoldingCostLabel.Size = New System.Drawing.Size(104, 13)
        Me.HoldingCostLabel.TabIndex = 3
        Me.HoldingCostLabel.Text = LookupResource(278772)
        '
        'SetupCostLabel
        '
        Me.SetupCostLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SetupCostLabel.AutoSize = True
        Me.SetupCostLabel.Location = New System.Drawing.Point(3, 155)
        Me.SetupCostLabel.Name = LookupResource(278816)
        Me.SetupCostLabel.Size = New System.Drawing.Size(109, 13)
        Me.SetupCostLabel.TabIndex = 4
        Me.SetupCostLabel.Text = LookupResource(278844)
        '
        'ServiceLevelLabel
        '
        Me.ServiceLevelLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ServiceLevelLabel.AutoSize = True
        Me.ServiceLevelLabel.Location = New System.Drawing.Point(3, 191)
        Me.ServiceLevelLabel.Name = LookupResource(278894)
        Me.ServiceLevelLabel.Size = New System.Drawing.Size(73, 13)
        Me.ServiceLevelLabel.TabIndex = 5
        Me.ServiceLevelLabel.Text = LookupResource(278928)
        '
        'EvaluationRight
        '
        Me.EvaluationRight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.EvaluationRight.Location = New System.Drawing.Point(167, 8)
        Me.EvaluationRight.Name = LookupResource(278960)
        Me.EvaluationRight.Size = New System.Drawing.Size(64, 20)
        Me.EvaluationRight.TabIndex = 6
        '
        'OrderQuantityCheckBox
        '
        Me.OrderQuantityCheckBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OrderQuantityCheckBox.AutoSize = True
        Me.OrderQuantityCheckBox.Location = New System.Drawing.Point(3, 225)
        Me.OrderQuantityCheckBox.Name = LookupResource(279098)
        Me.OrderQuantityCheckBox.Size = New System.Drawing.Size(136, 17)
        Me.OrderQuantityCheckBox.TabIndex = 12
        Me.OrderQuantityCheckBox.Text = LookupResource(279132)
        Me.OrderQuantityCheckBox.UseVisualStyleBackColor = True
        '
        'ReorderPointCheckBox
        '
        Me.ReorderPointCheckBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ReorderPointCheckBox.AutoSize = True
        Me.ReorderPointCheckBox.Location = New System.Drawing.Point(3, 261)
        Me.ReorderPointCheckBox.Name = LookupResource(279212)
        Me.ReorderPointCheckBox.Size = New System.Drawing.Size(131, 17)
        Me.ReorderPointCheckBox.TabIndex = 13
        Me.ReorderPointCheckBox.Text = LookupResource(279246)
        Me.ReorderPointCheckBox.UseVisualStyleBackColor = True
        '
        'DeficitCheckBox
        '
        Me.DeficitCheckBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DeficitCheckBox.AutoSize = True
        Me.DeficitCheckBox.Location = New System.Drawing.Point(3, 297)
        Me.DeficitCheckBox.Name = LookupResource(280138)
        Me.DeficitCheckBox.Size = New System.Drawing.Size(133, 17)
        Me.DeficitCheckBox.TabIndex = 14
        Me.DeficitCheckBox.Text = LookupResource(280162)
        Me.DeficitCheckBox.UseVisualStyleBackColor = True
        '
        'OrderQuantityTextBox
        '
        Me.OrderQuantityTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OrderQuantityTextBox.Location = New System.Drawing.Point(167, 224)
        Me.OrderQuantityTextBox.Name = LookupResource(279180)
        Me.OrderQuantityTextBox.Size = New System.Drawing.Size(64, 20)
        Me.OrderQuantityTextBox.TabIndex = 15
        '
        'ReorderPointTextBox
        '
        Me.ReorderPointTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ReorderPointTextBox.Location = New System.Drawing.Point(167, 260)
        Me.ReorderPointTextBox.Name = LookupResource(280214)
        Me.ReorderPointTextBox.Size = New System.Drawing.Size(64, 20)
        Me.ReorderPointTextBox.TabIndex = 16
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button1.Location = New System.Drawing.Point(257, 3)
        Me.Button1.Name = LookupResource(5022)
        Me.Button1.Size = New System.Drawing.Size(100, 30)
        Me.Button1.TabIndex = 17
        Me.Button1.Text = LookupResource(32438)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveBuildMenuItem, Me.CopyBuildMenuItem, Me.PrintBuildMenuItem})
        Me.ContextMenuStrip2.Name = LookupResource(1414)
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        '
        'SaveBuildMenuItem
        '
        Me.SaveBuildMenuItem.Name = LookupResource(1452)
        Me.SaveBuildMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SaveBuildMenuItem.Text = LookupResource(1516)
        '
        'CopyBuildMenuItem
        '
        Me.CopyBuildMenuItem.Name = LookupResource(1548)
        Me.CopyBuildMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.CopyBuildMenuItem.Text = LookupResource(1610)
        '
        'PrintBuildMenuItem
        '
        Me.PrintBuildMenuItem.Name = LookupResource(1640)
        Me.PrintBuildMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PrintBuildMenuItem.Text = LookupResource(1700)
        Me.PrintBuildMenuItem.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.OptionsMenuItem, Me.EndMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = LookupResource(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(788, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = LookupResource(58)
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenMenuItem, Me.SaveMenuItem})
        Me.FileMenuItem.Name = LookupResource(82)
        Me.FileMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.FileMenuItem.Text = LookupResource(130)
        '
        'OpenMenuItem
        '
        Me.OpenMenuItem.Name = LookupResource(146)
        Me.OpenMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.OpenMenuItem.Text = LookupResource(2662)
        '
        'SaveMenuItem
        '
        Me.SaveMenuItem.Name = LookupResource(212)
        Me.SaveMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SaveMenuItem.Text = LookupResource(2680)
        '
        'OptionsMenuItem
        '
        Me.OptionsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TablesMenuItem, Me.MissingMenuItem})
        Me.OptionsMenuItem.Name = LookupResource(41894)
        Me.OptionsMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.OptionsMenuItem.Text = LookupResource(3420)
        '
        'TablesMenuItem
        '
        Me.TablesMenuItem.Name = LookupResource(280246)
        Me.TablesMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.TablesMenuItem.Text = LookupResource(145346)
        '
        'MissingMenuItem
        '
        Me.MissingMenuItem.Name = LookupResource(280300)
        Me.MissingMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.MissingMenuItem.Text = LookupResource(145382)
        '
        'EndMenuItem
        '
        Me.EndMenuItem.Name = LookupResource(696)
        Me.EndMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndMenuItem.Text = LookupResource(742)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem, Me.PasteTeXMenuItem, Me.ExcelSaveMenuItem, Me.PrintMenuItem})
        Me.ContextMenuStrip1.Name = LookupResource(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = LookupResource(1766)
        Me.CopyMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CopyMenuItem.Text = LookupResource(1820)
        '
        'PasteTeXMenuItem
        '
        Me.PasteTeXMenuItem.Name = LookupResource(1840)
        Me.PasteTeXMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PasteTeXMenuItem.Text = LookupResource(1920)
        '
        'ExcelSaveMenuItem
        '
        Me.ExcelSaveMenuItem.Name = LookupResource(1966)
        Me.ExcelSaveMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveMenuItem.Text = LookupResource(2042)
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = LookupResource(2088)
        Me.PrintMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintMenuItem.Text = LookupResource(2140)
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = LookupResource(5114)
        '
        'StockPolicyForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(788, 743)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = LookupResource(250056)
        Me.Text = LookupResource(280352)
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.FlexChart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.List2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
