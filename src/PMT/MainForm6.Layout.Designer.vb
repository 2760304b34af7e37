Namespace PMT
Partial Class MainForm6
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm6))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NetzplanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FrühestmöglichToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpätestzulässigToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeidesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.list2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ergeb = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.glsys = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.AddFlow1 = New Lassalle.Flow.AddFlow()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.afSVGToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddflowSpeichernImWMFFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddflowKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddflowDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddflowKnotenVergrößern = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddflowKnotenVerkleinern = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddflowKnotenGroesse = New System.Windows.Forms.ToolStripComboBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PomGantt1 = New POMGantt()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAnzahlArbeitsgaenge = New System.Windows.Forms.Label()
        Me.NPbox = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.GanttChartSpeichernToolStripMenuItemSVG = New System.Windows.Forms.ToolStripMenuItem()
        Me.GanttChartSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GanttChartkopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GanttChartdruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZeichenVergrößernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZeichenVerkleinernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.MenuStrip1.SuspendLayout()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.list2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ergeb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.glsys, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip4.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.NetzplanToolStripMenuItem, Me.OptionenToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(840, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÖffnenToolStripMenuItem, Me.SpeichernToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = ""
        '
        'OeffnenMenuItem
        '
        Me.ÖffnenToolStripMenuItem.Name = "OeffnenMenuItem"
        Me.ÖffnenToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.ÖffnenToolStripMenuItem.Text = ""
        '
        'SpeichernMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = "SpeichernMenuItem"
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SpeichernToolStripMenuItem.Text = ""
        '
        'NetzplanMenuItem
        '
        Me.NetzplanToolStripMenuItem.Name = "NetzplanMenuItem"
        Me.NetzplanToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.NetzplanToolStripMenuItem.Text = ""
        '
        'OptionenMenuItem
        '
        Me.OptionenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FrühestmöglichToolStripMenuItem, Me.SpätestzulässigToolStripMenuItem, Me.BeidesToolStripMenuItem})
        Me.OptionenToolStripMenuItem.Name = "OptionenMenuItem"
        Me.OptionenToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.OptionenToolStripMenuItem.Text = ""
        '
        'FruehestmoeglichMenuItem
        '
        Me.FrühestmöglichToolStripMenuItem.Checked = True
        Me.FrühestmöglichToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FrühestmöglichToolStripMenuItem.Name = "FruehestmoeglichMenuItem"
        Me.FrühestmöglichToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.FrühestmöglichToolStripMenuItem.Text = ""
        '
        'SpaetestzulaessigMenuItem
        '
        Me.SpätestzulässigToolStripMenuItem.Name = "SpaetestzulaessigMenuItem"
        Me.SpätestzulässigToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.SpätestzulässigToolStripMenuItem.Text = ""
        '
        'BeidesMenuItem
        '
        Me.BeidesToolStripMenuItem.Name = "BeidesMenuItem"
        Me.BeidesToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.BeidesToolStripMenuItem.Text = ""
        '
        'EndeMenuItem
        '
        Me.EndeToolStripMenuItem.Name = "EndeMenuItem"
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = ""
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.list2)
        Me.C1Sizer1.Controls.Add(Me.ergeb)
        Me.C1Sizer1.Controls.Add(Me.glsys)
        Me.C1Sizer1.Controls.Add(Me.TabControl1)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = ""
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = "C1Sizer1"
        Me.C1Sizer1.Size = New System.Drawing.Size(840, 611)
        Me.C1Sizer1.SplitterWidth = 5
        Me.C1Sizer1.TabIndex = 2
        Me.C1Sizer1.TabStop = False
        '
        'List2Grid
        '
        Me.list2.ColumnInfo = "11,3,0,0,0,90,Columns:0{Visible:=False;}"
        Me.list2.Location = New System.Drawing.Point(527, 361)
        Me.list2.Margin = New System.Windows.Forms.Padding(2)
        Me.list2.Name = "List2Grid"
        Me.list2.Size = New System.Drawing.Size(309, 246)
        Me.list2.TabIndex = 14
        '
        'ErgebGrid
        '
        Me.ergeb.ColumnInfo = "11,3,0,0,0,90,Columns:0{Visible:=False;}"
        Me.ergeb.Location = New System.Drawing.Point(4, 361)
        Me.ergeb.Margin = New System.Windows.Forms.Padding(2)
        Me.ergeb.Name = "ErgebGrid"
        Me.ergeb.Size = New System.Drawing.Size(518, 246)
        Me.ergeb.TabIndex = 13
        '
        'GlsysGrid
        '
        Me.glsys.ColumnInfo = "11,3,0,0,0,90,Columns:0{Visible:=False;}"
        Me.glsys.Location = New System.Drawing.Point(4, 50)
        Me.glsys.Margin = New System.Windows.Forms.Padding(2)
        Me.glsys.Name = "GlsysGrid"
        Me.glsys.Size = New System.Drawing.Size(201, 306)
        Me.glsys.TabIndex = 12
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(210, 50)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(626, 306)
        Me.TabControl1.TabIndex = 7
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.AddFlow1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(618, 280)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = ""
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'AddFlow1
        '
        Me.AddFlow1.CaptionModel.Dock = System.Windows.Forms.DockStyle.None
        Me.AddFlow1.CaptionModel.FillColor = System.Drawing.Color.Transparent
        Me.AddFlow1.CaptionModel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddFlow1.CaptionModel.GradientColor = System.Drawing.Color.Transparent
        Me.AddFlow1.CaptionModel.Location = CType(resources.GetObject("AddFlow1.CaptionModel.Location"), System.Drawing.PointF)
        Me.AddFlow1.CaptionModel.ShadowSize = New System.Drawing.Size(8, 8)
        Me.AddFlow1.CaptionModel.Size = New System.Drawing.SizeF(0!, 0!)
        Me.AddFlow1.CaptionModel.Tag = Nothing
        Me.AddFlow1.CaptionModel.Thickness = 1.0!
        Me.AddFlow1.CaptionModel.ZOrder = -1
        Me.AddFlow1.ContextMenuStrip = Me.ContextMenuStrip3
        Me.AddFlow1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AddFlow1.LinkSelectionWidth = 6.0!
        Me.AddFlow1.Location = New System.Drawing.Point(3, 3)
        Me.AddFlow1.Name = "AddFlow1"
        Me.AddFlow1.NodeModel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddFlow1.NodeModel.GradientColor = System.Drawing.SystemColors.Window
        Me.AddFlow1.NodeModel.Location = CType(resources.GetObject("AddFlow1.NodeModel.Location"), System.Drawing.PointF)
        Me.AddFlow1.NodeModel.ShadowSize = New System.Drawing.Size(8, 8)
        Me.AddFlow1.NodeModel.Size = New System.Drawing.SizeF(0!, 0!)
        Me.AddFlow1.NodeModel.Tag = Nothing
        Me.AddFlow1.NodeModel.Thickness = 1.0!
        Me.AddFlow1.NodeModel.ZOrder = -1
        Me.AddFlow1.RemovePointDistance = 6.0!
        Me.AddFlow1.Size = New System.Drawing.Size(612, 274)
        Me.AddFlow1.TabIndex = 0
        '
        'PrimaryContextMenu
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.afSVGToolStripMenuItem1, Me.AddflowSpeichernImWMFFormatToolStripMenuItem, Me.AddflowKopierenToolStripMenuItem, Me.AddflowDruckenToolStripMenuItem, Me.ToolStripSeparator1, Me.AddflowKnotenVergrößern, Me.AddflowKnotenVerkleinern, Me.AddflowKnotenGroesse})
        Me.ContextMenuStrip3.Name = "PrimaryContextMenu"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(182, 169)
        '
        'AfSvgMenuItem
        '
        Me.afSVGToolStripMenuItem1.Name = "AfSvgMenuItem"
        Me.afSVGToolStripMenuItem1.Size = New System.Drawing.Size(181, 22)
        Me.afSVGToolStripMenuItem1.Text = ""
        '
        'AddflowSpeichernMenuItem
        '
        Me.AddflowSpeichernImWMFFormatToolStripMenuItem.Name = "AddflowSpeichernMenuItem"
        Me.AddflowSpeichernImWMFFormatToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.AddflowSpeichernImWMFFormatToolStripMenuItem.Text = ""
        '
        'AddflowKopierenMenuItem
        '
        Me.AddflowKopierenToolStripMenuItem.Name = "AddflowKopierenMenuItem"
        Me.AddflowKopierenToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.AddflowKopierenToolStripMenuItem.Text = ""
        '
        'AddflowDruckenMenuItem
        '
        Me.AddflowDruckenToolStripMenuItem.Name = "AddflowDruckenMenuItem"
        Me.AddflowDruckenToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.AddflowDruckenToolStripMenuItem.Text = ""
        '
        'Separator1
        '
        Me.ToolStripSeparator1.Name = "Separator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(178, 6)
        Me.ToolStripSeparator1.Visible = False
        '
        'AddflowKnotenVergroessernItem
        '
        Me.AddflowKnotenVergrößern.Name = "AddflowKnotenVergroessernItem"
        Me.AddflowKnotenVergrößern.Size = New System.Drawing.Size(181, 22)
        Me.AddflowKnotenVergrößern.Text = ""
        Me.AddflowKnotenVergrößern.Visible = False
        '
        'AddflowKnotenVerkleinernItem
        '
        Me.AddflowKnotenVerkleinern.Name = "AddflowKnotenVerkleinernItem"
        Me.AddflowKnotenVerkleinern.Size = New System.Drawing.Size(181, 22)
        Me.AddflowKnotenVerkleinern.Text = ""
        Me.AddflowKnotenVerkleinern.Visible = False
        '
        'AddflowKnotenGroesseBox
        '
        Me.AddflowKnotenGroesse.Items.AddRange(New Object() {"01/01/1997 00:07", "02/01/1997 00:07", "03/01/1997 00:07", "04/01/1997 00:07", "05/01/1997 00:07", "06/01/1997 00:07", "07/01/1997 00:07", "08/01/1997 00:07", "09/01/1997 00:07"})
        Me.AddflowKnotenGroesse.Name = "AddflowKnotenGroesseBox"
        Me.AddflowKnotenGroesse.Size = New System.Drawing.Size(121, 23)
        Me.AddflowKnotenGroesse.ToolTipText = ""
        Me.AddflowKnotenGroesse.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.PomGantt1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(618, 267)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = ""
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'PomGantt
        '
        Me.PomGantt1.BackColor = System.Drawing.SystemColors.Window
        Me.PomGantt1.ConnectorsVisible = POMGantt.ConnectorVisibility.Never
        Me.PomGantt1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PomGantt1.EarliestDate = Double.NaN
        Me.PomGantt1.FirstVisibleResource = 1
        Me.PomGantt1.LatestDate = Double.NaN
        Me.PomGantt1.Location = New System.Drawing.Point(3, 3)
        Me.PomGantt1.Margin = New System.Windows.Forms.Padding(0)
        Me.PomGantt1.Name = "PomGantt"
        Me.PomGantt1.ResourceSpan = 0
        Me.PomGantt1.Size = New System.Drawing.Size(612, 261)
        Me.PomGantt1.SnapToPeriod = True
        Me.PomGantt1.StartDate = Double.NaN
        Me.PomGantt1.TabIndex = 0
        Me.PomGantt1.TimeSpan = Double.NaN
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 633.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblAnzahlArbeitsgaenge, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NPbox, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 6, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 15)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(832, 41)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'AnzahlArbeitsgaengeLabel
        '
        Me.lblAnzahlArbeitsgaenge.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAnzahlArbeitsgaenge.AutoSize = True
        Me.lblAnzahlArbeitsgaenge.Location = New System.Drawing.Point(3, 11)
        Me.lblAnzahlArbeitsgaenge.Name = "AnzahlArbeitsgaengeLabel"
        Me.lblAnzahlArbeitsgaenge.Size = New System.Drawing.Size(107, 13)
        Me.lblAnzahlArbeitsgaenge.TabIndex = 0
        Me.lblAnzahlArbeitsgaenge.Text = ""
        '
        'NPbox
        '
        Me.NPbox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NPbox.Location = New System.Drawing.Point(116, 8)
        Me.NPbox.Name = "NPbox"
        Me.NPbox.ReadOnly = True
        Me.NPbox.Size = New System.Drawing.Size(40, 20)
        Me.NPbox.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button1.Location = New System.Drawing.Point(202, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(54, 20)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = ""
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'KopierenMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = "KopierenMenuItem"
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = ""
        '
        'TeXFormatMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = "TeXFormatMenuItem"
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = ""
        '
        'ExcelSpeichernMenuItem
        '
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = "ExcelSpeichernMenuItem"
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = ""
        '
        'DruckenMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = "DruckenMenuItem"
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = ""
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GanttChartSpeichernToolStripMenuItemSVG, Me.GanttChartSpeichernToolStripMenuItem, Me.GanttChartkopierenToolStripMenuItem, Me.GanttChartdruckenToolStripMenuItem, Me.ToolStripMenuItem1, Me.ZeichenVergrößernToolStripMenuItem, Me.ZeichenVerkleinernToolStripMenuItem})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip4"
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(241, 142)
        '
        'GanttSpeichernSvgMenuItem
        '
        Me.GanttChartSpeichernToolStripMenuItemSVG.Name = "GanttSpeichernSvgMenuItem"
        Me.GanttChartSpeichernToolStripMenuItemSVG.Size = New System.Drawing.Size(240, 22)
        Me.GanttChartSpeichernToolStripMenuItemSVG.Text = ""
        '
        'GanttSpeichernMenuItem
        '
        Me.GanttChartSpeichernToolStripMenuItem.Name = "GanttSpeichernMenuItem"
        Me.GanttChartSpeichernToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.GanttChartSpeichernToolStripMenuItem.Text = ""
        '
        'GanttKopierenMenuItem
        '
        Me.GanttChartkopierenToolStripMenuItem.Name = "GanttKopierenMenuItem"
        Me.GanttChartkopierenToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.GanttChartkopierenToolStripMenuItem.Text = ""
        '
        'GanttDruckenMenuItem
        '
        Me.GanttChartdruckenToolStripMenuItem.Name = "GanttDruckenMenuItem"
        Me.GanttChartdruckenToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.GanttChartdruckenToolStripMenuItem.Text = ""
        '
        'ToolStripSeparator1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripSeparator1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(237, 6)
        '
        'ZeichenVergroessernMenuItem
        '
        Me.ZeichenVergrößernToolStripMenuItem.Name = "ZeichenVergroessernMenuItem"
        Me.ZeichenVergrößernToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.ZeichenVergrößernToolStripMenuItem.Text = ""
        '
        'ZeichenVerkleinernMenuItem
        '
        Me.ZeichenVerkleinernToolStripMenuItem.Name = "ZeichenVerkleinernMenuItem"
        Me.ZeichenVerkleinernToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.ZeichenVerkleinernToolStripMenuItem.Text = ""
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = ""
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'MainForm6
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(840, 635)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm6"
        Me.Text = ""
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.list2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ergeb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.glsys, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip4.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
