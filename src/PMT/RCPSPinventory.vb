Namespace PMT
Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form

    '''<summary>
    '''Required designer variable.
    '''</summary>

    Friend WithEvents OeffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Visible submenu under OptionenToolStripMenuItem, holding four rules; unlike its "1"
    ''' counterpart, none of its entries starts hidden or checked.
    ''' </summary>
    Friend WithEvents PrioritaetsregelnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KuerzesteOperationszeitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LaengsteOperationszeitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Hidden at start, as are all its entries except
    ''' GesamtanzahlAllerNachfolgerToolStripMenuItem1. That entry still cannot be reached until this
    ''' parent is made visible. These "1" items are separate objects from the same-named rules under
    ''' OptionenToolStripMenuItem.
    ''' </summary>
    Friend WithEvents PrioritaetsregelnToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Starts checked, so this rule is the initial selection in the hidden rule list.
    ''' </summary>
    Friend WithEvents KuerzesteOperationszeitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Hidden at start, like its siblings, so it only appears once code sets Visible.
    ''' </summary>
    Friend WithEvents LaengsteOperationszeitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnzahlDirekterNachfolgerToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Belongs only to the list under PrioritaetsregelnToolStripMenuItem1; the Optionen rule list
    ''' has no entry of this kind.
    ''' </summary>
    Friend WithEvents KapazitaetsbedarfToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GesamtanzahlAllerNachfolgerToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Hidden at start, so no divider appears between the rule list and the items that follow.
    ''' </summary>
    Friend WithEvents GAMSResultEinlesenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Same location and size as PictureBox1 and hidden at start, so either picture can be shown in
    ''' the same spot without changing the layout.
    ''' </summary>
    Friend WithEvents List2Grid As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' Shares the bottom row with List2Grid: both start at y 433 with height 227, this one on the
    ''' left at width 359.
    ''' </summary>
    Friend WithEvents ResultGrid As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' Fills TabPage1, the first tab, which SelectedIndex 0 shows at start.
    ''' </summary>
    Friend WithEvents SystemGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents OperationGrid As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' Set as AddFlow1's ContextMenuStrip, so right-clicking the diagram opens its four items.
    ''' </summary>
    Friend WithEvents AddFlowContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AfSvgToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowSpeichernImWMFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Second of four items in ContextMenuStrip1, which sets ShowImageMargin to False so its
    ''' entries have no icon column.
    ''' </summary>
    Friend WithEvents TeXFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' First of seven entries in ContextMenuStrip4: four export and print items, a divider, then
    ''' two size items.
    ''' </summary>
    Friend WithEvents GanttSpeichernSvgToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GanttSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GanttKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GanttDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Divides the four save, copy and print entries from the two entries that follow.
    ''' </summary>
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZeichenVergroessernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RCPSPinventory))
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OeffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NetzplanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrioritaetsregelnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KuerzesteOperationszeitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LaengsteOperationszeitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnzahlDirekterNachfolgerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GesamtanzahlAllerNachfolgerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptimierungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BerechnungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VollstToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SchrittweiseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrioritaetsregelnToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.KuerzesteOperationszeitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LaengsteOperationszeitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnzahlDirekterNachfolgerToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GesamtPufferzeitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KapazitaetsbedarfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PositionswertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GesamtanzahlAllerNachfolgerToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MIPToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.AMPLDateilokalErzeugenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AMPLDateiNeosErzeugenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnlineOptimierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OPLDateiErzeugenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GAMSDateiErzeugenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GAMSResultEinlesenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PythonToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.PythonModellToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.SvgImage = New System.Windows.Forms.PictureBox()
        Me.List2Grid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ResultGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.SystemGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.OperationGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.AddFlow1 = New Lassalle.Flow.AddFlow()
        Me.AddFlowContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.AfSvgToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddflowSpeichernImWMFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddflowKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddflowDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.PomGantt1 = New POMGantt()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.PomGantt2 = New POMGantt()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblAnzahlRessourcen = New System.Windows.Forms.Label()
        Me.LblAnzahlArbeitsgaenge = New System.Windows.Forms.Label()
        Me.NPbox = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CmdWeiter = New System.Windows.Forms.Button()
        Me.LblNext = New System.Windows.Forms.Label()
        Me.NRBox = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.GanttSpeichernSvgToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GanttSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GanttKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GanttDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZeichenVergroessernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZeichenVerkleinernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SvgImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.List2Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.SystemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.OperationGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.AddFlowContextMenu.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip4.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.NetzplanToolStripMenuItem, Me.OptionenToolStripMenuItem, Me.OptimierungToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(3, 1, 0, 1)
        Me.MenuStrip1.Size = New System.Drawing.Size(926, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OeffnenToolStripMenuItem, Me.SpeichernToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 22)
        Me.DateiToolStripMenuItem.Text = ""
        '
        'OeffnenToolStripMenuItem
        '
        Me.OeffnenToolStripMenuItem.Name = "OeffnenToolStripMenuItem"
        Me.OeffnenToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.OeffnenToolStripMenuItem.Text = ""
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = "SpeichernToolStripMenuItem"
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SpeichernToolStripMenuItem.Text = ""
        '
        'NetzplanToolStripMenuItem
        '
        Me.NetzplanToolStripMenuItem.Name = "NetzplanToolStripMenuItem"
        Me.NetzplanToolStripMenuItem.Size = New System.Drawing.Size(66, 22)
        Me.NetzplanToolStripMenuItem.Text = ""
        '
        'OptionenToolStripMenuItem
        '
        Me.OptionenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrioritaetsregelnToolStripMenuItem})
        Me.OptionenToolStripMenuItem.Name = "OptionenToolStripMenuItem"
        Me.OptionenToolStripMenuItem.Size = New System.Drawing.Size(69, 22)
        Me.OptionenToolStripMenuItem.Text = ""
        '
        'PrioritaetsregelnToolStripMenuItem
        '
        Me.PrioritaetsregelnToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KuerzesteOperationszeitToolStripMenuItem, Me.LaengsteOperationszeitToolStripMenuItem, Me.AnzahlDirekterNachfolgerToolStripMenuItem, Me.GesamtanzahlAllerNachfolgerToolStripMenuItem})
        Me.PrioritaetsregelnToolStripMenuItem.Name = "PrioritaetsregelnToolStripMenuItem"
        Me.PrioritaetsregelnToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.PrioritaetsregelnToolStripMenuItem.Text = ""
        '
        'KuerzesteOperationszeitToolStripMenuItem
        '
        Me.KuerzesteOperationszeitToolStripMenuItem.Name = "KuerzesteOperationszeitToolStripMenuItem"
        Me.KuerzesteOperationszeitToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.KuerzesteOperationszeitToolStripMenuItem.Text = ""
        '
        'LaengsteOperationszeitToolStripMenuItem
        '
        Me.LaengsteOperationszeitToolStripMenuItem.Name = "LaengsteOperationszeitToolStripMenuItem"
        Me.LaengsteOperationszeitToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.LaengsteOperationszeitToolStripMenuItem.Text = ""
        '
        'AnzahlDirekterNachfolgerToolStripMenuItem
        '
        Me.AnzahlDirekterNachfolgerToolStripMenuItem.Name = "AnzahlDirekterNachfolgerToolStripMenuItem"
        Me.AnzahlDirekterNachfolgerToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.AnzahlDirekterNachfolgerToolStripMenuItem.Text = ""
        '
        'GesamtanzahlAllerNachfolgerToolStripMenuItem
        '
        Me.GesamtanzahlAllerNachfolgerToolStripMenuItem.Name = "GesamtanzahlAllerNachfolgerToolStripMenuItem"
        Me.GesamtanzahlAllerNachfolgerToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.GesamtanzahlAllerNachfolgerToolStripMenuItem.Text = ""
        '
        'OptimierungToolStripMenuItem
        '
        Me.OptimierungToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BerechnungenToolStripMenuItem, Me.PrioritaetsregelnToolStripMenuItem1, Me.MIPToolStripSeparator, Me.AMPLDateilokalErzeugenToolStripMenuItem, Me.AMPLDateiNeosErzeugenToolStripMenuItem, Me.OnlineOptimierenToolStripMenuItem, Me.OPLDateiErzeugenToolStripMenuItem, Me.GAMSDateiErzeugenToolStripMenuItem, Me.GAMSResultEinlesenToolStripMenuItem, Me.PythonToolStripSeparator, Me.PythonModellToolStripMenuItem})
        Me.OptimierungToolStripMenuItem.Name = "OptimierungToolStripMenuItem"
        Me.OptimierungToolStripMenuItem.Size = New System.Drawing.Size(104, 22)
        Me.OptimierungToolStripMenuItem.Text = ""
        '
        'BerechnungenToolStripMenuItem
        '
        Me.BerechnungenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VollstToolStripMenuItem, Me.SchrittweiseToolStripMenuItem})
        Me.BerechnungenToolStripMenuItem.Name = "BerechnungenToolStripMenuItem"
        Me.BerechnungenToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.BerechnungenToolStripMenuItem.Text = "Assumptions General"
        '
        'VollstToolStripMenuItem
        '
        Me.VollstToolStripMenuItem.Checked = True
        Me.VollstToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.VollstToolStripMenuItem.Name = "VollstToolStripMenuItem"
        Me.VollstToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.VollstToolStripMenuItem.Text = ""
        '
        'SchrittweiseToolStripMenuItem
        '
        Me.SchrittweiseToolStripMenuItem.Name = "SchrittweiseToolStripMenuItem"
        Me.SchrittweiseToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.SchrittweiseToolStripMenuItem.Text = "Heuristic List"
        '
        'PrioritaetsregelnToolStripMenuItem1
        '
        Me.PrioritaetsregelnToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KuerzesteOperationszeitToolStripMenuItem1, Me.LaengsteOperationszeitToolStripMenuItem1, Me.AnzahlDirekterNachfolgerToolStripMenuItem1, Me.GesamtPufferzeitToolStripMenuItem, Me.KapazitaetsbedarfToolStripMenuItem, Me.PositionswertToolStripMenuItem, Me.GesamtanzahlAllerNachfolgerToolStripMenuItem1})
        Me.PrioritaetsregelnToolStripMenuItem1.Name = "PrioritaetsregelnToolStripMenuItem1"
        Me.PrioritaetsregelnToolStripMenuItem1.Size = New System.Drawing.Size(227, 22)
        Me.PrioritaetsregelnToolStripMenuItem1.Text = "Inventory list"
        Me.PrioritaetsregelnToolStripMenuItem1.Visible = False
        '
        'KuerzesteOperationszeitToolStripMenuItem1
        '
        Me.KuerzesteOperationszeitToolStripMenuItem1.Checked = True
        Me.KuerzesteOperationszeitToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.KuerzesteOperationszeitToolStripMenuItem1.Name = "KuerzesteOperationszeitToolStripMenuItem1"
        Me.KuerzesteOperationszeitToolStripMenuItem1.Size = New System.Drawing.Size(235, 22)
        Me.KuerzesteOperationszeitToolStripMenuItem1.Text = ""
        Me.KuerzesteOperationszeitToolStripMenuItem1.Visible = False
        '
        'LaengsteOperationszeitToolStripMenuItem1
        '
        Me.LaengsteOperationszeitToolStripMenuItem1.Name = "LaengsteOperationszeitToolStripMenuItem1"
        Me.LaengsteOperationszeitToolStripMenuItem1.Size = New System.Drawing.Size(235, 22)
        Me.LaengsteOperationszeitToolStripMenuItem1.Text = ""
        Me.LaengsteOperationszeitToolStripMenuItem1.Visible = False
        '
        'AnzahlDirekterNachfolgerToolStripMenuItem1
        '
        Me.AnzahlDirekterNachfolgerToolStripMenuItem1.Name = "AnzahlDirekterNachfolgerToolStripMenuItem1"
        Me.AnzahlDirekterNachfolgerToolStripMenuItem1.Size = New System.Drawing.Size(235, 22)
        Me.AnzahlDirekterNachfolgerToolStripMenuItem1.Text = ""
        Me.AnzahlDirekterNachfolgerToolStripMenuItem1.Visible = False
        '
        'GesamtPufferzeitToolStripMenuItem
        '
        Me.GesamtPufferzeitToolStripMenuItem.Name = "GesamtPufferzeitToolStripMenuItem"
        Me.GesamtPufferzeitToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.GesamtPufferzeitToolStripMenuItem.Text = ""
        Me.GesamtPufferzeitToolStripMenuItem.Visible = False
        '
        'KapazitaetsbedarfToolStripMenuItem
        '
        Me.KapazitaetsbedarfToolStripMenuItem.Name = "KapazitaetsbedarfToolStripMenuItem"
        Me.KapazitaetsbedarfToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.KapazitaetsbedarfToolStripMenuItem.Text = ""
        Me.KapazitaetsbedarfToolStripMenuItem.Visible = False
        '
        'PositionswertToolStripMenuItem
        '
        Me.PositionswertToolStripMenuItem.Name = "PositionswertToolStripMenuItem"
        Me.PositionswertToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.PositionswertToolStripMenuItem.Text = ""
        Me.PositionswertToolStripMenuItem.Visible = False
        '
        'GesamtanzahlAllerNachfolgerToolStripMenuItem1
        '
        Me.GesamtanzahlAllerNachfolgerToolStripMenuItem1.Name = "GesamtanzahlAllerNachfolgerToolStripMenuItem1"
        Me.GesamtanzahlAllerNachfolgerToolStripMenuItem1.Size = New System.Drawing.Size(235, 22)
        Me.GesamtanzahlAllerNachfolgerToolStripMenuItem1.Text = ""
        '
        'MIPToolStripSeparator
        '
        Me.MIPToolStripSeparator.Name = "MIPToolStripSeparator"
        Me.MIPToolStripSeparator.Size = New System.Drawing.Size(224, 6)
        Me.MIPToolStripSeparator.Visible = False
        '
        'AMPLDateilokalErzeugenToolStripMenuItem
        '
        Me.AMPLDateilokalErzeugenToolStripMenuItem.Name = "AMPLDateilokalErzeugenToolStripMenuItem"
        Me.AMPLDateilokalErzeugenToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.AMPLDateilokalErzeugenToolStripMenuItem.Text = "Cumulative Revenue "
        '
        'AMPLDateiNeosErzeugenToolStripMenuItem
        '
        Me.AMPLDateiNeosErzeugenToolStripMenuItem.Name = "AMPLDateiNeosErzeugenToolStripMenuItem"
        Me.AMPLDateiNeosErzeugenToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.AMPLDateiNeosErzeugenToolStripMenuItem.Text = "Income  anual"
        '
        'OnlineOptimierenToolStripMenuItem
        '
        Me.OnlineOptimierenToolStripMenuItem.Name = "OnlineOptimierenToolStripMenuItem"
        Me.OnlineOptimierenToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.OnlineOptimierenToolStripMenuItem.Text = "Types of Spare parts"
        '
        'OPLDateiErzeugenToolStripMenuItem
        '
        Me.OPLDateiErzeugenToolStripMenuItem.Name = "OPLDateiErzeugenToolStripMenuItem"
        Me.OPLDateiErzeugenToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.OPLDateiErzeugenToolStripMenuItem.Text = "Price Limits"
        '
        'GAMSDateiErzeugenToolStripMenuItem
        '
        Me.GAMSDateiErzeugenToolStripMenuItem.Name = "GAMSDateiErzeugenToolStripMenuItem"
        Me.GAMSDateiErzeugenToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.GAMSDateiErzeugenToolStripMenuItem.Text = "Raw materials"
        '
        'GAMSResultEinlesenToolStripMenuItem
        '
        Me.GAMSResultEinlesenToolStripMenuItem.Name = "GAMSResultEinlesenToolStripMenuItem"
        Me.GAMSResultEinlesenToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.GAMSResultEinlesenToolStripMenuItem.Text = "Direct Labour Cost"
        '
        'PythonToolStripSeparator
        '
        Me.PythonToolStripSeparator.Name = "PythonToolStripSeparator"
        Me.PythonToolStripSeparator.Size = New System.Drawing.Size(224, 6)
        '
        'PythonModellToolStripMenuItem
        '
        Me.PythonModellToolStripMenuItem.Name = "PythonModellToolStripMenuItem"
        Me.PythonModellToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.PythonModellToolStripMenuItem.Text = "Exchange Rates"
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = "EndeToolStripMenuItem"
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 22)
        Me.EndeToolStripMenuItem.Text = ""
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = ""
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.PictureBox1)
        Me.C1Sizer1.Controls.Add(Me.SvgImage)
        Me.C1Sizer1.Controls.Add(Me.List2Grid)
        Me.C1Sizer1.Controls.Add(Me.ResultGrid)
        Me.C1Sizer1.Controls.Add(Me.TabControl1)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = ""
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = "C1Sizer1"
        Me.C1Sizer1.Size = New System.Drawing.Size(926, 664)
        Me.C1Sizer1.SplitterWidth = 5
        Me.C1Sizer1.TabIndex = 3
        Me.C1Sizer1.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(368, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(554, 76)
        Me.PictureBox1.TabIndex = 15
        Me.PictureBox1.TabStop = False
        '
        'SvgImage
        '
        Me.SvgImage.Location = New System.Drawing.Point(368, 4)
        Me.SvgImage.Name = "SvgImage"
        Me.SvgImage.Size = New System.Drawing.Size(554, 76)
        Me.SvgImage.TabIndex = 14
        Me.SvgImage.TabStop = False
        Me.SvgImage.Visible = False
        '
        'List2Grid
        '
        Me.List2Grid.ColumnInfo = ""
        Me.List2Grid.Location = New System.Drawing.Point(368, 433)
        Me.List2Grid.Margin = New System.Windows.Forms.Padding(2)
        Me.List2Grid.Name = "List2Grid"
        Me.List2Grid.Size = New System.Drawing.Size(554, 227)
        Me.List2Grid.TabIndex = 13
        '
        'ResultGrid
        '
        Me.ResultGrid.ColumnInfo = ""
        Me.ResultGrid.Location = New System.Drawing.Point(4, 433)
        Me.ResultGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.ResultGrid.Name = "ResultGrid"
        Me.ResultGrid.Size = New System.Drawing.Size(359, 227)
        Me.ResultGrid.TabIndex = 12
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(4, 85)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(918, 343)
        Me.TabControl1.TabIndex = 7
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.SystemGrid)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(910, 317)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = ""
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'SystemGrid
        '
        Me.SystemGrid.ColumnInfo = ""
        Me.SystemGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SystemGrid.Location = New System.Drawing.Point(3, 3)
        Me.SystemGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.SystemGrid.Name = "SystemGrid"
        Me.SystemGrid.Size = New System.Drawing.Size(904, 311)
        Me.SystemGrid.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.OperationGrid)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(910, 304)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = ""
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'OperationGrid
        '
        Me.OperationGrid.ColumnInfo = ""
        Me.OperationGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OperationGrid.Location = New System.Drawing.Point(0, 0)
        Me.OperationGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.OperationGrid.Name = "OperationGrid"
        Me.OperationGrid.Size = New System.Drawing.Size(910, 304)
        Me.OperationGrid.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.AddFlow1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(910, 304)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = ""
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
        Me.AddFlow1.CaptionModel.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddFlow1.CaptionModel.GradientColor = System.Drawing.Color.Transparent
        Me.AddFlow1.CaptionModel.Location = CType(resources.GetObject(""), System.Drawing.PointF)
        Me.AddFlow1.CaptionModel.ShadowSize = New System.Drawing.Size(8, 8)
        Me.AddFlow1.CaptionModel.Size = New System.Drawing.SizeF(0!, 0!)
        Me.AddFlow1.CaptionModel.Tag = Nothing
        Me.AddFlow1.CaptionModel.Thickness = 1.0!
        Me.AddFlow1.CaptionModel.ZOrder = -1
        Me.AddFlow1.CausesValidation = False
        Me.AddFlow1.ContextMenuStrip = Me.AddFlowContextMenu
        Me.AddFlow1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AddFlow1.LinkSelectionAreaWidth = 6.0!
        Me.AddFlow1.Location = New System.Drawing.Point(3, 3)
        Me.AddFlow1.Name = "AddFlow1"
        Me.AddFlow1.NodeModel.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddFlow1.NodeModel.GradientColor = System.Drawing.SystemColors.Window
        Me.AddFlow1.NodeModel.Location = CType(resources.GetObject(""), System.Drawing.PointF)
        Me.AddFlow1.NodeModel.ShadowSize = New System.Drawing.Size(8, 8)
        Me.AddFlow1.NodeModel.Size = New System.Drawing.SizeF(0!, 0!)
        Me.AddFlow1.NodeModel.Tag = Nothing
        Me.AddFlow1.NodeModel.Thickness = 1.0!
        Me.AddFlow1.NodeModel.ZOrder = -1
        Me.AddFlow1.NodeSelectionAreaWidth = 6.0!
        Me.AddFlow1.Size = New System.Drawing.Size(904, 298)
        Me.AddFlow1.TabIndex = 0
        '
        'AddFlowContextMenu
        '
        Me.AddFlowContextMenu.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.AddFlowContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AfSvgToolStripMenuItem, Me.AddflowSpeichernImWMFToolStripMenuItem, Me.AddflowKopierenToolStripMenuItem, Me.AddflowDruckenToolStripMenuItem})
        Me.AddFlowContextMenu.Name = "AddFlowContextMenu"
        Me.AddFlowContextMenu.Size = New System.Drawing.Size(149, 92)
        '
        'AfSvgToolStripMenuItem
        '
        Me.AfSvgToolStripMenuItem.Name = "AfSvgToolStripMenuItem"
        Me.AfSvgToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.AfSvgToolStripMenuItem.Text = ""
        '
        'AddflowSpeichernImWMFToolStripMenuItem
        '
        Me.AddflowSpeichernImWMFToolStripMenuItem.Name = "AddflowSpeichernImWMFToolStripMenuItem"
        Me.AddflowSpeichernImWMFToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.AddflowSpeichernImWMFToolStripMenuItem.Text = ""
        '
        'AddflowKopierenToolStripMenuItem
        '
        Me.AddflowKopierenToolStripMenuItem.Name = "AddflowKopierenToolStripMenuItem"
        Me.AddflowKopierenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.AddflowKopierenToolStripMenuItem.Text = ""
        '
        'AddflowDruckenToolStripMenuItem
        '
        Me.AddflowDruckenToolStripMenuItem.Name = "AddflowDruckenToolStripMenuItem"
        Me.AddflowDruckenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.AddflowDruckenToolStripMenuItem.Text = ""
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.PomGantt1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(910, 304)
        Me.TabPage3.TabIndex = 1
        Me.TabPage3.Text = ""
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
        Me.PomGantt1.Name = "PomGantt1"
        Me.PomGantt1.ResourceSpan = 0
        Me.PomGantt1.Size = New System.Drawing.Size(904, 298)
        Me.PomGantt1.SnapToPeriod = True
        Me.PomGantt1.StartDate = Double.NaN
        Me.PomGantt1.TabIndex = 0
        Me.PomGantt1.TimeSpan = Double.NaN
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.PomGantt2)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(910, 304)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = ""
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'PomGantt2
        '
        Me.PomGantt2.BackColor = System.Drawing.SystemColors.Window
        Me.PomGantt2.ConnectorsVisible = POMGantt.ConnectorVisibility.Never
        Me.PomGantt2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PomGantt2.EarliestDate = Double.NaN
        Me.PomGantt2.FirstVisibleResource = 1
        Me.PomGantt2.LatestDate = Double.NaN
        Me.PomGantt2.Location = New System.Drawing.Point(0, 0)
        Me.PomGantt2.Margin = New System.Windows.Forms.Padding(0)
        Me.PomGantt2.Name = "PomGantt2"
        Me.PomGantt2.ResourceSpan = 0
        Me.PomGantt2.Size = New System.Drawing.Size(910, 304)
        Me.PomGantt2.SnapToPeriod = True
        Me.PomGantt2.StartDate = Double.NaN
        Me.PomGantt2.TabIndex = 1
        Me.PomGantt2.TimeSpan = Double.NaN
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
        Me.TableLayoutPanel1.Controls.Add(Me.LblAnzahlRessourcen, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAnzahlArbeitsgaenge, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NPbox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CmdWeiter, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblNext, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NRBox, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(359, 76)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'LblAnzahlRessourcen
        '
        Me.LblAnzahlRessourcen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblAnzahlRessourcen.AutoSize = True
        Me.LblAnzahlRessourcen.Location = New System.Drawing.Point(3, 49)
        Me.LblAnzahlRessourcen.Name = "LblAnzahlRessourcen"
        Me.LblAnzahlRessourcen.Size = New System.Drawing.Size(102, 13)
        Me.LblAnzahlRessourcen.TabIndex = 5
        Me.LblAnzahlRessourcen.Text = ""
        '
        'LblAnzahlArbeitsgaenge
        '
        Me.LblAnzahlArbeitsgaenge.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblAnzahlArbeitsgaenge.AutoSize = True
        Me.LblAnzahlArbeitsgaenge.Location = New System.Drawing.Point(3, 11)
        Me.LblAnzahlArbeitsgaenge.Name = "LblAnzahlArbeitsgaenge"
        Me.LblAnzahlArbeitsgaenge.Size = New System.Drawing.Size(107, 13)
        Me.LblAnzahlArbeitsgaenge.TabIndex = 0
        Me.LblAnzahlArbeitsgaenge.Text = ""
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
        Me.Button1.Location = New System.Drawing.Point(162, 7)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 21)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = ""
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CmdWeiter
        '
        Me.CmdWeiter.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmdWeiter.Location = New System.Drawing.Point(248, 7)
        Me.CmdWeiter.Name = "CmdWeiter"
        Me.CmdWeiter.Size = New System.Drawing.Size(80, 21)
        Me.CmdWeiter.TabIndex = 3
        Me.CmdWeiter.Text = ""
        Me.CmdWeiter.UseVisualStyleBackColor = True
        '
        'LblNext
        '
        Me.LblNext.AutoSize = True
        Me.LblNext.Location = New System.Drawing.Point(334, 0)
        Me.LblNext.Name = "LblNext"
        Me.LblNext.Size = New System.Drawing.Size(29, 13)
        Me.LblNext.TabIndex = 4
        Me.LblNext.Text = ""
        Me.LblNext.Visible = False
        '
        'NRBox
        '
        Me.NRBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NRBox.Location = New System.Drawing.Point(116, 46)
        Me.NRBox.Name = "NRBox"
        Me.NRBox.Size = New System.Drawing.Size(40, 20)
        Me.NRBox.TabIndex = 6
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatToolStripMenuItem, Me.ExcelSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = "KopierenToolStripMenuItem"
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = ""
        '
        'TeXFormatToolStripMenuItem
        '
        Me.TeXFormatToolStripMenuItem.Name = "TeXFormatToolStripMenuItem"
        Me.TeXFormatToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatToolStripMenuItem.Text = ""
        '
        'ExcelSpeichernToolStripMenuItem
        '
        Me.ExcelSpeichernToolStripMenuItem.Name = "ExcelSpeichernToolStripMenuItem"
        Me.ExcelSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSpeichernToolStripMenuItem.Text = "Fee relation"
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = "DruckenToolStripMenuItem"
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = "Staff Quote"
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GanttSpeichernSvgToolStripMenuItem, Me.GanttSpeichernToolStripMenuItem, Me.GanttKopierenToolStripMenuItem, Me.GanttDruckenToolStripMenuItem, Me.ToolStripSeparator1, Me.ZeichenVergroessernToolStripMenuItem, Me.ZeichenVerkleinernToolStripMenuItem})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip4"
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(241, 142)
        '
        'GanttSpeichernSvgToolStripMenuItem
        '
        Me.GanttSpeichernSvgToolStripMenuItem.Name = "GanttSpeichernSvgToolStripMenuItem"
        Me.GanttSpeichernSvgToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.GanttSpeichernSvgToolStripMenuItem.Text = ""
        '
        'GanttSpeichernToolStripMenuItem
        '
        Me.GanttSpeichernToolStripMenuItem.Name = "GanttSpeichernToolStripMenuItem"
        Me.GanttSpeichernToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.GanttSpeichernToolStripMenuItem.Text = ""
        '
        'GanttKopierenToolStripMenuItem
        '
        Me.GanttKopierenToolStripMenuItem.Name = "GanttKopierenToolStripMenuItem"
        Me.GanttKopierenToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.GanttKopierenToolStripMenuItem.Text = ""
        '
        'GanttDruckenToolStripMenuItem
        '
        Me.GanttDruckenToolStripMenuItem.Name = "GanttDruckenToolStripMenuItem"
        Me.GanttDruckenToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.GanttDruckenToolStripMenuItem.Text = "Level of Complexity"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(237, 6)
        '
        'ZeichenVergroessernToolStripMenuItem
        '
        Me.ZeichenVergroessernToolStripMenuItem.Name = "ZeichenVergroessernToolStripMenuItem"
        Me.ZeichenVergroessernToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.ZeichenVergroessernToolStripMenuItem.Text = ""
        '
        'ZeichenVerkleinernToolStripMenuItem
        '
        Me.ZeichenVerkleinernToolStripMenuItem.Name = "ZeichenVerkleinernToolStripMenuItem"
        Me.ZeichenVerkleinernToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.ZeichenVerkleinernToolStripMenuItem.Text = ""
        '
        'RCPSPinventory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(926, 688)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "RCPSPinventory"
        Me.Text = "Financial Evaluation for investment options"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SvgImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.List2Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.SystemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.OperationGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.AddFlowContextMenu.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
