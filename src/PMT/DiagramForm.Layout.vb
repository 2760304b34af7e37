Namespace PMT
Partial Public Class DiagramForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager
        Dim Series3 As C1.Win.Chart.Series
        Dim ElementSize4 As C1.Chart.ElementSize
        Me._components = New System.ComponentModel.Container()
        ElementSize4 = New C1.Chart.ElementSize()
        Series3 = New C1.Win.Chart.Series()
        resources = New System.ComponentModel.ComponentResourceManager(GetType(DiagramForm))
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeispieleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptimierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.List1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.List20 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.List21 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Konstanten0 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Konstanten1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Konstanten2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Daten0 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Daten1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Daten2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.C1Sizer2 = New C1.Win.C1Sizer.C1Sizer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ProdBox = New System.Windows.Forms.TextBox()
        Me.PerBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.AddFlow1 = New Lassalle.Flow.AddFlow()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.BildSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage9.SuspendLayout()
        CType(Me.List20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        CType(Me.List21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage11.SuspendLayout()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.Konstanten0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.Konstanten1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.Konstanten2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.Daten0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.Daten1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        CType(Me.Daten2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = GetResourceObject(5114)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.BeispieleToolStripMenuItem, Me.OptimierenToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = GetResourceObject(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(915, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = GetResourceObject(58)
        '
        'FileMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÖffnenToolStripMenuItem, Me.SpeichernToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = GetResourceObject(82)
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = GetResourceObject(130)
        '
        'OpenMenuItem
        '
        Me.ÖffnenToolStripMenuItem.Name = GetResourceObject(146)
        Me.ÖffnenToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.ÖffnenToolStripMenuItem.Text = GetResourceObject(2662)
        '
        'SaveMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = GetResourceObject(212)
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SpeichernToolStripMenuItem.Text = GetResourceObject(2680)
        '
        'ExamplesMenuItem
        '
        Me.BeispieleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Beispiel1ToolStripMenuItem, Me.Beispiel2ToolStripMenuItem, Me.Beispiel3ToolStripMenuItem, Me.Beispiel4ToolStripMenuItem, Me.Beispiel5ToolStripMenuItem})
        Me.BeispieleToolStripMenuItem.Name = GetResourceObject(290)
        Me.BeispieleToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.BeispieleToolStripMenuItem.Text = GetResourceObject(346)
        '
        'Example1MenuItem
        '
        Me.Beispiel1ToolStripMenuItem.Name = GetResourceObject(370)
        Me.Beispiel1ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel1ToolStripMenuItem.Text = GetResourceObject(426)
        '
        'Example2MenuItem
        '
        Me.Beispiel2ToolStripMenuItem.Name = GetResourceObject(452)
        Me.Beispiel2ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel2ToolStripMenuItem.Text = GetResourceObject(508)
        '
        'Example3MenuItem
        '
        Me.Beispiel3ToolStripMenuItem.Name = GetResourceObject(534)
        Me.Beispiel3ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel3ToolStripMenuItem.Text = GetResourceObject(590)
        '
        'Example4MenuItem
        '
        Me.Beispiel4ToolStripMenuItem.Name = GetResourceObject(19622)
        Me.Beispiel4ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel4ToolStripMenuItem.Text = GetResourceObject(19678)
        '
        'Example5MenuItem
        '
        Me.Beispiel5ToolStripMenuItem.Name = GetResourceObject(110376)
        Me.Beispiel5ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel5ToolStripMenuItem.Text = GetResourceObject(110432)
        '
        'OptimizeMenuItem
        '
        Me.OptimierenToolStripMenuItem.Name = GetResourceObject(110458)
        Me.OptimierenToolStripMenuItem.Size = New System.Drawing.Size(79, 20)
        Me.OptimierenToolStripMenuItem.Text = GetResourceObject(110516)
        '
        'ExitMenuItem
        '
        Me.EndeToolStripMenuItem.Name = GetResourceObject(696)
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = GetResourceObject(742)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.TabControl3)
        Me.C1Sizer1.Controls.Add(Me.TabControl2)
        Me.C1Sizer1.Controls.Add(Me.TabControl1)
        Me.C1Sizer1.Controls.Add(Me.C1Sizer2)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = GetResourceObject(110542)
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = GetResourceObject(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(915, 580)
        Me.C1Sizer1.TabIndex = 1
        Me.C1Sizer1.TabStop = False
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage8)
        Me.TabControl3.Controls.Add(Me.TabPage9)
        Me.TabControl3.Controls.Add(Me.TabPage10)
        Me.TabControl3.Controls.Add(Me.TabPage11)
        Me.TabControl3.Location = New System.Drawing.Point(373, 290)
        Me.TabControl3.Name = GetResourceObject(110776)
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(538, 286)
        Me.TabControl3.TabIndex = 3
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.List1)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = GetResourceObject(110802)
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(530, 260)
        Me.TabPage8.TabIndex = 0
        Me.TabPage8.Text = GetResourceObject(4732)
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'List1
        '
        Me.List1.ColumnInfo = GetResourceObject(1268)
        Me.List1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.List1.Location = New System.Drawing.Point(3, 3)
        Me.List1.Margin = New System.Windows.Forms.Padding(2)
        Me.List1.Name = GetResourceObject(31264)
        Me.List1.Size = New System.Drawing.Size(524, 254)
        Me.List1.TabIndex = 0
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.List20)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = GetResourceObject(110822)
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(530, 260)
        Me.TabPage9.TabIndex = 1
        Me.TabPage9.Text = GetResourceObject(110842)
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'List20
        '
        Me.List20.ColumnInfo = GetResourceObject(1268)
        Me.List20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.List20.Location = New System.Drawing.Point(3, 3)
        Me.List20.Margin = New System.Windows.Forms.Padding(2)
        Me.List20.Name = GetResourceObject(110862)
        Me.List20.Size = New System.Drawing.Size(524, 254)
        Me.List20.TabIndex = 0
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.List21)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = GetResourceObject(110878)
        Me.TabPage10.Size = New System.Drawing.Size(530, 260)
        Me.TabPage10.TabIndex = 2
        Me.TabPage10.Text = GetResourceObject(110900)
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'List21
        '
        Me.List21.ColumnInfo = GetResourceObject(1268)
        Me.List21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.List21.Location = New System.Drawing.Point(0, 0)
        Me.List21.Margin = New System.Windows.Forms.Padding(2)
        Me.List21.Name = GetResourceObject(110920)
        Me.List21.Size = New System.Drawing.Size(530, 260)
        Me.List21.TabIndex = 0
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.FlexChart1)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = GetResourceObject(110936)
        Me.TabPage11.Size = New System.Drawing.Size(530, 260)
        Me.TabPage11.TabIndex = 3
        Me.TabPage11.Text = GetResourceObject(39608)
        Me.TabPage11.UseVisualStyleBackColor = True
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
        Me.FlexChart1.DataLabel.ContentOptions = C1.Chart.ContentOptions.WordWrap
        Me.FlexChart1.DataLabel.MaxAutoLabels = 100
        Me.FlexChart1.DataLabel.MaxLines = 0
        Me.FlexChart1.DataLabel.MaxWidth = 0
        Me.FlexChart1.DataLabel.Offset = 0
        Me.FlexChart1.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Show
        Me.FlexChart1.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OverlapDataPoints
        Me.FlexChart1.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.FlexChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlexChart1.Legend.ItemMaxWidth = 0
        Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart1.Legend.Position = C1.Chart.Position.Right
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart1.Legend.Title = Nothing
        Me.FlexChart1.Location = New System.Drawing.Point(0, 0)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = GetResourceObject(1352)
        ElementSize4.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize4.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = ElementSize4
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Series3.DataLabel = Nothing
        Series3.Name = GetResourceObject(1376)
        Series3.StackingGroup = -1
        Series3.Style.StrokeWidth = 2.0!
        Series3.Tooltip = Nothing
        Me.FlexChart1.Series.Add(Series3)
        Me.FlexChart1.Size = New System.Drawing.Size(530, 260)
        Me.FlexChart1.TabIndex = 1
        Me.FlexChart1.Text = GetResourceObject(1352)
        Me.FlexChart1.ToolTip.Content = ""
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Location = New System.Drawing.Point(4, 290)
        Me.TabControl2.Name = GetResourceObject(4596)
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(365, 286)
        Me.TabControl2.TabIndex = 2
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Konstanten0)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = GetResourceObject(4622)
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(357, 260)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = GetResourceObject(110842)
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Constants0
        '
        Me.Konstanten0.ColumnInfo = GetResourceObject(1268)
        Me.Konstanten0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Konstanten0.Location = New System.Drawing.Point(3, 3)
        Me.Konstanten0.Margin = New System.Windows.Forms.Padding(2)
        Me.Konstanten0.Name = GetResourceObject(110958)
        Me.Konstanten0.Size = New System.Drawing.Size(351, 254)
        Me.Konstanten0.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Konstanten1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = GetResourceObject(4676)
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(357, 260)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = GetResourceObject(110900)
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Constants1
        '
        Me.Konstanten1.ColumnInfo = GetResourceObject(1268)
        Me.Konstanten1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Konstanten1.Location = New System.Drawing.Point(3, 3)
        Me.Konstanten1.Margin = New System.Windows.Forms.Padding(2)
        Me.Konstanten1.Name = GetResourceObject(110984)
        Me.Konstanten1.Size = New System.Drawing.Size(351, 254)
        Me.Konstanten1.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Konstanten2)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = GetResourceObject(44050)
        Me.TabPage5.Size = New System.Drawing.Size(357, 260)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = GetResourceObject(111010)
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Constants2
        '
        Me.Konstanten2.ColumnInfo = GetResourceObject(1268)
        Me.Konstanten2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Konstanten2.Location = New System.Drawing.Point(0, 0)
        Me.Konstanten2.Margin = New System.Windows.Forms.Padding(2)
        Me.Konstanten2.Name = GetResourceObject(111034)
        Me.Konstanten2.Size = New System.Drawing.Size(357, 260)
        Me.Konstanten2.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Location = New System.Drawing.Point(373, 4)
        Me.TabControl1.Name = GetResourceObject(1080)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(538, 282)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Daten0)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = GetResourceObject(1106)
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(530, 256)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = GetResourceObject(110842)
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Data0
        '
        Me.Daten0.ColumnInfo = GetResourceObject(1268)
        Me.Daten0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Daten0.Location = New System.Drawing.Point(3, 3)
        Me.Daten0.Margin = New System.Windows.Forms.Padding(2)
        Me.Daten0.Name = GetResourceObject(111060)
        Me.Daten0.Size = New System.Drawing.Size(524, 250)
        Me.Daten0.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Daten1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = GetResourceObject(1332)
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(530, 256)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = GetResourceObject(110900)
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Data1
        '
        Me.Daten1.ColumnInfo = GetResourceObject(1268)
        Me.Daten1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Daten1.Location = New System.Drawing.Point(3, 3)
        Me.Daten1.Margin = New System.Windows.Forms.Padding(2)
        Me.Daten1.Name = GetResourceObject(111076)
        Me.Daten1.Size = New System.Drawing.Size(524, 250)
        Me.Daten1.TabIndex = 0
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Daten2)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = GetResourceObject(111092)
        Me.TabPage7.Size = New System.Drawing.Size(530, 256)
        Me.TabPage7.TabIndex = 2
        Me.TabPage7.Text = GetResourceObject(111112)
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Data2
        '
        Me.Daten2.ColumnInfo = GetResourceObject(1268)
        Me.Daten2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Daten2.Location = New System.Drawing.Point(0, 0)
        Me.Daten2.Margin = New System.Windows.Forms.Padding(2)
        Me.Daten2.Name = GetResourceObject(111136)
        Me.Daten2.Size = New System.Drawing.Size(530, 256)
        Me.Daten2.TabIndex = 0
        '
        'C1Sizer2
        '
        Me.C1Sizer2.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer2.Controls.Add(Me.AddFlow1)
        Me.C1Sizer2.GridDefinition = GetResourceObject(111152)
        Me.C1Sizer2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer2.Location = New System.Drawing.Point(4, 4)
        Me.C1Sizer2.Name = GetResourceObject(4914)
        Me.C1Sizer2.Size = New System.Drawing.Size(365, 282)
        Me.C1Sizer2.TabIndex = 0
        Me.C1Sizer2.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ProdBox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PerBox, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = GetResourceObject(954)
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(357, 64)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'ProdBox
        '
        Me.ProdBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ProdBox.Location = New System.Drawing.Point(181, 6)
        Me.ProdBox.Name = GetResourceObject(111330)
        Me.ProdBox.Size = New System.Drawing.Size(31, 20)
        Me.ProdBox.TabIndex = 0
        '
        'PerBox
        '
        Me.PerBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PerBox.Location = New System.Drawing.Point(181, 38)
        Me.PerBox.Name = GetResourceObject(111348)
        Me.PerBox.Size = New System.Drawing.Size(31, 20)
        Me.PerBox.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = GetResourceObject(32818)
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = GetResourceObject(111364)
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 41)
        Me.Label2.Name = GetResourceObject(41848)
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = GetResourceObject(44182)
        '
        'AddFlow1
        '
        Me.AddFlow1.BackgroundImage = CType(resources.GetObject(GetResourceObject(111402)), System.Drawing.Image)
        Me.AddFlow1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.AddFlow1.Location = New System.Drawing.Point(4, 72)
        Me.AddFlow1.Name = GetResourceObject(32550)
        Me.AddFlow1.Size = New System.Drawing.Size(357, 206)
        Me.AddFlow1.TabIndex = 0
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
        Me.ContextMenuStrip2.Name = GetResourceObject(1414)
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
        '
        'SaveImageMenuItem
        '
        Me.BildSpeichernToolStripMenuItem.Name = GetResourceObject(1452)
        Me.BildSpeichernToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildSpeichernToolStripMenuItem.Text = GetResourceObject(1516)
        '
        'CopyImageMenuItem
        '
        Me.BildKopierenToolStripMenuItem.Name = GetResourceObject(1548)
        Me.BildKopierenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildKopierenToolStripMenuItem.Text = GetResourceObject(1610)
        '
        'PrintImageMenuItem
        '
        Me.BildDruckenToolStripMenuItem.Name = GetResourceObject(1640)
        Me.BildDruckenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BildDruckenToolStripMenuItem.Text = GetResourceObject(1700)
        Me.BildDruckenToolStripMenuItem.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = GetResourceObject(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'CopyMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = GetResourceObject(1766)
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = GetResourceObject(1820)
        '
        'TeXFormatMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = GetResourceObject(1840)
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = GetResourceObject(1920)
        '
        'ExcelSaveMenuItem
        '
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = GetResourceObject(1966)
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = GetResourceObject(2042)
        '
        'PrintMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = GetResourceObject(2088)
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = GetResourceObject(2140)
        '
        'DiagramForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(915, 604)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = GetResourceObject(111454)
        Me.Text = GetResourceObject(111470)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        CType(Me.List1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage9.ResumeLayout(False)
        CType(Me.List20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        CType(Me.List21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage11.ResumeLayout(False)
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.Konstanten0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.Konstanten1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.Konstanten2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.Daten0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.Daten1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        CType(Me.Daten2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
End Namespace
