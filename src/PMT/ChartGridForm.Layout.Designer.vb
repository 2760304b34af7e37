Namespace PMT
Partial Public Class ChartGridForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim elementSize2 As New C1.Chart.ElementSize()
        Dim dataSeries2 As New C1.Win.Chart.Series()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.EndMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GridSizer = New C1.Win.C1Sizer.C1Sizer()
        Me.MainLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NetPriceBox = New System.Windows.Forms.TextBox()
        Me.NetTotalBox = New System.Windows.Forms.TextBox()
        Me.ProductCountLabel = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.YearBox = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ChartSizer = New C1.Win.C1Sizer.C1Sizer()
        Me.ItemGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ResultGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.FormatGrid2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PreviewGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SaveImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveDialog = New System.Windows.Forms.SaveFileDialog()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainMenu.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridSizer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GridSizer.SuspendLayout()
        Me.MainLayoutPanel.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.ChartSizer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ChartSizer.SuspendLayout()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.FormatGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PreviewGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EndMenuItem})
        Me.MainMenu.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu.Name = "MainMenu"
        Me.MainMenu.Size = New System.Drawing.Size(949, 24)
        Me.MainMenu.TabIndex = 0
        Me.MainMenu.Text = "MainMenu"
        '
        'EndMenuItem
        '
        Me.EndMenuItem.Name = "EndMenuItem"
        Me.EndMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndMenuItem.Text = ""
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'GridSizer
        '
        Me.GridSizer.Controls.Add(Me.MainLayoutPanel)
        Me.GridSizer.Controls.Add(Me.TabControl1)
        Me.GridSizer.Controls.Add(Me.GroupBox2)
        Me.GridSizer.Controls.Add(Me.GroupBox1)
        Me.GridSizer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridSizer.GridDefinition = "0.268817204301075:False:False;0.752688172043011:False:True;"
        Me.GridSizer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.GridSizer.Location = New System.Drawing.Point(0, 24)
        Me.GridSizer.Name = "GridSizer"
        Me.GridSizer.Size = New System.Drawing.Size(949, 657)
        Me.GridSizer.TabIndex = 1
        Me.GridSizer.TabStop = False
        '
        'MainLayoutPanel
        '
        Me.MainLayoutPanel.ColumnCount = 4
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayoutPanel.Controls.Add(Me.Label3, 0, 2)
        Me.MainLayoutPanel.Controls.Add(Me.NetPriceBox, 1, 0)
        Me.MainLayoutPanel.Controls.Add(Me.NetTotalBox, 1, 1)
        Me.MainLayoutPanel.Controls.Add(Me.ProductCountLabel, 0, 0)
        Me.MainLayoutPanel.Controls.Add(Me.Label2, 0, 1)
        Me.MainLayoutPanel.Controls.Add(Me.YearBox, 1, 2)
        Me.MainLayoutPanel.Controls.Add(Me.Button1, 3, 0)
        Me.MainLayoutPanel.Location = New System.Drawing.Point(4, 4)
        Me.MainLayoutPanel.Name = "MainLayoutPanel"
        Me.MainLayoutPanel.RowCount = 4
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayoutPanel.Size = New System.Drawing.Size(453, 113)
        Me.MainLayoutPanel.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(161, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = ""
        '
        'NetPriceBox
        '
        Me.NetPriceBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NetPriceBox.Location = New System.Drawing.Point(170, 8)
        Me.NetPriceBox.Name = "NetPriceBox"
        Me.NetPriceBox.Size = New System.Drawing.Size(31, 20)
        Me.NetPriceBox.TabIndex = 0
        '
        'NetTotalBox
        '
        Me.NetTotalBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NetTotalBox.Location = New System.Drawing.Point(170, 44)
        Me.NetTotalBox.Name = "NetTotalBox"
        Me.NetTotalBox.Size = New System.Drawing.Size(31, 20)
        Me.NetTotalBox.TabIndex = 1
        '
        'ProductCountLabel
        '
        Me.ProductCountLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ProductCountLabel.AutoSize = True
        Me.ProductCountLabel.Location = New System.Drawing.Point(3, 11)
        Me.ProductCountLabel.Name = "ProductCountLabel"
        Me.ProductCountLabel.Size = New System.Drawing.Size(132, 13)
        Me.ProductCountLabel.TabIndex = 2
        Me.ProductCountLabel.Text = ""
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = ""
        '
        'YearBox
        '
        Me.YearBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.YearBox.Location = New System.Drawing.Point(170, 80)
        Me.YearBox.Name = "YearBox"
        Me.YearBox.Size = New System.Drawing.Size(31, 20)
        Me.YearBox.TabIndex = 5
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button1.Location = New System.Drawing.Point(247, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(76, 30)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Nuevo"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(4, 309)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(941, 344)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ChartSizer)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(933, 318)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Recursos"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ChartSizer
        '
        Me.ChartSizer.Controls.Add(Me.ItemGrid)
        Me.ChartSizer.Controls.Add(Me.ResultGrid)
        Me.ChartSizer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartSizer.GridDefinition = ""
        Me.ChartSizer.Location = New System.Drawing.Point(3, 3)
        Me.ChartSizer.Margin = New System.Windows.Forms.Padding(2)
        Me.ChartSizer.Name = "ChartSizer"
        Me.ChartSizer.Padding = New System.Windows.Forms.Padding(3)
        Me.ChartSizer.Size = New System.Drawing.Size(927, 312)
        Me.ChartSizer.TabIndex = 1
        Me.ChartSizer.Text = "ChartSizer"
        '
        'ItemGrid
        '
        Me.ItemGrid.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.ItemGrid.Location = New System.Drawing.Point(635, 3)
        Me.ItemGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.ItemGrid.Name = "ItemGrid"
        Me.ItemGrid.Size = New System.Drawing.Size(289, 306)
        Me.ItemGrid.TabIndex = 2
        '
        'ResultGrid
        '
        Me.ResultGrid.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.ResultGrid.Location = New System.Drawing.Point(3, 3)
        Me.ResultGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.ResultGrid.Name = "ResultGrid"
        Me.ResultGrid.Size = New System.Drawing.Size(628, 306)
        Me.ResultGrid.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.FlexChart1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(933, 318)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Horas Hombre"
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
        Me.FlexChart1.AxisY.Position = C1.Chart.Position.Left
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
        Me.FlexChart1.Legend.Position = C1.Chart.Position.Top
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(3, 3)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = "FlexChart1"
        elementSize2.SizeType = C1.Chart.ElementSizeType.Percentage
        elementSize2.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = elementSize2
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        dataSeries2.DataLabel = Nothing
        dataSeries2.Name = ""
        dataSeries2.StackingGroup = -1
        dataSeries2.Style.StrokeWidth = 2.0!
        dataSeries2.Tooltip = Nothing
        Me.FlexChart1.Series.Add(dataSeries2)
        Me.FlexChart1.Size = New System.Drawing.Size(927, 312)
        Me.FlexChart1.TabIndex = 1
        Me.FlexChart1.Text = "FlexChart1"
        Me.FlexChart1.ToolTip.Content = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.FormatGrid2)
        Me.GroupBox2.Location = New System.Drawing.Point(461, 121)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(484, 184)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Internacional"
        '
        'FormatGrid2
        '
        Me.FormatGrid2.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.FormatGrid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FormatGrid2.Location = New System.Drawing.Point(3, 16)
        Me.FormatGrid2.Margin = New System.Windows.Forms.Padding(2)
        Me.FormatGrid2.Name = "FormatGrid2"
        Me.FormatGrid2.Size = New System.Drawing.Size(478, 165)
        Me.FormatGrid2.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PreviewGrid)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 121)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(453, 184)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Moneda Local"
        '
        'PreviewGrid
        '
        Me.PreviewGrid.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.PreviewGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PreviewGrid.Location = New System.Drawing.Point(3, 16)
        Me.PreviewGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.PreviewGrid.Name = "PreviewGrid"
        Me.PreviewGrid.Size = New System.Drawing.Size(447, 165)
        Me.PreviewGrid.TabIndex = 0
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveImageMenuItem, Me.CopyImageMenuItem, Me.PrintImageMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        '
        'SaveImageMenuItem
        '
        Me.SaveImageMenuItem.Name = "SaveImageMenuItem"
        Me.SaveImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SaveImageMenuItem.Text = ""
        '
        'CopyImageMenuItem
        '
        Me.CopyImageMenuItem.Name = "CopyImageMenuItem"
        Me.CopyImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.CopyImageMenuItem.Text = ""
        '
        'PrintImageMenuItem
        '
        Me.PrintImageMenuItem.Name = "PrintImageMenuItem"
        Me.PrintImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PrintImageMenuItem.Text = ""
        Me.PrintImageMenuItem.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem, Me.TeXFormatMenuItem, Me.ExcelExportMenuItem, Me.PrintMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = "CopyMenuItem"
        Me.CopyMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CopyMenuItem.Text = ""
        '
        'TeXFormatMenuItem
        '
        Me.TeXFormatMenuItem.Name = "TeXFormatMenuItem"
        Me.TeXFormatMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatMenuItem.Text = ""
        '
        'ExcelExportMenuItem
        '
        Me.ExcelExportMenuItem.Name = "ExcelExportMenuItem"
        Me.ExcelExportMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelExportMenuItem.Text = ""
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = "PrintMenuItem"
        Me.PrintMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintMenuItem.Text = ""
        '
        'ChartGridForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(949, 681)
        Me.Controls.Add(Me.GridSizer)
        Me.Controls.Add(Me.MainMenu)
        Me.MainMenuStrip = Me.MainMenu
        Me.Name = "ChartGridForm"
        Me.Text = "ChartGridForm"
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridSizer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GridSizer.ResumeLayout(False)
        Me.MainLayoutPanel.ResumeLayout(False)
        Me.MainLayoutPanel.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.ChartSizer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ChartSizer.ResumeLayout(False)
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.FormatGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PreviewGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents EndMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridSizer As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents MainLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents NetPriceBox As System.Windows.Forms.TextBox
    Friend WithEvents NetTotalBox As System.Windows.Forms.TextBox
    Friend WithEvents ProductCountLabel As System.Windows.Forms.Label
    Friend WithEvents YearBox As System.Windows.Forms.TextBox
    Friend WithEvents ChartSizer As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents ItemGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ResultGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FormatGrid2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents PreviewGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SaveImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelExportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
