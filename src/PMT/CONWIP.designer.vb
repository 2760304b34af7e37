Namespace PMT
Partial Class CONWIP
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.BildSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.StationCountLabel = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CardCountLabel = New System.Windows.Forms.Label()
        Me.KartenTextbox = New System.Windows.Forms.TextBox()
        Me.NPbox = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.C1Chart2 = New C1.Win.Chart.FlexChart()
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.List1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Glsys = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Beispiel3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeispieleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.ContextMenuStrip2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.C1Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.Glsys, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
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
        Me.BildDruckenToolStripMenuItem.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.StationCountLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CardCountLabel, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.KartenTextbox, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NPbox, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = ""
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(500, 34)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'StationCountLabel
        '
        Me.StationCountLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.StationCountLabel.AutoSize = True
        Me.StationCountLabel.Location = New System.Drawing.Point(3, 10)
        Me.StationCountLabel.Name = ""
        Me.StationCountLabel.Size = New System.Drawing.Size(90, 13)
        Me.StationCountLabel.TabIndex = 0
        Me.StationCountLabel.Text = ""
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button1.Location = New System.Drawing.Point(315, 4)
        Me.Button1.Name = ""
        Me.Button1.Size = New System.Drawing.Size(84, 25)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = ""
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CardCountLabel
        '
        Me.CardCountLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CardCountLabel.AutoSize = True
        Me.CardCountLabel.Location = New System.Drawing.Point(156, 10)
        Me.CardCountLabel.Name = ""
        Me.CardCountLabel.Size = New System.Drawing.Size(76, 13)
        Me.CardCountLabel.TabIndex = 3
        Me.CardCountLabel.Text = ""
        '
        'KartenTextbox
        '
        Me.KartenTextbox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.KartenTextbox.Location = New System.Drawing.Point(238, 7)
        Me.KartenTextbox.Name = ""
        Me.KartenTextbox.Size = New System.Drawing.Size(31, 20)
        Me.KartenTextbox.TabIndex = 4
        '
        'NPbox
        '
        Me.NPbox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NPbox.Location = New System.Drawing.Point(99, 7)
        Me.NPbox.Name = ""
        Me.NPbox.Size = New System.Drawing.Size(31, 20)
        Me.NPbox.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.C1Chart2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(931, 474)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "CONWIP Template"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'C1Chart2
        '
        Me.C1Chart2.AnimationLoad.Direction = C1.Chart.AnimationDirection.Y
        Me.C1Chart2.AnimationLoad.Duration = 400
        Me.C1Chart2.AnimationLoad.Easing = C1.Chart.Easing.Linear
        Me.C1Chart2.AnimationLoad.Type = C1.Chart.AnimationType.All
        Me.C1Chart2.AnimationSettings = C1.Chart.AnimationSettings.None
        Me.C1Chart2.AnimationUpdate.Duration = 400
        Me.C1Chart2.AnimationUpdate.Easing = C1.Chart.Easing.Linear
        Me.C1Chart2.AnimationUpdate.Type = C1.Chart.AnimationType.All
        Me.C1Chart2.AxisX.Chart = Me.C1Chart2
        Me.C1Chart2.AxisX.DataSource = Nothing
        Me.C1Chart2.AxisX.GroupProvider = Nothing
        Me.C1Chart2.AxisX.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.C1Chart2.AxisX.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
        Me.C1Chart2.AxisX.GroupVisibilityLevel = 0
        Me.C1Chart2.AxisX.LabelMax = False
        Me.C1Chart2.AxisX.LabelMin = False
        Me.C1Chart2.AxisX.PlotAreaName = Nothing
        Me.C1Chart2.AxisX.Position = C1.Chart.Position.Bottom
        Me.C1Chart2.AxisX.TimeUnit = C1.Chart.TimeUnits.Day
        Me.C1Chart2.AxisY.AxisLine = False
        Me.C1Chart2.AxisY.Chart = Me.C1Chart2
        Me.C1Chart2.AxisY.DataSource = Nothing
        Me.C1Chart2.AxisY.GroupProvider = Nothing
        Me.C1Chart2.AxisY.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.C1Chart2.AxisY.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
        Me.C1Chart2.AxisY.GroupVisibilityLevel = 0
        Me.C1Chart2.AxisY.LabelMax = False
        Me.C1Chart2.AxisY.LabelMin = False
        Me.C1Chart2.AxisY.MajorGrid = True
        Me.C1Chart2.AxisY.MajorTickMarks = C1.Chart.TickMark.None
        Me.C1Chart2.AxisY.PlotAreaName = Nothing
        Me.C1Chart2.AxisY.Position = C1.Chart.Position.Left
        Me.C1Chart2.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
        Me.C1Chart2.DataLabel.Angle = 0
        Me.C1Chart2.DataLabel.Border = False
        Me.C1Chart2.DataLabel.ConnectingLine = False
        Me.C1Chart2.DataLabel.Content = Nothing
        Me.C1Chart2.DataLabel.ContentOptions = C1.Chart.ContentOptions.WordWrap
        Me.C1Chart2.DataLabel.MaxAutoLabels = 100
        Me.C1Chart2.DataLabel.MaxLines = 0
        Me.C1Chart2.DataLabel.MaxWidth = 0
        Me.C1Chart2.DataLabel.Offset = 0
        Me.C1Chart2.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Show
        Me.C1Chart2.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OutsidePlotArea
        Me.C1Chart2.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.C1Chart2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Chart2.Legend.ItemMaxWidth = 0
        Me.C1Chart2.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.C1Chart2.Legend.Position = C1.Chart.Position.Right
        Me.C1Chart2.Legend.Reversed = False
        Me.C1Chart2.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.C1Chart2.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.C1Chart2.Legend.Title = Nothing
        Me.C1Chart2.Location = New System.Drawing.Point(0, 0)
        Me.C1Chart2.Margin = New System.Windows.Forms.Padding(10)
        Me.C1Chart2.Name = "C1Chart2"
        ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize1.Value = 70.0R
        Me.C1Chart2.Options.ClusterSize = ElementSize1
        Me.C1Chart2.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.C1Chart2.SelectedSeries = Nothing
        Me.C1Chart2.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series1.DataLabel = Nothing
        Series1.Name = ""
        Series1.StackingGroup = -1
        Series1.Style.StrokeWidth = 2.0!
        Series1.Tooltip = Nothing
        Me.C1Chart2.Series.Add(Series1)
        Me.C1Chart2.Size = New System.Drawing.Size(931, 474)
        Me.C1Chart2.TabIndex = 1
        Me.C1Chart2.Text = "C1Chart2"
        Me.C1Chart2.ToolTip.Content = ""
        '
        'TeXFormatInsClipboardToolStripMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = ""
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = ""
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = ""
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = ""
        '
        'ExcelSaveToolStripMenuItem
        '
        Me.ExcelSaveToolStripMenuItem.Name = ""
        Me.ExcelSaveToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveToolStripMenuItem.Text = ""
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.List1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = ""
        Me.TabPage4.Size = New System.Drawing.Size(931, 474)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = ""
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'List1
        '
        Me.List1.ColumnInfo = ""
        Me.List1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.List1.Location = New System.Drawing.Point(0, 0)
        Me.List1.Margin = New System.Windows.Forms.Padding(2)
        Me.List1.Name = ""
        Me.List1.Size = New System.Drawing.Size(931, 474)
        Me.List1.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelSaveToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = ""
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = ""
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Glsys)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(931, 474)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "CONWIP Scope"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Glsys
        '
        Me.Glsys.ColumnInfo = ""
        Me.Glsys.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Glsys.Location = New System.Drawing.Point(3, 3)
        Me.Glsys.Margin = New System.Windows.Forms.Padding(2)
        Me.Glsys.Name = ""
        Me.Glsys.Size = New System.Drawing.Size(925, 468)
        Me.Glsys.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(4, 42)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(939, 500)
        Me.TabControl1.TabIndex = 0
        '
        'Beispiel3ToolStripMenuItem
        '
        Me.Beispiel3ToolStripMenuItem.Name = ""
        Me.Beispiel3ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel3ToolStripMenuItem.Text = ""
        '
        'Beispiel2ToolStripMenuItem
        '
        Me.Beispiel2ToolStripMenuItem.Name = ""
        Me.Beispiel2ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel2ToolStripMenuItem.Text = ""
        '
        'Beispiel1ToolStripMenuItem
        '
        Me.Beispiel1ToolStripMenuItem.Name = ""
        Me.Beispiel1ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel1ToolStripMenuItem.Text = ""
        '
        'BeispieleToolStripMenuItem
        '
        Me.BeispieleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Beispiel1ToolStripMenuItem, Me.Beispiel2ToolStripMenuItem, Me.Beispiel3ToolStripMenuItem})
        Me.BeispieleToolStripMenuItem.Name = ""
        Me.BeispieleToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.BeispieleToolStripMenuItem.Text = ""
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeispieleToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(947, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = ""
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = ""
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 570)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(947, 22)
        Me.StatusStrip1.TabIndex = 4
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(119, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Controls.Add(Me.TabControl1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = "90.2834008097166:True:False;9.71659919028341:False:False;"
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = "C1Sizer1"
        Me.C1Sizer1.Size = New System.Drawing.Size(947, 546)
        Me.C1Sizer1.TabIndex = 5
        Me.C1Sizer1.TabStop = False
        '
        'CONWIP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(947, 592)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "CONWIP"
        Me.Text = "CONWIP"
        Me.ContextMenuStrip2.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.C1Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.List1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.Glsys, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
