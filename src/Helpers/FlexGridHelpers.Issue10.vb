Imports C1.Win.C1FlexGrid

Namespace Helpers
''' <summary>
''' One-line wrappers the stochastic-inventory modules (issue 10) call and no other piece has.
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
        Print(fileNumber, output)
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

End Module
End Namespace
