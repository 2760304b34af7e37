Imports C1.Win.C1FlexGrid

Namespace PMT

    Partial Public Class tssimul
        Inherits System.Windows.Forms.Form

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me._components = New System.ComponentModel.Container()
            Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
            Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
            Me.ErrorProvider1 = New ErrorProvider(Me._components)
            Me.SaveFileDialog1 = New SaveFileDialog()
            Me.MenuStrip1 = New MenuStrip()
            Me.NachfrageMenuItem = New ToolStripMenuItem()
            Me.DiskreteVerteilungMenuItem = New ToolStripMenuItem()
            Me.NormalverteilungMenuItem = New ToolStripMenuItem()
            Me.GammaverteilungMenuItem = New ToolStripMenuItem()
            Me.ExterneDateiMenuItem = New ToolStripMenuItem()
            Me.OptionenMenuItem = New ToolStripMenuItem()
            Me.WartezeitverteilungMenuItem = New ToolStripMenuItem()
            Me.WartezeitproMengeneinheitMenuItem = New ToolStripMenuItem()
            Me.ToolStripSeparator1 = New ToolStripSeparator()
            Me.GraphikMenuItem = New ToolStripMenuItem()
            Me.EndeMenuItem = New ToolStripMenuItem()
            Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
            Me.GroupBox4 = New GroupBox()
            Me.TableLayoutPanel5 = New TableLayoutPanel()
            Me.AvgPhys = New TextBox()
            Me.TxtAlphaZyk = New TextBox()
            Me.TxtAlphaReal = New TextBox()
            Me.Serv = New TextBox()
            Me.KumF = New TextBox()
            Me.LblR2Nachfrage = New Label()
            Me.LblR2Fehlmenge = New Label()
            Me.LblR2Beta = New Label()
            Me.LblR2Aper = New Label()
            Me.LblR2Azyk = New Label()
            Me.LblR2NettoBestand = New Label()
            Me.KumN = New TextBox()
            Me.GroupBox3 = New GroupBox()
            Me.TableLayoutPanel4 = New TableLayoutPanel()
            Me.FlexGridWarten = New C1FlexGrid()
            Me.TextBoxAktOn = New TextBox()
            Me.TextBoxAktR = New TextBox()
            Me.TextBoxAktP = New TextBox()
            Me.TextBoxAktZ = New TextBox()
            Me.LabelRNachfrage = New Label()
            Me.LabelRZugang = New Label()
            Me.LabelRPhysisch = New Label()
            Me.LabelRFehlbestand = New Label()
            Me.LabelRBestellt = New Label()
            Me.LabelRDisponibel = New Label()
            Me.TextBoxAktN = New TextBox()
            Me.MeldungTextBox = New TextBox()
            Me.TextBoxAktIP = New TextBox()
            Me.TabControl1 = New TabControl()
            Me.TabPage1 = New TabPage()
            Me.GroupBox5 = New GroupBox()
            Me.FlexChart1 = New C1.Win.Chart.FlexChart()
            Me.TabPage2 = New TabPage()
            Me.Panel1 = New Panel()
            Me.GroupBox2 = New GroupBox()
            Me.FgProbL = New C1FlexGrid()
            Me.LabelSumPL = New Label()
            Me.TextBoxSumL = New TextBox()
            Me.GroupBox1 = New GroupBox()
            Me.FgProb = New C1FlexGrid()
            Me.LabelSumPD = New Label()
            Me.TextBoxSumD = New TextBox()
            Me.TableLayoutPanel2 = New TableLayoutPanel()
            Me.TextBoxMR = New TextBox()
            Me.TextBoxSvR = New TextBox()
            Me.TextBoxEvR = New TextBox()
            Me.LabelSigmaD = New Label()
            Me.LabelEvonD = New Label()
            Me.LabelVerzoegerung = New Label()
            Me.LabelAnzNachfrage = New Label()
            Me.Button1 = New Button()
            Me.TextBoxBniv = New TextBox()
            Me.TextBoxBZykl = New TextBox()
            Me.LabelBestellZyklus = New Label()
            Me.LabelBestellNiveau = New Label()
            Me.TextBoxMl = New TextBox()
            Me.LabelAnzWBZ = New Label()
            Me.CheckBoxAutomatisch = New CheckBox()
            Me.TextBox1 = New TextBox()
            Me.ContextMenuStrip2 = New ContextMenuStrip(Me._components)
            Me.BildSpeichernMenuItem = New ToolStripMenuItem()
            Me.BildKopierenMenuItem = New ToolStripMenuItem()
            Me.BildDruckenMenuItem = New ToolStripMenuItem()
            Me.Timer1 = New System.Windows.Forms.Timer(Me._components)
            Me.OpenFileDialog1 = New OpenFileDialog()
            Me.ContextMenuStrip1 = New ContextMenuStrip(Me._components)
            Me.KopierenMenuItem = New ToolStripMenuItem()
            Me.TeXFormatInsClipboardMenuItem = New ToolStripMenuItem()
            Me.ExcelDateiSpeichernMenuItem = New ToolStripMenuItem()
            Me.DruckenMenuItem = New ToolStripMenuItem()
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.MenuStrip1.SuspendLayout()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.C1Sizer1.SuspendLayout()
            Me.GroupBox4.SuspendLayout()
            Me.TableLayoutPanel5.SuspendLayout()
            Me.GroupBox3.SuspendLayout()
            Me.TableLayoutPanel4.SuspendLayout()
            CType(Me.FlexGridWarten, System.ComponentModel.ISupportInitialize).BeginInit()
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
            Me.ErrorProvider1.ContainerControl = Me
            Me.MenuStrip1.Items.AddRange(New ToolStripItem() {Me.NachfrageMenuItem, Me.OptionenMenuItem, Me.EndeMenuItem})
            Me.MenuStrip1.Location = New Point(0, 0)
            Me.MenuStrip1.Name = GetResourceByIndex(58)
            Me.MenuStrip1.Size = New Size(1007, 24)
            Me.MenuStrip1.TabIndex = 1
            Me.MenuStrip1.Text = GetResourceByIndex(58)
            Me.NachfrageMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.DiskreteVerteilungMenuItem, Me.NormalverteilungMenuItem, Me.GammaverteilungMenuItem, Me.ExterneDateiMenuItem})
            Me.NachfrageMenuItem.Name = GetResourceByIndex(282604)
            Me.NachfrageMenuItem.Size = New Size(74, 20)
            Me.NachfrageMenuItem.Text = GetResourceByIndex(282660)
            Me.DiskreteVerteilungMenuItem.Name = GetResourceByIndex(282684)
            Me.DiskreteVerteilungMenuItem.Size = New Size(172, 22)
            Me.DiskreteVerteilungMenuItem.Text = GetResourceByIndex(282758)
            Me.NormalverteilungMenuItem.Checked = True
            Me.NormalverteilungMenuItem.CheckState = CheckState.Checked
            Me.NormalverteilungMenuItem.Name = GetResourceByIndex(282802)
            Me.NormalverteilungMenuItem.Size = New Size(172, 22)
            Me.NormalverteilungMenuItem.Text = GetResourceByIndex(282872)
            Me.GammaverteilungMenuItem.Name = GetResourceByIndex(282910)
            Me.GammaverteilungMenuItem.Size = New Size(172, 22)
            Me.GammaverteilungMenuItem.Text = GetResourceByIndex(282978)
            Me.ExterneDateiMenuItem.Name = GetResourceByIndex(283014)
            Me.ExterneDateiMenuItem.Size = New Size(172, 22)
            Me.ExterneDateiMenuItem.Text = GetResourceByIndex(283076)
            Me.OptionenMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.WartezeitverteilungMenuItem, Me.WartezeitproMengeneinheitMenuItem, Me.ToolStripSeparator1, Me.GraphikMenuItem})
            Me.OptionenMenuItem.Name = GetResourceByIndex(41894)
            Me.OptionenMenuItem.Size = New Size(69, 20)
            Me.OptionenMenuItem.Text = GetResourceByIndex(3420)
            Me.WartezeitverteilungMenuItem.Name = GetResourceByIndex(283108)
            Me.WartezeitverteilungMenuItem.Size = New Size(227, 22)
            Me.WartezeitverteilungMenuItem.Text = GetResourceByIndex(302424)
            Me.WartezeitproMengeneinheitMenuItem.Name = GetResourceByIndex(302468)
            Me.WartezeitproMengeneinheitMenuItem.Size = New Size(227, 22)
            Me.WartezeitproMengeneinheitMenuItem.Text = GetResourceByIndex(283312)
            Me.ToolStripSeparator1.Name = GetResourceByIndex(53342)
            Me.ToolStripSeparator1.Size = New Size(224, 6)
            Me.GraphikMenuItem.Checked = True
            Me.GraphikMenuItem.CheckState = CheckState.Checked
            Me.GraphikMenuItem.Name = GetResourceByIndex(283370)
            Me.GraphikMenuItem.Size = New Size(227, 22)
            Me.GraphikMenuItem.Text = GetResourceByIndex(283422)
            Me.EndeMenuItem.Name = GetResourceByIndex(696)
            Me.EndeMenuItem.Size = New Size(45, 20)
            Me.EndeMenuItem.Text = GetResourceByIndex(742)
            Me.C1Sizer1.Controls.Add(Me.GroupBox4)
            Me.C1Sizer1.Controls.Add(Me.GroupBox3)
            Me.C1Sizer1.Controls.Add(Me.TabControl1)
            Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel2)
            Me.C1Sizer1.Dock = DockStyle.Fill
            Me.C1Sizer1.GridDefinition = GetResourceByIndex(302556)
            Me.C1Sizer1.ImeMode = ImeMode.NoControl
            Me.C1Sizer1.Location = New Point(0, 24)
            Me.C1Sizer1.Name = GetResourceByIndex(934)
            Me.C1Sizer1.Size = New Size(1007, 749)
            Me.C1Sizer1.TabIndex = 2
            Me.C1Sizer1.TabStop = False
            Me.GroupBox4.Controls.Add(Me.TableLayoutPanel5)
            Me.GroupBox4.Location = New Point(703, 525)
            Me.GroupBox4.Name = GetResourceByIndex(169558)
            Me.GroupBox4.Size = New Size(300, 220)
            Me.GroupBox4.TabIndex = 5
            Me.GroupBox4.TabStop = False
            Me.GroupBox4.Text = GetResourceByIndex(284620)
            Me.TableLayoutPanel5.Anchor = AnchorStyles.Top
            Me.TableLayoutPanel5.ColumnCount = 2
            Me.TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle())
            Me.TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle())
            Me.TableLayoutPanel5.Controls.Add(Me.AvgPhys, 1, 5)
            Me.TableLayoutPanel5.Controls.Add(Me.TxtAlphaZyk, 1, 4)
            Me.TableLayoutPanel5.Controls.Add(Me.TxtAlphaReal, 1, 3)
            Me.TableLayoutPanel5.Controls.Add(Me.Serv, 1, 2)
            Me.TableLayoutPanel5.Controls.Add(Me.KumF, 1, 1)
            Me.TableLayoutPanel5.Controls.Add(Me.LblR2Nachfrage, 0, 0)
            Me.TableLayoutPanel5.Controls.Add(Me.LblR2Fehlmenge, 0, 1)
            Me.TableLayoutPanel5.Controls.Add(Me.LblR2Beta, 0, 2)
            Me.TableLayoutPanel5.Controls.Add(Me.LblR2Aper, 0, 3)
            Me.TableLayoutPanel5.Controls.Add(Me.LblR2Azyk, 0, 4)
            Me.TableLayoutPanel5.Controls.Add(Me.LblR2NettoBestand, 0, 5)
            Me.TableLayoutPanel5.Controls.Add(Me.KumN, 1, 0)
            Me.TableLayoutPanel5.Location = New Point(3, 29)
            Me.TableLayoutPanel5.Name = GetResourceByIndex(284656)
            Me.TableLayoutPanel5.RowCount = 7
            Me.TableLayoutPanel5.RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0F))
            Me.TableLayoutPanel5.RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0F))
            Me.TableLayoutPanel5.RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0F))
            Me.TableLayoutPanel5.RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0F))
            Me.TableLayoutPanel5.RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0F))
            Me.TableLayoutPanel5.RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0F))
            Me.TableLayoutPanel5.RowStyles.Add(New RowStyle())
            Me.TableLayoutPanel5.Size = New Size(294, 187)
            Me.TableLayoutPanel5.TabIndex = 1
            Me.AvgPhys.Anchor = AnchorStyles.Right
            Me.AvgPhys.Location = New Point(191, 155)
            Me.AvgPhys.Name = GetResourceByIndex(284774)
            Me.AvgPhys.Size = New Size(100, 20)
            Me.AvgPhys.TabIndex = 11
            Me.TxtAlphaZyk.Anchor = AnchorStyles.Right
            Me.TxtAlphaZyk.Location = New Point(213, 125)
            Me.TxtAlphaZyk.Name = GetResourceByIndex(284792)
            Me.TxtAlphaZyk.Size = New Size(78, 20)
            Me.TxtAlphaZyk.TabIndex = 10
            Me.TxtAlphaReal.Anchor = AnchorStyles.Right
            Me.TxtAlphaReal.Location = New Point(213, 95)
            Me.TxtAlphaReal.Name = GetResourceByIndex(284818)
            Me.TxtAlphaReal.Size = New Size(78, 20)
            Me.TxtAlphaReal.TabIndex = 9
            Me.Serv.Anchor = AnchorStyles.Right
            Me.Serv.Location = New Point(213, 65)
            Me.Serv.Name = GetResourceByIndex(278556)
            Me.Serv.Size = New Size(78, 20)
            Me.Serv.TabIndex = 8
            Me.KumF.Anchor = AnchorStyles.Right
            Me.KumF.Location = New Point(213, 35)
            Me.KumF.Name = GetResourceByIndex(284846)
            Me.KumF.Size = New Size(78, 20)
            Me.KumF.TabIndex = 7
            Me.LblR2Nachfrage.Anchor = AnchorStyles.Left
            Me.LblR2Nachfrage.AutoSize = True
            Me.LblR2Nachfrage.Location = New Point(3, 8)
            Me.LblR2Nachfrage.Name = GetResourceByIndex(284858)
            Me.LblR2Nachfrage.Size = New Size(92, 13)
            Me.LblR2Nachfrage.TabIndex = 0
            Me.LblR2Nachfrage.Text = GetResourceByIndex(284228)
            Me.LblR2Fehlmenge.Anchor = AnchorStyles.Left
            Me.LblR2Fehlmenge.AutoSize = True
            Me.LblR2Fehlmenge.Location = New Point(3, 38)
            Me.LblR2Fehlmenge.Name = GetResourceByIndex(284890)
            Me.LblR2Fehlmenge.Size = New Size(62, 13)
            Me.LblR2Fehlmenge.TabIndex = 1
            Me.LblR2Fehlmenge.Text = GetResourceByIndex(284922)
            Me.LblR2Beta.Anchor = AnchorStyles.Left
            Me.LblR2Beta.AutoSize = True
            Me.LblR2Beta.Location = New Point(3, 68)
            Me.LblR2Beta.Name = GetResourceByIndex(284946)
            Me.LblR2Beta.Size = New Size(76, 13)
            Me.LblR2Beta.TabIndex = 2
            Me.LblR2Beta.Text = GetResourceByIndex(284968)
            Me.LblR2Aper.Anchor = AnchorStyles.Left
            Me.LblR2Aper.AutoSize = True
            Me.LblR2Aper.Location = New Point(3, 98)
            Me.LblR2Aper.Name = GetResourceByIndex(285000)
            Me.LblR2Aper.Size = New Size(97, 13)
            Me.LblR2Aper.TabIndex = 3
            Me.LblR2Aper.Text = GetResourceByIndex(285022)
            Me.LblR2Azyk.Anchor = AnchorStyles.Left
            Me.LblR2Azyk.AutoSize = True
            Me.LblR2Azyk.Location = New Point(3, 128)
            Me.LblR2Azyk.Name = GetResourceByIndex(285076)
            Me.LblR2Azyk.Size = New Size(98, 13)
            Me.LblR2Azyk.TabIndex = 4
            Me.LblR2Azyk.Text = GetResourceByIndex(285098)
            Me.LblR2NettoBestand.Anchor = AnchorStyles.Left
            Me.LblR2NettoBestand.AutoSize = True
            Me.LblR2NettoBestand.Location = New Point(3, 158)
            Me.LblR2NettoBestand.Name = GetResourceByIndex(284694)
            Me.LblR2NettoBestand.Size = New Size(131, 13)
            Me.LblR2NettoBestand.TabIndex = 5
            Me.LblR2NettoBestand.Text = GetResourceByIndex(287296)
            Me.KumN.Anchor = AnchorStyles.Right
            Me.KumN.Location = New Point(213, 5)
            Me.KumN.Name = GetResourceByIndex(285064)
            Me.KumN.Size = New Size(78, 20)
            Me.KumN.TabIndex = 6
            Me.GroupBox3.Controls.Add(Me.TableLayoutPanel4)
            Me.GroupBox3.Location = New Point(703, 120)
            Me.GroupBox3.Name = GetResourceByIndex(39856)
            Me.GroupBox3.Size = New Size(300, 401)
            Me.GroupBox3.TabIndex = 4
            Me.GroupBox3.TabStop = False
            Me.GroupBox3.Text = GetResourceByIndex(283812)
            Me.TableLayoutPanel4.ColumnCount = 2
            Me.TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle())
            Me.TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 67.0F))
            Me.TableLayoutPanel4.Controls.Add(Me.FlexGridWarten, 0, 7)
            Me.TableLayoutPanel4.Controls.Add(Me.TextBoxAktOn, 1, 4)
            Me.TableLayoutPanel4.Controls.Add(Me.TextBoxAktR, 1, 3)
            Me.TableLayoutPanel4.Controls.Add(Me.TextBoxAktP, 1, 2)
            Me.TableLayoutPanel4.Controls.Add(Me.TextBoxAktZ, 1, 1)
            Me.TableLayoutPanel4.Controls.Add(Me.LabelRNachfrage, 0, 0)
            Me.TableLayoutPanel4.Controls.Add(Me.LabelRZugang, 0, 1)
            Me.TableLayoutPanel4.Controls.Add(Me.LabelRPhysisch, 0, 2)
            Me.TableLayoutPanel4.Controls.Add(Me.LabelRFehlbestand, 0, 3)
            Me.TableLayoutPanel4.Controls.Add(Me.LabelRBestellt, 0, 4)
            Me.TableLayoutPanel4.Controls.Add(Me.LabelRDisponibel, 0, 5)
            Me.TableLayoutPanel4.Controls.Add(Me.TextBoxAktN, 1, 0)
            Me.TableLayoutPanel4.Controls.Add(Me.MeldungTextBox, 0, 6)
            Me.TableLayoutPanel4.Controls.Add(Me.TextBoxAktIP, 1, 5)
            Me.TableLayoutPanel4.Dock = DockStyle.Fill
            Me.TableLayoutPanel4.Location = New Point(3, 16)
            Me.TableLayoutPanel4.Name = GetResourceByIndex(283876)
            Me.TableLayoutPanel4.RowCount = 8
            Me.TableLayoutPanel4.RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0F))
            Me.TableLayoutPanel4.RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0F))
            Me.TableLayoutPanel4.RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0F))
            Me.TableLayoutPanel4.RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0F))
            Me.TableLayoutPanel4.RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0F))
            Me.TableLayoutPanel4.RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0F))
            Me.TableLayoutPanel4.RowStyles.Add(New RowStyle())
            Me.TableLayoutPanel4.RowStyles.Add(New RowStyle())
            Me.TableLayoutPanel4.Size = New Size(294, 382)
            Me.TableLayoutPanel4.TabIndex = 0
            Me.FlexGridWarten.ColumnInfo = GetResourceByIndex(283914)
            Me.TableLayoutPanel4.SetColumnSpan(Me.FlexGridWarten, 2)
            Me.FlexGridWarten.Dock = DockStyle.Fill
            Me.FlexGridWarten.Location = New Point(2, 251)
            Me.FlexGridWarten.Margin = New Padding(2)
            Me.FlexGridWarten.Name = GetResourceByIndex(284128)
            Me.FlexGridWarten.Size = New Size(290, 129)
            Me.FlexGridWarten.TabIndex = 13
            Me.TextBoxAktOn.Anchor = AnchorStyles.Right
            Me.TextBoxAktOn.Location = New Point(230, 125)
            Me.TextBoxAktOn.Name = GetResourceByIndex(284148)
            Me.TextBoxAktOn.Size = New Size(61, 20)
            Me.TextBoxAktOn.TabIndex = 10
            Me.TextBoxAktR.Anchor = AnchorStyles.Right
            Me.TextBoxAktR.Location = New Point(230, 95)
            Me.TextBoxAktR.Name = GetResourceByIndex(284162)
            Me.TextBoxAktR.Size = New Size(61, 20)
            Me.TextBoxAktR.TabIndex = 9
            Me.TextBoxAktP.Anchor = AnchorStyles.Right
            Me.TextBoxAktP.Location = New Point(230, 65)
            Me.TextBoxAktP.Name = GetResourceByIndex(284174)
            Me.TextBoxAktP.Size = New Size(61, 20)
            Me.TextBoxAktP.TabIndex = 8
            Me.TextBoxAktZ.Anchor = AnchorStyles.Right
            Me.TextBoxAktZ.Location = New Point(230, 35)
            Me.TextBoxAktZ.Name = GetResourceByIndex(284186)
            Me.TextBoxAktZ.Size = New Size(61, 20)
            Me.TextBoxAktZ.TabIndex = 7
            Me.LabelRNachfrage.Anchor = AnchorStyles.Left
            Me.LabelRNachfrage.AutoSize = True
            Me.LabelRNachfrage.Location = New Point(3, 8)
            Me.LabelRNachfrage.Name = GetResourceByIndex(284198)
            Me.LabelRNachfrage.Size = New Size(92, 13)
            Me.LabelRNachfrage.TabIndex = 0
            Me.LabelRNachfrage.Text = GetResourceByIndex(284228)
            Me.LabelRZugang.Anchor = AnchorStyles.Left
            Me.LabelRZugang.AutoSize = True
            Me.LabelRZugang.Location = New Point(3, 38)
            Me.LabelRZugang.Name = GetResourceByIndex(284262)
            Me.LabelRZugang.Size = New Size(47, 13)
            Me.LabelRZugang.TabIndex = 1
            Me.LabelRZugang.Text = GetResourceByIndex(284286)
            Me.LabelRPhysisch.Anchor = AnchorStyles.Left
            Me.LabelRPhysisch.AutoSize = True
            Me.LabelRPhysisch.Location = New Point(3, 68)
            Me.LabelRPhysisch.Name = GetResourceByIndex(284304)
            Me.LabelRPhysisch.Size = New Size(103, 13)
            Me.LabelRPhysisch.TabIndex = 2
            Me.LabelRPhysisch.Text = GetResourceByIndex(284332)
            Me.LabelRFehlbestand.Anchor = AnchorStyles.Left
            Me.LabelRFehlbestand.AutoSize = True
            Me.LabelRFehlbestand.Location = New Point(3, 98)
            Me.LabelRFehlbestand.Name = GetResourceByIndex(284374)
            Me.LabelRFehlbestand.Size = New Size(68, 13)
            Me.LabelRFehlbestand.TabIndex = 3
            Me.LabelRFehlbestand.Text = GetResourceByIndex(284408)
            Me.LabelRBestellt.Anchor = AnchorStyles.Left
            Me.LabelRBestellt.AutoSize = True
            Me.LabelRBestellt.Location = New Point(3, 128)
            Me.LabelRBestellt.Name = GetResourceByIndex(284436)
            Me.LabelRBestellt.Size = New Size(86, 13)
            Me.LabelRBestellt.TabIndex = 4
            Me.LabelRBestellt.Text = GetResourceByIndex(284464)
            Me.LabelRDisponibel.Anchor = AnchorStyles.Left
            Me.LabelRDisponibel.AutoSize = True
            Me.LabelRDisponibel.Location = New Point(3, 158)
            Me.LabelRDisponibel.Name = GetResourceByIndex(284500)
            Me.LabelRDisponibel.Size = New Size(104, 13)
            Me.LabelRDisponibel.TabIndex = 5
            Me.LabelRDisponibel.Text = GetResourceByIndex(284532)
            Me.TextBoxAktN.Anchor = AnchorStyles.Right
            Me.TextBoxAktN.Location = New Point(230, 5)
            Me.TextBoxAktN.Name = GetResourceByIndex(284576)
            Me.TextBoxAktN.Size = New Size(61, 20)
            Me.TextBoxAktN.TabIndex = 6
            Me.MeldungTextBox.Anchor = AnchorStyles.Left
            Me.MeldungTextBox.BorderStyle = BorderStyle.None
            Me.TableLayoutPanel4.SetColumnSpan(Me.MeldungTextBox, 2)
            Me.MeldungTextBox.Location = New Point(3, 183)
            Me.MeldungTextBox.Multiline = True
            Me.MeldungTextBox.Name = GetResourceByIndex(284588)
            Me.MeldungTextBox.Size = New Size(288, 63)
            Me.MeldungTextBox.TabIndex = 12
            Me.TextBoxAktIP.Anchor = AnchorStyles.Right
            Me.TextBoxAktIP.Location = New Point(230, 155)
            Me.TextBoxAktIP.Name = GetResourceByIndex(284606)
            Me.TextBoxAktIP.Size = New Size(61, 20)
            Me.TextBoxAktIP.TabIndex = 11
            Me.TabControl1.Controls.Add(Me.TabPage1)
            Me.TabControl1.Controls.Add(Me.TabPage2)
            Me.TabControl1.Location = New Point(4, 120)
            Me.TabControl1.Name = GetResourceByIndex(1080)
            Me.TabControl1.SelectedIndex = 0
            Me.TabControl1.Size = New Size(695, 625)
            Me.TabControl1.TabIndex = 3
            Me.TabPage1.Controls.Add(Me.GroupBox5)
            Me.TabPage1.Location = New Point(4, 22)
            Me.TabPage1.Name = GetResourceByIndex(1106)
            Me.TabPage1.Padding = New Padding(3)
            Me.TabPage1.Size = New Size(687, 599)
            Me.TabPage1.TabIndex = 0
            Me.TabPage1.Text = GetResourceByIndex(84270)
            Me.TabPage1.UseVisualStyleBackColor = True
            Me.GroupBox5.Controls.Add(Me.FlexChart1)
            Me.GroupBox5.Dock = DockStyle.Fill
            Me.GroupBox5.Location = New Point(3, 3)
            Me.GroupBox5.Name = GetResourceByIndex(170722)
            Me.GroupBox5.Size = New Size(681, 593)
            Me.GroupBox5.TabIndex = 0
            Me.GroupBox5.TabStop = False
            Me.GroupBox5.Text = GetResourceByIndex(285140)
            Me.FlexChart1.AnimationLoad.Direction = C1.Chart.AnimationDirection.Y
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
            Me.FlexChart1.AxisX.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Left
            Me.FlexChart1.AxisX.GroupVisibilityLevel = 0
            Me.FlexChart1.AxisX.LabelMax = False
            Me.FlexChart1.AxisX.LabelMin = False
            Me.FlexChart1.AxisX.PlotAreaName = Nothing
            Me.FlexChart1.AxisX.Position = C1.Chart.Position.Bottom
            Me.FlexChart1.AxisX.TimeUnit = C1.Chart.TimeUnits.Day
            Me.FlexChart1.AxisY.AxisLine = False
            Me.FlexChart1.AxisY.Chart = Me.FlexChart1
            Me.FlexChart1.AxisY.DataSource = Nothing
            Me.FlexChart1.AxisY.GroupProvider = Nothing
            Me.FlexChart1.AxisY.GroupSeparator = C1.Chart.AxisGroupSeparator.None
            Me.FlexChart1.AxisY.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Left
            Me.FlexChart1.AxisY.GroupVisibilityLevel = 0
            Me.FlexChart1.AxisY.LabelMax = False
            Me.FlexChart1.AxisY.LabelMin = False
            Me.FlexChart1.AxisY.MajorGrid = True
            Me.FlexChart1.AxisY.MajorTickMarks = C1.Chart.TickMark.None
            Me.FlexChart1.AxisY.PlotAreaName = Nothing
            Me.FlexChart1.AxisY.Position = C1.Chart.Position.Left
            Me.FlexChart1.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
            Me.FlexChart1.DataLabel.Angle = 0
            Me.FlexChart1.DataLabel.Border = False
            Me.FlexChart1.DataLabel.ConnectingLine = False
            Me.FlexChart1.DataLabel.Content = Nothing
            Me.FlexChart1.DataLabel.ContentOptions = C1.Chart.ContentOptions.WordWrap
            Me.FlexChart1.DataLabel.MaxAutoLabels = 100
            Me.FlexChart1.DataLabel.MaxLines = 0
            Me.FlexChart1.DataLabel.MaxWidth = 0
            Me.FlexChart1.DataLabel.Offset = 0
            Me.FlexChart1.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Show
            Me.FlexChart1.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OverlapDataPoints
            Me.FlexChart1.DataLabel.Position = C1.Chart.LabelPosition.None
            Me.FlexChart1.Dock = DockStyle.Fill
            Me.FlexChart1.Legend.ItemMaxWidth = 0
            Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
            Me.FlexChart1.Legend.Position = C1.Chart.Position.Top
            Me.FlexChart1.Legend.Reversed = False
            Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
            Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
            Me.FlexChart1.Legend.Title = Nothing
            Me.FlexChart1.Location = New Point(3, 16)
            Me.FlexChart1.Margin = New Padding(10)
            Me.FlexChart1.Name = GetResourceByIndex(1352)
            ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
            ElementSize1.Value = 70.0R
            Me.FlexChart1.Options.ClusterSize = ElementSize1
            Me.FlexChart1.PlotMargin = New Padding(0)
            Me.FlexChart1.SelectedSeries = Nothing
            Me.FlexChart1.SelectionStyle.StrokeColor = Color.Red
            Series1.DataLabel = Nothing
            Series1.Name = GetResourceByIndex(1376)
            Series1.StackingGroup = -1
            Series1.Style.StrokeWidth = 2.0F
            Series1.Tooltip = Nothing
            Me.FlexChart1.Series.Add(Series1)
            Me.FlexChart1.Size = New Size(675, 574)
            Me.FlexChart1.TabIndex = 1
            Me.FlexChart1.Text = GetResourceByIndex(1352)
            Me.FlexChart1.ToolTip.Content = GetResourceByIndex(1396)
            Me.TabPage2.Controls.Add(Me.Panel1)
            Me.TabPage2.Location = New Point(4, 22)
            Me.TabPage2.Name = GetResourceByIndex(1332)
            Me.TabPage2.Padding = New Padding(3)
            Me.TabPage2.Size = New Size(687, 599)
            Me.TabPage2.TabIndex = 1
            Me.TabPage2.Text = GetResourceByIndex(43972)
            Me.TabPage2.UseVisualStyleBackColor = True
            Me.Panel1.Controls.Add(Me.GroupBox2)
            Me.Panel1.Controls.Add(Me.GroupBox1)
            Me.Panel1.Dock = DockStyle.Fill
            Me.Panel1.Location = New Point(3, 3)
            Me.Panel1.Name = GetResourceByIndex(79916)
            Me.Panel1.Size = New Size(681, 593)
            Me.Panel1.TabIndex = 10
            Me.GroupBox2.Controls.Add(Me.FgProbL)
            Me.GroupBox2.Controls.Add(Me.LabelSumPL)
            Me.GroupBox2.Controls.Add(Me.TextBoxSumL)
            Me.GroupBox2.Location = New Point(8, 251)
            Me.GroupBox2.Name = GetResourceByIndex(40192)
            Me.GroupBox2.Size = New Size(298, 209)
            Me.GroupBox2.TabIndex = 10
            Me.GroupBox2.TabStop = False
            Me.GroupBox2.Text = GetResourceByIndex(40214)
            Me.FgProbL.ColumnInfo = GetResourceByIndex(1268)
            Me.FgProbL.Location = New Point(10, 20)
            Me.FgProbL.Margin = New Padding(2)
            Me.FgProbL.Name = GetResourceByIndex(40292)
            Me.FgProbL.Size = New Size(283, 156)
            Me.FgProbL.TabIndex = 11
            Me.LabelSumPL.AutoSize = True
            Me.LabelSumPL.Location = New Point(75, 183)
            Me.LabelSumPL.Name = GetResourceByIndex(40310)
            Me.LabelSumPL.Size = New Size(77, 13)
            Me.LabelSumPL.TabIndex = 10
            Me.LabelSumPL.Text = GetResourceByIndex(40330)
            Me.TextBoxSumL.Location = New Point(200, 180)
            Me.TextBoxSumL.Name = GetResourceByIndex(40378)
            Me.TextBoxSumL.Size = New Size(90, 20)
            Me.TextBoxSumL.TabIndex = 1
            Me.GroupBox1.Controls.Add(Me.FgProb)
            Me.GroupBox1.Controls.Add(Me.LabelSumPD)
            Me.GroupBox1.Controls.Add(Me.TextBoxSumD)
            Me.GroupBox1.Location = New Point(6, 8)
            Me.GroupBox1.Name = GetResourceByIndex(20212)
            Me.GroupBox1.Size = New Size(298, 209)
            Me.GroupBox1.TabIndex = 9
            Me.GroupBox1.TabStop = False
            Me.GroupBox1.Text = GetResourceByIndex(40114)
            Me.FgProb.ColumnInfo = GetResourceByIndex(1268)
            Me.FgProb.Location = New Point(10, 20)
            Me.FgProb.Margin = New Padding(2)
            Me.FgProb.Name = GetResourceByIndex(40176)
            Me.FgProb.Size = New Size(283, 152)
            Me.FgProb.TabIndex = 11
            Me.LabelSumPD.AutoSize = True
            Me.LabelSumPD.Location = New Point(75, 183)
            Me.LabelSumPD.Name = GetResourceByIndex(40396)
            Me.LabelSumPD.Size = New Size(83, 13)
            Me.LabelSumPD.TabIndex = 10
            Me.LabelSumPD.Text = GetResourceByIndex(40416)
            Me.TextBoxSumD.Location = New Point(202, 180)
            Me.TextBoxSumD.Name = GetResourceByIndex(40360)
            Me.TextBoxSumD.Size = New Size(90, 20)
            Me.TextBoxSumD.TabIndex = 1
            Me.TableLayoutPanel2.ColumnCount = 8
            Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
            Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
            Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 20.0F))
            Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
            Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
            Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 20.0F))
            Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
            Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 434.0F))
            Me.TableLayoutPanel2.Controls.Add(Me.TextBoxMR, 1, 2)
            Me.TableLayoutPanel2.Controls.Add(Me.TextBoxSvR, 1, 1)
            Me.TableLayoutPanel2.Controls.Add(Me.TextBoxEvR, 1, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.LabelSigmaD, 0, 1)
            Me.TableLayoutPanel2.Controls.Add(Me.LabelEvonD, 0, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.LabelVerzoegerung, 6, 2)
            Me.TableLayoutPanel2.Controls.Add(Me.LabelAnzNachfrage, 0, 2)
            Me.TableLayoutPanel2.Controls.Add(Me.Button1, 6, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.TextBoxBniv, 4, 1)
            Me.TableLayoutPanel2.Controls.Add(Me.TextBoxBZykl, 4, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.LabelBestellZyklus, 3, 0)
            Me.TableLayoutPanel2.Controls.Add(Me.LabelBestellNiveau, 3, 1)
            Me.TableLayoutPanel2.Controls.Add(Me.TextBoxMl, 4, 2)
            Me.TableLayoutPanel2.Controls.Add(Me.LabelAnzWBZ, 3, 2)
            Me.TableLayoutPanel2.Controls.Add(Me.CheckBoxAutomatisch, 6, 1)
            Me.TableLayoutPanel2.Controls.Add(Me.TextBox1, 7, 2)
            Me.TableLayoutPanel2.Location = New Point(4, 4)
            Me.TableLayoutPanel2.Name = GetResourceByIndex(20258)
            Me.TableLayoutPanel2.RowCount = 4
            Me.TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 36.0F))
            Me.TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 36.0F))
            Me.TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 36.0F))
            Me.TableLayoutPanel2.RowStyles.Add(New RowStyle())
            Me.TableLayoutPanel2.Size = New Size(999, 112)
            Me.TableLayoutPanel2.TabIndex = 1
            Me.TextBoxMR.Anchor = AnchorStyles.Left
            Me.TextBoxMR.Location = New Point(172, 80)
            Me.TextBoxMR.Name = GetResourceByIndex(40610)
            Me.TextBoxMR.Size = New Size(45, 20)
            Me.TextBoxMR.TabIndex = 5
            Me.TextBoxSvR.Anchor = AnchorStyles.Left
            Me.TextBoxSvR.Location = New Point(172, 44)
            Me.TextBoxSvR.Name = GetResourceByIndex(279936)
            Me.TextBoxSvR.Size = New Size(60, 20)
            Me.TextBoxSvR.TabIndex = 3
            Me.TextBoxEvR.Anchor = AnchorStyles.Left
            Me.TextBoxEvR.Location = New Point(172, 8)
            Me.TextBoxEvR.Name = GetResourceByIndex(278960)
            Me.TextBoxEvR.Size = New Size(60, 20)
            Me.TextBoxEvR.TabIndex = 2
            Me.LabelSigmaD.Anchor = AnchorStyles.Left
            Me.LabelSigmaD.AutoSize = True
            Me.LabelSigmaD.Location = New Point(3, 47)
            Me.LabelSigmaD.Name = GetResourceByIndex(285202)
            Me.LabelSigmaD.Size = New Size(50, 13)
            Me.LabelSigmaD.TabIndex = 1
            Me.LabelSigmaD.Text = GetResourceByIndex(285224)
            Me.LabelEvonD.Anchor = AnchorStyles.Left
            Me.LabelEvonD.AutoSize = True
            Me.LabelEvonD.Location = New Point(3, 11)
            Me.LabelEvonD.Name = GetResourceByIndex(285244)
            Me.LabelEvonD.Size = New Size(120, 13)
            Me.LabelEvonD.TabIndex = 0
            Me.LabelEvonD.Text = GetResourceByIndex(285264)
            Me.LabelVerzoegerung.Anchor = AnchorStyles.Left
            Me.LabelVerzoegerung.AutoSize = True
            Me.LabelVerzoegerung.Location = New Point(492, 83)
            Me.LabelVerzoegerung.Name = GetResourceByIndex(285756)
            Me.LabelVerzoegerung.Size = New Size(70, 13)
            Me.LabelVerzoegerung.TabIndex = 11
            Me.LabelVerzoegerung.Text = GetResourceByIndex(285790)
            Me.LabelAnzNachfrage.Anchor = AnchorStyles.Left
            Me.LabelAnzNachfrage.AutoSize = True
            Me.LabelAnzNachfrage.Location = New Point(3, 83)
            Me.LabelAnzNachfrage.Name = GetResourceByIndex(285310)
            Me.LabelAnzNachfrage.Size = New Size(163, 13)
            Me.LabelAnzNachfrage.TabIndex = 4
            Me.LabelAnzNachfrage.Text = GetResourceByIndex(285344)
            Me.Button1.Anchor = AnchorStyles.Left
            Me.Button1.Location = New Point(492, 3)
            Me.Button1.Name = GetResourceByIndex(5022)
            Me.Button1.Size = New Size(100, 30)
            Me.Button1.TabIndex = 0
            Me.Button1.Text = GetResourceByIndex(32438)
            Me.Button1.UseVisualStyleBackColor = True
            Me.TextBoxBniv.Anchor = AnchorStyles.Left
            Me.TableLayoutPanel2.SetColumnSpan(Me.TextBoxBniv, 2)
            Me.TextBoxBniv.Location = New Point(406, 44)
            Me.TextBoxBniv.Name = GetResourceByIndex(302902)
            Me.TextBoxBniv.Size = New Size(60, 20)
            Me.TextBoxBniv.TabIndex = 5
            Me.TextBoxBZykl.Anchor = AnchorStyles.Left
            Me.TextBoxBZykl.Location = New Point(406, 8)
            Me.TextBoxBZykl.Name = GetResourceByIndex(302914)
            Me.TextBoxBZykl.Size = New Size(60, 20)
            Me.TextBoxBZykl.TabIndex = 4
            Me.LabelBestellZyklus.Anchor = AnchorStyles.Left
            Me.LabelBestellZyklus.AutoSize = True
            Me.LabelBestellZyklus.Location = New Point(258, 11)
            Me.LabelBestellZyklus.Name = GetResourceByIndex(285686)
            Me.LabelBestellZyklus.Size = New Size(76, 13)
            Me.LabelBestellZyklus.TabIndex = 6
            Me.LabelBestellZyklus.Text = GetResourceByIndex(302928)
            Me.LabelBestellNiveau.Anchor = AnchorStyles.Left
            Me.LabelBestellNiveau.AutoSize = True
            Me.LabelBestellNiveau.Location = New Point(258, 47)
            Me.LabelBestellNiveau.Name = GetResourceByIndex(287408)
            Me.LabelBestellNiveau.Size = New Size(83, 13)
            Me.LabelBestellNiveau.TabIndex = 7
            Me.LabelBestellNiveau.Text = GetResourceByIndex(287444)
            Me.TextBoxMl.Anchor = AnchorStyles.Left
            Me.TextBoxMl.Location = New Point(406, 80)
            Me.TextBoxMl.Name = GetResourceByIndex(40446)
            Me.TextBoxMl.Size = New Size(45, 20)
            Me.TextBoxMl.TabIndex = 8
            Me.LabelAnzWBZ.Anchor = AnchorStyles.Left
            Me.LabelAnzWBZ.AutoSize = True
            Me.LabelAnzWBZ.Location = New Point(258, 83)
            Me.LabelAnzWBZ.Name = GetResourceByIndex(285642)
            Me.LabelAnzWBZ.Size = New Size(142, 13)
            Me.LabelAnzWBZ.TabIndex = 6
            Me.LabelAnzWBZ.Text = GetResourceByIndex(278680)
            Me.CheckBoxAutomatisch.Anchor = AnchorStyles.Left
            Me.CheckBoxAutomatisch.AutoSize = True
            Me.CheckBoxAutomatisch.Location = New Point(492, 45)
            Me.CheckBoxAutomatisch.Name = GetResourceByIndex(285582)
            Me.CheckBoxAutomatisch.Size = New Size(84, 17)
            Me.CheckBoxAutomatisch.TabIndex = 10
            Me.CheckBoxAutomatisch.Text = GetResourceByIndex(285614)
            Me.CheckBoxAutomatisch.UseVisualStyleBackColor = True
            Me.TextBox1.Anchor = AnchorStyles.Left
            Me.TextBox1.Location = New Point(598, 80)
            Me.TextBox1.Name = GetResourceByIndex(199324)
            Me.TextBox1.Size = New Size(38, 20)
            Me.TextBox1.TabIndex = 12
            Me.ContextMenuStrip2.Items.AddRange(New ToolStripItem() {Me.BildSpeichernMenuItem, Me.BildKopierenMenuItem, Me.BildDruckenMenuItem})
            Me.ContextMenuStrip2.Name = GetResourceByIndex(1414)
            Me.ContextMenuStrip2.Size = New Size(149, 70)
            Me.BildSpeichernMenuItem.Name = GetResourceByIndex(1452)
            Me.BildSpeichernMenuItem.Size = New Size(148, 22)
            Me.BildSpeichernMenuItem.Text = GetResourceByIndex(1516)
            Me.BildKopierenMenuItem.Name = GetResourceByIndex(1548)
            Me.BildKopierenMenuItem.Size = New Size(148, 22)
            Me.BildKopierenMenuItem.Text = GetResourceByIndex(1610)
            Me.BildDruckenMenuItem.Name = GetResourceByIndex(1640)
            Me.BildDruckenMenuItem.Size = New Size(148, 22)
            Me.BildDruckenMenuItem.Text = GetResourceByIndex(1700)
            Me.BildDruckenMenuItem.Visible = False
            Me.OpenFileDialog1.FileName = GetResourceByIndex(5114)
            Me.ContextMenuStrip1.Items.AddRange(New ToolStripItem() {Me.KopierenMenuItem, Me.TeXFormatInsClipboardMenuItem, Me.ExcelDateiSpeichernMenuItem, Me.DruckenMenuItem})
            Me.ContextMenuStrip1.Name = GetResourceByIndex(1728)
            Me.ContextMenuStrip1.ShowImageMargin = False
            Me.ContextMenuStrip1.Size = New Size(169, 92)
            Me.KopierenMenuItem.Name = GetResourceByIndex(1766)
            Me.KopierenMenuItem.Size = New Size(168, 22)
            Me.KopierenMenuItem.Text = GetResourceByIndex(1820)
            Me.TeXFormatInsClipboardMenuItem.Name = GetResourceByIndex(1840)
            Me.TeXFormatInsClipboardMenuItem.Size = New Size(168, 22)
            Me.TeXFormatInsClipboardMenuItem.Text = GetResourceByIndex(1920)
            Me.ExcelDateiSpeichernMenuItem.Name = GetResourceByIndex(1966)
            Me.ExcelDateiSpeichernMenuItem.Size = New Size(168, 22)
            Me.ExcelDateiSpeichernMenuItem.Text = GetResourceByIndex(2042)
            Me.DruckenMenuItem.Name = GetResourceByIndex(2088)
            Me.DruckenMenuItem.Size = New Size(168, 22)
            Me.DruckenMenuItem.Text = GetResourceByIndex(2140)
            Me.AutoScaleDimensions = New SizeF(6.0F, 13.0F)
            Me.AutoScaleMode = AutoScaleMode.Font
            Me.ClientSize = New Size(1007, 773)
            Me.Controls.Add(Me.C1Sizer1)
            Me.Controls.Add(Me.MenuStrip1)
            Me.Name = GetResourceByIndex(251504)
            Me.Text = GetResourceByIndex(251412)
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.MenuStrip1.ResumeLayout(False)
            Me.MenuStrip1.PerformLayout()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.C1Sizer1.ResumeLayout(False)
            Me.GroupBox4.ResumeLayout(False)
            Me.TableLayoutPanel5.ResumeLayout(False)
            Me.TableLayoutPanel5.PerformLayout()
            Me.GroupBox3.ResumeLayout(False)
            Me.TableLayoutPanel4.ResumeLayout(False)
            Me.TableLayoutPanel4.PerformLayout()
            CType(Me.FlexGridWarten, System.ComponentModel.ISupportInitialize).EndInit()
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
