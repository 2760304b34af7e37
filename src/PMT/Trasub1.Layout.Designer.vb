Namespace PMT
Partial Class Trasub1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.LayoutSizer = New C1.Win.C1Sizer.C1Sizer()
        Me.ResultGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.MainLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.PagesGroup = New System.Windows.Forms.GroupBox()
        Me.FullOption = New System.Windows.Forms.RadioButton()
        Me.SimpleOption = New System.Windows.Forms.RadioButton()
        Me.ModeGroup = New System.Windows.Forms.GroupBox()
        Me.ReportText2 = New System.Windows.Forms.TextBox()
        Me.ReportLabel2 = New System.Windows.Forms.Label()
        Me.Input2 = New System.Windows.Forms.TextBox()
        Me.OutputLabel2 = New System.Windows.Forms.Label()
        Me.InputGroup = New System.Windows.Forms.GroupBox()
        Me.BufferBox = New System.Windows.Forms.TextBox()
        Me.BufferSizeLabel = New System.Windows.Forms.Label()
        Me.SizeGroup = New System.Windows.Forms.GroupBox()
        Me.ReportText1 = New System.Windows.Forms.TextBox()
        Me.ReportLabel1 = New System.Windows.Forms.Label()
        Me.Input1 = New System.Windows.Forms.TextBox()
        Me.OutputLabel1 = New System.Windows.Forms.Label()
        Me.ExportButton = New System.Windows.Forms.Button()
        Me.MainGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.MainMenuBar = New System.Windows.Forms.MenuStrip()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.GridContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXClipboardMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.LayoutSizer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutSizer.SuspendLayout()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainLayout.SuspendLayout()
        Me.PagesGroup.SuspendLayout()
        Me.ModeGroup.SuspendLayout()
        Me.InputGroup.SuspendLayout()
        Me.SizeGroup.SuspendLayout()
        CType(Me.MainGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenuBar.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GridContextMenu.SuspendLayout()
        PrepareFormLayout(Me)
        '
        'LayoutSizer
        '
        Me.LayoutSizer.Controls.Add(Me.ResultGrid)
        Me.LayoutSizer.Controls.Add(Me.MainLayout)
        Me.LayoutSizer.Controls.Add(Me.MainGrid)
        Me.LayoutSizer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutSizer.GridDefinition = GetResourceText(298416)
        Me.LayoutSizer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LayoutSizer.Location = New System.Drawing.Point(0, 24)
        Me.LayoutSizer.Name = GetResourceText(934)
        Me.LayoutSizer.Size = New System.Drawing.Size(794, 587)
        Me.LayoutSizer.TabIndex = 0
        Me.LayoutSizer.TabStop = False
        '
        'ResultGrid
        '
        SetColumnInfo(Me.ResultGrid, GetResourceText(115380))
        Me.ResultGrid.Location = New System.Drawing.Point(636, 107)
        Me.ResultGrid.Name = GetResourceText(32454)
        Me.ResultGrid.Size = New System.Drawing.Size(154, 476)
        Me.ResultGrid.TabIndex = 6
        '
        'MainLayout
        '
        Me.MainLayout.ColumnCount = 6
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.MainLayout.Controls.Add(Me.PagesGroup, 3, 0)
        Me.MainLayout.Controls.Add(Me.ModeGroup, 2, 0)
        Me.MainLayout.Controls.Add(Me.InputGroup, 1, 0)
        Me.MainLayout.Controls.Add(Me.SizeGroup, 0, 0)
        Me.MainLayout.Controls.Add(Me.ExportButton, 4, 0)
        Me.MainLayout.Location = New System.Drawing.Point(4, 4)
        Me.MainLayout.Name = GetResourceText(954)
        Me.MainLayout.RowCount = 2
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayout.Size = New System.Drawing.Size(786, 99)
        Me.MainLayout.TabIndex = 5
        '
        'PagesGroup
        '
        Me.PagesGroup.Controls.Add(Me.FullOption)
        Me.PagesGroup.Controls.Add(Me.SimpleOption)
        Me.PagesGroup.Location = New System.Drawing.Point(507, 3)
        Me.PagesGroup.Name = GetResourceText(169558)
        Me.PagesGroup.Size = New System.Drawing.Size(117, 94)
        Me.PagesGroup.TabIndex = 3
        Me.PagesGroup.TabStop = False
        Me.PagesGroup.Text = GetResourceText(298648)
        '
        'FullOption
        '
        Me.FullOption.AutoSize = True
        Me.FullOption.Location = New System.Drawing.Point(15, 52)
        Me.FullOption.Name = GetResourceText(298682)
        Me.FullOption.Size = New System.Drawing.Size(75, 17)
        Me.FullOption.TabIndex = 1
        Me.FullOption.TabStop = True
        Me.FullOption.Text = GetResourceText(298716)
        Me.FullOption.UseVisualStyleBackColor = True
        '
        'SimpleOption
        '
        Me.SimpleOption.AutoSize = True
        Me.SimpleOption.Location = New System.Drawing.Point(15, 27)
        Me.SimpleOption.Name = GetResourceText(298744)
        Me.SimpleOption.Size = New System.Drawing.Size(78, 17)
        Me.SimpleOption.TabIndex = 0
        Me.SimpleOption.TabStop = True
        Me.SimpleOption.Text = GetResourceText(298776)
        Me.SimpleOption.UseVisualStyleBackColor = True
        '
        'ModeGroup
        '
        Me.ModeGroup.Controls.Add(Me.ReportText2)
        Me.ModeGroup.Controls.Add(Me.ReportLabel2)
        Me.ModeGroup.Controls.Add(Me.Input2)
        Me.ModeGroup.Controls.Add(Me.OutputLabel2)
        Me.ModeGroup.Location = New System.Drawing.Point(318, 3)
        Me.ModeGroup.Name = GetResourceText(39856)
        Me.ModeGroup.Size = New System.Drawing.Size(183, 94)
        Me.ModeGroup.TabIndex = 2
        Me.ModeGroup.TabStop = False
        Me.ModeGroup.Text = GetResourceText(169370)
        '
        'ReportText2
        '
        Me.ReportText2.Location = New System.Drawing.Point(113, 54)
        Me.ReportText2.Name = GetResourceText(298804)
        Me.ReportText2.Size = New System.Drawing.Size(56, 20)
        Me.ReportText2.TabIndex = 7
        '
        'ReportLabel2
        '
        Me.ReportLabel2.AutoSize = True
        Me.ReportLabel2.Location = New System.Drawing.Point(14, 57)
        Me.ReportLabel2.Name = GetResourceText(298816)
        Me.ReportLabel2.Size = New System.Drawing.Size(75, 13)
        Me.ReportLabel2.TabIndex = 6
        Me.ReportLabel2.Text = GetResourceText(298834)
        '
        'Input2
        '
        Me.Input2.Location = New System.Drawing.Point(113, 23)
        Me.Input2.Name = GetResourceText(169392)
        Me.Input2.Size = New System.Drawing.Size(56, 20)
        Me.Input2.TabIndex = 5
        '
        'OutputLabel2
        '
        Me.OutputLabel2.AutoSize = True
        Me.OutputLabel2.Location = New System.Drawing.Point(14, 26)
        Me.OutputLabel2.Name = GetResourceText(298868)
        Me.OutputLabel2.Size = New System.Drawing.Size(59, 13)
        Me.OutputLabel2.TabIndex = 4
        Me.OutputLabel2.Text = GetResourceText(298886)
        '
        'InputGroup
        '
        Me.InputGroup.Controls.Add(Me.BufferBox)
        Me.InputGroup.Controls.Add(Me.BufferSizeLabel)
        Me.InputGroup.Location = New System.Drawing.Point(192, 3)
        Me.InputGroup.Name = GetResourceText(40192)
        Me.InputGroup.Size = New System.Drawing.Size(120, 94)
        Me.InputGroup.TabIndex = 1
        Me.InputGroup.TabStop = False
        Me.InputGroup.Text = GetResourceText(152052)
        '
        'BufferBox
        '
        Me.BufferBox.Location = New System.Drawing.Point(37, 52)
        Me.BufferBox.Name = GetResourceText(298916)
        Me.BufferBox.Size = New System.Drawing.Size(50, 20)
        Me.BufferBox.TabIndex = 3
        '
        'BufferSizeLabel
        '
        Me.BufferSizeLabel.AutoSize = True
        Me.BufferSizeLabel.Location = New System.Drawing.Point(22, 28)
        Me.BufferSizeLabel.Name = GetResourceText(169676)
        Me.BufferSizeLabel.Size = New System.Drawing.Size(65, 13)
        Me.BufferSizeLabel.TabIndex = 2
        Me.BufferSizeLabel.Text = GetResourceText(169712)
        '
        'SizeGroup
        '
        Me.SizeGroup.Controls.Add(Me.ReportText1)
        Me.SizeGroup.Controls.Add(Me.ReportLabel1)
        Me.SizeGroup.Controls.Add(Me.Input1)
        Me.SizeGroup.Controls.Add(Me.OutputLabel1)
        Me.SizeGroup.Location = New System.Drawing.Point(3, 3)
        Me.SizeGroup.Name = GetResourceText(20212)
        Me.SizeGroup.Size = New System.Drawing.Size(183, 94)
        Me.SizeGroup.TabIndex = 0
        Me.SizeGroup.TabStop = False
        Me.SizeGroup.Text = GetResourceText(169464)
        '
        'ReportText1
        '
        Me.ReportText1.Location = New System.Drawing.Point(106, 55)
        Me.ReportText1.Name = GetResourceText(298932)
        Me.ReportText1.Size = New System.Drawing.Size(56, 20)
        Me.ReportText1.TabIndex = 3
        '
        'ReportLabel1
        '
        Me.ReportLabel1.AutoSize = True
        Me.ReportLabel1.Location = New System.Drawing.Point(8, 58)
        Me.ReportLabel1.Name = GetResourceText(298944)
        Me.ReportLabel1.Size = New System.Drawing.Size(75, 13)
        Me.ReportLabel1.TabIndex = 2
        Me.ReportLabel1.Text = GetResourceText(298962)
        '
        'Input1
        '
        Me.Input1.Location = New System.Drawing.Point(106, 24)
        Me.Input1.Name = GetResourceText(169486)
        Me.Input1.Size = New System.Drawing.Size(56, 20)
        Me.Input1.TabIndex = 1
        '
        'OutputLabel1
        '
        Me.OutputLabel1.AutoSize = True
        Me.OutputLabel1.Location = New System.Drawing.Point(8, 27)
        Me.OutputLabel1.Name = GetResourceText(298996)
        Me.OutputLabel1.Size = New System.Drawing.Size(59, 13)
        Me.OutputLabel1.TabIndex = 0
        Me.OutputLabel1.Text = GetResourceText(299014)
        '
        'ExportButton
        '
        Me.ExportButton.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ExportButton.Location = New System.Drawing.Point(641, 3)
        Me.ExportButton.Name = GetResourceText(5022)
        Me.ExportButton.Size = New System.Drawing.Size(82, 24)
        Me.ExportButton.TabIndex = 4
        Me.ExportButton.Text = GetResourceText(169742)
        Me.ExportButton.UseVisualStyleBackColor = True
        '
        'MainGrid
        '
        SetColumnInfo(Me.MainGrid, GetResourceText(1268))
        Me.MainGrid.Location = New System.Drawing.Point(4, 107)
        Me.MainGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.MainGrid.Name = GetResourceText(1318)
        Me.MainGrid.Size = New System.Drawing.Size(628, 476)
        Me.MainGrid.TabIndex = 3
        '
        'MainMenuBar
        '
        Me.MainMenuBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitMenuItem})
        Me.MainMenuBar.Location = New System.Drawing.Point(0, 0)
        Me.MainMenuBar.Name = GetResourceText(58)
        Me.MainMenuBar.Size = New System.Drawing.Size(794, 24)
        Me.MainMenuBar.TabIndex = 1
        Me.MainMenuBar.Text = GetResourceText(58)
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Name = GetResourceText(696)
        Me.ExitMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.ExitMenuItem.Text = GetResourceText(27348)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'GridContextMenu
        '
        Me.GridContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem, Me.TeXClipboardMenuItem, Me.ExcelSaveMenuItem, Me.PrintMenuItem})
        Me.GridContextMenu.Name = GetResourceText(1728)
        Me.GridContextMenu.ShowImageMargin = False
        Me.GridContextMenu.Size = New System.Drawing.Size(169, 92)
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = GetResourceText(1766)
        Me.CopyMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CopyMenuItem.Text = GetResourceText(1820)
        '
        'TeXClipboardMenuItem
        '
        Me.TeXClipboardMenuItem.Name = GetResourceText(1840)
        Me.TeXClipboardMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXClipboardMenuItem.Text = GetResourceText(1920)
        '
        'ExcelSaveMenuItem
        '
        Me.ExcelSaveMenuItem.Name = GetResourceText(1966)
        Me.ExcelSaveMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveMenuItem.Text = GetResourceText(2042)
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = GetResourceText(2088)
        Me.PrintMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintMenuItem.Text = GetResourceText(2140)
        '
        'Trasub1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 611)
        Me.Controls.Add(Me.LayoutSizer)
        Me.Controls.Add(Me.MainMenuBar)
        Me.MainMenuStrip = Me.MainMenuBar
        Me.Name = GetResourceText(251244)
        Me.Text = GetResourceText(299044)
        CType(Me.LayoutSizer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutSizer.ResumeLayout(False)
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainLayout.ResumeLayout(False)
        Me.PagesGroup.ResumeLayout(False)
        Me.PagesGroup.PerformLayout()
        Me.ModeGroup.ResumeLayout(False)
        Me.ModeGroup.PerformLayout()
        Me.InputGroup.ResumeLayout(False)
        Me.InputGroup.PerformLayout()
        Me.SizeGroup.ResumeLayout(False)
        Me.SizeGroup.PerformLayout()
        CType(Me.MainGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenuBar.ResumeLayout(False)
        Me.MainMenuBar.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GridContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
End Namespace
