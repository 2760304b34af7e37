Namespace PMT
Partial Class GanttChartForm3
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ExampleMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel1Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel2Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel3Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel4Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.SizerPanel = New C1.Win.C1Sizer.C1Sizer()
        Me.MainGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.FirstTabPage = New System.Windows.Forms.TabPage()
        Me.ListGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SecondTabPage = New System.Windows.Forms.TabPage()
        Me.GanttChart = New POMGantt()
        Me.LayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.LblAnzahlAuftrage = New System.Windows.Forms.Label()
        Me.NAUF = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GridContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatInsClipboardMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChartContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.GanttChartSaveSvgMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GanttChartSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GanttChartCopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GanttChartPrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ZoomInMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomOutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SizerPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SizerPanel.SuspendLayout()
        CType(Me.MainGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTabControl.SuspendLayout()
        Me.FirstTabPage.SuspendLayout()
        CType(Me.ListGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SecondTabPage.SuspendLayout()
        Me.LayoutPanel.SuspendLayout()
        Me.GridContextMenu.SuspendLayout()
        Me.ChartContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExampleMenuItem, Me.ExitMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = GetResourceObject(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(860, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = GetResourceObject(58)
        '
        'ExampleMenuItem
        '
        Me.ExampleMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Beispiel1Item, Me.Beispiel2Item, Me.Beispiel3Item, Me.Beispiel4Item})
        Me.ExampleMenuItem.Name = GetResourceObject(290)
        Me.ExampleMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.ExampleMenuItem.Text = GetResourceObject(346)
        '
        'Beispiel1Item
        '
        Me.Beispiel1Item.Name = GetResourceObject(370)
        Me.Beispiel1Item.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel1Item.Text = GetResourceObject(426)
        '
        'Beispiel2Item
        '
        Me.Beispiel2Item.Name = GetResourceObject(452)
        Me.Beispiel2Item.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel2Item.Text = GetResourceObject(508)
        '
        'Beispiel3Item
        '
        Me.Beispiel3Item.Name = GetResourceObject(534)
        Me.Beispiel3Item.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel3Item.Text = GetResourceObject(590)
        '
        'Beispiel4Item
        '
        Me.Beispiel4Item.Name = GetResourceObject(19622)
        Me.Beispiel4Item.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel4Item.Text = GetResourceObject(19678)
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Name = GetResourceObject(696)
        Me.ExitMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.ExitMenuItem.Text = GetResourceObject(27348)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'SizerPanel
        '
        Me.SizerPanel.Controls.Add(Me.MainGrid)
        Me.SizerPanel.Controls.Add(Me.MainTabControl)
        Me.SizerPanel.Controls.Add(Me.LayoutPanel)
        Me.SizerPanel.Dock = System.Windows.Forms.DockStyle.Fill
        SetSizerGridDefinitionOrBands(Me.SizerPanel, GetResourceObject(119852))
        Me.SizerPanel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SizerPanel.Location = New System.Drawing.Point(0, 24)
        Me.SizerPanel.Name = GetResourceObject(934)
        Me.SizerPanel.Size = New System.Drawing.Size(860, 594)
        Me.SizerPanel.TabIndex = 1
        Me.SizerPanel.TabStop = False
        '
        'MainGrid
        '
        Me.MainGrid.ColumnInfo = GetResourceObject(1268)
        Me.MainGrid.Location = New System.Drawing.Point(4, 46)
        Me.MainGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.MainGrid.Name = GetResourceObject(1318)
        Me.MainGrid.Size = New System.Drawing.Size(852, 88)
        Me.MainGrid.TabIndex = 6
        '
        'MainTabControl
        '
        Me.MainTabControl.Controls.Add(Me.FirstTabPage)
        Me.MainTabControl.Controls.Add(Me.SecondTabPage)
        Me.MainTabControl.Location = New System.Drawing.Point(4, 138)
        Me.MainTabControl.Name = GetResourceObject(1080)
        Me.MainTabControl.SelectedIndex = 0
        Me.MainTabControl.Size = New System.Drawing.Size(852, 452)
        Me.MainTabControl.TabIndex = 5
        '
        'FirstTabPage
        '
        Me.FirstTabPage.Controls.Add(Me.ListGrid)
        Me.FirstTabPage.Location = New System.Drawing.Point(4, 22)
        Me.FirstTabPage.Name = GetResourceObject(1106)
        Me.FirstTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.FirstTabPage.Size = New System.Drawing.Size(844, 426)
        Me.FirstTabPage.TabIndex = 0
        Me.FirstTabPage.Text = GetResourceObject(43678)
        Me.FirstTabPage.UseVisualStyleBackColor = True
        '
        'ListGrid
        '
        Me.ListGrid.ColumnInfo = GetResourceObject(1268)
        Me.ListGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListGrid.Location = New System.Drawing.Point(3, 3)
        Me.ListGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.ListGrid.Name = GetResourceObject(32502)
        Me.ListGrid.Size = New System.Drawing.Size(838, 420)
        Me.ListGrid.TabIndex = 0
        '
        'SecondTabPage
        '
        Me.SecondTabPage.Controls.Add(Me.GanttChart)
        Me.SecondTabPage.Location = New System.Drawing.Point(4, 22)
        Me.SecondTabPage.Name = GetResourceObject(1332)
        Me.SecondTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.SecondTabPage.Size = New System.Drawing.Size(844, 408)
        Me.SecondTabPage.TabIndex = 1
        Me.SecondTabPage.Text = GetResourceObject(115320)
        Me.SecondTabPage.UseVisualStyleBackColor = True
        '
        'GanttChart
        '
        Me.GanttChart.BackColor = System.Drawing.SystemColors.Window
        Me.GanttChart.ConnectorsVisible = POMGantt.ConnectorVisibility.Never
        Me.GanttChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GanttChart.EarliestDate = Double.NaN
        Me.GanttChart.FirstVisibleResource = 1
        Me.GanttChart.LatestDate = Double.NaN
        Me.GanttChart.Location = New System.Drawing.Point(3, 3)
        Me.GanttChart.Margin = New System.Windows.Forms.Padding(0)
        Me.GanttChart.Name = GetResourceObject(20832)
        Me.GanttChart.ResourceSpan = 0
        Me.GanttChart.Size = New System.Drawing.Size(838, 402)
        Me.GanttChart.SnapToPeriod = True
        Me.GanttChart.StartDate = Double.NaN
        Me.GanttChart.TabIndex = 1
        Me.GanttChart.TimeSpan = Double.NaN
        '
        'LayoutPanel
        '
        Me.LayoutPanel.ColumnCount = 5
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutPanel.Controls.Add(Me.LblAnzahlAuftrage, 0, 0)
        Me.LayoutPanel.Controls.Add(Me.NAUF, 1, 0)
        Me.LayoutPanel.Controls.Add(Me.Button1, 3, 0)
        Me.LayoutPanel.Location = New System.Drawing.Point(4, 4)
        Me.LayoutPanel.Name = GetResourceObject(97528)
        Me.LayoutPanel.RowCount = 2
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.Size = New System.Drawing.Size(737, 38)
        Me.LayoutPanel.TabIndex = 3
        '
        'LblAnzahlAuftrage
        '
        Me.LblAnzahlAuftrage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblAnzahlAuftrage.AutoSize = True
        Me.LblAnzahlAuftrage.Location = New System.Drawing.Point(3, 11)
        Me.LblAnzahlAuftrage.Name = GetResourceObject(19994)
        Me.LblAnzahlAuftrage.Size = New System.Drawing.Size(85, 13)
        Me.LblAnzahlAuftrage.TabIndex = 0
        Me.LblAnzahlAuftrage.Text = GetResourceObject(120140)
        '
        'NAUF
        '
        Me.NAUF.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NAUF.Location = New System.Drawing.Point(94, 8)
        Me.NAUF.Name = GetResourceObject(97676)
        Me.NAUF.Size = New System.Drawing.Size(34, 20)
        Me.NAUF.TabIndex = 33
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button1.Location = New System.Drawing.Point(174, 3)
        Me.Button1.Name = GetResourceObject(5022)
        Me.Button1.Size = New System.Drawing.Size(100, 30)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = GetResourceObject(32438)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GridContextMenu
        '
        Me.GridContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenMenuItem, Me.TeXFormatInsClipboardMenuItem, Me.ExcelExportMenuItem, Me.PrintMenuItem})
        Me.GridContextMenu.Name = GetResourceObject(1728)
        Me.GridContextMenu.ShowImageMargin = False
        Me.GridContextMenu.Size = New System.Drawing.Size(169, 92)
        '
        'KopierenMenuItem
        '
        Me.KopierenMenuItem.Name = GetResourceObject(1766)
        Me.KopierenMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenMenuItem.Text = GetResourceObject(1820)
        '
        'TeXFormatInsClipboardMenuItem
        '
        Me.TeXFormatInsClipboardMenuItem.Name = GetResourceObject(1840)
        Me.TeXFormatInsClipboardMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardMenuItem.Text = GetResourceObject(1920)
        '
        'ExcelExportMenuItem
        '
        Me.ExcelExportMenuItem.Name = GetResourceObject(1966)
        Me.ExcelExportMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelExportMenuItem.Text = GetResourceObject(2042)
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = GetResourceObject(2088)
        Me.PrintMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintMenuItem.Text = GetResourceObject(2140)
        '
        'ChartContextMenu
        '
        Me.ChartContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GanttChartSaveSvgMenuItem, Me.GanttChartSaveMenuItem, Me.GanttChartCopyMenuItem, Me.GanttChartPrintMenuItem, Me.MenuSeparator, Me.ZoomInMenuItem, Me.ZoomOutMenuItem})
        Me.ChartContextMenu.Name = GetResourceObject(20854)
        Me.ChartContextMenu.Size = New System.Drawing.Size(241, 142)
        '
        'GanttChartSaveSvgMenuItem
        '
        Me.GanttChartSaveSvgMenuItem.Name = GetResourceObject(20892)
        Me.GanttChartSaveSvgMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.GanttChartSaveSvgMenuItem.Text = GetResourceObject(120178)
        '
        'GanttChartSaveMenuItem
        '
        Me.GanttChartSaveMenuItem.Name = GetResourceObject(21004)
        Me.GanttChartSaveMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.GanttChartSaveMenuItem.Text = GetResourceObject(21080)
        '
        'GanttChartCopyMenuItem
        '
        Me.GanttChartCopyMenuItem.Name = GetResourceObject(21146)
        Me.GanttChartCopyMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.GanttChartCopyMenuItem.Text = GetResourceObject(21220)
        '
        'GanttChartPrintMenuItem
        '
        Me.GanttChartPrintMenuItem.Name = GetResourceObject(21266)
        Me.GanttChartPrintMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.GanttChartPrintMenuItem.Text = GetResourceObject(21338)
        '
        'MenuSeparator
        '
        Me.MenuSeparator.Name = GetResourceObject(21382)
        Me.MenuSeparator.Size = New System.Drawing.Size(237, 6)
        '
        'ZoomInMenuItem
        '
        Me.ZoomInMenuItem.Name = GetResourceObject(21422)
        Me.ZoomInMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.ZoomInMenuItem.Text = GetResourceObject(21494)
        '
        'ZoomOutMenuItem
        '
        Me.ZoomOutMenuItem.Name = GetResourceObject(21536)
        Me.ZoomOutMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.ZoomOutMenuItem.Text = GetResourceObject(21610)
        '
        'GanttChartForm3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(860, 618)
        Me.Controls.Add(Me.SizerPanel)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = GetResourceObject(120236)
        Me.Text = GetResourceObject(120250)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SizerPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SizerPanel.ResumeLayout(False)
        CType(Me.MainGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTabControl.ResumeLayout(False)
        Me.FirstTabPage.ResumeLayout(False)
        CType(Me.ListGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SecondTabPage.ResumeLayout(False)
        Me.LayoutPanel.ResumeLayout(False)
        Me.LayoutPanel.PerformLayout()
        Me.GridContextMenu.ResumeLayout(False)
        Me.ChartContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
