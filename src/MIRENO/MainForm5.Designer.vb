Namespace PMT
Partial Class MainForm5
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm5))
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.AddFlowSvgMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageCopyMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImagePrintMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExampleMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Example1MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Example2MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Example3MenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditorMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EndMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Sizer1 = New C1.Win.C1Sizer.C1Sizer
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Button1 = New System.Windows.Forms.Button
        Me.Grid2 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Grid1 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.SystemGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.AddFlow = New Lassalle.Flow.AddFlow
        Me.Sizer2 = New C1.Win.C1Sizer.C1Sizer
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.NodeCountLabel = New System.Windows.Forms.Label
        Me.NpTextBox = New System.Windows.Forms.TextBox
        Me.KapaTextBox = New System.Windows.Forms.TextBox
        Me.KapaLabel = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.DepotTextBox = New System.Windows.Forms.TextBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TexFormatClipboardMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExcelSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.ContextMenuStrip3.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Sizer1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SystemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sizer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Sizer2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddFlowSvgMenuItem, Me.ImageSaveMenuItem, Me.ImageCopyMenuItem, Me.ImagePrintMenuItem})
        Me.ContextMenuStrip3.Name = ConvertIndexToValue(1414)
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(181, 92)
        '
        'AddFlowSvgMenuItem
        '
        Me.AddFlowSvgMenuItem.Name = ConvertIndexToValue(31860)
        Me.AddFlowSvgMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AddFlowSvgMenuItem.Text = ConvertIndexToValue(31918)
        '
        'ImageSaveMenuItem
        '
        Me.ImageSaveMenuItem.Name = ConvertIndexToValue(31962)
        Me.ImageSaveMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ImageSaveMenuItem.Text = ConvertIndexToValue(1516)
        '
        'ImageCopyMenuItem
        '
        Me.ImageCopyMenuItem.Name = ConvertIndexToValue(1548)
        Me.ImageCopyMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ImageCopyMenuItem.Text = ConvertIndexToValue(1610)
        '
        'ImagePrintMenuItem
        '
        Me.ImagePrintMenuItem.Name = ConvertIndexToValue(1640)
        Me.ImagePrintMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ImagePrintMenuItem.Text = ConvertIndexToValue(1700)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.ExampleMenuItem, Me.EditorMenuItem, Me.EndMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = ConvertIndexToValue(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(826, 24)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = ConvertIndexToValue(58)
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenMenuItem, Me.SaveMenuItem})
        Me.FileMenuItem.Name = ConvertIndexToValue(82)
        Me.FileMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.FileMenuItem.Text = ConvertIndexToValue(130)
        '
        'OpenMenuItem
        '
        Me.OpenMenuItem.Name = ConvertIndexToValue(146)
        Me.OpenMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.OpenMenuItem.Text = ConvertIndexToValue(196)
        '
        'SaveMenuItem
        '
        Me.SaveMenuItem.Name = ConvertIndexToValue(212)
        Me.SaveMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SaveMenuItem.Text = ConvertIndexToValue(268)
        '
        'ExampleMenuItem
        '
        Me.ExampleMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Example1MenuItem, Me.Example2MenuItem, Me.Example3MenuItem})
        Me.ExampleMenuItem.Name = ConvertIndexToValue(290)
        Me.ExampleMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.ExampleMenuItem.Text = ConvertIndexToValue(32048)
        '
        'Example1MenuItem
        '
        Me.Example1MenuItem.Name = ConvertIndexToValue(370)
        Me.Example1MenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Example1MenuItem.Text = ConvertIndexToValue(426)
        '
        'Example2MenuItem
        '
        Me.Example2MenuItem.Name = ConvertIndexToValue(452)
        Me.Example2MenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Example2MenuItem.Text = ConvertIndexToValue(508)
        '
        'Example3MenuItem
        '
        Me.Example3MenuItem.Name = ConvertIndexToValue(534)
        Me.Example3MenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Example3MenuItem.Text = ConvertIndexToValue(590)
        '
        'EditorMenuItem
        '
        Me.EditorMenuItem.Name = ConvertIndexToValue(32070)
        Me.EditorMenuItem.Size = New System.Drawing.Size(95, 20)
        Me.EditorMenuItem.Text = ConvertIndexToValue(32120)
        '
        'EndMenuItem
        '
        Me.EndMenuItem.Name = ConvertIndexToValue(696)
        Me.EndMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndMenuItem.Text = ConvertIndexToValue(742)
        '
        'Sizer1
        '
        Me.Sizer1.Controls.Add(Me.TableLayoutPanel2)
        Me.Sizer1.Controls.Add(Me.Grid2)
        Me.Sizer1.Controls.Add(Me.Grid1)
        Me.Sizer1.Controls.Add(Me.SystemGrid)
        Me.Sizer1.Controls.Add(Me.AddFlow)
        Me.Sizer1.Controls.Add(Me.Sizer2)
        Me.Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Sizer1.GridDefinition = ConvertIndexToValue(32152)
        Me.Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.Sizer1.Name = ConvertIndexToValue(934)
        Me.Sizer1.Size = New System.Drawing.Size(826, 487)
        Me.Sizer1.TabIndex = 7
        Me.Sizer1.TabStop = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.07692!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 76.92308!))
        Me.TableLayoutPanel2.Controls.Add(Me.Button1, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(471, 4)
        Me.TableLayoutPanel2.Name = ConvertIndexToValue(20258)
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(351, 34)
        Me.TableLayoutPanel2.TabIndex = 8
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button1.Location = New System.Drawing.Point(3, 3)
        Me.Button1.Name = ConvertIndexToValue(5022)
        Me.Button1.Size = New System.Drawing.Size(74, 28)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = ConvertIndexToValue(32438)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Grid2
        '
        Me.Grid2.ColumnInfo = ConvertIndexToValue(1268)
        Me.Grid2.Location = New System.Drawing.Point(471, 276)
        Me.Grid2.Margin = New System.Windows.Forms.Padding(2)
        Me.Grid2.Name = ConvertIndexToValue(32454)
        Me.Grid2.Size = New System.Drawing.Size(351, 207)
        Me.Grid2.StyleInfo = resources.GetString(ConvertIndexToValue(32468))
        Me.Grid2.TabIndex = 7
        '
        'Grid1
        '
        Me.Grid1.ColumnInfo = ConvertIndexToValue(1268)
        Me.Grid1.Location = New System.Drawing.Point(4, 276)
        Me.Grid1.Margin = New System.Windows.Forms.Padding(2)
        Me.Grid1.Name = ConvertIndexToValue(32502)
        Me.Grid1.Size = New System.Drawing.Size(463, 207)
        Me.Grid1.StyleInfo = resources.GetString(ConvertIndexToValue(32516))
        Me.Grid1.TabIndex = 6
        '
        'SystemGrid
        '
        Me.SystemGrid.ColumnInfo = ConvertIndexToValue(1268)
        Me.SystemGrid.Location = New System.Drawing.Point(4, 42)
        Me.SystemGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.SystemGrid.Name = ConvertIndexToValue(1318)
        Me.SystemGrid.Size = New System.Drawing.Size(463, 230)
        Me.SystemGrid.TabIndex = 5
        '
        'AddFlow
        '
        Me.AddFlow.ContextMenuStrip = Me.ContextMenuStrip3
        Me.AddFlow.Font = New System.Drawing.Font(CStr(ConvertIndexToValue(2466)), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddFlow.Location = New System.Drawing.Point(471, 42)
        Me.AddFlow.Name = ConvertIndexToValue(32550)
        Me.AddFlow.Size = New System.Drawing.Size(351, 230)
        Me.AddFlow.TabIndex = 3
        '
        'Sizer2
        '
        Me.Sizer2.Controls.Add(Me.TableLayoutPanel1)
        Me.Sizer2.GridDefinition = ConvertIndexToValue(32570)
        Me.Sizer2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Sizer2.Location = New System.Drawing.Point(4, 4)
        Me.Sizer2.Name = ConvertIndexToValue(4914)
        Me.Sizer2.Size = New System.Drawing.Size(463, 34)
        Me.Sizer2.TabIndex = 0
        Me.Sizer2.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 9
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.NodeCountLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NpTextBox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.KapaTextBox, 8, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.KapaLabel, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DepotTextBox, 6, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = ConvertIndexToValue(954)
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(463, 34)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'NodeCountLabel
        '
        Me.NodeCountLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NodeCountLabel.AutoSize = True
        Me.NodeCountLabel.Location = New System.Drawing.Point(3, 11)
        Me.NodeCountLabel.Name = ConvertIndexToValue(32692)
        Me.NodeCountLabel.Size = New System.Drawing.Size(79, 13)
        Me.NodeCountLabel.TabIndex = 0
        Me.NodeCountLabel.Text = ConvertIndexToValue(32726)
        '
        'NpTextBox
        '
        Me.NpTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NpTextBox.Location = New System.Drawing.Point(88, 8)
        Me.NpTextBox.Name = ConvertIndexToValue(1066)
        Me.NpTextBox.ReadOnly = True
        Me.NpTextBox.Size = New System.Drawing.Size(44, 20)
        Me.NpTextBox.TabIndex = 1
        '
        'KapaTextBox
        '
        Me.KapaTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.KapaTextBox.Location = New System.Drawing.Point(285, 8)
        Me.KapaTextBox.Name = ConvertIndexToValue(32758)
        Me.KapaTextBox.Size = New System.Drawing.Size(44, 20)
        Me.KapaTextBox.TabIndex = 6
        '
        'KapaLabel
        '
        Me.KapaLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.KapaLabel.AutoSize = True
        Me.KapaLabel.Location = New System.Drawing.Point(225, 11)
        Me.KapaLabel.Name = ConvertIndexToValue(32776)
        Me.KapaLabel.Size = New System.Drawing.Size(54, 13)
        Me.KapaLabel.TabIndex = 5
        Me.KapaLabel.Text = ConvertIndexToValue(32794)
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(138, 11)
        Me.Label1.Name = ConvertIndexToValue(32818)
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = ConvertIndexToValue(32834)
        '
        'DepotTextBox
        '
        Me.DepotTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DepotTextBox.Location = New System.Drawing.Point(183, 8)
        Me.DepotTextBox.Name = ConvertIndexToValue(32850)
        Me.DepotTextBox.Size = New System.Drawing.Size(36, 20)
        Me.DepotTextBox.TabIndex = 8
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem, Me.TexFormatClipboardMenuItem, Me.ExcelSaveMenuItem, Me.PrintMenuItem})
        Me.ContextMenuStrip1.Name = ConvertIndexToValue(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = ConvertIndexToValue(1766)
        Me.CopyMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CopyMenuItem.Text = ConvertIndexToValue(1820)
        '
        'TexFormatClipboardMenuItem
        '
        Me.TexFormatClipboardMenuItem.Name = ConvertIndexToValue(1840)
        Me.TexFormatClipboardMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TexFormatClipboardMenuItem.Text = ConvertIndexToValue(1920)
        '
        'ExcelSaveMenuItem
        '
        Me.ExcelSaveMenuItem.Name = ConvertIndexToValue(1966)
        Me.ExcelSaveMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveMenuItem.Text = ConvertIndexToValue(2042)
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = ConvertIndexToValue(2088)
        Me.PrintMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintMenuItem.Text = ConvertIndexToValue(2140)
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Name = ConvertIndexToValue(1414)
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(61, 4)
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.Name = ConvertIndexToValue(20854)
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(61, 4)
        '
        'MainForm5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(826, 511)
        Me.Controls.Add(Me.Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = ConvertIndexToValue(32870)
        Me.Text = ConvertIndexToValue(32884)
        Me.ContextMenuStrip3.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Sizer1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SystemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sizer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Sizer2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
