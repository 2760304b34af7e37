' Shared adapters that take chart, grid, form, dialog and culture objects typed as Object, cast
' each to its concrete C1 or Windows Forms type, and read or set a single member, so callers can
' configure the form without referring to those types directly. The getters return sub-objects
' (axis, data label, legend, options, styles, tooltip, grid rows and columns) that are then passed
' back into the matching setters. A few methods forward unchanged to Helpers.FlexGridHelpers, and
' the rest wrap Visual Basic conversion, formatting and math functions. No method keeps state
' between calls. A target of the wrong type makes DirectCast throw InvalidCastException, and a
' Nothing target throws NullReferenceException when the member is used.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util
Imports System.Globalization
Namespace PMT
Partial Public Class FlowGG1BL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The value is cast to the IAxisGroupProvider interface rather than a class, so any object
    ''' implementing that interface is accepted, and Nothing clears the provider.
    ''' </summary>
    Friend Shared Sub SetAxisGroupProvider(ByVal target As Object, ByVal value As Object)
        DirectCast(target, C1.Win.Chart.Axis).GroupProvider = DirectCast(value, C1.Chart.IAxisGroupProvider)
    End Sub

    Friend Shared Sub SetAxisGroupSeparator(ByVal target As Object, ByVal value As C1.Chart.AxisGroupSeparator)
        DirectCast(target, C1.Win.Chart.Axis).GroupSeparator = value
    End Sub

    Friend Shared Sub SetAxisGroupTitleAlignment(ByVal target As Object, ByVal value As C1.Chart.AxisLabelAlignment)
        DirectCast(target, C1.Win.Chart.Axis).GroupTitleAlignment = value
    End Sub

    Friend Shared Sub SetAxisGroupVisibilityLevel(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, C1.Win.Chart.Axis).GroupVisibilityLevel = value
    End Sub

    Friend Shared Sub SetAxisLabelMax(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, C1.Win.Chart.Axis).LabelMax = value
    End Sub

    Friend Shared Sub SetAxisLabelMin(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, C1.Win.Chart.Axis).LabelMin = value
    End Sub

    ''' <summary>
    ''' DirectCast of Nothing to String yields Nothing, so a Nothing value clears the name and no
    ''' text conversion is attempted; a non-String value throws InvalidCastException. The same holds
    ''' for the other String setters below.
    ''' </summary>
    Friend Shared Sub SetAxisPlotAreaName(ByVal target As Object, ByVal value As Object)
        DirectCast(target, C1.Win.Chart.Axis).PlotAreaName = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetAxisPosition(ByVal target As Object, ByVal value As C1.Chart.Position)
        DirectCast(target, C1.Win.Chart.Axis).Position = value
    End Sub

    Friend Shared Sub SetAxisTimeUnit(ByVal target As Object, ByVal value As C1.Chart.TimeUnits)
        DirectCast(target, C1.Win.Chart.Axis).TimeUnit = value
    End Sub

    ''' <summary>
    ''' Returns the chart's Y axis as Object so it can be fed to the SetAxis* methods above; the
    ''' target must be a FlexChart, not just a FlexChartBase.
    ''' </summary>
    Friend Shared Function GetChartAxisY(ByVal target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.FlexChart).AxisY
    End Function

    Friend Shared Sub SetAxisLine(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, C1.Win.Chart.Axis).AxisLine = value
    End Sub

    Friend Shared Sub SetAxisMajorGrid(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, C1.Win.Chart.Axis).MajorGrid = value
    End Sub

    Friend Shared Sub SetAxisMajorTickMarks(ByVal target As Object, ByVal value As C1.Chart.TickMark)
        DirectCast(target, C1.Win.Chart.Axis).MajorTickMarks = value
    End Sub

    ''' <summary>
    ''' Returns the chart-wide DataLabel, which the SetDataLabel* methods then configure; it can
    ''' also be handed to SetSeriesDataLabel.
    ''' </summary>
    Friend Shared Function GetChartDataLabel(ByVal target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.FlexChart).DataLabel
    End Function

    Friend Shared Sub SetDataLabelAngle(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, C1.Win.Chart.DataLabel).Angle = value
    End Sub

    ''' <summary>
    ''' Casts only to DataLabelBase, so border, connecting line, content and offset can be set on
    ''' any derived label, while angle, content options, auto-label limits, overlap and position
    ''' below require a DataLabel.
    ''' </summary>
    Friend Shared Sub SetDataLabelBorder(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, C1.Win.Chart.DataLabelBase).Border = value
    End Sub

    Friend Shared Sub SetDataLabelConnectingLine(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, C1.Win.Chart.DataLabelBase).ConnectingLine = value
    End Sub

    Friend Shared Sub SetDataLabelContent(ByVal target As Object, ByVal value As Object)
        DirectCast(target, C1.Win.Chart.DataLabelBase).Content = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetDataLabelContentOptions(ByVal target As Object, ByVal value As C1.Chart.ContentOptions)
        DirectCast(target, C1.Win.Chart.DataLabel).ContentOptions = value
    End Sub

    Friend Shared Sub SetDataLabelMaxAutoLabels(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, C1.Win.Chart.DataLabel).MaxAutoLabels = value
    End Sub

    Friend Shared Sub SetDataLabelMaxLines(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, C1.Win.Chart.DataLabel).MaxLines = value
    End Sub

    Friend Shared Sub SetDataLabelMaxWidth(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, C1.Win.Chart.DataLabel).MaxWidth = value
    End Sub

    Friend Shared Sub SetDataLabelOffset(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, C1.Win.Chart.DataLabelBase).Offset = value
    End Sub

    Friend Shared Sub SetDataLabelOverlapping(ByVal target As Object, ByVal value As C1.Chart.LabelOverlapping)
        DirectCast(target, C1.Win.Chart.DataLabel).Overlapping = value
    End Sub

    Friend Shared Sub SetDataLabelOverlappingOptions(ByVal target As Object, ByVal value As C1.Chart.LabelOverlappingOptions)
        DirectCast(target, C1.Win.Chart.DataLabel).OverlappingOptions = value
    End Sub

    Friend Shared Sub SetDataLabelPosition(ByVal target As Object, ByVal value As C1.Chart.LabelPosition)
        DirectCast(target, C1.Win.Chart.DataLabel).Position = value
    End Sub

    ''' <summary>
    ''' Reads Legend through FlexChartBase, so this works for any chart derived from that base,
    ''' unlike GetChartAxisY and GetChartOptions.
    ''' </summary>
    Friend Shared Function GetChartLegend(ByVal target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.FlexChartBase).Legend
    End Function

    Friend Shared Sub SetLegendItemMaxWidth(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, C1.Win.Chart.Legend).ItemMaxWidth = value
    End Sub

    Friend Shared Sub SetLegendOrientation(ByVal target As Object, ByVal value As C1.Chart.Orientation)
        DirectCast(target, C1.Win.Chart.Legend).Orientation = value
    End Sub

    Friend Shared Sub SetLegendPosition(ByVal target As Object, ByVal value As C1.Chart.Position)
        DirectCast(target, C1.Win.Chart.Legend).Position = value
    End Sub

    Friend Shared Sub SetLegendReversed(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, C1.Win.Chart.Legend).Reversed = value
    End Sub

    Friend Shared Sub SetLegendScrollBars(ByVal target As Object, ByVal value As C1.Chart.LegendScrollBars)
        DirectCast(target, C1.Win.Chart.Legend).ScrollBars = value
    End Sub

    Friend Shared Sub SetLegendTextWrapping(ByVal target As Object, ByVal value As C1.Chart.TextWrapping)
        DirectCast(target, C1.Win.Chart.Legend).TextWrapping = value
    End Sub

    Friend Shared Sub SetLegendTitle(ByVal target As Object, ByVal value As Object)
        DirectCast(target, C1.Win.Chart.Legend).Title = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' The ElementSize configured by these two setters is then assigned as the cluster size via
    ''' SetChartOptionsClusterSize; SizeType decides how Value is interpreted.
    ''' </summary>
    Friend Shared Sub SetElementSizeType(ByVal target As Object, ByVal value As C1.Chart.ElementSizeType)
        DirectCast(target, C1.Chart.ElementSize).SizeType = value
    End Sub

    Friend Shared Sub SetElementSizeValue(ByVal target As Object, ByVal value As Double)
        DirectCast(target, C1.Chart.ElementSize).Value = value
    End Sub

    ''' <summary>
    ''' Returns the chart's ChartOptions, the target expected by SetChartOptionsClusterSize.
    ''' </summary>
    Friend Shared Function GetChartOptions(ByVal target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.FlexChart).Options
    End Function

    Friend Shared Sub SetChartOptionsClusterSize(ByVal target As Object, ByVal value As Object)
        DirectCast(target, C1.Win.Chart.ChartOptions).ClusterSize = DirectCast(value, C1.Chart.ElementSize)
    End Sub

    Friend Shared Sub SetChartPlotMargin(ByVal target As Object, ByVal value As System.Windows.Forms.Padding)
        DirectCast(target, C1.Win.Chart.FlexChart).PlotMargin = value
    End Sub

    ''' <summary>
    ''' The value must be a Series or Nothing; Nothing leaves no series selected.
    ''' </summary>
    Friend Shared Sub SetChartSelectedSeries(ByVal target As Object, ByVal value As Object)
        DirectCast(target, C1.Win.Chart.FlexChart).SelectedSeries = DirectCast(value, C1.Win.Chart.Series)
    End Sub

    ''' <summary>
    ''' Returns the selection ChartStyle, which SetChartStyleStrokeColor can recolor, for example
    ''' with GetRedColor.
    ''' </summary>
    Friend Shared Function GetChartSelectionStyle(ByVal target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.FlexChartBase).SelectionStyle
    End Function

    Friend Shared Function GetRedColor() As System.Drawing.Color
        Return System.Drawing.Color.Red
    End Function

    Friend Shared Sub SetChartStyleStrokeColor(ByVal target As Object, ByVal value As System.Drawing.Color)
        DirectCast(target, C1.Win.Chart.ChartStyle).StrokeColor = value
    End Sub

    Friend Shared Sub SetSeriesDataLabel(ByVal target As Object, ByVal value As Object)
        DirectCast(target, C1.Win.Chart.Series).DataLabel = DirectCast(value, C1.Win.Chart.DataLabel)
    End Sub

    Friend Shared Sub SetSeriesBaseName(ByVal target As Object, ByVal value As Object)
        DirectCast(target, C1.Chart.SeriesBase).Name = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetSeriesBaseStackingGroup(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, C1.Chart.SeriesBase).StackingGroup = value
    End Sub

    ''' <summary>
    ''' The series Style is a ChartStyle, so it can be passed to SetChartStyleStrokeWidth and
    ''' SetChartStyleStrokeColor just like the selection style.
    ''' </summary>
    Friend Shared Function GetSeriesStyle(ByVal target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.Series).Style
    End Function

    Friend Shared Sub SetChartStyleStrokeWidth(ByVal target As Object, ByVal value As Single)
        DirectCast(target, C1.Win.Chart.ChartStyle).StrokeWidth = value
    End Sub

    Friend Shared Sub SetSeriesTooltip(ByVal target As Object, ByVal value As Object)
        DirectCast(target, C1.Win.Chart.Series).Tooltip = DirectCast(value, String)
    End Sub

    Friend Shared Function GetChartToolTip(ByVal target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.FlexChartBase).ToolTip
    End Function

    Friend Shared Sub SetToolTipContent(ByVal target As Object, ByVal value As Object)
        DirectCast(target, C1.Win.Chart.ChartToolTip).Content = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' Requires the concrete form type, not just any Form, because OpenFileDialog1 is a field of
    ''' this class.
    ''' </summary>
    Friend Shared Function GetOpenFileDialog(ByVal target As Object) As Object
        Return DirectCast(target, FlowGG1BL).OpenFileDialog1
    End Function

    ''' <summary>
    ''' Casts to the FileDialog base class, so it works for open and save dialogs alike.
    ''' </summary>
    Friend Shared Sub SetFileDialogFileName(ByVal target As Object, ByVal value As Object)
        DirectCast(target, System.Windows.Forms.FileDialog).FileName = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetContainerAutoScaleDimensions(ByVal target As Object, ByVal value As System.Drawing.SizeF)
        DirectCast(target, System.Windows.Forms.ContainerControl).AutoScaleDimensions = value
    End Sub

    Friend Shared Sub SetContainerAutoScaleMode(ByVal target As Object, ByVal value As System.Windows.Forms.AutoScaleMode)
        DirectCast(target, System.Windows.Forms.ContainerControl).AutoScaleMode = value
    End Sub

    Friend Shared Sub SetFormClientSize(ByVal target As Object, ByVal value As System.Drawing.Size)
        DirectCast(target, System.Windows.Forms.Form).ClientSize = value
    End Sub

    Friend Shared Function GetControlControls(ByVal target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.Control).Controls
    End Function

    Friend Shared Sub SetControlName(ByVal target As Object, ByVal value As Object)
        DirectCast(target, System.Windows.Forms.Control).Name = DirectCast(value, String)
    End Sub

    Friend Shared Sub SetFormText(ByVal target As Object, ByVal value As Object)
        DirectCast(target, System.Windows.Forms.Form).Text = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' Resumes layout after a SuspendLayout; passing True applies pending layout changes
    ''' immediately, while False defers them to a later PerformLayout such as PerformControlLayout.
    ''' </summary>
    Friend Shared Sub ResumeControlLayout(ByVal target As Object, ByVal performLayout As Boolean)
        DirectCast(target, System.Windows.Forms.Control).ResumeLayout(performLayout)
    End Sub

    Friend Shared Sub PerformControlLayout(ByVal target As Object)
        DirectCast(target, System.Windows.Forms.Control).PerformLayout()
    End Sub

    ''' <summary>
    ''' Completes an initialization batch begun with ISupportInitialize.BeginInit, letting the
    ''' component apply the property values set since then.
    ''' </summary>
    Friend Shared Sub EndComponentInit(ByVal target As Object)
        DirectCast(target, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    ''' <summary>
    ''' Cast to C1Sizer rather than Control, so the target must be that specific container type.
    ''' </summary>
    Friend Shared Sub ResumeSizerLayout(ByVal target As Object, ByVal performLayout As Boolean)
        DirectCast(target, C1.Win.C1Sizer.C1Sizer).ResumeLayout(performLayout)
    End Sub

    ''' <summary>
    ''' Same operation as ResumeControlLayout; either can end a SuspendLayout on any Control.
    ''' </summary>
    Friend Shared Sub ResumeLayoutSuspended(ByVal target As Object, ByVal performLayout As Boolean)
        DirectCast(target, System.Windows.Forms.Control).ResumeLayout(performLayout)
    End Sub

    Friend Shared Sub ApplyControlLayout(ByVal target As Object)
        DirectCast(target, System.Windows.Forms.Control).PerformLayout()
    End Sub

    ''' <summary>
    ''' Removing a handler that is not attached has no effect, so calling this before
    ''' AddToolStripItemClickHandler with the same delegate leaves exactly one subscription and
    ''' avoids running the handler twice per click. The handler must be an EventHandler delegate or
    ''' the cast throws.
    ''' </summary>
    Friend Shared Sub RemoveToolStripItemClickHandler(ByVal target As Object, ByVal handler As Object)
        RemoveHandler DirectCast(target, System.Windows.Forms.ToolStripItem).Click, DirectCast(handler, System.EventHandler)
    End Sub

    Friend Shared Sub AddToolStripItemClickHandler(ByVal target As Object, ByVal handler As Object)
        AddHandler DirectCast(target, System.Windows.Forms.ToolStripItem).Click, DirectCast(handler, System.EventHandler)
    End Sub

    ''' <summary>
    ''' Validated fires after a control has passed validation; removing before adding keeps a single
    ''' subscription, as with the click handlers.
    ''' </summary>
    Friend Shared Sub RemoveControlValidatedHandler(ByVal target As Object, ByVal handler As Object)
        RemoveHandler DirectCast(target, System.Windows.Forms.Control).Validated, DirectCast(handler, System.EventHandler)
    End Sub

    Friend Shared Sub AddControlValidatedHandler(ByVal target As Object, ByVal handler As Object)
        AddHandler DirectCast(target, System.Windows.Forms.Control).Validated, DirectCast(handler, System.EventHandler)
    End Sub

    Friend Shared Sub RemoveControlClickHandler(ByVal target As Object, ByVal handler As Object)
        RemoveHandler DirectCast(target, System.Windows.Forms.Control).Click, DirectCast(handler, System.EventHandler)
    End Sub

    Friend Shared Sub AddControlClickHandler(ByVal target As Object, ByVal handler As Object)
        AddHandler DirectCast(target, System.Windows.Forms.Control).Click, DirectCast(handler, System.EventHandler)
    End Sub

    ''' <summary>
    ''' Forwards the target unchanged to Helpers.FlexGridHelpers.ConfigureFormControls.
    ''' </summary>
    Friend Shared Sub InitializeChartUtility(ByVal target As Object)
        Helpers.FlexGridHelpers.ConfigureFormControls(target)
    End Sub

    Friend Shared Sub SetFormWindowState(ByVal target As Object, ByVal value As System.Windows.Forms.FormWindowState)
        DirectCast(target, System.Windows.Forms.Form).WindowState = value
    End Sub

    ''' <summary>
    ''' With KeyPreview True the form receives key events before the focused control does.
    ''' </summary>
    Friend Shared Sub SetFormKeyPreview(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, System.Windows.Forms.Form).KeyPreview = value
    End Sub

    Friend Shared Function GetGridCols(ByVal target As Object) As Object
        Return DirectCast(target, C1FlexGridBase).Cols
    End Function

    ''' <summary>
    ''' Sets how many leading columns are fixed; these columns still count in ColumnCollection.Count
    ''' and in the column index used by GetGridCell and SetGridCell.
    ''' </summary>
    Friend Shared Sub SetColumnCollectionFixed(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, ColumnCollection).Fixed = value
    End Sub

    Friend Shared Sub SetControlContextMenuStrip(ByVal target As Object, ByVal value As Object)
        DirectCast(target, System.Windows.Forms.Control).ContextMenuStrip = DirectCast(value, System.Windows.Forms.ContextMenuStrip)
    End Sub

    ''' <summary>
    ''' SourceControl is the control whose interaction opened the context menu; passing it to
    ''' GetControlName lets one shared menu tell which control it was opened from.
    ''' </summary>
    Friend Shared Function GetContextMenuSourceControl(ByVal target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.ContextMenuStrip).SourceControl
    End Function

    ''' <summary>
    ''' These three wrappers forward their arguments unchanged and in the same order to
    ''' PrintGridReport, ExportGridToFile and, below, ExportMatrixReport and SortMatrix in
    ''' Helpers.FlexGridHelpers.
    ''' </summary>
    Friend Shared Sub ApplyChartUtilityValue(ByVal target As Object, ByVal value As Object)
        Helpers.FlexGridHelpers.PrintGridReport(target, value)
    End Sub

    Friend Shared Sub ApplyChartUtilityOption(ByVal target As Object, ByVal value As Object)
        Helpers.FlexGridHelpers.ExportGridToFile(target, value)
    End Sub

    Friend Shared Function GetControlName(ByVal target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.Control).Name
    End Function

    ''' <summary>
    ''' StrComp returns -1, 0 or 1. Text comparison ignores case, so "abc" against "ABC" gives 0,
    ''' while binary comparison compares character codes and gives 1 because "a" (97) is greater
    ''' than "A" (65). StrComp treats a Nothing string as empty.
    ''' </summary>
    Friend Shared Function CompareStrings(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Integer
        Return StrComp(DirectCast(left, String), DirectCast(right, String), If(textCompare, CompareMethod.Text, CompareMethod.Binary))
    End Function

    Friend Shared Function GetGridRows(ByVal target As Object) As Object
        Return DirectCast(target, C1FlexGridBase).Rows
    End Function

    ''' <summary>
    ''' The count includes fixed rows, so the number of data rows is this count minus the fixed row
    ''' count.
    ''' </summary>
    Friend Shared Function GetRowCollectionCount(ByVal target As Object) As Integer
        Return DirectCast(target, RowCollection).Count
    End Function

    Friend Shared Function GetColumnCollectionCount(ByVal target As Object) As Integer
        Return DirectCast(target, ColumnCollection).Count
    End Function

    Friend Shared Function GetTextBoxText(ByVal target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.TextBox).Text
    End Function

    ''' <summary>
    ''' Val reads leading numeric characters, skips spaces and stops at the first character it
    ''' cannot use, returning 0 if none are numeric: "12.5kg" gives 12.5, "1 2" gives 12. Val always
    ''' treats a period as the decimal point, so with a comma separator (see
    ''' GetNumberDecimalSeparator) "3,5" gives 3.
    ''' </summary>
    Friend Shared Function ParseValue(ByVal text As Object) As Double
        Return Val(DirectCast(text, String))
    End Function

    ''' <summary>
    ''' Math.Round with no digits argument rounds halves to the nearest even number: 2.5 gives 2 and
    ''' 3.5 gives 4.
    ''' </summary>
    Friend Shared Function RoundValue(ByVal value As Double) As Double
        Return Math.Round(value)
    End Function

    Friend Shared Sub ApplyChartUtilityRange(ByVal target As Object, ByVal first As Integer, ByVal second As Integer)
        Helpers.FlexGridHelpers.ExportMatrixReport(target, first, second)
    End Sub

    Friend Shared Sub ProcessChartUtilityRange(ByVal target As Object, ByVal first As Integer, ByVal second As Integer)
        Helpers.FlexGridHelpers.SortMatrix(target, first, second)
    End Sub

    ''' <summary>
    ''' Resets length elements starting at index to their default value (0 or Nothing); the range
    ''' must lie inside the array or Array.Clear throws.
    ''' </summary>
    Friend Shared Sub ClearArray(ByVal target As Object, ByVal index As Integer, ByVal length As Integer)
        System.Array.Clear(DirectCast(target, System.Array), index, length)
    End Sub

    ''' <summary>
    ''' Row and column indices include the fixed rows and columns, so cell (0, 0) is a fixed header
    ''' cell when any are fixed.
    ''' </summary>
    Friend Shared Function GetGridCell(ByVal target As Object, ByVal row As Integer, ByVal col As Integer) As Object
        Return DirectCast(target, C1FlexGridBase).Item(row, col)
    End Function

    Friend Shared Function ToDoubleValue(ByVal value As Object) As Double
        Return CDbl(value)
    End Function

    ''' <summary>
    ''' Uses the Double ^ operator: 2 ^ 0.5 gives about 1.414, and a negative base with a fractional
    ''' power gives NaN.
    ''' </summary>
    Friend Shared Function PowerValue(ByVal number As Double, ByVal power As Double) As Double
        Return number ^ power
    End Function

    ''' <summary>
    ''' CInt rounds halves to even, so 2.5 gives 2 and 3.5 gives 4, and throws OverflowException for
    ''' values outside the Integer range.
    ''' </summary>
    Friend Shared Function ToIntegerValue(ByVal value As Object) As Integer
        Return CInt(value)
    End Function

    ''' <summary>
    ''' The decimal separator read through these two getters is the one Format and CInt use for the
    ''' current culture, whereas Val in ParseValue always expects a period.
    ''' </summary>
    Friend Shared Function GetCultureNumberFormat(ByVal target As Object) As Object
        Return DirectCast(target, CultureInfo).NumberFormat
    End Function

    Friend Shared Function GetNumberDecimalSeparator(ByVal target As Object) As Object
        Return DirectCast(target, NumberFormatInfo).NumberDecimalSeparator
    End Function

    ''' <summary>
    ''' Setting Count adds or removes columns at the end; lowering it below the fixed count also
    ''' drops fixed columns. SetRowCollectionCount works the same way for rows.
    ''' </summary>
    Friend Shared Sub SetColumnCollectionCount(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, ColumnCollection).Count = value
    End Sub

    Friend Shared Sub SetRowCollectionCount(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, RowCollection).Count = value
    End Sub

    ''' <summary>
    ''' The ClearFlags value selects what is cleared, such as content or styles, while row and
    ''' column counts are left as they are.
    ''' </summary>
    Friend Shared Sub ClearGrid(ByVal target As Object, ByVal flags As ClearFlags)
        DirectCast(target, C1FlexGridBase).Clear(flags)
    End Sub

    Friend Shared Sub SetGridCell(ByVal target As Object, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
        DirectCast(target, C1FlexGridBase).Item(row, col) = value
    End Sub

    ''' <summary>
    ''' Format applies a Visual Basic format string, for example 3.14159 with "0.00" gives "3.14",
    ''' using the current culture's separators.
    ''' </summary>
    Friend Shared Function FormatValue(ByVal value As Object, ByVal style As Object) As Object
        Return Format(value, DirectCast(style, String))
    End Function

    Friend Shared Sub CloseForm(ByVal target As Object)
        DirectCast(target, System.Windows.Forms.Form).Close()
    End Sub

    ''' <summary>
    ''' CInt parses the string with the current culture, rounds halves to even and throws
    ''' InvalidCastException for text that is not numeric.
    ''' </summary>
    Friend Shared Function ParseIntegerText(ByVal text As Object) As Integer
        Return CInt(DirectCast(text, String))
    End Function

    ''' <summary>
    ''' Resets the Err object so that code running under On Error Resume Next does not see an error
    ''' left over from an earlier statement.
    ''' </summary>
    Friend Shared Sub ClearProjectError()
        Err.Clear()
    End Sub

    ''' <summary>
    ''' The operands are bound at run time and / always divides as floating point, so 7 / 2 gives
    ''' 3.5 rather than 3, and dividing a nonzero number by zero gives Infinity instead of throwing.
    ''' </summary>
    Friend Shared Function DivideObjects(ByVal dividend As Object, ByVal divisor As Object) As Object
        Return dividend / divisor
    End Function

End Class
End Namespace
