' Wraps single property reads, property writes and method calls on the QualKon form, its WinForms
' controls and a C1 FlexChart in shared helpers that take and return Object and cast to the
' concrete type inside. A caller fetches a control or sub-object with a Get helper and hands that
' result to a matching Set helper, so each object passes through the chain without a typed
' reference. Layout setup follows the usual WinForms batch pattern: the BeginInit and
' SuspendLayout helpers open a batch that a matching EndInit or ResumeLayout on the same object
' must close. Every cast is a DirectCast, so an argument of the wrong type raises
' InvalidCastException, and a Nothing instance fails when its member is accessed.
Imports System.Runtime.CompilerServices

Namespace PMT
Partial Class QualKon
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' NoInlining makes the JIT keep each helper as a separate call with its own stack frame, and
    ''' it changes no result. Setters such as this one assign the form's field directly, so the new
    ''' menu item replaces whatever reference the field held before.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCopyMenuItem(instance As Object, value As Object)
        DirectCast(instance, QualKon).KopierenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    ''' <summary>
    ''' The value must be a ToolStripMenuItem or a subclass of it; any other ToolStripItem, such as
    ''' a separator or a text box, fails the cast before the field is touched.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTeXClipboardMenuItem(instance As Object, value As Object)
        DirectCast(instance, QualKon).TeXFormatInsClipboardToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetExcelExportMenuItem(instance As Object, value As Object)
        DirectCast(instance, QualKon).ExcelDateiSpeichernToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetPrintMenuItem(instance As Object, value As Object)
        DirectCast(instance, QualKon).DruckenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    ''' <summary>
    ''' Reads through the form's GetErrorProvider1 method rather than a field, so the result is
    ''' whatever that method returns on this call; the object is then meant for
    ''' SetErrorProviderContainer, which needs it to be an ErrorProvider.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFormErrorProvider(instance As Object) As Object
        Return DirectCast(instance, QualKon).GetErrorProvider1()
    End Function

    ''' <summary>
    ''' Casts to ISupportInitialize rather than to a control type, so any component implementing
    ''' that interface is accepted. A component in this state may defer its work until EndInit, so
    ''' each call needs one later EndInit on the same object.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub BeginInitComponent(instance As Object)
        DirectCast(instance, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetMenuStrip(instance As Object) As Object
        Return DirectCast(instance, QualKon).MenuStrip1
    End Function

    ''' <summary>
    ''' SuspendLayout raises a per-control counter, and layout runs again only after ResumeLayout
    ''' has brought that counter back to zero. Each call here therefore needs exactly one matching
    ''' resume on the same control, or the control stays frozen.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SuspendFormLayout(instance As Object)
        DirectCast(instance, Control).SuspendLayout()
    End Sub

    ''' <summary>
    ''' Returns the form's sizer field untyped; SuspendSizerLayout and SetSizerGridDefinition then
    ''' cast it back to C1Sizer.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSizerPanel(instance As Object) As Object
        Return DirectCast(instance, QualKon).C1Sizer1
    End Function

    ''' <summary>
    ''' Casts to C1Sizer rather than to Control, so passing the form or any other control fails the
    ''' cast even though that control would support SuspendLayout as well.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SuspendSizerLayout(instance As Object)
        DirectCast(instance, C1.Win.C1Sizer.C1Sizer).SuspendLayout()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFlexChart(instance As Object) As Object
        Return DirectCast(instance, QualKon).FlexChart1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGroupBoxControl(instance As Object) As Object
        Return DirectCast(instance, QualKon).GroupBox1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetListControl(instance As Object) As Object
        Return DirectCast(instance, QualKon).list1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTableLayoutPanelControl(instance As Object) As Object
        Return DirectCast(instance, QualKon).TableLayoutPanel2
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetNumericInputOne(instance As Object) As Object
        Return DirectCast(instance, QualKon).NumericUpDown1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetNumericInputTwo(instance As Object) As Object
        Return DirectCast(instance, QualKon).NumericUpDown2
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetContextMenuStripTwo(instance As Object) As Object
        Return DirectCast(instance, QualKon).ContextMenuStrip2
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetContextMenuStripOne(instance As Object) As Object
        Return DirectCast(instance, QualKon).ContextMenuStrip1
    End Function

    ''' <summary>
    ''' Has the same body as SuspendFormLayout and accepts any Control; the separate name only marks
    ''' which part of the layout the caller is suspending.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SuspendToolbarLayout(instance As Object)
        DirectCast(instance, Control).SuspendLayout()
    End Sub

    ''' <summary>
    ''' The ErrorProvider takes its container from this property. The value must derive from
    ''' ContainerControl, which a Form does, so a Panel or a GroupBox fails the cast.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetErrorProviderContainer(instance As Object, value As Object)
        DirectCast(instance, ErrorProvider).ContainerControl = DirectCast(value, ContainerControl)
    End Sub

    ''' <summary>
    ''' Returns the strip's live item collection, and AddToolStripItems then appends into it. A
    ''' MenuStrip is accepted because it derives from ToolStrip.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetToolStripItems(instance As Object) As Object
        Return DirectCast(instance, ToolStrip).Items
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetViewMenuItem(instance As Object) As Object
        Return DirectCast(instance, QualKon).AnsichtToolStripMenuItem
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetDistributionMenuItem(instance As Object) As Object
        Return DirectCast(instance, QualKon).VerteilungToolStripMenuItem
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetParameterMenuItem(instance As Object) As Object
        Return DirectCast(instance, QualKon).ParameterNUndCToolStripMenuItem
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetEndMenuItem(instance As Object) As Object
        Return DirectCast(instance, QualKon).EndeToolStripMenuItem
    End Function

    ''' <summary>
    ''' AddRange appends the array's items in array order, so earlier elements come before later
    ''' ones on the strip. The cast needs an array whose element type is ToolStripItem or a derived
    ''' type; an Object array or a List holding items fails.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddToolStripItems(instance As Object, value As Object)
        DirectCast(instance, ToolStripItemCollection).AddRange(DirectCast(value, ToolStripItem()))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlLocation(instance As Object, value As Point)
        DirectCast(instance, Control).Location = value
    End Sub

    ''' <summary>
    ''' Returns the entry at the given position of StringResources.IndexLookup without typing it.
    ''' The Object-taking setters below cast that entry, so it must match what the receiving setter
    ''' expects: a String for names, text, content, titles and the grid definition.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLocalizedObject(index As Integer) As Object
        Return StringResources.IndexLookup.GetValue(index)
    End Function

    ''' <summary>
    ''' Control.Name is the key that Controls.Find and the string indexer of a ControlCollection
    ''' match on. The string indexer returns the first match, so names should stay distinct within
    ''' one parent.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlName(instance As Object, value As Object)
        DirectCast(instance, Control).Name = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlSize(instance As Object, value As Size)
        DirectCast(instance, Control).Size = value
    End Sub

    ''' <summary>
    ''' Tab order is kept per parent, so this value only competes with the indexes of the control's
    ''' siblings.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlTabIndex(instance As Object, value As Integer)
        DirectCast(instance, Control).TabIndex = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlText(instance As Object, value As Object)
        DirectCast(instance, Control).Text = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' Setting Checked to True yields CheckState.Checked, and False yields Unchecked.
    ''' SetMenuItemCheckState can also set Indeterminate, which reads back as Checked = True.
    ''' Whichever of the two helpers runs last decides the final state.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetMenuItemChecked(instance As Object, value As Boolean)
        DirectCast(instance, ToolStripMenuItem).Checked = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetMenuItemCheckState(instance As Object, value As CheckState)
        DirectCast(instance, ToolStripMenuItem).CheckState = value
    End Sub

    ''' <summary>
    ''' Accepts any ToolStripDropDownItem, menu items as well as drop-down buttons. The returned
    ''' collection receives submenu entries through AddToolStripItems, just as GetToolStripItems
    ''' does for the top level.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetDropDownItems(instance As Object) As Object
        Return DirectCast(instance, ToolStripDropDownItem).DropDownItems
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAcceptanceCurveMenuItem(instance As Object) As Object
        Return DirectCast(instance, QualKon).AnnahmekennlinieToolStripMenuItem
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSlippageMenuItem(instance As Object) As Object
        Return DirectCast(instance, QualKon).DurchschlupfAOQToolStripMenuItem
    End Function

    ''' <summary>
    ''' The ToolStripItem setters mirror the Control setters above but cast to ToolStripItem, which
    ''' does not derive from Control. A menu item passed to SetControlName therefore fails the cast,
    ''' and a control passed here fails the same way.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetToolItemName(instance As Object, value As Object)
        DirectCast(instance, ToolStripItem).Name = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetToolItemSize(instance As Object, value As Size)
        DirectCast(instance, ToolStripItem).Size = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetToolItemText(instance As Object, value As Object)
        DirectCast(instance, ToolStripItem).Text = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPoissonMenuItem(instance As Object) As Object
        Return DirectCast(instance, QualKon).PoissonverteilungToolStripMenuItem
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBinomialMenuItem(instance As Object) As Object
        Return DirectCast(instance, QualKon).BinomialverteilungToolStripMenuItem
    End Function

    ''' <summary>
    ''' Returns the parent's live child collection, which AddControlToCollection then appends to.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlCollection(instance As Object) As Object
        Return DirectCast(instance, Control).Controls
    End Function

    ''' <summary>
    ''' Adding a control that already has a parent removes it from that parent's collection first.
    ''' Its position in the new collection is its z-order, which also decides the order in which
    ''' docked siblings claim edge space.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddControlToCollection(instance As Object, value As Object)
        DirectCast(instance, Control.ControlCollection).Add(DirectCast(value, Control))
    End Sub

    ''' <summary>
    ''' Once layout runs, Dock takes priority over any Location and Size set earlier. Fill, for
    ''' example, stretches the control over the parent's client area left by the other docked
    ''' siblings.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlDock(instance As Object, value As DockStyle)
        DirectCast(instance, Control).Dock = value
    End Sub

    ''' <summary>
    ''' The sizer takes its entire grid layout as one string. An object other than a String or
    ''' Nothing fails the cast before the grid changes.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSizerGridDefinition(instance As Object, value As Object)
        DirectCast(instance, C1.Win.C1Sizer.C1Sizer).GridDefinition = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlImeMode(instance As Object, value As ImeMode)
        DirectCast(instance, Control).ImeMode = value
    End Sub

    ''' <summary>
    ''' A TabStop of False leaves the control's TabIndex in place, but the Tab key then skips the
    ''' control.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlTabStop(instance As Object, value As Boolean)
        DirectCast(instance, Control).TabStop = value
    End Sub

    ''' <summary>
    ''' Returns the chart's load-animation options. The Direction, Duration, Easing and Type setters
    ''' below then modify this object.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetChartAnimationLoad(instance As Object) As Object
        Return DirectCast(instance, C1.Win.Chart.FlexChart).AnimationLoad
    End Function

    ''' <summary>
    ''' Direction needs the narrower AnimationLoadOptions cast, so only a load-options object works
    ''' here.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAnimationLoadDirection(instance As Object, value As C1.Chart.AnimationDirection)
        DirectCast(instance, C1.Chart.AnimationLoadOptions).Direction = value
    End Sub

    ''' <summary>
    ''' Casts to the AnimationOptions base type, so it accepts any options object of that type or of
    ''' a type derived from it.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAnimationDuration(instance As Object, value As Integer)
        DirectCast(instance, C1.Chart.AnimationOptions).Duration = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAnimationEasing(instance As Object, value As C1.Chart.Easing)
        DirectCast(instance, C1.Chart.AnimationOptions).Easing = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAnimationType(instance As Object, value As C1.Chart.AnimationType)
        DirectCast(instance, C1.Chart.AnimationOptions).Type = value
    End Sub

    ''' <summary>
    ''' This sets the chart-wide animation mode as one enum value, separate from the per-options
    ''' objects configured above.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetChartAnimationSettings(instance As Object, value As C1.Chart.AnimationSettings)
        DirectCast(instance, C1.Win.Chart.FlexChart).AnimationSettings = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetChartAnimationUpdate(instance As Object) As Object
        Return DirectCast(instance, C1.Win.Chart.FlexChart).AnimationUpdate
    End Function

    ''' <summary>
    ''' The same Axis helpers serve both AxisX and AxisY, because each of them casts to
    ''' C1.Win.Chart.Axis.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetChartAxisX(instance As Object) As Object
        Return DirectCast(instance, C1.Win.Chart.FlexChart).AxisX
    End Function

    ''' <summary>
    ''' The value is cast to the IChart interface, so any object implementing it is accepted, not
    ''' only a FlexChart.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAxisChart(instance As Object, value As Object)
        DirectCast(instance, C1.Win.Chart.Axis).Chart = DirectCast(value, C1.Chart.IChart)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAxisDataSource(instance As Object, value As Object)
        DirectCast(instance, C1.Win.Chart.Axis).DataSource = value
    End Sub

    ''' <summary>
    ''' Like SetAxisChart, this casts to an interface, so any IAxisGroupProvider implementation can
    ''' supply the axis groups.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAxisGroupProvider(instance As Object, value As Object)
        DirectCast(instance, C1.Win.Chart.Axis).GroupProvider = DirectCast(value, C1.Chart.IAxisGroupProvider)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAxisGroupSeparator(instance As Object, value As C1.Chart.AxisGroupSeparator)
        DirectCast(instance, C1.Win.Chart.Axis).GroupSeparator = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAxisGroupTitleAlignment(instance As Object, value As C1.Chart.AxisLabelAlignment)
        DirectCast(instance, C1.Win.Chart.Axis).GroupTitleAlignment = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAxisGroupVisibilityLevel(instance As Object, value As Integer)
        DirectCast(instance, C1.Win.Chart.Axis).GroupVisibilityLevel = value
    End Sub

    ''' <summary>
    ''' LabelMax and LabelMin are independent flags, so each end of the axis is switched on its own.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAxisLabelMax(instance As Object, value As Boolean)
        DirectCast(instance, C1.Win.Chart.Axis).LabelMax = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAxisLabelMin(instance As Object, value As Boolean)
        DirectCast(instance, C1.Win.Chart.Axis).LabelMin = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAxisPlotAreaName(instance As Object, value As Object)
        DirectCast(instance, C1.Win.Chart.Axis).PlotAreaName = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAxisPosition(instance As Object, value As C1.Chart.Position)
        DirectCast(instance, C1.Win.Chart.Axis).Position = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAxisTimeUnit(instance As Object, value As C1.Chart.TimeUnits)
        DirectCast(instance, C1.Win.Chart.Axis).TimeUnit = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetChartAxisY(instance As Object) As Object
        Return DirectCast(instance, C1.Win.Chart.FlexChart).AxisY
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAxisLine(instance As Object, value As Boolean)
        DirectCast(instance, C1.Win.Chart.Axis).AxisLine = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAxisMajorGrid(instance As Object, value As Boolean)
        DirectCast(instance, C1.Win.Chart.Axis).MajorGrid = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAxisMajorTickMarks(instance As Object, value As C1.Chart.TickMark)
        DirectCast(instance, C1.Win.Chart.Axis).MajorTickMarks = value
    End Sub

    ''' <summary>
    ''' Border, ConnectingLine, Content and Offset cast to DataLabelBase, while the remaining label
    ''' setters need the derived DataLabel. An object that is only a DataLabelBase therefore passes
    ''' the first four and fails the rest.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetChartDataLabel(instance As Object) As Object
        Return DirectCast(instance, C1.Win.Chart.FlexChart).DataLabel
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDataLabelAngle(instance As Object, value As Integer)
        DirectCast(instance, C1.Win.Chart.DataLabel).Angle = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDataLabelBorder(instance As Object, value As Boolean)
        DirectCast(instance, C1.Win.Chart.DataLabelBase).Border = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDataLabelConnectingLine(instance As Object, value As Boolean)
        DirectCast(instance, C1.Win.Chart.DataLabelBase).ConnectingLine = value
    End Sub

    ''' <summary>
    ''' Content is cast to String, so an entry from GetLocalizedObject must hold a String to get
    ''' past this line.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDataLabelContent(instance As Object, value As Object)
        DirectCast(instance, C1.Win.Chart.DataLabelBase).Content = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDataLabelContentOptions(instance As Object, value As C1.Chart.ContentOptions)
        DirectCast(instance, C1.Win.Chart.DataLabel).ContentOptions = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDataLabelMaxAutoLabels(instance As Object, value As Integer)
        DirectCast(instance, C1.Win.Chart.DataLabel).MaxAutoLabels = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDataLabelMaxLines(instance As Object, value As Integer)
        DirectCast(instance, C1.Win.Chart.DataLabel).MaxLines = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDataLabelMaxWidth(instance As Object, value As Integer)
        DirectCast(instance, C1.Win.Chart.DataLabel).MaxWidth = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDataLabelOffset(instance As Object, value As Integer)
        DirectCast(instance, C1.Win.Chart.DataLabelBase).Offset = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDataLabelOverlapping(instance As Object, value As C1.Chart.LabelOverlapping)
        DirectCast(instance, C1.Win.Chart.DataLabel).Overlapping = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDataLabelOverlappingOptions(instance As Object, value As C1.Chart.LabelOverlappingOptions)
        DirectCast(instance, C1.Win.Chart.DataLabel).OverlappingOptions = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDataLabelPosition(instance As Object, value As C1.Chart.LabelPosition)
        DirectCast(instance, C1.Win.Chart.DataLabel).Position = value
    End Sub

    ''' <summary>
    ''' Reads the legend through FlexChartBase, the base type, so any chart deriving from it is
    ''' accepted, not only a FlexChart.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetChartLegend(instance As Object) As Object
        Return DirectCast(instance, C1.Win.Chart.FlexChartBase).Legend
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLegendItemMaxWidth(instance As Object, value As Integer)
        DirectCast(instance, C1.Win.Chart.Legend).ItemMaxWidth = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLegendOrientation(instance As Object, value As C1.Chart.Orientation)
        DirectCast(instance, C1.Win.Chart.Legend).Orientation = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLegendPosition(instance As Object, value As C1.Chart.Position)
        DirectCast(instance, C1.Win.Chart.Legend).Position = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLegendReversed(instance As Object, value As Boolean)
        DirectCast(instance, C1.Win.Chart.Legend).Reversed = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLegendScrollBars(instance As Object, value As C1.Chart.LegendScrollBars)
        DirectCast(instance, C1.Win.Chart.Legend).ScrollBars = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLegendTextWrapping(instance As Object, value As C1.Chart.TextWrapping)
        DirectCast(instance, C1.Win.Chart.Legend).TextWrapping = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLegendTitle(instance As Object, value As Object)
        DirectCast(instance, C1.Win.Chart.Legend).Title = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlMargin(instance As Object, value As Padding)
        DirectCast(instance, Control).Margin = value
    End Sub

    ''' <summary>
    ''' SizeType and Value together describe one ElementSize. Set both on the same object before
    ''' SetChartOptionsClusterSize hands it to the options returned by GetChartOptions.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetElementSizeType(instance As Object, value As C1.Chart.ElementSizeType)
        DirectCast(instance, C1.Chart.ElementSize).SizeType = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetElementSizeValue(instance As Object, value As Double)
        DirectCast(instance, C1.Chart.ElementSize).Value = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetChartOptions(instance As Object) As Object
        Return DirectCast(instance, C1.Win.Chart.FlexChart).Options
    End Function

    ''' <summary>
    ''' The value must be an ElementSize object such as the one configured by the two setters above;
    ''' a bare number fails the cast.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetChartOptionsClusterSize(instance As Object, value As Object)
        DirectCast(instance, C1.Win.Chart.ChartOptions).ClusterSize = DirectCast(value, C1.Chart.ElementSize)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetChartPlotMargin(instance As Object, value As Padding)
        DirectCast(instance, C1.Win.Chart.FlexChart).PlotMargin = value
    End Sub

    ''' <summary>
    ''' SelectedSeries takes a Series from the chart; a SeriesBase that is not a C1.Win.Chart.Series
    ''' fails the cast.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetChartSelectedSeries(instance As Object, value As Object)
        DirectCast(instance, C1.Win.Chart.FlexChart).SelectedSeries = DirectCast(value, C1.Win.Chart.Series)
    End Sub

    ''' <summary>
    ''' The returned selection style is a ChartStyle, so SetChartStyleStrokeColor and
    ''' SetChartStyleStrokeWidth can modify it just like a series style.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetChartSelectionStyle(instance As Object) As Object
        Return DirectCast(instance, C1.Win.Chart.FlexChartBase).SelectionStyle
    End Function

    ''' <summary>
    ''' Takes no input and returns Color.Red on every call, so this line alone decides the color.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetDefaultStrokeColor() As Color
        Return Color.Red
    End Function

    ''' <summary>
    ''' Casts to ChartStyle, so it accepts both the selection style from GetChartSelectionStyle and
    ''' a series style from GetSeriesStyle.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetChartStyleStrokeColor(instance As Object, value As Color)
        DirectCast(instance, C1.Win.Chart.ChartStyle).StrokeColor = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSeriesDataLabel(instance As Object, value As Object)
        DirectCast(instance, C1.Win.Chart.Series).DataLabel = DirectCast(value, C1.Win.Chart.DataLabel)
    End Sub

    ''' <summary>
    ''' Name is set on the SeriesBase type, so this works for any series kind and not only
    ''' C1.Win.Chart.Series.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSeriesBaseName(instance As Object, value As Object)
        DirectCast(instance, C1.Chart.SeriesBase).Name = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' Series that share a StackingGroup number are grouped together for stacking.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSeriesStackingGroup(instance As Object, value As Integer)
        DirectCast(instance, C1.Chart.SeriesBase).StackingGroup = value
    End Sub

    ''' <summary>
    ''' Returns the series' style object, which SetChartStyleStrokeColor and
    ''' SetChartStyleStrokeWidth then modify.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSeriesStyle(instance As Object) As Object
        Return DirectCast(instance, C1.Win.Chart.Series).Style
    End Function

    ''' <summary>
    ''' The width is a Single, so fractional stroke widths are possible; like the color setter, this
    ''' accepts any ChartStyle.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetChartStyleStrokeWidth(instance As Object, value As Single)
        DirectCast(instance, C1.Win.Chart.ChartStyle).StrokeWidth = value
    End Sub
End Class
End Namespace
