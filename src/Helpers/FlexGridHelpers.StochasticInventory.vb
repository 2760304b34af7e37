Imports C1.Win.C1FlexGrid

Namespace Helpers
''' <summary>
''' One-line wrappers the stochastic-inventory modules call and no other piece has.
''' Each binds to the one type it names; an argument of another type throws InvalidCastException.
''' </summary>
Partial Module FlexGridHelpers

    ''' <summary>
    ''' A string-pool lookup: a placeholder made from the key, the same for the same key.
    ''' </summary>
    Friend Function LoadStringResource(ByVal key As Integer) As String
        Return StringResources.IndexLookup.GetString(key)
    End Function

    Friend Function LookupResource(ByVal key As Integer) As String
        Return StringResources.IndexLookup.GetString(key)
    End Function

    Friend Function ShowChartPageSetup(ByVal printer As Object) As Boolean
        Return DirectCast(printer, C1.Chart.Printing.ChartPrinter).PageSetup()
    End Function

    Friend Function ShowChartPrintSetup(ByVal printer As Object) As Boolean
        Return DirectCast(printer, C1.Chart.Printing.ChartPrinter).PrintSetup()
    End Function

    Friend Sub PrintChartWithScale(ByVal printer As Object, ByVal scale As C1.Chart.Printing.ChartPrinter.PrintScale)
        DirectCast(printer, C1.Chart.Printing.ChartPrinter).PrintCtrl(scale)
    End Sub

    Friend Function ConcatFourStrings(first As Object, second As Object, third As Object, fourth As Object) As Object
        Return DirectCast(first, String) & DirectCast(second, String) & DirectCast(third, String) & DirectCast(fourth, String)
    End Function

    Friend Function GetChartAxisX(instance As Object) As Object
        Return DirectCast(instance, C1.Win.Chart.FlexChart).AxisX
    End Function

    Friend Function GetChartAxisY(instance As Object) As Object
        Return DirectCast(instance, C1.Win.Chart.FlexChart).AxisY
    End Function

    Friend Function GetFormClientSize(control As Object) As Size
        Return DirectCast(control, Control).ClientSize
    End Function

    Friend Function PowerValue(ByVal number As Double, ByVal power As Double) As Double
        Return number ^ power
    End Function

    Friend Sub SaveChartImage(ByVal chart As Object, ByVal stream As Object, ByVal format As C1.Win.Chart.ImageFormat, ByVal width As Integer, ByVal height As Integer)
        ' The image is written at the stream's current position. Width and height are in
        ' pixels.
        DirectCast(chart, C1.Win.Chart.FlexChartBase).SaveImage(DirectCast(stream, System.IO.Stream), format, width, height)
    End Sub

    Friend Sub SetChartStyleStrokeColor(instance As Object, value As Color)
        ' The target is the style object, for example the one returned by GetChartSelectionStyle
        ' or GetSeriesStyle, not the chart or series itself.
        DirectCast(instance, C1.Win.Chart.ChartStyle).StrokeColor = value
    End Sub

    Friend Sub SetControlBounds(control As Object, bounds As Rectangle)
        DirectCast(control, Control).Bounds = bounds
    End Sub

    Friend Function ToDoubleFromObject(ByVal value As Object) As Double
        Return CDbl(value)
    End Function

    Friend Function GetHelperDoubleFromObject(ByVal value As Object) As Double
        Return CDbl(value)
    End Function

    Friend Function DoubleToText(ByVal value As Double) As Object
        Return CStr(value)
    End Function

    Friend Function CharToString(ByVal value As Char) As String
        Return CStr(value)
    End Function

    Friend Function TrimLeadingSpaces(ByVal text As Object) As Object
        Return LTrim(CStr(text))
    End Function

    Friend Function CreateSpaces(ByVal count As Integer) As Object
        Return Space(count)
    End Function


    Friend Sub WriteHelperSingle(ByVal box As Object, ByVal value As Single)
        DirectCast(box, System.Windows.Forms.TextBox).Text = CStr(value)
    End Sub

    Friend Sub WriteHelperDouble(ByVal box As Object, ByVal value As Double)
        DirectCast(box, System.Windows.Forms.TextBox).Text = CStr(value)
    End Sub

    Friend Function IsCheckBoxChecked(ByVal box As Object) As Boolean
        Return DirectCast(box, System.Windows.Forms.CheckBox).Checked
    End Function

    Friend Function IsTextBoxReadOnly(ByVal box As Object) As Boolean
        Return DirectCast(box, System.Windows.Forms.TextBoxBase).ReadOnly
    End Function


    Friend Sub SetColumnStarWidth(ByVal column As Object, ByVal value As Object)
        DirectCast(column, Column).StarWidth = CStr(value)
    End Sub

    Friend Sub SetGridCellCheck(ByVal grid As Object, ByVal row As Integer, ByVal col As Integer, ByVal value As CheckEnum)
        DirectCast(grid, C1FlexGridBase).SetCellCheck(row, col, value)
    End Sub

    Friend Sub SetRowFixed(ByVal rows As Object, ByVal count As Integer)
        DirectCast(rows, RowCollection).Fixed = count
    End Sub

    Friend Sub ClearSeriesCollection(ByVal series As Object)
        DirectCast(series, System.Collections.IList).Clear()
    End Sub

    Friend Sub SetSeriesBinding(ByVal series As Object, ByVal value As Object)
        DirectCast(series, C1.Win.Chart.Series).Binding = CStr(value)
    End Sub

    Friend Sub SetSeriesBindingX(ByVal series As Object, ByVal value As Object)
        DirectCast(series, C1.Win.Chart.Series).BindingX = CStr(value)
    End Sub

    Friend Sub SetSeriesData(ByVal series As Object, ByVal xValues As Object, ByVal yValues As Object)
        DirectCast(series, C1.Win.Chart.Series).SetData(xValues, yValues)
    End Sub

    Friend Sub SetSeriesSymbolSize(ByVal series As Object, ByVal value As Integer)
        DirectCast(series, C1.Win.Chart.Series).SymbolSize = value
    End Sub

    Friend Sub SetAxisMinimum(ByVal axis As Object, ByVal value As Double)
        DirectCast(axis, C1.Win.Chart.Axis).Min = value
    End Sub

    Friend Sub SetAxisMaximum(ByVal axis As Object, ByVal value As Double)
        DirectCast(axis, C1.Win.Chart.Axis).Max = value
    End Sub

    Friend Sub SetChartFillColor(ByVal style As Object, ByVal value As Color)
        DirectCast(style, C1.Win.Chart.ChartStyle).FillColor = value
    End Sub

    Friend Function GetIndianRedColor() As Color
        Return Color.IndianRed
    End Function

    Friend Function GetSteelBlueColor() As Color
        Return Color.SteelBlue
    End Function

    Friend Function GetInfoBackgroundColor() As Color
        Return SystemColors.Info
    End Function

    Friend Function InvokeLateGet(ByVal instance As Object, ByVal type As Type, ByVal memberName As String, ByVal arguments As Object(), ByVal argumentNames As String(), ByVal typeArguments As Type(), ByVal copyBack As Boolean()) As Object
        Return Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(instance, type, memberName, arguments, argumentNames, typeArguments, copyBack)
    End Function

    Friend Sub InvokeLateMethod(ByVal instance As Object, ByVal type As Type, ByVal memberName As String, ByVal arguments As Object(), ByVal argumentNames As String(), ByVal typeArguments As Type(), ByVal copyBack As Boolean(), ByVal ignoreReturn As Boolean)
        Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateCall(instance, type, memberName, arguments, argumentNames, typeArguments, copyBack, ignoreReturn)
    End Sub

    Friend Function GetFreeFileNumber() As Integer
        Return FreeFile()
    End Function

    Friend Sub OpenFileHandle(ByVal fileNumber As Integer, ByVal fileName As String, ByVal mode As OpenMode, ByVal access As OpenAccess, ByVal share As OpenShare, ByVal recordLength As Integer)
        FileOpen(fileNumber, fileName, mode, access, share, recordLength)
    End Sub

    Friend Sub PrintToFile(ByVal fileNumber As Integer, ByVal output As Object())
        FileSystem.Print(fileNumber, output)
    End Sub

    Friend Sub CloseFiles(ByVal fileNumbers As Integer())
        FileClose(fileNumbers)
    End Sub

    Friend Sub AddKeyPressHandler(ByVal control As Object, ByVal handler As Object)
        AddHandler DirectCast(control, Control).KeyPress, DirectCast(handler, KeyPressEventHandler)
    End Sub

    ''' <summary>
    ''' A string-pool lookup under another name: the placeholder made from the key.
    ''' </summary>
    Friend Function CreateMenuEntry(ByVal key As Integer) As String
        Return StringResources.IndexLookup.GetString(key)
    End Function

    Friend Sub AddKeyPressEditHandler(ByVal grid As Object, ByVal handler As Object)
        AddHandler DirectCast(grid, C1FlexGridBase).KeyPressEdit, DirectCast(handler, KeyPressEditEventHandler)
    End Sub

    Friend Function GetHighlightStyle(ByVal styles As Object) As Object
        Return DirectCast(styles, CellStyleCollection).Highlight
    End Function

    Friend Sub SetColumnsFixed(ByVal cols As Object, ByVal count As Integer)
        DirectCast(cols, ColumnCollection).Fixed = count
    End Sub

    Friend Sub SetRowsFixed(ByVal rows As Object, ByVal count As Integer)
        DirectCast(rows, RowCollection).Fixed = count
    End Sub

    Friend Sub SetScrollBarMaximum(ByVal bar As Object, ByVal value As Integer)
        DirectCast(bar, System.Windows.Forms.ScrollBar).Maximum = value
    End Sub

    Friend Sub SetScrollBarValue(ByVal bar As Object, ByVal value As Integer)
        DirectCast(bar, System.Windows.Forms.ScrollBar).Value = value
    End Sub

    Friend Sub SetScrollBarLargeChange(ByVal bar As Object, ByVal value As Integer)
        DirectCast(bar, System.Windows.Forms.ScrollBar).LargeChange = value
    End Sub

    Friend Sub SetScrollBarSmallChange(ByVal bar As Object, ByVal value As Integer)
        DirectCast(bar, System.Windows.Forms.ScrollBar).SmallChange = value
    End Sub

    ''' <summary>
    ''' n! in Double: finite up to n = 170; 0! = 1.
    ''' </summary>
    Friend Function Factorial(ByVal n As Integer) As Double
        Dim result As Double = 1
        For i As Integer = 2 To n
            result *= i
        Next
        Return result
    End Function

    Friend Function GetDefaultStrokeColor() As Color
        ' This ignores any instance and returns Color.Red on every call.
        Return Color.Red
    End Function

    Friend Function GetLocalizedObject(index As Integer) As Object
        ' The result is untyped. The name and text setters cast it to String, so the entry at this
        ' index must be a String or Nothing.
        Return StringResources.IndexLookup.GetValue(index)
    End Function

    Friend Function IsControlVisible(a As Object) As Boolean
        Return DirectCast(a, System.Windows.Forms.Control).Visible
    End Function

    Friend Function ParseEnumValue(ByVal enumType As Type, ByVal value As Object, ByVal ignoreCase As Boolean) As Object
        ' A name that is not in the enum throws ArgumentException, and Nothing throws
        ' ArgumentNullException. A numeric string is accepted even when no member has that
        ' value.
        Return [Enum].Parse(enumType, DirectCast(value, String), ignoreCase)
    End Function

    Friend Sub SetClipboardImage(ByVal picture As Object)
        ' This must run on an STA thread, otherwise ThreadStateException is thrown.
        Clipboard.SetImage(DirectCast(picture, Image))
    End Sub

    Friend Function SplitString(ByVal text As Object, ByVal separators As Object) As Object
        ' Empty fields are kept, so "a,,b" split on a comma yields three items. An empty or
        ' Nothing separator array splits on white space.
        Return DirectCast(text, String).Split(DirectCast(separators, Char()))
    End Function

    Friend Function GetSizerColumns(ByVal grid As Object) As Object
        Return DirectCast(grid, C1.Win.C1Sizer.Grid).Columns
    End Function

    Friend Function GetSizerColumnAt(ByVal columns As Object, ByVal index As Integer) As Object
        Return DirectCast(columns, C1.Win.C1Sizer.ColumnCollection)(index)
    End Function

    Friend Sub SetBandIsSplitter(ByVal band As Object, ByVal value As Boolean)
        DirectCast(band, C1.Win.C1Sizer.Band).IsSplitter = value
    End Sub

    Friend Function RoundNumber(ByVal value As Double, ByVal digits As Integer) As Double
        Return Math.Round(value, digits)
    End Function

    Friend Sub DisposeIfDisposable(ByVal target As Object)
        If TypeOf target Is IDisposable Then DirectCast(target, IDisposable).Dispose()
    End Sub

    Friend Sub SubscribeToolStripClick(ByVal item As Object, ByVal handler As Object)
        AddHandler DirectCast(item, System.Windows.Forms.ToolStripItem).Click, DirectCast(handler, EventHandler)
    End Sub

    ''' <summary>
    ''' A string-pool lookup under another name: the placeholder made from the key.
    ''' </summary>
    Friend Function ResolveObjectByIndex(ByVal key As Integer) As Object
        Return StringResources.IndexLookup.GetString(key)
    End Function

    Friend Sub ShowHelpNavigate(ByVal parent As Object, ByVal url As Object, ByVal navigator As HelpNavigator, ByVal parameter As Object)
        Help.ShowHelp(DirectCast(parent, System.Windows.Forms.Control), CStr(url), navigator, parameter)
    End Sub

    Friend Function GetNumericText(ByVal control As Object) As Object
        Return DirectCast(control, System.Windows.Forms.Control).Text
    End Function

    Friend Function GetLightSalmonColor() As Color
        Return Color.LightSalmon
    End Function

    Friend Function GetTableLayoutColumnStyles(target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.TableLayoutPanel).ColumnStyles
    End Function

    Friend Function GetTableLayoutRowStyles(target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.TableLayoutPanel).RowStyles
    End Function

    Friend Sub SetDropDownMenuShowImageMargin(target As Object, value As Boolean)
        ' Only a ToolStripDropDownMenu has this property; a plain ToolStripDropDown fails the
        ' cast.
        DirectCast(target, System.Windows.Forms.ToolStripDropDownMenu).ShowImageMargin = value
    End Sub

    Friend Sub SetSeriesBaseStackingGroup(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, C1.Chart.SeriesBase).StackingGroup = value
    End Sub

    Friend Sub SetTableLayoutColumnCount(target As Object, value As Integer)
        DirectCast(target, System.Windows.Forms.TableLayoutPanel).ColumnCount = value
    End Sub

    Friend Sub SetTableLayoutRowCount(target As Object, value As Integer)
        DirectCast(target, System.Windows.Forms.TableLayoutPanel).RowCount = value
    End Sub

    Friend Function ToDouble(value As Object) As Double
        Return CDbl(value)
    End Function

    Friend Function GetArrayLength(ByVal values As Object) As Integer
        Return DirectCast(values, Array).Length
    End Function

    Friend Function CopyArrayValues(ByVal source As Object, ByVal target As Object) As Object
        Return Microsoft.VisualBasic.CompilerServices.Utils.CopyArray(DirectCast(source, Array), DirectCast(target, Array))
    End Function

    Friend Function ToInteger(ByVal value As Object) As Integer
        Return CInt(value)
    End Function

    Friend Sub BeginInitializing(ByVal target As Object)
        DirectCast(target, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub

    Friend Sub PerformPageLayout(ByVal target As Object)
        DirectCast(target, System.Windows.Forms.Control).PerformLayout()
    End Sub

    Friend Sub ResumePageLayout(ByVal target As Object, ByVal performLayout As Boolean)
        DirectCast(target, System.Windows.Forms.Control).ResumeLayout(performLayout)
    End Sub

    Friend Function GetTableLayoutPanelControls(ByVal panel As Object) As Object
        Return DirectCast(panel, System.Windows.Forms.TableLayoutPanel).Controls
    End Function

    Friend Sub AddControlToLayout(ByVal controls As Object, ByVal control As Object, ByVal column As Integer, ByVal row As Integer)
        DirectCast(controls, System.Windows.Forms.TableLayoutControlCollection).Add(DirectCast(control, System.Windows.Forms.Control), column, row)
    End Sub

    Friend Sub SetToolStripMenuItemCheckOnClick(ByVal item As Object, ByVal value As Boolean)
        DirectCast(item, System.Windows.Forms.ToolStripMenuItem).CheckOnClick = value
    End Sub

    Friend Function GetFlexChartBaseSelectionStyle(ByVal chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChartBase).SelectionStyle
    End Function

    Friend Function GetFlexChartBaseToolTip(ByVal chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChartBase).ToolTip
    End Function

    Friend Function GetFlexChartDataLabel(ByVal chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChart).DataLabel
    End Function

    Friend Function GetFlexChartOptions(ByVal chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChart).Options
    End Function

    Friend Sub SetFlexChartPlotMargin(ByVal chart As Object, ByVal value As System.Windows.Forms.Padding)
        DirectCast(chart, C1.Win.Chart.FlexChart).PlotMargin = value
    End Sub

    Friend Sub SetFlexChartSelectedSeries(ByVal chart As Object, ByVal value As Object)
        DirectCast(chart, C1.Win.Chart.FlexChart).SelectedSeries = DirectCast(value, C1.Win.Chart.Series)
    End Sub

    ''' <summary>
    ''' Sorts keys(1..count) ascending in place, stable, and moves order along with it (the
    ''' Integer form of pomall.piksortup). Index 0 is not read.
    ''' </summary>
    Friend Sub ForwardThreeArgsToHelper(ByVal count As Integer, ByVal keys As Object, ByVal order As Object)
        Dim k As Integer() = DirectCast(keys, Integer())
        Dim o As Integer() = DirectCast(order, Integer())
        For j As Integer = 2 To count
            Dim key As Integer = k(j)
            Dim index As Integer = o(j)
            Dim i As Integer = j - 1
            Do While i >= 1 AndAlso k(i) > key
                k(i + 1) = k(i)
                o(i + 1) = o(i)
                i -= 1
            Loop
            k(i + 1) = key
            o(i + 1) = index
        Next
    End Sub

    Friend Sub SetButtonFlag(ByVal button As Object, ByVal value As Boolean)
        DirectCast(button, System.Windows.Forms.Control).AutoSize = value
    End Sub

    Friend Sub SetMenuStripFlag(ByVal menu As Object, ByVal value As Boolean)
        DirectCast(menu, System.Windows.Forms.Control).AutoSize = value
    End Sub

    Friend Sub SetPanelFlag(ByVal panel As Object, ByVal value As Boolean)
        DirectCast(panel, System.Windows.Forms.Control).Visible = value
    End Sub

    Friend Function GetSizerRows(ByVal grid As Object) As Object
        Return DirectCast(grid, C1.Win.C1Sizer.Grid).Rows
    End Function

End Module
End Namespace
