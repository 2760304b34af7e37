' Static helpers that take Object arguments, cast them with DirectCast to a string, a
' NumericUpDown, a Control, a ContextMenuStrip, a Form or a C1Sizer type, and forward to one
' framework or Helpers.FlexGridHelpers member. A runtime type that does not match throws
' InvalidCastException. The sizer helpers form a chain: GetSizerGrid, then GetGridRows2 or
' GetGridColumns, then GetRowAt or GetColumnAt, then GetBandBounds. The resulting rectangles are
' combined with UnionRectangles or IntersectRectangles and applied through SetControlBounds. No
' state is shared between calls.
Imports Lassalle.Flow
Imports C1.Win.C1Sizer
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class NewsVenderVertragRuecknahme
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both arguments must be String or Nothing at runtime; the &amp; operator treats a Nothing
    ''' string as empty, so ConcatStrings("A", Nothing) gives "A".
    ''' </summary>
    Friend Shared Function ConcatStrings(first As Object, second As Object) As Object
        Return DirectCast(first, String) & DirectCast(second, String)
    End Function

    ''' <summary>
    ''' CDbl accepts boxed numbers and numeric strings; a non-numeric string throws
    ''' InvalidCastException.
    ''' </summary>
    Friend Shared Function ConvertToDouble(value As Object) As Double
        Return CDbl(value)
    End Function

    ''' <summary>
    ''' Unlike CDbl, Val stops at the first character it cannot read and always uses a period as the
    ''' decimal separator, so "12.5kg" gives 12.5 and "abc" gives 0.
    ''' </summary>
    Friend Shared Function ParseNumericString(text As Object) As Double
        Return Val(DirectCast(text, String))
    End Function

    ''' <summary>
    ''' Raising Minimum above the current Value also raises Value to the new minimum.
    ''' </summary>
    Friend Shared Sub SetNumericMinimum(control As Object, value As Decimal)
        DirectCast(control, NumericUpDown).Minimum = value
    End Sub

    Friend Shared Sub SetNumericMaximum(control As Object, value As Decimal)
        DirectCast(control, NumericUpDown).Maximum = value
    End Sub

    Friend Shared Sub ShowControlHelp(parent As Object, url As Object)
        Help.ShowHelp(DirectCast(parent, Control), DirectCast(url, String))
    End Sub

    ''' <summary>
    ''' The meaning of param depends on navigator, for example a topic name or a keyword.
    ''' </summary>
    Friend Shared Sub ShowControlHelpNavigated(parent As Object, url As Object, navigator As HelpNavigator, param As Object)
        Help.ShowHelp(DirectCast(parent, Control), DirectCast(url, String), navigator, param)
    End Sub

    Friend Shared Function GetNumericValue(control As Object) As Decimal
        Return DirectCast(control, NumericUpDown).Value
    End Function

    Friend Shared Function DecimalToDouble(value As Decimal) As Double
        Return Convert.ToDouble(value)
    End Function

    ''' <summary>
    ''' Lets one shared menu handler find out which control opened the menu.
    ''' </summary>
    Friend Shared Function GetContextMenuSourceControl(menu As Object) As Object
        Return DirectCast(menu, ContextMenuStrip).SourceControl
    End Function

    Friend Shared Sub PrintGrid(grid As Object, title As Object)
        Global.Helpers.FlexGridHelpers.PrintGridReport(grid, title)
    End Sub

    Friend Shared Sub SaveGridToFile(grid As Object, target As Object)
        Global.Helpers.FlexGridHelpers.ExportGridToFile(grid, target)
    End Sub

    Friend Shared Function GetControlName(control As Object) As Object
        Return DirectCast(control, Control).Name
    End Function

    Friend Shared Sub CopyGridAsReport(grid As Object, first As Integer, second As Integer)
        Global.Helpers.FlexGridHelpers.ExportMatrixReport(grid, first, second)
    End Sub

    Friend Shared Sub CopyWholeGrid(grid As Object, first As Integer, second As Integer)
        Global.Helpers.FlexGridHelpers.SortMatrix(grid, first, second)
    End Sub

    Friend Shared Function GetControlHeight(control As Object) As Integer
        Return DirectCast(control, Control).Height
    End Function

    Friend Shared Function GetControlWidth(control As Object) As Integer
        Return DirectCast(control, Control).Width
    End Function

    Friend Shared Function UnionRectangles(first As Rectangle, second As Rectangle) As Rectangle
        Return Rectangle.Union(first, second)
    End Function

    Friend Shared Sub SetControlBounds(control As Object, bounds As Rectangle)
        DirectCast(control, Control).Bounds = bounds
    End Sub

    Friend Shared Function GetSizerGrid(sizer As Object) As Object
        Return DirectCast(sizer, C1.Win.C1Sizer.C1Sizer).Grid
    End Function

    Friend Shared Function GetGridRows2(grid As Object) As Object
        Return DirectCast(grid, C1.Win.C1Sizer.Grid).Rows
    End Function

    Friend Shared Function GetRowAt(rows As Object, index As Integer) As Object
        Return DirectCast(rows, C1.Win.C1Sizer.RowCollection)(index)
    End Function

    ''' <summary>
    ''' The band is a row or column taken from GetRowAt or GetColumnAt.
    ''' </summary>
    Friend Shared Function GetBandBounds(band As Object) As Rectangle
        Return DirectCast(band, C1.Win.C1Sizer.Band).Bounds
    End Function

    Friend Shared Function GetGridColumns(grid As Object) As Object
        Return DirectCast(grid, C1.Win.C1Sizer.Grid).Columns
    End Function

    Friend Shared Function GetColumnAt(columns As Object, index As Integer) As Object
        Return DirectCast(columns, C1.Win.C1Sizer.ColumnCollection)(index)
    End Function

    ''' <summary>
    ''' Intersecting row bounds (0,40,300,20) with column bounds (100,0,50,200) gives the cell
    ''' (100,40,50,20); bands that do not overlap give Rectangle.Empty.
    ''' </summary>
    Friend Shared Function IntersectRectangles(first As Rectangle, second As Rectangle) As Rectangle
        Return Rectangle.Intersect(first, second)
    End Function

    ''' <summary>
    ''' Close raises FormClosing, and a handler there can cancel it.
    ''' </summary>
    Friend Shared Sub CloseForm(form As Object)
        DirectCast(form, Form).Close()
    End Sub
End Class
End Namespace
