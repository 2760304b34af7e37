Namespace PMT
Partial Class NEHnonPertub
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.GridSystem = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.List1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PomGantt1 = New POMGantt()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.C1Sizer2 = New C1.Win.C1Sizer.C1Sizer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NachProdukt = New System.Windows.Forms.TextBox()
        Me.VonProdukt = New System.Windows.Forms.TextBox()
        Me.AbMaschine = New System.Windows.Forms.TextBox()
        Me.BtnPlanaendern = New System.Windows.Forms.Button()
        Me.BtnNPBerechnen = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.FgSchedule = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblAnzahlAuftrage = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.LblAnzahlMaschinen = New System.Windows.Forms.Label()
        Me.NAUF = New System.Windows.Forms.TextBox()
        Me.NMASCH = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.GanttChartdruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZeichenVerkleinernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZeichenVergroessernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.GanttChartSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GanttChartkopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeispieleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OeffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnkunftszeitenToolstripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.GridSystem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.FgSchedule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip4.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TeXFormatInsClipboardToolStripMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = "TeXFormatInsClipboardToolStripMenuItem"
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = LookupByIndex(1920)
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = "KopierenToolStripMenuItem"
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = LookupByIndex(1820)
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.GridSystem)
        Me.C1Sizer1.Controls.Add(Me.TabControl1)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel3)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        SetSizerGridDefinitionOrBands(Me.C1Sizer1, LookupByIndex(202454))
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = "C1Sizer1"
        Me.C1Sizer1.Size = New System.Drawing.Size(1044, 606)
        Me.C1Sizer1.TabIndex = 3
        Me.C1Sizer1.TabStop = False
        '
        'GridSystem
        '
        Me.GridSystem.ColumnInfo = LookupByIndex(1268)
        Me.GridSystem.Location = New System.Drawing.Point(4, 47)
        Me.GridSystem.Margin = New System.Windows.Forms.Padding(2)
        Me.GridSystem.Name = "GridSystem"
        Me.GridSystem.Size = New System.Drawing.Size(1036, 51)
        Me.GridSystem.TabIndex = 6
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(4, 102)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1036, 500)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.List1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1028, 474)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = LookupByIndex(43678)
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'List1
        '
        Me.List1.ColumnInfo = LookupByIndex(1268)
        Me.List1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.List1.Location = New System.Drawing.Point(3, 3)
        Me.List1.Margin = New System.Windows.Forms.Padding(2)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(1022, 468)
        Me.List1.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.PomGantt1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1028, 474)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = LookupByIndex(115320)
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'PomGantt1
        '
        Me.PomGantt1.BackColor = System.Drawing.SystemColors.Window
        Me.PomGantt1.ConnectorsVisible = POMGantt.ConnectorVisibility.Never
        Me.PomGantt1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PomGantt1.EarliestDate = Double.NaN
        Me.PomGantt1.FirstVisibleResource = 1
        Me.PomGantt1.LatestDate = Double.NaN
        Me.PomGantt1.Location = New System.Drawing.Point(3, 3)
        Me.PomGantt1.Margin = New System.Windows.Forms.Padding(0)
        Me.PomGantt1.Name = "PomGantt1"
        Me.PomGantt1.ResourceSpan = 0
        Me.PomGantt1.Size = New System.Drawing.Size(1022, 468)
        Me.PomGantt1.SnapToPeriod = True
        Me.PomGantt1.StartDate = Double.NaN
        Me.PomGantt1.TabIndex = 0
        Me.PomGantt1.TimeSpan = Double.NaN
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.C1Sizer2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1028, 474)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = LookupByIndex(203958)
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'C1Sizer2
        '
        Me.C1Sizer2.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer2.Controls.Add(Me.FgSchedule)
        Me.C1Sizer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer2.GridDefinition = LookupByIndex(204028)
        Me.C1Sizer2.Location = New System.Drawing.Point(0, 0)
        Me.C1Sizer2.Name = "C1Sizer2"
        Me.C1Sizer2.Size = New System.Drawing.Size(1028, 474)
        Me.C1Sizer2.TabIndex = 0
        Me.C1Sizer2.Text = "C1Sizer2"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 9
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 370.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NachProdukt, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.VonProdukt, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.AbMaschine, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnPlanaendern, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnNPBerechnen, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button2, 8, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1020, 52)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = LookupByIndex(204208)
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(153, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = LookupByIndex(204240)
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(303, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = LookupByIndex(204258)
        '
        'NachProdukt
        '
        Me.NachProdukt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NachProdukt.Location = New System.Drawing.Point(253, 16)
        Me.NachProdukt.Name = "NachProdukt"
        Me.NachProdukt.Size = New System.Drawing.Size(34, 20)
        Me.NachProdukt.TabIndex = 39
        Me.NachProdukt.Text = LookupByIndex(5342)
        '
        'VonProdukt
        '
        Me.VonProdukt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.VonProdukt.Location = New System.Drawing.Point(103, 16)
        Me.VonProdukt.Name = "VonProdukt"
        Me.VonProdukt.Size = New System.Drawing.Size(34, 20)
        Me.VonProdukt.TabIndex = 38
        Me.VonProdukt.Text = LookupByIndex(28086)
        '
        'AbMaschine
        '
        Me.AbMaschine.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.AbMaschine.Location = New System.Drawing.Point(403, 16)
        Me.AbMaschine.Name = "AbMaschine"
        Me.AbMaschine.Size = New System.Drawing.Size(34, 20)
        Me.AbMaschine.TabIndex = 40
        Me.AbMaschine.Text = LookupByIndex(5342)
        '
        'BtnPlanaendern
        '
        Me.BtnPlanaendern.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BtnPlanaendern.Location = New System.Drawing.Point(453, 8)
        Me.BtnPlanaendern.Name = "BtnPlanaendern"
        Me.BtnPlanaendern.Size = New System.Drawing.Size(94, 36)
        Me.BtnPlanaendern.TabIndex = 41
        Me.BtnPlanaendern.Text = LookupByIndex(204390)
        Me.BtnPlanaendern.UseVisualStyleBackColor = True
        '
        'BtnNPBerechnen
        '
        Me.BtnNPBerechnen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BtnNPBerechnen.Location = New System.Drawing.Point(553, 8)
        Me.BtnNPBerechnen.Name = "BtnNPBerechnen"
        Me.BtnNPBerechnen.Size = New System.Drawing.Size(94, 36)
        Me.BtnNPBerechnen.TabIndex = 42
        Me.BtnNPBerechnen.Text = LookupByIndex(672)
        Me.BtnNPBerechnen.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button2.Location = New System.Drawing.Point(653, 8)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(94, 36)
        Me.Button2.TabIndex = 43
        Me.Button2.Text = LookupByIndex(110516)
        Me.Button2.UseVisualStyleBackColor = True
        '
        'FgSchedule
        '
        Me.FgSchedule.ColumnInfo = LookupByIndex(1268)
        Me.FgSchedule.Location = New System.Drawing.Point(4, 60)
        Me.FgSchedule.Margin = New System.Windows.Forms.Padding(2)
        Me.FgSchedule.Name = "FgSchedule"
        Me.FgSchedule.Rows.DefaultSize = 21
        Me.FgSchedule.Size = New System.Drawing.Size(1020, 410)
        Me.FgSchedule.TabIndex = 1
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 7
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.LblAnzahlAuftrage, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Button1, 6, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LblAnzahlMaschinen, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.NAUF, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.NMASCH, 4, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1036, 39)
        Me.TableLayoutPanel3.TabIndex = 3
        '
        'LblAnzahlAuftrage
        '
        Me.LblAnzahlAuftrage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblAnzahlAuftrage.AutoSize = True
        Me.LblAnzahlAuftrage.Location = New System.Drawing.Point(3, 11)
        Me.LblAnzahlAuftrage.Name = "LblAnzahlAuftrage"
        Me.LblAnzahlAuftrage.Size = New System.Drawing.Size(85, 13)
        Me.LblAnzahlAuftrage.TabIndex = 0
        Me.LblAnzahlAuftrage.Text = LookupByIndex(120140)
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button1.Location = New System.Drawing.Point(337, 7)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(84, 21)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = LookupByIndex(32438)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'LblAnzahlMaschinen
        '
        Me.LblAnzahlMaschinen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblAnzahlMaschinen.AutoSize = True
        Me.LblAnzahlMaschinen.Location = New System.Drawing.Point(154, 11)
        Me.LblAnzahlMaschinen.Name = "LblAnzahlMaschinen"
        Me.LblAnzahlMaschinen.Size = New System.Drawing.Size(97, 13)
        Me.LblAnzahlMaschinen.TabIndex = 34
        Me.LblAnzahlMaschinen.Text = LookupByIndex(202728)
        '
        'NAUF
        '
        Me.NAUF.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NAUF.Location = New System.Drawing.Point(94, 8)
        Me.NAUF.Name = "NAUF"
        Me.NAUF.Size = New System.Drawing.Size(34, 20)
        Me.NAUF.TabIndex = 33
        '
        'NMASCH
        '
        Me.NMASCH.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NMASCH.Location = New System.Drawing.Point(257, 8)
        Me.NMASCH.Name = "NMASCH"
        Me.NMASCH.Size = New System.Drawing.Size(34, 20)
        Me.NMASCH.TabIndex = 35
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'ExcelDateiSpeichernToolStripMenuItem
        '
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = "ExcelDateiSpeichernToolStripMenuItem"
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = LookupByIndex(2042)
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = "DruckenToolStripMenuItem"
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = LookupByIndex(2140)
        '
        'ToolStripMenuSeparator1
        '
        Me.ToolStripMenuSeparator1.Name = "ToolStripMenuSeparator1"
        Me.ToolStripMenuSeparator1.Size = New System.Drawing.Size(188, 6)
        '
        'GanttChartdruckenToolStripMenuItem
        '
        Me.GanttChartdruckenToolStripMenuItem.Name = "GanttChartdruckenToolStripMenuItem"
        Me.GanttChartdruckenToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.GanttChartdruckenToolStripMenuItem.Text = LookupByIndex(21338)
        '
        'ZeichenVerkleinernToolStripMenuItem
        '
        Me.ZeichenVerkleinernToolStripMenuItem.Name = "ZeichenVerkleinernToolStripMenuItem"
        Me.ZeichenVerkleinernToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ZeichenVerkleinernToolStripMenuItem.Text = LookupByIndex(21610)
        '
        'ZeichenVergroessernToolStripMenuItem
        '
        Me.ZeichenVergroessernToolStripMenuItem.Name = "ZeichenVergroessernToolStripMenuItem"
        Me.ZeichenVergroessernToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ZeichenVergroessernToolStripMenuItem.Text = LookupByIndex(21494)
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GanttChartSpeichernToolStripMenuItem, Me.GanttChartkopierenToolStripMenuItem, Me.GanttChartdruckenToolStripMenuItem, Me.ToolStripMenuSeparator1, Me.ZeichenVergroessernToolStripMenuItem, Me.ZeichenVerkleinernToolStripMenuItem})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip4"
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(192, 120)
        '
        'GanttChartSpeichernToolStripMenuItem
        '
        Me.GanttChartSpeichernToolStripMenuItem.Name = "GanttChartSpeichernToolStripMenuItem"
        Me.GanttChartSpeichernToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.GanttChartSpeichernToolStripMenuItem.Text = LookupByIndex(97772)
        '
        'GanttChartkopierenToolStripMenuItem
        '
        Me.GanttChartkopierenToolStripMenuItem.Name = "GanttChartkopierenToolStripMenuItem"
        Me.GanttChartkopierenToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.GanttChartkopierenToolStripMenuItem.Text = LookupByIndex(21220)
        '
        'Beispiel3ToolStripMenuItem
        '
        Me.Beispiel3ToolStripMenuItem.Name = "Beispiel3ToolStripMenuItem"
        Me.Beispiel3ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel3ToolStripMenuItem.Text = LookupByIndex(590)
        '
        'Beispiel4ToolStripMenuItem
        '
        Me.Beispiel4ToolStripMenuItem.Name = "Beispiel4ToolStripMenuItem"
        Me.Beispiel4ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel4ToolStripMenuItem.Text = LookupByIndex(19678)
        '
        'BeispieleToolStripMenuItem
        '
        Me.BeispieleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Beispiel1ToolStripMenuItem, Me.Beispiel2ToolStripMenuItem, Me.Beispiel3ToolStripMenuItem, Me.Beispiel4ToolStripMenuItem})
        Me.BeispieleToolStripMenuItem.Name = "BeispieleToolStripMenuItem"
        Me.BeispieleToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.BeispieleToolStripMenuItem.Text = LookupByIndex(346)
        '
        'Beispiel1ToolStripMenuItem
        '
        Me.Beispiel1ToolStripMenuItem.Name = "Beispiel1ToolStripMenuItem"
        Me.Beispiel1ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel1ToolStripMenuItem.Text = LookupByIndex(426)
        '
        'Beispiel2ToolStripMenuItem
        '
        Me.Beispiel2ToolStripMenuItem.Name = "Beispiel2ToolStripMenuItem"
        Me.Beispiel2ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel2ToolStripMenuItem.Text = LookupByIndex(508)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.BeispieleToolStripMenuItem, Me.OptionenToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1044, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OeffnenToolStripMenuItem, Me.SpeichernToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = LookupByIndex(130)
        '
        'OeffnenToolStripMenuItem
        '
        Me.OeffnenToolStripMenuItem.Name = "OeffnenToolStripMenuItem"
        Me.OeffnenToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.OeffnenToolStripMenuItem.Text = LookupByIndex(2662)
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = "SpeichernToolStripMenuItem"
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SpeichernToolStripMenuItem.Text = LookupByIndex(2680)
        '
        'OptionenToolStripMenuItem
        '
        Me.OptionenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnkunftszeitenToolstripMenuItem})
        Me.OptionenToolStripMenuItem.Name = "OptionenToolStripMenuItem"
        Me.OptionenToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.OptionenToolStripMenuItem.Text = LookupByIndex(41948)
        '
        'AnkunftszeitenToolstripMenuItem
        '
        Me.AnkunftszeitenToolstripMenuItem.CheckOnClick = True
        Me.AnkunftszeitenToolstripMenuItem.Name = "AnkunftszeitenToolstripMenuItem"
        Me.AnkunftszeitenToolstripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.AnkunftszeitenToolstripMenuItem.Text = LookupByIndex(136702)
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = "EndeToolStripMenuItem"
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = LookupByIndex(27348)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 630)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1044, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(119, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'NEHnonPertub
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1044, 652)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "NEHnonPertub"
        Me.Text = LookupByIndex(202844)
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.GridSystem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.List1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.FgSchedule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip4.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents GridSystem As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents List1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents PomGantt1 As POMGantt
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents C1Sizer2 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NachProdukt As System.Windows.Forms.TextBox
    Friend WithEvents VonProdukt As System.Windows.Forms.TextBox
    Friend WithEvents AbMaschine As System.Windows.Forms.TextBox
    Friend WithEvents BtnPlanaendern As System.Windows.Forms.Button
    Friend WithEvents BtnNPBerechnen As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents FgSchedule As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblAnzahlAuftrage As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents LblAnzahlMaschinen As System.Windows.Forms.Label
    Friend WithEvents NAUF As System.Windows.Forms.TextBox
    Friend WithEvents NMASCH As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GanttChartdruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZeichenVerkleinernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZeichenVergroessernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents GanttChartSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GanttChartkopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeispieleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OeffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnkunftszeitenToolstripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
End Class
End Namespace
