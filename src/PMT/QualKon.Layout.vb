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
            Me.AnsichtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.AnnahmekennlinieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.DurchschlupfAOQToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.VerteilungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.PoissonverteilungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.BinomialverteilungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ParameterNUndCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
            Me.FlexChart1 = New C1.Win.Chart.FlexChart()
            Me.GroupBox1 = New System.Windows.Forms.GroupBox()
            Me.list1 = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
            Me.lblAnnahmegrenze = New System.Windows.Forms.Label()
            Me.Label2 = New System.Windows.Forms.Label()
            Me.Label3 = New System.Windows.Forms.Label()
            Me.lgbox = New System.Windows.Forms.TextBox()
            Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
            Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
            Me.canz = New System.Windows.Forms.TextBox()
            Me.numf = New System.Windows.Forms.TextBox()
            Me.Button1 = New System.Windows.Forms.Button()
            Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.BildSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.BildKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.BildDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.MenuStrip1.SuspendLayout()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.C1Sizer1.SuspendLayout()
            CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.GroupBox1.SuspendLayout()
            CType(Me.list1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TableLayoutPanel2.SuspendLayout()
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
            Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnsichtToolStripMenuItem, Me.VerteilungToolStripMenuItem, Me.ParameterNUndCToolStripMenuItem, Me.EndeToolStripMenuItem})
            Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
            Me.MenuStrip1.Name = ""
            Me.MenuStrip1.Size = New System.Drawing.Size(928, 24)
            Me.MenuStrip1.TabIndex = 0
            Me.MenuStrip1.Text = ""
            '
            'AnsichtToolStripMenuItem
            '
            Me.AnsichtToolStripMenuItem.Checked = True
            Me.AnsichtToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
            Me.AnsichtToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnnahmekennlinieToolStripMenuItem, Me.DurchschlupfAOQToolStripMenuItem})
            Me.AnsichtToolStripMenuItem.Name = ""
            Me.AnsichtToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
            Me.AnsichtToolStripMenuItem.Text = ""
            '
            'AnnahmekennlinieToolStripMenuItem
            '
            Me.AnnahmekennlinieToolStripMenuItem.Checked = True
            Me.AnnahmekennlinieToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
            Me.AnnahmekennlinieToolStripMenuItem.Name = ""
            Me.AnnahmekennlinieToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
            Me.AnnahmekennlinieToolStripMenuItem.Text = ""
            '
            'DurchschlupfAOQToolStripMenuItem
            '
            Me.DurchschlupfAOQToolStripMenuItem.Name = ""
            Me.DurchschlupfAOQToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
            Me.DurchschlupfAOQToolStripMenuItem.Text = ""
            '
            'VerteilungToolStripMenuItem
            '
            Me.VerteilungToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PoissonverteilungToolStripMenuItem, Me.BinomialverteilungToolStripMenuItem})
            Me.VerteilungToolStripMenuItem.Name = ""
            Me.VerteilungToolStripMenuItem.Size = New System.Drawing.Size(72, 20)
            Me.VerteilungToolStripMenuItem.Text = ""
            '
            'PoissonverteilungToolStripMenuItem
            '
            Me.PoissonverteilungToolStripMenuItem.Checked = True
            Me.PoissonverteilungToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
            Me.PoissonverteilungToolStripMenuItem.Name = ""
            Me.PoissonverteilungToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
            Me.PoissonverteilungToolStripMenuItem.Text = ""
            '
            'BinomialverteilungToolStripMenuItem
            '
            Me.BinomialverteilungToolStripMenuItem.Name = ""
            Me.BinomialverteilungToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
            Me.BinomialverteilungToolStripMenuItem.Text = ""
            '
            'ParameterNUndCToolStripMenuItem
            '
            Me.ParameterNUndCToolStripMenuItem.Name = ""
            Me.ParameterNUndCToolStripMenuItem.Size = New System.Drawing.Size(116, 20)
            Me.ParameterNUndCToolStripMenuItem.Text = ""
            '
            'EndeToolStripMenuItem
            '
            Me.EndeToolStripMenuItem.Name = ""
            Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
            Me.EndeToolStripMenuItem.Text = ""
            '
            'C1Sizer1
            '
            Me.C1Sizer1.Controls.Add(Me.FlexChart1)
            Me.C1Sizer1.Controls.Add(Me.GroupBox1)
            Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel2)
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
            Me.GroupBox1.Controls.Add(Me.list1)
            Me.GroupBox1.Location = New System.Drawing.Point(651, 121)
            Me.GroupBox1.Name = ""
            Me.GroupBox1.Size = New System.Drawing.Size(273, 537)
            Me.GroupBox1.TabIndex = 10
            Me.GroupBox1.TabStop = False
            Me.GroupBox1.Text = ""
            '
            'list1
            '
            Me.list1.ColumnInfo = ""
            Me.list1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.list1.Location = New System.Drawing.Point(3, 16)
            Me.list1.Margin = New System.Windows.Forms.Padding(2)
            Me.list1.Name = ""
            Me.list1.Size = New System.Drawing.Size(267, 518)
            Me.list1.TabIndex = 0
            '
            'TableLayoutPanel2
            '
            Me.TableLayoutPanel2.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.TableLayoutPanel2.ColumnCount = 6
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel2.Controls.Add(Me.lblAnnahmegrenze, 0, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 1)
            Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 2)
            Me.TableLayoutPanel2.Controls.Add(Me.lgbox, 1, 2)
            Me.TableLayoutPanel2.Controls.Add(Me.NumericUpDown1, 1, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.NumericUpDown2, 1, 1)
            Me.TableLayoutPanel2.Controls.Add(Me.canz, 5, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.numf, 5, 1)
            Me.TableLayoutPanel2.Controls.Add(Me.Button1, 3, 0)
            Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 4)
            Me.TableLayoutPanel2.Name = ""
            Me.TableLayoutPanel2.RowCount = 4
            Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
            Me.TableLayoutPanel2.Size = New System.Drawing.Size(920, 113)
            Me.TableLayoutPanel2.TabIndex = 7
            '
            'lblAnnahmegrenze
            '
            Me.lblAnnahmegrenze.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.lblAnnahmegrenze.AutoSize = True
            Me.lblAnnahmegrenze.Location = New System.Drawing.Point(3, 11)
            Me.lblAnnahmegrenze.Name = ""
            Me.lblAnnahmegrenze.Size = New System.Drawing.Size(96, 13)
            Me.lblAnnahmegrenze.TabIndex = 3
            Me.lblAnnahmegrenze.Text = ""
            '
            'Label2
            '
            Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.Label2.AutoSize = True
            Me.Label2.Location = New System.Drawing.Point(3, 47)
            Me.Label2.Name = ""
            Me.Label2.Size = New System.Drawing.Size(111, 13)
            Me.Label2.TabIndex = 5
            Me.Label2.Text = ""
            '
            'Label3
            '
            Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.Label3.AutoSize = True
            Me.Label3.Location = New System.Drawing.Point(3, 83)
            Me.Label3.Name = ""
            Me.Label3.Size = New System.Drawing.Size(65, 13)
            Me.Label3.TabIndex = 6
            Me.Label3.Text = ""
            '
            'lgbox
            '
            Me.lgbox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.lgbox.Location = New System.Drawing.Point(120, 80)
            Me.lgbox.Name = ""
            Me.lgbox.Size = New System.Drawing.Size(70, 20)
            Me.lgbox.TabIndex = 9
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
            'canz
            '
            Me.canz.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.canz.Location = New System.Drawing.Point(342, 8)
            Me.canz.Name = ""
            Me.canz.Size = New System.Drawing.Size(31, 20)
            Me.canz.TabIndex = 4
            Me.canz.Visible = False
            '
            'numf
            '
            Me.numf.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.numf.Location = New System.Drawing.Point(342, 44)
            Me.numf.Name = ""
            Me.numf.Size = New System.Drawing.Size(31, 20)
            Me.numf.TabIndex = 8
            Me.numf.Visible = False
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
            Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
            Me.ContextMenuStrip2.Name = ""
            Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
            '
            'BildSpeichernToolStripMenuItem
            '
            Me.BildSpeichernToolStripMenuItem.Name = ""
            Me.BildSpeichernToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.BildSpeichernToolStripMenuItem.Text = ""
            '
            'BildKopierenToolStripMenuItem
            '
            Me.BildKopierenToolStripMenuItem.Name = ""
            Me.BildKopierenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.BildKopierenToolStripMenuItem.Text = ""
            '
            'BildDruckenToolStripMenuItem
            '
            Me.BildDruckenToolStripMenuItem.Name = ""
            Me.BildDruckenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.BildDruckenToolStripMenuItem.Text = ""
            '
            'ContextMenuStrip1
            '
            Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
            Me.ContextMenuStrip1.Name = ""
            Me.ContextMenuStrip1.ShowImageMargin = False
            Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
            '
            'KopierenToolStripMenuItem
            '
            Me.KopierenToolStripMenuItem.Name = ""
            Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.KopierenToolStripMenuItem.Text = ""
            '
            'TeXFormatInsClipboardToolStripMenuItem
            '
            Me.TeXFormatInsClipboardToolStripMenuItem.Name = ""
            Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.TeXFormatInsClipboardToolStripMenuItem.Text = ""
            '
            'ExcelDateiSpeichernToolStripMenuItem
            '
            Me.ExcelDateiSpeichernToolStripMenuItem.Name = ""
            Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.ExcelDateiSpeichernToolStripMenuItem.Text = ""
            '
            'DruckenToolStripMenuItem
            '
            Me.DruckenToolStripMenuItem.Name = ""
            Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.DruckenToolStripMenuItem.Text = ""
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
            CType(Me.list1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TableLayoutPanel2.ResumeLayout(False)
            Me.TableLayoutPanel2.PerformLayout()
            CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ContextMenuStrip2.ResumeLayout(False)
            Me.ContextMenuStrip1.ResumeLayout(False)
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
    End Class
End Namespace
