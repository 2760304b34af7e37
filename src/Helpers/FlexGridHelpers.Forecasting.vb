Imports C1.Win.C1FlexGrid

Namespace Helpers
''' <summary>
''' One-line helpers the forecasting and statistics screens call and no piece held, in
''' the style of the other helper pieces.
''' </summary>
Partial Module FlexGridHelpers

#Region "String pool"
    Friend Function ResolveResource(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function
#End Region

#Region "Grid"
    Friend Function GetGridColumns2(grid As Object) As Object
        Return grid.Cols
    End Function

    Friend Function GetColumn(columns As Object, index As Integer) As Object
        Return columns(index)
    End Function

    Friend Sub SetColumnCount(columns As Object, value As Integer)
        columns.Count = value
    End Sub

    Friend Sub SetRowTextAlign(rowCol As Object, value As TextAlignEnum)
        rowCol.TextAlign = value
    End Sub

    Friend Sub SetRowTextAlignFixed(rowCol As Object, value As TextAlignEnum)
        rowCol.TextAlignFixed = value
    End Sub

    Friend Function GetCellRange2(grid As Object, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As CellRange
        Return DirectCast(grid, C1FlexGrid).GetCellRange(row1, col1, row2, col2)
    End Function

    Friend Sub SetCellForeColor(style As Object, value As Color)
        DirectCast(style, CellStyle).ForeColor = value
    End Sub

    Friend Sub SetAllowResizing(grid As Object, value As AllowResizingEnum)
        DirectCast(grid, C1FlexGrid).AllowResizing = value
    End Sub

    Friend Sub SetAllowMerging(grid As Object, value As AllowMergingEnum)
        DirectCast(grid, C1FlexGrid).AllowMerging = value
    End Sub

    Friend Sub SetScrollableBorderStyle(grid As Object, value As Object)
        grid.BorderStyle = value
    End Sub

#End Region

#Region "Controls"
    Friend Sub SetContextMenu(control As Object, menu As Object)
        DirectCast(control, Control).ContextMenuStrip = DirectCast(menu, ContextMenuStrip)
    End Sub

    Friend Function GetPanelControls(panel As Object) As Object
        Return DirectCast(panel, Control).Controls
    End Function

    Friend Sub AddKeyPressHandler(control As Object, handler As KeyPressEventHandler)
        AddHandler DirectCast(control, Control).KeyPress, handler
    End Sub

    Friend Sub SetTextBoxReadOnly(textBox As Object, value As Boolean)
        DirectCast(textBox, TextBox).ReadOnly = value
    End Sub

    Friend Sub SetKeyPreview(form As Object, value As Boolean)
        DirectCast(form, Form).KeyPreview = value
    End Sub

    Friend Sub SetAcceptButton(form As Object, button As Object)
        DirectCast(form, Form).AcceptButton = DirectCast(button, IButtonControl)
    End Sub

    Friend Sub SetCheckOnClick(item As Object, value As Boolean)
        DirectCast(item, ToolStripMenuItem).CheckOnClick = value
    End Sub

    Friend Sub SetScrollValue(scrollBar As Object, value As Integer)
        DirectCast(scrollBar, ScrollBar).Value = value
    End Sub

    Friend Sub SetScrollMinimum(scrollBar As Object, value As Integer)
        DirectCast(scrollBar, ScrollBar).Minimum = value
    End Sub

    Friend Sub SetScrollMaximum(scrollBar As Object, value As Integer)
        DirectCast(scrollBar, ScrollBar).Maximum = value
    End Sub

    Friend Sub SetScrollLargeChange(scrollBar As Object, value As Integer)
        DirectCast(scrollBar, ScrollBar).LargeChange = value
    End Sub

    Friend Sub SetSizerOption(sizer As Object, value As Boolean)
        DirectCast(sizer, Control).TabStop = value
    End Sub

    ''' <summary>
    ''' The form's and the charts' own set-up at load time is not in the tree; the designer has
    ''' already configured them, so nothing is left to do here.
    ''' </summary>
    Friend Sub ResetForm(form As Object)
    End Sub

    Friend Sub FinishForm(control As Object)
    End Sub
#End Region

#Region "Charts"
    Friend Function GetChartToolTip(chart As Object) As Object
        Return chart.ToolTip
    End Function

    Friend Sub SetToolTipContent(toolTip As Object, content As Object)
        toolTip.Content = CStr(content)
    End Sub
#End Region

#Region "Values"
    Friend Sub ClearArray(target As Object, index As Integer, length As Integer)
        System.Array.Clear(DirectCast(target, System.Array), index, length)
    End Sub

    Friend Function ToSingleValue(value As Object) As Single
        Return CSng(value)
    End Function

    Friend Function IntToString(value As Integer) As Object
        Return CStr(value)
    End Function

    Friend Function WindowColor() As Color
        Return SystemColors.Window
    End Function

    Friend Function GreenYellowColor() As Color
        Return Color.GreenYellow
    End Function

#End Region

#Region "ExpoGl2, Holt, Winters"
    Friend Function GetResourceText(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function GetFactoryItem(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function JoinTwoStrings(first As Object, second As Object) As Object
        Return CStr(first) & CStr(second)
    End Function

    Friend Function ConvertToString(value As Object) As String
        Return CStr(value)
    End Function

    Friend Function CompareStringsWithOption(left As String, right As String, textCompare As Boolean) As Integer
        Return Microsoft.VisualBasic.CompilerServices.Operators.CompareString(left, right, textCompare)
    End Function


    Friend Function RoundValue(value As Double, digits As Integer) As Double
        Return Math.Round(value, digits)
    End Function

    Friend Function GetColumnByIndex(columns As Object, index As Integer) As Object
        Return columns(index)
    End Function

    Friend Sub SetRowColTextAlignFixed(rowCol As Object, value As TextAlignEnum)
        rowCol.TextAlignFixed = value
    End Sub

    Friend Sub SetGridAllowSorting(grid As Object, value As AllowSortingEnum)
        DirectCast(grid, C1FlexGrid).AllowSorting = value
    End Sub

    Friend Sub SetGridAllowResizing(grid As Object, value As AllowResizingEnum)
        DirectCast(grid, C1FlexGrid).AllowResizing = value
    End Sub

    Friend Sub SetGridAllowEditing(grid As Object, value As Boolean)
        DirectCast(grid, C1FlexGrid).AllowEditing = value
    End Sub

    Friend Sub SetControlContextMenu(control As Object, menu As Object)
        DirectCast(control, Control).ContextMenuStrip = DirectCast(menu, ContextMenuStrip)
    End Sub

    Friend Sub AddControlKeyPressHandler(control As Object, handler As KeyPressEventHandler)
        AddHandler DirectCast(control, Control).KeyPress, handler
    End Sub

    Friend Sub SetFormText(form As Object, text As Object)
        DirectCast(form, Form).Text = CStr(text)
    End Sub

    Friend Sub SetFormAcceptButton(form As Object, button As Object)
        DirectCast(form, Form).AcceptButton = DirectCast(button, IButtonControl)
    End Sub

    Friend Sub SetControlBounds(control As Object, bounds As Object)
        DirectCast(control, Control).Bounds = DirectCast(bounds, Rectangle)
    End Sub

    Friend Function UnionRectangles(first As Rectangle, second As Rectangle) As Rectangle
        Return Rectangle.Union(first, second)
    End Function

    Friend Function IntersectRectangles(first As Rectangle, second As Rectangle) As Rectangle
        Return Rectangle.Intersect(first, second)
    End Function

    Friend Function GetSizerGrid(sizer As Object) As Object
        Return DirectCast(sizer, C1.Win.C1Sizer.C1Sizer).Grid
    End Function

    Friend Function GetRowAt(rows As Object, index As Integer) As Object
        Return rows(index)
    End Function

    Friend Function GetBandBounds(band As Object) As Rectangle
        Return band.Bounds
    End Function

    Friend Function GetToolStripItemFont(item As Object) As Object
        Return DirectCast(item, ToolStripItem).Font
    End Function

    Friend Sub SetToolStripItemFont(item As Object, value As Object)
        DirectCast(item, ToolStripItem).Font = DirectCast(value, Font)
    End Sub

    Friend Sub SubscribeToolStripItemClick(item As Object, handler As EventHandler)
        AddHandler DirectCast(item, ToolStripItem).Click, handler
    End Sub

    Friend Function GetArrangedElementCount(items As Object) As Integer
        Return DirectCast(items, ToolStripItemCollection).Count
    End Function

    Friend Sub InsertToolStripItem(items As Object, index As Integer, item As Object)
        DirectCast(items, ToolStripItemCollection).Insert(index, DirectCast(item, ToolStripItem))
    End Sub

    ''' <summary>
    ''' The charts' selection colour; the designers of the sibling forms write Color.Red here.
    ''' </summary>
    Friend Function GetDefaultColor() As Color
        Return Color.Red
    End Function
    Friend Sub PrintChart(ByVal printer As Object, ByVal scale As C1.Chart.Printing.ChartPrinter.PrintScale)
        DirectCast(printer, C1.Chart.Printing.ChartPrinter).PrintCtrl(scale)
    End Sub
#End Region

#Region "Winters"
    ''' <summary>
    ''' Whether help is read online, and its address (Winters' help; the settings never set them).
    ''' </summary>
    Friend optHilfeOnline As Boolean
    Friend hilfeAdresse As String = ""

    Friend Sub HilfeAnzeigen(form As Object, helpFile As Object)
        Help.ShowHelp(DirectCast(form, Control), HelpFilePath & CStr(helpFile))
    End Sub

    ''' <summary>
    ''' The flat buttons light up while the mouse is over them.
    ''' </summary>
    Friend Sub ButtonMouseEnter(sender As Object, e As EventArgs)
        DirectCast(sender, Control).BackColor = SystemColors.ControlLight
    End Sub

    Friend Sub ButtonMouseLeave(sender As Object, e As EventArgs)
        DirectCast(sender, Control).BackColor = Geometry.UiDefaults.ButtonBackColor
    End Sub
#End Region

#Region "ZeitReih"
    Friend Function BoxInt(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Sub SetChartStyleStroke(style As Object, value As Color)
        style.StrokeColor = value
    End Sub

    Friend Function OrangeRedColor() As Color
        Return Color.OrangeRed
    End Function

    Friend Sub SetControlState(control As Object, value As Boolean)
        DirectCast(control, Control).Visible = value
    End Sub

    Friend Sub SetControlToolTip(toolTip As Object, control As Object, text As Object)
        DirectCast(toolTip, ToolTip).SetToolTip(DirectCast(control, Control), CStr(text))
    End Sub

    Friend Sub RefreshLabel(control As Object)
        DirectCast(control, Control).Select()
    End Sub

    Friend Function ConvertToFloat(value As Object) As Single
        Return CSng(value)
    End Function
#End Region

#Region "MultRegression"
    ''' <summary>
    ''' Puts the grid's cursor on the cell (an index past the end lands on the last row or column).
    ''' </summary>
    Friend Sub ApplyRangeOperation(grid As Object, row As Integer, col As Integer)
        DirectCast(grid, C1FlexGrid).Select(row, col)
    End Sub

    Friend Sub SelectTabIndex(tabs As Object, index As Integer)
        DirectCast(tabs, TabControl).SelectedIndex = index
    End Sub

    ''' <summary>
    ''' How often the separator occurs in the text (the pasted column's line count).
    ''' </summary>
    Friend Function CompareValues(text As Object, separator As Object) As Object
        Dim s As String = CStr(text), sep As String = CStr(separator)
        Return (Len(s) - Len(Replace(s, sep, ""))) \ Len(sep)
    End Function
#End Region

End Module
End Namespace
