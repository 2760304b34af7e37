Namespace PMT

    Partial Public Class GanttForm
        Inherits Form

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me._components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GanttForm))
            Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
            Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
            Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.NetzplanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.OptionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.BerechnungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.VollstToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.SchrittweiseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.PrioritätsregelnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.KürzesteOperationszeitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.LängsteOperationszeitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.AnzahlDirekterNachfolgerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.GesamtPufferzeitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.KapazitätsbedarfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.PositionswertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.GesamtanzahlAllerNachfolgerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.OptimierungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.AMPLDateilokalErzeugenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.AMPLDateiNeosErzeugenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.OnlineOptimierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.OPLDateiErzeugenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.GAMSDateiErzeugenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.GAMSResultEinlesenToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
            Me.PythonToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
            Me.PythonModellToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
            Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
            Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
            Me.List2 = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.Ergeb = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.TabControl1 = New System.Windows.Forms.TabControl()
            Me.TabPage1 = New System.Windows.Forms.TabPage()
            Me.Glsys = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.TabPage2 = New System.Windows.Forms.TabPage()
            Me.AddFlow1 = New Lassalle.Flow.AddFlow()
            Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.AfSVGToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
            Me.AddflowSpeichernImWMFFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.AddflowKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.AddflowDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.TabPage3 = New System.Windows.Forms.TabPage()
            Me.PomGantt1 = New POMGantt()
            Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
            Me.lblAnzahlArbeitsgaenge = New System.Windows.Forms.Label()
            Me.NPbox = New System.Windows.Forms.TextBox()
            Me.Button1 = New System.Windows.Forms.Button()
            Me.cmdWeiter = New System.Windows.Forms.Button()
            Me.lblNext = New System.Windows.Forms.Label()
            Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.GanttChartSpeichernToolStripMenuItemSVG = New System.Windows.Forms.ToolStripMenuItem()
            Me.GanttChartSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.GanttChartkopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.GanttChartdruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.GanttChartLatexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
            Me.ZeichenVergrößernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ZeichenVerkleinernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.MenuStrip1.SuspendLayout()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.C1Sizer1.SuspendLayout()
            CType(Me.List2, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.Ergeb, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TabControl1.SuspendLayout()
            Me.TabPage1.SuspendLayout()
            CType(Me.Glsys, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TabPage2.SuspendLayout()
            Me.ContextMenuStrip3.SuspendLayout()
            Me.TabPage3.SuspendLayout()
            Me.TableLayoutPanel1.SuspendLayout()
            Me.ContextMenuStrip4.SuspendLayout()
            Me.ContextMenuStrip1.SuspendLayout()
            Me.SuspendLayout()
            '
            'ErrorProvider1
            '
            Me.ErrorProvider1.ContainerControl = Me
            '
            'MenuStrip1
            '
            Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.NetzplanToolStripMenuItem, Me.OptionenToolStripMenuItem, Me.OptimierungToolStripMenuItem, Me.EndeToolStripMenuItem})
            Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
            Me.MenuStrip1.Name = GetResourceObject(58)
            Me.MenuStrip1.Size = New System.Drawing.Size(926, 24)
            Me.MenuStrip1.TabIndex = 0
            Me.MenuStrip1.Text = GetResourceObject(58)
            '
            'DateiToolStripMenuItem
            '
            Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÖffnenToolStripMenuItem, Me.SpeichernToolStripMenuItem})
            Me.DateiToolStripMenuItem.Name = GetResourceObject(82)
            Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
            Me.DateiToolStripMenuItem.Text = GetResourceObject(130)
            '
            'OeffnenToolStripMenuItem
            '
            Me.ÖffnenToolStripMenuItem.Name = GetResourceObject(146)
            Me.ÖffnenToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
            Me.ÖffnenToolStripMenuItem.Text = GetResourceObject(2662)
            '
            'SpeichernToolStripMenuItem
            '
            Me.SpeichernToolStripMenuItem.Name = GetResourceObject(212)
            Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
            Me.SpeichernToolStripMenuItem.Text = GetResourceObject(2680)
            '
            'NetzplanToolStripMenuItem
            '
            Me.NetzplanToolStripMenuItem.Name = GetResourceObject(174584)
            Me.NetzplanToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
            Me.NetzplanToolStripMenuItem.Text = GetResourceObject(178758)
            '
            'OptionenToolStripMenuItem
            '
            Me.OptionenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BerechnungenToolStripMenuItem, Me.PrioritätsregelnToolStripMenuItem})
            Me.OptionenToolStripMenuItem.Name = GetResourceObject(41894)
            Me.OptionenToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
            Me.OptionenToolStripMenuItem.Text = GetResourceObject(3420)
            '
            'BerechnungenToolStripMenuItem
            '
            Me.BerechnungenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VollstToolStripMenuItem, Me.SchrittweiseToolStripMenuItem})
            Me.BerechnungenToolStripMenuItem.Name = GetResourceObject(178780)
            Me.BerechnungenToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
            Me.BerechnungenToolStripMenuItem.Text = GetResourceObject(178842)
            '
            'VollstToolStripMenuItem
            '
            Me.VollstToolStripMenuItem.Checked = True
            Me.VollstToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
            Me.VollstToolStripMenuItem.Name = GetResourceObject(178872)
            Me.VollstToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
            Me.VollstToolStripMenuItem.Text = GetResourceObject(178922)
            '
            'SchrittweiseToolStripMenuItem
            '
            Me.SchrittweiseToolStripMenuItem.Name = GetResourceObject(178950)
            Me.SchrittweiseToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
            Me.SchrittweiseToolStripMenuItem.Text = GetResourceObject(179012)
            '
            'PrioritaetsregelnToolStripMenuItem
            '
            Me.PrioritätsregelnToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KürzesteOperationszeitToolStripMenuItem, Me.LängsteOperationszeitToolStripMenuItem, Me.AnzahlDirekterNachfolgerToolStripMenuItem, Me.GesamtPufferzeitToolStripMenuItem, Me.KapazitätsbedarfToolStripMenuItem, Me.PositionswertToolStripMenuItem, Me.GesamtanzahlAllerNachfolgerToolStripMenuItem})
            Me.PrioritätsregelnToolStripMenuItem.Name = GetResourceObject(179042)
            Me.PrioritätsregelnToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
            Me.PrioritätsregelnToolStripMenuItem.Text = GetResourceObject(179112)
            '
            'KuerzesteOperationszeitToolStripMenuItem
            '
            Me.KürzesteOperationszeitToolStripMenuItem.Checked = True
            Me.KürzesteOperationszeitToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
            Me.KürzesteOperationszeitToolStripMenuItem.Name = GetResourceObject(179150)
            Me.KürzesteOperationszeitToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
            Me.KürzesteOperationszeitToolStripMenuItem.Text = GetResourceObject(179232)
            '
            'LaengsteOperationszeitToolStripMenuItem
            '
            Me.LängsteOperationszeitToolStripMenuItem.Name = GetResourceObject(179284)
            Me.LängsteOperationszeitToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
            Me.LängsteOperationszeitToolStripMenuItem.Text = GetResourceObject(179364)
            '
            'AnzahlDirekterNachfolgerToolStripMenuItem
            '
            Me.AnzahlDirekterNachfolgerToolStripMenuItem.Name = GetResourceObject(179414)
            Me.AnzahlDirekterNachfolgerToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
            Me.AnzahlDirekterNachfolgerToolStripMenuItem.Text = GetResourceObject(179500)
            '
            'GesamtPufferzeitToolStripMenuItem
            '
            Me.GesamtPufferzeitToolStripMenuItem.Name = GetResourceObject(179558)
            Me.GesamtPufferzeitToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
            Me.GesamtPufferzeitToolStripMenuItem.Text = GetResourceObject(179628)
            '
            'KapazitaetsbedarfToolStripMenuItem
            '
            Me.KapazitätsbedarfToolStripMenuItem.Name = GetResourceObject(179668)
            Me.KapazitätsbedarfToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
            Me.KapazitätsbedarfToolStripMenuItem.Text = GetResourceObject(179738)
            '
            'PositionswertToolStripMenuItem
            '
            Me.PositionswertToolStripMenuItem.Name = GetResourceObject(58138)
            Me.PositionswertToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
            Me.PositionswertToolStripMenuItem.Text = GetResourceObject(179778)
            '
            'GesamtanzahlAllerNachfolgerToolStripMenuItem
            '
            Me.GesamtanzahlAllerNachfolgerToolStripMenuItem.Name = GetResourceObject(179810)
            Me.GesamtanzahlAllerNachfolgerToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
            Me.GesamtanzahlAllerNachfolgerToolStripMenuItem.Text = GetResourceObject(179902)
            '
            'OptimierungToolStripMenuItem
            '
            Me.OptimierungToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AMPLDateilokalErzeugenToolStripMenuItem, Me.AMPLDateiNeosErzeugenToolStripMenuItem, Me.OnlineOptimierenToolStripMenuItem, Me.OPLDateiErzeugenToolStripMenuItem, Me.GAMSDateiErzeugenToolStripMenuItem, Me.GAMSResultEinlesenToolStripMenuItem2, Me.PythonToolStripSeparator, Me.PythonModellToolStripMenuItem})
            Me.OptimierungToolStripMenuItem.Name = GetResourceObject(3360)
            Me.OptimierungToolStripMenuItem.Size = New System.Drawing.Size(90, 20)
            Me.OptimierungToolStripMenuItem.Text = GetResourceObject(179966)
            '
            'AMPLDateilokalErzeugenToolStripMenuItem
            '
            Me.AMPLDateilokalErzeugenToolStripMenuItem.Name = GetResourceObject(3442)
            Me.AMPLDateilokalErzeugenToolStripMenuItem.Size = New System.Drawing.Size(309, 22)
            Me.AMPLDateilokalErzeugenToolStripMenuItem.Text = GetResourceObject(3442)
            '
            'AMPLDateiNeosErzeugenToolStripMenuItem
            '
            Me.AMPLDateiNeosErzeugenToolStripMenuItem.Name = GetResourceObject(3584)
            Me.AMPLDateiNeosErzeugenToolStripMenuItem.Size = New System.Drawing.Size(309, 22)
            Me.AMPLDateiNeosErzeugenToolStripMenuItem.Text = GetResourceObject(3584)
            '
            'OnlineOptimierungToolStripMenuItem
            '
            Me.OnlineOptimierenToolStripMenuItem.Name = GetResourceObject(3722)
            Me.OnlineOptimierenToolStripMenuItem.Size = New System.Drawing.Size(309, 22)
            Me.OnlineOptimierenToolStripMenuItem.Text = GetResourceObject(3722)
            '
            'OPLDateiErzeugenToolStripMenuItem
            '
            Me.OPLDateiErzeugenToolStripMenuItem.Name = GetResourceObject(3832)
            Me.OPLDateiErzeugenToolStripMenuItem.Size = New System.Drawing.Size(309, 22)
            Me.OPLDateiErzeugenToolStripMenuItem.Text = GetResourceObject(3832)
            '
            'GAMSDateiErzeugenToolStripMenuItem
            '
            Me.GAMSDateiErzeugenToolStripMenuItem.Name = GetResourceObject(3942)
            Me.GAMSDateiErzeugenToolStripMenuItem.Size = New System.Drawing.Size(309, 22)
            Me.GAMSDateiErzeugenToolStripMenuItem.Text = GetResourceObject(4014)
            '
            'GAMSResultEinlesenToolStripMenuItem
            '
            Me.GAMSResultEinlesenToolStripMenuItem2.Name = GetResourceObject(4026)
            Me.GAMSResultEinlesenToolStripMenuItem2.Size = New System.Drawing.Size(309, 22)
            Me.GAMSResultEinlesenToolStripMenuItem2.Text = GetResourceObject(179994)
            '
            'PythonToolStripSeparator
            '
            Me.PythonToolStripSeparator.Name = GetResourceObject(4130)
            Me.PythonToolStripSeparator.Size = New System.Drawing.Size(306, 6)
            '
            'PythonModellToolStripMenuItem
            '
            Me.PythonModellToolStripMenuItem.Name = GetResourceObject(4182)
            Me.PythonModellToolStripMenuItem.Size = New System.Drawing.Size(309, 22)
            Me.PythonModellToolStripMenuItem.Text = GetResourceObject(4182)
            '
            'EndeToolStripMenuItem
            '
            Me.EndeToolStripMenuItem.Name = GetResourceObject(696)
            Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
            Me.EndeToolStripMenuItem.Text = GetResourceObject(742)
            '
            'OpenFileDialog1
            '
            Me.OpenFileDialog1.FileName = GetResourceObject(5114)
            '
            'C1Sizer1
            '
            Me.C1Sizer1.Controls.Add(Me.List2)
            Me.C1Sizer1.Controls.Add(Me.Ergeb)
            Me.C1Sizer1.Controls.Add(Me.TabControl1)
            Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
            Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.C1Sizer1.GridDefinition = GetResourceObject(180034)
            Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
            Me.C1Sizer1.Name = GetResourceObject(934)
            Me.C1Sizer1.Size = New System.Drawing.Size(926, 664)
            Me.C1Sizer1.SplitterWidth = 5
            Me.C1Sizer1.TabIndex = 3
            Me.C1Sizer1.TabStop = False
            '
            'List2
            '
            Me.List2.ColumnInfo = GetResourceObject(1268)
            Me.List2.Location = New System.Drawing.Point(368, 390)
            Me.List2.Margin = New System.Windows.Forms.Padding(2)
            Me.List2.Name = GetResourceObject(32454)
            Me.List2.Size = New System.Drawing.Size(554, 270)
            Me.List2.TabIndex = 13
            '
            'Ergeb
            '
            Me.Ergeb.ColumnInfo = GetResourceObject(1268)
            Me.Ergeb.Location = New System.Drawing.Point(4, 390)
            Me.Ergeb.Margin = New System.Windows.Forms.Padding(2)
            Me.Ergeb.Name = GetResourceObject(4756)
            Me.Ergeb.Size = New System.Drawing.Size(359, 270)
            Me.Ergeb.TabIndex = 12
            '
            'TabControl1
            '
            Me.TabControl1.Controls.Add(Me.TabPage1)
            Me.TabControl1.Controls.Add(Me.TabPage2)
            Me.TabControl1.Controls.Add(Me.TabPage3)
            Me.TabControl1.Location = New System.Drawing.Point(4, 43)
            Me.TabControl1.Name = GetResourceObject(1080)
            Me.TabControl1.SelectedIndex = 0
            Me.TabControl1.Size = New System.Drawing.Size(918, 342)
            Me.TabControl1.TabIndex = 7
            '
            'TabPage1
            '
            Me.TabPage1.Controls.Add(Me.Glsys)
            Me.TabPage1.Location = New System.Drawing.Point(4, 22)
            Me.TabPage1.Name = GetResourceObject(1106)
            Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
            Me.TabPage1.Size = New System.Drawing.Size(910, 316)
            Me.TabPage1.TabIndex = 2
            Me.TabPage1.Text = GetResourceObject(43972)
            Me.TabPage1.UseVisualStyleBackColor = True
            '
            'Glsys
            '
            Me.Glsys.ColumnInfo = GetResourceObject(1268)
            Me.Glsys.Dock = System.Windows.Forms.DockStyle.Fill
            Me.Glsys.Location = New System.Drawing.Point(3, 3)
            Me.Glsys.Margin = New System.Windows.Forms.Padding(2)
            Me.Glsys.Name = GetResourceObject(1318)
            Me.Glsys.Size = New System.Drawing.Size(904, 310)
            Me.Glsys.TabIndex = 0
            '
            'TabPage2
            '
            Me.TabPage2.Controls.Add(Me.AddFlow1)
            Me.TabPage2.Location = New System.Drawing.Point(4, 22)
            Me.TabPage2.Name = GetResourceObject(1332)
            Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
            Me.TabPage2.Size = New System.Drawing.Size(910, 303)
            Me.TabPage2.TabIndex = 0
            Me.TabPage2.Text = GetResourceObject(174638)
            Me.TabPage2.UseVisualStyleBackColor = True
            '
            'AddFlow1
            '
            Me.AddFlow1.CanChangeDst = False
            Me.AddFlow1.CanChangeOrg = False
            Me.AddFlow1.CanDragScroll = False
            Me.AddFlow1.CanDrawLink = False
            Me.AddFlow1.CanDrawNode = False
            Me.AddFlow1.CanMultiLink = False
            Me.AddFlow1.CanReflexLink = False
            Me.AddFlow1.CanStretchLink = False
            Me.AddFlow1.CaptionModel.Dock = System.Windows.Forms.DockStyle.None
            Me.AddFlow1.CaptionModel.FillColor = System.Drawing.Color.Transparent
            Me.AddFlow1.CaptionModel.Font = New System.Drawing.Font(CStr(GetResourceObject(2466)), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.AddFlow1.CaptionModel.GradientColor = System.Drawing.Color.Transparent
            Me.AddFlow1.CaptionModel.Location = CType(resources.GetObject(GetResourceObject(51436)), System.Drawing.PointF)
            Me.AddFlow1.CaptionModel.ShadowSize = New System.Drawing.Size(8, 8)
            Me.AddFlow1.CaptionModel.Size = New System.Drawing.SizeF(0!, 0!)
            Me.AddFlow1.CaptionModel.Tag = Nothing
            Me.AddFlow1.CaptionModel.Thickness = 1.0!
            Me.AddFlow1.CaptionModel.ZOrder = -1
            Me.AddFlow1.CausesValidation = False
            Me.AddFlow1.ContextMenuStrip = Me.ContextMenuStrip3
            Me.AddFlow1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.AddFlow1.LinkSelectionAreaWidth = 6.0!
            Me.AddFlow1.Location = New System.Drawing.Point(3, 3)
            Me.AddFlow1.Name = GetResourceObject(32550)
            Me.AddFlow1.NodeModel.Font = New System.Drawing.Font(CStr(GetResourceObject(2466)), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.AddFlow1.NodeModel.GradientColor = System.Drawing.SystemColors.Window
            Me.AddFlow1.NodeModel.Location = CType(resources.GetObject(GetResourceObject(51474)), System.Drawing.PointF)
            Me.AddFlow1.NodeModel.ShadowSize = New System.Drawing.Size(8, 8)
            Me.AddFlow1.NodeModel.Size = New System.Drawing.SizeF(0!, 0!)
            Me.AddFlow1.NodeModel.Tag = Nothing
            Me.AddFlow1.NodeModel.Thickness = 1.0!
            Me.AddFlow1.NodeModel.ZOrder = -1
            Me.AddFlow1.RemovePointDistance = 6.0!
            Me.AddFlow1.Size = New System.Drawing.Size(904, 297)
            Me.AddFlow1.TabIndex = 0
            '
            'ContextMenuStrip2
            '
            Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AfSVGToolStripMenuItem1, Me.AddflowSpeichernImWMFFormatToolStripMenuItem, Me.AddflowKopierenToolStripMenuItem, Me.AddflowDruckenToolStripMenuItem})
            Me.ContextMenuStrip3.Name = GetResourceObject(1414)
            Me.ContextMenuStrip3.Size = New System.Drawing.Size(149, 92)
            '
            'AfSVGToolStripMenuItem1
            '
            Me.AfSVGToolStripMenuItem1.Name = GetResourceObject(175276)
            Me.AfSVGToolStripMenuItem1.Size = New System.Drawing.Size(148, 22)
            Me.AfSVGToolStripMenuItem1.Text = GetResourceObject(175326)
            '
            'AddflowSpeichernImWMFFormatToolStripMenuItem
            '
            Me.AddflowSpeichernImWMFFormatToolStripMenuItem.Name = GetResourceObject(43746)
            Me.AddflowSpeichernImWMFFormatToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.AddflowSpeichernImWMFFormatToolStripMenuItem.Text = GetResourceObject(1516)
            '
            'AddflowKopierenToolStripMenuItem
            '
            Me.AddflowKopierenToolStripMenuItem.Name = GetResourceObject(43838)
            Me.AddflowKopierenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.AddflowKopierenToolStripMenuItem.Text = GetResourceObject(1610)
            '
            'AddflowDruckenToolStripMenuItem
            '
            Me.AddflowDruckenToolStripMenuItem.Name = GetResourceObject(43906)
            Me.AddflowDruckenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.AddflowDruckenToolStripMenuItem.Text = GetResourceObject(1700)
            '
            'TabPage3
            '
            Me.TabPage3.Controls.Add(Me.PomGantt1)
            Me.TabPage3.Location = New System.Drawing.Point(4, 22)
            Me.TabPage3.Name = GetResourceObject(4622)
            Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
            Me.TabPage3.Size = New System.Drawing.Size(910, 303)
            Me.TabPage3.TabIndex = 1
            Me.TabPage3.Text = GetResourceObject(115320)
            Me.TabPage3.UseVisualStyleBackColor = True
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
            Me.PomGantt1.Name = GetResourceObject(20832)
            Me.PomGantt1.ResourceSpan = 0
            Me.PomGantt1.Size = New System.Drawing.Size(904, 297)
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
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.Controls.Add(Me.lblAnzahlArbeitsgaenge, 0, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.NPbox, 1, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.Button1, 2, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.cmdWeiter, 3, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.lblNext, 6, 0)
            Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 15)
            Me.TableLayoutPanel1.Name = GetResourceObject(954)
            Me.TableLayoutPanel1.RowCount = 2
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
            Me.TableLayoutPanel1.Size = New System.Drawing.Size(918, 34)
            Me.TableLayoutPanel1.TabIndex = 6
            '
            'lblAnzahlArbeitsgaenge
            '
            Me.lblAnzahlArbeitsgaenge.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.lblAnzahlArbeitsgaenge.AutoSize = True
            Me.lblAnzahlArbeitsgaenge.Location = New System.Drawing.Point(3, 11)
            Me.lblAnzahlArbeitsgaenge.Name = GetResourceObject(175690)
            Me.lblAnzahlArbeitsgaenge.Size = New System.Drawing.Size(107, 13)
            Me.lblAnzahlArbeitsgaenge.TabIndex = 0
            Me.lblAnzahlArbeitsgaenge.Text = GetResourceObject(175738)
            '
            'NPbox
            '
            Me.NPbox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.NPbox.Location = New System.Drawing.Point(116, 8)
            Me.NPbox.Name = GetResourceObject(1066)
            Me.NPbox.ReadOnly = True
            Me.NPbox.Size = New System.Drawing.Size(40, 20)
            Me.NPbox.TabIndex = 1
            '
            'Button1
            '
            Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.Button1.Location = New System.Drawing.Point(162, 7)
            Me.Button1.Name = GetResourceObject(5022)
            Me.Button1.Size = New System.Drawing.Size(80, 21)
            Me.Button1.TabIndex = 2
            Me.Button1.Text = GetResourceObject(180320)
            Me.Button1.UseVisualStyleBackColor = True
            '
            'cmdWeiter
            '
            Me.cmdWeiter.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.cmdWeiter.Location = New System.Drawing.Point(248, 7)
            Me.cmdWeiter.Name = GetResourceObject(180336)
            Me.cmdWeiter.Size = New System.Drawing.Size(80, 21)
            Me.cmdWeiter.TabIndex = 3
            Me.cmdWeiter.Text = GetResourceObject(180358)
            Me.cmdWeiter.UseVisualStyleBackColor = True
            '
            'lblNext
            '
            Me.lblNext.AutoSize = True
            Me.lblNext.Location = New System.Drawing.Point(334, 0)
            Me.lblNext.Name = GetResourceObject(180376)
            Me.lblNext.Size = New System.Drawing.Size(29, 13)
            Me.lblNext.TabIndex = 4
            Me.lblNext.Text = GetResourceObject(109322)
            Me.lblNext.Visible = False
            '
            'ContextMenuStrip4
            '
            Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GanttChartSpeichernToolStripMenuItemSVG, Me.GanttChartSpeichernToolStripMenuItem, Me.GanttChartkopierenToolStripMenuItem, Me.GanttChartdruckenToolStripMenuItem, Me.GanttChartLatexToolStripMenuItem, Me.ToolStripMenuItem1, Me.ZeichenVergrößernToolStripMenuItem, Me.ZeichenVerkleinernToolStripMenuItem})
            Me.ContextMenuStrip4.Name = GetResourceObject(20854)
            Me.ContextMenuStrip4.Size = New System.Drawing.Size(245, 164)
            '
            'GanttChartSpeichernToolStripMenuItemSVG
            '
            Me.GanttChartSpeichernToolStripMenuItemSVG.Name = GetResourceObject(20892)
            Me.GanttChartSpeichernToolStripMenuItemSVG.Size = New System.Drawing.Size(244, 22)
            Me.GanttChartSpeichernToolStripMenuItemSVG.Text = GetResourceObject(173150)
            '
            'GanttChartSpeichernToolStripMenuItem
            '
            Me.GanttChartSpeichernToolStripMenuItem.Name = GetResourceObject(21004)
            Me.GanttChartSpeichernToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
            Me.GanttChartSpeichernToolStripMenuItem.Text = GetResourceObject(180394)
            '
            'GanttChartkopierenToolStripMenuItem
            '
            Me.GanttChartkopierenToolStripMenuItem.Name = GetResourceObject(21146)
            Me.GanttChartkopierenToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
            Me.GanttChartkopierenToolStripMenuItem.Text = GetResourceObject(21220)
            '
            'GanttChartdruckenToolStripMenuItem
            '
            Me.GanttChartdruckenToolStripMenuItem.Name = GetResourceObject(21266)
            Me.GanttChartdruckenToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
            Me.GanttChartdruckenToolStripMenuItem.Text = GetResourceObject(21338)
            '
            'GanttChartLatexToolStripMenuItem
            '
            Me.GanttChartLatexToolStripMenuItem.Name = GetResourceObject(180462)
            Me.GanttChartLatexToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
            Me.GanttChartLatexToolStripMenuItem.Text = GetResourceObject(180530)
            Me.GanttChartLatexToolStripMenuItem.Visible = False
            '
            'ToolStripMenuItem1
            '
            Me.ToolStripMenuItem1.Name = GetResourceObject(21382)
            Me.ToolStripMenuItem1.Size = New System.Drawing.Size(241, 6)
            '
            'ZeichenVergroesserernToolStripMenuItem
            '
            Me.ZeichenVergrößernToolStripMenuItem.Name = GetResourceObject(21422)
            Me.ZeichenVergrößernToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
            Me.ZeichenVergrößernToolStripMenuItem.Text = GetResourceObject(21494)
            '
            'ZeichenVerkleinernToolStripMenuItem
            '
            Me.ZeichenVerkleinernToolStripMenuItem.Name = GetResourceObject(21536)
            Me.ZeichenVerkleinernToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
            Me.ZeichenVerkleinernToolStripMenuItem.Text = GetResourceObject(21610)
            '
            'ContextMenuStrip1
            '
            Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
            Me.ContextMenuStrip1.Name = GetResourceObject(1728)
            Me.ContextMenuStrip1.ShowImageMargin = False
            Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
            '
            'KopierenToolStripMenuItem
            '
            Me.KopierenToolStripMenuItem.Name = GetResourceObject(1766)
            Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.KopierenToolStripMenuItem.Text = GetResourceObject(1820)
            '
            'TeXFormatInsClipboardToolStripMenuItem
            '
            Me.TeXFormatInsClipboardToolStripMenuItem.Name = GetResourceObject(1840)
            Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.TeXFormatInsClipboardToolStripMenuItem.Text = GetResourceObject(1920)
            '
            'ExcelDateiSpeichernToolStripMenuItem
            '
            Me.ExcelDateiSpeichernToolStripMenuItem.Name = GetResourceObject(1966)
            Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.ExcelDateiSpeichernToolStripMenuItem.Text = GetResourceObject(2042)
            '
            'DruckenToolStripMenuItem
            '
            Me.DruckenToolStripMenuItem.Name = GetResourceObject(2088)
            Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.DruckenToolStripMenuItem.Text = GetResourceObject(2140)
            '
            'GanttForm
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(926, 688)
            Me.Controls.Add(Me.C1Sizer1)
            Me.Controls.Add(Me.MenuStrip1)
            Me.MainMenuStrip = Me.MenuStrip1
            Me.Name = GetResourceObject(180580)
            Me.Text = GetResourceObject(180592)
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.MenuStrip1.ResumeLayout(False)
            Me.MenuStrip1.PerformLayout()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.C1Sizer1.ResumeLayout(False)
            CType(Me.List2, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.Ergeb, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TabControl1.ResumeLayout(False)
            Me.TabPage1.ResumeLayout(False)
            CType(Me.Glsys, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TabPage2.ResumeLayout(False)
            Me.ContextMenuStrip3.ResumeLayout(False)
            Me.TabPage3.ResumeLayout(False)
            Me.TableLayoutPanel1.ResumeLayout(False)
            Me.TableLayoutPanel1.PerformLayout()
            Me.ContextMenuStrip4.ResumeLayout(False)
            Me.ContextMenuStrip1.ResumeLayout(False)
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

    End Class

End Namespace
