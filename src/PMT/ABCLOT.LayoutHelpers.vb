' Gives a caller shared, loosely typed access to the ABCLOT form's controls and to single
' properties of Windows Forms, C1Sizer, C1FlexGrid and FlexChart objects, so a layout can be built
' one property at a time. Every helper takes its target as Object and casts it with DirectCast, so
' a wrong runtime type raises InvalidCastException and a Nothing target raises
' NullReferenceException at the member access. Getters hand back a field or child object as
' Object, which is then fed as the target of a setter, for example GetMenuStrip into
' GetToolStripItems and that result into AddToolStripItems. The suspend and BeginInit helpers open
' phases that Windows Forms expects to be closed by ResumeLayout and EndInit on the same object.
Namespace PMT
Partial Class ABCLOT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Value must be a ToolStripMenuItem or Nothing, because DirectCast lets Nothing through
    ''' unchanged and the field then holds Nothing.
    ''' </summary>
    Friend Shared Sub SetPrintMenuItem(target As Object, value As Object)
        DirectCast(target, ABCLOT).DruckenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    ''' <summary>
    ''' The value is cast to OpenFileDialog, so a SaveFileDialog or other dialog type is rejected
    ''' with InvalidCastException.
    ''' </summary>
    Friend Shared Sub SetOpenFileDialog(target As Object, value As Object)
        DirectCast(target, ABCLOT).OpenFileDialog1 = DirectCast(value, OpenFileDialog)
    End Sub

    ''' <summary>
    ''' Writes the same field that GetContextMenuStrip2 reads, so a later call to that getter
    ''' returns whatever was last set here.
    ''' </summary>
    Friend Shared Sub SetContextMenuStrip2(target As Object, value As Object)
        DirectCast(target, ABCLOT).ContextMenuStrip2 = DirectCast(value, ContextMenuStrip)
    End Sub

    Friend Shared Sub SetSaveImageMenuItem(target As Object, value As Object)
        DirectCast(target, ABCLOT).BildSpeichernToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetCopyImageMenuItem(target As Object, value As Object)
        DirectCast(target, ABCLOT).BildKopierenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPrintImageMenuItem(target As Object, value As Object)
        DirectCast(target, ABCLOT).BildDruckenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    ''' <summary>
    ''' The menu strip comes back as Object; a MenuStrip derives from both ToolStrip and Control, so
    ''' it passes the casts in GetToolStripItems as well as in SetControlLocation and the other
    ''' Control setters.
    ''' </summary>
    Friend Shared Function GetMenuStrip(target As Object) As Object
        Return DirectCast(target, ABCLOT).MenuStrip1
    End Function

    ''' <summary>
    ''' Accepts any control, including the form itself; each call raises the control's layout
    ''' suspension count, and layout stays suspended until a matching ResumeLayout.
    ''' </summary>
    Friend Shared Sub SuspendControlLayout(target As Object)
        DirectCast(target, Control).SuspendLayout()
    End Sub

    ''' <summary>
    ''' Unlike the neighbouring getters this reads no field: it returns whatever the form's
    ''' GetValidationProvider method yields, so its result depends on that method.
    ''' </summary>
    Friend Shared Function GetRootControl(target As Object) As Object
        Return DirectCast(target, ABCLOT).GetValidationProvider()
    End Function

    ''' <summary>
    ''' The target must implement ISupportInitialize; a control that does not declare the interface
    ''' fails the cast.
    ''' </summary>
    Friend Shared Sub BeginComponentInit(target As Object)
        DirectCast(target, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub

    ''' <summary>
    ''' The sizer comes back as Object, to be passed to SuspendSizerLayout or
    ''' SetSizerGridDefinition, both of which require a C1Sizer.
    ''' </summary>
    Friend Shared Function GetSizer1(target As Object) As Object
        Return DirectCast(target, ABCLOT).C1Sizer1
    End Function

    ''' <summary>
    ''' Same effect as SuspendControlLayout but narrowed to C1Sizer, so any other control type
    ''' throws InvalidCastException even though SuspendLayout exists on every Control.
    ''' </summary>
    Friend Shared Sub SuspendSizerLayout(target As Object)
        DirectCast(target, C1.Win.C1Sizer.C1Sizer).SuspendLayout()
    End Sub

    Friend Shared Function GetTabControl2(target As Object) As Object
        Return DirectCast(target, ABCLOT).TabControl2
    End Function

    Friend Shared Function GetTabPage3(target As Object) As Object
        Return DirectCast(target, ABCLOT).TabPage3
    End Function

    ''' <summary>
    ''' The glsys field is returned without any type check, so misuse shows up only in whichever
    ''' helper later casts it.
    ''' </summary>
    Friend Shared Function GetGlsys(target As Object) As Object
        Return DirectCast(target, ABCLOT).glsys
    End Function

    Friend Shared Function GetTabPage4(target As Object) As Object
        Return DirectCast(target, ABCLOT).TabPage4
    End Function

    Friend Shared Function GetCostsField(target As Object) As Object
        Return DirectCast(target, ABCLOT).fgKosten
    End Function

    Friend Shared Function GetTabControl1(target As Object) As Object
        Return DirectCast(target, ABCLOT).TabControl1
    End Function

    Friend Shared Function GetTabPage1(target As Object) As Object
        Return DirectCast(target, ABCLOT).TabPage1
    End Function

    Friend Shared Function GetResultsField(target As Object) As Object
        Return DirectCast(target, ABCLOT).ergeb
    End Function

    Friend Shared Function GetTabPage2(target As Object) As Object
        Return DirectCast(target, ABCLOT).TabPage2
    End Function

    Friend Shared Function GetFlexChart1(target As Object) As Object
        Return DirectCast(target, ABCLOT).FlexChart1
    End Function

    Friend Shared Function GetSizer2(target As Object) As Object
        Return DirectCast(target, ABCLOT).C1Sizer2
    End Function

    Friend Shared Function GetTableLayoutPanel(target As Object) As Object
        Return DirectCast(target, ABCLOT).TableLayoutPanel1
    End Function

    Friend Shared Function GetStatusStrip(target As Object) As Object
        Return DirectCast(target, ABCLOT).StatusStrip1
    End Function

    Friend Shared Function GetContextMenuStrip1(target As Object) As Object
        Return DirectCast(target, ABCLOT).ContextMenuStrip1
    End Function

    Friend Shared Function GetContextMenuStrip2(target As Object) As Object
        Return DirectCast(target, ABCLOT).ContextMenuStrip2
    End Function

    ''' <summary>
    ''' Same body as SuspendControlLayout; both accept any Control, so the two are interchangeable
    ''' at run time.
    ''' </summary>
    Friend Shared Sub SuspendPanelLayout(target As Object)
        DirectCast(target, Control).SuspendLayout()
    End Sub

    ''' <summary>
    ''' The target may be any ToolStrip, and MenuStrip, StatusStrip and ContextMenuStrip all
    ''' qualify; the returned ToolStripItemCollection is the target type AddToolStripItems expects.
    ''' </summary>
    Friend Shared Function GetToolStripItems(target As Object) As Object
        Return DirectCast(target, ToolStrip).Items
    End Function

    Friend Shared Function GetFileMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).DateiToolStripMenuItem
    End Function

    Friend Shared Function GetExampleMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).BeispieleToolStripMenuItem
    End Function

    Friend Shared Function GetCriteriaMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).KriteriumToolStripMenuItem
    End Function

    Friend Shared Function GetDirectionMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).RichtungToolStripMenuItem
    End Function

    Friend Shared Function GetEditMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).BearbeitenToolStripMenuItem
    End Function

    Friend Shared Function GetOptimizationMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).OptimierungToolStripMenuItem
    End Function

    Friend Shared Function GetExitMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).EndeToolStripMenuItem
    End Function

    ''' <summary>
    ''' Value must be an array of ToolStripItem; array covariance lets a ToolStripMenuItem array
    ''' pass, but a List or other collection fails the cast. Items are appended in array order,
    ''' which fixes their order on the strip.
    ''' </summary>
    Friend Shared Sub AddToolStripItems(target As Object, value As Object)
        DirectCast(target, ToolStripItemCollection).AddRange(DirectCast(value, ToolStripItem()))
    End Sub

    ''' <summary>
    ''' Point and Size arrive as value types that need no cast, so only the target cast can fail in
    ''' these setters.
    ''' </summary>
    Friend Shared Sub SetControlLocation(target As Object, value As Point)
        DirectCast(target, Control).Location = value
    End Sub

    ''' <summary>
    ''' Fetches an entry by integer index from the StringResources lookup and returns it as Object;
    ''' the text and name setters cast it back with DirectCast to String, so an entry that is not a
    ''' String fails there rather than here.
    ''' </summary>
    Friend Shared Function LoadResourceString(index As Integer) As Object
        Return StringResources.IndexLookup.LBWVlwKjXnk(index)
    End Function

    ''' <summary>
    ''' Nothing passes the String cast unchanged and is assigned to Name as is.
    ''' </summary>
    Friend Shared Sub SetControlName(target As Object, value As Object)
        DirectCast(target, Control).Name = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetControlSize(target As Object, value As Size)
        DirectCast(target, Control).Size = value
    End Sub

    ''' <summary>
    ''' TabIndex orders keyboard focus among controls with the same parent; the Control setter
    ''' rejects a negative value.
    ''' </summary>
    Friend Shared Sub SetControlTabIndex(target As Object, value As Integer)
        DirectCast(target, Control).TabIndex = value
    End Sub

    Friend Shared Sub SetControlText(target As Object, value As Object)
        DirectCast(target, Control).Text = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' The target must be a ToolStripDropDownItem such as a ToolStripMenuItem. Its DropDownItems is
    ''' also a ToolStripItemCollection, so sub-menus are filled with the same AddToolStripItems
    ''' helper as the top strip: GetFileMenuItem, then GetDropDownItems, then AddToolStripItems with
    ''' an array holding the open and save items.
    ''' </summary>
    Friend Shared Function GetDropDownItems(target As Object) As Object
        Return DirectCast(target, ToolStripDropDownItem).DropDownItems
    End Function

    Friend Shared Function GetOpenMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).ÖffnenToolStripMenuItem
    End Function

    Friend Shared Function GetSaveMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).SpeichernToolStripMenuItem
    End Function

    ''' <summary>
    ''' ToolStripItem does not derive from Control, so menu items need these separate Name, Size and
    ''' Text setters; passing a menu item to SetControlName fails the Control cast.
    ''' </summary>
    Friend Shared Sub SetToolItemName(target As Object, value As Object)
        DirectCast(target, ToolStripItem).Name = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetToolItemSize(target As Object, value As Size)
        DirectCast(target, ToolStripItem).Size = value
    End Sub

    Friend Shared Sub SetToolItemText(target As Object, value As Object)
        DirectCast(target, ToolStripItem).Text = DirectCast(value, String)
    End Sub

    Friend Shared Function GetExample1MenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).Beispiel1ToolStripMenuItem
    End Function

    Friend Shared Function GetExample2MenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).Beispiel2ToolStripMenuItem
    End Function

    Friend Shared Function GetExample3MenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).Beispiel3ToolStripMenuItem
    End Function

    Friend Shared Function GetSilverMealCriteriaMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).SilverMealKriteriumToolStripMenuItem
    End Function

    Friend Shared Function GetUnitCostMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).StückkostenToolStripMenuItem
    End Function

    Friend Shared Function GetHoldingCostMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).LagerkostenToolStripMenuItem
    End Function

    ''' <summary>
    ''' Checked and CheckState describe one state: Checked reads True for both Checked and
    ''' Indeterminate, so whichever of these two setters runs last decides the item's mark.
    ''' </summary>
    Friend Shared Sub SetMenuItemChecked(target As Object, value As Boolean)
        DirectCast(target, ToolStripMenuItem).Checked = value
    End Sub

    Friend Shared Sub SetMenuItemCheckState(target As Object, value As CheckState)
        DirectCast(target, ToolStripMenuItem).CheckState = value
    End Sub

    Friend Shared Function GetEastMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).OstenToolStripMenuItem
    End Function

    Friend Shared Function GetSouthMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).SüdenToolStripMenuItem
    End Function

    Friend Shared Function GetAmplLocalFileMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).AMPLDateilokalErzeugenToolStripMenuItem
    End Function

    Friend Shared Function GetAmplNeosFileMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).AMPLDateiNeosErzeugenToolStripMenuItem
    End Function

    Friend Shared Function GetOnlineOptimizeMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).OnlineOptimierenToolStripMenuItem
    End Function

    Friend Shared Function GetOplFileMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).OPLDateiErzeugenToolStripMenuItem
    End Function

    Friend Shared Function GetGamsFileMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).GAMSDateiErzeugenToolStripMenuItem
    End Function

    Friend Shared Function GetGamsResultImportMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).GAMSResultEinlesenToolStripMenuItem2
    End Function

    Friend Shared Function GetPythonSeparator(target As Object) As Object
        Return DirectCast(target, ABCLOT).PythonToolStripSeparator
    End Function

    Friend Shared Function GetPythonModelMenuItem(target As Object) As Object
        Return DirectCast(target, ABCLOT).PythonModellToolStripMenuItem
    End Function

    ''' <summary>
    ''' Value must be a ContainerControl; a Form qualifies, while a Panel does not, because Panel
    ''' derives from ScrollableControl rather than ContainerControl.
    ''' </summary>
    Friend Shared Sub SetErrorProviderContainer(target As Object, value As Object)
        DirectCast(target, ErrorProvider).ContainerControl = DirectCast(value, ContainerControl)
    End Sub

    ''' <summary>
    ''' Returns the child collection that AddControlToCollection requires as its target.
    ''' </summary>
    Friend Shared Function GetControls(target As Object) As Object
        Return DirectCast(target, Control).Controls
    End Function

    ''' <summary>
    ''' Adding a control that already has a parent moves it into this collection. Add order also
    ''' sets z-order, with the first control added in front, and that order affects how docked
    ''' controls share space.
    ''' </summary>
    Friend Shared Sub AddControlToCollection(target As Object, value As Object)
        DirectCast(target, Control.ControlCollection).Add(DirectCast(value, Control))
    End Sub

    Friend Shared Sub SetControlDock(target As Object, value As DockStyle)
        DirectCast(target, Control).Dock = value
    End Sub

    ''' <summary>
    ''' The grid definition string goes to the sizer unchecked; anything other than a String or
    ''' Nothing fails the cast.
    ''' </summary>
    Friend Shared Sub SetSizerGridDefinition(target As Object, value As Object)
        DirectCast(target, C1.Win.C1Sizer.C1Sizer).GridDefinition = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetControlImeMode(target As Object, value As ImeMode)
        DirectCast(target, Control).ImeMode = value
    End Sub

    Friend Shared Sub SetControlTabStop(target As Object, value As Boolean)
        DirectCast(target, Control).TabStop = value
    End Sub

    ''' <summary>
    ''' A value below -1 makes the TabControl setter raise ArgumentOutOfRangeException.
    ''' </summary>
    Friend Shared Sub SetTabSelectedIndex(target As Object, value As Integer)
        DirectCast(target, TabControl).SelectedIndex = value
    End Sub

    ''' <summary>
    ''' These TabPage setters repeat the Control setters but narrow the target to TabPage, so any
    ''' other control fails the cast here.
    ''' </summary>
    Friend Shared Sub SetTabPageLocation(target As Object, value As Point)
        DirectCast(target, TabPage).Location = value
    End Sub

    Friend Shared Sub SetControlPadding(target As Object, value As Padding)
        DirectCast(target, Control).Padding = value
    End Sub

    Friend Shared Sub SetTabPageTabIndex(target As Object, value As Integer)
        DirectCast(target, TabPage).TabIndex = value
    End Sub

    Friend Shared Sub SetTabPageText(target As Object, value As Object)
        DirectCast(target, TabPage).Text = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetTabPageVisualStyleBack(target As Object, value As Boolean)
        DirectCast(target, TabPage).UseVisualStyleBackColor = value
    End Sub

    ''' <summary>
    ''' The column layout string is assigned as is; the target may be any C1FlexGridBase.
    ''' </summary>
    Friend Shared Sub SetGridColumnInfo(target As Object, value As Object)
        DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).ColumnInfo = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetControlMargin(target As Object, value As Padding)
        DirectCast(target, Control).Margin = value
    End Sub

    ''' <summary>
    ''' Returns the chart's load-animation options, which become the target for
    ''' SetAnimationDirection and for the duration, easing and type setters.
    ''' </summary>
    Friend Shared Function GetAnimationLoad(target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.FlexChart).AnimationLoad
    End Function

    ''' <summary>
    ''' Direction is reachable only through AnimationLoadOptions, while Duration, Easing and Type
    ''' cast to AnimationOptions. Those three therefore accept any object of that type or a subtype,
    ''' whether GetAnimationLoad or GetAnimationUpdate supplied it.
    ''' </summary>
    Friend Shared Sub SetAnimationDirection(target As Object, value As C1.Chart.AnimationDirection)
        DirectCast(target, C1.Chart.AnimationLoadOptions).Direction = value
    End Sub

    Friend Shared Sub SetAnimationDuration(target As Object, value As Integer)
        DirectCast(target, C1.Chart.AnimationOptions).Duration = value
    End Sub

    Friend Shared Sub SetAnimationEasing(target As Object, value As C1.Chart.Easing)
        DirectCast(target, C1.Chart.AnimationOptions).Easing = value
    End Sub

    Friend Shared Sub SetAnimationType(target As Object, value As C1.Chart.AnimationType)
        DirectCast(target, C1.Chart.AnimationOptions).Type = value
    End Sub

    ''' <summary>
    ''' Unlike the option setters, this assigns a whole settings value straight onto the chart
    ''' rather than changing an options object.
    ''' </summary>
    Friend Shared Sub SetAnimationSettings(target As Object, value As C1.Chart.AnimationSettings)
        DirectCast(target, C1.Win.Chart.FlexChart).AnimationSettings = value
    End Sub

    Friend Shared Function GetAnimationUpdate(target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.FlexChart).AnimationUpdate
    End Function

    Friend Shared Function GetAxisX(target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.FlexChart).AxisX
    End Function

    ''' <summary>
    ''' The value must implement IChart, or the cast fails before the axis is linked.
    ''' </summary>
    Friend Shared Sub SetAxisChart(target As Object, value As Object)
        DirectCast(target, C1.Win.Chart.Axis).Chart = DirectCast(value, C1.Chart.IChart)
    End Sub

    ''' <summary>
    ''' DataSource is stored without any cast, so any object, including Nothing, is accepted here.
    ''' </summary>
    Friend Shared Sub SetAxisDataSource(target As Object, value As Object)
        DirectCast(target, C1.Win.Chart.Axis).DataSource = value
    End Sub

    ''' <summary>
    ''' The grouping settings are applied one property per call; the provider must implement
    ''' IAxisGroupProvider.
    ''' </summary>
    Friend Shared Sub SetAxisGroupProvider(target As Object, value As Object)
        DirectCast(target, C1.Win.Chart.Axis).GroupProvider = DirectCast(value, C1.Chart.IAxisGroupProvider)
    End Sub

    Friend Shared Sub SetAxisGroupSeparator(target As Object, value As C1.Chart.AxisGroupSeparator)
        DirectCast(target, C1.Win.Chart.Axis).GroupSeparator = value
    End Sub

    Friend Shared Sub SetAxisGroupTitleAlignment(target As Object, value As C1.Chart.AxisLabelAlignment)
        DirectCast(target, C1.Win.Chart.Axis).GroupTitleAlignment = value
    End Sub

    Friend Shared Sub SetAxisGroupVisibilityLevel(target As Object, value As Integer)
        DirectCast(target, C1.Win.Chart.Axis).GroupVisibilityLevel = value
    End Sub

    ''' <summary>
    ''' LabelMax and LabelMin are separate Boolean flags, each set by its own helper.
    ''' </summary>
    Friend Shared Sub SetAxisLabelMax(target As Object, value As Boolean)
        DirectCast(target, C1.Win.Chart.Axis).LabelMax = value
    End Sub

    Friend Shared Sub SetAxisLabelMin(target As Object, value As Boolean)
        DirectCast(target, C1.Win.Chart.Axis).LabelMin = value
    End Sub

    Friend Shared Sub SetAxisPlotAreaName(target As Object, value As Object)
        DirectCast(target, C1.Win.Chart.Axis).PlotAreaName = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetAxisPosition(target As Object, value As C1.Chart.Position)
        DirectCast(target, C1.Win.Chart.Axis).Position = value
    End Sub

    Friend Shared Sub SetAxisTimeUnit(target As Object, value As C1.Chart.TimeUnits)
        DirectCast(target, C1.Win.Chart.Axis).TimeUnit = value
    End Sub

    ''' <summary>
    ''' Like GetAxisX, this returns an axis that becomes the target of the shared axis setters, so
    ''' each of those setters works on either axis.
    ''' </summary>
    Friend Shared Function GetAxisY(target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.FlexChart).AxisY
    End Function

    Friend Shared Sub SetAxisLine(target As Object, value As Boolean)
        DirectCast(target, C1.Win.Chart.Axis).AxisLine = value
    End Sub

    Friend Shared Sub SetAxisMajorGrid(target As Object, value As Boolean)
        DirectCast(target, C1.Win.Chart.Axis).MajorGrid = value
    End Sub

    Friend Shared Sub SetAxisMajorTickMarks(target As Object, value As C1.Chart.TickMark)
        DirectCast(target, C1.Win.Chart.Axis).MajorTickMarks = value
    End Sub

    ''' <summary>
    ''' SetDataLabelAngle needs this object as a DataLabel, while Border and ConnectingLine cast
    ''' only to DataLabelBase, so those two also accept other DataLabelBase subtypes.
    ''' </summary>
    Friend Shared Function GetDataLabel(target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.FlexChart).DataLabel
    End Function

    Friend Shared Sub SetDataLabelAngle(target As Object, value As Integer)
        DirectCast(target, C1.Win.Chart.DataLabel).Angle = value
    End Sub

    Friend Shared Sub SetDataLabelBorder(target As Object, value As Boolean)
        DirectCast(target, C1.Win.Chart.DataLabelBase).Border = value
    End Sub

    Friend Shared Sub SetDataLabelConnectingLine(target As Object, value As Boolean)
        DirectCast(target, C1.Win.Chart.DataLabelBase).ConnectingLine = value
    End Sub

End Class
End Namespace
