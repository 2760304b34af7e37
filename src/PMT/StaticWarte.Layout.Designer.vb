Namespace PMT
Partial Class StaticWarte
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.SaveWmfMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OeffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeispieleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BetaServicegradToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlphaServicegradToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProtokollToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptimierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAnzahlPerioden = New System.Windows.Forms.Label()
        Me.NPbox = New System.Windows.Forms.TextBox()
        Me.Hbox = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblLagerkosten = New System.Windows.Forms.Label()
        Me.lblReplikationen = New System.Windows.Forms.Label()
        Me.RepBox = New System.Windows.Forms.TextBox()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.txtIncrement = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtZielw = New System.Windows.Forms.TextBox()
        Me.lblFenster = New System.Windows.Forms.Label()
        Me.lblAktuellesLos = New System.Windows.Forms.Label()
        Me.PeriodenAuswahl = New System.Windows.Forms.TextBox()
        Me.Sbox = New System.Windows.Forms.TextBox()
        Me.lblRuestkosten = New System.Windows.Forms.Label()
        Me.Betaziel = New System.Windows.Forms.TextBox()
        Me.BetaLabel = New System.Windows.Forms.Label()
        Me.lblCV = New System.Windows.Forms.Label()
        Me.CVBox = New System.Windows.Forms.TextBox()
        Me.NumericUpDnEventHandlers = New PMT.DeviceCtrlLibrary.NumericUpDnWithUpDnBtnEventHandlers()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.rbAktLosOptimieren = New System.Windows.Forms.CheckBox()
        Me.IsolatedNumericUp = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.IsolatedNumericDown = New System.Windows.Forms.NumericUpDown()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Grid3 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ProtGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Grid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDnEventHandlers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsolatedNumericUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsolatedNumericDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.Grid3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.ProtGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveWmfMenuItem, Me.CopyImageMenuItem, Me.PrintImageMenuItem})
        Me.ContextMenuStrip2.Name = CStr(GetResourceObject(1414))
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        '
        'SaveWmfMenuItem
        '
        Me.SaveWmfMenuItem.Name = CStr(GetResourceObject(31962))
        Me.SaveWmfMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SaveWmfMenuItem.Text = CStr(GetResourceObject(1516))
        '
        'CopyImageMenuItem
        '
        Me.CopyImageMenuItem.Name = CStr(GetResourceObject(1548))
        Me.CopyImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.CopyImageMenuItem.Text = CStr(GetResourceObject(1610))
        '
        'PrintImageMenuItem
        '
        Me.PrintImageMenuItem.Name = CStr(GetResourceObject(1640))
        Me.PrintImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PrintImageMenuItem.Text = CStr(GetResourceObject(1700))
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 656)
        Me.StatusStrip1.Name = CStr(GetResourceObject(5040))
        Me.StatusStrip1.Size = New System.Drawing.Size(1306, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = CStr(GetResourceObject(5040))
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = CStr(GetResourceObject(5068))
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(119, 17)
        Me.ToolStripStatusLabel1.Text = CStr(GetResourceObject(5068))
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = CStr(GetResourceObject(287512))
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(300, 16)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.BeispieleToolStripMenuItem, Me.OptionenToolStripMenuItem, Me.OptimierenToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = CStr(GetResourceObject(58))
        Me.MenuStrip1.Size = New System.Drawing.Size(1306, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = CStr(GetResourceObject(58))
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OeffnenToolStripMenuItem, Me.SpeichernToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = CStr(GetResourceObject(82))
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = CStr(GetResourceObject(130))
        '
        'OeffnenToolStripMenuItem
        '
        Me.OeffnenToolStripMenuItem.Name = CStr(GetResourceObject(146))
        Me.OeffnenToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.OeffnenToolStripMenuItem.Text = CStr(GetResourceObject(196))
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = CStr(GetResourceObject(212))
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SpeichernToolStripMenuItem.Text = CStr(GetResourceObject(268))
        '
        'BeispieleToolStripMenuItem
        '
        Me.BeispieleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Beispiel1ToolStripMenuItem, Me.Beispiel2ToolStripMenuItem, Me.Beispiel3ToolStripMenuItem})
        Me.BeispieleToolStripMenuItem.Name = CStr(GetResourceObject(290))
        Me.BeispieleToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.BeispieleToolStripMenuItem.Text = CStr(GetResourceObject(346))
        '
        'Beispiel1ToolStripMenuItem
        '
        Me.Beispiel1ToolStripMenuItem.Name = CStr(GetResourceObject(370))
        Me.Beispiel1ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel1ToolStripMenuItem.Text = CStr(GetResourceObject(426))
        '
        'Beispiel2ToolStripMenuItem
        '
        Me.Beispiel2ToolStripMenuItem.Name = CStr(GetResourceObject(452))
        Me.Beispiel2ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel2ToolStripMenuItem.Text = CStr(GetResourceObject(508))
        '
        'Beispiel3ToolStripMenuItem
        '
        Me.Beispiel3ToolStripMenuItem.Name = CStr(GetResourceObject(534))
        Me.Beispiel3ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel3ToolStripMenuItem.Text = CStr(GetResourceObject(590))
        '
        'OptionenToolStripMenuItem
        '
        Me.OptionenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BetaServicegradToolStripMenuItem, Me.AlphaServicegradToolStripMenuItem, Me.ProtokollToolStripMenuItem})
        Me.OptionenToolStripMenuItem.Name = CStr(GetResourceObject(41894))
        Me.OptionenToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.OptionenToolStripMenuItem.Text = CStr(GetResourceObject(3420))
        '
        'BetaServicegradToolStripMenuItem
        '
        Me.BetaServicegradToolStripMenuItem.Name = CStr(GetResourceObject(287558))
        Me.BetaServicegradToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.BetaServicegradToolStripMenuItem.Text = CStr(GetResourceObject(287626))
        '
        'AlphaServicegradToolStripMenuItem
        '
        Me.AlphaServicegradToolStripMenuItem.Name = CStr(GetResourceObject(287732))
        Me.AlphaServicegradToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.AlphaServicegradToolStripMenuItem.Text = CStr(GetResourceObject(293048))
        '
        'ProtokollToolStripMenuItem
        '
        Me.ProtokollToolStripMenuItem.Name = CStr(GetResourceObject(210154))
        Me.ProtokollToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ProtokollToolStripMenuItem.Text = CStr(GetResourceObject(31242))
        '
        'OptimierenToolStripMenuItem
        '
        Me.OptimierenToolStripMenuItem.Name = CStr(GetResourceObject(110458))
        Me.OptimierenToolStripMenuItem.Size = New System.Drawing.Size(79, 20)
        Me.OptimierenToolStripMenuItem.Text = CStr(GetResourceObject(98124))
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = CStr(GetResourceObject(696))
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = CStr(GetResourceObject(742))
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = CStr(GetResourceObject(1728))
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = CStr(GetResourceObject(1766))
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = CStr(GetResourceObject(1820))
        '
        'TeXFormatInsClipboardToolStripMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = CStr(GetResourceObject(1840))
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = CStr(GetResourceObject(1920))
        '
        'ExcelDateiSpeichernToolStripMenuItem
        '
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = CStr(GetResourceObject(1966))
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = CStr(GetResourceObject(2042))
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = CStr(GetResourceObject(2088))
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = CStr(GetResourceObject(2140))
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Controls.Add(Me.TabControl1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = CStr(GetResourceObject(293088))
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = CStr(GetResourceObject(934))
        Me.C1Sizer1.Size = New System.Drawing.Size(1306, 632)
        Me.C1Sizer1.TabIndex = 4
        Me.C1Sizer1.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel1.ColumnCount = 18
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 11.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 363.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblAnzahlPerioden, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NPbox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Hbox, 9, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 10, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLagerkosten, 8, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblReplikationen, 11, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.RepBox, 12, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown2, 15, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtIncrement, 11, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Button2, 10, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtZielw, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFenster, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAktuellesLos, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PeriodenAuswahl, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Sbox, 9, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRuestkosten, 8, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Betaziel, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BetaLabel, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCV, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CVBox, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDnEventHandlers, 12, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown1, 15, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 14, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 14, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.rbAktLosOptimieren, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.IsolatedNumericUp, 17, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 16, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 16, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.IsolatedNumericDown, 17, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = CStr(GetResourceObject(954))
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1298, 88)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'lblAnzahlPerioden
        '
        Me.lblAnzahlPerioden.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAnzahlPerioden.AutoSize = True
        Me.lblAnzahlPerioden.Location = New System.Drawing.Point(3, 15)
        Me.lblAnzahlPerioden.Name = CStr(GetResourceObject(4948))
        Me.lblAnzahlPerioden.Size = New System.Drawing.Size(87, 13)
        Me.lblAnzahlPerioden.TabIndex = 0
        Me.lblAnzahlPerioden.Text = CStr(GetResourceObject(44182))
        '
        'NPbox
        '
        Me.NPbox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NPbox.Location = New System.Drawing.Point(124, 12)
        Me.NPbox.Name = CStr(GetResourceObject(1066))
        Me.NPbox.Size = New System.Drawing.Size(24, 20)
        Me.NPbox.TabIndex = 1
        '
        'Hbox
        '
        Me.Hbox.AcceptsReturn = True
        Me.Hbox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Hbox.Location = New System.Drawing.Point(485, 12)
        Me.Hbox.Name = CStr(GetResourceObject(288572))
        Me.Hbox.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.Hbox.Size = New System.Drawing.Size(31, 20)
        Me.Hbox.TabIndex = 10
        Me.Hbox.Text = CStr(GetResourceObject(28086))
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button1.Location = New System.Drawing.Point(524, 12)
        Me.Button1.Name = CStr(GetResourceObject(5022))
        Me.Button1.Size = New System.Drawing.Size(130, 20)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = CStr(GetResourceObject(293326))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblLagerkosten
        '
        Me.lblLagerkosten.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLagerkosten.AutoSize = True
        Me.lblLagerkosten.Location = New System.Drawing.Point(401, 15)
        Me.lblLagerkosten.Name = CStr(GetResourceObject(276056))
        Me.lblLagerkosten.Size = New System.Drawing.Size(78, 13)
        Me.lblLagerkosten.TabIndex = 9
        Me.lblLagerkosten.Text = CStr(GetResourceObject(288540))
        '
        'lblReplikationen
        '
        Me.lblReplikationen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblReplikationen.AutoSize = True
        Me.lblReplikationen.Location = New System.Drawing.Point(660, 15)
        Me.lblReplikationen.Name = CStr(GetResourceObject(288584))
        Me.lblReplikationen.Size = New System.Drawing.Size(75, 13)
        Me.lblReplikationen.TabIndex = 12
        Me.lblReplikationen.Text = CStr(GetResourceObject(288620))
        '
        'RepBox
        '
        Me.RepBox.AcceptsReturn = True
        Me.RepBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RepBox.Location = New System.Drawing.Point(741, 12)
        Me.RepBox.Name = CStr(GetResourceObject(288652))
        Me.RepBox.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.RepBox.Size = New System.Drawing.Size(41, 20)
        Me.RepBox.TabIndex = 13
        Me.RepBox.Text = CStr(GetResourceObject(119426))
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NumericUpDown2.Location = New System.Drawing.Point(837, 56)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDown2.Name = CStr(GetResourceObject(260332))
        Me.NumericUpDown2.Size = New System.Drawing.Size(59, 20)
        Me.NumericUpDown2.TabIndex = 21
        '
        'txtIncrement
        '
        Me.txtIncrement.AcceptsReturn = True
        Me.txtIncrement.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtIncrement.AutoCompleteCustomSource.AddRange(New String() {CStr(GetResourceObject(28086)), CStr(GetResourceObject(5342)), CStr(GetResourceObject(41182)), CStr(GetResourceObject(5348)), CStr(GetResourceObject(21934)), CStr(GetResourceObject(31782)), CStr(GetResourceObject(21928)), CStr(GetResourceObject(2194)), CStr(GetResourceObject(42272)), CStr(GetResourceObject(2200)), CStr(GetResourceObject(42278)), CStr(GetResourceObject(42286)), CStr(GetResourceObject(42264)), CStr(GetResourceObject(31788)), CStr(GetResourceObject(56254)), CStr(GetResourceObject(44636)), CStr(GetResourceObject(119438)), CStr(GetResourceObject(119446)), CStr(GetResourceObject(119454)), CStr(GetResourceObject(2208))})
        Me.txtIncrement.Location = New System.Drawing.Point(660, 56)
        Me.txtIncrement.Name = CStr(GetResourceObject(293358))
        Me.txtIncrement.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtIncrement.Size = New System.Drawing.Size(36, 20)
        Me.txtIncrement.TabIndex = 23
        Me.txtIncrement.Text = CStr(GetResourceObject(28086))
        '
        'Button2
        '
        Me.Button2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button2.Location = New System.Drawing.Point(524, 56)
        Me.Button2.Name = CStr(GetResourceObject(199540))
        Me.Button2.Size = New System.Drawing.Size(130, 20)
        Me.Button2.TabIndex = 24
        Me.Button2.Text = CStr(GetResourceObject(293386))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtZielw
        '
        Me.txtZielw.AcceptsReturn = True
        Me.txtZielw.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtZielw.AutoCompleteCustomSource.AddRange(New String() {CStr(GetResourceObject(28086)), CStr(GetResourceObject(5342)), CStr(GetResourceObject(41182)), CStr(GetResourceObject(5348)), CStr(GetResourceObject(21934)), CStr(GetResourceObject(31782)), CStr(GetResourceObject(21928)), CStr(GetResourceObject(2194)), CStr(GetResourceObject(42272)), CStr(GetResourceObject(2200)), CStr(GetResourceObject(42278)), CStr(GetResourceObject(42286)), CStr(GetResourceObject(42264)), CStr(GetResourceObject(31788)), CStr(GetResourceObject(56254)), CStr(GetResourceObject(44636)), CStr(GetResourceObject(119438)), CStr(GetResourceObject(119446)), CStr(GetResourceObject(119454)), CStr(GetResourceObject(2208))})
        Me.txtZielw.Location = New System.Drawing.Point(360, 56)
        Me.txtZielw.Name = CStr(GetResourceObject(293436))
        Me.txtZielw.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtZielw.Size = New System.Drawing.Size(35, 20)
        Me.txtZielw.TabIndex = 16
        Me.txtZielw.Text = CStr(GetResourceObject(28086))
        '
        'lblFenster
        '
        Me.lblFenster.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblFenster.AutoSize = True
        Me.lblFenster.Location = New System.Drawing.Point(332, 59)
        Me.lblFenster.Name = CStr(GetResourceObject(114990))
        Me.lblFenster.Size = New System.Drawing.Size(22, 13)
        Me.lblFenster.TabIndex = 18
        Me.lblFenster.Text = CStr(GetResourceObject(293456))
        '
        'lblAktuellesLos
        '
        Me.lblAktuellesLos.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAktuellesLos.AutoSize = True
        Me.lblAktuellesLos.Location = New System.Drawing.Point(154, 59)
        Me.lblAktuellesLos.Name = CStr(GetResourceObject(293466))
        Me.lblAktuellesLos.Size = New System.Drawing.Size(73, 13)
        Me.lblAktuellesLos.TabIndex = 25
        Me.lblAktuellesLos.Text = CStr(GetResourceObject(293500))
        '
        'PeriodenAuswahl
        '
        Me.PeriodenAuswahl.AcceptsReturn = True
        Me.PeriodenAuswahl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PeriodenAuswahl.AutoCompleteCustomSource.AddRange(New String() {CStr(GetResourceObject(28086)), CStr(GetResourceObject(5342)), CStr(GetResourceObject(41182)), CStr(GetResourceObject(5348)), CStr(GetResourceObject(21934)), CStr(GetResourceObject(31782)), CStr(GetResourceObject(21928)), CStr(GetResourceObject(2194)), CStr(GetResourceObject(42272)), CStr(GetResourceObject(2200)), CStr(GetResourceObject(42278)), CStr(GetResourceObject(42286)), CStr(GetResourceObject(42264)), CStr(GetResourceObject(31788)), CStr(GetResourceObject(56254)), CStr(GetResourceObject(44636)), CStr(GetResourceObject(119438)), CStr(GetResourceObject(119446)), CStr(GetResourceObject(119454)), CStr(GetResourceObject(2208))})
        Me.PeriodenAuswahl.Location = New System.Drawing.Point(233, 56)
        Me.PeriodenAuswahl.Name = CStr(GetResourceObject(293532))
        Me.PeriodenAuswahl.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.PeriodenAuswahl.Size = New System.Drawing.Size(34, 20)
        Me.PeriodenAuswahl.TabIndex = 15
        Me.PeriodenAuswahl.Text = CStr(GetResourceObject(28086))
        '
        'Sbox
        '
        Me.Sbox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Sbox.Location = New System.Drawing.Point(485, 56)
        Me.Sbox.Name = CStr(GetResourceObject(288668))
        Me.Sbox.Size = New System.Drawing.Size(31, 20)
        Me.Sbox.TabIndex = 11
        Me.Sbox.Text = CStr(GetResourceObject(50762))
        '
        'lblRuestkosten
        '
        Me.lblRuestkosten.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRuestkosten.AutoSize = True
        Me.lblRuestkosten.Location = New System.Drawing.Point(401, 59)
        Me.lblRuestkosten.Name = CStr(GetResourceObject(276024))
        Me.lblRuestkosten.Size = New System.Drawing.Size(72, 13)
        Me.lblRuestkosten.TabIndex = 8
        Me.lblRuestkosten.Text = CStr(GetResourceObject(288510))
        '
        'Betaziel
        '
        Me.Betaziel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Betaziel.Location = New System.Drawing.Point(360, 12)
        Me.Betaziel.Name = CStr(GetResourceObject(288452))
        Me.Betaziel.Size = New System.Drawing.Size(35, 20)
        Me.Betaziel.TabIndex = 3
        '
        'BetaLabel
        '
        Me.BetaLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BetaLabel.AutoSize = True
        Me.BetaLabel.Location = New System.Drawing.Point(294, 15)
        Me.BetaLabel.Name = CStr(GetResourceObject(293566))
        Me.BetaLabel.Size = New System.Drawing.Size(60, 13)
        Me.BetaLabel.TabIndex = 4
        Me.BetaLabel.Text = CStr(GetResourceObject(293588))
        '
        'lblCV
        '
        Me.lblCV.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCV.AutoSize = True
        Me.lblCV.Location = New System.Drawing.Point(203, 15)
        Me.lblCV.Name = CStr(GetResourceObject(288472))
        Me.lblCV.Size = New System.Drawing.Size(24, 13)
        Me.lblCV.TabIndex = 6
        Me.lblCV.Text = CStr(GetResourceObject(288486))
        '
        'CVBox
        '
        Me.CVBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CVBox.Location = New System.Drawing.Point(233, 12)
        Me.CVBox.Name = CStr(GetResourceObject(288496))
        Me.CVBox.Size = New System.Drawing.Size(34, 20)
        Me.CVBox.TabIndex = 7
        '
        'NumericUpDnEventHandlers
        '
        Me.NumericUpDnEventHandlers.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NumericUpDnEventHandlers.Location = New System.Drawing.Point(741, 56)
        Me.NumericUpDnEventHandlers.Name = CStr(GetResourceObject(293610))
        Me.NumericUpDnEventHandlers.Size = New System.Drawing.Size(44, 20)
        Me.NumericUpDnEventHandlers.TabIndex = 22
        Me.NumericUpDnEventHandlers.Visible = False
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NumericUpDown1.Location = New System.Drawing.Point(837, 12)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDown1.Name = CStr(GetResourceObject(260300))
        Me.NumericUpDown1.Size = New System.Drawing.Size(59, 20)
        Me.NumericUpDown1.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(793, 15)
        Me.Label8.Name = CStr(GetResourceObject(86566))
        Me.Label8.Size = New System.Drawing.Size(37, 13)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = CStr(GetResourceObject(293686))
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(793, 59)
        Me.Label9.Name = CStr(GetResourceObject(293702))
        Me.Label9.Size = New System.Drawing.Size(38, 13)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = CStr(GetResourceObject(293718))
        '
        'rbAktLosOptimieren
        '
        Me.rbAktLosOptimieren.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rbAktLosOptimieren.AutoSize = True
        Me.rbAktLosOptimieren.Location = New System.Drawing.Point(3, 57)
        Me.rbAktLosOptimieren.Name = CStr(GetResourceObject(293736))
        Me.rbAktLosOptimieren.Size = New System.Drawing.Size(115, 17)
        Me.rbAktLosOptimieren.TabIndex = 28
        Me.rbAktLosOptimieren.Text = CStr(GetResourceObject(293776))
        Me.rbAktLosOptimieren.UseVisualStyleBackColor = True
        '
        'IsolatedNumericUp
        '
        Me.IsolatedNumericUp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IsolatedNumericUp.Location = New System.Drawing.Point(938, 12)
        Me.IsolatedNumericUp.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.IsolatedNumericUp.Name = CStr(GetResourceObject(293816))
        Me.IsolatedNumericUp.Size = New System.Drawing.Size(59, 20)
        Me.IsolatedNumericUp.TabIndex = 29
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(902, 15)
        Me.Label10.Name = CStr(GetResourceObject(293854))
        Me.Label10.Size = New System.Drawing.Size(22, 13)
        Me.Label10.TabIndex = 30
        Me.Label10.Text = CStr(GetResourceObject(293872))
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(902, 59)
        Me.Label11.Name = CStr(GetResourceObject(293882))
        Me.Label11.Size = New System.Drawing.Size(22, 13)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = CStr(GetResourceObject(293900))
        '
        'IsolatedNumericDown
        '
        Me.IsolatedNumericDown.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IsolatedNumericDown.Location = New System.Drawing.Point(938, 56)
        Me.IsolatedNumericDown.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.IsolatedNumericDown.Name = CStr(GetResourceObject(293910))
        Me.IsolatedNumericDown.Size = New System.Drawing.Size(59, 20)
        Me.IsolatedNumericDown.TabIndex = 32
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(4, 96)
        Me.TabControl1.Name = CStr(GetResourceObject(1080))
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1298, 532)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Grid3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = CStr(GetResourceObject(4676))
        Me.TabPage4.Size = New System.Drawing.Size(1290, 506)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = CStr(GetResourceObject(43972))
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Grid3
        '
        Me.Grid3.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.Grid3.ColumnInfo = CStr(GetResourceObject(20588))
        Me.Grid3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid3.Location = New System.Drawing.Point(0, 0)
        Me.Grid3.Name = CStr(GetResourceObject(288680))
        Me.Grid3.Size = New System.Drawing.Size(1290, 506)
        Me.Grid3.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ProtGrid)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = CStr(GetResourceObject(1332))
        Me.TabPage2.Size = New System.Drawing.Size(1290, 506)
        Me.TabPage2.TabIndex = 5
        Me.TabPage2.Text = CStr(GetResourceObject(31242))
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ProtGrid
        '
        Me.ProtGrid.ColumnInfo = CStr(GetResourceObject(20588))
        Me.ProtGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProtGrid.Location = New System.Drawing.Point(0, 0)
        Me.ProtGrid.Name = CStr(GetResourceObject(58726))
        Me.ProtGrid.Size = New System.Drawing.Size(1290, 506)
        Me.ProtGrid.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Grid1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = CStr(GetResourceObject(1106))
        Me.TabPage1.Size = New System.Drawing.Size(1290, 506)
        Me.TabPage1.TabIndex = 4
        Me.TabPage1.Text = CStr(GetResourceObject(84270))
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Grid1
        '
        Me.Grid1.ColumnInfo = CStr(GetResourceObject(20588))
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid1.Location = New System.Drawing.Point(0, 0)
        Me.Grid1.Name = CStr(GetResourceObject(288690))
        Me.Grid1.Size = New System.Drawing.Size(1290, 506)
        Me.Grid1.TabIndex = 2
        '
        'StaticWarte
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1306, 678)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = CStr(GetResourceObject(250888))
        Me.Text = CStr(GetResourceObject(250708))
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDnEventHandlers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsolatedNumericUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsolatedNumericDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        CType(Me.Grid3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.ProtGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
