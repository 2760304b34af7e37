Namespace PMT
    Partial Class EFDiskr
        Inherits System.Windows.Forms.Form

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me._components = New System.ComponentModel.Container()
            Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
            Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
            Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
            Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
            Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
            Me.C1Sizer2 = New C1.Win.C1Sizer.C1Sizer()
            Me.lblSumPD = New System.Windows.Forms.Label()
            Me.GroupBox1 = New System.Windows.Forms.GroupBox()
            Me.fgProb = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.txtSumD = New System.Windows.Forms.TextBox()
            Me.TabControl1 = New System.Windows.Forms.TabControl()
            Me.TabPage1 = New System.Windows.Forms.TabPage()
            Me.FlexChart1 = New C1.Win.Chart.FlexChart()
            Me.TabPage2 = New System.Windows.Forms.TabPage()
            Me.List1 = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
            Me.lblAnzahlNachfrage = New System.Windows.Forms.Label()
            Me.ML = New System.Windows.Forms.TextBox()
            Me.Label2 = New System.Windows.Forms.Label()
            Me.Vein = New System.Windows.Forms.TextBox()
            Me.Button1 = New System.Windows.Forms.Button()
            Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.BildSpeichernMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.BildKopierenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.BildDruckenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
            Me.BeispieleMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.Beispiel1MenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.Beispiel2MenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.Beispiel3MenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.OptionenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.BestellpunktSMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.FehlmengeEFMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.EndeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.KopierenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.TeXFormatInsClipboardMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ExcelDateiSpeichernMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.DruckenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.C1Sizer1.SuspendLayout()
            CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.C1Sizer2.SuspendLayout()
            Me.GroupBox1.SuspendLayout()
            CType(Me.fgProb, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TabControl1.SuspendLayout()
            Me.TabPage1.SuspendLayout()
            CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TabPage2.SuspendLayout()
            CType(Me.List1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TableLayoutPanel2.SuspendLayout()
            Me.ContextMenuStrip2.SuspendLayout()
            Me.MenuStrip1.SuspendLayout()
            Me.ContextMenuStrip1.SuspendLayout()
            Me.SuspendLayout()
            '
            'ErrorProvider1
            '
            Me.ErrorProvider1.ContainerControl = Me
            '
            'C1Sizer1
            '
            Me.C1Sizer1.Controls.Add(Me.C1Sizer2)
            Me.C1Sizer1.Controls.Add(Me.TabControl1)
            Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel2)
            Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.C1Sizer1.GridDefinition = LookupResource(55106)
            Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
            Me.C1Sizer1.Name = LookupResource(934)
            Me.C1Sizer1.Size = New System.Drawing.Size(857, 493)
            Me.C1Sizer1.TabIndex = 4
            Me.C1Sizer1.TabStop = False
            '
            'C1Sizer2
            '
            Me.C1Sizer2.Controls.Add(Me.lblSumPD)
            Me.C1Sizer2.Controls.Add(Me.GroupBox1)
            Me.C1Sizer2.Controls.Add(Me.txtSumD)
            Me.C1Sizer2.GridDefinition = LookupResource(55394)
            Me.C1Sizer2.Location = New System.Drawing.Point(4, 45)
            Me.C1Sizer2.Name = LookupResource(4914)
            Me.C1Sizer2.Size = New System.Drawing.Size(278, 444)
            Me.C1Sizer2.TabIndex = 10
            Me.C1Sizer2.Text = LookupResource(4914)
            '
            'lblSumPD
            '
            Me.lblSumPD.AutoSize = True
            Me.lblSumPD.Location = New System.Drawing.Point(4, 334)
            Me.lblSumPD.Name = LookupResource(40396)
            Me.lblSumPD.Size = New System.Drawing.Size(83, 13)
            Me.lblSumPD.TabIndex = 10
            Me.lblSumPD.Text = LookupResource(40416)
            '
            'GroupBox1
            '
            Me.GroupBox1.Controls.Add(Me.fgProb)
            Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
            Me.GroupBox1.Name = LookupResource(20212)
            Me.GroupBox1.Size = New System.Drawing.Size(270, 326)
            Me.GroupBox1.TabIndex = 9
            Me.GroupBox1.TabStop = False
            Me.GroupBox1.Text = LookupResource(40114)
            '
            'fgProb
            '
            Me.fgProb.ColumnInfo = LookupResource(1268)
            Me.fgProb.Dock = System.Windows.Forms.DockStyle.Fill
            Me.fgProb.Location = New System.Drawing.Point(3, 16)
            Me.fgProb.Margin = New System.Windows.Forms.Padding(2)
            Me.fgProb.Name = LookupResource(40176)
            Me.fgProb.Size = New System.Drawing.Size(264, 307)
            Me.fgProb.TabIndex = 11
            '
            'txtSumD
            '
            Me.txtSumD.Location = New System.Drawing.Point(141, 334)
            Me.txtSumD.Name = LookupResource(40360)
            Me.txtSumD.Size = New System.Drawing.Size(133, 20)
            Me.txtSumD.TabIndex = 1
            '
            'TabControl1
            '
            Me.TabControl1.Controls.Add(Me.TabPage1)
            Me.TabControl1.Controls.Add(Me.TabPage2)
            Me.TabControl1.Location = New System.Drawing.Point(286, 45)
            Me.TabControl1.Name = LookupResource(1080)
            Me.TabControl1.SelectedIndex = 0
            Me.TabControl1.Size = New System.Drawing.Size(567, 444)
            Me.TabControl1.TabIndex = 13
            '
            'TabPage1
            '
            Me.TabPage1.Controls.Add(Me.FlexChart1)
            Me.TabPage1.Location = New System.Drawing.Point(4, 22)
            Me.TabPage1.Name = LookupResource(1106)
            Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
            Me.TabPage1.Size = New System.Drawing.Size(559, 418)
            Me.TabPage1.TabIndex = 0
            Me.TabPage1.Text = LookupResource(39608)
            Me.TabPage1.UseVisualStyleBackColor = True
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
            Me.FlexChart1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.FlexChart1.Legend.ItemMaxWidth = 0
            Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
            Me.FlexChart1.Legend.Position = CType(1, C1.Chart.Position)
            Me.FlexChart1.Legend.Reversed = False
            Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
            Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
            Me.FlexChart1.Legend.Title = Nothing
            Me.FlexChart1.Location = New System.Drawing.Point(3, 3)
            Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
            Me.FlexChart1.Name = LookupResource(1352)
            ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
            ElementSize1.Value = 70.0R
            Me.FlexChart1.Options.ClusterSize = ElementSize1
            Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
            Me.FlexChart1.SelectedSeries = Nothing
            Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
            Series1.DataLabel = Nothing
            Series1.Name = LookupResource(1376)
            Series1.StackingGroup = -1
            Series1.Style.StrokeWidth = 2.0!
            Series1.Tooltip = Nothing
            Me.FlexChart1.Series.Add(Series1)
            Me.FlexChart1.Size = New System.Drawing.Size(553, 412)
            Me.FlexChart1.TabIndex = 8
            Me.FlexChart1.Text = LookupResource(1352)
            Me.FlexChart1.ToolTip.Content = LookupResource(1396)
            '
            'TabPage2
            '
            Me.TabPage2.Controls.Add(Me.List1)
            Me.TabPage2.Location = New System.Drawing.Point(4, 22)
            Me.TabPage2.Name = LookupResource(1332)
            Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
            Me.TabPage2.Size = New System.Drawing.Size(559, 418)
            Me.TabPage2.TabIndex = 1
            Me.TabPage2.Text = LookupResource(2540)
            Me.TabPage2.UseVisualStyleBackColor = True
            '
            'List1
            '
            Me.List1.ColumnInfo = LookupResource(1268)
            Me.List1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.List1.Location = New System.Drawing.Point(3, 3)
            Me.List1.Margin = New System.Windows.Forms.Padding(2)
            Me.List1.Name = LookupResource(32502)
            Me.List1.Size = New System.Drawing.Size(553, 412)
            Me.List1.TabIndex = 0
            '
            'TableLayoutPanel2
            '
            Me.TableLayoutPanel2.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.TableLayoutPanel2.ColumnCount = 6
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 339.0!))
            Me.TableLayoutPanel2.Controls.Add(Me.lblAnzahlNachfrage, 0, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.ML, 1, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.Label2, 4, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.Vein, 5, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.Button1, 2, 0)
            Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 4)
            Me.TableLayoutPanel2.Name = LookupResource(20258)
            Me.TableLayoutPanel2.RowCount = 1
            Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
            Me.TableLayoutPanel2.Size = New System.Drawing.Size(785, 37)
            Me.TableLayoutPanel2.TabIndex = 6
            '
            'lblAnzahlNachfrage
            '
            Me.lblAnzahlNachfrage.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.lblAnzahlNachfrage.AutoSize = True
            Me.lblAnzahlNachfrage.Location = New System.Drawing.Point(3, 12)
            Me.lblAnzahlNachfrage.Name = LookupResource(40618)
            Me.lblAnzahlNachfrage.Size = New System.Drawing.Size(270, 13)
            Me.lblAnzahlNachfrage.TabIndex = 3
            Me.lblAnzahlNachfrage.Text = LookupResource(55684)
            '
            'ML
            '
            Me.ML.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.ML.Location = New System.Drawing.Point(279, 8)
            Me.ML.Name = LookupResource(40446)
            Me.ML.Size = New System.Drawing.Size(49, 20)
            Me.ML.TabIndex = 4
            '
            'Label2
            '
            Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.Label2.AutoSize = True
            Me.Label2.Location = New System.Drawing.Point(460, 12)
            Me.Label2.Name = LookupResource(41848)
            Me.Label2.Size = New System.Drawing.Size(47, 13)
            Me.Label2.TabIndex = 2
            Me.Label2.Text = LookupResource(41864)
            '
            'Vein
            '
            Me.Vein.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.Vein.Location = New System.Drawing.Point(513, 8)
            Me.Vein.Name = LookupResource(41882)
            Me.Vein.Size = New System.Drawing.Size(63, 20)
            Me.Vein.TabIndex = 0
            '
            'Button1
            '
            Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.Button1.Location = New System.Drawing.Point(334, 3)
            Me.Button1.Name = LookupResource(5022)
            Me.Button1.Size = New System.Drawing.Size(100, 30)
            Me.Button1.TabIndex = 2
            Me.Button1.Text = LookupResource(41830)
            Me.Button1.UseVisualStyleBackColor = True
            '
            'ContextMenuStrip2
            '
            Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernMenuItem, Me.BildKopierenMenuItem, Me.BildDruckenMenuItem})
            Me.ContextMenuStrip2.Name = LookupResource(1414)
            Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
            '
            'BildSpeichernMenuItem
            '
            Me.BildSpeichernMenuItem.Name = LookupResource(1452)
            Me.BildSpeichernMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.BildSpeichernMenuItem.Text = LookupResource(1516)
            '
            'BildKopierenMenuItem
            '
            Me.BildKopierenMenuItem.Name = LookupResource(1548)
            Me.BildKopierenMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.BildKopierenMenuItem.Text = LookupResource(1610)
            '
            'BildDruckenMenuItem
            '
            Me.BildDruckenMenuItem.Name = LookupResource(1640)
            Me.BildDruckenMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.BildDruckenMenuItem.Text = LookupResource(1700)
            Me.BildDruckenMenuItem.Visible = False
            '
            'MenuStrip1
            '
            Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeispieleMenuItem, Me.OptionenMenuItem, Me.EndeMenuItem})
            Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
            Me.MenuStrip1.Name = LookupResource(58)
            Me.MenuStrip1.Size = New System.Drawing.Size(857, 24)
            Me.MenuStrip1.TabIndex = 5
            Me.MenuStrip1.Text = LookupResource(58)
            '
            'BeispieleMenuItem
            '
            Me.BeispieleMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Beispiel1MenuItem, Me.Beispiel2MenuItem, Me.Beispiel3MenuItem})
            Me.BeispieleMenuItem.Name = LookupResource(290)
            Me.BeispieleMenuItem.Size = New System.Drawing.Size(65, 20)
            Me.BeispieleMenuItem.Text = LookupResource(346)
            '
            'Beispiel1MenuItem
            '
            Me.Beispiel1MenuItem.Name = LookupResource(370)
            Me.Beispiel1MenuItem.Size = New System.Drawing.Size(123, 22)
            Me.Beispiel1MenuItem.Text = LookupResource(426)
            '
            'Beispiel2MenuItem
            '
            Me.Beispiel2MenuItem.Name = LookupResource(452)
            Me.Beispiel2MenuItem.Size = New System.Drawing.Size(123, 22)
            Me.Beispiel2MenuItem.Text = LookupResource(508)
            '
            'Beispiel3MenuItem
            '
            Me.Beispiel3MenuItem.Name = LookupResource(534)
            Me.Beispiel3MenuItem.Size = New System.Drawing.Size(123, 22)
            Me.Beispiel3MenuItem.Text = LookupResource(590)
            '
            'OptionenMenuItem
            '
            Me.OptionenMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BestellpunktSMenuItem, Me.FehlmengeEFMenuItem})
            Me.OptionenMenuItem.Name = LookupResource(41894)
            Me.OptionenMenuItem.Size = New System.Drawing.Size(69, 20)
            Me.OptionenMenuItem.Text = LookupResource(3420)
            '
            'BestellpunktSMenuItem
            '
            Me.BestellpunktSMenuItem.Checked = True
            Me.BestellpunktSMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
            Me.BestellpunktSMenuItem.Name = LookupResource(55796)
            Me.BestellpunktSMenuItem.Size = New System.Drawing.Size(180, 22)
            Me.BestellpunktSMenuItem.Text = LookupResource(55860)
            '
            'FehlmengeEFMenuItem
            '
            Me.FehlmengeEFMenuItem.Name = LookupResource(55894)
            Me.FehlmengeEFMenuItem.Size = New System.Drawing.Size(180, 22)
            Me.FehlmengeEFMenuItem.Text = LookupResource(55954)
            '
            'EndeMenuItem
            '
            Me.EndeMenuItem.Name = LookupResource(696)
            Me.EndeMenuItem.Size = New System.Drawing.Size(45, 20)
            Me.EndeMenuItem.Text = LookupResource(742)
            '
            'ContextMenuStrip1
            '
            Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenMenuItem, Me.TeXFormatInsClipboardMenuItem, Me.ExcelDateiSpeichernMenuItem, Me.DruckenMenuItem})
            Me.ContextMenuStrip1.Name = LookupResource(1728)
            Me.ContextMenuStrip1.ShowImageMargin = False
            Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
            '
            'KopierenMenuItem
            '
            Me.KopierenMenuItem.Name = LookupResource(1766)
            Me.KopierenMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.KopierenMenuItem.Text = LookupResource(1820)
            '
            'TeXFormatInsClipboardMenuItem
            '
            Me.TeXFormatInsClipboardMenuItem.Name = LookupResource(1840)
            Me.TeXFormatInsClipboardMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.TeXFormatInsClipboardMenuItem.Text = LookupResource(1920)
            '
            'ExcelDateiSpeichernMenuItem
            '
            Me.ExcelDateiSpeichernMenuItem.Name = LookupResource(1966)
            Me.ExcelDateiSpeichernMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.ExcelDateiSpeichernMenuItem.Text = LookupResource(2042)
            '
            'DruckenMenuItem
            '
            Me.DruckenMenuItem.Name = LookupResource(2088)
            Me.DruckenMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.DruckenMenuItem.Text = LookupResource(2140)
            '
            'EFDiskr
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(857, 517)
            Me.Controls.Add(Me.C1Sizer1)
            Me.Controls.Add(Me.MenuStrip1)
            Me.Name = LookupResource(55988)
            Me.Text = LookupResource(56006)
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.C1Sizer1.ResumeLayout(False)
            CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).EndInit()
            Me.C1Sizer2.ResumeLayout(False)
            Me.C1Sizer2.PerformLayout()
            Me.GroupBox1.ResumeLayout(False)
            CType(Me.fgProb, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TabControl1.ResumeLayout(False)
            Me.TabPage1.ResumeLayout(False)
            CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TabPage2.ResumeLayout(False)
            CType(Me.List1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TableLayoutPanel2.ResumeLayout(False)
            Me.TableLayoutPanel2.PerformLayout()
            Me.ContextMenuStrip2.ResumeLayout(False)
            Me.MenuStrip1.ResumeLayout(False)
            Me.MenuStrip1.PerformLayout()
            Me.ContextMenuStrip1.ResumeLayout(False)
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
    End Class
End Namespace
