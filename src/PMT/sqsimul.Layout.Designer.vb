Namespace PMT
Partial Class sqsimul
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.NachfrageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiscreteDistributionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NormalDistributionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GammaDistributionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExternalFileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WaitTimeDistributionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WaitTimePerUnitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.GraphMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.FgWarten = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.AktON = New System.Windows.Forms.TextBox()
        Me.AktR = New System.Windows.Forms.TextBox()
        Me.AktP = New System.Windows.Forms.TextBox()
        Me.AktZ = New System.Windows.Forms.TextBox()
        Me.LblRNachfrage = New System.Windows.Forms.Label()
        Me.LblRZugang = New System.Windows.Forms.Label()
        Me.LblRPhysisch = New System.Windows.Forms.Label()
        Me.LblRFehlbestand = New System.Windows.Forms.Label()
        Me.LblRBestellt = New System.Windows.Forms.Label()
        Me.LblRDisponibel = New System.Windows.Forms.Label()
        Me.AktN = New System.Windows.Forms.TextBox()
        Me.Meldung = New System.Windows.Forms.TextBox()
        Me.AktIP = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblR2NettoBestand = New System.Windows.Forms.Label()
        Me.AvgPhys = New System.Windows.Forms.TextBox()
        Me.TxtAlphaZyk = New System.Windows.Forms.TextBox()
        Me.TxtAlphaReal = New System.Windows.Forms.TextBox()
        Me.Serv = New System.Windows.Forms.TextBox()
        Me.KumF = New System.Windows.Forms.TextBox()
        Me.LblR2Nachfrage = New System.Windows.Forms.Label()
        Me.LblR2Fehlmenge = New System.Windows.Forms.Label()
        Me.LblR2Beta = New System.Windows.Forms.Label()
        Me.LblR2Aper = New System.Windows.Forms.Label()
        Me.KumN = New System.Windows.Forms.TextBox()
        Me.LblR2Azyk = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.FgProbL = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.LblSumPL = New System.Windows.Forms.Label()
        Me.TxtSumL = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.FgProb = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.LblSumPD = New System.Windows.Forms.Label()
        Me.TxtSumD = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.MR = New System.Windows.Forms.TextBox()
        Me.SvR = New System.Windows.Forms.TextBox()
        Me.EvR = New System.Windows.Forms.TextBox()
        Me.LblSigmaD = New System.Windows.Forms.Label()
        Me.LblEvonD = New System.Windows.Forms.Label()
        Me.LblAnzNachfrage = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Bpunkt = New System.Windows.Forms.TextBox()
        Me.BMenge = New System.Windows.Forms.TextBox()
        Me.LblBestellmenge = New System.Windows.Forms.Label()
        Me.LblBestellpunkt = New System.Windows.Forms.Label()
        Me.ChkAutomatisch = New System.Windows.Forms.CheckBox()
        Me.LblAnzWBZ = New System.Windows.Forms.Label()
        Me.ML = New System.Windows.Forms.TextBox()
        Me.TxtReview = New System.Windows.Forms.TextBox()
        Me.LblBestellZyklus = New System.Windows.Forms.Label()
        Me.LblVerzoegerung = New System.Windows.Forms.Label()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.BildSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me._components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.FgWarten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.FgProbL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.FgProb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NachfrageToolStripMenuItem, Me.OptionenToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = CStr(GetCaqrcObject(58))
        Me.MenuStrip1.Size = New System.Drawing.Size(1030, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = CStr(GetCaqrcObject(58))
        '
        'NachfrageToolStripMenuItem
        '
        Me.NachfrageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DiscreteDistributionMenuItem, Me.NormalDistributionMenuItem, Me.GammaDistributionMenuItem, Me.ExternalFileMenuItem})
        Me.NachfrageToolStripMenuItem.Name = CStr(GetCaqrcObject(282604))
        Me.NachfrageToolStripMenuItem.Size = New System.Drawing.Size(74, 20)
        Me.NachfrageToolStripMenuItem.Text = CStr(GetCaqrcObject(282660))
        '
        'DiscreteDistributionMenuItem
        '
        Me.DiscreteDistributionMenuItem.Name = CStr(GetCaqrcObject(282684))
        Me.DiscreteDistributionMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.DiscreteDistributionMenuItem.Text = CStr(GetCaqrcObject(282758))
        '
        'NormalDistributionMenuItem
        '
        Me.NormalDistributionMenuItem.Checked = True
        Me.NormalDistributionMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NormalDistributionMenuItem.Name = CStr(GetCaqrcObject(282802))
        Me.NormalDistributionMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.NormalDistributionMenuItem.Text = CStr(GetCaqrcObject(282872))
        '
        'GammaDistributionMenuItem
        '
        Me.GammaDistributionMenuItem.Name = CStr(GetCaqrcObject(282910))
        Me.GammaDistributionMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.GammaDistributionMenuItem.Text = CStr(GetCaqrcObject(282978))
        '
        'ExternalFileMenuItem
        '
        Me.ExternalFileMenuItem.Name = CStr(GetCaqrcObject(283014))
        Me.ExternalFileMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ExternalFileMenuItem.Text = CStr(GetCaqrcObject(283076))
        '
        'OptionenToolStripMenuItem
        '
        Me.OptionenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WaitTimeDistributionMenuItem, Me.WaitTimePerUnitMenuItem, Me.ToolStripSeparator1, Me.GraphMenuItem})
        Me.OptionenToolStripMenuItem.Name = CStr(GetCaqrcObject(41894))
        Me.OptionenToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.OptionenToolStripMenuItem.Text = CStr(GetCaqrcObject(3420))
        '
        'WaitTimeDistributionMenuItem
        '
        Me.WaitTimeDistributionMenuItem.Name = CStr(GetCaqrcObject(283108))
        Me.WaitTimeDistributionMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.WaitTimeDistributionMenuItem.Text = CStr(GetCaqrcObject(283184))
        '
        'WaitTimePerUnitMenuItem
        '
        Me.WaitTimePerUnitMenuItem.Name = CStr(GetCaqrcObject(283224))
        Me.WaitTimePerUnitMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.WaitTimePerUnitMenuItem.Text = CStr(GetCaqrcObject(283312))
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = CStr(GetCaqrcObject(53342))
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(224, 6)
        '
        'GraphMenuItem
        '
        Me.GraphMenuItem.Checked = True
        Me.GraphMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.GraphMenuItem.Name = CStr(GetCaqrcObject(283370))
        Me.GraphMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.GraphMenuItem.Text = CStr(GetCaqrcObject(283422))
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = CStr(GetCaqrcObject(696))
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = CStr(GetCaqrcObject(742))
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.GroupBox3)
        Me.C1Sizer1.Controls.Add(Me.GroupBox4)
        Me.C1Sizer1.Controls.Add(Me.TabControl1)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel2)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = CStr(GetCaqrcObject(283470))
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = CStr(GetCaqrcObject(934))
        Me.C1Sizer1.Size = New System.Drawing.Size(1030, 726)
        Me.C1Sizer1.TabIndex = 1
        Me.C1Sizer1.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel4)
        Me.GroupBox3.Location = New System.Drawing.Point(726, 158)
        Me.GroupBox3.Name = CStr(GetCaqrcObject(39856))
        Me.GroupBox3.Size = New System.Drawing.Size(300, 340)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = CStr(GetCaqrcObject(283812))
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.FgWarten, 0, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.AktON, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.AktR, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.AktP, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.AktZ, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LblRNachfrage, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LblRZugang, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LblRPhysisch, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.LblRFehlbestand, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.LblRBestellt, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.LblRDisponibel, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.AktN, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Meldung, 0, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.AktIP, 1, 5)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel4.Name = CStr(GetCaqrcObject(283876))
        Me.TableLayoutPanel4.RowCount = 8
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(294, 321)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'FgWarten
        '
        Me.FgWarten.ColumnInfo = CStr(GetCaqrcObject(283914))
        Me.TableLayoutPanel4.SetColumnSpan(Me.FgWarten, 2)
        Me.FgWarten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FgWarten.Location = New System.Drawing.Point(2, 278)
        Me.FgWarten.Margin = New System.Windows.Forms.Padding(2)
        Me.FgWarten.Name = CStr(GetCaqrcObject(284128))
        Me.FgWarten.Size = New System.Drawing.Size(290, 129)
        Me.FgWarten.TabIndex = 13
        '
        'AktON
        '
        Me.AktON.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AktON.Location = New System.Drawing.Point(230, 125)
        Me.AktON.Name = CStr(GetCaqrcObject(284148))
        Me.AktON.Size = New System.Drawing.Size(61, 20)
        Me.AktON.TabIndex = 10
        '
        'AktR
        '
        Me.AktR.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AktR.Location = New System.Drawing.Point(230, 95)
        Me.AktR.Name = CStr(GetCaqrcObject(284162))
        Me.AktR.Size = New System.Drawing.Size(61, 20)
        Me.AktR.TabIndex = 9
        '
        'AktP
        '
        Me.AktP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AktP.Location = New System.Drawing.Point(230, 65)
        Me.AktP.Name = CStr(GetCaqrcObject(284174))
        Me.AktP.Size = New System.Drawing.Size(61, 20)
        Me.AktP.TabIndex = 8
        '
        'AktZ
        '
        Me.AktZ.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AktZ.Location = New System.Drawing.Point(230, 35)
        Me.AktZ.Name = CStr(GetCaqrcObject(284186))
        Me.AktZ.Size = New System.Drawing.Size(61, 20)
        Me.AktZ.TabIndex = 7
        '
        'LblRNachfrage
        '
        Me.LblRNachfrage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblRNachfrage.AutoSize = True
        Me.LblRNachfrage.Location = New System.Drawing.Point(3, 8)
        Me.LblRNachfrage.Name = CStr(GetCaqrcObject(284198))
        Me.LblRNachfrage.Size = New System.Drawing.Size(92, 13)
        Me.LblRNachfrage.TabIndex = 0
        Me.LblRNachfrage.Text = CStr(GetCaqrcObject(284228))
        '
        'LblRZugang
        '
        Me.LblRZugang.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblRZugang.AutoSize = True
        Me.LblRZugang.Location = New System.Drawing.Point(3, 38)
        Me.LblRZugang.Name = CStr(GetCaqrcObject(284262))
        Me.LblRZugang.Size = New System.Drawing.Size(47, 13)
        Me.LblRZugang.TabIndex = 1
        Me.LblRZugang.Text = CStr(GetCaqrcObject(284286))
        '
        'LblRPhysisch
        '
        Me.LblRPhysisch.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblRPhysisch.AutoSize = True
        Me.LblRPhysisch.Location = New System.Drawing.Point(3, 68)
        Me.LblRPhysisch.Name = CStr(GetCaqrcObject(284304))
        Me.LblRPhysisch.Size = New System.Drawing.Size(103, 13)
        Me.LblRPhysisch.TabIndex = 2
        Me.LblRPhysisch.Text = CStr(GetCaqrcObject(284332))
        '
        'LblRFehlbestand
        '
        Me.LblRFehlbestand.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblRFehlbestand.AutoSize = True
        Me.LblRFehlbestand.Location = New System.Drawing.Point(3, 98)
        Me.LblRFehlbestand.Name = CStr(GetCaqrcObject(284374))
        Me.LblRFehlbestand.Size = New System.Drawing.Size(68, 13)
        Me.LblRFehlbestand.TabIndex = 3
        Me.LblRFehlbestand.Text = CStr(GetCaqrcObject(284408))
        '
        'LblRBestellt
        '
        Me.LblRBestellt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblRBestellt.AutoSize = True
        Me.LblRBestellt.Location = New System.Drawing.Point(3, 128)
        Me.LblRBestellt.Name = CStr(GetCaqrcObject(284436))
        Me.LblRBestellt.Size = New System.Drawing.Size(86, 13)
        Me.LblRBestellt.TabIndex = 4
        Me.LblRBestellt.Text = CStr(GetCaqrcObject(284464))
        '
        'LblRDisponibel
        '
        Me.LblRDisponibel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblRDisponibel.AutoSize = True
        Me.LblRDisponibel.Location = New System.Drawing.Point(3, 158)
        Me.LblRDisponibel.Name = CStr(GetCaqrcObject(284500))
        Me.LblRDisponibel.Size = New System.Drawing.Size(104, 13)
        Me.LblRDisponibel.TabIndex = 5
        Me.LblRDisponibel.Text = CStr(GetCaqrcObject(284532))
        '
        'AktN
        '
        Me.AktN.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AktN.Location = New System.Drawing.Point(230, 5)
        Me.AktN.Name = CStr(GetCaqrcObject(284576))
        Me.AktN.Size = New System.Drawing.Size(61, 20)
        Me.AktN.TabIndex = 6
        '
        'Meldung
        '
        Me.Meldung.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Meldung.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TableLayoutPanel4.SetColumnSpan(Me.Meldung, 2)
        Me.Meldung.Location = New System.Drawing.Point(3, 183)
        Me.Meldung.Multiline = True
        Me.Meldung.Name = CStr(GetCaqrcObject(284588))
        Me.Meldung.Size = New System.Drawing.Size(288, 90)
        Me.Meldung.TabIndex = 12
        '
        'AktIP
        '
        Me.AktIP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AktIP.Location = New System.Drawing.Point(230, 155)
        Me.AktIP.Name = CStr(GetCaqrcObject(284606))
        Me.AktIP.Size = New System.Drawing.Size(61, 20)
        Me.AktIP.TabIndex = 11
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox4.Controls.Add(Me.TableLayoutPanel5)
        Me.GroupBox4.Location = New System.Drawing.Point(726, 502)
        Me.GroupBox4.Name = CStr(GetCaqrcObject(169558))
        Me.GroupBox4.Size = New System.Drawing.Size(300, 220)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = CStr(GetCaqrcObject(284620))
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.LblR2NettoBestand, 0, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.AvgPhys, 1, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.TxtAlphaZyk, 1, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.TxtAlphaReal, 1, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.Serv, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.KumF, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.LblR2Nachfrage, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.LblR2Fehlmenge, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.LblR2Beta, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.LblR2Aper, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.KumN, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.LblR2Azyk, 0, 4)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(6, 28)
        Me.TableLayoutPanel5.Name = CStr(GetCaqrcObject(284656))
        Me.TableLayoutPanel5.RowCount = 8
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(286, 188)
        Me.TableLayoutPanel5.TabIndex = 1
        '
        'LblR2NettoBestand
        '
        Me.LblR2NettoBestand.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblR2NettoBestand.AutoSize = True
        Me.LblR2NettoBestand.Location = New System.Drawing.Point(3, 158)
        Me.LblR2NettoBestand.Name = CStr(GetCaqrcObject(284694))
        Me.LblR2NettoBestand.Size = New System.Drawing.Size(103, 13)
        Me.LblR2NettoBestand.TabIndex = 13
        Me.LblR2NettoBestand.Text = CStr(GetCaqrcObject(284732))
        '
        'AvgPhys
        '
        Me.AvgPhys.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AvgPhys.Location = New System.Drawing.Point(183, 155)
        Me.AvgPhys.Name = CStr(GetCaqrcObject(284774))
        Me.AvgPhys.Size = New System.Drawing.Size(100, 20)
        Me.AvgPhys.TabIndex = 11
        '
        'TxtAlphaZyk
        '
        Me.TxtAlphaZyk.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TxtAlphaZyk.Location = New System.Drawing.Point(205, 125)
        Me.TxtAlphaZyk.Name = CStr(GetCaqrcObject(284792))
        Me.TxtAlphaZyk.Size = New System.Drawing.Size(78, 20)
        Me.TxtAlphaZyk.TabIndex = 10
        '
        'TxtAlphaReal
        '
        Me.TxtAlphaReal.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TxtAlphaReal.Location = New System.Drawing.Point(205, 95)
        Me.TxtAlphaReal.Name = CStr(GetCaqrcObject(284818))
        Me.TxtAlphaReal.Size = New System.Drawing.Size(78, 20)
        Me.TxtAlphaReal.TabIndex = 9
        '
        'Serv
        '
        Me.Serv.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Serv.Location = New System.Drawing.Point(205, 65)
        Me.Serv.Name = CStr(GetCaqrcObject(278556))
        Me.Serv.Size = New System.Drawing.Size(78, 20)
        Me.Serv.TabIndex = 8
        '
        'KumF
        '
        Me.KumF.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.KumF.Location = New System.Drawing.Point(205, 35)
        Me.KumF.Name = CStr(GetCaqrcObject(284846))
        Me.KumF.Size = New System.Drawing.Size(78, 20)
        Me.KumF.TabIndex = 7
        '
        'LblR2Nachfrage
        '
        Me.LblR2Nachfrage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblR2Nachfrage.AutoSize = True
        Me.LblR2Nachfrage.Location = New System.Drawing.Point(3, 8)
        Me.LblR2Nachfrage.Name = CStr(GetCaqrcObject(284858))
        Me.LblR2Nachfrage.Size = New System.Drawing.Size(92, 13)
        Me.LblR2Nachfrage.TabIndex = 0
        Me.LblR2Nachfrage.Text = CStr(GetCaqrcObject(284228))
        '
        'LblR2Fehlmenge
        '
        Me.LblR2Fehlmenge.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblR2Fehlmenge.AutoSize = True
        Me.LblR2Fehlmenge.Location = New System.Drawing.Point(3, 38)
        Me.LblR2Fehlmenge.Name = CStr(GetCaqrcObject(284890))
        Me.LblR2Fehlmenge.Size = New System.Drawing.Size(62, 13)
        Me.LblR2Fehlmenge.TabIndex = 1
        Me.LblR2Fehlmenge.Text = CStr(GetCaqrcObject(284922))
        '
        'LblR2Beta
        '
        Me.LblR2Beta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblR2Beta.AutoSize = True
        Me.LblR2Beta.Location = New System.Drawing.Point(3, 68)
        Me.LblR2Beta.Name = CStr(GetCaqrcObject(284946))
        Me.LblR2Beta.Size = New System.Drawing.Size(76, 13)
        Me.LblR2Beta.TabIndex = 2
        Me.LblR2Beta.Text = CStr(GetCaqrcObject(284968))
        '
        'LblR2Aper
        '
        Me.LblR2Aper.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblR2Aper.AutoSize = True
        Me.LblR2Aper.Location = New System.Drawing.Point(3, 98)
        Me.LblR2Aper.Name = CStr(GetCaqrcObject(285000))
        Me.LblR2Aper.Size = New System.Drawing.Size(97, 13)
        Me.LblR2Aper.TabIndex = 3
        Me.LblR2Aper.Text = CStr(GetCaqrcObject(285022))
        '
        'KumN
        '
        Me.KumN.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.KumN.Location = New System.Drawing.Point(205, 5)
        Me.KumN.Name = CStr(GetCaqrcObject(285064))
        Me.KumN.Size = New System.Drawing.Size(78, 20)
        Me.KumN.TabIndex = 6
        '
        'LblR2Azyk
        '
        Me.LblR2Azyk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblR2Azyk.AutoSize = True
        Me.LblR2Azyk.Location = New System.Drawing.Point(3, 128)
        Me.LblR2Azyk.Name = CStr(GetCaqrcObject(285076))
        Me.LblR2Azyk.Size = New System.Drawing.Size(98, 13)
        Me.LblR2Azyk.TabIndex = 4
        Me.LblR2Azyk.Text = CStr(GetCaqrcObject(285098))
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(4, 158)
        Me.TabControl1.Name = CStr(GetCaqrcObject(1080))
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(718, 564)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = CStr(GetCaqrcObject(1106))
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(710, 538)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = CStr(GetCaqrcObject(84270))
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.FlexChart1)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox5.Name = CStr(GetCaqrcObject(170722))
        Me.GroupBox5.Size = New System.Drawing.Size(704, 532)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = CStr(GetCaqrcObject(285140))
        '
        'FlexChart1
        '
        Me.FlexChart1.AnimationLoad.Direction = CType(1, C1.Chart.AnimationDirection)
        Me.FlexChart1.AnimationLoad.Duration = 400
        Me.FlexChart1.AnimationLoad.Easing = C1.Chart.Easing.Linear
        Me.FlexChart1.AnimationLoad.Type = C1.Chart.AnimationType.All
        Me.FlexChart1.AnimationSettings = C1.Chart.AnimationSettings.None
        Me.FlexChart1.AnimationUpdate.Duration = 400
        Me.FlexChart1.AnimationUpdate.Easing = C1.Chart.Easing.Linear
        Me.FlexChart1.AnimationUpdate.Type = C1.Chart.AnimationType.All
        Me.FlexChart1.AxisX.Chart = Me.FlexChart1
        Me.FlexChart1.AxisX.DataSource = Nothing
        Me.FlexChart1.AxisX.GroupProvider = Nothing
        Me.FlexChart1.AxisX.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.FlexChart1.AxisX.GroupTitleAlignment = CType(0, C1.Chart.AxisLabelAlignment)
        Me.FlexChart1.AxisX.GroupVisibilityLevel = 0
        Me.FlexChart1.AxisX.LabelMax = False
        Me.FlexChart1.AxisX.LabelMin = False
        Me.FlexChart1.AxisX.PlotAreaName = Nothing
        Me.FlexChart1.AxisX.Position = CType(3, C1.Chart.Position)
        Me.FlexChart1.AxisX.TimeUnit = C1.Chart.TimeUnits.Day
        Me.FlexChart1.AxisY.AxisLine = False
        Me.FlexChart1.AxisY.Chart = Me.FlexChart1
        Me.FlexChart1.AxisY.DataSource = Nothing
        Me.FlexChart1.AxisY.GroupProvider = Nothing
        Me.FlexChart1.AxisY.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.FlexChart1.AxisY.GroupTitleAlignment = CType(0, C1.Chart.AxisLabelAlignment)
        Me.FlexChart1.AxisY.GroupVisibilityLevel = 0
        Me.FlexChart1.AxisY.LabelMax = False
        Me.FlexChart1.AxisY.LabelMin = False
        Me.FlexChart1.AxisY.MajorGrid = True
        Me.FlexChart1.AxisY.MajorTickMarks = C1.Chart.TickMark.None
        Me.FlexChart1.AxisY.PlotAreaName = Nothing
        Me.FlexChart1.AxisY.Position = CType(0, C1.Chart.Position)
        Me.FlexChart1.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
        Me.FlexChart1.DataLabel.Angle = 0
        Me.FlexChart1.DataLabel.Border = False
        Me.FlexChart1.DataLabel.ConnectingLine = False
        Me.FlexChart1.DataLabel.Content = Nothing
        Me.FlexChart1.DataLabel.ContentOptions = CType(2, C1.Chart.ContentOptions)
        Me.FlexChart1.DataLabel.MaxAutoLabels = 100
        Me.FlexChart1.DataLabel.MaxLines = 0
        Me.FlexChart1.DataLabel.MaxWidth = 0
        Me.FlexChart1.DataLabel.Offset = 0
        Me.FlexChart1.DataLabel.Overlapping = CType(0, C1.Chart.LabelOverlapping)
        Me.FlexChart1.DataLabel.OverlappingOptions = CType(2, C1.Chart.LabelOverlappingOptions)
        Me.FlexChart1.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.FlexChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlexChart1.Legend.ItemMaxWidth = 0
        Me.FlexChart1.Legend.Orientation = CType(0, C1.Chart.Orientation)
        Me.FlexChart1.Legend.Position = CType(1, C1.Chart.Position)
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart1.Legend.TextWrapping = CType(0, C1.Chart.TextWrapping)
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(3, 16)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = CStr(GetCaqrcObject(1352))
        ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize1.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = ElementSize1
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series1.DataLabel = Nothing
        Series1.Name = CStr(GetCaqrcObject(1376))
        Series1.StackingGroup = -1
        Series1.Style.StrokeWidth = 2.0!
        Series1.Tooltip = Nothing
        Me.FlexChart1.Series.Add(Series1)
        Me.FlexChart1.Size = New System.Drawing.Size(698, 513)
        Me.FlexChart1.TabIndex = 1
        Me.FlexChart1.Text = CStr(GetCaqrcObject(1352))
        Me.FlexChart1.ToolTip.Content = CStr(GetCaqrcObject(1396))
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = CStr(GetCaqrcObject(1332))
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(710, 538)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = CStr(GetCaqrcObject(43972))
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = CStr(GetCaqrcObject(79916))
        Me.Panel1.Size = New System.Drawing.Size(704, 532)
        Me.Panel1.TabIndex = 10
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.FgProbL)
        Me.GroupBox2.Controls.Add(Me.LblSumPL)
        Me.GroupBox2.Controls.Add(Me.TxtSumL)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 236)
        Me.GroupBox2.Name = CStr(GetCaqrcObject(40192))
        Me.GroupBox2.Size = New System.Drawing.Size(298, 209)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = CStr(GetCaqrcObject(40214))
        '
        'FgProbL
        '
        Me.FgProbL.ColumnInfo = CStr(GetCaqrcObject(1268))
        Me.FgProbL.Location = New System.Drawing.Point(8, 22)
        Me.FgProbL.Margin = New System.Windows.Forms.Padding(2)
        Me.FgProbL.Name = CStr(GetCaqrcObject(40292))
        Me.FgProbL.Size = New System.Drawing.Size(284, 147)
        Me.FgProbL.TabIndex = 11
        '
        'LblSumPL
        '
        Me.LblSumPL.AutoSize = True
        Me.LblSumPL.Location = New System.Drawing.Point(76, 179)
        Me.LblSumPL.Name = CStr(GetCaqrcObject(40310))
        Me.LblSumPL.Size = New System.Drawing.Size(77, 13)
        Me.LblSumPL.TabIndex = 10
        Me.LblSumPL.Text = CStr(GetCaqrcObject(40330))
        '
        'TxtSumL
        '
        Me.TxtSumL.Location = New System.Drawing.Point(216, 176)
        Me.TxtSumL.Name = CStr(GetCaqrcObject(40378))
        Me.TxtSumL.Size = New System.Drawing.Size(76, 20)
        Me.TxtSumL.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.FgProb)
        Me.GroupBox1.Controls.Add(Me.LblSumPD)
        Me.GroupBox1.Controls.Add(Me.TxtSumD)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 8)
        Me.GroupBox1.Name = CStr(GetCaqrcObject(20212))
        Me.GroupBox1.Size = New System.Drawing.Size(298, 209)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = CStr(GetCaqrcObject(40114))
        '
        'FgProb
        '
        Me.FgProb.ColumnInfo = CStr(GetCaqrcObject(1268))
        Me.FgProb.Location = New System.Drawing.Point(8, 20)
        Me.FgProb.Margin = New System.Windows.Forms.Padding(2)
        Me.FgProb.Name = CStr(GetCaqrcObject(40176))
        Me.FgProb.Size = New System.Drawing.Size(285, 154)
        Me.FgProb.TabIndex = 11
        '
        'LblSumPD
        '
        Me.LblSumPD.AutoSize = True
        Me.LblSumPD.Location = New System.Drawing.Point(76, 183)
        Me.LblSumPD.Name = CStr(GetCaqrcObject(40396))
        Me.LblSumPD.Size = New System.Drawing.Size(83, 13)
        Me.LblSumPD.TabIndex = 10
        Me.LblSumPD.Text = CStr(GetCaqrcObject(40416))
        '
        'TxtSumD
        '
        Me.TxtSumD.Location = New System.Drawing.Point(216, 179)
        Me.TxtSumD.Name = CStr(GetCaqrcObject(40360))
        Me.TxtSumD.Size = New System.Drawing.Size(76, 20)
        Me.TxtSumD.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 8
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.MR, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.SvR, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.EvR, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblSigmaD, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LblEvonD, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblAnzNachfrage, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Button1, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Bpunkt, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.BMenge, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblBestellmenge, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblBestellpunkt, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ChkAutomatisch, 6, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LblAnzWBZ, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ML, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.TxtReview, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LblBestellZyklus, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LblVerzoegerung, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Text1, 4, 3)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel2.Name = CStr(GetCaqrcObject(20258))
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1022, 150)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'MR
        '
        Me.MR.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MR.Location = New System.Drawing.Point(172, 80)
        Me.MR.Name = CStr(GetCaqrcObject(40610))
        Me.MR.Size = New System.Drawing.Size(57, 20)
        Me.MR.TabIndex = 5
        '
        'SvR
        '
        Me.SvR.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SvR.Location = New System.Drawing.Point(172, 44)
        Me.SvR.Name = CStr(GetCaqrcObject(279936))
        Me.SvR.Size = New System.Drawing.Size(57, 20)
        Me.SvR.TabIndex = 3
        '
        'EvR
        '
        Me.EvR.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.EvR.Location = New System.Drawing.Point(172, 8)
        Me.EvR.Name = CStr(GetCaqrcObject(278960))
        Me.EvR.Size = New System.Drawing.Size(57, 20)
        Me.EvR.TabIndex = 2
        '
        'LblSigmaD
        '
        Me.LblSigmaD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblSigmaD.AutoSize = True
        Me.LblSigmaD.Location = New System.Drawing.Point(3, 47)
        Me.LblSigmaD.Name = CStr(GetCaqrcObject(285202))
        Me.LblSigmaD.Size = New System.Drawing.Size(50, 13)
        Me.LblSigmaD.TabIndex = 1
        Me.LblSigmaD.Text = CStr(GetCaqrcObject(285224))
        '
        'LblEvonD
        '
        Me.LblEvonD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblEvonD.AutoSize = True
        Me.LblEvonD.Location = New System.Drawing.Point(3, 11)
        Me.LblEvonD.Name = CStr(GetCaqrcObject(285244))
        Me.LblEvonD.Size = New System.Drawing.Size(120, 13)
        Me.LblEvonD.TabIndex = 0
        Me.LblEvonD.Text = CStr(GetCaqrcObject(285264))
        '
        'LblAnzNachfrage
        '
        Me.LblAnzNachfrage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblAnzNachfrage.AutoSize = True
        Me.LblAnzNachfrage.Location = New System.Drawing.Point(3, 83)
        Me.LblAnzNachfrage.Name = CStr(GetCaqrcObject(285310))
        Me.LblAnzNachfrage.Size = New System.Drawing.Size(163, 13)
        Me.LblAnzNachfrage.TabIndex = 4
        Me.LblAnzNachfrage.Text = CStr(GetCaqrcObject(285344))
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(426, 3)
        Me.Button1.Name = CStr(GetCaqrcObject(5022))
        Me.Button1.Size = New System.Drawing.Size(100, 30)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = CStr(GetCaqrcObject(32438))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Bpunkt
        '
        Me.Bpunkt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Bpunkt.Location = New System.Drawing.Point(343, 44)
        Me.Bpunkt.Name = CStr(GetCaqrcObject(285414))
        Me.Bpunkt.Size = New System.Drawing.Size(57, 20)
        Me.Bpunkt.TabIndex = 5
        '
        'BMenge
        '
        Me.BMenge.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BMenge.Location = New System.Drawing.Point(343, 8)
        Me.BMenge.Name = CStr(GetCaqrcObject(285430))
        Me.BMenge.Size = New System.Drawing.Size(57, 20)
        Me.BMenge.TabIndex = 4
        '
        'LblBestellmenge
        '
        Me.LblBestellmenge.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblBestellmenge.AutoSize = True
        Me.LblBestellmenge.Location = New System.Drawing.Point(255, 11)
        Me.LblBestellmenge.Name = CStr(GetCaqrcObject(285446))
        Me.LblBestellmenge.Size = New System.Drawing.Size(82, 13)
        Me.LblBestellmenge.TabIndex = 6
        Me.LblBestellmenge.Text = CStr(GetCaqrcObject(285480))
        '
        'LblBestellpunkt
        '
        Me.LblBestellpunkt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblBestellpunkt.AutoSize = True
        Me.LblBestellpunkt.Location = New System.Drawing.Point(255, 47)
        Me.LblBestellpunkt.Name = CStr(GetCaqrcObject(285514))
        Me.LblBestellpunkt.Size = New System.Drawing.Size(76, 13)
        Me.LblBestellpunkt.TabIndex = 7
        Me.LblBestellpunkt.Text = CStr(GetCaqrcObject(285548))
        '
        'ChkAutomatisch
        '
        Me.ChkAutomatisch.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ChkAutomatisch.AutoSize = True
        Me.ChkAutomatisch.Location = New System.Drawing.Point(426, 45)
        Me.ChkAutomatisch.Name = CStr(GetCaqrcObject(285582))
        Me.ChkAutomatisch.Size = New System.Drawing.Size(84, 17)
        Me.ChkAutomatisch.TabIndex = 10
        Me.ChkAutomatisch.Text = CStr(GetCaqrcObject(285614))
        Me.ChkAutomatisch.UseVisualStyleBackColor = True
        '
        'LblAnzWBZ
        '
        Me.LblAnzWBZ.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblAnzWBZ.AutoSize = True
        Me.LblAnzWBZ.Location = New System.Drawing.Point(3, 122)
        Me.LblAnzWBZ.Name = CStr(GetCaqrcObject(285642))
        Me.LblAnzWBZ.Size = New System.Drawing.Size(142, 13)
        Me.LblAnzWBZ.TabIndex = 6
        Me.LblAnzWBZ.Text = CStr(GetCaqrcObject(278680))
        '
        'ML
        '
        Me.ML.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ML.Location = New System.Drawing.Point(172, 119)
        Me.ML.Name = CStr(GetCaqrcObject(40446))
        Me.ML.Size = New System.Drawing.Size(57, 20)
        Me.ML.TabIndex = 8
        '
        'TxtReview
        '
        Me.TxtReview.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TxtReview.Location = New System.Drawing.Point(343, 80)
        Me.TxtReview.Name = CStr(GetCaqrcObject(285664))
        Me.TxtReview.Size = New System.Drawing.Size(57, 20)
        Me.TxtReview.TabIndex = 12
        Me.TxtReview.Text = CStr(GetCaqrcObject(28086))
        '
        'LblBestellZyklus
        '
        Me.LblBestellZyklus.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblBestellZyklus.AutoSize = True
        Me.LblBestellZyklus.Location = New System.Drawing.Point(255, 83)
        Me.LblBestellZyklus.Name = CStr(GetCaqrcObject(285686))
        Me.LblBestellZyklus.Size = New System.Drawing.Size(74, 13)
        Me.LblBestellZyklus.TabIndex = 13
        Me.LblBestellZyklus.Text = CStr(GetCaqrcObject(285722))
        '
        'LblVerzoegerung
        '
        Me.LblVerzoegerung.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblVerzoegerung.AutoSize = True
        Me.LblVerzoegerung.Location = New System.Drawing.Point(255, 122)
        Me.LblVerzoegerung.Name = CStr(GetCaqrcObject(285756))
        Me.LblVerzoegerung.Size = New System.Drawing.Size(70, 13)
        Me.LblVerzoegerung.TabIndex = 11
        Me.LblVerzoegerung.Text = CStr(GetCaqrcObject(285790))
        '
        'Text1
        '
        Me.Text1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Text1.Location = New System.Drawing.Point(343, 119)
        Me.Text1.Name = CStr(GetCaqrcObject(199324))
        Me.Text1.Size = New System.Drawing.Size(57, 20)
        Me.Text1.TabIndex = 9
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
        Me.ContextMenuStrip2.Name = CStr(GetCaqrcObject(1414))
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        '
        'BildSpeichernToolStripMenuItem
        '
        Me.BildSpeichernToolStripMenuItem.Name = CStr(GetCaqrcObject(1452))
        Me.BildSpeichernToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildSpeichernToolStripMenuItem.Text = CStr(GetCaqrcObject(1516))
        '
        'BildKopierenToolStripMenuItem
        '
        Me.BildKopierenToolStripMenuItem.Name = CStr(GetCaqrcObject(1548))
        Me.BildKopierenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildKopierenToolStripMenuItem.Text = CStr(GetCaqrcObject(1610))
        '
        'BildDruckenToolStripMenuItem
        '
        Me.BildDruckenToolStripMenuItem.Name = CStr(GetCaqrcObject(1640))
        Me.BildDruckenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildDruckenToolStripMenuItem.Text = CStr(GetCaqrcObject(1700))
        Me.BildDruckenToolStripMenuItem.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = CStr(GetCaqrcObject(5114))
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = CStr(GetCaqrcObject(1728))
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = CStr(GetCaqrcObject(1766))
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = CStr(GetCaqrcObject(1820))
        '
        'TeXFormatInsClipboardToolStripMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = CStr(GetCaqrcObject(1840))
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = CStr(GetCaqrcObject(1920))
        '
        'ExcelDateiSpeichernToolStripMenuItem
        '
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = CStr(GetCaqrcObject(1966))
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = CStr(GetCaqrcObject(2042))
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = CStr(GetCaqrcObject(2088))
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = CStr(GetCaqrcObject(2140))
        '
        'sqsimul
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1030, 750)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = CStr(GetCaqrcObject(128618))
        Me.Text = CStr(GetCaqrcObject(250070))
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.FgWarten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.FgProbL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.FgProb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
