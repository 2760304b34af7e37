Namespace PMT
Partial Class MainForm5
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm5))
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.AddFlowSVGToolstripmenuitem = New System.Windows.Forms.ToolStripMenuItem
        Me.BildSpeichernImWMFFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BildKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BildDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BeispieleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Beispiel1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Beispiel2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Beispiel3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Button1 = New System.Windows.Forms.Button
        Me.list2 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.list1 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.glsys = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.AddFlow1 = New Lassalle.Flow.AddFlow
        Me.C1Sizer2 = New C1.Win.C1Sizer.C1Sizer
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lblAnzahlKnoten = New System.Windows.Forms.Label
        Me.NPbox = New System.Windows.Forms.TextBox
        Me.NKapBox = New System.Windows.Forms.TextBox
        Me.lblKapa = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDepot = New System.Windows.Forms.TextBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.ContextMenuStrip3.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.list2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.list1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.glsys, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddFlowSVGToolstripmenuitem, Me.BildSpeichernImWMFFormatToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
        Me.ContextMenuStrip3.Name = ConvertIndexToValue(1414)
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(181, 92)
        '
        'AddFlowSvgMenuItem
        '
        Me.AddFlowSVGToolstripmenuitem.Name = ConvertIndexToValue(31860)
        Me.AddFlowSVGToolstripmenuitem.Size = New System.Drawing.Size(180, 22)
        Me.AddFlowSVGToolstripmenuitem.Text = ConvertIndexToValue(31918)
        '
        'ImageSaveMenuItem
        '
        Me.BildSpeichernImWMFFormatToolStripMenuItem.Name = ConvertIndexToValue(31962)
        Me.BildSpeichernImWMFFormatToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.BildSpeichernImWMFFormatToolStripMenuItem.Text = ConvertIndexToValue(1516)
        '
        'ImageCopyMenuItem
        '
        Me.BildKopierenToolStripMenuItem.Name = ConvertIndexToValue(1548)
        Me.BildKopierenToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.BildKopierenToolStripMenuItem.Text = ConvertIndexToValue(1610)
        '
        'ImagePrintMenuItem
        '
        Me.BildDruckenToolStripMenuItem.Name = ConvertIndexToValue(1640)
        Me.BildDruckenToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.BildDruckenToolStripMenuItem.Text = ConvertIndexToValue(1700)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.BeispieleToolStripMenuItem, Me.EditorToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = ConvertIndexToValue(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(826, 24)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = ConvertIndexToValue(58)
        '
        'FileMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÖffnenToolStripMenuItem, Me.SpeichernToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = ConvertIndexToValue(82)
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = ConvertIndexToValue(130)
        '
        'OpenMenuItem
        '
        Me.ÖffnenToolStripMenuItem.Name = ConvertIndexToValue(146)
        Me.ÖffnenToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.ÖffnenToolStripMenuItem.Text = ConvertIndexToValue(196)
        '
        'SaveMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = ConvertIndexToValue(212)
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SpeichernToolStripMenuItem.Text = ConvertIndexToValue(268)
        '
        'ExampleMenuItem
        '
        Me.BeispieleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Beispiel1ToolStripMenuItem, Me.Beispiel2ToolStripMenuItem, Me.Beispiel3ToolStripMenuItem})
        Me.BeispieleToolStripMenuItem.Name = ConvertIndexToValue(290)
        Me.BeispieleToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.BeispieleToolStripMenuItem.Text = ConvertIndexToValue(32048)
        '
        'Example1MenuItem
        '
        Me.Beispiel1ToolStripMenuItem.Name = ConvertIndexToValue(370)
        Me.Beispiel1ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel1ToolStripMenuItem.Text = ConvertIndexToValue(426)
        '
        'Example2MenuItem
        '
        Me.Beispiel2ToolStripMenuItem.Name = ConvertIndexToValue(452)
        Me.Beispiel2ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel2ToolStripMenuItem.Text = ConvertIndexToValue(508)
        '
        'Example3MenuItem
        '
        Me.Beispiel3ToolStripMenuItem.Name = ConvertIndexToValue(534)
        Me.Beispiel3ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel3ToolStripMenuItem.Text = ConvertIndexToValue(590)
        '
        'EditorMenuItem
        '
        Me.EditorToolStripMenuItem.Name = ConvertIndexToValue(32070)
        Me.EditorToolStripMenuItem.Size = New System.Drawing.Size(95, 20)
        Me.EditorToolStripMenuItem.Text = ConvertIndexToValue(32120)
        '
        'EndMenuItem
        '
        Me.EndeToolStripMenuItem.Name = ConvertIndexToValue(696)
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = ConvertIndexToValue(742)
        '
        'Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel2)
        Me.C1Sizer1.Controls.Add(Me.list2)
        Me.C1Sizer1.Controls.Add(Me.list1)
        Me.C1Sizer1.Controls.Add(Me.glsys)
        Me.C1Sizer1.Controls.Add(Me.AddFlow1)
        Me.C1Sizer1.Controls.Add(Me.C1Sizer2)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = ConvertIndexToValue(32152)
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = ConvertIndexToValue(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(826, 487)
        Me.C1Sizer1.TabIndex = 7
        Me.C1Sizer1.TabStop = False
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
        Me.list2.ColumnInfo = ConvertIndexToValue(1268)
        Me.list2.Location = New System.Drawing.Point(471, 276)
        Me.list2.Margin = New System.Windows.Forms.Padding(2)
        Me.list2.Name = ConvertIndexToValue(32454)
        Me.list2.Size = New System.Drawing.Size(351, 207)
        Me.list2.StyleInfo = resources.GetString(ConvertIndexToValue(32468))
        Me.list2.TabIndex = 7
        '
        'Grid1
        '
        Me.list1.ColumnInfo = ConvertIndexToValue(1268)
        Me.list1.Location = New System.Drawing.Point(4, 276)
        Me.list1.Margin = New System.Windows.Forms.Padding(2)
        Me.list1.Name = ConvertIndexToValue(32502)
        Me.list1.Size = New System.Drawing.Size(463, 207)
        Me.list1.StyleInfo = resources.GetString(ConvertIndexToValue(32516))
        Me.list1.TabIndex = 6
        '
        'SystemGrid
        '
        Me.glsys.ColumnInfo = ConvertIndexToValue(1268)
        Me.glsys.Location = New System.Drawing.Point(4, 42)
        Me.glsys.Margin = New System.Windows.Forms.Padding(2)
        Me.glsys.Name = ConvertIndexToValue(1318)
        Me.glsys.Size = New System.Drawing.Size(463, 230)
        Me.glsys.TabIndex = 5
        '
        'AddFlow
        '
        Me.AddFlow1.ContextMenuStrip = Me.ContextMenuStrip3
        Me.AddFlow1.Font = New System.Drawing.Font(CStr(ConvertIndexToValue(2466)), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddFlow1.Location = New System.Drawing.Point(471, 42)
        Me.AddFlow1.Name = ConvertIndexToValue(32550)
        Me.AddFlow1.Size = New System.Drawing.Size(351, 230)
        Me.AddFlow1.TabIndex = 3
        '
        'Sizer2
        '
        Me.C1Sizer2.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer2.GridDefinition = ConvertIndexToValue(32570)
        Me.C1Sizer2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer2.Location = New System.Drawing.Point(4, 4)
        Me.C1Sizer2.Name = ConvertIndexToValue(4914)
        Me.C1Sizer2.Size = New System.Drawing.Size(463, 34)
        Me.C1Sizer2.TabIndex = 0
        Me.C1Sizer2.TabStop = False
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
        Me.TableLayoutPanel1.Controls.Add(Me.lblAnzahlKnoten, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NPbox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NKapBox, 8, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblKapa, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDepot, 6, 0)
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
        Me.lblAnzahlKnoten.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAnzahlKnoten.AutoSize = True
        Me.lblAnzahlKnoten.Location = New System.Drawing.Point(3, 11)
        Me.lblAnzahlKnoten.Name = ConvertIndexToValue(32692)
        Me.lblAnzahlKnoten.Size = New System.Drawing.Size(79, 13)
        Me.lblAnzahlKnoten.TabIndex = 0
        Me.lblAnzahlKnoten.Text = ConvertIndexToValue(32726)
        '
        'NpTextBox
        '
        Me.NPbox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NPbox.Location = New System.Drawing.Point(88, 8)
        Me.NPbox.Name = ConvertIndexToValue(1066)
        Me.NPbox.ReadOnly = True
        Me.NPbox.Size = New System.Drawing.Size(44, 20)
        Me.NPbox.TabIndex = 1
        '
        'KapaTextBox
        '
        Me.NKapBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NKapBox.Location = New System.Drawing.Point(285, 8)
        Me.NKapBox.Name = ConvertIndexToValue(32758)
        Me.NKapBox.Size = New System.Drawing.Size(44, 20)
        Me.NKapBox.TabIndex = 6
        '
        'KapaLabel
        '
        Me.lblKapa.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblKapa.AutoSize = True
        Me.lblKapa.Location = New System.Drawing.Point(225, 11)
        Me.lblKapa.Name = ConvertIndexToValue(32776)
        Me.lblKapa.Size = New System.Drawing.Size(54, 13)
        Me.lblKapa.TabIndex = 5
        Me.lblKapa.Text = ConvertIndexToValue(32794)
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
        Me.txtDepot.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtDepot.Location = New System.Drawing.Point(183, 8)
        Me.txtDepot.Name = ConvertIndexToValue(32850)
        Me.txtDepot.Size = New System.Drawing.Size(36, 20)
        Me.txtDepot.TabIndex = 8
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = ConvertIndexToValue(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'CopyMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = ConvertIndexToValue(1766)
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = ConvertIndexToValue(1820)
        '
        'TexFormatClipboardMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = ConvertIndexToValue(1840)
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = ConvertIndexToValue(1920)
        '
        'ExcelSaveMenuItem
        '
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = ConvertIndexToValue(1966)
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = ConvertIndexToValue(2042)
        '
        'PrintMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = ConvertIndexToValue(2088)
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = ConvertIndexToValue(2140)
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
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = ConvertIndexToValue(32870)
        Me.Text = ConvertIndexToValue(32884)
        Me.ContextMenuStrip3.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.list2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.list1, System.ComponentModel.ISupportInitialize).EndInit()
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
