Namespace PMT
Partial Class TspForm
    Inherits System.Windows.Forms.Form

    Private _components As System.ComponentModel.IContainer

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ExampleMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExampleOneMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExampleTwoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExampleThreeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClosestInsertionMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FarthestInsertionMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents AddFlow1 As Lassalle.Flow.AddFlow
    Friend WithEvents FlowContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddFlowSvgMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddFlowSaveImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddFlowCopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddFlowPrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ListGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SystemGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents NbTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents OrderCountLabel As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TexClipboardMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelSaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TspForm))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ExampleMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExampleOneMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExampleTwoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExampleThreeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClosestInsertionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FarthestInsertionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.AddFlow1 = New Lassalle.Flow.AddFlow()
        Me.FlowContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.AddFlowSaveImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddFlowCopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddFlowPrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ListGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SystemGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.NbTextBox = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.OrderCountLabel = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NaTextBox = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TexClipboardMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddFlowSvgMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.FlowContextMenuStrip.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.ListGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SystemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExampleMenuItem, Me.OptionsMenuItem, Me.EndMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = ""
        Me.MenuStrip1.Size = New System.Drawing.Size(918, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = ""
        '
        'ExampleMenuItem
        '
        Me.ExampleMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExampleOneMenuItem, Me.ExampleTwoMenuItem, Me.ExampleThreeMenuItem})
        Me.ExampleMenuItem.Name = ""
        Me.ExampleMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.ExampleMenuItem.Text = ""
        '
        'ExampleOneMenuItem
        '
        Me.ExampleOneMenuItem.Name = ""
        Me.ExampleOneMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.ExampleOneMenuItem.Text = ""
        '
        'ExampleTwoMenuItem
        '
        Me.ExampleTwoMenuItem.Name = ""
        Me.ExampleTwoMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.ExampleTwoMenuItem.Text = ""
        '
        'ExampleThreeMenuItem
        '
        Me.ExampleThreeMenuItem.Name = ""
        Me.ExampleThreeMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.ExampleThreeMenuItem.Text = ""
        '
        'OptionsMenuItem
        '
        Me.OptionsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClosestInsertionMenuItem, Me.FarthestInsertionMenuItem})
        Me.OptionsMenuItem.Name = ""
        Me.OptionsMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.OptionsMenuItem.Text = ""
        '
        'ClosestInsertionMenuItem
        '
        Me.ClosestInsertionMenuItem.Checked = True
        Me.ClosestInsertionMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ClosestInsertionMenuItem.Name = ""
        Me.ClosestInsertionMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.ClosestInsertionMenuItem.Text = ""
        '
        'FarthestInsertionMenuItem
        '
        Me.FarthestInsertionMenuItem.Name = ""
        Me.FarthestInsertionMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.FarthestInsertionMenuItem.Text = ""
        '
        'EndMenuItem
        '
        Me.EndMenuItem.Name = ""
        Me.EndMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndMenuItem.Text = ""
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.TabControl1)
        Me.C1Sizer1.Controls.Add(Me.SystemGrid)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        SetSizerGridDefinitionOrBands(Me.C1Sizer1, "")
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = ""
        Me.C1Sizer1.Size = New System.Drawing.Size(918, 543)
        Me.C1Sizer1.TabIndex = 1
        Me.C1Sizer1.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(4, 310)
        Me.TabControl1.Name = ""
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(910, 229)
        Me.TabControl1.TabIndex = 8
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.AddFlow1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = ""
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(902, 203)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = ""
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'AddFlow1
        '
        Me.AddFlow1.BackColor = System.Drawing.SystemColors.Window
        Me.AddFlow1.CaptionModel.Dock = System.Windows.Forms.DockStyle.None
        Me.AddFlow1.CaptionModel.FillColor = System.Drawing.Color.Transparent
        Me.AddFlow1.CaptionModel.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddFlow1.CaptionModel.GradientColor = System.Drawing.Color.Transparent
        Me.AddFlow1.CaptionModel.Location = CType(resources.GetObject(""), System.Drawing.PointF)
        Me.AddFlow1.CaptionModel.ShadowSize = New System.Drawing.Size(8, 8)
        Me.AddFlow1.CaptionModel.Size = New System.Drawing.SizeF(0!, 0!)
        Me.AddFlow1.CaptionModel.Tag = Nothing
        Me.AddFlow1.CaptionModel.Thickness = 1.0!
        Me.AddFlow1.CaptionModel.ZOrder = -1
        Me.AddFlow1.ContextMenuStrip = Me.FlowContextMenuStrip
        Me.AddFlow1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AddFlow1.LinkAreaWidth = 6.0!
        Me.AddFlow1.Location = New System.Drawing.Point(3, 3)
        Me.AddFlow1.Name = ""
        Me.AddFlow1.NodeModel.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddFlow1.NodeModel.GradientColor = System.Drawing.SystemColors.Window
        Me.AddFlow1.NodeModel.Location = CType(resources.GetObject(""), System.Drawing.PointF)
        Me.AddFlow1.NodeModel.ShadowSize = New System.Drawing.Size(8, 8)
        Me.AddFlow1.NodeModel.Size = New System.Drawing.SizeF(0!, 0!)
        Me.AddFlow1.NodeModel.Tag = Nothing
        Me.AddFlow1.NodeModel.Thickness = 1.0!
        Me.AddFlow1.NodeModel.ZOrder = -1
        Me.AddFlow1.RemovePointDistance = 6.0!
        Me.AddFlow1.Size = New System.Drawing.Size(896, 197)
        Me.AddFlow1.TabIndex = 7
        '
        'FlowContextMenuStrip
        '
        Me.FlowContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddFlowSvgMenuItem, Me.AddFlowSaveImageMenuItem, Me.AddFlowCopyMenuItem, Me.AddFlowPrintMenuItem})
        Me.FlowContextMenuStrip.Name = ""
        Me.FlowContextMenuStrip.Size = New System.Drawing.Size(181, 114)
        '
        'AddFlowSaveImageMenuItem
        '
        Me.AddFlowSaveImageMenuItem.Name = ""
        Me.AddFlowSaveImageMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AddFlowSaveImageMenuItem.Text = ""
        '
        'AddFlowCopyMenuItem
        '
        Me.AddFlowCopyMenuItem.Name = ""
        Me.AddFlowCopyMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AddFlowCopyMenuItem.Text = ""
        '
        'AddFlowPrintMenuItem
        '
        Me.AddFlowPrintMenuItem.Name = ""
        Me.AddFlowPrintMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AddFlowPrintMenuItem.Text = ""
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ListGrid)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = ""
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(902, 203)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = ""
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ListGrid
        '
        Me.ListGrid.ColumnInfo = ""
        Me.ListGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListGrid.Location = New System.Drawing.Point(3, 3)
        Me.ListGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.ListGrid.Name = ""
        Me.ListGrid.Rows.DefaultSize = 21
        Me.ListGrid.Size = New System.Drawing.Size(896, 197)
        Me.ListGrid.TabIndex = 0
        '
        'SystemGrid
        '
        Me.SystemGrid.ColumnInfo = ""
        Me.SystemGrid.Location = New System.Drawing.Point(4, 82)
        Me.SystemGrid.Name = ""
        Me.SystemGrid.Size = New System.Drawing.Size(910, 224)
        Me.SystemGrid.TabIndex = 6
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.NbTextBox, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OrderCountLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.NaTextBox, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = ""
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(910, 74)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'NbTextBox
        '
        Me.NbTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NbTextBox.Location = New System.Drawing.Point(94, 44)
        Me.NbTextBox.Name = ""
        Me.NbTextBox.Size = New System.Drawing.Size(44, 20)
        Me.NbTextBox.TabIndex = 4
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button1.Location = New System.Drawing.Point(184, 3)
        Me.Button1.Name = ""
        Me.Button1.Size = New System.Drawing.Size(100, 30)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = ""
        Me.Button1.UseVisualStyleBackColor = True
        '
        'OrderCountLabel
        '
        Me.OrderCountLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OrderCountLabel.AutoSize = True
        Me.OrderCountLabel.Location = New System.Drawing.Point(3, 11)
        Me.OrderCountLabel.Name = ""
        Me.OrderCountLabel.Size = New System.Drawing.Size(85, 13)
        Me.OrderCountLabel.TabIndex = 0
        Me.OrderCountLabel.Text = ""
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 47)
        Me.Label2.Name = ""
        Me.Label2.Size = New System.Drawing.Size(85, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = ""
        '
        'NaTextBox
        '
        Me.NaTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NaTextBox.Location = New System.Drawing.Point(94, 8)
        Me.NaTextBox.Name = ""
        Me.NaTextBox.Size = New System.Drawing.Size(44, 20)
        Me.NaTextBox.TabIndex = 3
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem, Me.TexClipboardMenuItem, Me.ExcelSaveMenuItem, Me.PrintMenuItem})
        Me.ContextMenuStrip1.Name = ""
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = ""
        Me.CopyMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CopyMenuItem.Text = ""
        '
        'TexClipboardMenuItem
        '
        Me.TexClipboardMenuItem.Name = ""
        Me.TexClipboardMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TexClipboardMenuItem.Text = ""
        '
        'ExcelSaveMenuItem
        '
        Me.ExcelSaveMenuItem.Name = ""
        Me.ExcelSaveMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveMenuItem.Text = ""
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = ""
        Me.PrintMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintMenuItem.Text = ""
        '
        'AddFlowSvgMenuItem
        '
        Me.AddFlowSvgMenuItem.Name = ""
        Me.AddFlowSvgMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AddFlowSvgMenuItem.Text = ""
        '
        'TspForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(918, 567)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = ""
        Me.Text = ""
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.FlowContextMenuStrip.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.ListGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SystemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
End Namespace
