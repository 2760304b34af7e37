' Shared helpers on the Ablauf form that take their arguments as Object, DirectCast them to
' concrete WinForms, C1 FlexGrid, C1Sizer, NameValueCollection or Gantt types, and then make a
' single property access, method call or event hookup. Code that holds only Object references can
' reach typed members through these helpers while Option Strict stays on. An argument of the wrong
' runtime type throws InvalidCastException at the cast. A Nothing argument passes the cast and
' then fails with NullReferenceException on the member access. Add and Remove helpers come in
' pairs, and a removal only takes effect when given the same delegate instance that was added.
Option Explicit On
Option Strict On

Imports System.Collections.Specialized
Imports System.ComponentModel

Imports Lassalle.Flow

Imports C1.Win.C1Sizer
Imports C1.Win.C1FlexGrid


Namespace PMT
Partial Public Class Ablauf
    Inherits System.Windows.Forms.Form


#Region "User Interface"

#Region "Menus"

    ''' <summary>
    ''' The cast is to Ablauf itself, not just Form, so any other form passed here throws
    ''' InvalidCastException.
    ''' </summary>
    Friend Shared Function GetPrintMenuItem(form As Object) As Object
        Return DirectCast(form, Ablauf).DruckenToolStripMenuItem
    End Function

    ''' <summary>
    ''' Only drop-downs of type ToolStripDropDownMenu are accepted; a plain ToolStripDropDown fails
    ''' the cast.
    ''' </summary>
    Friend Shared Sub SetShowImageMargin(menu As Object, value As Boolean)
        DirectCast(menu, ToolStripDropDownMenu).ShowImageMargin = value
    End Sub

#End Region

    ''' <summary>
    ''' In a designer-style setup, the dimensions are set before AutoScaleMode, because scaling
    ''' compares these design-time dimensions with the current ones for the chosen mode.
    ''' </summary>
    Friend Shared Sub SetAutoScaleDimensions(container As Object, value As SizeF)
        DirectCast(container, ContainerControl).AutoScaleDimensions = value
    End Sub

    Friend Shared Sub SetAutoScaleMode(container As Object, value As AutoScaleMode)
        DirectCast(container, ContainerControl).AutoScaleMode = value
    End Sub

    Friend Shared Sub SetFormClientSize(form As Object, value As Size)
        DirectCast(form, Form).ClientSize = value
    End Sub

    ''' <summary>
    ''' Returns the live ControlCollection, so adding to or removing from the result changes the
    ''' control's children directly.
    ''' </summary>
    Friend Shared Function GetControls(control As Object) As Object
        Return DirectCast(control, Control).Controls
    End Function

    ''' <summary>
    ''' A Nothing value is allowed here: DirectCast of Nothing to String yields Nothing, and that is
    ''' assigned as the name.
    ''' </summary>
    Friend Shared Sub SetControlName(control As Object, value As Object)
        DirectCast(control, Control).Name = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetFormTitle(form As Object, value As Object)
        DirectCast(form, Form).Text = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' Each call must match an earlier SuspendLayout on the same control; passing False leaves the
    ''' pending layout for a later PerformControlLayout.
    ''' </summary>
    Friend Shared Sub ResumeControlLayout(control As Object, performLayout As Boolean)
        DirectCast(control, Control).ResumeLayout(performLayout)
    End Sub

    Friend Shared Sub PerformControlLayout(control As Object)
        DirectCast(control, Control).PerformLayout()
    End Sub

    ''' <summary>
    ''' Completes a BeginInit done earlier on the same component, so this call comes after all
    ''' initial property values have been assigned.
    ''' </summary>
    Friend Shared Sub EndControlInit(component As Object)
        DirectCast(component, ISupportInitialize).EndInit()
    End Sub

    ''' <summary>
    ''' Goes through the C1Sizer type rather than Control, so only sizer instances are accepted.
    ''' </summary>
    Friend Shared Sub ResumeSizerLayout(sizer As Object, performLayout As Boolean)
        DirectCast(sizer, C1Sizer).ResumeLayout(performLayout)
    End Sub

    ''' <summary>
    ''' Has the same effect as ResumeControlLayout; it is kept separate for child controls.
    ''' </summary>
    Friend Shared Sub ResumeChildLayout(control As Object, performLayout As Boolean)
        DirectCast(control, Control).ResumeLayout(performLayout)
    End Sub

    Friend Shared Sub PerformChildLayout(control As Object)
        DirectCast(control, Control).PerformLayout()
    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Removing a delegate that was never attached does nothing. Adding the same one twice attaches
    ''' it twice, so it then runs twice per click.
    ''' </summary>
    Friend Shared Sub RemoveToolItemClickHandler(item As Object, handler As Object)
        RemoveHandler DirectCast(item, ToolStripItem).Click, DirectCast(handler, EventHandler)
    End Sub

    Friend Shared Sub AddToolItemClickHandler(item As Object, handler As Object)
        AddHandler DirectCast(item, ToolStripItem).Click, DirectCast(handler, EventHandler)
    End Sub

    ''' <summary>
    ''' The handler must already be a C1SizerEventHandler; a plain EventHandler fails the cast.
    ''' </summary>
    Friend Shared Sub RemoveSizerSplitterMovedHandler(sizer As Object, handler As Object)
        RemoveHandler DirectCast(sizer, C1Sizer).SplitterMoved, DirectCast(handler, C1SizerEventHandler)
    End Sub

    Friend Shared Sub AddSizerSplitterMovedHandler(sizer As Object, handler As Object)
        AddHandler DirectCast(sizer, C1Sizer).SplitterMoved, DirectCast(handler, C1SizerEventHandler)
    End Sub

    ''' <summary>
    ''' These grid helpers cast to C1FlexGridBase, so any grid derived from it is accepted. Each
    ''' handler must match the event's own delegate type.
    ''' </summary>
    Friend Shared Sub RemoveGridValidateEditHandler(grid As Object, handler As Object)
        RemoveHandler DirectCast(grid, C1FlexGridBase).ValidateEdit, DirectCast(handler, ValidateEditEventHandler)
    End Sub

    Friend Shared Sub RemoveGridKeyPressEditHandler(grid As Object, handler As Object)
        RemoveHandler DirectCast(grid, C1FlexGridBase).KeyPressEdit, DirectCast(handler, KeyPressEditEventHandler)
    End Sub

    Friend Shared Sub RemoveGridBeforeRowColChangeHandler(grid As Object, handler As Object)
        RemoveHandler DirectCast(grid, C1FlexGridBase).BeforeRowColChange, DirectCast(handler, RangeEventHandler)
    End Sub

    Friend Shared Sub AddGridValidateEditHandler(grid As Object, handler As Object)
        AddHandler DirectCast(grid, C1FlexGridBase).ValidateEdit, DirectCast(handler, ValidateEditEventHandler)
    End Sub

    Friend Shared Sub AddGridKeyPressEditHandler(grid As Object, handler As Object)
        AddHandler DirectCast(grid, C1FlexGridBase).KeyPressEdit, DirectCast(handler, KeyPressEditEventHandler)
    End Sub

    Friend Shared Sub AddGridBeforeRowColChangeHandler(grid As Object, handler As Object)
        AddHandler DirectCast(grid, C1FlexGridBase).BeforeRowColChange, DirectCast(handler, RangeEventHandler)
    End Sub

    ''' <summary>
    ''' Paint handlers are invoked on every repaint, so a handler left attached keeps running until
    ''' the matching Remove call is made.
    ''' </summary>
    Friend Shared Sub RemoveControlPaintHandler(control As Object, handler As Object)
        RemoveHandler DirectCast(control, Control).Paint, DirectCast(handler, PaintEventHandler)
    End Sub

    Friend Shared Sub AddControlPaintHandler(control As Object, handler As Object)
        AddHandler DirectCast(control, Control).Paint, DirectCast(handler, PaintEventHandler)
    End Sub

    Friend Shared Sub RemoveControlClickHandler(control As Object, handler As Object)
        RemoveHandler DirectCast(control, Control).Click, DirectCast(handler, EventHandler)
    End Sub

    Friend Shared Sub AddControlClickHandler(control As Object, handler As Object)
        AddHandler DirectCast(control, Control).Click, DirectCast(handler, EventHandler)
    End Sub

    ''' <summary>
    ''' LostFocus is used here rather than Leave; it is raised whenever keyboard focus leaves the
    ''' control itself.
    ''' </summary>
    Friend Shared Sub RemoveControlLostFocusHandler(control As Object, handler As Object)
        RemoveHandler DirectCast(control, Control).LostFocus, DirectCast(handler, EventHandler)
    End Sub

    Friend Shared Sub AddControlLostFocusHandler(control As Object, handler As Object)
        AddHandler DirectCast(control, Control).LostFocus, DirectCast(handler, EventHandler)
    End Sub

#End Region

#Region "Controls"

    ''' <summary>
    ''' This cast needs the concrete C1FlexGrid class and not C1FlexGridBase, unlike the other grid
    ''' helpers.
    ''' </summary>
    Friend Shared Sub ClearFlexGrid(grid As Object)
        DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGrid).Clear()
    End Sub

    Friend Shared Sub SetControlVisible(control As Object, value As Boolean)
        DirectCast(control, Control).Visible = value
    End Sub

    ''' <summary>
    ''' Reads the current Checked state. Setting it through SetRadioChecked also unchecks other
    ''' radio buttons in the same container when AutoCheck is on.
    ''' </summary>
    Friend Shared Function IsRadioChecked(radio As Object) As Boolean
        Return DirectCast(radio, RadioButton).Checked
    End Function

    Friend Shared Function GetFormTitle(form As Object) As Object
        Return DirectCast(form, Form).Text
    End Function

    ''' <summary>
    ''' Returns which button the user pressed. A Nothing title makes MsgBox show the application
    ''' name instead.
    ''' </summary>
    Friend Shared Function ShowMessageBox(prompt As Object, buttons As MsgBoxStyle, title As Object) As MsgBoxResult
        Return MsgBox(prompt, buttons, title)
    End Function

    Friend Shared Sub SetRadioChecked(radio As Object, value As Boolean)
        DirectCast(radio, RadioButton).Checked = value
    End Sub

#End Region

#Region "Grid"

    ''' <summary>
    ''' Returns the live RowCollection, which GetRowCount, SetRowCount and SetFixedRows then work
    ''' on.
    ''' </summary>
    Friend Shared Function GetGridRows(grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Rows
    End Function

    ''' <summary>
    ''' In C1FlexGrid the count includes fixed rows. For example, Count = 1 with Fixed = 1 leaves no
    ''' data rows, and lowering the count drops rows from the end.
    ''' </summary>
    Friend Shared Sub SetRowCount(rows As Object, value As Integer)
        DirectCast(rows, RowCollection).Count = value
    End Sub

    Friend Shared Sub SetFixedRows(rows As Object, value As Integer)
        DirectCast(rows, RowCollection).Fixed = value
    End Sub

    ''' <summary>
    ''' The Global prefix resolves Helpers from the root namespace, so it cannot bind to anything
    ''' inside PMT. All three arguments are passed through unchanged.
    ''' </summary>
    Friend Shared Sub SortByKeys(count As Integer, keys As Object, values As Object)
        Global.Helpers.FlexGridHelpers.SortKeyedArrays(count, keys, values)
    End Sub

    Friend Shared Sub SetGridCell(grid As Object, row As Integer, col As Integer, value As Object)
        DirectCast(grid, C1FlexGridBase).Item(row, col) = value
    End Sub

    ''' <summary>
    ''' String.Concat treats Nothing as empty, so ConcatStrings(Nothing, "x") returns "x".
    ''' </summary>
    Friend Shared Function ConcatStrings(first As Object, second As Object) As Object
        Return String.Concat(DirectCast(first, String), DirectCast(second, String))
    End Function

    Friend Shared Function GetRowCount(rows As Object) As Integer
        Return DirectCast(rows, RowCollection).Count
    End Function

    ''' <summary>
    ''' CellRange is a structure, so the caller receives a copy of the range description and not a
    ''' reference into the grid.
    ''' </summary>
    Friend Shared Function GetGridCellRange(grid As Object, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As CellRange
        Return DirectCast(grid, C1FlexGridBase).GetCellRange(row1, col1, row2, col2)
    End Function

    Friend Shared Function GetLightYellow() As Color
        Return Color.LightYellow
    End Function

    ''' <summary>
    ''' A CellStyle can be shared by many cells, so changing its color recolors every cell that uses
    ''' that style.
    ''' </summary>
    Friend Shared Sub SetCellBackColor(style As Object, value As Color)
        DirectCast(style, CellStyle).BackColor = value
    End Sub

    Friend Shared Function GetRed() As Color
        Return Color.Red
    End Function

    Friend Shared Sub SetCellForeColor(style As Object, value As Color)
        DirectCast(style, CellStyle).ForeColor = value
    End Sub

    ''' <summary>
    ''' CStr formats with the current culture. CStr(1.5F) gives "1.5" or "1,5" depending on the
    ''' decimal separator.
    ''' </summary>
    Friend Shared Function IntToString(value As Integer) As Object
        Return CStr(value)
    End Function

    Friend Shared Function FloatToString(value As Single) As Object
        Return CStr(value)
    End Function

    ''' <summary>
    ''' NameValueCollection.Add appends to an existing key instead of replacing it. Adding "a" then
    ''' "b" under the same name reads back as "a,b".
    ''' </summary>
    Friend Shared Sub AddQueryParameter(collection As Object, name As Object, value As Object)
        DirectCast(collection, NameValueCollection).Add(DirectCast(name, String), DirectCast(value, String))
    End Sub

    ''' <summary>
    ''' The string is split into cells using the grid's clip separators. The new Row is returned as
    ''' Object.
    ''' </summary>
    Friend Shared Function AddGridItem(grid As Object, item As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).AddItem(DirectCast(item, String))
    End Function

    Friend Shared Function GetLightPink() As Color
        Return Color.LightPink
    End Function

    Friend Shared Function GetBlue() As Color
        Return Color.Blue
    End Function

    ''' <summary>
    ''' Counts distinct keys, not values, so two values under one name count as one.
    ''' </summary>
    Friend Shared Function GetNameObjectCount(collection As Object) As Integer
        Return DirectCast(collection, NameObjectCollectionBase).Count
    End Function

    Friend Shared Function GetNameObjectKeys(collection As Object) As Object
        Return DirectCast(collection, NameObjectCollectionBase).Keys
    End Function

    ''' <summary>
    ''' Key and value indexes line up. GetKeyAt(keys, i) names the entry whose values
    ''' GetNameValueAt(collection, i) returns, joined with commas.
    ''' </summary>
    Friend Shared Function GetKeyAt(keys As Object, index As Integer) As Object
        Return DirectCast(keys, NameObjectCollectionBase.KeysCollection).Item(index)
    End Function

    Friend Shared Function GetNameValueAt(collection As Object, index As Integer) As Object
        Return DirectCast(collection, NameValueCollection).Item(index)
    End Function

    ''' <summary>
    ''' A Nothing array throws ArgumentNullException, while Nothing elements inside the array are
    ''' treated as empty strings.
    ''' </summary>
    Friend Shared Function ConcatStringArray(parts As Object) As Object
        Return String.Concat(DirectCast(parts, String()))
    End Function

    ''' <summary>
    ''' Resets elements to their default value (0, Nothing or False). It throws if index plus length
    ''' goes past the array bounds.
    ''' </summary>
    Friend Shared Sub ClearArrayRange(values As Object, index As Integer, length As Integer)
        Array.Clear(DirectCast(values, Array), index, length)
    End Sub

    ''' <summary>
    ''' Parses the text with the current culture. Nothing converts to 0 and non-numeric text throws
    ''' InvalidCastException.
    ''' </summary>
    Friend Shared Function ToInt(value As Object) As Integer
        Return CInt(DirectCast(value, String))
    End Function

    ''' <summary>
    ''' Math.Round(Double) rounds halves to the nearest even number, so 2.5 gives 2 and 3.5 gives 4.
    ''' </summary>
    Friend Shared Function RoundValue(value As Double) As Double
        Return Math.Round(value)
    End Function

    Friend Shared Function FormatValue(value As Object, style As Object) As Object
        Return Format(value, DirectCast(style, String))
    End Function

    ''' <summary>
    ''' Removes every value stored under the name. A name that is not present is ignored.
    ''' </summary>
    Friend Shared Sub RemoveQueryKey(collection As Object, name As Object)
        DirectCast(collection, NameValueCollection).Remove(DirectCast(name, String))
    End Sub

    Friend Shared Sub ForwardSortFloatRows(count As Integer, keys As Object, values As Object)
        Global.Helpers.FlexGridHelpers.SortFloatRowsByIntKey(count, keys, values)
    End Sub

    Friend Shared Function GetGridCols(grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Cols
    End Function

    Friend Shared Function GetColumnCount(cols As Object) As Integer
        Return DirectCast(cols, ColumnCollection).Count
    End Function

    ''' <summary>
    ''' Str always uses a period as the decimal separator and prefixes non-negative numbers with a
    ''' space. For example, Str(5) gives " 5" and Str(-5) gives "-5".
    ''' </summary>
    Friend Shared Function ToStr(value As Object) As Object
        Return Str(value)
    End Function

    Friend Shared Function AbsValue(value As Single) As Single
        Return Math.Abs(value)
    End Function

    Friend Shared Function GetColumnAt(cols As Object, index As Integer) As Object
        Return DirectCast(cols, ColumnCollection).Item(index)
    End Function

    ''' <summary>
    ''' Takes a RowCol, so the same helper aligns either a Row or a Column.
    ''' </summary>
    Friend Shared Sub SetCellTextAlign(rowCol As Object, value As TextAlignEnum)
        DirectCast(rowCol, RowCol).TextAlign = value
    End Sub

    Friend Shared Function ConcatThreeStrings(first As Object, second As Object, third As Object) As Object
        Return String.Concat(DirectCast(first, String), DirectCast(second, String), DirectCast(third, String))
    End Function

    ''' <summary>
    ''' Scrolls the grid so the given row becomes the first visible scrollable row.
    ''' </summary>
    Friend Shared Sub SetTopRow(grid As Object, value As Integer)
        DirectCast(grid, C1FlexGridBase).TopRow = value
    End Sub

    ''' <summary>
    ''' Casts to Control, not Form, so any control's client area can be read here.
    ''' </summary>
    Friend Shared Function GetFormClientSize(control As Object) As Size
        Return DirectCast(control, Control).ClientSize
    End Function

    Friend Shared Sub SetColumnWidth(column As Object, value As Integer)
        DirectCast(column, Column).Width = value
    End Sub

    ''' <summary>
    ''' StartPosition is only honored before the form is first shown.
    ''' </summary>
    Friend Shared Sub SetFormStartPosition(form As Object, value As FormStartPosition)
        DirectCast(form, Form).StartPosition = value
    End Sub

    Friend Shared Sub SetFormWindowState(form As Object, value As FormWindowState)
        DirectCast(form, Form).WindowState = value
    End Sub

#End Region

#Region "Gantt"

    Friend Shared Sub ResetGantt(gantt As Object)
        DirectCast(gantt, POMGantt).Reset()
    End Sub

    Friend Shared Sub RefreshGantt(gantt As Object)
        DirectCast(gantt, POMGantt).Refresh()
    End Sub

    ''' <summary>
    ''' Brushes.White is a system-wide shared brush. It is handed out without copying, so it must
    ''' not be disposed.
    ''' </summary>
    Friend Shared Function GetWhiteBrush() As Object
        Return Brushes.White
    End Function

    ''' <summary>
    ''' The getters in this region return sub-objects of the Gantt properties, and the setters that
    ''' follow change them in place.
    ''' </summary>
    Friend Shared Function GetGanttChart(properties As Object) As Object
        Return DirectCast(properties, GanttProperties).Chart
    End Function

    Friend Shared Function GetChartMajorTickStep(chart As Object) As Object
        Return DirectCast(chart, GanttProperties.ChartProperties).MajorTickStep
    End Function

    Friend Shared Sub SetTickLabelShift(tickStep As Object, value As Single)
        DirectCast(tickStep, GanttProperties.TickStep).LabelShift = value
    End Sub

    Friend Shared Function GetChartMinorTickStep(chart As Object) As Object
        Return DirectCast(chart, GanttProperties.ChartProperties).MinorTickStep
    End Function

    Friend Shared Sub SetTickDateFormat(tickStep As Object, value As Object)
        DirectCast(tickStep, GanttProperties.TickStep).DateFormat = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetTickTime(tickStep As Object, value As Single)
        DirectCast(tickStep, GanttProperties.TickStep).Time = value
    End Sub

    Friend Shared Sub SetChartPadding(chart As Object, value As Single)
        DirectCast(chart, GanttProperties.ChartProperties).Padding = value
    End Sub

    Friend Shared Sub SetChartSpacing(chart As Object, value As Single)
        DirectCast(chart, GanttProperties.ChartProperties).Spacing = value
    End Sub

    Friend Shared Function GetGanttOperation(properties As Object) As Object
        Return DirectCast(properties, GanttProperties).Operation
    End Function

    Friend Shared Sub SetOperationShadowWidth(operation As Object, value As Single)
        DirectCast(operation, GanttProperties.OperationProperties).ShadowWidth = value
    End Sub

    Friend Shared Sub SetOperationAllowDragging(operation As Object, value As POMGantt.DragTypes)
        DirectCast(operation, GanttProperties.OperationProperties).AllowDragging = value
    End Sub

    Friend Shared Sub SetChartUnits(chart As Object, value As GanttProperties.DateUnits)
        DirectCast(chart, GanttProperties.ChartProperties).Units = value
    End Sub

    Friend Shared Sub SetChartTickLabelSpacing(chart As Object, value As Single)
        DirectCast(chart, GanttProperties.ChartProperties).TickLabelSpacing = value
    End Sub

    Friend Shared Sub SetChartCaptionX(chart As Object, value As Object)
        DirectCast(chart, GanttProperties.ChartProperties).CaptionX = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' Accepts any Brush, while the odd and even period setters below require a SolidBrush and
    ''' reject other brush types.
    ''' </summary>
    Friend Shared Sub SetChartAreaBrush(chart As Object, value As Object)
        DirectCast(chart, GanttProperties.ChartProperties).ChartAreaBrush = DirectCast(value, Brush)
    End Sub

    Friend Shared Sub SetChartCaptionY(chart As Object, value As Object)
        DirectCast(chart, GanttProperties.ChartProperties).CaptionY = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetChartArrowWidth(chart As Object, value As Single)
        DirectCast(chart, GanttProperties.ChartProperties).ArrowWidth = value
    End Sub

    Friend Shared Sub SetChartTickLengthX(chart As Object, value As Single)
        DirectCast(chart, GanttProperties.ChartProperties).TickLengthX = value
    End Sub

    Friend Shared Sub SetChartOddPeriodBrush(chart As Object, value As Object)
        DirectCast(chart, GanttProperties.ChartProperties).OddPeriodBrush = DirectCast(value, SolidBrush)
    End Sub

    Friend Shared Sub SetChartEvenPeriodBrush(chart As Object, value As Object)
        DirectCast(chart, GanttProperties.ChartProperties).EvenPeriodBrush = DirectCast(value, SolidBrush)
    End Sub

    Friend Shared Function GetGanttResource(properties As Object) As Object
        Return DirectCast(properties, GanttProperties).Resource
    End Function

    ''' <summary>
    ''' Pens from the Pens class are shared system pens, so they are assigned as they are and must
    ''' not be modified or disposed.
    ''' </summary>
    Friend Shared Function GetYellowGreenPen() As Object
        Return Pens.YellowGreen
    End Function

    Friend Shared Sub SetResourceCapacityPen(resource As Object, value As Object)
        DirectCast(resource, GanttProperties.ResourceProperties).CapacityPen = DirectCast(value, Pen)
    End Sub

    Friend Shared Function GetRedPen() As Object
        Return Pens.Red
    End Function

    Friend Shared Sub SetResourceLoadPen(resource As Object, value As Object)
        DirectCast(resource, GanttProperties.ResourceProperties).LoadPen = DirectCast(value, Pen)
    End Sub

#End Region
End Class
End Namespace
