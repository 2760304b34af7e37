Imports C1.Win.Chart

Namespace PMT
Partial Class DISPOSTF
    Inherits System.Windows.Forms.Form

    Private _components As System.ComponentModel.IContainer

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OeffnenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GozintographMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeispieleMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel1MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel2MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel3MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LosgroessenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LotForLotMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SilverMealMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FesteReichweiteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WagnerWhitinMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FesteLosgroesseMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents InteraktivCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GlsysGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents AddFlow1 As Lassalle.Flow.AddFlow
    Friend WithEvents AddFlowContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddFlowSaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddFlowCopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddFlowPrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents List2Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatClipboardMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelSaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ErgebGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents List1Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents TextBreiteLabel As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PeriodCountLabel As System.Windows.Forms.Label
    Friend WithEvents NpBox As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildCopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildPrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddFlowSvgMenuItem As System.Windows.Forms.ToolStripMenuItem

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim elementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OeffnenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GozintographMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeispieleMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel1MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel2MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel3MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LosgroessenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LotForLotMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SilverMealMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FesteReichweiteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WagnerWhitinMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FesteLosgroesseMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.InteraktivCheckBox = New System.Windows.Forms.CheckBox()
        Me.GlsysGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.AddFlow1 = New Lassalle.Flow.AddFlow()
        Me.AddFlowContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.AddFlowSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddFlowCopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddFlowPrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.List2Grid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatClipboardMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ErgebGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.List1Grid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.TextBreiteLabel = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PeriodCountLabel = New System.Windows.Forms.Label()
        Me.NpBox = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.BildSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildCopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildPrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddFlowSvgMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.GlsysGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.AddFlowContextMenuStrip.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.List2Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.ErgebGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.List1Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiMenuItem, Me.GozintographMenuItem, Me.BeispieleMenuItem, Me.LosgroessenMenuItem, Me.EndeMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = GetResourceByIndex(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(1281, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = GetResourceByIndex(58)
        '
        'DateiMenuItem
        '
        Me.DateiMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OeffnenMenuItem, Me.SpeichernMenuItem})
        Me.DateiMenuItem.Name = GetResourceByIndex(82)
        Me.DateiMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiMenuItem.Text = GetResourceByIndex(130)
        '
        'OeffnenMenuItem
        '
        Me.OeffnenMenuItem.Name = GetResourceByIndex(146)
        Me.OeffnenMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.OeffnenMenuItem.Text = GetResourceByIndex(2662)
        '
        'SpeichernMenuItem
        '
        Me.SpeichernMenuItem.Name = GetResourceByIndex(212)
        Me.SpeichernMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SpeichernMenuItem.Text = GetResourceByIndex(2680)
        '
        'GozintographMenuItem
        '
        Me.GozintographMenuItem.Name = GetResourceByIndex(42646)
        Me.GozintographMenuItem.Size = New System.Drawing.Size(91, 20)
        Me.GozintographMenuItem.Text = GetResourceByIndex(42708)
        '
        'BeispieleMenuItem
        '
        Me.BeispieleMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Beispiel1MenuItem, Me.Beispiel2MenuItem, Me.Beispiel3MenuItem})
        Me.BeispieleMenuItem.Name = GetResourceByIndex(290)
        Me.BeispieleMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.BeispieleMenuItem.Text = GetResourceByIndex(346)
        '
        'Beispiel1MenuItem
        '
        Me.Beispiel1MenuItem.Name = GetResourceByIndex(370)
        Me.Beispiel1MenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel1MenuItem.Text = GetResourceByIndex(426)
        '
        'Beispiel2MenuItem
        '
        Me.Beispiel2MenuItem.Name = GetResourceByIndex(452)
        Me.Beispiel2MenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel2MenuItem.Text = GetResourceByIndex(508)
        '
        'Beispiel3MenuItem
        '
        Me.Beispiel3MenuItem.Name = GetResourceByIndex(534)
        Me.Beispiel3MenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel3MenuItem.Text = GetResourceByIndex(590)
        '
        'LosgroessenMenuItem
        '
        Me.LosgroessenMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LotForLotMenuItem, Me.SilverMealMenuItem, Me.FesteReichweiteMenuItem, Me.WagnerWhitinMenuItem, Me.FesteLosgroesseMenuItem})
        Me.LosgroessenMenuItem.Name = GetResourceByIndex(42738)
        Me.LosgroessenMenuItem.Size = New System.Drawing.Size(125, 20)
        Me.LosgroessenMenuItem.Text = GetResourceByIndex(42794)
        '
        'LotForLotMenuItem
        '
        Me.LotForLotMenuItem.Name = GetResourceByIndex(42836)
        Me.LotForLotMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.LotForLotMenuItem.Text = GetResourceByIndex(42892)
        '
        'SilverMealMenuItem
        '
        Me.SilverMealMenuItem.Checked = True
        Me.SilverMealMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SilverMealMenuItem.Name = GetResourceByIndex(42920)
        Me.SilverMealMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.SilverMealMenuItem.Text = GetResourceByIndex(42996)
        '
        'FesteReichweiteMenuItem
        '
        Me.FesteReichweiteMenuItem.Name = GetResourceByIndex(43044)
        Me.FesteReichweiteMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.FesteReichweiteMenuItem.Text = GetResourceByIndex(43112)
        '
        'WagnerWhitinMenuItem
        '
        Me.WagnerWhitinMenuItem.Name = GetResourceByIndex(43150)
        Me.WagnerWhitinMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.WagnerWhitinMenuItem.Text = GetResourceByIndex(43230)
        '
        'FesteLosgroesseMenuItem
        '
        Me.FesteLosgroesseMenuItem.Name = GetResourceByIndex(43262)
        Me.FesteLosgroesseMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.FesteLosgroesseMenuItem.Text = GetResourceByIndex(43326)
        '
        'EndeMenuItem
        '
        Me.EndeMenuItem.Name = GetResourceByIndex(696)
        Me.EndeMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeMenuItem.Text = GetResourceByIndex(742)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = GetResourceByIndex(5114)
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel2)
        Me.C1Sizer1.Controls.Add(Me.GlsysGrid)
        Me.C1Sizer1.Controls.Add(Me.TabControl2)
        Me.C1Sizer1.Controls.Add(Me.TabControl1)
        Me.C1Sizer1.Controls.Add(Me.TextBreiteLabel)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = GetResourceByIndex(43358)
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = GetResourceByIndex(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(1281, 590)
        Me.C1Sizer1.TabIndex = 1
        Me.C1Sizer1.TabStop = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.InteraktivCheckBox, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(707, 4)
        Me.TableLayoutPanel2.Name = GetResourceByIndex(20258)
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(570, 49)
        Me.TableLayoutPanel2.TabIndex = 11
        '
        'InteraktivCheckBox
        '
        Me.InteraktivCheckBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.InteraktivCheckBox.Location = New System.Drawing.Point(3, 3)
        Me.InteraktivCheckBox.Name = GetResourceByIndex(43648)
        Me.InteraktivCheckBox.Size = New System.Drawing.Size(564, 43)
        Me.InteraktivCheckBox.TabIndex = 6
        Me.InteraktivCheckBox.Text = GetResourceByIndex(43678)
        Me.InteraktivCheckBox.UseVisualStyleBackColor = True
        '
        'GlsysGrid
        '
        Me.GlsysGrid.ColumnInfo = GetResourceByIndex(1268)
        Me.GlsysGrid.Location = New System.Drawing.Point(4, 57)
        Me.GlsysGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.GlsysGrid.Name = GetResourceByIndex(1318)
        Me.GlsysGrid.Size = New System.Drawing.Size(699, 268)
        Me.GlsysGrid.TabIndex = 10
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage2)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Location = New System.Drawing.Point(707, 57)
        Me.TabControl2.Name = GetResourceByIndex(4596)
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(570, 268)
        Me.TabControl2.TabIndex = 9
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.AddFlow1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = GetResourceByIndex(1332)
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(562, 242)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = GetResourceByIndex(43718)
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'AddFlow1
        '
        Me.AddFlow1.ContextMenuStrip = Me.AddFlowContextMenuStrip
        Me.AddFlow1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AddFlow1.Location = New System.Drawing.Point(3, 3)
        Me.AddFlow1.Name = GetResourceByIndex(32550)
        Me.AddFlow1.Size = New System.Drawing.Size(556, 236)
        Me.AddFlow1.TabIndex = 0
        '
        'AddFlowContextMenuStrip
        '
        Me.AddFlowContextMenuStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.AddFlowContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddFlowSvgMenuItem, Me.AddFlowSaveMenuItem, Me.AddFlowCopyMenuItem, Me.AddFlowPrintMenuItem})
        Me.AddFlowContextMenuStrip.Name = GetResourceByIndex(1414)
        Me.AddFlowContextMenuStrip.Size = New System.Drawing.Size(182, 114)
        '
        'AddFlowSaveMenuItem
        '
        Me.AddFlowSaveMenuItem.Name = GetResourceByIndex(43746)
        Me.AddFlowSaveMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.AddFlowSaveMenuItem.Text = GetResourceByIndex(1516)
        '
        'AddFlowCopyMenuItem
        '
        Me.AddFlowCopyMenuItem.Name = GetResourceByIndex(43838)
        Me.AddFlowCopyMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.AddFlowCopyMenuItem.Text = GetResourceByIndex(1610)
        '
        'AddFlowPrintMenuItem
        '
        Me.AddFlowPrintMenuItem.Name = GetResourceByIndex(43906)
        Me.AddFlowPrintMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.AddFlowPrintMenuItem.Text = GetResourceByIndex(1700)
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.List2Grid)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = GetResourceByIndex(4622)
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(562, 242)
        Me.TabPage3.TabIndex = 1
        Me.TabPage3.Text = GetResourceByIndex(43678)
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'List2Grid
        '
        Me.List2Grid.ColumnInfo = GetResourceByIndex(1268)
        Me.List2Grid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.List2Grid.Location = New System.Drawing.Point(3, 3)
        Me.List2Grid.Margin = New System.Windows.Forms.Padding(2)
        Me.List2Grid.Name = GetResourceByIndex(32454)
        Me.List2Grid.Size = New System.Drawing.Size(556, 236)
        Me.List2Grid.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(4, 329)
        Me.TabControl1.Name = GetResourceByIndex(1080)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1273, 257)
        Me.TabControl1.TabIndex = 8
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem, Me.TeXFormatClipboardMenuItem, Me.ExcelSaveMenuItem, Me.PrintMenuItem})
        Me.ContextMenuStrip1.Name = GetResourceByIndex(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = GetResourceByIndex(1766)
        Me.CopyMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CopyMenuItem.Text = GetResourceByIndex(1820)
        '
        'TeXFormatClipboardMenuItem
        '
        Me.TeXFormatClipboardMenuItem.Name = GetResourceByIndex(1840)
        Me.TeXFormatClipboardMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatClipboardMenuItem.Text = GetResourceByIndex(1920)
        '
        'ExcelSaveMenuItem
        '
        Me.ExcelSaveMenuItem.Name = GetResourceByIndex(1966)
        Me.ExcelSaveMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveMenuItem.Text = GetResourceByIndex(2042)
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = GetResourceByIndex(2088)
        Me.PrintMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintMenuItem.Text = GetResourceByIndex(2140)
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ErgebGrid)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = GetResourceByIndex(1106)
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1265, 231)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = GetResourceByIndex(43972)
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ErgebGrid
        '
        Me.ErgebGrid.ColumnInfo = GetResourceByIndex(1268)
        Me.ErgebGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErgebGrid.Location = New System.Drawing.Point(3, 3)
        Me.ErgebGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.ErgebGrid.Name = GetResourceByIndex(4756)
        Me.ErgebGrid.Size = New System.Drawing.Size(1259, 225)
        Me.ErgebGrid.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.List1Grid)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = GetResourceByIndex(4676)
        Me.TabPage4.Size = New System.Drawing.Size(1265, 231)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = GetResourceByIndex(43986)
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'List1Grid
        '
        Me.List1Grid.ColumnInfo = GetResourceByIndex(20588)
        Me.List1Grid.ContextMenuStrip = Me.ContextMenuStrip1
        Me.List1Grid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.List1Grid.Location = New System.Drawing.Point(0, 0)
        Me.List1Grid.Name = GetResourceByIndex(32502)
        Me.List1Grid.Size = New System.Drawing.Size(1265, 231)
        Me.List1Grid.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.FlexChart1)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = GetResourceByIndex(44050)
        Me.TabPage5.Size = New System.Drawing.Size(1265, 231)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = GetResourceByIndex(44070)
        Me.TabPage5.UseVisualStyleBackColor = True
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
        Me.FlexChart1.AxisX.GroupTitleAlignment = CType(0, C1.Chart.AxisLabelAlignment)
        Me.FlexChart1.AxisX.GroupVisibilityLevel = 0
        Me.FlexChart1.AxisX.LabelMax = False
        Me.FlexChart1.AxisX.LabelMin = False
        Me.FlexChart1.AxisX.PlotAreaName = Nothing
        Me.FlexChart1.AxisX.Position = CType(3, C1.Chart.Position)
        Me.FlexChart1.AxisX.TimeUnit = CType(0, C1.Chart.TimeUnits)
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
        Me.FlexChart1.AxisY.TimeUnit = CType(0, C1.Chart.TimeUnits)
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
        Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart1.Legend.Position = CType(1, C1.Chart.Position)
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart1.Legend.TextWrapping = CType(0, C1.Chart.TextWrapping)
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(0, 0)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = GetResourceByIndex(1352)
        elementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        elementSize1.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = elementSize1
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        series1.DataLabel = Nothing
        series1.Name = GetResourceByIndex(1376)
        series1.StackingGroup = -1
        series1.Style.StrokeWidth = 2.0!
        series1.Tooltip = Nothing
        Me.FlexChart1.Series.Add(series1)
        Me.FlexChart1.Size = New System.Drawing.Size(1265, 231)
        Me.FlexChart1.TabIndex = 1
        Me.FlexChart1.Text = GetResourceByIndex(1352)
        Me.FlexChart1.ToolTip.Content = GetResourceByIndex(1396)
        '
        'TextBreiteLabel
        '
        Me.TextBreiteLabel.AutoSize = True
        Me.TextBreiteLabel.Location = New System.Drawing.Point(4, 4)
        Me.TextBreiteLabel.Name = GetResourceByIndex(44134)
        Me.TextBreiteLabel.Size = New System.Drawing.Size(54, 13)
        Me.TextBreiteLabel.TabIndex = 3
        Me.TextBreiteLabel.Text = GetResourceByIndex(44158)
        Me.TextBreiteLabel.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 152.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 246.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.PeriodCountLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NpBox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = GetResourceByIndex(954)
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(699, 49)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'PeriodCountLabel
        '
        Me.PeriodCountLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PeriodCountLabel.AutoSize = True
        Me.PeriodCountLabel.Location = New System.Drawing.Point(3, 18)
        Me.PeriodCountLabel.Name = GetResourceByIndex(4948)
        Me.PeriodCountLabel.Size = New System.Drawing.Size(87, 13)
        Me.PeriodCountLabel.TabIndex = 0
        Me.PeriodCountLabel.Text = GetResourceByIndex(44182)
        '
        'NpBox
        '
        Me.NpBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NpBox.Location = New System.Drawing.Point(155, 14)
        Me.NpBox.Name = GetResourceByIndex(1066)
        Me.NpBox.Size = New System.Drawing.Size(34, 20)
        Me.NpBox.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button1.Location = New System.Drawing.Point(211, 11)
        Me.Button1.Name = GetResourceByIndex(5022)
        Me.Button1.Size = New System.Drawing.Size(224, 26)
        Me.Button1.TabIndex = 2
        Me.Button1.TabStop = False
        Me.Button1.Text = GetResourceByIndex(44220)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSaveMenuItem, Me.BildCopyMenuItem, Me.BildPrintMenuItem})
        Me.ContextMenuStrip2.Name = GetResourceByIndex(1414)
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        '
        'BildSaveMenuItem
        '
        Me.BildSaveMenuItem.Name = GetResourceByIndex(1452)
        Me.BildSaveMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildSaveMenuItem.Text = GetResourceByIndex(1516)
        '
        'BildCopyMenuItem
        '
        Me.BildCopyMenuItem.Name = GetResourceByIndex(1548)
        Me.BildCopyMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildCopyMenuItem.Text = GetResourceByIndex(1610)
        '
        'BildPrintMenuItem
        '
        Me.BildPrintMenuItem.Name = GetResourceByIndex(1640)
        Me.BildPrintMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildPrintMenuItem.Text = GetResourceByIndex(1700)
        Me.BildPrintMenuItem.Visible = False
        '
        'AddFlowSvgMenuItem
        '
        Me.AddFlowSvgMenuItem.Name = GetResourceByIndex(31860)
        Me.AddFlowSvgMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.AddFlowSvgMenuItem.Text = GetResourceByIndex(44262)
        '
        'DISPOSTF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1281, 614)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = GetResourceByIndex(44306)
        Me.Text = GetResourceByIndex(44326)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        Me.C1Sizer1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.GlsysGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.AddFlowContextMenuStrip.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.List2Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.ErgebGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.List1Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
End Namespace
