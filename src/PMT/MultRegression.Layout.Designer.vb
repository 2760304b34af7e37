Namespace PMT
Partial Class MultRegression
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ElementSize1 As C1.Chart.ElementSize = Nothing
        Dim Series1 As C1.Win.Chart.Series = Nothing
        Me._components = New System.ComponentModel.Container()
        ElementSize1 = New C1.Chart.ElementSize()
        Series1 = New C1.Win.Chart.Series()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OeffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuBeispiel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnsichtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrognosewerteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrognosefehlerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResiduenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.XvariablenVerbergenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.LineGraphikToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColumnGraphikToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.LabCoordInfo = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Ergeb = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.List2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TbUnabVariablen = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.LblAnzahlBeobachtungen = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TbBeobachtungen = New System.Windows.Forms.TextBox()
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.BildSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.Ergeb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.List2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = ""
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.MnuBeispiel, Me.AnsichtToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(826, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OeffnenToolStripMenuItem, Me.SpeichernToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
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
        'MnuBeispiel
        '
        Me.MnuBeispiel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Beispiel1ToolStripMenuItem, Me.Beispiel2ToolStripMenuItem, Me.Beispiel3ToolStripMenuItem})
        Me.MnuBeispiel.Name = "MnuBeispiel"
        Me.MnuBeispiel.Size = New System.Drawing.Size(65, 20)
        Me.MnuBeispiel.Text = ""
        '
        'Beispiel1ToolStripMenuItem
        '
        Me.Beispiel1ToolStripMenuItem.Name = "Beispiel1ToolStripMenuItem"
        Me.Beispiel1ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel1ToolStripMenuItem.Text = ""
        '
        'Beispiel2ToolStripMenuItem
        '
        Me.Beispiel2ToolStripMenuItem.Name = "Beispiel2ToolStripMenuItem"
        Me.Beispiel2ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel2ToolStripMenuItem.Text = ""
        '
        'Beispiel3ToolStripMenuItem
        '
        Me.Beispiel3ToolStripMenuItem.Name = "Beispiel3ToolStripMenuItem"
        Me.Beispiel3ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel3ToolStripMenuItem.Text = ""
        '
        'AnsichtToolStripMenuItem
        '
        Me.AnsichtToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrognosewerteToolStripMenuItem, Me.PrognosefehlerToolStripMenuItem, Me.ResiduenToolStripMenuItem, Me.ToolStripSeparator1, Me.XvariablenVerbergenToolStripMenuItem1, Me.ToolStripSeparator2, Me.LineGraphikToolStripMenuItem, Me.ColumnGraphikToolStripMenuItem})
        Me.AnsichtToolStripMenuItem.Name = "AnsichtToolStripMenuItem"
        Me.AnsichtToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.AnsichtToolStripMenuItem.Text = ""
        '
        'PrognosewerteToolStripMenuItem
        '
        Me.PrognosewerteToolStripMenuItem.Name = "PrognosewerteToolStripMenuItem"
        Me.PrognosewerteToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.PrognosewerteToolStripMenuItem.Text = ""
        '
        'PrognosefehlerToolStripMenuItem
        '
        Me.PrognosefehlerToolStripMenuItem.Name = "PrognosefehlerToolStripMenuItem"
        Me.PrognosefehlerToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.PrognosefehlerToolStripMenuItem.Text = ""
        '
        'ResiduenToolStripMenuItem
        '
        Me.ResiduenToolStripMenuItem.CheckOnClick = True
        Me.ResiduenToolStripMenuItem.Name = "ResiduenToolStripMenuItem"
        Me.ResiduenToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.ResiduenToolStripMenuItem.Text = ""
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(249, 6)
        '
        'XvariablenVerbergenToolStripMenuItem1
        '
        Me.XvariablenVerbergenToolStripMenuItem1.CheckOnClick = True
        Me.XvariablenVerbergenToolStripMenuItem1.Name = "XvariablenVerbergenToolStripMenuItem1"
        Me.XvariablenVerbergenToolStripMenuItem1.Size = New System.Drawing.Size(252, 22)
        Me.XvariablenVerbergenToolStripMenuItem1.Text = ""
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(249, 6)
        '
        'LineGraphikToolStripMenuItem
        '
        Me.LineGraphikToolStripMenuItem.Name = "LineGraphikToolStripMenuItem"
        Me.LineGraphikToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.LineGraphikToolStripMenuItem.Text = ""
        '
        'ColumnGraphikToolStripMenuItem
        '
        Me.ColumnGraphikToolStripMenuItem.Name = "ColumnGraphikToolStripMenuItem"
        Me.ColumnGraphikToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.ColumnGraphikToolStripMenuItem.Text = ""
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = "EndeToolStripMenuItem"
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = ""
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.LabCoordInfo)
        Me.C1Sizer1.Controls.Add(Me.TabControl1)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = ""
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = "C1Sizer1"
        Me.C1Sizer1.Size = New System.Drawing.Size(826, 605)
        Me.C1Sizer1.TabIndex = 5
        Me.C1Sizer1.TabStop = False
        '
        'LabCoordInfo
        '
        Me.LabCoordInfo.AutoSize = True
        Me.LabCoordInfo.BackColor = System.Drawing.Color.Transparent
        Me.LabCoordInfo.Location = New System.Drawing.Point(444, 4)
        Me.LabCoordInfo.Name = "LabCoordInfo"
        Me.LabCoordInfo.Size = New System.Drawing.Size(39, 13)
        Me.LabCoordInfo.TabIndex = 9
        Me.LabCoordInfo.Text = ""
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(4, 84)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(818, 517)
        Me.TabControl1.TabIndex = 8
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Ergeb)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(810, 491)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = ""
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Ergeb
        '
        Me.Ergeb.ColumnInfo = ""
        Me.Ergeb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ergeb.Location = New System.Drawing.Point(3, 3)
        Me.Ergeb.Margin = New System.Windows.Forms.Padding(2)
        Me.Ergeb.Name = "Ergeb"
        Me.Ergeb.Size = New System.Drawing.Size(804, 485)
        Me.Ergeb.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.List2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(810, 469)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = ""
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'List2
        '
        Me.List2.ColumnInfo = ""
        Me.List2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.List2.Location = New System.Drawing.Point(0, 0)
        Me.List2.Margin = New System.Windows.Forms.Padding(2)
        Me.List2.Name = "List2"
        Me.List2.Size = New System.Drawing.Size(810, 469)
        Me.List2.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.FlexChart1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(810, 469)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = ""
        Me.TabPage2.UseVisualStyleBackColor = True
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
        Me.FlexChart1.AxisX.Position = CType(3, C1.Chart.Position)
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
        Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart1.Legend.Position = CType(1, C1.Chart.Position)
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(3, 3)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = "FlexChart1"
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
        Me.FlexChart1.Size = New System.Drawing.Size(804, 463)
        Me.FlexChart1.TabIndex = 8
        Me.FlexChart1.Text = "FlexChart1"
        Me.FlexChart1.ToolTip.Content = ""
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 137.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TbUnabVariablen, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAnzahlBeobachtungen, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TbBeobachtungen, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.HScrollBar1, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Text1, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox1, 5, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(818, 76)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'TbUnabVariablen
        '
        Me.TbUnabVariablen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TbUnabVariablen.Location = New System.Drawing.Point(163, 44)
        Me.TbUnabVariablen.Name = "TbUnabVariablen"
        Me.TbUnabVariablen.Size = New System.Drawing.Size(44, 20)
        Me.TbUnabVariablen.TabIndex = 4
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button1.Location = New System.Drawing.Point(233, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 30)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = ""
        Me.Button1.UseVisualStyleBackColor = True
        '
        'LblAnzahlBeobachtungen
        '
        Me.LblAnzahlBeobachtungen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblAnzahlBeobachtungen.AutoSize = True
        Me.LblAnzahlBeobachtungen.Location = New System.Drawing.Point(3, 11)
        Me.LblAnzahlBeobachtungen.Name = "LblAnzahlBeobachtungen"
        Me.LblAnzahlBeobachtungen.Size = New System.Drawing.Size(121, 13)
        Me.LblAnzahlBeobachtungen.TabIndex = 0
        Me.LblAnzahlBeobachtungen.Text = ""
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(154, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = ""
        '
        'TbBeobachtungen
        '
        Me.TbBeobachtungen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TbBeobachtungen.Location = New System.Drawing.Point(163, 8)
        Me.TbBeobachtungen.Name = "TbBeobachtungen"
        Me.TbBeobachtungen.Size = New System.Drawing.Size(44, 20)
        Me.TbBeobachtungen.TabIndex = 3
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HScrollBar1.Location = New System.Drawing.Point(230, 47)
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(116, 13)
        Me.HScrollBar1.TabIndex = 7
        Me.HScrollBar1.Visible = False
        '
        'Text1
        '
        Me.Text1.Location = New System.Drawing.Point(369, 39)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(54, 20)
        Me.Text1.TabIndex = 8
        Me.Text1.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(369, 7)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(441, 21)
        Me.ComboBox1.TabIndex = 9
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        '
        'BildSpeichernToolStripMenuItem
        '
        Me.BildSpeichernToolStripMenuItem.Name = "BildSpeichernToolStripMenuItem"
        Me.BildSpeichernToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildSpeichernToolStripMenuItem.Text = ""
        '
        'BildKopierenToolStripMenuItem
        '
        Me.BildKopierenToolStripMenuItem.Name = "BildKopierenToolStripMenuItem"
        Me.BildKopierenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildKopierenToolStripMenuItem.Text = ""
        '
        'BildDruckenToolStripMenuItem
        '
        Me.BildDruckenToolStripMenuItem.Name = "BildDruckenToolStripMenuItem"
        Me.BildDruckenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildDruckenToolStripMenuItem.Text = ""
        Me.BildDruckenToolStripMenuItem.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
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
        'TeXFormatInsClipboardToolStripMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = "TeXFormatInsClipboardToolStripMenuItem"
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = ""
        '
        'ExcelDateiSpeichernToolStripMenuItem
        '
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = "ExcelDateiSpeichernToolStripMenuItem"
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = ""
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = "DruckenToolStripMenuItem"
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = ""
        '
        'MultRegression
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(826, 629)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "MultRegression"
        Me.Text = ""
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        Me.C1Sizer1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.Ergeb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.List2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
