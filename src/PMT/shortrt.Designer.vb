Namespace PMT
Partial Class shortrt
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.ChartContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.SaveImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveDialog = New System.Windows.Forms.SaveFileDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditorMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.List2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.List1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GridSys = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.AddFlow = New Lassalle.Flow.AddFlow()
        Me.Sizer2 = New C1.Win.C1Sizer.C1Sizer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.NodeCountLabel = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TexFormatMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddFlowSvgMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChartContextMenu.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Sizer1.SuspendLayout()
        CType(Me.List2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridSys, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sizer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Sizer2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChartContextMenu
        '
        Me.ChartContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddFlowSvgMenuItem, Me.SaveImageMenuItem, Me.CopyImageMenuItem, Me.PrintImageMenuItem})
        Me.ChartContextMenu.Name = CStr(BoxInt(1414))
        Me.ChartContextMenu.Size = New System.Drawing.Size(181, 92)
        '
        'SaveImageMenuItem
        '
        Me.SaveImageMenuItem.Name = CStr(BoxInt(31962))
        Me.SaveImageMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.SaveImageMenuItem.Text = CStr(BoxInt(1516))
        '
        'CopyImageMenuItem
        '
        Me.CopyImageMenuItem.Name = CStr(BoxInt(1548))
        Me.CopyImageMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.CopyImageMenuItem.Text = CStr(BoxInt(1610))
        '
        'PrintImageMenuItem
        '
        Me.PrintImageMenuItem.Name = CStr(BoxInt(1640))
        Me.PrintImageMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.PrintImageMenuItem.Text = CStr(BoxInt(1700))
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.EditorMenuItem, Me.ExitMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = CStr(BoxInt(58))
        Me.MenuStrip1.Size = New System.Drawing.Size(826, 24)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = CStr(BoxInt(58))
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenMenuItem, Me.SaveMenuItem})
        Me.FileMenuItem.Name = CStr(BoxInt(82))
        Me.FileMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.FileMenuItem.Text = CStr(BoxInt(130))
        '
        'OpenMenuItem
        '
        Me.OpenMenuItem.Name = CStr(BoxInt(146))
        Me.OpenMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.OpenMenuItem.Text = CStr(BoxInt(196))
        '
        'SaveMenuItem
        '
        Me.SaveMenuItem.Name = CStr(BoxInt(212))
        Me.SaveMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SaveMenuItem.Text = CStr(BoxInt(268))
        '
        'EditorMenuItem
        '
        Me.EditorMenuItem.Name = CStr(BoxInt(32070))
        Me.EditorMenuItem.Size = New System.Drawing.Size(95, 20)
        Me.EditorMenuItem.Text = CStr(BoxInt(32120))
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Name = CStr(BoxInt(696))
        Me.ExitMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.ExitMenuItem.Text = CStr(BoxInt(742))
        '
        'Sizer1
        '
        Me.Sizer1.Controls.Add(Me.List2)
        Me.Sizer1.Controls.Add(Me.List1)
        Me.Sizer1.Controls.Add(Me.GridSys)
        Me.Sizer1.Controls.Add(Me.AddFlow)
        Me.Sizer1.Controls.Add(Me.Sizer2)
        Me.Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Sizer1.GridDefinition = CStr(BoxInt(32152))
        Me.Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.Sizer1.Name = CStr(BoxInt(934))
        Me.Sizer1.Size = New System.Drawing.Size(826, 487)
        Me.Sizer1.TabIndex = 7
        Me.Sizer1.TabStop = False
        '
        'List2
        '
        Me.List2.ColumnInfo = CStr(BoxInt(1268))
        Me.List2.Location = New System.Drawing.Point(471, 276)
        Me.List2.Margin = New System.Windows.Forms.Padding(2)
        Me.List2.Name = CStr(BoxInt(32454))
        Me.List2.Size = New System.Drawing.Size(351, 207)
        Me.List2.TabIndex = 7
        '
        'List1
        '
        Me.List1.ColumnInfo = CStr(BoxInt(1268))
        Me.List1.Location = New System.Drawing.Point(4, 276)
        Me.List1.Margin = New System.Windows.Forms.Padding(2)
        Me.List1.Name = CStr(BoxInt(32502))
        Me.List1.Size = New System.Drawing.Size(463, 207)
        Me.List1.TabIndex = 6
        '
        'GridSys
        '
        Me.GridSys.ColumnInfo = CStr(BoxInt(1268))
        Me.GridSys.Location = New System.Drawing.Point(4, 42)
        Me.GridSys.Margin = New System.Windows.Forms.Padding(2)
        Me.GridSys.Name = CStr(BoxInt(1318))
        Me.GridSys.Size = New System.Drawing.Size(463, 230)
        Me.GridSys.TabIndex = 5
        '
        'AddFlow
        '
        Me.AddFlow.ContextMenuStrip = Me.ChartContextMenu
        Me.AddFlow.Font = New System.Drawing.Font(CStr(BoxInt(2466)), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddFlow.Location = New System.Drawing.Point(471, 42)
        Me.AddFlow.Name = CStr(BoxInt(32550))
        Me.AddFlow.Size = New System.Drawing.Size(351, 230)
        Me.AddFlow.TabIndex = 3
        '
        'Sizer2
        '
        Me.Sizer2.Controls.Add(Me.TableLayoutPanel1)
        Me.Sizer2.GridDefinition = CStr(BoxInt(32570))
        Me.Sizer2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Sizer2.Location = New System.Drawing.Point(4, 4)
        Me.Sizer2.Name = CStr(BoxInt(4914))
        Me.Sizer2.Size = New System.Drawing.Size(463, 34)
        Me.Sizer2.TabIndex = 0
        Me.Sizer2.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.NodeCountLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = CStr(BoxInt(954))
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(463, 34)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'NodeCountLabel
        '
        Me.NodeCountLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NodeCountLabel.AutoSize = True
        Me.NodeCountLabel.Location = New System.Drawing.Point(3, 11)
        Me.NodeCountLabel.Name = CStr(BoxInt(32692))
        Me.NodeCountLabel.Size = New System.Drawing.Size(79, 13)
        Me.NodeCountLabel.TabIndex = 0
        Me.NodeCountLabel.Text = CStr(BoxInt(32726))
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox1.Location = New System.Drawing.Point(88, 8)
        Me.TextBox1.Name = CStr(BoxInt(1066))
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(44, 20)
        Me.TextBox1.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button1.Location = New System.Drawing.Point(178, 7)
        Me.Button1.Name = CStr(BoxInt(5022))
        Me.Button1.Size = New System.Drawing.Size(80, 21)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = CStr(BoxInt(32438))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem, Me.TexFormatMenuItem, Me.ExcelSaveMenuItem, Me.PrintMenuItem})
        Me.ContextMenuStrip1.Name = CStr(BoxInt(1728))
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = CStr(BoxInt(1766))
        Me.CopyMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CopyMenuItem.Text = CStr(BoxInt(1820))
        '
        'TexFormatMenuItem
        '
        Me.TexFormatMenuItem.Name = CStr(BoxInt(1840))
        Me.TexFormatMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TexFormatMenuItem.Text = CStr(BoxInt(1920))
        '
        'ExcelSaveMenuItem
        '
        Me.ExcelSaveMenuItem.Name = CStr(BoxInt(1966))
        Me.ExcelSaveMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveMenuItem.Text = CStr(BoxInt(2042))
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = CStr(BoxInt(2088))
        Me.PrintMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintMenuItem.Text = CStr(BoxInt(2140))
        '
        'AddFlowSvgMenuItem
        '
        Me.AddFlowSvgMenuItem.Name = CStr(BoxInt(31860))
        Me.AddFlowSvgMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AddFlowSvgMenuItem.Text = CStr(BoxInt(31918))
        '
        'shortrt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(826, 511)
        Me.Controls.Add(Me.Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = CStr(BoxInt(249714))
        Me.Text = CStr(BoxInt(274942))
        Me.ChartContextMenu.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Sizer1.ResumeLayout(False)
        CType(Me.List2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridSys, System.ComponentModel.ISupportInitialize).EndInit()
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
