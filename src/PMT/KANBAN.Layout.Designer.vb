Namespace PMT
    Partial Class KANBAN
        Inherits System.Windows.Forms.Form

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me._components = New System.ComponentModel.Container()
            Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
            Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
            Dim ElementSize2 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
            Dim Series2 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
            Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
            Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
            Me.BeispieleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.Beispiel1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.Beispiel2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.Beispiel3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
            Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
            Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
            Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
            Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
            Me.LblAnzahlStationen = New System.Windows.Forms.Label()
            Me.NPbox = New System.Windows.Forms.TextBox()
            Me.Button1 = New System.Windows.Forms.Button()
            Me.TabControl1 = New System.Windows.Forms.TabControl()
            Me.TabPage1 = New System.Windows.Forms.TabPage()
            Me.Glsys = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.TabPage3 = New System.Windows.Forms.TabPage()
            Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.BildSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.BildKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.BildDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.TabPage4 = New System.Windows.Forms.TabPage()
            Me.List1 = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.TabPage2 = New System.Windows.Forms.TabPage()
            Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ExcelSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.FlexChart1 = New C1.Win.Chart.FlexChart()
            Me.FlexChart2 = New C1.Win.Chart.FlexChart()
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.MenuStrip1.SuspendLayout()
            Me.StatusStrip1.SuspendLayout()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.C1Sizer1.SuspendLayout()
            Me.TableLayoutPanel1.SuspendLayout()
            Me.TabControl1.SuspendLayout()
            Me.TabPage1.SuspendLayout()
            CType(Me.Glsys, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TabPage3.SuspendLayout()
            Me.ContextMenuStrip2.SuspendLayout()
            Me.TabPage4.SuspendLayout()
            CType(Me.List1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TabPage2.SuspendLayout()
            Me.ContextMenuStrip1.SuspendLayout()
            CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.FlexChart2, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'ErrorProvider1
            '
            Me.ErrorProvider1.ContainerControl = Me
            '
            'MenuStrip1
            '
            Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeispieleToolStripMenuItem, Me.EndeToolStripMenuItem})
            Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
            Me.MenuStrip1.Name = LookupResourceByIndex(58)
            Me.MenuStrip1.Size = New System.Drawing.Size(890, 24)
            Me.MenuStrip1.TabIndex = 0
            Me.MenuStrip1.Text = LookupResourceByIndex(58)
            '
            'BeispieleToolStripMenuItem
            '
            Me.BeispieleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Beispiel1ToolStripMenuItem, Me.Beispiel2ToolStripMenuItem, Me.Beispiel3ToolStripMenuItem})
            Me.BeispieleToolStripMenuItem.Name = LookupResourceByIndex(290)
            Me.BeispieleToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
            Me.BeispieleToolStripMenuItem.Text = LookupResourceByIndex(346)
            '
            'Beispiel1ToolStripMenuItem
            '
            Me.Beispiel1ToolStripMenuItem.Name = LookupResourceByIndex(370)
            Me.Beispiel1ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
            Me.Beispiel1ToolStripMenuItem.Text = LookupResourceByIndex(426)
            '
            'Beispiel2ToolStripMenuItem
            '
            Me.Beispiel2ToolStripMenuItem.Name = LookupResourceByIndex(452)
            Me.Beispiel2ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
            Me.Beispiel2ToolStripMenuItem.Text = LookupResourceByIndex(508)
            '
            'Beispiel3ToolStripMenuItem
            '
            Me.Beispiel3ToolStripMenuItem.Name = LookupResourceByIndex(534)
            Me.Beispiel3ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
            Me.Beispiel3ToolStripMenuItem.Text = LookupResourceByIndex(590)
            '
            'EndeToolStripMenuItem
            '
            Me.EndeToolStripMenuItem.Name = LookupResourceByIndex(696)
            Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
            Me.EndeToolStripMenuItem.Text = LookupResourceByIndex(742)
            '
            'StatusStrip1
            '
            Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
            Me.StatusStrip1.Location = New System.Drawing.Point(0, 488)
            Me.StatusStrip1.Name = LookupResourceByIndex(5040)
            Me.StatusStrip1.Size = New System.Drawing.Size(890, 22)
            Me.StatusStrip1.TabIndex = 1
            Me.StatusStrip1.Text = LookupResourceByIndex(5040)
            '
            'ToolStripStatusLabel1
            '
            Me.ToolStripStatusLabel1.Name = LookupResourceByIndex(5068)
            Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(120, 17)
            Me.ToolStripStatusLabel1.Text = LookupResourceByIndex(5068)
            '
            'C1Sizer1
            '
            Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
            Me.C1Sizer1.Controls.Add(Me.TabControl1)
            Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.C1Sizer1.GridDefinition = LookupResourceByIndex(121126)
            Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
            Me.C1Sizer1.Name = LookupResourceByIndex(934)
            Me.C1Sizer1.Size = New System.Drawing.Size(890, 464)
            Me.C1Sizer1.TabIndex = 2
            Me.C1Sizer1.TabStop = False
            '
            'TableLayoutPanel1
            '
            Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.TableLayoutPanel1.ColumnCount = 4
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.Controls.Add(Me.LblAnzahlStationen, 0, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.NPbox, 1, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
            Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
            Me.TableLayoutPanel1.Name = LookupResourceByIndex(954)
            Me.TableLayoutPanel1.RowCount = 2
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
            Me.TableLayoutPanel1.Size = New System.Drawing.Size(734, 34)
            Me.TableLayoutPanel1.TabIndex = 6
            '
            'LblAnzahlStationen
            '
            Me.LblAnzahlStationen.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.LblAnzahlStationen.AutoSize = True
            Me.LblAnzahlStationen.Location = New System.Drawing.Point(3, 11)
            Me.LblAnzahlStationen.Name = LookupResourceByIndex(31002)
            Me.LblAnzahlStationen.Size = New System.Drawing.Size(90, 13)
            Me.LblAnzahlStationen.TabIndex = 0
            Me.LblAnzahlStationen.Text = LookupResourceByIndex(31042)
            '
            'NPbox
            '
            Me.NPbox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.NPbox.Location = New System.Drawing.Point(99, 8)
            Me.NPbox.Name = LookupResourceByIndex(1066)
            Me.NPbox.Size = New System.Drawing.Size(40, 20)
            Me.NPbox.TabIndex = 1
            '
            'Button1
            '
            Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.Button1.Location = New System.Drawing.Point(185, 3)
            Me.Button1.Name = LookupResourceByIndex(5022)
            Me.Button1.Size = New System.Drawing.Size(100, 30)
            Me.Button1.TabIndex = 2
            Me.Button1.Text = LookupResourceByIndex(672)
            Me.Button1.UseVisualStyleBackColor = True
            '
            'TabControl1
            '
            Me.TabControl1.Controls.Add(Me.TabPage1)
            Me.TabControl1.Controls.Add(Me.TabPage3)
            Me.TabControl1.Controls.Add(Me.TabPage4)
            Me.TabControl1.Controls.Add(Me.TabPage2)
            Me.TabControl1.Location = New System.Drawing.Point(4, 42)
            Me.TabControl1.Name = LookupResourceByIndex(1080)
            Me.TabControl1.SelectedIndex = 0
            Me.TabControl1.Size = New System.Drawing.Size(882, 418)
            Me.TabControl1.TabIndex = 0
            '
            'TabPage1
            '
            Me.TabPage1.Controls.Add(Me.Glsys)
            Me.TabPage1.Location = New System.Drawing.Point(4, 22)
            Me.TabPage1.Name = LookupResourceByIndex(1106)
            Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
            Me.TabPage1.Size = New System.Drawing.Size(874, 392)
            Me.TabPage1.TabIndex = 0
            Me.TabPage1.Text = LookupResourceByIndex(31278)
            Me.TabPage1.UseVisualStyleBackColor = True
            '
            'Glsys
            '
            Me.Glsys.ColumnInfo = LookupResourceByIndex(1268)
            Me.Glsys.Dock = System.Windows.Forms.DockStyle.Fill
            Me.Glsys.Location = New System.Drawing.Point(3, 3)
            Me.Glsys.Margin = New System.Windows.Forms.Padding(2)
            Me.Glsys.Name = LookupResourceByIndex(1318)
            Me.Glsys.Rows.DefaultSize = 21
            Me.Glsys.Size = New System.Drawing.Size(868, 386)
            Me.Glsys.TabIndex = 0
            '
            'TabPage3
            '
            Me.TabPage3.Controls.Add(Me.FlexChart1)
            Me.TabPage3.Location = New System.Drawing.Point(4, 22)
            Me.TabPage3.Name = LookupResourceByIndex(4622)
            Me.TabPage3.Size = New System.Drawing.Size(874, 392)
            Me.TabPage3.TabIndex = 2
            Me.TabPage3.Text = LookupResourceByIndex(70144)
            Me.TabPage3.UseVisualStyleBackColor = True
            '
            'ContextMenuStrip2
            '
            Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
            Me.ContextMenuStrip2.Name = LookupResourceByIndex(1414)
            Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
            '
            'BildSpeichernToolStripMenuItem
            '
            Me.BildSpeichernToolStripMenuItem.Name = LookupResourceByIndex(1452)
            Me.BildSpeichernToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.BildSpeichernToolStripMenuItem.Text = LookupResourceByIndex(1516)
            '
            'BildKopierenToolStripMenuItem
            '
            Me.BildKopierenToolStripMenuItem.Name = LookupResourceByIndex(1548)
            Me.BildKopierenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.BildKopierenToolStripMenuItem.Text = LookupResourceByIndex(1610)
            '
            'BildDruckenToolStripMenuItem
            '
            Me.BildDruckenToolStripMenuItem.Name = LookupResourceByIndex(1640)
            Me.BildDruckenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.BildDruckenToolStripMenuItem.Text = LookupResourceByIndex(1700)
            Me.BildDruckenToolStripMenuItem.Visible = False
            '
            'TabPage4
            '
            Me.TabPage4.Controls.Add(Me.List1)
            Me.TabPage4.Location = New System.Drawing.Point(4, 22)
            Me.TabPage4.Name = LookupResourceByIndex(4676)
            Me.TabPage4.Size = New System.Drawing.Size(874, 392)
            Me.TabPage4.TabIndex = 3
            Me.TabPage4.Text = LookupResourceByIndex(31242)
            Me.TabPage4.UseVisualStyleBackColor = True
            '
            'List1
            '
            Me.List1.ColumnInfo = LookupResourceByIndex(1268)
            Me.List1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.List1.Location = New System.Drawing.Point(0, 0)
            Me.List1.Margin = New System.Windows.Forms.Padding(2)
            Me.List1.Name = LookupResourceByIndex(32502)
            Me.List1.Rows.DefaultSize = 21
            Me.List1.Size = New System.Drawing.Size(874, 392)
            Me.List1.TabIndex = 0
            '
            'TabPage2
            '
            Me.TabPage2.Controls.Add(Me.FlexChart2)
            Me.TabPage2.Location = New System.Drawing.Point(4, 22)
            Me.TabPage2.Name = LookupResourceByIndex(1332)
            Me.TabPage2.Size = New System.Drawing.Size(874, 392)
            Me.TabPage2.TabIndex = 4
            Me.TabPage2.Text = LookupResourceByIndex(121362)
            Me.TabPage2.UseVisualStyleBackColor = True
            '
            'ContextMenuStrip1
            '
            Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
            Me.ContextMenuStrip1.Name = LookupResourceByIndex(1728)
            Me.ContextMenuStrip1.ShowImageMargin = False
            Me.ContextMenuStrip1.Size = New System.Drawing.Size(170, 92)
            '
            'KopierenToolStripMenuItem
            '
            Me.KopierenToolStripMenuItem.Name = LookupResourceByIndex(1766)
            Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
            Me.KopierenToolStripMenuItem.Text = LookupResourceByIndex(1820)
            '
            'TeXFormatInsClipboardToolStripMenuItem
            '
            Me.TeXFormatInsClipboardToolStripMenuItem.Name = LookupResourceByIndex(1840)
            Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
            Me.TeXFormatInsClipboardToolStripMenuItem.Text = LookupResourceByIndex(1920)
            '
            'ExcelSpeichernToolStripMenuItem
            '
            Me.ExcelSpeichernToolStripMenuItem.Name = LookupResourceByIndex(1966)
            Me.ExcelSpeichernToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
            Me.ExcelSpeichernToolStripMenuItem.Text = LookupResourceByIndex(2042)
            '
            'DruckenToolStripMenuItem
            '
            Me.DruckenToolStripMenuItem.Name = LookupResourceByIndex(2088)
            Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
            Me.DruckenToolStripMenuItem.Text = LookupResourceByIndex(2140)
            '
            'FlexChart1
            '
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
            Me.FlexChart1.AxisY.Position = C1.Chart.Position.None
            Me.FlexChart1.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
            Me.FlexChart1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.FlexChart1.Legend.ItemMaxWidth = 0
            Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
            Me.FlexChart1.Legend.Position = C1.Chart.Position.Left
            Me.FlexChart1.Legend.Reversed = False
            Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
            Me.FlexChart1.Legend.Title = Nothing
            Me.FlexChart1.Location = New System.Drawing.Point(0, 0)
            Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
            Me.FlexChart1.Name = LookupResourceByIndex(1352)
            ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
            ElementSize1.Value = 70.0R
            Me.FlexChart1.Options.ClusterSize = ElementSize1
            Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
            Me.FlexChart1.DataSource = Nothing
            Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
            Series1.DataLabel = Nothing
            Series1.Name = LookupResourceByIndex(1376)
            Series1.StackingGroup = -1
            Series1.Style.StrokeWidth = 2.0!
            Me.FlexChart1.Series.Add(Series1)
            Me.FlexChart1.Size = New System.Drawing.Size(874, 392)
            Me.FlexChart1.TabIndex = 1
            Me.FlexChart1.Text = LookupResourceByIndex(1352)
            Me.FlexChart1.ToolTip.Content = LookupResourceByIndex(1396)
            '
            'FlexChart2
            '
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
            Me.FlexChart2.AxisY.Position = C1.Chart.Position.None
            Me.FlexChart2.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
            Me.FlexChart2.Dock = System.Windows.Forms.DockStyle.Fill
            Me.FlexChart2.Legend.ItemMaxWidth = 0
            Me.FlexChart2.Legend.Orientation = C1.Chart.Orientation.Auto
            Me.FlexChart2.Legend.Position = C1.Chart.Position.Left
            Me.FlexChart2.Legend.Reversed = False
            Me.FlexChart2.Legend.TextWrapping = C1.Chart.TextWrapping.None
            Me.FlexChart2.Legend.Title = Nothing
            Me.FlexChart2.Location = New System.Drawing.Point(0, 0)
            Me.FlexChart2.Margin = New System.Windows.Forms.Padding(10)
            Me.FlexChart2.Name = LookupResourceByIndex(27590)
            ElementSize2.SizeType = C1.Chart.ElementSizeType.Percentage
            ElementSize2.Value = 70.0R
            Me.FlexChart2.Options.ClusterSize = ElementSize2
            Me.FlexChart2.PlotMargin = New System.Windows.Forms.Padding(0)
            Me.FlexChart2.DataSource = Nothing
            Me.FlexChart2.SelectionStyle.StrokeColor = System.Drawing.Color.Red
            Series2.DataLabel = Nothing
            Series2.Name = LookupResourceByIndex(1376)
            Series2.StackingGroup = -1
            Series2.Style.StrokeWidth = 2.0!
            Me.FlexChart2.Series.Add(Series2)
            Me.FlexChart2.Size = New System.Drawing.Size(874, 392)
            Me.FlexChart2.TabIndex = 2
            Me.FlexChart2.Text = LookupResourceByIndex(27590)
            Me.FlexChart2.ToolTip.Content = LookupResourceByIndex(1396)
            '
            'KANBAN
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(890, 510)
            Me.Controls.Add(Me.C1Sizer1)
            Me.Controls.Add(Me.MenuStrip1)
            Me.Controls.Add(Me.StatusStrip1)
            Me.MainMenuStrip = Me.MenuStrip1
            Me.Name = LookupResourceByIndex(121428)
            Me.Text = LookupResourceByIndex(121444)
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.MenuStrip1.ResumeLayout(False)
            Me.MenuStrip1.PerformLayout()
            Me.StatusStrip1.ResumeLayout(False)
            Me.StatusStrip1.PerformLayout()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.C1Sizer1.ResumeLayout(False)
            Me.TableLayoutPanel1.ResumeLayout(False)
            Me.TableLayoutPanel1.PerformLayout()
            Me.TabControl1.ResumeLayout(False)
            Me.TabPage1.ResumeLayout(False)
            CType(Me.Glsys, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TabPage3.ResumeLayout(False)
            Me.ContextMenuStrip2.ResumeLayout(False)
            Me.TabPage4.ResumeLayout(False)
            CType(Me.List1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TabPage2.ResumeLayout(False)
            Me.ContextMenuStrip1.ResumeLayout(False)
            CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.FlexChart2, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

    End Class
End Namespace
