Namespace PMT
Partial Public Class Markov3
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form utilizzando il tasto corrispondente.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Components = New System.ComponentModel.Container
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize
        Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Ein3 = New System.Windows.Forms.TextBox
        Me.LblProc3 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.NPBox3 = New System.Windows.Forms.TextBox
        Me.LblPuffer2 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Ein2 = New System.Windows.Forms.TextBox
        Me.LblProc2 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.NPbox2 = New System.Windows.Forms.TextBox
        Me.LblPuffer1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Ein1 = New System.Windows.Forms.TextBox
        Me.LblProc1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.List2 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Glsys = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.FlexChart1 = New C1.Win.Chart.FlexChart
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.Components)
        Me.BildSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BildKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BildDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.Components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.Components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.List2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.Glsys, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1192, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = "EndeToolStripMenuItem"
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = ""
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Controls.Add(Me.List2)
        Me.C1Sizer1.Controls.Add(Me.TabControl1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = ""
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = "C1Sizer1"
        Me.C1Sizer1.Size = New System.Drawing.Size(1192, 594)
        Me.C1Sizer1.TabIndex = 1
        Me.C1Sizer1.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 657.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox5, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox4, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 5, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1184, 96)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Ein3)
        Me.GroupBox5.Controls.Add(Me.LblProc3)
        Me.GroupBox5.Location = New System.Drawing.Point(483, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(103, 90)
        Me.GroupBox5.TabIndex = 6
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = ""
        '
        'Ein3
        '
        Me.Ein3.Location = New System.Drawing.Point(32, 54)
        Me.Ein3.Name = "Ein3"
        Me.Ein3.Size = New System.Drawing.Size(43, 20)
        Me.Ein3.TabIndex = 5
        '
        'LblProc3
        '
        Me.LblProc3.AutoSize = True
        Me.LblProc3.Location = New System.Drawing.Point(8, 28)
        Me.LblProc3.Name = "LblProc3"
        Me.LblProc3.Size = New System.Drawing.Size(90, 13)
        Me.LblProc3.TabIndex = 4
        Me.LblProc3.Text = ""
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.NPBox3)
        Me.GroupBox4.Controls.Add(Me.LblPuffer2)
        Me.GroupBox4.Location = New System.Drawing.Point(363, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(90, 90)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = ""
        '
        'NPBox3
        '
        Me.NPBox3.Location = New System.Drawing.Point(24, 54)
        Me.NPBox3.Name = "NPBox3"
        Me.NPBox3.Size = New System.Drawing.Size(43, 20)
        Me.NPBox3.TabIndex = 3
        '
        'LblPuffer2
        '
        Me.LblPuffer2.AutoSize = True
        Me.LblPuffer2.Location = New System.Drawing.Point(13, 28)
        Me.LblPuffer2.Name = "LblPuffer2"
        Me.LblPuffer2.Size = New System.Drawing.Size(65, 13)
        Me.LblPuffer2.TabIndex = 2
        Me.LblPuffer2.Text = ""
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Ein2)
        Me.GroupBox3.Controls.Add(Me.LblProc2)
        Me.GroupBox3.Location = New System.Drawing.Point(243, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(103, 90)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = ""
        '
        'Ein2
        '
        Me.Ein2.Location = New System.Drawing.Point(31, 54)
        Me.Ein2.Name = "Ein2"
        Me.Ein2.Size = New System.Drawing.Size(43, 20)
        Me.Ein2.TabIndex = 5
        '
        'LblProc2
        '
        Me.LblProc2.AutoSize = True
        Me.LblProc2.Location = New System.Drawing.Point(7, 29)
        Me.LblProc2.Name = "LblProc2"
        Me.LblProc2.Size = New System.Drawing.Size(90, 13)
        Me.LblProc2.TabIndex = 4
        Me.LblProc2.Text = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.NPbox2)
        Me.GroupBox2.Controls.Add(Me.LblPuffer1)
        Me.GroupBox2.Location = New System.Drawing.Point(123, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(90, 90)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = ""
        '
        'NPbox2
        '
        Me.NPbox2.Location = New System.Drawing.Point(24, 54)
        Me.NPbox2.Name = "NPbox2"
        Me.NPbox2.Size = New System.Drawing.Size(43, 20)
        Me.NPbox2.TabIndex = 3
        '
        'LblPuffer1
        '
        Me.LblPuffer1.AutoSize = True
        Me.LblPuffer1.Location = New System.Drawing.Point(13, 29)
        Me.LblPuffer1.Name = "LblPuffer1"
        Me.LblPuffer1.Size = New System.Drawing.Size(65, 13)
        Me.LblPuffer1.TabIndex = 2
        Me.LblPuffer1.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Ein1)
        Me.GroupBox1.Controls.Add(Me.LblProc1)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(103, 90)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = ""
        '
        'Ein1
        '
        Me.Ein1.Location = New System.Drawing.Point(33, 54)
        Me.Ein1.Name = "Ein1"
        Me.Ein1.Size = New System.Drawing.Size(43, 20)
        Me.Ein1.TabIndex = 1
        '
        'LblProc1
        '
        Me.LblProc1.AutoSize = True
        Me.LblProc1.Location = New System.Drawing.Point(9, 28)
        Me.LblProc1.Name = "LblProc1"
        Me.LblProc1.Size = New System.Drawing.Size(90, 13)
        Me.LblProc1.TabIndex = 0
        Me.LblProc1.Text = ""
        '
        'Button1
        '
        Me.Button1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button1.Location = New System.Drawing.Point(603, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(103, 25)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = ""
        Me.Button1.UseVisualStyleBackColor = True
        '
        'List2
        '
        Me.List2.ColumnInfo = ""
        Me.List2.Location = New System.Drawing.Point(798, 104)
        Me.List2.Margin = New System.Windows.Forms.Padding(2)
        Me.List2.Name = "List2"
        Me.List2.Size = New System.Drawing.Size(390, 486)
        Me.List2.TabIndex = 5
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(4, 104)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(790, 486)
        Me.TabControl1.TabIndex = 4
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Glsys)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(782, 460)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = ""
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Glsys
        '
        Me.Glsys.ColumnInfo = ""
        Me.Glsys.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Glsys.Location = New System.Drawing.Point(3, 3)
        Me.Glsys.Margin = New System.Windows.Forms.Padding(2)
        Me.Glsys.Name = "Glsys"
        Me.Glsys.Size = New System.Drawing.Size(776, 454)
        Me.Glsys.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.FlexChart1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(769, 460)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = ""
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
        Me.FlexChart1.DataLabel.ContentOptions = C1.Chart.ContentOptions.WordWrap
        Me.FlexChart1.DataLabel.MaxAutoLabels = 100
        Me.FlexChart1.DataLabel.MaxLines = 0
        Me.FlexChart1.DataLabel.MaxWidth = 0
        Me.FlexChart1.DataLabel.Offset = 0
        Me.FlexChart1.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Show
        Me.FlexChart1.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OutsidePlotArea
        Me.FlexChart1.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.FlexChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlexChart1.Legend.ItemMaxWidth = 0
        Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart1.Legend.Position = C1.Chart.Position.Right
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(3, 3)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = "FlexChart1"
        ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize1.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = ElementSize1
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series1.DataLabel = Nothing
        Series1.Name = ""
        Series1.StackingGroup = -1
        Series1.Style.StrokeWidth = 2.0!
        Series1.Tooltip = Nothing
        Me.FlexChart1.Series.Add(Series1)
        Me.FlexChart1.Size = New System.Drawing.Size(763, 454)
        Me.FlexChart1.TabIndex = 12
        Me.FlexChart1.Text = "FlexChart1"
        Me.FlexChart1.ToolTip.Content = ""
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        '
        'BildSpeichernToolStripMenuItem
        '
        Me.BildSpeichernToolStripMenuItem.Name = "BildSpeichernToolStripMenuItem"
        Me.BildSpeichernToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildSpeichernToolStripMenuItem.Text = ""
        '
        'BildKopierenToolStripMenuItem
        '
        Me.BildKopierenToolStripMenuItem.Name = "BildKopierenToolStripMenuItem"
        Me.BildKopierenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildKopierenToolStripMenuItem.Text = ""
        '
        'BildDruckenToolStripMenuItem
        '
        Me.BildDruckenToolStripMenuItem.Name = "BildDruckenToolStripMenuItem"
        Me.BildDruckenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildDruckenToolStripMenuItem.Text = ""
        Me.BildDruckenToolStripMenuItem.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = "KopierenToolStripMenuItem"
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = ""
        '
        'TeXFormatInsClipboardToolStripMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = "TeXFormatInsClipboardToolStripMenuItem"
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = ""
        '
        'ExcelDateiSpeichernToolStripMenuItem
        '
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = "ExcelDateiSpeichernToolStripMenuItem"
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = ""
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = "DruckenToolStripMenuItem"
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = ""
        '
        'Markov3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1192, 618)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Markov3"
        Me.Text = ""
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.List2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.Glsys, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
