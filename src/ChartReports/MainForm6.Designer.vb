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
        Me.DateiMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OeffnenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NetzplanMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FruehestmoeglichMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpaetestzulaessigMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeidesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.List2Grid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ErgebGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GlsysGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.AddFlow1 = New Lassalle.Flow.AddFlow()
        Me.PrimaryContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.AfSvgMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddflowSpeichernMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddflowKopierenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddflowDruckenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddflowKnotenVergroessernItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddflowKnotenVerkleinernItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddflowKnotenGroesseBox = New System.Windows.Forms.ToolStripComboBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PomGantt = New POMGantt()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.AnzahlArbeitsgaengeLabel = New System.Windows.Forms.Label()
        Me.NPbox = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSpeichernMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.GanttSpeichernSvgMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GanttSpeichernMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GanttKopierenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GanttDruckenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZeichenVergroessernMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZeichenVerkleinernMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.MenuStrip1.SuspendLayout()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.List2Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErgebGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GlsysGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.PrimaryContextMenu.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip4.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiMenuItem, Me.NetzplanMenuItem, Me.OptionenMenuItem, Me.EndeMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(840, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiMenuItem
        '
        Me.DateiMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OeffnenMenuItem, Me.SpeichernMenuItem})
        Me.DateiMenuItem.Name = "DateiMenuItem"
        Me.DateiMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiMenuItem.Text = ""
        '
        'OeffnenMenuItem
        '
        Me.OeffnenMenuItem.Name = "OeffnenMenuItem"
        Me.OeffnenMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.OeffnenMenuItem.Text = ""
        '
        'SpeichernMenuItem
        '
        Me.SpeichernMenuItem.Name = "SpeichernMenuItem"
        Me.SpeichernMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SpeichernMenuItem.Text = ""
        '
        'NetzplanMenuItem
        '
        Me.NetzplanMenuItem.Name = "NetzplanMenuItem"
        Me.NetzplanMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.NetzplanMenuItem.Text = ""
        '
        'OptionenMenuItem
        '
        Me.OptionenMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FruehestmoeglichMenuItem, Me.SpaetestzulaessigMenuItem, Me.BeidesMenuItem})
        Me.OptionenMenuItem.Name = "OptionenMenuItem"
        Me.OptionenMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.OptionenMenuItem.Text = ""
        '
        'FruehestmoeglichMenuItem
        '
        Me.FruehestmoeglichMenuItem.Checked = True
        Me.FruehestmoeglichMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FruehestmoeglichMenuItem.Name = "FruehestmoeglichMenuItem"
        Me.FruehestmoeglichMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.FruehestmoeglichMenuItem.Text = ""
        '
        'SpaetestzulaessigMenuItem
        '
        Me.SpaetestzulaessigMenuItem.Name = "SpaetestzulaessigMenuItem"
        Me.SpaetestzulaessigMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.SpaetestzulaessigMenuItem.Text = ""
        '
        'BeidesMenuItem
        '
        Me.BeidesMenuItem.Name = "BeidesMenuItem"
        Me.BeidesMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.BeidesMenuItem.Text = ""
        '
        'EndeMenuItem
        '
        Me.EndeMenuItem.Name = "EndeMenuItem"
        Me.EndeMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeMenuItem.Text = ""
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.List2Grid)
        Me.C1Sizer1.Controls.Add(Me.ErgebGrid)
        Me.C1Sizer1.Controls.Add(Me.GlsysGrid)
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
        Me.List2Grid.ColumnInfo = "11,3,0,0,0,90,Columns:0{Visible:=False;}"
        Me.List2Grid.Location = New System.Drawing.Point(527, 361)
        Me.List2Grid.Margin = New System.Windows.Forms.Padding(2)
        Me.List2Grid.Name = "List2Grid"
        Me.List2Grid.Size = New System.Drawing.Size(309, 246)
        Me.List2Grid.TabIndex = 14
        '
        'ErgebGrid
        '
        Me.ErgebGrid.ColumnInfo = "11,3,0,0,0,90,Columns:0{Visible:=False;}"
        Me.ErgebGrid.Location = New System.Drawing.Point(4, 361)
        Me.ErgebGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.ErgebGrid.Name = "ErgebGrid"
        Me.ErgebGrid.Size = New System.Drawing.Size(518, 246)
        Me.ErgebGrid.TabIndex = 13
        '
        'GlsysGrid
        '
        Me.GlsysGrid.ColumnInfo = "11,3,0,0,0,90,Columns:0{Visible:=False;}"
        Me.GlsysGrid.Location = New System.Drawing.Point(4, 50)
        Me.GlsysGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.GlsysGrid.Name = "GlsysGrid"
        Me.GlsysGrid.Size = New System.Drawing.Size(201, 306)
        Me.GlsysGrid.TabIndex = 12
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
        Me.AddFlow1.ContextMenuStrip = Me.PrimaryContextMenu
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
        Me.PrimaryContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AfSvgMenuItem, Me.AddflowSpeichernMenuItem, Me.AddflowKopierenMenuItem, Me.AddflowDruckenMenuItem, Me.Separator1, Me.AddflowKnotenVergroessernItem, Me.AddflowKnotenVerkleinernItem, Me.AddflowKnotenGroesseBox})
        Me.PrimaryContextMenu.Name = "PrimaryContextMenu"
        Me.PrimaryContextMenu.Size = New System.Drawing.Size(182, 169)
        '
        'AfSvgMenuItem
        '
        Me.AfSvgMenuItem.Name = "AfSvgMenuItem"
        Me.AfSvgMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.AfSvgMenuItem.Text = ""
        '
        'AddflowSpeichernMenuItem
        '
        Me.AddflowSpeichernMenuItem.Name = "AddflowSpeichernMenuItem"
        Me.AddflowSpeichernMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.AddflowSpeichernMenuItem.Text = ""
        '
        'AddflowKopierenMenuItem
        '
        Me.AddflowKopierenMenuItem.Name = "AddflowKopierenMenuItem"
        Me.AddflowKopierenMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.AddflowKopierenMenuItem.Text = ""
        '
        'AddflowDruckenMenuItem
        '
        Me.AddflowDruckenMenuItem.Name = "AddflowDruckenMenuItem"
        Me.AddflowDruckenMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.AddflowDruckenMenuItem.Text = ""
        '
        'Separator1
        '
        Me.Separator1.Name = "Separator1"
        Me.Separator1.Size = New System.Drawing.Size(178, 6)
        Me.Separator1.Visible = False
        '
        'AddflowKnotenVergroessernItem
        '
        Me.AddflowKnotenVergroessernItem.Name = "AddflowKnotenVergroessernItem"
        Me.AddflowKnotenVergroessernItem.Size = New System.Drawing.Size(181, 22)
        Me.AddflowKnotenVergroessernItem.Text = ""
        Me.AddflowKnotenVergroessernItem.Visible = False
        '
        'AddflowKnotenVerkleinernItem
        '
        Me.AddflowKnotenVerkleinernItem.Name = "AddflowKnotenVerkleinernItem"
        Me.AddflowKnotenVerkleinernItem.Size = New System.Drawing.Size(181, 22)
        Me.AddflowKnotenVerkleinernItem.Text = ""
        Me.AddflowKnotenVerkleinernItem.Visible = False
        '
        'AddflowKnotenGroesseBox
        '
        Me.AddflowKnotenGroesseBox.Items.AddRange(New Object() {"01/01/1997 00:07", "02/01/1997 00:07", "03/01/1997 00:07", "04/01/1997 00:07", "05/01/1997 00:07", "06/01/1997 00:07", "07/01/1997 00:07", "08/01/1997 00:07", "09/01/1997 00:07"})
        Me.AddflowKnotenGroesseBox.Name = "AddflowKnotenGroesseBox"
        Me.AddflowKnotenGroesseBox.Size = New System.Drawing.Size(121, 23)
        Me.AddflowKnotenGroesseBox.ToolTipText = ""
        Me.AddflowKnotenGroesseBox.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.PomGantt)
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
        Me.PomGantt.BackColor = System.Drawing.SystemColors.Window
        Me.PomGantt.ConnectorsVisible = POMGantt.ConnectorVisibility.Never
        Me.PomGantt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PomGantt.EarliestDate = Double.NaN
        Me.PomGantt.FirstVisibleResource = 1
        Me.PomGantt.LatestDate = Double.NaN
        Me.PomGantt.Location = New System.Drawing.Point(3, 3)
        Me.PomGantt.Margin = New System.Windows.Forms.Padding(0)
        Me.PomGantt.Name = "PomGantt"
        Me.PomGantt.ResourceSpan = 0
        Me.PomGantt.Size = New System.Drawing.Size(612, 261)
        Me.PomGantt.SnapToPeriod = True
        Me.PomGantt.StartDate = Double.NaN
        Me.PomGantt.TabIndex = 0
        Me.PomGantt.TimeSpan = Double.NaN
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
        Me.TableLayoutPanel1.Controls.Add(Me.AnzahlArbeitsgaengeLabel, 0, 0)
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
        Me.AnzahlArbeitsgaengeLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.AnzahlArbeitsgaengeLabel.AutoSize = True
        Me.AnzahlArbeitsgaengeLabel.Location = New System.Drawing.Point(3, 11)
        Me.AnzahlArbeitsgaengeLabel.Name = "AnzahlArbeitsgaengeLabel"
        Me.AnzahlArbeitsgaengeLabel.Size = New System.Drawing.Size(107, 13)
        Me.AnzahlArbeitsgaengeLabel.TabIndex = 0
        Me.AnzahlArbeitsgaengeLabel.Text = ""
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
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenMenuItem, Me.TeXFormatMenuItem, Me.ExcelSpeichernMenuItem, Me.DruckenMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'KopierenMenuItem
        '
        Me.KopierenMenuItem.Name = "KopierenMenuItem"
        Me.KopierenMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenMenuItem.Text = ""
        '
        'TeXFormatMenuItem
        '
        Me.TeXFormatMenuItem.Name = "TeXFormatMenuItem"
        Me.TeXFormatMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatMenuItem.Text = ""
        '
        'ExcelSpeichernMenuItem
        '
        Me.ExcelSpeichernMenuItem.Name = "ExcelSpeichernMenuItem"
        Me.ExcelSpeichernMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSpeichernMenuItem.Text = ""
        '
        'DruckenMenuItem
        '
        Me.DruckenMenuItem.Name = "DruckenMenuItem"
        Me.DruckenMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenMenuItem.Text = ""
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GanttSpeichernSvgMenuItem, Me.GanttSpeichernMenuItem, Me.GanttKopierenMenuItem, Me.GanttDruckenMenuItem, Me.ToolStripSeparator1, Me.ZeichenVergroessernMenuItem, Me.ZeichenVerkleinernMenuItem})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip4"
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(241, 142)
        '
        'GanttSpeichernSvgMenuItem
        '
        Me.GanttSpeichernSvgMenuItem.Name = "GanttSpeichernSvgMenuItem"
        Me.GanttSpeichernSvgMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.GanttSpeichernSvgMenuItem.Text = ""
        '
        'GanttSpeichernMenuItem
        '
        Me.GanttSpeichernMenuItem.Name = "GanttSpeichernMenuItem"
        Me.GanttSpeichernMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.GanttSpeichernMenuItem.Text = ""
        '
        'GanttKopierenMenuItem
        '
        Me.GanttKopierenMenuItem.Name = "GanttKopierenMenuItem"
        Me.GanttKopierenMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.GanttKopierenMenuItem.Text = ""
        '
        'GanttDruckenMenuItem
        '
        Me.GanttDruckenMenuItem.Name = "GanttDruckenMenuItem"
        Me.GanttDruckenMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.GanttDruckenMenuItem.Text = ""
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(237, 6)
        '
        'ZeichenVergroessernMenuItem
        '
        Me.ZeichenVergroessernMenuItem.Name = "ZeichenVergroessernMenuItem"
        Me.ZeichenVergroessernMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.ZeichenVergroessernMenuItem.Text = ""
        '
        'ZeichenVerkleinernMenuItem
        '
        Me.ZeichenVerkleinernMenuItem.Name = "ZeichenVerkleinernMenuItem"
        Me.ZeichenVerkleinernMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.ZeichenVerkleinernMenuItem.Text = ""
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
        CType(Me.List2Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErgebGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GlsysGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.PrimaryContextMenu.ResumeLayout(False)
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
