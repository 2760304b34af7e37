Namespace PMT
Partial Class StochLosHeuristiken
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CVBox = New System.Windows.Forms.TextBox()
        Me.lblCV = New System.Windows.Forms.Label()
        Me.lblAnzahlPerioden = New System.Windows.Forms.Label()
        Me.NPbox = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Sbox = New System.Windows.Forms.TextBox()
        Me.lblRuestkosten = New System.Windows.Forms.Label()
        Me.lblServicegrad = New System.Windows.Forms.Label()
        Me.Betaziel = New System.Windows.Forms.TextBox()
        Me.lblLagerkosten = New System.Windows.Forms.Label()
        Me.Hbox = New System.Windows.Forms.TextBox()
        Me.LucNenner = New System.Windows.Forms.CheckBox()
        Me.RepBox = New System.Windows.Forms.TextBox()
        Me.lblReplikationen = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.fg3 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.FgProt = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXClipboardMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExamplesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Example1MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Example2MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Example3MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Example4MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MethodMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SilverMealMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitCostMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TotalCostMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroffMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptimizeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.SaveImageWmfMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.fg3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.FgProt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Controls.Add(Me.TabControl1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = ResolveIndexedValue(296986)
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = ResolveIndexedValue(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(1256, 638)
        Me.C1Sizer1.TabIndex = 7
        Me.C1Sizer1.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel1.ColumnCount = 18
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.CVBox, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCV, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAnzahlPerioden, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NPbox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 13, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Sbox, 9, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRuestkosten, 8, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblServicegrad, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Betaziel, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLagerkosten, 8, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Hbox, 9, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LucNenner, 17, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.RepBox, 15, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblReplikationen, 14, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, -7)
        Me.TableLayoutPanel1.Name = ResolveIndexedValue(954)
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1248, 75)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'CVBox
        '
        Me.CVBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CVBox.Location = New System.Drawing.Point(199, 8)
        Me.CVBox.Name = ResolveIndexedValue(288496)
        Me.CVBox.Size = New System.Drawing.Size(47, 20)
        Me.CVBox.TabIndex = 7
        '
        'lblCV
        '
        Me.lblCV.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCV.AutoSize = True
        Me.lblCV.Location = New System.Drawing.Point(169, 12)
        Me.lblCV.Name = ResolveIndexedValue(288472)
        Me.lblCV.Size = New System.Drawing.Size(24, 13)
        Me.lblCV.TabIndex = 6
        Me.lblCV.Text = ResolveIndexedValue(288486)
        '
        'lblAnzahlPerioden
        '
        Me.lblAnzahlPerioden.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAnzahlPerioden.AutoSize = True
        Me.lblAnzahlPerioden.Location = New System.Drawing.Point(3, 12)
        Me.lblAnzahlPerioden.Name = ResolveIndexedValue(4948)
        Me.lblAnzahlPerioden.Size = New System.Drawing.Size(87, 13)
        Me.lblAnzahlPerioden.TabIndex = 0
        Me.lblAnzahlPerioden.Text = ResolveIndexedValue(44182)
        '
        'NPbox
        '
        Me.NPbox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NPbox.Location = New System.Drawing.Point(96, 8)
        Me.NPbox.Name = ResolveIndexedValue(1066)
        Me.NPbox.Size = New System.Drawing.Size(47, 20)
        Me.NPbox.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button1.Location = New System.Drawing.Point(443, 9)
        Me.Button1.Name = ResolveIndexedValue(5022)
        Me.Button1.Size = New System.Drawing.Size(80, 18)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = ResolveIndexedValue(672)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Sbox
        '
        Me.Sbox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Sbox.Location = New System.Drawing.Point(350, 8)
        Me.Sbox.Name = ResolveIndexedValue(288668)
        Me.Sbox.Size = New System.Drawing.Size(47, 20)
        Me.Sbox.TabIndex = 11
        Me.Sbox.Text = ResolveIndexedValue(50762)
        '
        'lblRuestkosten
        '
        Me.lblRuestkosten.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRuestkosten.AutoSize = True
        Me.lblRuestkosten.Location = New System.Drawing.Point(272, 12)
        Me.lblRuestkosten.Name = ResolveIndexedValue(276024)
        Me.lblRuestkosten.Size = New System.Drawing.Size(72, 13)
        Me.lblRuestkosten.TabIndex = 8
        Me.lblRuestkosten.Text = ResolveIndexedValue(288510)
        '
        'lblServicegrad
        '
        Me.lblServicegrad.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblServicegrad.AutoSize = True
        Me.lblServicegrad.Location = New System.Drawing.Point(3, 49)
        Me.lblServicegrad.Name = ResolveIndexedValue(288392)
        Me.lblServicegrad.Size = New System.Drawing.Size(76, 13)
        Me.lblServicegrad.TabIndex = 4
        Me.lblServicegrad.Text = ResolveIndexedValue(284968)
        '
        'Betaziel
        '
        Me.Betaziel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Betaziel.Location = New System.Drawing.Point(96, 45)
        Me.Betaziel.Name = ResolveIndexedValue(288452)
        Me.Betaziel.Size = New System.Drawing.Size(47, 20)
        Me.Betaziel.TabIndex = 3
        '
        'lblLagerkosten
        '
        Me.lblLagerkosten.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLagerkosten.AutoSize = True
        Me.lblLagerkosten.Location = New System.Drawing.Point(272, 49)
        Me.lblLagerkosten.Name = ResolveIndexedValue(276056)
        Me.lblLagerkosten.Size = New System.Drawing.Size(66, 13)
        Me.lblLagerkosten.TabIndex = 9
        Me.lblLagerkosten.Text = ResolveIndexedValue(3052)
        '
        'Hbox
        '
        Me.Hbox.AcceptsReturn = True
        Me.Hbox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Hbox.Location = New System.Drawing.Point(350, 45)
        Me.Hbox.Name = ResolveIndexedValue(288572)
        Me.Hbox.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.Hbox.Size = New System.Drawing.Size(47, 20)
        Me.Hbox.TabIndex = 10
        Me.Hbox.Text = ResolveIndexedValue(119426)
        '
        'LucNenner
        '
        Me.LucNenner.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LucNenner.AutoSize = True
        Me.LucNenner.Location = New System.Drawing.Point(685, 10)
        Me.LucNenner.Name = ResolveIndexedValue(297164)
        Me.LucNenner.Size = New System.Drawing.Size(164, 17)
        Me.LucNenner.TabIndex = 14
        Me.LucNenner.Text = ResolveIndexedValue(297186)
        Me.LucNenner.UseVisualStyleBackColor = True
        Me.LucNenner.Visible = False
        '
        'RepBox
        '
        Me.RepBox.AcceptsReturn = True
        Me.RepBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RepBox.Location = New System.Drawing.Point(610, 45)
        Me.RepBox.Name = ResolveIndexedValue(288652)
        Me.RepBox.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.RepBox.Size = New System.Drawing.Size(69, 20)
        Me.RepBox.TabIndex = 13
        Me.RepBox.Text = ResolveIndexedValue(119426)
        '
        'lblReplikationen
        '
        Me.lblReplikationen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblReplikationen.AutoSize = True
        Me.lblReplikationen.Location = New System.Drawing.Point(529, 49)
        Me.lblReplikationen.Name = ResolveIndexedValue(288584)
        Me.lblReplikationen.Size = New System.Drawing.Size(75, 13)
        Me.lblReplikationen.TabIndex = 12
        Me.lblReplikationen.Text = ResolveIndexedValue(288620)
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(4, 83)
        Me.TabControl1.Name = ResolveIndexedValue(1080)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1248, 551)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.fg3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = ResolveIndexedValue(1106)
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1240, 525)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = ResolveIndexedValue(43972)
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'fg3
        '
        Me.fg3.ColumnInfo = ResolveIndexedValue(20588)
        Me.fg3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg3.Location = New System.Drawing.Point(3, 3)
        Me.fg3.Name = ResolveIndexedValue(288680)
        Me.fg3.Size = New System.Drawing.Size(1234, 519)
        Me.fg3.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.FgProt)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Name = ResolveIndexedValue(1332)
        Me.TabPage2.Size = New System.Drawing.Size(1240, 525)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Text = ResolveIndexedValue(31242)
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'FgProt
        '
        Me.FgProt.ColumnInfo = ResolveIndexedValue(1268)
        Me.FgProt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FgProt.Location = New System.Drawing.Point(0, 0)
        Me.FgProt.Margin = New System.Windows.Forms.Padding(2)
        Me.FgProt.Name = ResolveIndexedValue(58726)
        Me.FgProt.Size = New System.Drawing.Size(1240, 525)
        Me.FgProt.TabIndex = 1
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.fg1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = ResolveIndexedValue(4676)
        Me.TabPage4.Size = New System.Drawing.Size(1240, 525)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = ResolveIndexedValue(84270)
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'fg1
        '
        Me.fg1.ColumnInfo = ResolveIndexedValue(20588)
        Me.fg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg1.Location = New System.Drawing.Point(0, 0)
        Me.fg1.Name = ResolveIndexedValue(288690)
        Me.fg1.Size = New System.Drawing.Size(1240, 525)
        Me.fg1.TabIndex = 1
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem, Me.TeXClipboardMenuItem, Me.ExcelSaveMenuItem, Me.PrintMenuItem})
        Me.ContextMenuStrip1.Name = ResolveIndexedValue(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = ResolveIndexedValue(1766)
        Me.CopyMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CopyMenuItem.Text = ResolveIndexedValue(1820)
        '
        'TeXClipboardMenuItem
        '
        Me.TeXClipboardMenuItem.Name = ResolveIndexedValue(1840)
        Me.TeXClipboardMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXClipboardMenuItem.Text = ResolveIndexedValue(1920)
        '
        'ExcelSaveMenuItem
        '
        Me.ExcelSaveMenuItem.Name = ResolveIndexedValue(1966)
        Me.ExcelSaveMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveMenuItem.Text = ResolveIndexedValue(2042)
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = ResolveIndexedValue(2088)
        Me.PrintMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintMenuItem.Text = ResolveIndexedValue(2140)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.ExamplesMenuItem, Me.MethodMenuItem, Me.OptimizeMenuItem, Me.LogMenuItem, Me.EndMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = ResolveIndexedValue(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(1256, 24)
        Me.MenuStrip1.TabIndex = 10
        Me.MenuStrip1.Text = ResolveIndexedValue(58)
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenMenuItem, Me.SaveMenuItem})
        Me.FileMenuItem.Name = ResolveIndexedValue(82)
        Me.FileMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.FileMenuItem.Text = ResolveIndexedValue(130)
        '
        'OpenMenuItem
        '
        Me.OpenMenuItem.Name = ResolveIndexedValue(146)
        Me.OpenMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.OpenMenuItem.Text = ResolveIndexedValue(196)
        '
        'SaveMenuItem
        '
        Me.SaveMenuItem.Name = ResolveIndexedValue(212)
        Me.SaveMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SaveMenuItem.Text = ResolveIndexedValue(268)
        '
        'ExamplesMenuItem
        '
        Me.ExamplesMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Example1MenuItem, Me.Example2MenuItem, Me.Example3MenuItem, Me.Example4MenuItem})
        Me.ExamplesMenuItem.Name = ResolveIndexedValue(290)
        Me.ExamplesMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.ExamplesMenuItem.Text = ResolveIndexedValue(346)
        '
        'Example1MenuItem
        '
        Me.Example1MenuItem.Name = ResolveIndexedValue(370)
        Me.Example1MenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Example1MenuItem.Text = ResolveIndexedValue(426)
        '
        'Example2MenuItem
        '
        Me.Example2MenuItem.Name = ResolveIndexedValue(452)
        Me.Example2MenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Example2MenuItem.Text = ResolveIndexedValue(508)
        '
        'Example3MenuItem
        '
        Me.Example3MenuItem.Name = ResolveIndexedValue(534)
        Me.Example3MenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Example3MenuItem.Text = ResolveIndexedValue(590)
        '
        'Example4MenuItem
        '
        Me.Example4MenuItem.Name = ResolveIndexedValue(19622)
        Me.Example4MenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Example4MenuItem.Text = ResolveIndexedValue(19678)
        '
        'MethodMenuItem
        '
        Me.MethodMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SilverMealMenuItem, Me.UnitCostMenuItem, Me.TotalCostMenuItem, Me.GroffMenuItem})
        Me.MethodMenuItem.Name = ResolveIndexedValue(276156)
        Me.MethodMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.MethodMenuItem.Text = ResolveIndexedValue(276212)
        '
        'SilverMealMenuItem
        '
        Me.SilverMealMenuItem.Name = ResolveIndexedValue(276234)
        Me.SilverMealMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.SilverMealMenuItem.Text = ResolveIndexedValue(276292)
        '
        'UnitCostMenuItem
        '
        Me.UnitCostMenuItem.Name = ResolveIndexedValue(2906)
        Me.UnitCostMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.UnitCostMenuItem.Text = ResolveIndexedValue(276482)
        '
        'TotalCostMenuItem
        '
        Me.TotalCostMenuItem.Name = ResolveIndexedValue(297244)
        Me.TotalCostMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.TotalCostMenuItem.Text = ResolveIndexedValue(297324)
        '
        'GroffMenuItem
        '
        Me.GroffMenuItem.Name = ResolveIndexedValue(276318)
        Me.GroffMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.GroffMenuItem.Text = ResolveIndexedValue(276366)
        '
        'OptimizeMenuItem
        '
        Me.OptimizeMenuItem.Name = ResolveIndexedValue(110458)
        Me.OptimizeMenuItem.Size = New System.Drawing.Size(79, 20)
        Me.OptimizeMenuItem.Text = ResolveIndexedValue(110516)
        '
        'LogMenuItem
        '
        Me.LogMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LogMenuItem2})
        Me.LogMenuItem.Name = ResolveIndexedValue(210154)
        Me.LogMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.LogMenuItem.Text = ResolveIndexedValue(3420)
        '
        'LogMenuItem2
        '
        Me.LogMenuItem2.Name = ResolveIndexedValue(297370)
        Me.LogMenuItem2.Size = New System.Drawing.Size(125, 22)
        Me.LogMenuItem2.Text = ResolveIndexedValue(297428)
        '
        'EndMenuItem
        '
        Me.EndMenuItem.Name = ResolveIndexedValue(696)
        Me.EndMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndMenuItem.Text = ResolveIndexedValue(742)
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveImageWmfMenuItem, Me.CopyImageMenuItem, Me.PrintImageMenuItem})
        Me.ContextMenuStrip2.Name = ResolveIndexedValue(1414)
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        '
        'SaveImageWmfMenuItem
        '
        Me.SaveImageWmfMenuItem.Name = ResolveIndexedValue(31962)
        Me.SaveImageWmfMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SaveImageWmfMenuItem.Text = ResolveIndexedValue(1516)
        '
        'CopyImageMenuItem
        '
        Me.CopyImageMenuItem.Name = ResolveIndexedValue(1548)
        Me.CopyImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.CopyImageMenuItem.Text = ResolveIndexedValue(1610)
        '
        'PrintImageMenuItem
        '
        Me.PrintImageMenuItem.Name = ResolveIndexedValue(1640)
        Me.PrintImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PrintImageMenuItem.Text = ResolveIndexedValue(1700)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 662)
        Me.StatusStrip1.Name = ResolveIndexedValue(5040)
        Me.StatusStrip1.Size = New System.Drawing.Size(1256, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = ResolveIndexedValue(5040)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = ResolveIndexedValue(5068)
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(119, 17)
        Me.ToolStripStatusLabel1.Text = ResolveIndexedValue(5068)
        '
        'StochLosHeuristiken
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1256, 684)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = ResolveIndexedValue(251092)
        Me.Text = ResolveIndexedValue(297454)
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.fg3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.FgProt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
