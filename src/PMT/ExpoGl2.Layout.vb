' Builds the ExpoGl2 window and its whole control tree: a top menu, a sizer that fills the rest of
' the form with a parameter panel, two C1FlexGrid tables and two FlexChart charts, plus context
' menus for charts and grids and an ErrorProvider for the form. BuildChartLayout first creates
' every component, then suspends layout and begins initialisation on the containers and the
' ISupportInitialize controls. It then sets each control's properties, adds children to their
' parents and adds the top-level containers to the form. Last, it ends initialisation and resumes
' layout in matching order. Every Name and Text string comes from GetFactoryItem by integer key,
' and some keys are shared between controls.
Namespace PMT
Partial Public Class ExpoGl2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The debugger steps over this method instead of into it, so breakpoints set inside it are
    ''' still honoured but single-stepping skips the long run of property assignments.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub BuildChartLayout()
        ' The container created here owns the two context menus and the ErrorProvider, which take
        ' it in their constructors. It must exist before those constructors run, so it is created
        ' first.
        Me._components = New System.ComponentModel.Container()
        ' Each chart gets its own ElementSize and Series object, built here and filled in later.
        ' Two charts never share one instance.
        Dim elementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim series1 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        Dim elementSize2 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim series2 As C1.Win.Chart.Series = New C1.Win.Chart.Series()
        ' The dialogs are not parented to the form. SaveFileDialog1 gets no properties in this
        ' method, and OpenFileDialog1 only gets an initial FileName.
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.C1Sizer2 = New C1.Win.C1Sizer.C1Sizer()
        Me.Grid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.FlexChart2 = New C1.Win.Chart.FlexChart()
        Me.FlexChart1 = New C1.Win.Chart.FlexChart()
        Me.Grid2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.BinZeroTextBox = New System.Windows.Forms.TextBox()
        Me.AlphaLabel = New System.Windows.Forms.Label()
        Me.AxisSectionLabel = New System.Windows.Forms.Label()
        Me.AlphaTextBox = New System.Windows.Forms.TextBox()
        Me.ObservationLabel = New System.Windows.Forms.Label()
        Me.YtTextBox = New System.Windows.Forms.TextBox()
        Me.BinOneTextBox = New System.Windows.Forms.TextBox()
        Me.SlopeLabel = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        ' Passing the container registers the menu as one of the form's components rather than as
        ' a child control, so it is not placed in any Controls collection below.
        Me.ChartContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.SaveImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TexClipboardMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        ' The ErrorProvider is registered with the same container as the context menus. Later it
        ' is tied to this form through ContainerControl, so error icons appear next to controls on
        ' this form.
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        ' OptionsMenuItem is created after the other menu items, but only its object has to exist
        ' before MenuStrip1.Items.AddRange. It is placed between File and Exit there, and its own
        ' properties are set near the end.
        Me.OptionsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BinWidthPlusMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BinWidthMinusMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        ' Each SuspendLayout and BeginInit here is paired with a ResumeLayout or EndInit at the
        ' end of the method. Property changes are batched until then, so the sizers and charts do
        ' not lay out or render against half-set values. Removing a pair, or adding a control
        ' without one, can cause repeated intermediate layouts.
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer2.SuspendLayout()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlexChart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ChartContextMenu.SuspendLayout()
        Me.GridContextMenu.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = GetFactoryItem(5114)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.OptionsMenuItem, Me.ExitMenuItem})
        ' The strip is 24 pixels high, and C1Sizer1 starts at y = 24. The 662-pixel client height
        ' is therefore 24 for the menu plus 638 for the sizer.
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = GetFactoryItem(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(1131, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = GetFactoryItem(58)
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenMenuItem, Me.SaveMenuItem})
        Me.FileMenuItem.Name = GetFactoryItem(82)
        Me.FileMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.FileMenuItem.Text = GetFactoryItem(130)
        '
        'OpenMenuItem
        '
        Me.OpenMenuItem.Name = GetFactoryItem(146)
        Me.OpenMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.OpenMenuItem.Text = GetFactoryItem(196)
        '
        'SaveMenuItem
        '
        Me.SaveMenuItem.Name = GetFactoryItem(212)
        Me.SaveMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SaveMenuItem.Text = GetFactoryItem(268)
        ' Save stays in the File drop-down but is hidden, so only Open is visible there until code
        ' sets Visible to True.
        Me.SaveMenuItem.Visible = False
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Name = GetFactoryItem(696)
        Me.ExitMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.ExitMenuItem.Text = GetFactoryItem(742)
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.C1Sizer2)
        ' C1Sizer1 holds five children. Their placement comes from the GridDefinition string set
        ' below, not only from the Location values. The recorded positions form two columns: x = 4
        ' with width 400, and x = 408 with width 719.
        Me.C1Sizer1.Controls.Add(Me.FlexChart2)
        Me.C1Sizer1.Controls.Add(Me.FlexChart1)
        Me.C1Sizer1.Controls.Add(Me.Grid2)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        ' Fill docking makes the sizer take whatever client area the top-docked menu leaves. At
        ' the recorded size that is 1131 by 638.
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        ' The sizer's row and column layout is read from this string. Editing the child bounds
        ' below without matching it can make the sizer move them back.
        Me.C1Sizer1.GridDefinition = GetFactoryItem(56346)
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        ' The recorded geometry has 4-pixel gutters. The left column starts at 4, and 4 + 400 + 4
        ' = 408 for the right column. The right column ends at 408 + 719 = 1127, leaving a 4-pixel
        ' margin inside the 1131 width.
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = GetFactoryItem(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(1131, 638)
        Me.C1Sizer1.TabIndex = 4
        Me.C1Sizer1.TabStop = False
        '
        'C1Sizer2
        '
        Me.C1Sizer2.Controls.Add(Me.Grid1)
        ' C1Sizer2 exists only to hold Grid1 in the middle-left cell. It has its own grid
        ' definition, and the grid fills it.
        Me.C1Sizer2.GridDefinition = GetFactoryItem(56630)
        ' The middle-left cell sits below TableLayoutPanel1 in the recorded layout. The panel ends
        ' at 4 + 188 = 192, and a 4-pixel gap gives y = 196.
        Me.C1Sizer2.Location = New System.Drawing.Point(4, 196)
        Me.C1Sizer2.Name = GetFactoryItem(4914)
        Me.C1Sizer2.Size = New System.Drawing.Size(400, 217)
        Me.C1Sizer2.TabIndex = 9
        Me.C1Sizer2.Text = GetFactoryItem(4914)
        '
        'Grid1
        '
        Me.Grid1.ColumnInfo = GetFactoryItem(1268)
        ' Fill docking makes Grid1 track its sizer's size. That is why its 400 by 217 size equals
        ' C1Sizer2's size.
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid1.Location = New System.Drawing.Point(0, 0)
        Me.Grid1.Margin = New System.Windows.Forms.Padding(2)
        Me.Grid1.Name = GetFactoryItem(31264)
        Me.Grid1.Size = New System.Drawing.Size(400, 217)
        Me.Grid1.TabIndex = 5
        '
        'FlexChart2
        '
        Me.FlexChart2.AnimationLoad.Direction = C1.Chart.AnimationDirection.Y
        Me.FlexChart2.AnimationLoad.Duration = 400
        Me.FlexChart2.AnimationLoad.Easing = C1.Chart.Easing.Linear
        Me.FlexChart2.AnimationLoad.Type = C1.Chart.AnimationType.All
        ' With AnimationSettings set to None, the load and update durations and easing above
        ' describe animations that are not switched on by this method.
        Me.FlexChart2.AnimationSettings = C1.Chart.AnimationSettings.None
        Me.FlexChart2.AnimationUpdate.Duration = 400
        Me.FlexChart2.AnimationUpdate.Easing = C1.Chart.Easing.Linear
        Me.FlexChart2.AnimationUpdate.Type = C1.Chart.AnimationType.All
        Me.FlexChart2.AxisX.Chart = Me.FlexChart2
        Me.FlexChart2.AxisX.DataSource = Nothing
        Me.FlexChart2.AxisX.GroupProvider = Nothing
        Me.FlexChart2.AxisX.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.FlexChart2.AxisX.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
        Me.FlexChart2.AxisX.GroupVisibilityLevel = 0
        Me.FlexChart2.AxisX.LabelMax = False
        Me.FlexChart2.AxisX.LabelMin = False
        Me.FlexChart2.AxisX.PlotAreaName = Nothing
        Me.FlexChart2.AxisX.Position = C1.Chart.Position.Bottom
        Me.FlexChart2.AxisX.TimeUnit = C1.Chart.TimeUnits.Day
        ' The Y axis has no axis line and no tick marks, but keeps major gridlines. Values are
        ' read against horizontal grid rules rather than a drawn axis.
        Me.FlexChart2.AxisY.AxisLine = False
        Me.FlexChart2.AxisY.Chart = Me.FlexChart2
        Me.FlexChart2.AxisY.DataSource = Nothing
        Me.FlexChart2.AxisY.GroupProvider = Nothing
        Me.FlexChart2.AxisY.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.FlexChart2.AxisY.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
        Me.FlexChart2.AxisY.GroupVisibilityLevel = 0
        Me.FlexChart2.AxisY.LabelMax = False
        Me.FlexChart2.AxisY.LabelMin = False
        Me.FlexChart2.AxisY.MajorGrid = True
        Me.FlexChart2.AxisY.MajorTickMarks = C1.Chart.TickMark.None
        Me.FlexChart2.AxisY.PlotAreaName = Nothing
        Me.FlexChart2.AxisY.Position = C1.Chart.Position.Left
        Me.FlexChart2.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
        Me.FlexChart2.DataLabel.Angle = 0
        Me.FlexChart2.DataLabel.Border = False
        Me.FlexChart2.DataLabel.ConnectingLine = False
        Me.FlexChart2.DataLabel.Content = Nothing
        Me.FlexChart2.DataLabel.ContentOptions = C1.Chart.ContentOptions.WordWrap
        Me.FlexChart2.DataLabel.MaxAutoLabels = 100
        Me.FlexChart2.DataLabel.MaxLines = 0
        Me.FlexChart2.DataLabel.MaxWidth = 0
        Me.FlexChart2.DataLabel.Offset = 0
        Me.FlexChart2.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Show
        Me.FlexChart2.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OverlapDataPoints
        ' Data labels are positioned as None, so no point labels are drawn even though wrap,
        ' overlap and auto-label limits are configured.
        Me.FlexChart2.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.FlexChart2.Legend.ItemMaxWidth = 0
        Me.FlexChart2.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart2.Legend.Position = C1.Chart.Position.Top
        Me.FlexChart2.Legend.Reversed = False
        Me.FlexChart2.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart2.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart2.Legend.Title = Nothing
        Me.FlexChart2.Location = New System.Drawing.Point(4, 417)
        Me.FlexChart2.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart2.Name = GetFactoryItem(27590)
        ' ClusterSize of 70 percent sets how much of each category slot a cluster of bars may
        ' occupy on chart types that use clusters.
        elementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        elementSize1.Value = 70.0R
        Me.FlexChart2.Options.ClusterSize = elementSize1
        Me.FlexChart2.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart2.SelectedSeries = Nothing
        ' The selection outline colour comes from GetDefaultColor when the layout is built, not
        ' from a fixed literal.
        Me.FlexChart2.SelectionStyle.StrokeColor = GetDefaultColor()
        series1.DataLabel = Nothing
        series1.Name = GetFactoryItem(1376)
        ' A stacking group of -1 keeps the series out of any stacking group. Its StrokeWidth of
        ' 2.0 is a Single, as the ! suffix shows.
        series1.StackingGroup = -1
        series1.Style.StrokeWidth = 2.0!
        series1.Tooltip = Nothing
        Me.FlexChart2.Series.Add(series1)
        Me.FlexChart2.Size = New System.Drawing.Size(400, 217)
        Me.FlexChart2.TabIndex = 8
        Me.FlexChart2.Text = GetFactoryItem(27590)
        ' Both charts use the same series-name key and the same tooltip-content key, so changing
        ' either string changes both charts.
        Me.FlexChart2.ToolTip.Content = GetFactoryItem(1396)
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
        Me.FlexChart1.Legend.ItemMaxWidth = 0
        Me.FlexChart1.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.FlexChart1.Legend.Position = C1.Chart.Position.Top
        Me.FlexChart1.Legend.Reversed = False
        Me.FlexChart1.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.FlexChart1.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.FlexChart1.Legend.Title = Nothing
        ' FlexChart1 is the large chart on the right. Its height of 438 spans two left-hand rows:
        ' 196 + 438 = 634, the same bottom edge as FlexChart2 at 417 + 217 = 634.
        Me.FlexChart1.Location = New System.Drawing.Point(408, 196)
        Me.FlexChart1.Margin = New System.Windows.Forms.Padding(10)
        Me.FlexChart1.Name = GetFactoryItem(1352)
        elementSize2.SizeType = C1.Chart.ElementSizeType.Percentage
        elementSize2.Value = 70.0R
        Me.FlexChart1.Options.ClusterSize = elementSize2
        Me.FlexChart1.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.FlexChart1.SelectedSeries = Nothing
        Me.FlexChart1.SelectionStyle.StrokeColor = GetDefaultColor()
        series2.DataLabel = Nothing
        series2.Name = GetFactoryItem(1376)
        series2.StackingGroup = -1
        series2.Style.StrokeWidth = 2.0!
        series2.Tooltip = Nothing
        Me.FlexChart1.Series.Add(series2)
        Me.FlexChart1.Size = New System.Drawing.Size(719, 438)
        Me.FlexChart1.TabIndex = 7
        Me.FlexChart1.Text = GetFactoryItem(1352)
        Me.FlexChart1.ToolTip.Content = GetFactoryItem(1396)
        '
        'Grid2
        '
        Me.Grid2.ColumnInfo = GetFactoryItem(1268)
        ' Grid2 uses the same ColumnInfo key as Grid1, so both grids start with the same column
        ' setup. Unlike Grid1 it has no Dock setting and relies on the sizer for its bounds.
        Me.Grid2.Location = New System.Drawing.Point(408, 4)
        Me.Grid2.Margin = New System.Windows.Forms.Padding(2)
        Me.Grid2.Name = GetFactoryItem(20636)
        Me.Grid2.Size = New System.Drawing.Size(719, 188)
        Me.Grid2.TabIndex = 6
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        ' A ColumnStyle built with no arguments sizes its column automatically. Column 0 therefore
        ' fits the widest label, and column 1 fits the 50-pixel text boxes.
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        ' The third column is a fixed 20-pixel spacer between the input column and the button.
        ' This puts Button1 at x = 122 + 56 + 20 + 3 = 201.
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        ' Column 0 holds labels and column 1 holds text boxes, one pair per row 0 to 3. Row 0
        ' holds Alpha, row 1 BinZero, row 2 BinOne and row 3 Yt. Column 4 and row 4 receive no
        ' controls.
        Me.TableLayoutPanel1.Controls.Add(Me.BinZeroTextBox, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.AlphaLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.AxisSectionLabel, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.AlphaTextBox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ObservationLabel, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.YtTextBox, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.BinOneTextBox, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.SlopeLabel, 0, 2)
        ' Button1 sits in column 3, next to the first two rows. Its row span is set to 2 further
        ' down.
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = GetFactoryItem(954)
        Me.TableLayoutPanel1.RowCount = 5
        ' The first four rows are a fixed 36 pixels each, so their tops are at 0, 36, 72 and 108.
        ' The fifth row sizes automatically.
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(400, 188)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'BinZeroTextBox
        '
        Me.BinZeroTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        ' Left anchoring centres each control vertically in its 36-pixel row. A 20-pixel box gets
        ' (36 - 20) / 2 = 8, and in row 1 that gives y = 36 + 8 = 44. The x of 125 is column 0's
        ' width, the 116-pixel widest label plus 3 + 3 margin = 122, plus this box's 3-pixel
        ' margin.
        Me.BinZeroTextBox.Location = New System.Drawing.Point(125, 44)
        Me.BinZeroTextBox.Name = GetFactoryItem(56724)
        Me.BinZeroTextBox.Size = New System.Drawing.Size(50, 20)
        Me.BinZeroTextBox.TabIndex = 4
        '
        'AlphaLabel
        '
        Me.AlphaLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.AlphaLabel.AutoSize = True
        ' A 13-pixel label centred in a 36-pixel row lands at (36 - 13) / 2 = 11, rounded down
        ' from 11.5. The labels below therefore sit at 47, 83 and 119.
        Me.AlphaLabel.Location = New System.Drawing.Point(3, 11)
        Me.AlphaLabel.Name = GetFactoryItem(56740)
        Me.AlphaLabel.Size = New System.Drawing.Size(37, 13)
        Me.AlphaLabel.TabIndex = 0
        Me.AlphaLabel.Text = GetFactoryItem(56760)
        '
        'AxisSectionLabel
        '
        Me.AxisSectionLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.AxisSectionLabel.AutoSize = True
        Me.AxisSectionLabel.Location = New System.Drawing.Point(3, 47)
        Me.AxisSectionLabel.Name = GetFactoryItem(56778)
        Me.AxisSectionLabel.Size = New System.Drawing.Size(116, 13)
        Me.AxisSectionLabel.TabIndex = 1
        Me.AxisSectionLabel.Text = GetFactoryItem(56818)
        '
        'AlphaTextBox
        '
        Me.AlphaTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.AlphaTextBox.Location = New System.Drawing.Point(125, 8)
        Me.AlphaTextBox.Name = GetFactoryItem(56868)
        Me.AlphaTextBox.Size = New System.Drawing.Size(50, 20)
        Me.AlphaTextBox.TabIndex = 3
        '
        'ObservationLabel
        '
        Me.ObservationLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ObservationLabel.AutoSize = True
        Me.ObservationLabel.Location = New System.Drawing.Point(3, 119)
        Me.ObservationLabel.Name = GetFactoryItem(56882)
        Me.ObservationLabel.Size = New System.Drawing.Size(109, 13)
        Me.ObservationLabel.TabIndex = 2
        Me.ObservationLabel.Text = GetFactoryItem(56924)
        '
        'YtTextBox
        '
        Me.YtTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.YtTextBox.Location = New System.Drawing.Point(125, 116)
        Me.YtTextBox.Name = GetFactoryItem(56968)
        Me.YtTextBox.Size = New System.Drawing.Size(50, 20)
        Me.YtTextBox.TabIndex = 5
        '
        'BinOneTextBox
        '
        Me.BinOneTextBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BinOneTextBox.Location = New System.Drawing.Point(125, 80)
        Me.BinOneTextBox.Name = GetFactoryItem(56976)
        Me.BinOneTextBox.Size = New System.Drawing.Size(50, 20)
        ' Tab order follows TabIndex, not grid position. The text boxes are visited as Alpha (3),
        ' BinZero (4), Yt (5), then Button1 (6), then BinOne (8).
        Me.BinOneTextBox.TabIndex = 8
        '
        'SlopeLabel
        '
        Me.SlopeLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SlopeLabel.AutoSize = True
        Me.SlopeLabel.Location = New System.Drawing.Point(3, 83)
        Me.SlopeLabel.Name = GetFactoryItem(56992)
        Me.SlopeLabel.Size = New System.Drawing.Size(79, 13)
        Me.SlopeLabel.TabIndex = 9
        Me.SlopeLabel.Text = GetFactoryItem(57018)
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(201, 3)
        Me.Button1.Name = GetFactoryItem(5022)
        ' SetRowSpan is the panel's extender property on its child, so the 30-pixel button gets a
        ' 72-pixel cell covering rows 0 and 1.
        Me.TableLayoutPanel1.SetRowSpan(Me.Button1, 2)
        Me.Button1.Size = New System.Drawing.Size(100, 30)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = GetFactoryItem(672)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ChartContextMenu
        '
        Me.ChartContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveImageMenuItem, Me.CopyImageMenuItem, Me.PrintImageMenuItem})
        Me.ChartContextMenu.Name = GetFactoryItem(1414)
        Me.ChartContextMenu.Size = New System.Drawing.Size(149, 70)
        '
        'SaveImageMenuItem
        '
        Me.SaveImageMenuItem.Name = GetFactoryItem(1452)
        Me.SaveImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SaveImageMenuItem.Text = GetFactoryItem(1516)
        '
        'CopyImageMenuItem
        '
        Me.CopyImageMenuItem.Name = GetFactoryItem(1548)
        Me.CopyImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.CopyImageMenuItem.Text = GetFactoryItem(1610)
        '
        'PrintImageMenuItem
        '
        Me.PrintImageMenuItem.Name = GetFactoryItem(1640)
        Me.PrintImageMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PrintImageMenuItem.Text = GetFactoryItem(1700)
        ' Print is present in the chart menu but hidden, leaving Save and Copy visible.
        Me.PrintImageMenuItem.Visible = False
        '
        'GridContextMenu
        '
        Me.GridContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem, Me.TexClipboardMenuItem, Me.ExcelSaveMenuItem, Me.PrintMenuItem})
        Me.GridContextMenu.Name = GetFactoryItem(1728)
        ' Without the image margin, the grid menu shows text-only items in a narrower strip.
        Me.GridContextMenu.ShowImageMargin = False
        Me.GridContextMenu.Size = New System.Drawing.Size(169, 92)
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = GetFactoryItem(1766)
        Me.CopyMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CopyMenuItem.Text = GetFactoryItem(1820)
        '
        'TexClipboardMenuItem
        '
        Me.TexClipboardMenuItem.Name = GetFactoryItem(1840)
        Me.TexClipboardMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TexClipboardMenuItem.Text = GetFactoryItem(1920)
        '
        'ExcelSaveMenuItem
        '
        Me.ExcelSaveMenuItem.Name = GetFactoryItem(1966)
        Me.ExcelSaveMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveMenuItem.Text = GetFactoryItem(2042)
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = GetFactoryItem(2088)
        Me.PrintMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintMenuItem.Text = GetFactoryItem(2140)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'OptionsMenuItem
        '
        Me.OptionsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BinWidthPlusMenuItem, Me.BinWidthMinusMenuItem})
        ' The Options drop-down holds the two bin-width items. Their click handling is not wired
        ' in this method.
        Me.OptionsMenuItem.Name = GetFactoryItem(41894)
        Me.OptionsMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.OptionsMenuItem.Text = GetFactoryItem(41948)
        '
        'BinWidthPlusMenuItem
        '
        Me.BinWidthPlusMenuItem.Name = GetFactoryItem(57054)
        Me.BinWidthPlusMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.BinWidthPlusMenuItem.Text = GetFactoryItem(57116)
        '
        'BinWidthMinusMenuItem
        '
        Me.BinWidthMinusMenuItem.Name = GetFactoryItem(57128)
        Me.BinWidthMinusMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.BinWidthMinusMenuItem.Text = GetFactoryItem(57192)
        '
        'ExpoGl2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        ' Font scaling with a 6 by 13 base means that at run time all recorded sizes and positions
        ' are scaled by the ratio of the actual font's average character size to 6 by 13. For
        ' example, a 7 by 15 font widens everything by 7/6.
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        ' The client size is the sum of the 24-pixel menu height and the 638-pixel sizer height.
        Me.ClientSize = New System.Drawing.Size(1131, 662)
        ' Order matters for docking. The control added last is docked first, so MenuStrip1 claims
        ' the top 24 pixels before C1Sizer1's Fill takes the remainder. Swapping these two lines
        ' would let the sizer cover the menu.
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = GetFactoryItem(57206)
        Me.Text = GetFactoryItem(57224)
        ' ResumeLayout(False) re-enables layout without running it, and PerformLayout then lays
        ' the strip out once with all its items present.
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        ' The EndInit calls let each control apply its batched settings, such as the sizer grid
        ' definitions and chart series, only now that all its properties and children are set.
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer2.ResumeLayout(False)
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlexChart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlexChart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ChartContextMenu.ResumeLayout(False)
        Me.GridContextMenu.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        ' The form resumes last, after all children have finished initialising. Its single
        ' PerformLayout then positions the docked menu and sizer against the final client size.
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
