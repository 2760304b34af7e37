Imports C1.Win.C1FlexGrid
Imports System.ComponentModel
Imports C1.Win.Chart

Namespace PMT
    Partial Public Class QualKon
        Inherits System.Windows.Forms.Form

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me._components = New System.ComponentModel.Container()
            Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
            Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
            Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
            Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
            Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.AcceptanceCurveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.SlippageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.DistributionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.PoissonMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.BinomialMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ParameterMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
            Me.FlexChart1 = New C1.Win.Chart.FlexChart()
            Me.GroupBox1 = New System.Windows.Forms.GroupBox()
            Me.FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
            Me.AcceptanceLimitLabel = New System.Windows.Forms.Label()
            Me.SecondLabel = New System.Windows.Forms.Label()
            Me.ThirdLabel = New System.Windows.Forms.Label()
            Me.InputTextBox = New System.Windows.Forms.TextBox()
            Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
            Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
            Me.CanzTextBox = New System.Windows.Forms.TextBox()
            Me.NumfTextBox = New System.Windows.Forms.TextBox()
            Me.Button1 = New System.Windows.Forms.Button()
            Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.SaveImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.CopyImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.PrintImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.TeXClipboardMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ExcelExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.MenuStrip1.SuspendLayout()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.C1Sizer1.SuspendLayout()
            CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.GroupBox1.SuspendLayout()
            CType(Me.FlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TableLayoutPanel1.SuspendLayout()
            CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.ContextMenuStrip2.SuspendLayout()
            Me.ContextMenuStrip1.SuspendLayout()
            Me.SuspendLayout()
            '
            'ErrorProvider1
            '
            Me.ErrorProvider1.ContainerControl = Me
            '
            'MenuStrip1
            '
            Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewMenuItem, Me.DistributionMenuItem, Me.ParameterMenuItem, Me.ExitMenuItem})
            Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
            Me.MenuStrip1.Name = ""
            Me.MenuStrip1.Size = New System.Drawing.Size(928, 24)
            Me.MenuStrip1.TabIndex = 0
            Me.MenuStrip1.Text = ""
            '
            'ViewMenuItem
            '
            Me.ViewMenuItem.Checked = True
            Me.ViewMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
            Me.ViewMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AcceptanceCurveMenuItem, Me.SlippageMenuItem})
            Me.ViewMenuItem.Name = ""
            Me.ViewMenuItem.Size = New System.Drawing.Size(59, 20)
            Me.ViewMenuItem.Text = ""
            '
            'AcceptanceCurveMenuItem
            '
            Me.AcceptanceCurveMenuItem.Checked = True
            Me.AcceptanceCurveMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
            Me.AcceptanceCurveMenuItem.Name = ""
            Me.AcceptanceCurveMenuItem.Size = New System.Drawing.Size(237, 22)
            Me.AcceptanceCurveMenuItem.Text = ""
            '
            'SlippageMenuItem
            '
            Me.SlippageMenuItem.Name = ""
            Me.SlippageMenuItem.Size = New System.Drawing.Size(237, 22)
            Me.SlippageMenuItem.Text = ""
            '
            'DistributionMenuItem
            '
            Me.DistributionMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PoissonMenuItem, Me.BinomialMenuItem})
            Me.DistributionMenuItem.Name = ""
            Me.DistributionMenuItem.Size = New System.Drawing.Size(72, 20)
            Me.DistributionMenuItem.Text = ""
            '
            'PoissonMenuItem
            '
            Me.PoissonMenuItem.Checked = True
            Me.PoissonMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
            Me.PoissonMenuItem.Name = ""
            Me.PoissonMenuItem.Size = New System.Drawing.Size(174, 22)
            Me.PoissonMenuItem.Text = ""
            '
            'BinomialMenuItem
            '
            Me.BinomialMenuItem.Name = ""
            Me.BinomialMenuItem.Size = New System.Drawing.Size(174, 22)
            Me.BinomialMenuItem.Text = ""
            '
            'ParameterMenuItem
            '
            Me.ParameterMenuItem.Name = ""
            Me.ParameterMenuItem.Size = New System.Drawing.Size(116, 20)
            Me.ParameterMenuItem.Text = ""
            '
            'ExitMenuItem
            '
            Me.ExitMenuItem.Name = ""
            Me.ExitMenuItem.Size = New System.Drawing.Size(45, 20)
            Me.ExitMenuItem.Text = ""
            '
            'C1Sizer1
            '
            Me.C1Sizer1.Controls.Add(Me.FlexChart1)
            Me.C1Sizer1.Controls.Add(Me.GroupBox1)
            Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
            Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.C1Sizer1.GridDefinition = ""
            Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
            Me.C1Sizer1.Name = ""
            Me.C1Sizer1.Size = New System.Drawing.Size(928, 662)
            Me.C1Sizer1.TabIndex = 1
            Me.C1Sizer1.TabStop = False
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
            Me.FlexChart1.Location = New System.Drawing.Point(4, 121)
            Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
            Me.FlexChart1.Name = ""
            ElementSize1.SizeType = CType(0, C1.Chart.ElementSizeType)
            ElementSize1.Value = 70.0R
            Me.FlexChart1.Options.ClusterSize = ElementSize1
            Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
            Me.FlexChart1.SelectedSeries = Nothing
            Me.FlexChart1.SelectionStyle.StrokeColor = GetDefaultStrokeColor()
            Series1.DataLabel = Nothing
            Series1.Name = ""
            Series1.StackingGroup = -1
            Series1.Style.StrokeWidth = 2.0!
            Series1.TooltipText = Nothing
            Me.FlexChart1.Series.Add(Series1)
            Me.FlexChart1.Size = New System.Drawing.Size(643, 537)
            Me.FlexChart1.TabIndex = 11
            Me.FlexChart1.Text = ""
            Me.FlexChart1.ToolTip.Content = ""
            '
            'GroupBox1
            '
            Me.GroupBox1.Controls.Add(Me.FlexGrid1)
            Me.GroupBox1.Location = New System.Drawing.Point(651, 121)
            Me.GroupBox1.Name = ""
            Me.GroupBox1.Size = New System.Drawing.Size(273, 537)
            Me.GroupBox1.TabIndex = 10
            Me.GroupBox1.TabStop = False
            Me.GroupBox1.Text = ""
            '
            'FlexGrid1
            '
            Me.FlexGrid1.ColumnInfo = ""
            Me.FlexGrid1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.FlexGrid1.Location = New System.Drawing.Point(3, 16)
            Me.FlexGrid1.Margin = New System.Windows.Forms.Padding(2)
            Me.FlexGrid1.Name = ""
            Me.FlexGrid1.Size = New System.Drawing.Size(267, 518)
            Me.FlexGrid1.TabIndex = 0
            '
            'TableLayoutPanel1
            '
            Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.TableLayoutPanel1.ColumnCount = 6
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.Controls.Add(Me.AcceptanceLimitLabel, 0, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.SecondLabel, 0, 1)
            Me.TableLayoutPanel1.Controls.Add(Me.ThirdLabel, 0, 2)
            Me.TableLayoutPanel1.Controls.Add(Me.InputTextBox, 1, 2)
            Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown1, 1, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown2, 1, 1)
            Me.TableLayoutPanel1.Controls.Add(Me.CanzTextBox, 5, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.NumfTextBox, 5, 1)
            Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
            Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
            Me.TableLayoutPanel1.Name = ""
            Me.TableLayoutPanel1.RowCount = 4
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
            Me.TableLayoutPanel1.Size = New System.Drawing.Size(920, 113)
            Me.TableLayoutPanel1.TabIndex = 7
            '
            'AcceptanceLimitLabel
            '
            Me.AcceptanceLimitLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.AcceptanceLimitLabel.AutoSize = True
            Me.AcceptanceLimitLabel.Location = New System.Drawing.Point(3, 11)
            Me.AcceptanceLimitLabel.Name = ""
            Me.AcceptanceLimitLabel.Size = New System.Drawing.Size(96, 13)
            Me.AcceptanceLimitLabel.TabIndex = 3
            Me.AcceptanceLimitLabel.Text = ""
            '
            'SecondLabel
            '
            Me.SecondLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.SecondLabel.AutoSize = True
            Me.SecondLabel.Location = New System.Drawing.Point(3, 47)
            Me.SecondLabel.Name = ""
            Me.SecondLabel.Size = New System.Drawing.Size(111, 13)
            Me.SecondLabel.TabIndex = 5
            Me.SecondLabel.Text = ""
            '
            'ThirdLabel
            '
            Me.ThirdLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.ThirdLabel.AutoSize = True
            Me.ThirdLabel.Location = New System.Drawing.Point(3, 83)
            Me.ThirdLabel.Name = ""
            Me.ThirdLabel.Size = New System.Drawing.Size(65, 13)
            Me.ThirdLabel.TabIndex = 6
            Me.ThirdLabel.Text = ""
            '
            'InputTextBox
            '
            Me.InputTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.InputTextBox.Location = New System.Drawing.Point(120, 80)
            Me.InputTextBox.Name = ""
            Me.InputTextBox.Size = New System.Drawing.Size(70, 20)
            Me.InputTextBox.TabIndex = 9
            '
            'NumericUpDown1
            '
            Me.NumericUpDown1.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.NumericUpDown1.Location = New System.Drawing.Point(120, 8)
            Me.NumericUpDown1.Name = ""
            Me.NumericUpDown1.Size = New System.Drawing.Size(70, 20)
            Me.NumericUpDown1.TabIndex = 10
            '
            'NumericUpDown2
            '
            Me.NumericUpDown2.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.NumericUpDown2.Location = New System.Drawing.Point(120, 44)
            Me.NumericUpDown2.Name = ""
            Me.NumericUpDown2.Size = New System.Drawing.Size(70, 20)
            Me.NumericUpDown2.TabIndex = 11
            '
            'CanzTextBox
            '
            Me.CanzTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.CanzTextBox.Location = New System.Drawing.Point(342, 8)
            Me.CanzTextBox.Name = ""
            Me.CanzTextBox.Size = New System.Drawing.Size(31, 20)
            Me.CanzTextBox.TabIndex = 4
            Me.CanzTextBox.Visible = False
            '
            'NumfTextBox
            '
            Me.NumfTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.NumfTextBox.Location = New System.Drawing.Point(342, 44)
            Me.NumfTextBox.Name = ""
            Me.NumfTextBox.Size = New System.Drawing.Size(31, 20)
            Me.NumfTextBox.TabIndex = 8
            Me.NumfTextBox.Visible = False
            '
            'Button1
            '
            Me.Button1.Location = New System.Drawing.Point(236, 3)
            Me.Button1.Name = ""
            Me.Button1.Size = New System.Drawing.Size(100, 30)
            Me.Button1.TabIndex = 12
            Me.Button1.Text = ""
            Me.Button1.UseVisualStyleBackColor = True
            '
            'ContextMenuStrip2
            '
            Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveImageMenuItem, Me.CopyImageMenuItem, Me.PrintImageMenuItem})
            Me.ContextMenuStrip2.Name = ""
            Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
            '
            'SaveImageMenuItem
            '
            Me.SaveImageMenuItem.Name = ""
            Me.SaveImageMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.SaveImageMenuItem.Text = ""
            '
            'CopyImageMenuItem
            '
            Me.CopyImageMenuItem.Name = ""
            Me.CopyImageMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.CopyImageMenuItem.Text = ""
            '
            'PrintImageMenuItem
            '
            Me.PrintImageMenuItem.Name = ""
            Me.PrintImageMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.PrintImageMenuItem.Text = ""
            '
            'ContextMenuStrip1
            '
            Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem, Me.TeXClipboardMenuItem, Me.ExcelExportMenuItem, Me.PrintMenuItem})
            Me.ContextMenuStrip1.Name = ""
            Me.ContextMenuStrip1.ShowImageMargin = False
            Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
            '
            'CopyMenuItem
            '
            Me.CopyMenuItem.Name = ""
            Me.CopyMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.CopyMenuItem.Text = ""
            '
            'TeXClipboardMenuItem
            '
            Me.TeXClipboardMenuItem.Name = ""
            Me.TeXClipboardMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.TeXClipboardMenuItem.Text = ""
            '
            'ExcelExportMenuItem
            '
            Me.ExcelExportMenuItem.Name = ""
            Me.ExcelExportMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.ExcelExportMenuItem.Text = ""
            '
            'PrintMenuItem
            '
            Me.PrintMenuItem.Name = ""
            Me.PrintMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.PrintMenuItem.Text = ""
            '
            'QualKon
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(928, 686)
            Me.Controls.Add(Me.C1Sizer1)
            Me.Controls.Add(Me.MenuStrip1)
            Me.MainMenuStrip = Me.MenuStrip1
            Me.Name = ""
            Me.Text = ""
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.MenuStrip1.ResumeLayout(False)
            Me.MenuStrip1.PerformLayout()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.C1Sizer1.ResumeLayout(False)
            CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.GroupBox1.ResumeLayout(False)
            CType(Me.FlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TableLayoutPanel1.ResumeLayout(False)
            Me.TableLayoutPanel1.PerformLayout()
            CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ContextMenuStrip2.ResumeLayout(False)
            Me.ContextMenuStrip1.ResumeLayout(False)
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
    End Class
End Namespace
