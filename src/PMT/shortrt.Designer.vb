Namespace PMT
Partial Class shortrt
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.BildSpeichernImWMFFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.List2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.List1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.glsys = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.AddFlow1 = New Lassalle.Flow.AddFlow()
        Me.C1Sizer2 = New C1.Win.C1Sizer.C1Sizer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAnzahlKnoten = New System.Windows.Forms.Label()
        Me.NPbox = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddFlowSVGToolstripmenuitem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip3.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.List2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.glsys, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChartContextMenu
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddFlowSVGToolstripmenuitem, Me.BildSpeichernImWMFFormatToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
        Me.ContextMenuStrip3.Name = CStr(BoxInt(1414))
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(181, 92)
        '
        'SaveImageMenuItem
        '
        Me.BildSpeichernImWMFFormatToolStripMenuItem.Name = CStr(BoxInt(31962))
        Me.BildSpeichernImWMFFormatToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.BildSpeichernImWMFFormatToolStripMenuItem.Text = CStr(BoxInt(1516))
        '
        'CopyImageMenuItem
        '
        Me.BildKopierenToolStripMenuItem.Name = CStr(BoxInt(1548))
        Me.BildKopierenToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.BildKopierenToolStripMenuItem.Text = CStr(BoxInt(1610))
        '
        'PrintImageMenuItem
        '
        Me.BildDruckenToolStripMenuItem.Name = CStr(BoxInt(1640))
        Me.BildDruckenToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.BildDruckenToolStripMenuItem.Text = CStr(BoxInt(1700))
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.EditorToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = CStr(BoxInt(58))
        Me.MenuStrip1.Size = New System.Drawing.Size(826, 24)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = CStr(BoxInt(58))
        '
        'FileMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÖffnenToolStripMenuItem, Me.SpeichernToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = CStr(BoxInt(82))
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = CStr(BoxInt(130))
        '
        'OpenMenuItem
        '
        Me.ÖffnenToolStripMenuItem.Name = CStr(BoxInt(146))
        Me.ÖffnenToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.ÖffnenToolStripMenuItem.Text = CStr(BoxInt(196))
        '
        'SaveMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = CStr(BoxInt(212))
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SpeichernToolStripMenuItem.Text = CStr(BoxInt(268))
        '
        'EditorMenuItem
        '
        Me.EditorToolStripMenuItem.Name = CStr(BoxInt(32070))
        Me.EditorToolStripMenuItem.Size = New System.Drawing.Size(95, 20)
        Me.EditorToolStripMenuItem.Text = CStr(BoxInt(32120))
        '
        'ExitMenuItem
        '
        Me.EndeToolStripMenuItem.Name = CStr(BoxInt(696))
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = CStr(BoxInt(742))
        '
        'Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.List2)
        Me.C1Sizer1.Controls.Add(Me.List1)
        Me.C1Sizer1.Controls.Add(Me.glsys)
        Me.C1Sizer1.Controls.Add(Me.AddFlow1)
        Me.C1Sizer1.Controls.Add(Me.C1Sizer2)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = CStr(BoxInt(32152))
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = CStr(BoxInt(934))
        Me.C1Sizer1.Size = New System.Drawing.Size(826, 487)
        Me.C1Sizer1.TabIndex = 7
        Me.C1Sizer1.TabStop = False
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
        'glsys
        '
        Me.glsys.ColumnInfo = CStr(BoxInt(1268))
        Me.glsys.Location = New System.Drawing.Point(4, 42)
        Me.glsys.Margin = New System.Windows.Forms.Padding(2)
        Me.glsys.Name = CStr(BoxInt(1318))
        Me.glsys.Size = New System.Drawing.Size(463, 230)
        Me.glsys.TabIndex = 5
        '
        'AddFlow
        '
        Me.AddFlow1.ContextMenuStrip = Me.ContextMenuStrip3
        Me.AddFlow1.Font = New System.Drawing.Font(CStr(BoxInt(2466)), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddFlow1.Location = New System.Drawing.Point(471, 42)
        Me.AddFlow1.Name = CStr(BoxInt(32550))
        Me.AddFlow1.Size = New System.Drawing.Size(351, 230)
        Me.AddFlow1.TabIndex = 3
        '
        'Sizer2
        '
        Me.C1Sizer2.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer2.GridDefinition = CStr(BoxInt(32570))
        Me.C1Sizer2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer2.Location = New System.Drawing.Point(4, 4)
        Me.C1Sizer2.Name = CStr(BoxInt(4914))
        Me.C1Sizer2.Size = New System.Drawing.Size(463, 34)
        Me.C1Sizer2.TabIndex = 0
        Me.C1Sizer2.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.lblAnzahlKnoten, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NPbox, 1, 0)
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
        Me.lblAnzahlKnoten.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAnzahlKnoten.AutoSize = True
        Me.lblAnzahlKnoten.Location = New System.Drawing.Point(3, 11)
        Me.lblAnzahlKnoten.Name = CStr(BoxInt(32692))
        Me.lblAnzahlKnoten.Size = New System.Drawing.Size(79, 13)
        Me.lblAnzahlKnoten.TabIndex = 0
        Me.lblAnzahlKnoten.Text = CStr(BoxInt(32726))
        '
        'TextBox1
        '
        Me.NPbox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NPbox.Location = New System.Drawing.Point(88, 8)
        Me.NPbox.Name = CStr(BoxInt(1066))
        Me.NPbox.ReadOnly = True
        Me.NPbox.Size = New System.Drawing.Size(44, 20)
        Me.NPbox.TabIndex = 1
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
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = CStr(BoxInt(1728))
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'CopyMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = CStr(BoxInt(1766))
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = CStr(BoxInt(1820))
        '
        'TexFormatMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = CStr(BoxInt(1840))
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = CStr(BoxInt(1920))
        '
        'ExcelSaveMenuItem
        '
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = CStr(BoxInt(1966))
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = CStr(BoxInt(2042))
        '
        'PrintMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = CStr(BoxInt(2088))
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = CStr(BoxInt(2140))
        '
        'AddFlowSvgMenuItem
        '
        Me.AddFlowSVGToolstripmenuitem.Name = CStr(BoxInt(31860))
        Me.AddFlowSVGToolstripmenuitem.Size = New System.Drawing.Size(180, 22)
        Me.AddFlowSVGToolstripmenuitem.Text = CStr(BoxInt(31918))
        '
        'shortrt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(826, 511)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = CStr(BoxInt(249714))
        Me.Text = CStr(BoxInt(274942))
        Me.ContextMenuStrip3.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.List2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.glsys, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
