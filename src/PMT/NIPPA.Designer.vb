Namespace PMT
Partial Class NIPPA
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me._components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NIPPA))
		Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
		Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.GozintographMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
		Me.SecondGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.ResultGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.ListGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.SystemGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.AddFlowControl = New Lassalle.Flow.AddFlow()
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me.PeriodCountLabel = New System.Windows.Forms.Label()
		Me.ValueBox = New System.Windows.Forms.TextBox()
		Me.Button1 = New System.Windows.Forms.Button()
		Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
		Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
		Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
		Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.TeXFormatClipboardMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ExcelSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
		Me.AddFlowSvgMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.SaveImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.CopyImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.PrintImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
		Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.MenuStrip1.SuspendLayout()
		CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.C1Sizer1.SuspendLayout()
		CType(Me.SecondGrid, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ListGrid, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SystemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TableLayoutPanel1.SuspendLayout()
		CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ContextMenuStrip1.SuspendLayout()
		Me.ContextMenuStrip2.SuspendLayout()
		Me.StatusStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'MenuStrip1
		'
		Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.GozintographMenuItem, Me.ExitMenuItem})
		Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
		Me.MenuStrip1.Name = CStr(GetResourceByIndex(58))
		Me.MenuStrip1.Size = New System.Drawing.Size(808, 24)
		Me.MenuStrip1.TabIndex = 0
		Me.MenuStrip1.Text = CStr(GetResourceByIndex(58))
		'
		'FileMenuItem
		'
		Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenMenuItem, Me.SaveMenuItem})
		Me.FileMenuItem.Name = CStr(GetResourceByIndex(82))
		Me.FileMenuItem.Size = New System.Drawing.Size(46, 20)
		Me.FileMenuItem.Text = CStr(GetResourceByIndex(130))
		'
		'OpenMenuItem
		'
		Me.OpenMenuItem.Name = CStr(GetResourceByIndex(146))
		Me.OpenMenuItem.Size = New System.Drawing.Size(126, 22)
		Me.OpenMenuItem.Text = CStr(GetResourceByIndex(2662))
		'
		'SaveMenuItem
		'
		Me.SaveMenuItem.Name = CStr(GetResourceByIndex(212))
		Me.SaveMenuItem.Size = New System.Drawing.Size(126, 22)
		Me.SaveMenuItem.Text = CStr(GetResourceByIndex(2680))
		'
		'GozintographMenuItem
		'
		Me.GozintographMenuItem.Name = CStr(GetResourceByIndex(42646))
		Me.GozintographMenuItem.Size = New System.Drawing.Size(91, 20)
		Me.GozintographMenuItem.Text = CStr(GetResourceByIndex(42708))
		'
		'ExitMenuItem
		'
		Me.ExitMenuItem.Name = CStr(GetResourceByIndex(696))
		Me.ExitMenuItem.Size = New System.Drawing.Size(45, 20)
		Me.ExitMenuItem.Text = CStr(GetResourceByIndex(742))
		'
		'C1Sizer1
		'
		Me.C1Sizer1.Controls.Add(Me.SecondGrid)
		Me.C1Sizer1.Controls.Add(Me.ResultGrid)
		Me.C1Sizer1.Controls.Add(Me.ListGrid)
		Me.C1Sizer1.Controls.Add(Me.SystemGrid)
		Me.C1Sizer1.Controls.Add(Me.AddFlowControl)
		Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
		Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.C1Sizer1.GridDefinition = CStr(GetResourceByIndex(206120))
		Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
		Me.C1Sizer1.Name = CStr(GetResourceByIndex(934))
		Me.C1Sizer1.Size = New System.Drawing.Size(808, 582)
		Me.C1Sizer1.TabIndex = 1
		Me.C1Sizer1.TabStop = False
		'
		'SecondGrid
		'
		Me.SecondGrid.ColumnInfo = CStr(GetResourceByIndex(1268))
		Me.SecondGrid.Location = New System.Drawing.Point(558, 383)
		Me.SecondGrid.Margin = New System.Windows.Forms.Padding(2)
		Me.SecondGrid.Name = CStr(GetResourceByIndex(206466))
		Me.SecondGrid.Size = New System.Drawing.Size(246, 195)
		Me.SecondGrid.TabIndex = 11
		'
		'ResultGrid
		'
		Me.ResultGrid.ColumnInfo = CStr(GetResourceByIndex(1268))
		Me.ResultGrid.Location = New System.Drawing.Point(4, 186)
		Me.ResultGrid.Margin = New System.Windows.Forms.Padding(2)
		Me.ResultGrid.Name = CStr(GetResourceByIndex(4756))
		Me.ResultGrid.Size = New System.Drawing.Size(550, 392)
		Me.ResultGrid.TabIndex = 10
		'
		'ListGrid
		'
		Me.ListGrid.ColumnInfo = CStr(GetResourceByIndex(1268))
		Me.ListGrid.Location = New System.Drawing.Point(558, 42)
		Me.ListGrid.Margin = New System.Windows.Forms.Padding(2)
		Me.ListGrid.Name = CStr(GetResourceByIndex(32502))
		Me.ListGrid.Size = New System.Drawing.Size(246, 140)
		Me.ListGrid.TabIndex = 9
		'
		'SystemGrid
		'
		Me.SystemGrid.ColumnInfo = CStr(GetResourceByIndex(1268))
		Me.SystemGrid.Location = New System.Drawing.Point(4, 42)
		Me.SystemGrid.Margin = New System.Windows.Forms.Padding(2)
		Me.SystemGrid.Name = CStr(GetResourceByIndex(1318))
		Me.SystemGrid.Size = New System.Drawing.Size(550, 140)
		Me.SystemGrid.TabIndex = 8
		'
		'AddFlowControl
		'
		Me.AddFlowControl.CaptionModel.Dock = System.Windows.Forms.DockStyle.None
		Me.AddFlowControl.CaptionModel.FillColor = System.Drawing.Color.Transparent
		Me.AddFlowControl.CaptionModel.Font = New System.Drawing.Font(CStr(GetResourceByIndex(2466)), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AddFlowControl.CaptionModel.GradientColor = System.Drawing.Color.Transparent
		Me.AddFlowControl.CaptionModel.Location = CType(resources.GetObject(CStr(GetResourceByIndex(51436))), System.Drawing.PointF)
		Me.AddFlowControl.CaptionModel.ShadowSize = New System.Drawing.Size(8, 8)
		Me.AddFlowControl.CaptionModel.Size = New System.Drawing.SizeF(0!, 0!)
		Me.AddFlowControl.CaptionModel.Tag = Nothing
		Me.AddFlowControl.CaptionModel.DrawWidth = 1.0!
		Me.AddFlowControl.CaptionModel.ZOrder = -1
		Me.AddFlowControl.Font = New System.Drawing.Font(CStr(GetResourceByIndex(2466)), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AddFlowControl.LinkSelectionAreaWidth = 6.0!
		Me.AddFlowControl.Location = New System.Drawing.Point(558, 186)
		Me.AddFlowControl.Name = CStr(GetResourceByIndex(32550))
		Me.AddFlowControl.NodeModel.Font = New System.Drawing.Font(CStr(GetResourceByIndex(2466)), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AddFlowControl.NodeModel.GradientColor = System.Drawing.SystemColors.Window
		Me.AddFlowControl.NodeModel.Location = CType(resources.GetObject(CStr(GetResourceByIndex(51474))), System.Drawing.PointF)
		Me.AddFlowControl.NodeModel.ShadowSize = New System.Drawing.Size(8, 8)
		Me.AddFlowControl.NodeModel.Size = New System.Drawing.SizeF(0!, 0!)
		Me.AddFlowControl.NodeModel.Tag = Nothing
		Me.AddFlowControl.NodeModel.DrawWidth = 1.0!
		Me.AddFlowControl.NodeModel.ZOrder = -1
		Me.AddFlowControl.RemovePointDistance = 6.0!
		Me.AddFlowControl.Size = New System.Drawing.Size(246, 193)
		Me.AddFlowControl.TabIndex = 7
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.TableLayoutPanel1.ColumnCount = 4
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel1.Controls.Add(Me.PeriodCountLabel, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.ValueBox, 1, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, -7)
		Me.TableLayoutPanel1.Name = CStr(GetResourceByIndex(954))
		Me.TableLayoutPanel1.RowCount = 2
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(800, 34)
		Me.TableLayoutPanel1.TabIndex = 5
		'
		'PeriodCountLabel
		'
		Me.PeriodCountLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.PeriodCountLabel.AutoSize = True
		Me.PeriodCountLabel.Location = New System.Drawing.Point(3, 11)
		Me.PeriodCountLabel.Name = CStr(GetResourceByIndex(4948))
		Me.PeriodCountLabel.Size = New System.Drawing.Size(87, 13)
		Me.PeriodCountLabel.TabIndex = 0
		Me.PeriodCountLabel.Text = CStr(GetResourceByIndex(44182))
		'
		'ValueBox
		'
		Me.ValueBox.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.ValueBox.Location = New System.Drawing.Point(96, 8)
		Me.ValueBox.Name = CStr(GetResourceByIndex(1066))
		Me.ValueBox.Size = New System.Drawing.Size(34, 20)
		Me.ValueBox.TabIndex = 1
		'
		'Button1
		'
		Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.Button1.Location = New System.Drawing.Point(156, 7)
		Me.Button1.Name = CStr(GetResourceByIndex(5022))
		Me.Button1.Size = New System.Drawing.Size(107, 21)
		Me.Button1.TabIndex = 2
		Me.Button1.Text = CStr(GetResourceByIndex(32438))
		Me.Button1.UseVisualStyleBackColor = True
		'
		'OpenFileDialog1
		'
		Me.OpenFileDialog1.FileName = CStr(GetResourceByIndex(5114))
		'
		'ErrorProvider1
		'
		Me.ErrorProvider1.ContainerControl = Me
		'
		'ContextMenuStrip1
		'
		Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem, Me.TeXFormatClipboardMenuItem, Me.ExcelSaveMenuItem, Me.PrintMenuItem})
		Me.ContextMenuStrip1.Name = CStr(GetResourceByIndex(1728))
		Me.ContextMenuStrip1.ShowImageMargin = False
		Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
		'
		'CopyMenuItem
		'
		Me.CopyMenuItem.Name = CStr(GetResourceByIndex(1766))
		Me.CopyMenuItem.Size = New System.Drawing.Size(168, 22)
		Me.CopyMenuItem.Text = CStr(GetResourceByIndex(1820))
		'
		'TeXFormatClipboardMenuItem
		'
		Me.TeXFormatClipboardMenuItem.Name = CStr(GetResourceByIndex(1840))
		Me.TeXFormatClipboardMenuItem.Size = New System.Drawing.Size(168, 22)
		Me.TeXFormatClipboardMenuItem.Text = CStr(GetResourceByIndex(1920))
		'
		'ExcelSaveMenuItem
		'
		Me.ExcelSaveMenuItem.Name = CStr(GetResourceByIndex(1966))
		Me.ExcelSaveMenuItem.Size = New System.Drawing.Size(168, 22)
		Me.ExcelSaveMenuItem.Text = CStr(GetResourceByIndex(2042))
		'
		'PrintMenuItem
		'
		Me.PrintMenuItem.Name = CStr(GetResourceByIndex(2088))
		Me.PrintMenuItem.Size = New System.Drawing.Size(168, 22)
		Me.PrintMenuItem.Text = CStr(GetResourceByIndex(2140))
		'
		'ContextMenuStrip2
		'
		Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddFlowSvgMenuItem, Me.SaveImageMenuItem, Me.CopyImageMenuItem, Me.PrintImageMenuItem})
		Me.ContextMenuStrip2.Name = CStr(GetResourceByIndex(1414))
		Me.ContextMenuStrip2.Size = New System.Drawing.Size(181, 92)
		'
		'AddFlowSvgMenuItem
		'
		Me.AddFlowSvgMenuItem.Name = CStr(GetResourceByIndex(31860))
		Me.AddFlowSvgMenuItem.Size = New System.Drawing.Size(180, 22)
		Me.AddFlowSvgMenuItem.Text = CStr(GetResourceByIndex(31918))
		'
		'SaveImageMenuItem
		'
		Me.SaveImageMenuItem.Name = CStr(GetResourceByIndex(31962))
		Me.SaveImageMenuItem.Size = New System.Drawing.Size(180, 22)
		Me.SaveImageMenuItem.Text = CStr(GetResourceByIndex(1516))
		'
		'CopyImageMenuItem
		'
		Me.CopyImageMenuItem.Name = CStr(GetResourceByIndex(1548))
		Me.CopyImageMenuItem.Size = New System.Drawing.Size(180, 22)
		Me.CopyImageMenuItem.Text = CStr(GetResourceByIndex(1610))
		'
		'PrintImageMenuItem
		'
		Me.PrintImageMenuItem.Name = CStr(GetResourceByIndex(1640))
		Me.PrintImageMenuItem.Size = New System.Drawing.Size(180, 22)
		Me.PrintImageMenuItem.Text = CStr(GetResourceByIndex(1700))
		'
		'StatusStrip1
		'
		Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
		Me.StatusStrip1.Location = New System.Drawing.Point(0, 606)
		Me.StatusStrip1.Name = CStr(GetResourceByIndex(5040))
		Me.StatusStrip1.Size = New System.Drawing.Size(808, 22)
		Me.StatusStrip1.TabIndex = 12
		Me.StatusStrip1.Text = CStr(GetResourceByIndex(5040))
		'
		'ToolStripStatusLabel1
		'
		Me.ToolStripStatusLabel1.Name = CStr(GetResourceByIndex(5068))
		Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(119, 17)
		Me.ToolStripStatusLabel1.Text = CStr(GetResourceByIndex(5068))
		'
		'NIPPA
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(808, 628)
		Me.Controls.Add(Me.C1Sizer1)
		Me.Controls.Add(Me.StatusStrip1)
		Me.Controls.Add(Me.MenuStrip1)
		Me.MainMenuStrip = Me.MenuStrip1
		Me.Name = CStr(GetResourceByIndex(206488))
		Me.Text = CStr(GetResourceByIndex(206502))
		Me.MenuStrip1.ResumeLayout(False)
		Me.MenuStrip1.PerformLayout()
		CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.C1Sizer1.ResumeLayout(False)
		CType(Me.SecondGrid, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ListGrid, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SystemGrid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.TableLayoutPanel1.PerformLayout()
		CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ContextMenuStrip1.ResumeLayout(False)
		Me.ContextMenuStrip2.ResumeLayout(False)
		Me.StatusStrip1.ResumeLayout(False)
		Me.StatusStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub

End Class
End Namespace
