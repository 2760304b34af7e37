Namespace PMT
Partial Class SSSimul
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.NachfrageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiskreteVerteilungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NormalverteilungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GammaverteilungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExterneDateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphikToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.AvgPhys = New System.Windows.Forms.TextBox()
        Me.AlphaTextBox = New System.Windows.Forms.TextBox()
        Me.RealAlphaTextBox = New System.Windows.Forms.TextBox()
        Me.ServiceLevelTextBox = New System.Windows.Forms.TextBox()
        Me.CumulativeFTextBox = New System.Windows.Forms.TextBox()
        Me.LblR2Nachfrage = New System.Windows.Forms.Label()
        Me.LblR2Fehlmenge = New System.Windows.Forms.Label()
        Me.LblR2Beta = New System.Windows.Forms.Label()
        Me.LblR2Periode = New System.Windows.Forms.Label()
        Me.LblR2Zyklus = New System.Windows.Forms.Label()
        Me.LblR2NettoBestand = New System.Windows.Forms.Label()
        Me.CumulativeNTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.AktOnTextBox = New System.Windows.Forms.TextBox()
        Me.AktRTextBox = New System.Windows.Forms.TextBox()
        Me.AktPTextBox = New System.Windows.Forms.TextBox()
        Me.AktZTextBox = New System.Windows.Forms.TextBox()
        Me.LblRNachfrage = New System.Windows.Forms.Label()
        Me.LblRZugang = New System.Windows.Forms.Label()
        Me.LblRPhysisch = New System.Windows.Forms.Label()
        Me.LblRFehlbestand = New System.Windows.Forms.Label()
        Me.LblRBestellt = New System.Windows.Forms.Label()
        Me.LblRDisponibel = New System.Windows.Forms.Label()
        Me.AktNTextBox = New System.Windows.Forms.TextBox()
        Me.AktIPTextBox = New System.Windows.Forms.TextBox()
        Me.MeldungTextBox = New System.Windows.Forms.TextBox()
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
        Me.MRTextBox = New System.Windows.Forms.TextBox()
        Me.SvRTextBox = New System.Windows.Forms.TextBox()
        Me.EvRTextBox = New System.Windows.Forms.TextBox()
        Me.LblSigmaD = New System.Windows.Forms.Label()
        Me.LblEvonD = New System.Windows.Forms.Label()
        Me.LblVerzoegerung = New System.Windows.Forms.Label()
        Me.LblAnzNachfrage = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BpunktTextBox = New System.Windows.Forms.TextBox()
        Me.BNiveauTextBox = New System.Windows.Forms.TextBox()
        Me.LblBestellNiveau = New System.Windows.Forms.Label()
        Me.LblBestellpunkt = New System.Windows.Forms.Label()
        Me.MLTextBox = New System.Windows.Forms.TextBox()
        Me.LblAnzWBZ = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.SaveImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me._components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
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
        Me.MenuStrip1.Name = ""
        Me.MenuStrip1.Size = New System.Drawing.Size(1092, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = ""
        '
        'NachfrageToolStripMenuItem
        '
        Me.NachfrageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DiskreteVerteilungToolStripMenuItem, Me.NormalverteilungToolStripMenuItem, Me.GammaverteilungToolStripMenuItem, Me.ExterneDateiToolStripMenuItem})
        Me.NachfrageToolStripMenuItem.Name = ""
        Me.NachfrageToolStripMenuItem.Size = New System.Drawing.Size(74, 20)
        Me.NachfrageToolStripMenuItem.Text = ""
        '
        'DiskreteVerteilungToolStripMenuItem
        '
        Me.DiskreteVerteilungToolStripMenuItem.Name = ""
        Me.DiskreteVerteilungToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.DiskreteVerteilungToolStripMenuItem.Text = ""
        '
        'NormalverteilungToolStripMenuItem
        '
        Me.NormalverteilungToolStripMenuItem.Checked = True
        Me.NormalverteilungToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NormalverteilungToolStripMenuItem.Name = ""
        Me.NormalverteilungToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.NormalverteilungToolStripMenuItem.Text = ""
        '
        'GammaverteilungToolStripMenuItem
        '
        Me.GammaverteilungToolStripMenuItem.Name = ""
        Me.GammaverteilungToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.GammaverteilungToolStripMenuItem.Text = ""
        '
        'ExterneDateiToolStripMenuItem
        '
        Me.ExterneDateiToolStripMenuItem.Name = ""
        Me.ExterneDateiToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ExterneDateiToolStripMenuItem.Text = ""
        '
        'OptionenToolStripMenuItem
        '
        Me.OptionenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GraphikToolStripMenuItem})
        Me.OptionenToolStripMenuItem.Name = ""
        Me.OptionenToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.OptionenToolStripMenuItem.Text = ""
        '
        'GraphikToolStripMenuItem
        '
        Me.GraphikToolStripMenuItem.Checked = True
        Me.GraphikToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.GraphikToolStripMenuItem.Name = ""
        Me.GraphikToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.GraphikToolStripMenuItem.Text = ""
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = ""
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = ""
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.GroupBox4)
        Me.C1Sizer1.Controls.Add(Me.GroupBox3)
        Me.C1Sizer1.Controls.Add(Me.TabControl1)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel2)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = ""
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = ""
        Me.C1Sizer1.Size = New System.Drawing.Size(1092, 709)
        Me.C1Sizer1.TabIndex = 3
        Me.C1Sizer1.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TableLayoutPanel5)
        Me.GroupBox4.Location = New System.Drawing.Point(788, 499)
        Me.GroupBox4.Name = ""
        Me.GroupBox4.Size = New System.Drawing.Size(300, 206)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = ""
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.AvgPhys, 1, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.AlphaTextBox, 1, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.RealAlphaTextBox, 1, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.ServiceLevelTextBox, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.CumulativeFTextBox, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.LblR2Nachfrage, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.LblR2Fehlmenge, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.LblR2Beta, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.LblR2Periode, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.LblR2Zyklus, 0, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.LblR2NettoBestand, 0, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.CumulativeNTextBox, 1, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 27)
        Me.TableLayoutPanel5.Name = ""
        Me.TableLayoutPanel5.RowCount = 7
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(289, 183)
        Me.TableLayoutPanel5.TabIndex = 1
        '
        'AvgPhys
        '
        Me.AvgPhys.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AvgPhys.Location = New System.Drawing.Point(186, 155)
        Me.AvgPhys.Name = ""
        Me.AvgPhys.Size = New System.Drawing.Size(100, 20)
        Me.AvgPhys.TabIndex = 11
        '
        'AlphaTextBox
        '
        Me.AlphaTextBox.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AlphaTextBox.Location = New System.Drawing.Point(209, 125)
        Me.AlphaTextBox.Name = ""
        Me.AlphaTextBox.Size = New System.Drawing.Size(77, 20)
        Me.AlphaTextBox.TabIndex = 10
        '
        'RealAlphaTextBox
        '
        Me.RealAlphaTextBox.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.RealAlphaTextBox.Location = New System.Drawing.Point(209, 95)
        Me.RealAlphaTextBox.Name = ""
        Me.RealAlphaTextBox.Size = New System.Drawing.Size(77, 20)
        Me.RealAlphaTextBox.TabIndex = 9
        '
        'ServiceLevelTextBox
        '
        Me.ServiceLevelTextBox.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ServiceLevelTextBox.Location = New System.Drawing.Point(209, 65)
        Me.ServiceLevelTextBox.Name = ""
        Me.ServiceLevelTextBox.Size = New System.Drawing.Size(77, 20)
        Me.ServiceLevelTextBox.TabIndex = 8
        '
        'CumulativeFTextBox
        '
        Me.CumulativeFTextBox.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CumulativeFTextBox.Location = New System.Drawing.Point(209, 35)
        Me.CumulativeFTextBox.Name = ""
        Me.CumulativeFTextBox.Size = New System.Drawing.Size(77, 20)
        Me.CumulativeFTextBox.TabIndex = 7
        '
        'LblR2Nachfrage
        '
        Me.LblR2Nachfrage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblR2Nachfrage.AutoSize = True
        Me.LblR2Nachfrage.Location = New System.Drawing.Point(3, 8)
        Me.LblR2Nachfrage.Name = ""
        Me.LblR2Nachfrage.Size = New System.Drawing.Size(92, 13)
        Me.LblR2Nachfrage.TabIndex = 0
        Me.LblR2Nachfrage.Text = ""
        '
        'LblR2Fehlmenge
        '
        Me.LblR2Fehlmenge.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblR2Fehlmenge.AutoSize = True
        Me.LblR2Fehlmenge.Location = New System.Drawing.Point(3, 38)
        Me.LblR2Fehlmenge.Name = ""
        Me.LblR2Fehlmenge.Size = New System.Drawing.Size(62, 13)
        Me.LblR2Fehlmenge.TabIndex = 1
        Me.LblR2Fehlmenge.Text = ""
        '
        'LblR2Beta
        '
        Me.LblR2Beta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblR2Beta.AutoSize = True
        Me.LblR2Beta.Location = New System.Drawing.Point(3, 68)
        Me.LblR2Beta.Name = ""
        Me.LblR2Beta.Size = New System.Drawing.Size(76, 13)
        Me.LblR2Beta.TabIndex = 2
        Me.LblR2Beta.Text = ""
        '
        'LblR2Periode
        '
        Me.LblR2Periode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblR2Periode.AutoSize = True
        Me.LblR2Periode.Location = New System.Drawing.Point(3, 98)
        Me.LblR2Periode.Name = ""
        Me.LblR2Periode.Size = New System.Drawing.Size(97, 13)
        Me.LblR2Periode.TabIndex = 3
        Me.LblR2Periode.Text = ""
        '
        'LblR2Zyklus
        '
        Me.LblR2Zyklus.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblR2Zyklus.AutoSize = True
        Me.LblR2Zyklus.Location = New System.Drawing.Point(3, 128)
        Me.LblR2Zyklus.Name = ""
        Me.LblR2Zyklus.Size = New System.Drawing.Size(98, 13)
        Me.LblR2Zyklus.TabIndex = 4
        Me.LblR2Zyklus.Text = ""
        '
        'LblR2NettoBestand
        '
        Me.LblR2NettoBestand.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblR2NettoBestand.AutoSize = True
        Me.LblR2NettoBestand.Location = New System.Drawing.Point(3, 158)
        Me.LblR2NettoBestand.Name = ""
        Me.LblR2NettoBestand.Size = New System.Drawing.Size(131, 13)
        Me.LblR2NettoBestand.TabIndex = 5
        Me.LblR2NettoBestand.Text = ""
        '
        'CumulativeNTextBox
        '
        Me.CumulativeNTextBox.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CumulativeNTextBox.Location = New System.Drawing.Point(209, 5)
        Me.CumulativeNTextBox.Name = ""
        Me.CumulativeNTextBox.Size = New System.Drawing.Size(77, 20)
        Me.CumulativeNTextBox.TabIndex = 6
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel4)
        Me.GroupBox3.Location = New System.Drawing.Point(788, 120)
        Me.GroupBox3.Name = ""
        Me.GroupBox3.Size = New System.Drawing.Size(300, 375)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = ""
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.AktOnTextBox, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.AktRTextBox, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.AktPTextBox, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.AktZTextBox, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LblRNachfrage, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LblRZugang, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LblRPhysisch, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.LblRFehlbestand, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.LblRBestellt, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.LblRDisponibel, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.AktNTextBox, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.AktIPTextBox, 1, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.MeldungTextBox, 0, 6)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 25)
        Me.TableLayoutPanel4.Name = ""
        Me.TableLayoutPanel4.RowCount = 8
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(289, 347)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'AktOnTextBox
        '
        Me.AktOnTextBox.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AktOnTextBox.Location = New System.Drawing.Point(209, 125)
        Me.AktOnTextBox.Name = ""
        Me.AktOnTextBox.Size = New System.Drawing.Size(77, 20)
        Me.AktOnTextBox.TabIndex = 10
        '
        'AktRTextBox
        '
        Me.AktRTextBox.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AktRTextBox.Location = New System.Drawing.Point(209, 95)
        Me.AktRTextBox.Name = ""
        Me.AktRTextBox.Size = New System.Drawing.Size(77, 20)
        Me.AktRTextBox.TabIndex = 9
        '
        'AktPTextBox
        '
        Me.AktPTextBox.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AktPTextBox.Location = New System.Drawing.Point(209, 65)
        Me.AktPTextBox.Name = ""
        Me.AktPTextBox.Size = New System.Drawing.Size(77, 20)
        Me.AktPTextBox.TabIndex = 8
        '
        'AktZTextBox
        '
        Me.AktZTextBox.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AktZTextBox.Location = New System.Drawing.Point(209, 35)
        Me.AktZTextBox.Name = ""
        Me.AktZTextBox.Size = New System.Drawing.Size(77, 20)
        Me.AktZTextBox.TabIndex = 7
        '
        'LblRNachfrage
        '
        Me.LblRNachfrage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblRNachfrage.AutoSize = True
        Me.LblRNachfrage.Location = New System.Drawing.Point(3, 8)
        Me.LblRNachfrage.Name = ""
        Me.LblRNachfrage.Size = New System.Drawing.Size(92, 13)
        Me.LblRNachfrage.TabIndex = 0
        Me.LblRNachfrage.Text = ""
        '
        'LblRZugang
        '
        Me.LblRZugang.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblRZugang.AutoSize = True
        Me.LblRZugang.Location = New System.Drawing.Point(3, 38)
        Me.LblRZugang.Name = ""
        Me.LblRZugang.Size = New System.Drawing.Size(47, 13)
        Me.LblRZugang.TabIndex = 1
        Me.LblRZugang.Text = ""
        '
        'LblRPhysisch
        '
        Me.LblRPhysisch.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblRPhysisch.AutoSize = True
        Me.LblRPhysisch.Location = New System.Drawing.Point(3, 68)
        Me.LblRPhysisch.Name = ""
        Me.LblRPhysisch.Size = New System.Drawing.Size(100, 13)
        Me.LblRPhysisch.TabIndex = 2
        Me.LblRPhysisch.Text = ""
        '
        'LblRFehlbestand
        '
        Me.LblRFehlbestand.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblRFehlbestand.AutoSize = True
        Me.LblRFehlbestand.Location = New System.Drawing.Point(3, 98)
        Me.LblRFehlbestand.Name = ""
        Me.LblRFehlbestand.Size = New System.Drawing.Size(68, 13)
        Me.LblRFehlbestand.TabIndex = 3
        Me.LblRFehlbestand.Text = ""
        '
        'LblRBestellt
        '
        Me.LblRBestellt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblRBestellt.AutoSize = True
        Me.LblRBestellt.Location = New System.Drawing.Point(3, 128)
        Me.LblRBestellt.Name = ""
        Me.LblRBestellt.Size = New System.Drawing.Size(86, 13)
        Me.LblRBestellt.TabIndex = 4
        Me.LblRBestellt.Text = ""
        '
        'LblRDisponibel
        '
        Me.LblRDisponibel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblRDisponibel.AutoSize = True
        Me.LblRDisponibel.Location = New System.Drawing.Point(3, 158)
        Me.LblRDisponibel.Name = ""
        Me.LblRDisponibel.Size = New System.Drawing.Size(104, 13)
        Me.LblRDisponibel.TabIndex = 5
        Me.LblRDisponibel.Text = ""
        '
        'AktNTextBox
        '
        Me.AktNTextBox.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AktNTextBox.Location = New System.Drawing.Point(209, 5)
        Me.AktNTextBox.Name = ""
        Me.AktNTextBox.Size = New System.Drawing.Size(77, 20)
        Me.AktNTextBox.TabIndex = 6
        '
        'AktIPTextBox
        '
        Me.AktIPTextBox.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AktIPTextBox.Location = New System.Drawing.Point(209, 155)
        Me.AktIPTextBox.Name = ""
        Me.AktIPTextBox.Size = New System.Drawing.Size(77, 20)
        Me.AktIPTextBox.TabIndex = 11
        '
        'MeldungTextBox
        '
        Me.MeldungTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TableLayoutPanel4.SetColumnSpan(Me.MeldungTextBox, 2)
        Me.MeldungTextBox.Location = New System.Drawing.Point(3, 183)
        Me.MeldungTextBox.Multiline = True
        Me.MeldungTextBox.Name = ""
        Me.MeldungTextBox.Size = New System.Drawing.Size(283, 72)
        Me.MeldungTextBox.TabIndex = 12
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(4, 120)
        Me.TabControl1.Name = ""
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(780, 585)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = ""
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(772, 559)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = ""
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.FlexChart1)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox5.Name = ""
        Me.GroupBox5.Size = New System.Drawing.Size(766, 553)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = ""
        '
        'FlexChart1
        '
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
        Me.FlexChart1.AxisX.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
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
        Me.FlexChart1.AxisY.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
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
        Me.FlexChart1.DataLabel.ContentOptions = CType(2, C1.Chart.ContentOptions)
        Me.FlexChart1.DataLabel.MaxAutoLabels = 100
        Me.FlexChart1.DataLabel.MaxLines = 0
        Me.FlexChart1.DataLabel.MaxWidth = 0
        Me.FlexChart1.DataLabel.Offset = 0
        Me.FlexChart1.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Show
        Me.FlexChart1.DataLabel.OverlappingOptions = CType(2, C1.Chart.LabelOverlappingOptions)
        Me.FlexChart1.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.FlexChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlexChart1.Legend.ItemMaxWidth = 0
        Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart1.Legend.Position = C1.Chart.Position.Top
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(3, 16)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = ""
        ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize1.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = ElementSize1
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series1.DataLabel = Nothing
        Series1.Name = ""
        Series1.StackingGroup = -1
        Series1.Style.StrokeWidth = 2.0!
        Series1.Tooltip = Nothing
        Me.FlexChart1.Series.Add(Series1)
        Me.FlexChart1.Size = New System.Drawing.Size(760, 534)
        Me.FlexChart1.TabIndex = 1
        Me.FlexChart1.Text = ""
        '
        '
        '
        Me.FlexChart1.ToolTip.Content = ""
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = ""
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(772, 559)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = ""
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = ""
        Me.Panel1.Size = New System.Drawing.Size(766, 553)
        Me.Panel1.TabIndex = 10
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.FgProbL)
        Me.GroupBox2.Controls.Add(Me.LblSumPL)
        Me.GroupBox2.Controls.Add(Me.TxtSumL)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 238)
        Me.GroupBox2.Name = ""
        Me.GroupBox2.Size = New System.Drawing.Size(298, 224)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = ""
        '
        'FgProbL
        '
        Me.FgProbL.ColumnInfo = ""
        Me.FgProbL.Location = New System.Drawing.Point(8, 20)
        Me.FgProbL.Margin = New System.Windows.Forms.Padding(2)
        Me.FgProbL.Name = ""
        Me.FgProbL.Size = New System.Drawing.Size(285, 154)
        Me.FgProbL.TabIndex = 11
        '
        'LblSumPL
        '
        Me.LblSumPL.AutoSize = True
        Me.LblSumPL.Location = New System.Drawing.Point(84, 190)
        Me.LblSumPL.Name = ""
        Me.LblSumPL.Size = New System.Drawing.Size(77, 13)
        Me.LblSumPL.TabIndex = 10
        Me.LblSumPL.Text = ""
        '
        'TxtSumL
        '
        Me.TxtSumL.Location = New System.Drawing.Point(203, 187)
        Me.TxtSumL.Name = ""
        Me.TxtSumL.Size = New System.Drawing.Size(87, 20)
        Me.TxtSumL.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.FgProb)
        Me.GroupBox1.Controls.Add(Me.LblSumPD)
        Me.GroupBox1.Controls.Add(Me.TxtSumD)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 8)
        Me.GroupBox1.Name = ""
        Me.GroupBox1.Size = New System.Drawing.Size(298, 224)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = ""
        '
        'FgProb
        '
        Me.FgProb.ColumnInfo = ""
        Me.FgProb.Location = New System.Drawing.Point(9, 20)
        Me.FgProb.Margin = New System.Windows.Forms.Padding(2)
        Me.FgProb.Name = ""
        Me.FgProb.Size = New System.Drawing.Size(284, 154)
        Me.FgProb.TabIndex = 11
        '
        'LblSumPD
        '
        Me.LblSumPD.AutoSize = True
        Me.LblSumPD.Location = New System.Drawing.Point(84, 191)
        Me.LblSumPD.Name = ""
        Me.LblSumPD.Size = New System.Drawing.Size(83, 13)
        Me.LblSumPD.TabIndex = 10
        Me.LblSumPD.Text = ""
        '
        'TxtSumD
        '
        Me.TxtSumD.Location = New System.Drawing.Point(203, 188)
        Me.TxtSumD.Name = ""
        Me.TxtSumD.Size = New System.Drawing.Size(89, 20)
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
        Me.TableLayoutPanel2.Controls.Add(Me.MRTextBox, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.SvRTextBox, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.EvRTextBox, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblSigmaD, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LblEvonD, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblVerzoegerung, 6, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LblAnzNachfrage, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Button1, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.BpunktTextBox, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.BNiveauTextBox, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblBestellNiveau, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblBestellpunkt, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.MLTextBox, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LblAnzWBZ, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox1, 6, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox1, 7, 2)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel2.Name = ""
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1084, 112)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'MRTextBox
        '
        Me.MRTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MRTextBox.Location = New System.Drawing.Point(172, 80)
        Me.MRTextBox.Name = ""
        Me.MRTextBox.Size = New System.Drawing.Size(64, 20)
        Me.MRTextBox.TabIndex = 5
        '
        'SvRTextBox
        '
        Me.SvRTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SvRTextBox.Location = New System.Drawing.Point(172, 44)
        Me.SvRTextBox.Name = ""
        Me.SvRTextBox.Size = New System.Drawing.Size(64, 20)
        Me.SvRTextBox.TabIndex = 3
        '
        'EvRTextBox
        '
        Me.EvRTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.EvRTextBox.Location = New System.Drawing.Point(172, 8)
        Me.EvRTextBox.Name = ""
        Me.EvRTextBox.Size = New System.Drawing.Size(64, 20)
        Me.EvRTextBox.TabIndex = 2
        '
        'LblSigmaD
        '
        Me.LblSigmaD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblSigmaD.AutoSize = True
        Me.LblSigmaD.Location = New System.Drawing.Point(3, 47)
        Me.LblSigmaD.Name = ""
        Me.LblSigmaD.Size = New System.Drawing.Size(50, 13)
        Me.LblSigmaD.TabIndex = 1
        Me.LblSigmaD.Text = ""
        '
        'LblEvonD
        '
        Me.LblEvonD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblEvonD.AutoSize = True
        Me.LblEvonD.Location = New System.Drawing.Point(3, 11)
        Me.LblEvonD.Name = ""
        Me.LblEvonD.Size = New System.Drawing.Size(120, 13)
        Me.LblEvonD.TabIndex = 0
        Me.LblEvonD.Text = ""
        '
        'LblVerzoegerung
        '
        Me.LblVerzoegerung.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblVerzoegerung.AutoSize = True
        Me.LblVerzoegerung.Location = New System.Drawing.Point(500, 83)
        Me.LblVerzoegerung.Name = ""
        Me.LblVerzoegerung.Size = New System.Drawing.Size(70, 13)
        Me.LblVerzoegerung.TabIndex = 11
        Me.LblVerzoegerung.Text = ""
        '
        'LblAnzNachfrage
        '
        Me.LblAnzNachfrage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblAnzNachfrage.AutoSize = True
        Me.LblAnzNachfrage.Location = New System.Drawing.Point(3, 83)
        Me.LblAnzNachfrage.Name = ""
        Me.LblAnzNachfrage.Size = New System.Drawing.Size(163, 13)
        Me.LblAnzNachfrage.TabIndex = 4
        Me.LblAnzNachfrage.Text = ""
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button1.Location = New System.Drawing.Point(500, 3)
        Me.Button1.Name = ""
        Me.Button1.Size = New System.Drawing.Size(100, 30)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = ""
        Me.Button1.UseVisualStyleBackColor = True
        '
        'BpunktTextBox
        '
        Me.BpunktTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BpunktTextBox.Location = New System.Drawing.Point(410, 44)
        Me.BpunktTextBox.Name = ""
        Me.BpunktTextBox.Size = New System.Drawing.Size(64, 20)
        Me.BpunktTextBox.TabIndex = 5
        '
        'BNiveauTextBox
        '
        Me.BNiveauTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BNiveauTextBox.Location = New System.Drawing.Point(410, 8)
        Me.BNiveauTextBox.Name = ""
        Me.BNiveauTextBox.Size = New System.Drawing.Size(64, 20)
        Me.BNiveauTextBox.TabIndex = 4
        '
        'LblBestellNiveau
        '
        Me.LblBestellNiveau.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblBestellNiveau.AutoSize = True
        Me.LblBestellNiveau.Location = New System.Drawing.Point(262, 11)
        Me.LblBestellNiveau.Name = ""
        Me.LblBestellNiveau.Size = New System.Drawing.Size(83, 13)
        Me.LblBestellNiveau.TabIndex = 6
        Me.LblBestellNiveau.Text = ""
        '
        'LblBestellpunkt
        '
        Me.LblBestellpunkt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblBestellpunkt.AutoSize = True
        Me.LblBestellpunkt.Location = New System.Drawing.Point(262, 47)
        Me.LblBestellpunkt.Name = ""
        Me.LblBestellpunkt.Size = New System.Drawing.Size(76, 13)
        Me.LblBestellpunkt.TabIndex = 7
        Me.LblBestellpunkt.Text = ""
        '
        'MLTextBox
        '
        Me.MLTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MLTextBox.Location = New System.Drawing.Point(410, 80)
        Me.MLTextBox.Name = ""
        Me.MLTextBox.Size = New System.Drawing.Size(64, 20)
        Me.MLTextBox.TabIndex = 8
        '
        'LblAnzWBZ
        '
        Me.LblAnzWBZ.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblAnzWBZ.AutoSize = True
        Me.LblAnzWBZ.Location = New System.Drawing.Point(262, 83)
        Me.LblAnzWBZ.Name = ""
        Me.LblAnzWBZ.Size = New System.Drawing.Size(142, 13)
        Me.LblAnzWBZ.TabIndex = 6
        Me.LblAnzWBZ.Text = ""
        '
        'CheckBox1
        '
        Me.CheckBox1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(500, 45)
        Me.CheckBox1.Name = ""
        Me.CheckBox1.Size = New System.Drawing.Size(84, 17)
        Me.CheckBox1.TabIndex = 10
        Me.CheckBox1.Text = ""
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox1.Location = New System.Drawing.Point(606, 80)
        Me.TextBox1.Name = ""
        Me.TextBox1.Size = New System.Drawing.Size(47, 20)
        Me.TextBox1.TabIndex = 9
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveImageMenuItem, Me.CopyImageMenuItem, Me.PrintImageMenuItem})
        Me.ContextMenuStrip1.Name = ""
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(149, 70)
        '
        'SaveImageMenuItem
        '
        Me.SaveImageMenuItem.Name = ""
        Me.SaveImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SaveImageMenuItem.Text = ""
        '
        'CopyImageMenuItem
        '
        Me.CopyImageMenuItem.Name = ""
        Me.CopyImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.CopyImageMenuItem.Text = ""
        '
        'PrintImageMenuItem
        '
        Me.PrintImageMenuItem.Name = ""
        Me.PrintImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PrintImageMenuItem.Text = ""
        Me.PrintImageMenuItem.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = ""
        '
        'SSSimul
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1092, 733)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = ""
        Me.Text = ""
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
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
