Namespace PMT
    Partial Class Mehrlos
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' The debugger steps over this method rather than into it.
        ''' </summary>
        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub BuildControls()
            ' The context menus and the error provider are created with this container and are
            ' disposed together with it.
            Me._components = New System.ComponentModel.Container()
            ' These two locals are filled in further down and then handed to FlexChart1, the size
            ' as its cluster size and the series as its only series.
            Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
            ' Series1 stays a local variable. Once it is added to FlexChart1.Series further down,
            ' that collection is the only way to reach it, so other code finds the series through
            ' FlexChart1.Series rather than through a field.
            Dim Series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
            ' The outer sizer holds the three main areas of the form: the header panel C1Sizer2,
            ' the Glsys grid and the tab control.
            Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
            Me.Glsys = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.TabControl1 = New System.Windows.Forms.TabControl()
            Me.TabPage1 = New System.Windows.Forms.TabPage()
            Me.C1Sizer3 = New C1.Win.C1Sizer.C1Sizer()
            Me.List1 = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.TabPage2 = New System.Windows.Forms.TabPage()
            Me.POMGantt1 = New POMGantt()
            Me.TabPage3 = New System.Windows.Forms.TabPage()
            Me.C1Sizer4 = New C1.Win.C1Sizer.C1Sizer()
            Me.FlexChart1 = New C1.Win.Chart.FlexChart()
            Me.C1Sizer2 = New C1.Win.C1Sizer.C1Sizer()
            Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
            Me.LblAnzahlProdukte = New System.Windows.Forms.Label()
            Me.NPbox = New System.Windows.Forms.TextBox()
            Me.Button1 = New System.Windows.Forms.Button()
            Me.Ein = New System.Windows.Forms.TextBox()
            Me.Label2 = New System.Windows.Forms.Label()
            Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.BildSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.BildKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.BildDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.GanttChartSpeichernSvgToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.GanttChartSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.GanttChartKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.GanttChartDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
            Me.ZeichenVergroessernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ZeichenVerkleinernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
            Me.BeispieleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.Beispiel1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.Beispiel2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.Beispiel3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.Beispiel4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
            ' Unlike the context menus and ErrorProvider1, the save dialog is built without
            ' _components, so disposing that container does not dispose it. No dialog properties
            ' are set in this method.
            Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
            Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            ' This is the last construction call. From here on every field used later in this
            ' method exists, so the property blocks below can refer to one another in any order.
            Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            ' Every BeginInit and SuspendLayout here has a matching EndInit or ResumeLayout at the
            ' end of this method. Properties set in between are applied as one batch. A new
            ' control that needs initialization must join both lists, or its settings may be
            ' applied one at a time or never finished.
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.C1Sizer1.SuspendLayout()
            CType(Me.Glsys, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TabControl1.SuspendLayout()
            Me.TabPage1.SuspendLayout()
            CType(Me.C1Sizer3, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.C1Sizer3.SuspendLayout()
            CType(Me.List1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TabPage2.SuspendLayout()
            Me.TabPage3.SuspendLayout()
            CType(Me.C1Sizer4, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.C1Sizer4.SuspendLayout()
            CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.C1Sizer2.SuspendLayout()
            Me.TableLayoutPanel1.SuspendLayout()
            Me.ContextMenuStrip2.SuspendLayout()
            Me.ContextMenuStrip4.SuspendLayout()
            Me.MenuStrip1.SuspendLayout()
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.ContextMenuStrip1.SuspendLayout()
            ' The form is suspended last, so its own layout stays frozen while its two direct
            ' children, C1Sizer1 and MenuStrip1, are added and docked.
            Me.SuspendLayout()
            '
            'C1Sizer1
            '
            Me.C1Sizer1.Controls.Add(Me.Glsys)
            Me.C1Sizer1.Controls.Add(Me.TabControl1)
            Me.C1Sizer1.Controls.Add(Me.C1Sizer2)
            ' Because Dock is Fill, the Location and Size set below only hold until the form first
            ' lays out. Docking then gives the sizer whatever space the top-docked menu strip
            ' leaves.
            Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
            ' The sizer places its children by this grid definition. The Location and Size values
            ' of Glsys, TabControl1 and C1Sizer2 below fit a grid 586 pixels high. C1Sizer2 spans
            ' 4 to 46, Glsys 50 to 244 and TabControl1 248 to 582, with 4 pixel gaps between them.
            Me.C1Sizer1.GridDefinition = GetResourceObject(172374)
            ' NoControl leaves input method editor handling to the sizer's children rather than
            ' setting a state on the container.
            Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
            ' The top offset of 24 equals the menu strip height, and 24 plus the sizer height of
            ' 586 gives the client height of 610.
            Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
            Me.C1Sizer1.Name = GetResourceObject(934)
            Me.C1Sizer1.Size = New System.Drawing.Size(860, 586)
            Me.C1Sizer1.TabIndex = 6
            ' TabStop False keeps the sizer itself out of the Tab key cycle, while its children
            ' with their own TabIndex values still receive focus.
            Me.C1Sizer1.TabStop = False
            '
            'Glsys
            '
            Me.Glsys.ColumnInfo = GetResourceObject(1268)
            ' The width of 852 is the 860 pixel sizer less a 4 pixel gap on each side. C1Sizer2
            ' and TabControl1 use the same width.
            Me.Glsys.Location = New System.Drawing.Point(4, 50)
            Me.Glsys.Margin = New System.Windows.Forms.Padding(2)
            Me.Glsys.Name = GetResourceObject(1318)
            Me.Glsys.Size = New System.Drawing.Size(852, 194)
            ' Inside C1Sizer1 the tab order is C1Sizer2 (0), TabControl1 (1), then Glsys (2).
            ' Focus therefore moves from the header row to the tabs and reaches the grid last,
            ' even though the grid sits between them on screen.
            Me.Glsys.TabIndex = 2
            '
            'TabControl1
            '
            Me.TabControl1.Controls.Add(Me.TabPage1)
            Me.TabControl1.Controls.Add(Me.TabPage2)
            Me.TabControl1.Controls.Add(Me.TabPage3)
            ' Starting at 248 and 334 pixels high, the tab control ends at 582. That leaves the
            ' final 4 pixel gap inside the 586 pixel sizer.
            Me.TabControl1.Location = New System.Drawing.Point(4, 248)
            Me.TabControl1.Name = GetResourceObject(1080)
            Me.TabControl1.SelectedIndex = 0
            Me.TabControl1.Size = New System.Drawing.Size(852, 334)
            Me.TabControl1.TabIndex = 1
            '
            'TabPage1
            '
            Me.TabPage1.Controls.Add(Me.C1Sizer3)
            ' Each page sits 4 pixels in from the tab control's border, below a 22 pixel tab
            ' strip. 852 minus 2 × 4 gives the page width of 844, and 334 minus 22 minus 4 gives
            ' the height of 308.
            Me.TabPage1.Location = New System.Drawing.Point(4, 22)
            Me.TabPage1.Name = GetResourceObject(1106)
            ' The 3 pixel padding insets the fill-docked C1Sizer3 on every side. That is why the
            ' sizer starts at 3,3 and measures 844 − 6 by 308 − 6, that is 838 by 302.
            Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
            Me.TabPage1.Size = New System.Drawing.Size(844, 308)
            Me.TabPage1.TabIndex = 0
            Me.TabPage1.Text = GetResourceObject(4732)
            ' With UseVisualStyleBackColor, the page is drawn with the visual style background
            ' instead of its BackColor whenever visual styles are enabled.
            Me.TabPage1.UseVisualStyleBackColor = True
            '
            'C1Sizer3
            '
            Me.C1Sizer3.Controls.Add(Me.List1)
            Me.C1Sizer3.Dock = System.Windows.Forms.DockStyle.Fill
            Me.C1Sizer3.GridDefinition = GetResourceObject(172662)
            Me.C1Sizer3.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.C1Sizer3.Location = New System.Drawing.Point(3, 3)
            Me.C1Sizer3.Name = GetResourceObject(1248)
            Me.C1Sizer3.Size = New System.Drawing.Size(838, 302)
            Me.C1Sizer3.TabIndex = 1
            Me.C1Sizer3.TabStop = False
            '
            'List1
            '
            Me.List1.ColumnInfo = GetResourceObject(1268)
            ' List1 fills C1Sizer3, so its 838 by 302 equals the sizer's size. A change in the tab
            ' page size passes through the sizer to the grid.
            Me.List1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.List1.Location = New System.Drawing.Point(0, 0)
            Me.List1.Margin = New System.Windows.Forms.Padding(2)
            Me.List1.Name = GetResourceObject(32502)
            Me.List1.Size = New System.Drawing.Size(838, 302)
            Me.List1.TabIndex = 0
            '
            'TabPage2
            '
            Me.TabPage2.Controls.Add(Me.POMGantt1)
            Me.TabPage2.Location = New System.Drawing.Point(4, 22)
            Me.TabPage2.Name = GetResourceObject(1332)
            Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
            Me.TabPage2.Size = New System.Drawing.Size(844, 294)
            Me.TabPage2.TabIndex = 1
            Me.TabPage2.Text = GetResourceObject(20650)
            Me.TabPage2.UseVisualStyleBackColor = True
            '
            'POMGantt1
            '
            Me.POMGantt1.BackColor = GetDefaultBackColor()
            ' Connector lines between Gantt bars are never drawn in this view.
            Me.POMGantt1.ConnectorsVisible = POMGantt.ConnectorVisibility.Never
            Me.POMGantt1.Dock = System.Windows.Forms.DockStyle.Fill
            ' The four date properties start as Double.NaN. Any comparison with NaN, including NaN
            ' = NaN, is False, so code reading these values must use Double.IsNaN to tell an unset
            ' date.
            Me.POMGantt1.EarliestDate = Double.NaN
            Me.POMGantt1.FirstVisibleResource = 1
            Me.POMGantt1.LatestDate = Double.NaN
            Me.POMGantt1.Location = New System.Drawing.Point(3, 3)
            Me.POMGantt1.Margin = New System.Windows.Forms.Padding(0)
            Me.POMGantt1.Name = GetResourceObject(20832)
            Me.POMGantt1.ResourceSpan = 0
            Me.POMGantt1.Size = New System.Drawing.Size(838, 288)
            Me.POMGantt1.SnapToPeriod = True
            Me.POMGantt1.StartDate = Double.NaN
            Me.POMGantt1.TabIndex = 0
            Me.POMGantt1.TimeSpan = Double.NaN
            '
            'TabPage3
            '
            Me.TabPage3.Controls.Add(Me.C1Sizer4)
            Me.TabPage3.Location = New System.Drawing.Point(4, 22)
            Me.TabPage3.Name = GetResourceObject(4622)
            Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
            Me.TabPage3.Size = New System.Drawing.Size(844, 294)
            Me.TabPage3.TabIndex = 2
            Me.TabPage3.Text = GetResourceObject(172784)
            Me.TabPage3.UseVisualStyleBackColor = True
            '
            'C1Sizer4
            '
            Me.C1Sizer4.Controls.Add(Me.FlexChart1)
            Me.C1Sizer4.Dock = System.Windows.Forms.DockStyle.Fill
            Me.C1Sizer4.GridDefinition = GetResourceObject(172826)
            Me.C1Sizer4.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.C1Sizer4.Location = New System.Drawing.Point(3, 3)
            Me.C1Sizer4.Name = GetResourceObject(20798)
            Me.C1Sizer4.Size = New System.Drawing.Size(838, 288)
            Me.C1Sizer4.TabIndex = 1
            Me.C1Sizer4.TabStop = False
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
            ' Each axis holds a reference back to its chart, which is why FlexChart1 must already
            ' exist when these properties are set.
            Me.FlexChart1.AxisX.Chart = Me.FlexChart1
            ' Both axes get no DataSource, no GroupProvider and no PlotAreaName. Neither axis
            ' takes labels or grouping from a source of its own, and both belong to the chart's
            ' default plot area.
            Me.FlexChart1.AxisX.DataSource = Nothing
            Me.FlexChart1.AxisX.GroupProvider = Nothing
            Me.FlexChart1.AxisX.GroupSeparator = C1.Chart.AxisGroupSeparator.None
            Me.FlexChart1.AxisX.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
            Me.FlexChart1.AxisX.GroupVisibilityLevel = 0
            ' With LabelMin and LabelMax False, the axis does not force extra labels at its
            ' minimum and maximum values. Labels appear only at the regular steps.
            Me.FlexChart1.AxisX.LabelMax = False
            Me.FlexChart1.AxisX.LabelMin = False
            Me.FlexChart1.AxisX.PlotAreaName = Nothing
            Me.FlexChart1.AxisX.Position = C1.Chart.Position.Bottom
            ' TimeUnit Day is set on both axes but only matters when an axis shows date values.
            Me.FlexChart1.AxisX.TimeUnit = C1.Chart.TimeUnits.Day
            ' AxisLine False here and MajorTickMarks None below remove the Y axis line and its
            ' ticks. MajorGrid is then the only Y axis element drawn.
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
            ' A Y axis positioned at None draws no axis line or labels. The major grid lines
            ' enabled above still cross the plot area.
            Me.FlexChart1.AxisY.Position = C1.Chart.Position.None
            Me.FlexChart1.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
            ' DataLabel.Position is set to None at the end of this block, so no data labels are
            ' drawn. The angle, border, content and overlap settings only matter once another
            ' position is chosen.
            Me.FlexChart1.DataLabel.Angle = 0
            Me.FlexChart1.DataLabel.Border = False
            Me.FlexChart1.DataLabel.ConnectingLine = False
            Me.FlexChart1.DataLabel.Content = Nothing
            Me.FlexChart1.DataLabel.ContentOptions = C1.Chart.ContentOptions.Trim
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
            ' The legend sits to the left of the plot area. With Orientation Auto, the chart
            ' chooses the direction of the legend items from that position.
            Me.FlexChart1.Legend.Position = C1.Chart.Position.Left
            Me.FlexChart1.Legend.Reversed = False
            Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
            Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
            Me.FlexChart1.Legend.Title = Nothing
            Me.FlexChart1.Location = New System.Drawing.Point(0, 0)
            Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
            Me.FlexChart1.Name = GetResourceObject(1352)
            ' Percentage makes the 70 below a share of each category slot rather than a width in
            ' pixels.
            ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
            ElementSize1.Value = 70.0R
            ' Bars take 70 percent of each category slot. With a slot 100 pixels wide, a bar group
            ' is 70 pixels wide and 30 pixels are left as the gap.
            Me.FlexChart1.Options.ClusterSize = ElementSize1
            Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
            Me.FlexChart1.SelectedSeries = Nothing
            Me.FlexChart1.SelectionStyle.StrokeColor = GetDefaultStrokeColor()
            Series1.DataLabel = Nothing
            Series1.Name = GetResourceObject(1376)
            Series1.StackingGroup = -1
            ' The suffix ! makes 2.0 a Single literal, which is the type StrokeWidth takes.
            Series1.Style.StrokeWidth = 2.0!
            Series1.Tooltip = Nothing
            ' Series1 is added without any data or binding. The chart shows an empty plot until
            ' data is assigned to it, and the series name set above is what the left-hand legend
            ' lists.
            Me.FlexChart1.Series.Add(Series1)
            Me.FlexChart1.Size = New System.Drawing.Size(838, 288)
            Me.FlexChart1.TabIndex = 1
            ' Name and Text both come from argument 1352, so the chart's Text matches its Name
            ' entry.
            Me.FlexChart1.Text = GetResourceObject(1352)
            ' ToolTip.Content is the template from which the chart builds the tooltip shown when
            ' the pointer is over a data point.
            Me.FlexChart1.ToolTip.Content = GetResourceObject(1396)
            '
            'C1Sizer2
            '
            Me.C1Sizer2.Controls.Add(Me.TableLayoutPanel1)
            ' C1Sizer2 has its own grid definition. Its one child, TableLayoutPanel1, is docked to
            ' fill it.
            Me.C1Sizer2.GridDefinition = GetResourceObject(172948)
            Me.C1Sizer2.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.C1Sizer2.Location = New System.Drawing.Point(4, 4)
            Me.C1Sizer2.Name = GetResourceObject(4914)
            Me.C1Sizer2.Size = New System.Drawing.Size(852, 42)
            Me.C1Sizer2.TabIndex = 0
            Me.C1Sizer2.TabStop = False
            '
            'TableLayoutPanel1
            '
            Me.TableLayoutPanel1.ColumnCount = 6
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            ' Column 2 has no control and a fixed width of 20 pixels, so it only separates the
            ' entry box from the button. NPbox ends at 97 + 50 = 147, plus a 3 pixel margin gives
            ' 150, and the 20 pixel column brings that to 170. With its own 3 pixel margin,
            ' Button1 starts at 173.
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            ' Each Add call places one control into a cell of row 0, given as column then row.
            ' Column 2 receives no control.
            Me.TableLayoutPanel1.Controls.Add(Me.LblAnzahlProdukte, 0, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.NPbox, 1, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
            ' Ein and Label2 keep their columns 4 and 5 even while hidden. Shown at run time, they
            ' appear to the right of the button in that order.
            Me.TableLayoutPanel1.Controls.Add(Me.Ein, 4, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.Label2, 5, 0)
            ' Dock Fill gives the panel the full 852 by 42 of C1Sizer2, matching the Size set
            ' below.
            Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
            Me.TableLayoutPanel1.Name = GetResourceObject(954)
            ' RowCount 2 matches the two RowStyles that follow.
            Me.TableLayoutPanel1.RowCount = 2
            ' The first row is 36 pixels because Button1 is 30 high with a 3 pixel margin above
            ' and below. The second row holds no control.
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
            ' The two rows add up to 36 + 20 = 56 pixels, while the panel is 42 high. Only the
            ' first 6 pixels of this row lie inside the panel.
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
            Me.TableLayoutPanel1.Size = New System.Drawing.Size(852, 42)
            Me.TableLayoutPanel1.TabIndex = 4
            '
            'LblAnzahlProdukte
            '
            Me.LblAnzahlProdukte.Anchor = System.Windows.Forms.AnchorStyles.Left
            ' With AutoSize the label is 88 wide. Column 0 is therefore 3 + 88 + 3 = 94 pixels,
            ' and NPbox in column 1 starts at 94 + 3 = 97.
            Me.LblAnzahlProdukte.AutoSize = True
            Me.LblAnzahlProdukte.Location = New System.Drawing.Point(3, 11)
            Me.LblAnzahlProdukte.Name = GetResourceObject(992)
            Me.LblAnzahlProdukte.Size = New System.Drawing.Size(88, 13)
            Me.LblAnzahlProdukte.TabIndex = 0
            Me.LblAnzahlProdukte.Text = GetResourceObject(1030)
            '
            'NPbox
            '
            Me.NPbox.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.NPbox.Location = New System.Drawing.Point(97, 8)
            Me.NPbox.Name = GetResourceObject(1066)
            Me.NPbox.Size = New System.Drawing.Size(50, 20)
            ' Tab order in the panel runs LblAnzahlProdukte 0, NPbox 1, Label2 2, Ein 3, Button1
            ' 4. When Ein is shown, it receives focus before Button1 even though it sits to the
            ' button's right.
            Me.NPbox.TabIndex = 1
            '
            'Button1
            '
            Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.Button1.Location = New System.Drawing.Point(173, 3)
            Me.Button1.Name = GetResourceObject(5022)
            ' Button1 is 194 wide and ends at 173 + 194 = 367. Its 3 pixel right margin plus Ein's
            ' 3 pixel left margin put Ein at 373.
            Me.Button1.Size = New System.Drawing.Size(194, 30)
            Me.Button1.TabIndex = 4
            Me.Button1.Text = GetResourceObject(32438)
            Me.Button1.UseVisualStyleBackColor = True
            '
            'Ein
            '
            Me.Ein.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.Ein.Location = New System.Drawing.Point(373, 8)
            Me.Ein.Name = GetResourceObject(173070)
            ' Ein ends at 373 + 50 = 423, and the two 3 pixel margins place Label2 at 429.
            Me.Ein.Size = New System.Drawing.Size(50, 20)
            Me.Ein.TabIndex = 3
            Me.Ein.Visible = False
            '
            'Label2
            '
            Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.Label2.AutoSize = True
            Me.Label2.Location = New System.Drawing.Point(429, 11)
            Me.Label2.Name = GetResourceObject(41848)
            ' Label2 is 173 wide, so it ends at 602 and leaves 250 pixels of the 852 pixel panel
            ' free.
            Me.Label2.Size = New System.Drawing.Size(173, 13)
            Me.Label2.TabIndex = 2
            Me.Label2.Text = GetResourceObject(173080)
            Me.Label2.Visible = False
            '
            'ContextMenuStrip2
            '
            Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
            Me.ContextMenuStrip2.Name = GetResourceObject(1414)
            ' The height of 70 is three 22 pixel rows plus 4 pixels of frame, 3 × 22 + 4. It still
            ' counts the print entry hidden below.
            Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
            '
            'BildSpeichernToolStripMenuItem
            '
            Me.BildSpeichernToolStripMenuItem.Name = GetResourceObject(1452)
            Me.BildSpeichernToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.BildSpeichernToolStripMenuItem.Text = GetResourceObject(1516)
            '
            'BildKopierenToolStripMenuItem
            '
            Me.BildKopierenToolStripMenuItem.Name = GetResourceObject(1548)
            Me.BildKopierenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.BildKopierenToolStripMenuItem.Text = GetResourceObject(1610)
            '
            'BildDruckenToolStripMenuItem
            '
            Me.BildDruckenToolStripMenuItem.Name = GetResourceObject(1640)
            Me.BildDruckenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.BildDruckenToolStripMenuItem.Text = GetResourceObject(1700)
            ' A hidden entry stays in the Items collection, so setting Visible back to True shows
            ' it again without rebuilding the menu.
            Me.BildDruckenToolStripMenuItem.Visible = False
            '
            'ContextMenuStrip4
            '
            Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GanttChartSpeichernSvgToolStripMenuItem, Me.GanttChartSpeichernToolStripMenuItem, Me.GanttChartKopierenToolStripMenuItem, Me.GanttChartDruckenToolStripMenuItem, Me.ToolStripSeparator1, Me.ZeichenVergroessernToolStripMenuItem, Me.ZeichenVerkleinernToolStripMenuItem})
            Me.ContextMenuStrip4.Name = GetResourceObject(20854)
            ' The height of 142 is six 22 pixel entries plus the 6 pixel separator plus 4, that is
            ' 6 × 22 + 6 + 4. The width of 241 is one pixel more than the 240 pixel entries.
            Me.ContextMenuStrip4.Size = New System.Drawing.Size(241, 142)
            '
            'GanttChartSpeichernSvgToolStripMenuItem
            '
            Me.GanttChartSpeichernSvgToolStripMenuItem.Name = GetResourceObject(20892)
            Me.GanttChartSpeichernSvgToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
            Me.GanttChartSpeichernSvgToolStripMenuItem.Text = GetResourceObject(173150)
            '
            'GanttChartSpeichernToolStripMenuItem
            '
            Me.GanttChartSpeichernToolStripMenuItem.Name = GetResourceObject(21004)
            Me.GanttChartSpeichernToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
            Me.GanttChartSpeichernToolStripMenuItem.Text = GetResourceObject(21080)
            '
            'GanttChartKopierenToolStripMenuItem
            '
            Me.GanttChartKopierenToolStripMenuItem.Name = GetResourceObject(21146)
            Me.GanttChartKopierenToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
            Me.GanttChartKopierenToolStripMenuItem.Text = GetResourceObject(21220)
            '
            'GanttChartDruckenToolStripMenuItem
            '
            Me.GanttChartDruckenToolStripMenuItem.Name = GetResourceObject(21266)
            Me.GanttChartDruckenToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
            Me.GanttChartDruckenToolStripMenuItem.Text = GetResourceObject(21338)
            '
            'ToolStripSeparator1
            '
            Me.ToolStripSeparator1.Name = GetResourceObject(21382)
            ' The separator's 6 pixel height is the part of the menu height above that is not made
            ' of 22 pixel rows.
            Me.ToolStripSeparator1.Size = New System.Drawing.Size(237, 6)
            '
            'ZeichenVergroessernToolStripMenuItem
            '
            Me.ZeichenVergroessernToolStripMenuItem.Name = GetResourceObject(21422)
            Me.ZeichenVergroessernToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
            Me.ZeichenVergroessernToolStripMenuItem.Text = GetResourceObject(21494)
            '
            'ZeichenVerkleinernToolStripMenuItem
            '
            Me.ZeichenVerkleinernToolStripMenuItem.Name = GetResourceObject(21536)
            Me.ZeichenVerkleinernToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
            Me.ZeichenVerkleinernToolStripMenuItem.Text = GetResourceObject(21610)
            '
            'MenuStrip1
            '
            Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeispieleToolStripMenuItem, Me.EndeToolStripMenuItem})
            Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
            Me.MenuStrip1.Name = GetResourceObject(58)
            Me.MenuStrip1.Size = New System.Drawing.Size(860, 24)
            Me.MenuStrip1.TabIndex = 2
            ' Name and Text both use argument 58, so the strip's Text matches its Name entry.
            Me.MenuStrip1.Text = GetResourceObject(58)
            '
            'BeispieleToolStripMenuItem
            '
            Me.BeispieleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Beispiel1ToolStripMenuItem, Me.Beispiel2ToolStripMenuItem, Me.Beispiel3ToolStripMenuItem, Me.Beispiel4ToolStripMenuItem})
            Me.BeispieleToolStripMenuItem.Name = GetResourceObject(290)
            Me.BeispieleToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
            Me.BeispieleToolStripMenuItem.Text = GetResourceObject(32048)
            '
            'Beispiel1ToolStripMenuItem
            '
            Me.Beispiel1ToolStripMenuItem.Name = GetResourceObject(370)
            Me.Beispiel1ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
            Me.Beispiel1ToolStripMenuItem.Text = GetResourceObject(426)
            '
            'Beispiel2ToolStripMenuItem
            '
            Me.Beispiel2ToolStripMenuItem.Name = GetResourceObject(452)
            Me.Beispiel2ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
            Me.Beispiel2ToolStripMenuItem.Text = GetResourceObject(508)
            '
            'Beispiel3ToolStripMenuItem
            '
            Me.Beispiel3ToolStripMenuItem.Name = GetResourceObject(534)
            Me.Beispiel3ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
            Me.Beispiel3ToolStripMenuItem.Text = GetResourceObject(590)
            '
            'Beispiel4ToolStripMenuItem
            '
            Me.Beispiel4ToolStripMenuItem.Name = GetResourceObject(19622)
            Me.Beispiel4ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
            Me.Beispiel4ToolStripMenuItem.Text = GetResourceObject(19678)
            '
            'EndeToolStripMenuItem
            '
            Me.EndeToolStripMenuItem.Name = GetResourceObject(696)
            Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
            Me.EndeToolStripMenuItem.Text = GetResourceObject(27348)
            '
            'ErrorProvider1
            '
            Me.ErrorProvider1.ContainerControl = Me
            '
            'ContextMenuStrip1
            '
            Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
            Me.ContextMenuStrip1.Name = GetResourceObject(1728)
            ' These items carry no images, so the image margin is turned off and the menu stays
            ' narrow.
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
            'Mehrlos
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            ' The client height of 610 is the 24 pixel menu strip plus the 586 pixel sizer.
            Me.ClientSize = New System.Drawing.Size(860, 610)
            ' The menu strip is added after the fill-docked sizer, so it sits further back in the
            ' z-order and is docked first. That gives it the top 24 pixels before C1Sizer1 fills
            ' the rest. Reversing these two Add calls lets the sizer cover the menu area.
            Me.Controls.Add(Me.C1Sizer1)
            Me.Controls.Add(Me.MenuStrip1)
            ' MainMenuStrip names the strip that the form treats as its main menu.
            Me.MainMenuStrip = Me.MenuStrip1
            Me.Name = GetResourceObject(173184)
            Me.Text = GetResourceObject(173202)
            ' EndInit and ResumeLayout(False) run in the same order as the opening calls. Layout
            ' is passed False so that nothing is laid out until the PerformLayout calls below,
            ' when every control has its final settings.
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.C1Sizer1.ResumeLayout(False)
            CType(Me.Glsys, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TabControl1.ResumeLayout(False)
            Me.TabPage1.ResumeLayout(False)
            CType(Me.C1Sizer3, System.ComponentModel.ISupportInitialize).EndInit()
            Me.C1Sizer3.ResumeLayout(False)
            CType(Me.List1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TabPage2.ResumeLayout(False)
            Me.TabPage3.ResumeLayout(False)
            CType(Me.C1Sizer4, System.ComponentModel.ISupportInitialize).EndInit()
            Me.C1Sizer4.ResumeLayout(False)
            ' FlexChart1's EndInit is where the batched animation, axis, label, legend and series
            ' settings are applied together.
            CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).EndInit()
            Me.C1Sizer2.ResumeLayout(False)
            Me.TableLayoutPanel1.ResumeLayout(False)
            Me.TableLayoutPanel1.PerformLayout()
            Me.ContextMenuStrip2.ResumeLayout(False)
            Me.ContextMenuStrip4.ResumeLayout(False)
            Me.MenuStrip1.ResumeLayout(False)
            Me.MenuStrip1.PerformLayout()
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ContextMenuStrip1.ResumeLayout(False)
            ' The form's own ResumeLayout comes last, matching its SuspendLayout, which was the
            ' last of the opening calls.
            Me.ResumeLayout(False)
            ' A single layout pass for the whole form runs here, after the table panel and menu
            ' strip have already laid out their own children.
            Me.PerformLayout()
        End Sub

    End Class
End Namespace
