Namespace PMT
Partial Class prozkon
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnsichtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XKarteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RKarteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.list2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.list1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.glsys = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblStichprobenumfang = New System.Windows.Forms.Label()
        Me.NPBox = New System.Windows.Forms.TextBox()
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
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.list2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.list1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.glsys, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.AnsichtToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = GetResourceObject(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(871, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = GetResourceObject(58)
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÖffnenToolStripMenuItem, Me.SpeichernToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = GetResourceObject(82)
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = GetResourceObject(57774)
        Me.ÖffnenToolStripMenuItem.Name = GetResourceObject(146)
        Me.ÖffnenToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.ÖffnenToolStripMenuItem.Text = GetResourceObject(196)
        Me.SpeichernToolStripMenuItem.Name = GetResourceObject(212)
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SpeichernToolStripMenuItem.Text = GetResourceObject(268)
        Me.AnsichtToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.XKarteToolStripMenuItem, Me.RKarteToolStripMenuItem})
        Me.AnsichtToolStripMenuItem.Name = GetResourceObject(51990)
        Me.AnsichtToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.AnsichtToolStripMenuItem.Text = GetResourceObject(52042)
        Me.XKarteToolStripMenuItem.Checked = True
        Me.XKarteToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.XKarteToolStripMenuItem.Name = GetResourceObject(258018)
        Me.XKarteToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.XKarteToolStripMenuItem.Text = GetResourceObject(258068)
        Me.RKarteToolStripMenuItem.Name = GetResourceObject(258088)
        Me.RKarteToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.RKarteToolStripMenuItem.Text = GetResourceObject(258138)
        Me.EndeToolStripMenuItem.Name = GetResourceObject(696)
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = GetResourceObject(742)
        Me.ErrorProvider1.ContainerControl = Me
        Me.C1Sizer1.Controls.Add(Me.FlexChart1)
        Me.C1Sizer1.Controls.Add(Me.list2)
        Me.C1Sizer1.Controls.Add(Me.list1)
        Me.C1Sizer1.Controls.Add(Me.glsys)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = GetResourceObject(258158)
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = GetResourceObject(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(871, 606)
        Me.C1Sizer1.TabIndex = 1
        Me.C1Sizer1.TabStop = False
        Me.FlexChart1.Anchor = System.Windows.Forms.AnchorStyles.None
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
        Me.FlexChart1.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Show
        Me.FlexChart1.DataLabel.OverlappingOptions = CType(2, C1.Chart.LabelOverlappingOptions)
        Me.FlexChart1.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.FlexChart1.Legend.ItemMaxWidth = 0
        Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart1.Legend.Position = CType(1, C1.Chart.Position)
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(526, 228)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = GetResourceObject(1352)
        ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize1.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = ElementSize1
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series1.DataLabel = Nothing
        Series1.Name = GetResourceObject(1376)
        Series1.StackingGroup = -1
        Series1.Style.StrokeWidth = 2.0!
        Series1.TooltipText = Nothing
        Me.FlexChart1.Series.Add(Series1)
        Me.FlexChart1.Size = New System.Drawing.Size(341, 374)
        Me.FlexChart1.TabIndex = 9
        Me.FlexChart1.Text = GetResourceObject(1352)
        Me.FlexChart1.ToolTip.Content = ""
        Me.list2.ColumnInfo = GetResourceObject(1268)
        Me.list2.Location = New System.Drawing.Point(236, 228)
        Me.list2.Margin = New System.Windows.Forms.Padding(2)
        Me.list2.Name = GetResourceObject(32454)
        Me.list2.Size = New System.Drawing.Size(286, 374)
        Me.list2.TabIndex = 8
        Me.list1.ColumnInfo = GetResourceObject(1268)
        Me.list1.Location = New System.Drawing.Point(4, 228)
        Me.list1.Margin = New System.Windows.Forms.Padding(2)
        Me.list1.Name = GetResourceObject(32502)
        Me.list1.Size = New System.Drawing.Size(228, 374)
        Me.list1.TabIndex = 7
        Me.glsys.ColumnInfo = GetResourceObject(1268)
        Me.glsys.Location = New System.Drawing.Point(4, 52)
        Me.glsys.Margin = New System.Windows.Forms.Padding(2)
        Me.glsys.Name = GetResourceObject(1318)
        Me.glsys.Size = New System.Drawing.Size(863, 172)
        Me.glsys.TabIndex = 6
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 145.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 474.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Button2, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStichprobenumfang, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NPBox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 4, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = GetResourceObject(954)
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(863, 44)
        Me.TableLayoutPanel1.TabIndex = 4
        Me.Button2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button2.Location = New System.Drawing.Point(404, 7)
        Me.Button2.Name = GetResourceObject(199540)
        Me.Button2.Size = New System.Drawing.Size(100, 30)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = GetResourceObject(258506)
        Me.Button2.UseVisualStyleBackColor = True
        Me.lblStichprobenumfang.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblStichprobenumfang.AutoSize = True
        Me.lblStichprobenumfang.Location = New System.Drawing.Point(3, 15)
        Me.lblStichprobenumfang.Name = GetResourceObject(40786)
        Me.lblStichprobenumfang.Size = New System.Drawing.Size(102, 13)
        Me.lblStichprobenumfang.TabIndex = 0
        Me.lblStichprobenumfang.Text = GetResourceObject(258538)
        Me.NPBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NPBox.Location = New System.Drawing.Point(111, 12)
        Me.NPBox.Name = GetResourceObject(117398)
        Me.NPBox.Size = New System.Drawing.Size(35, 20)
        Me.NPBox.TabIndex = 1
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button1.Location = New System.Drawing.Point(259, 7)
        Me.Button1.Name = GetResourceObject(5022)
        Me.Button1.Size = New System.Drawing.Size(139, 30)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = GetResourceObject(258580)
        Me.Button1.UseVisualStyleBackColor = True
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
        Me.ContextMenuStrip2.Name = GetResourceObject(1414)
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        Me.BildSpeichernToolStripMenuItem.Name = GetResourceObject(1452)
        Me.BildSpeichernToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildSpeichernToolStripMenuItem.Text = GetResourceObject(1516)
        Me.BildKopierenToolStripMenuItem.Name = GetResourceObject(1548)
        Me.BildKopierenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildKopierenToolStripMenuItem.Text = GetResourceObject(1610)
        Me.BildDruckenToolStripMenuItem.Name = GetResourceObject(1640)
        Me.BildDruckenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildDruckenToolStripMenuItem.Text = GetResourceObject(1700)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = GetResourceObject(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        Me.KopierenToolStripMenuItem.Name = GetResourceObject(1766)
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = GetResourceObject(1820)
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = GetResourceObject(1840)
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = GetResourceObject(1920)
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = GetResourceObject(1966)
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = GetResourceObject(2042)
        Me.DruckenToolStripMenuItem.Name = GetResourceObject(2088)
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = GetResourceObject(2140)
        Me.OpenFileDialog1.FileName = GetResourceObject(5114)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(871, 630)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = GetResourceObject(248758)
        Me.Text = GetResourceObject(248684)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.list2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.list1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.glsys, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
End Namespace
