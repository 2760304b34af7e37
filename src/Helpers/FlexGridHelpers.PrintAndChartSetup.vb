' Thin late-bound wrappers that take Object arguments, cast each one with DirectCast to a concrete
' print, dialog, grid or chart type, and read or set a single member or make a single call.
' Callers chain them so the result of one feeds the next, e.g. GetPrintParameters →
' GetPrintDocument → GetDefaultPageSettings → GetMargins → SetMarginLeft/SetMarginRight, or
' GetChartHeader → GetTitleStyle → SetStrokeColor/SetChartFont. A wrong runtime type raises
' InvalidCastException. A Nothing target passes the cast but fails when its member is used.
Imports System.Reflection
Imports C1.Win.C1FlexGrid

Namespace Helpers

Partial Module FlexGridHelpers

    ''' <summary>
    ''' VBMath.Rnd returns the next value in [0, 1) from VB's generator; unless Randomize has been
    ''' called, the sequence repeats on every run.
    ''' </summary>
    Friend Function NextRandomFloat() As Single
        Return VBMath.Rnd
    End Function

    Friend Function ForwardRandomFloat() As Single
        Return NextSeededUniform()
    End Function

    ''' <summary>
    ''' The object returned here is the one GetPrintDocument expects: it casts its argument to
    ''' GridPrinter.
    ''' </summary>
    Friend Function GetPrintParameters(ByVal grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).PrintParameters
    End Function

    Friend Function GetPrintDocument(ByVal printer As Object) As Object
        Return DirectCast(printer, GridPrinter).PrintDocument
    End Function

    Friend Function GetDefaultPageSettings(ByVal document As Object) As Object
        Return DirectCast(document, System.Drawing.Printing.PrintDocument).DefaultPageSettings
    End Function

    Friend Sub SetLandscape(ByVal pageSettings As Object, ByVal value As Boolean)
        DirectCast(pageSettings, System.Drawing.Printing.PageSettings).Landscape = value
    End Sub

    Friend Function GetMargins(ByVal pageSettings As Object) As Object
        Return DirectCast(pageSettings, System.Drawing.Printing.PageSettings).Margins
    End Function

    ''' <summary>
    ''' Margins values are in hundredths of an inch, so 50 gives a half-inch left margin.
    ''' </summary>
    Friend Sub SetMarginLeft(ByVal margins As Object, ByVal value As Integer)
        DirectCast(margins, System.Drawing.Printing.Margins).Left = value
    End Sub

    Friend Sub SetMarginRight(ByVal margins As Object, ByVal value As Integer)
        DirectCast(margins, System.Drawing.Printing.Margins).Right = value
    End Sub

    Friend Sub SetHeaderFont(ByVal printer As Object, ByVal font As Object)
        DirectCast(printer, GridPrinter).HeaderFont = DirectCast(font, Font)
    End Sub

    Friend Sub SetFooterFont(ByVal printer As Object, ByVal font As Object)
        DirectCast(printer, GridPrinter).FooterFont = DirectCast(font, Font)
    End Sub

    Friend Function GetCurrentTime() As Date
        Return Date.Now
    End Function

    ''' <summary>
    ''' The Boolean from PrintGrid is passed through unchanged, so the caller decides how to react
    ''' to it.
    ''' </summary>
    Friend Function PrintGridWithFlags(ByVal grid As Object, ByVal docName As Object, ByVal flags As PrintGridFlags, ByVal header As Object, ByVal footer As Object) As Boolean
        Return DirectCast(grid, C1FlexGridBase).PrintGrid(DirectCast(docName, String), flags, DirectCast(header, String), DirectCast(footer, String))
    End Function

    Friend Sub SetDefaultExtension(ByVal dialog As Object, ByVal value As Object)
        DirectCast(dialog, FileDialog).DefaultExt = DirectCast(value, String)
    End Sub

    Friend Sub SetFileFilter(ByVal dialog As Object, ByVal value As Object)
        DirectCast(dialog, FileDialog).Filter = DirectCast(value, String)
    End Sub

    Friend Sub SetDialogTitle(ByVal dialog As Object, ByVal value As Object)
        DirectCast(dialog, FileDialog).Title = DirectCast(value, String)
    End Sub

    Friend Sub SetFileName(ByVal dialog As Object, ByVal value As Object)
        DirectCast(dialog, FileDialog).FileName = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' Unlike the other dialog setters, this casts to SaveFileDialog, so passing an OpenFileDialog
    ''' throws InvalidCastException.
    ''' </summary>
    Friend Sub SetOverwritePrompt(ByVal dialog As Object, ByVal value As Boolean)
        DirectCast(dialog, SaveFileDialog).OverwritePrompt = value
    End Sub

    Friend Function ShowCommonDialog(ByVal dialog As Object) As DialogResult
        Return DirectCast(dialog, CommonDialog).ShowDialog()
    End Function

    ''' <summary>
    ''' Read this after ShowCommonDialog returns OK; otherwise it holds whatever SetFileName or the
    ''' user left in the dialog.
    ''' </summary>
    Friend Function GetFileName(ByVal dialog As Object) As Object
        Return DirectCast(dialog, FileDialog).FileName
    End Function

    Friend Sub SaveGridToExcel(ByVal grid As Object, ByVal fileName As Object, ByVal sheetName As Object, ByVal flags As FileFlags)
        DirectCast(grid, C1FlexGridBase).SaveExcel(DirectCast(fileName, String), DirectCast(sheetName, String), flags)
    End Sub

    ''' <summary>
    ''' Exception.ToString includes the type name, the message and the stack trace, not just the
    ''' message.
    ''' </summary>
    Friend Function GetExceptionText(ByVal ex As Object) As Object
        Return DirectCast(ex, Exception).ToString
    End Function

    ''' <summary>
    ''' VB Replace returns only the part of the string from start onward, so Replace("abcabc", "a",
    ''' "x", 3, -1) yields "cxbc", not "abxbxc". A count of -1 replaces every match.
    ''' </summary>
    Friend Function ReplaceText(ByVal expression As Object, ByVal find As Object, ByVal replacement As Object, ByVal start As Integer, ByVal count As Integer, ByVal compare As CompareMethod) As Object
        Return Replace(DirectCast(expression, String), DirectCast(find, String), DirectCast(replacement, String), start, count, compare)
    End Function

    ''' <summary>
    ''' InStr positions are 1-based and 0 means not found: InStr(1, "abcabc", "c") is 3, and
    ''' starting at 4 gives 6. A start below 1 throws ArgumentException.
    ''' </summary>
    Friend Function FindTextPosition(ByVal start As Integer, ByVal text As Object, ByVal search As Object, ByVal compare As CompareMethod) As Integer
        Return InStr(start, DirectCast(text, String), DirectCast(search, String), compare)
    End Function

    ''' <summary>
    ''' Right("abcdef", 2) is "ef". A length longer than the text returns the whole text, and a
    ''' negative length throws ArgumentException.
    ''' </summary>
    Friend Function GetRightText(ByVal text As Object, ByVal length As Integer) As Object
        Return Right(DirectCast(text, String), length)
    End Function

    Friend Function GetLeftText(ByVal text As Object, ByVal length As Integer) As Object
        Return Left(DirectCast(text, String), length)
    End Function

    ''' <summary>
    ''' The argument only has to implement ICollection(Of Series), such as a chart's Series list.
    ''' All series are removed in one call.
    ''' </summary>
    Friend Sub ClearSeries(ByVal series As Object)
        DirectCast(series, ICollection(Of C1.Win.Chart.Series)).Clear()
    End Sub

    Friend Function GetChartHeader(ByVal chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChartBase).Header
    End Function

    Friend Function GetTitleStyle(ByVal title As Object) As Object
        Return DirectCast(title, C1.Win.Chart.ChartTitle).Style
    End Function

    Friend Function GetBlackColor() As Color
        Return Color.Black
    End Function

    Friend Sub SetStrokeColor(ByVal style As Object, ByVal value As Color)
        DirectCast(style, C1.Win.Chart.ChartStyle).StrokeColor = value
    End Sub

    Friend Sub SetChartFont(ByVal style As Object, ByVal font As Object)
        DirectCast(style, C1.Win.Chart.ChartStyle).Font = DirectCast(font, Font)
    End Sub

    Friend Function GetChartLegend(ByVal chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChartBase).Legend
    End Function

    Friend Sub SetLegendPosition(ByVal legend As Object, ByVal value As C1.Chart.Position)
        DirectCast(legend, C1.Win.Chart.Legend).Position = value
    End Sub

    Friend Function GetLegendStyle(ByVal legend As Object) As Object
        Return DirectCast(legend, C1.Win.Chart.Legend).Style
    End Function

    ''' <summary>
    ''' This casts to FlexChart rather than FlexChartBase, so it fails for other chart kinds that
    ''' GetChartHeader and GetChartLegend accept. GetAxisY has the same restriction.
    ''' </summary>
    Friend Function GetAxisX(ByVal chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChart).AxisX
    End Function

    Friend Function GetAxisStyle(ByVal axis As Object) As Object
        Return DirectCast(axis, C1.Win.Chart.Axis).Style
    End Function

    Friend Sub SetAxisLine(ByVal axis As Object, ByVal value As Boolean)
        DirectCast(axis, C1.Win.Chart.Axis).AxisLine = value
    End Sub

    Friend Sub SetStrokeWidth(ByVal style As Object, ByVal value As Single)
        DirectCast(style, C1.Win.Chart.ChartStyle).StrokeWidth = value
    End Sub

    Friend Sub SetAxisLabelAlignment(ByVal axis As Object, ByVal value As C1.Chart.AxisLabelAlignment)
        DirectCast(axis, C1.Win.Chart.Axis).LabelAlignment = value
    End Sub

    Friend Function GetMajorGridStyle(ByVal axis As Object) As Object
        Return DirectCast(axis, C1.Win.Chart.Axis).MajorGridStyle
    End Function

    Friend Function GetLightGrayColor() As Color
        Return Color.LightGray
    End Function

    Friend Function GetAxisY(ByVal chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChart).AxisY
    End Function

    ''' <summary>
    ''' When true, clicking a legend entry shows or hides that series.
    ''' </summary>
    Friend Sub SetLegendToggle(ByVal chart As Object, ByVal value As Boolean)
        DirectCast(chart, C1.Win.Chart.FlexChart).LegendToggle = value
    End Sub

End Module
End Namespace
