Imports Microsoft.VisualBasic.CompilerServices
Imports C1.Win.C1FlexGrid

Namespace Helpers
''' <summary>
''' One-line helpers the lot-sizing screens call and no piece in the build held.
''' </summary>
Partial Module FlexGridHelpers

#Region "String pool"
    Friend Function GetLocalizedText(index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function GetResourceObject(index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function
#End Region

#Region "Strings and numbers"
    Friend Function ConcatTwoStrings(first As Object, second As Object) As Object
        Return CStr(first) & CStr(second)
    End Function

    Friend Function GetHelperFloat(value As Object) As Single
        Return CSng(Val(value))
    End Function

    Friend Function IsControlChar(ByVal value As Char) As Boolean
        Return Char.IsControl(value)
    End Function

    Friend Function IsDigitChar(ByVal value As Char) As Boolean
        Return Char.IsDigit(value)
    End Function
#End Region

#Region "Forms and controls"
    ''' <summary>Places and sizes a module form as the program does (pomall.Zentrier).</summary>
    Friend Sub ExecuteHelperAction(form As Object)
        PMT.pomall.Zentrier(form)
    End Sub

    Friend Sub DisposeResource(form As Object)
        ExecuteHelperAction(form)
    End Sub

    Friend Sub CloseHelperObject(chart As Object)
        ExecuteHelperCleanup(chart)
    End Sub

    ''' <summary>Gives a FlexChart the program's look (pomall.FlexchartStil).</summary>
    Friend Sub ExecuteHelperCleanup(chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Sub SetControlEnabled(control As Object, value As Boolean)
        DirectCast(control, Control).Enabled = value
    End Sub

    Friend Sub SetControlMargin(instance As Object, value As Padding)
        DirectCast(instance, Control).Margin = value
    End Sub

    Friend Function GetControlClientSize(target As Object) As System.Drawing.Size
        Return DirectCast(target, System.Windows.Forms.Control).ClientSize
    End Function

    Friend Sub SetContextMenuStrip(control As Object, menu As Object)
        DirectCast(control, Control).ContextMenuStrip = DirectCast(menu, ContextMenuStrip)
    End Sub

    Friend Function GetMenuSourceControl(menu As Object) As Object
        Return DirectCast(menu, ContextMenuStrip).SourceControl
    End Function

    Friend Function GetLayoutControls(panel As Object) As Control.ControlCollection
        Return DirectCast(panel, Control).Controls
    End Function

    Friend Function GetTextBoxText(ByVal target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.TextBox).Text
    End Function

    Friend Sub SetTextBoxText(ByVal textBox As Object, ByVal text As Object)
        DirectCast(textBox, TextBox).Text = CStr(text)
    End Sub

    Friend Function GetPressedKeyChar(args As Object) As Char
        Return DirectCast(args, KeyPressEventArgs).KeyChar
    End Function

    Friend Sub SetKeyPressHandled(args As Object, value As Boolean)
        DirectCast(args, KeyPressEventArgs).Handled = value
    End Sub

    Friend Sub SetValidationError(provider As Object, control As Control, message As Object)
        DirectCast(provider, ErrorProvider).SetError(control, CStr(message))
    End Sub

    Friend Sub AttachKeyPressHandler(control As Object, handler As KeyPressEventHandler)
        AddHandler DirectCast(control, Control).KeyPress, handler
    End Sub

    Friend Sub AddMouseEnterHandler(control As Object, handler As EventHandler)
        AddHandler DirectCast(control, Control).MouseEnter, handler
    End Sub

    Friend Sub AddMouseLeaveHandler(control As Object, handler As EventHandler)
        AddHandler DirectCast(control, Control).MouseLeave, handler
    End Sub

    Friend Function GetWindowBackgroundColor() As Color
        Return SystemColors.Window
    End Function

    Friend Function GetBlueColor() As Color
        Return Color.Blue
    End Function

    Friend Sub SetButtonAutoSize(ByVal button As Object, ByVal value As Boolean)
        DirectCast(button, ButtonBase).AutoSize = value
    End Sub

    Friend Sub SetButtonUseVisualStyleBackColor(target As Object, value As Boolean)
        DirectCast(target, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = value
    End Sub

    Friend Sub SetButtonFlatStyle(button As Object, value As FlatStyle)
        DirectCast(button, ButtonBase).FlatStyle = value
    End Sub

    Friend Function GetButtonFlatAppearance(button As Object) As Object
        Return DirectCast(button, ButtonBase).FlatAppearance
    End Function

    Friend Sub SetFlatBorderSize(appearance As Object, value As Integer)
        DirectCast(appearance, FlatButtonAppearance).BorderSize = value
    End Sub

    Friend Sub SetFlatBorderColor(appearance As Object, value As Color)
        DirectCast(appearance, FlatButtonAppearance).BorderColor = value
    End Sub

    Friend Function GetFontSize(target As Object) As Single
        Return DirectCast(target, Font).Size
    End Function

    Friend Sub ShowControlHelpNavigator(parent As Object, url As Object, navigator As HelpNavigator, param As Object)
        Help.ShowHelp(DirectCast(parent, Control), CStr(url), navigator, param)
    End Sub

    ''' <summary>Wraps a label's text to the width it has.</summary>
    Friend Class ut
        Friend Shared Sub Umbruch(label As Object)
            Dim lb As Label = DirectCast(label, Label)
            lb.MaximumSize = New Size(lb.Width, 0)
            lb.AutoSize = True
        End Sub
    End Class
#End Region

#Region "Grids"
    Friend Function GetGridFont(ByVal grid As Object) As Object
        Return DirectCast(grid, C1FlexGrid).Font
    End Function

    Friend Sub SetGridFont(ByVal grid As Object, ByVal value As Object)
        DirectCast(grid, C1FlexGrid).Font = DirectCast(value, System.Drawing.Font)
    End Sub

    Friend Function GetNormalCellStyle(styles As Object) As Object
        Return DirectCast(styles, CellStyleCollection).Normal
    End Function

    Friend Function GetFixedCellStyle(styles As Object) As Object
        Return DirectCast(styles, CellStyleCollection).Fixed
    End Function

    Friend Function GetEditorCellStyle(styles As Object) As Object
        Return DirectCast(styles, CellStyleCollection).Editor
    End Function

    Friend Sub SetCellBorderStyle(ByVal border As Object, ByVal value As BorderStyleEnum)
        DirectCast(border, CellBorder).Style = value
    End Sub

    Friend Sub SetCellStyleBackColor(style As Object, value As Color)
        DirectCast(style, CellStyle).BackColor = value
    End Sub

    Friend Sub SetCellStyleForeColor(style As Object, value As Color)
        DirectCast(style, CellStyle).ForeColor = value
    End Sub

    Friend Sub SetRowCount2(rows As Object, count As Integer)
        DirectCast(rows, RowCollection).Count = count
    End Sub

    Friend Sub SetRowFixedCount(ByVal rows As Object, ByVal count As Integer)
        DirectCast(rows, RowCollection).Fixed = count
    End Sub

    Friend Sub SetColumnCount2(cols As Object, count As Integer)
        DirectCast(cols, ColumnCollection).Count = count
    End Sub

    Friend Sub SetColumnFixedCount(ByVal columns As Object, ByVal count As Integer)
        DirectCast(columns, ColumnCollection).Fixed = count
    End Sub

    Friend Sub SetScrollableScrollBars(grid As Object, value As ScrollBars)
        DirectCast(grid, C1FlexGridBase).ScrollBars = value
    End Sub

    Friend Sub SetGridHighLight(ByVal grid As Object, ByVal value As HighLightEnum)
        DirectCast(grid, C1FlexGridBase).HighLight = value
    End Sub

    Friend Sub SetGridAllowMerging(grid As Object, value As AllowMergingEnum)
        DirectCast(grid, C1FlexGridBase).AllowMerging = value
    End Sub

    Friend Sub SetAllowEditing(grid As Object, value As Boolean)
        DirectCast(grid, C1FlexGridBase).AllowEditing = value
    End Sub

    ''' <summary>Prints a grid (pomall.fgDrucken).</summary>
    Friend Sub AddSharedHandler(grid As Object, title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

    ''' <summary>Saves a grid as an Excel file (pomall.fgAlsExcelSpeichern).</summary>
    Friend Sub RemoveSharedHandler(grid As Object, workbook As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, workbook)
    End Sub

    ''' <summary>Copies a grid's rows × columns to the clipboard (pomall.fgKopieren).</summary>
    Friend Sub ApplyRowRange(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    ''' <summary>Copies a grid's rows × columns to the clipboard as a TeX table (pomall.fgKopierenTex).</summary>
    Friend Sub ApplyColumnRange(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub
    Friend Sub RunHelperFirst(grid As Object, title As Object)
        AddSharedHandler(grid, title)
    End Sub

    Friend Sub RunHelperSecond(grid As Object, workbook As Object)
        RemoveSharedHandler(grid, workbook)
    End Sub

    Friend Sub RunHelperWithRange(grid As Object, rows As Integer, cols As Integer)
        ApplyRowRange(grid, rows, cols)
    End Sub

    Friend Sub RunHelperWithRangeAlt(grid As Object, rows As Integer, cols As Integer)
        ApplyColumnRange(grid, rows, cols)
    End Sub
#End Region

#Region "Charts"
    Friend Sub ClearChartSeries(series As Object)
        DirectCast(series, System.Collections.IList).Clear()
    End Sub

    Friend Sub SetSeriesData(series As Object, x As Double(), y As Double()())
        DirectCast(series, C1.Win.Chart.Series).SetData(x, y(0))
    End Sub

    Friend Function GetSeriesStyle(instance As Object) As Object
        Return DirectCast(instance, C1.Win.Chart.Series).Style
    End Function

    Friend Sub SetChartStyleStrokeWidth(instance As Object, value As Single)
        DirectCast(instance, C1.Win.Chart.ChartStyle).StrokeWidth = value
    End Sub

    Friend Sub SetChartStyleFont(a As Object, b As Object)
        DirectCast(a, C1.Win.Chart.ChartStyle).Font = DirectCast(b, Font)
    End Sub

    Friend Sub SetChartTitleContent(title As Object, value As Object)
        DirectCast(title, C1.Win.Chart.ChartTitle).Content = CStr(value)
    End Sub

    Friend Function GetAxisTitleStyle(axisObject As Object) As Object
        Return DirectCast(axisObject, C1.Win.Chart.Axis).TitleStyle
    End Function

    Friend Sub SetAxisLineVisible(axis As Object, value As Boolean)
        DirectCast(axis, C1.Win.Chart.Axis).AxisLine = value
    End Sub

    Friend Sub SetAxisMajorGrid(instance As Object, value As Boolean)
        DirectCast(instance, C1.Win.Chart.Axis).MajorGrid = value
    End Sub

    Friend Sub SetAxisTitle(axis As Object, value As Object)
        DirectCast(axis, C1.Win.Chart.Axis).Title = CStr(value)
    End Sub

    Friend Sub SetAxisFormat(axis As Object, value As Object)
        DirectCast(axis, C1.Win.Chart.Axis).Format = CStr(value)
    End Sub

    Friend Sub SetAxisMajorUnit(axis As Object, value As Double)
        DirectCast(axis, C1.Win.Chart.Axis).MajorUnit = value
    End Sub

    Friend Sub SetAxisMinorUnit(axis As Object, value As Double)
        DirectCast(axis, C1.Win.Chart.Axis).MinorUnit = value
    End Sub
#End Region

#Region "Silver-Meal screen"
    Friend Function CreateLookupValue(index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function ConcatenateTwoStrings(first As Object, second As Object) As String
        Return CStr(first) & CStr(second)
    End Function

    Friend Function ConcatenateFourStrings(a As Object, b As Object, c As Object, d As Object) As String
        Return CStr(a) & CStr(b) & CStr(c) & CStr(d)
    End Function

    Friend Function ConcatenateStrings(parts As String()) As String
        Return String.Concat(parts)
    End Function

    Friend Function GetCeiling(value As Double) As Double
        Return Math.Ceiling(value)
    End Function

    Friend Function LightGreenColor() As Color
        Return Color.LightGreen
    End Function

    Friend Sub ApplyFormHelperPrimary(form As Object)
        ExecuteHelperAction(form)
    End Sub

    Friend Sub ApplyFormHelperSecondary(chart As Object)
        ExecuteHelperCleanup(chart)
    End Sub

    Friend Sub ClearArrayRange(values As Object, index As Integer, length As Integer)
        Array.Clear(DirectCast(values, Array), index, length)
    End Sub

    Friend Sub SetToolStripMenuItemChecked(item As Object, value As Boolean)
        DirectCast(item, ToolStripMenuItem).Checked = value
    End Sub

    Friend Function IsToolStripMenuItemChecked(item As Object) As Boolean
        Return DirectCast(item, ToolStripMenuItem).Checked
    End Function

    Friend Sub SetLabelText(label As Object, value As Object)
        DirectCast(label, Label).Text = CStr(value)
    End Sub

    Friend Function GetKeyPressChar(args As Object) As Char
        Return DirectCast(args, KeyPressEventArgs).KeyChar
    End Function

    Friend Sub SelectAllText(textBox As Object)
        DirectCast(textBox, TextBoxBase).SelectAll()
    End Sub

    Friend Function GetGridRows2(grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Rows
    End Function

    Friend Function AddGridItem(grid As Object, item As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).AddItem(CStr(item))
    End Function

    Friend Sub SetGridTopRow(grid As Object, row As Integer)
        DirectCast(grid, C1FlexGridBase).TopRow = row
    End Sub

    Friend Sub SetCellStyleTextAlign(style As Object, value As TextAlignEnum)
        DirectCast(style, CellStyle).TextAlign = value
    End Sub

    Friend Sub SaveGridSettings(grid As Object, title As Object)
        AddSharedHandler(grid, title)
    End Sub

    Friend Sub LoadGridSettings(grid As Object, workbook As Object)
        RemoveSharedHandler(grid, workbook)
    End Sub

    Friend Sub FillGridValues(grid As Object, rows As Integer, cols As Integer)
        ApplyRowRange(grid, rows, cols)
    End Sub

    Friend Sub UpdateGridValues(grid As Object, rows As Integer, cols As Integer)
        ApplyColumnRange(grid, rows, cols)
    End Sub

    Friend Function LateGetMember(ByVal instance As Object, ByVal type As Type, ByVal memberName As Object, ByVal arguments As Object, ByVal argumentNames As Object, ByVal typeArguments As Object, ByVal copyBack As Object) As Object
        Return NewLateBinding.LateGet(instance, type, CStr(memberName), DirectCast(arguments, Object()), DirectCast(argumentNames, String()), DirectCast(typeArguments, Type()), DirectCast(copyBack, Boolean()))
    End Function

    Friend Sub LateSetMember(ByVal instance As Object, ByVal type As Type, ByVal memberName As Object, ByVal arguments As Object(), ByVal argumentNames As String(), ByVal typeArguments As Type())
        NewLateBinding.LateSet(instance, type, CStr(memberName), arguments, argumentNames, typeArguments)
    End Sub

    Friend Sub LateSetMemberComplex(ByVal instance As Object, ByVal type As Type, ByVal memberName As Object, ByVal arguments As Object(), ByVal argumentNames As String(), ByVal typeArguments As Type(), ByVal optimisticSet As Boolean, ByVal rValueBase As Boolean)
        NewLateBinding.LateSetComplex(instance, type, CStr(memberName), arguments, argumentNames, typeArguments, optimisticSet, rValueBase)
    End Sub

    Friend Function LateCallMember(ByVal instance As Object, ByVal type As Type, ByVal memberName As Object, ByVal arguments As Object(), ByVal argumentNames As String(), ByVal typeArguments As Type(), ByVal copyBack As Boolean(), ByVal ignoreReturn As Boolean) As Object
        Return NewLateBinding.LateCall(instance, type, CStr(memberName), arguments, argumentNames, typeArguments, copyBack, ignoreReturn)
    End Function

    Friend Sub BeginChartUpdate(chart As Object)
        DirectCast(chart, C1.Win.Chart.FlexChartBase).BeginUpdate()
    End Sub

    Friend Sub EndChartUpdate(chart As Object)
        DirectCast(chart, C1.Win.Chart.FlexChartBase).EndUpdate()
    End Sub

    Friend Function GetLegend(a As Object) As Object
        Return DirectCast(a, C1.Win.Chart.FlexChartBase).Legend
    End Function

    Friend Function GetDataLabel(target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.FlexChart).DataLabel
    End Function

    Friend Sub SetDataLabelConnectingLine(instance As Object, value As Boolean)
        DirectCast(instance, C1.Win.Chart.DataLabelBase).ConnectingLine = value
    End Sub

    Friend Sub SetDataLabelContent(instance As Object, value As Object)
        DirectCast(instance, C1.Win.Chart.DataLabelBase).Content = CStr(value)
    End Sub

    Friend Sub SetDataLabelOffset(instance As Object, value As Integer)
        DirectCast(instance, C1.Win.Chart.DataLabelBase).Offset = value
    End Sub

    Friend Sub SetDataLabelPosition(instance As Object, value As C1.Chart.LabelPosition)
        DirectCast(instance, C1.Win.Chart.DataLabel).Position = value
    End Sub

    Friend Sub SetControlContextMenuStrip(ByVal target As Object, ByVal value As Object)
        DirectCast(target, System.Windows.Forms.Control).ContextMenuStrip = DirectCast(value, System.Windows.Forms.ContextMenuStrip)
    End Sub

    Friend Sub SetMargin(target As Object, value As Padding)
        DirectCast(target, Control).Margin = value
    End Sub

    Friend Sub SetAxisMajorTickMarks(instance As Object, value As C1.Chart.TickMark)
        DirectCast(instance, C1.Win.Chart.Axis).MajorTickMarks = value
    End Sub

    Friend Sub SetAxisMax(axis As Object, value As Double)
        DirectCast(axis, C1.Win.Chart.Axis).Max = value
    End Sub

    Friend Sub SetSeriesName(series As Object, value As Object)
        DirectCast(series, C1.Win.Chart.Series).Name = CStr(value)
    End Sub

    Friend Sub SetSeriesAxisY(series As Object, axis As C1.Win.Chart.Axis)
        DirectCast(series, C1.Win.Chart.Series).AxisY = axis
    End Sub

    Friend Sub SetSeriesBaseSymbolSize(series As Object, value As Integer)
        DirectCast(series, C1.Win.Chart.Series).SymbolSize = value
    End Sub

    Friend Function GetSeriesSymbolStyle(series As Object) As Object
        Return DirectCast(series, C1.Win.Chart.Series).SymbolStyle
    End Function

    Friend Sub SetChartStyleFillColor(style As Object, value As Color)
        DirectCast(style, C1.Win.Chart.ChartStyle).FillColor = value
    End Sub

    Friend Sub ShowPageSetup(ByVal printer As Object)
        DirectCast(printer, C1.Chart.Printing.ChartPrinter).PageSetup()
    End Sub

    Friend Sub ShowPrintSetup(ByVal printer As Object)
        DirectCast(printer, C1.Chart.Printing.ChartPrinter).PrintSetup()
    End Sub

    Friend Sub PrintWithScale(printer As Object, scale As C1.Chart.Printing.ChartPrinter.PrintScale)
        DirectCast(printer, C1.Chart.Printing.ChartPrinter).Print(scale)
    End Sub
#End Region

#Region "Column-minimum screen"
    Friend Function GetString(index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function ParseNumber(value As Object) As Double
        Return Val(value)
    End Function

    Friend Function ParseInteger(value As Object) As Integer
        Return CInt(Val(value))
    End Function

    Friend Function GetObjectCopy(value As Object) As Object
        Return System.Runtime.CompilerServices.RuntimeHelpers.GetObjectValue(value)
    End Function

    Friend Function AddObjects(a As Object, b As Object) As Object
        Return Operators.AddObject(a, b)
    End Function

    Friend Function CompareText(a As Object, b As Object, textCompare As Boolean) As Integer
        Return Operators.CompareString(CStr(a), CStr(b), textCompare)
    End Function

    Friend Function JoinStrings(a As Object, b As Object) As String
        Return CStr(a) & CStr(b)
    End Function

    Friend Function JoinThreeStrings(a As Object, b As Object, c As Object) As String
        Return CStr(a) & CStr(b) & CStr(c)
    End Function

    Friend Function JoinFourStrings(a As Object, b As Object, c As Object, d As Object) As String
        Return CStr(a) & CStr(b) & CStr(c) & CStr(d)
    End Function

    Friend Function JoinStringArray(parts As String()) As String
        Return String.Concat(parts)
    End Function

    Friend Function GetContextMenuSource(target As Object) As Object
        Return DirectCast(target, ContextMenuStrip).SourceControl
    End Function

    Friend Function GetComboItems(combo As Object) As ComboBox.ObjectCollection
        Return DirectCast(combo, ComboBox).Items
    End Function

    Friend Function AddComboItem(items As Object, item As Object) As Integer
        Return DirectCast(items, ComboBox.ObjectCollection).Add(item)
    End Function

    Friend Sub ClearComboItems(items As Object)
        DirectCast(items, ComboBox.ObjectCollection).Clear()
    End Sub

    Friend Sub SetComboSelectedIndex(combo As Object, index As Integer)
        DirectCast(combo, ComboBox).SelectedIndex = index
    End Sub

    Friend Sub SetButtonText(button As Object, value As Object)
        DirectCast(button, ButtonBase).Text = CStr(value)
    End Sub

    Friend Function GetButtonText(button As Object) As String
        Return DirectCast(button, ButtonBase).Text
    End Function

    Friend Function GetInfoColor() As Color
        Return SystemColors.Info
    End Function

    Friend Function GetCellRangeOf(grid As Object, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As CellRange
        Return DirectCast(grid, C1FlexGridBase).GetCellRange(r1, c1, r2, c2)
    End Function

    Friend Function GetRows(grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Rows
    End Function

    Friend Function GetColumns(grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Cols
    End Function

    Friend Sub SetGridRow(grid As Object, row As Integer)
        DirectCast(grid, C1FlexGridBase).Row = row
    End Sub

    Friend Sub SetGridCol(grid As Object, col As Integer)
        DirectCast(grid, C1FlexGridBase).Col = col
    End Sub

    Friend Function GetValidateRow(e As Object) As Integer
        Return DirectCast(e, ValidateEditEventArgs).Row
    End Function

    Friend Function GetValidateCol(e As Object) As Integer
        Return DirectCast(e, ValidateEditEventArgs).Col
    End Function

    Friend Sub SetEditCancel(e As Object, value As Boolean)
        DirectCast(e, ValidateEditEventArgs).Cancel = value
    End Sub

    Friend Sub SelectControl(target As Object)
        DirectCast(target, Control).Select()
    End Sub

    Friend Function GetFormControls(form As Object) As Control.ControlCollection
        Return DirectCast(form, Control).Controls
    End Function

    ''' <summary>Caps an entry at its maximum, with the program's message (pomall.MaxMeld).</summary>
    Friend Sub LimitInputToMaximum(control As Object, maximum As Integer, name As Object)
        PMT.pomall.MaxMeld(control, maximum, name)
    End Sub

    ''' <summary>Raises an entry to its minimum, with the program's message (pomall.MinMeld).</summary>
    Friend Sub LimitInputToMinimum(control As Object, minimum As Integer, name As Object)
        PMT.pomall.MinMeld(control, minimum, name)
    End Sub

    Friend Sub ApplyGridConfiguration(grid As Object, title As Object)
        AddSharedHandler(grid, title)
    End Sub

    Friend Sub ResetGridConfiguration(grid As Object, workbook As Object)
        RemoveSharedHandler(grid, workbook)
    End Sub

    Friend Sub UpdateGridSelection(grid As Object, rows As Integer, cols As Integer)
        ApplyRowRange(grid, rows, cols)
    End Sub

    Friend Sub UpdateGridLayout(grid As Object, rows As Integer, cols As Integer)
        ApplyColumnRange(grid, rows, cols)
    End Sub
#End Region

#Region "Karmarkar screens"
    Friend Function LookupObject(index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function ComputeSingleValue(value As Object) As Single
        Return CSng(value)
    End Function

    Friend Function DoubleToString(a As Double) As String
        Return CStr(a)
    End Function

    Friend Sub ForwardExternalNotify(form As Object)
        ExecuteHelperAction(form)
    End Sub

    Friend Sub ForwardExternalClose(chart As Object)
        ExecuteHelperCleanup(chart)
    End Sub

    Friend Sub AddControlKeyPressHandler2(control As Object, handler As KeyPressEventHandler)
        AddHandler DirectCast(control, Control).KeyPress, handler
    End Sub

    Friend Function GetTableLayoutControls(panel As Object) As Control.ControlCollection
        Return DirectCast(panel, Control).Controls
    End Function

    Friend Sub SetSizerSplitterWidth(sizer As Object, value As Integer)
        DirectCast(sizer, C1.Win.C1Sizer.C1Sizer).SplitterWidth = value
    End Sub

    Friend Function GetDefaultHighlightColor() As Color
        Return Color.Red
    End Function

    Friend Function GetSystemWindowColor() As Color
        Return SystemColors.Window
    End Function

    Friend Function GetFlexGridColumns(grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Cols
    End Function

    Friend Function GetFlexGridRows(grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Rows
    End Function

    Friend Function GetFlexGridFont(grid As Object) As Object
        Return DirectCast(grid, Control).Font
    End Function

    Friend Sub SetFlexGridFont(grid As Object, value As Object)
        DirectCast(grid, Control).Font = DirectCast(value, Font)
    End Sub

    Friend Function GetFlexGridStyles(grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Styles
    End Function

    Friend Function GetFlexGridCellRange(grid As Object, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As CellRange
        Return DirectCast(grid, C1FlexGridBase).GetCellRange(r1, c1, r2, c2)
    End Function

    Friend Sub SetFlexGridCell(grid As Object, row As Integer, col As Integer, value As Object)
        DirectCast(grid, C1FlexGridBase)(row, col) = value
    End Sub

    Friend Sub SetFlexGridAllowSorting(grid As Object, value As AllowSortingEnum)
        DirectCast(grid, C1FlexGridBase).AllowSorting = value
    End Sub

    Friend Sub SetFlexGridAllowEditing(grid As Object, value As Boolean)
        DirectCast(grid, C1FlexGridBase).AllowEditing = value
    End Sub

    Friend Sub SetFlexGridHighLight(grid As Object, value As HighLightEnum)
        DirectCast(grid, C1FlexGridBase).HighLight = value
    End Sub

    Friend Sub SetRowCollectionCount(rows As Object, value As Integer)
        DirectCast(rows, RowCollection).Count = value
    End Sub

    Friend Function GetColumnCollectionCount(cols As Object) As Integer
        Return DirectCast(cols, ColumnCollection).Count
    End Function

    Friend Function GetColumnAt2(cols As Object, index As Integer) As Object
        Return DirectCast(cols, ColumnCollection).Item(index)
    End Function

    Friend Function GetCellStyleBorder(style As Object) As Object
        Return DirectCast(style, CellStyle).Border
    End Function

    Friend Function GetCellStyleNormal(styles As Object) As Object
        Return DirectCast(styles, CellStyleCollection).Normal
    End Function

    Friend Function GetCellStyleEmptyArea(styles As Object) As Object
        Return DirectCast(styles, CellStyleCollection).EmptyArea
    End Function

    Friend Function GetCellStyleFixed(styles As Object) As Object
        Return DirectCast(styles, CellStyleCollection).Fixed
    End Function

    Friend Function GetCellStyleEditor(styles As Object) As Object
        Return DirectCast(styles, CellStyleCollection).Editor
    End Function

    Friend Sub SetHelperValuePair(grid As Object, title As Object)
        AddSharedHandler(grid, title)
    End Sub

    Friend Sub InvokeHelperOperation(grid As Object, workbook As Object)
        RemoveSharedHandler(grid, workbook)
    End Sub

    Friend Sub ApplyHelperRange(grid As Object, rows As Integer, cols As Integer)
        ApplyRowRange(grid, rows, cols)
    End Sub

    Friend Sub ApplyHelperSpan(grid As Object, rows As Integer, cols As Integer)
        ApplyColumnRange(grid, rows, cols)
    End Sub

    Friend Sub ExecutePrintControl(printer As Object, scale As C1.Chart.Printing.ChartPrinter.PrintScale)
        DirectCast(printer, C1.Chart.Printing.ChartPrinter).Print(scale)
    End Sub
#End Region

#Region "Karmarkar, several products"
    Friend Function BoxValue(index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Sub SetGridCell(grid As Object, row As Integer, col As Integer, value As Object)
        DirectCast(grid, C1FlexGridBase)(row, col) = value
    End Sub

    Friend Function GetGridColumn(cols As Object, index As Integer) As Object
        Return DirectCast(cols, ColumnCollection).Item(index)
    End Function

    Friend Sub SetGridRowCount(rows As Object, value As Integer)
        DirectCast(rows, RowCollection).Count = value
    End Sub

    Friend Sub SetGridColumnCount(cols As Object, value As Integer)
        DirectCast(cols, ColumnCollection).Count = value
    End Sub

    Friend Sub SetButtonBaseText(target As Object, value As Object)
        DirectCast(target, ButtonBase).Text = CStr(value)
    End Sub

    Friend Function GetGridEditor(grid As Object) As Control
        Return DirectCast(grid, C1FlexGridBase).Editor
    End Function

    Friend Function GetEditorText(editor As Object) As String
        Return DirectCast(editor, Control).Text
    End Function

    Friend Function GetContextSourceControl(menu As Object) As Object
        Return DirectCast(menu, ContextMenuStrip).SourceControl
    End Function

    Friend Sub SetControlError(provider As Object, control As Object, message As Object)
        DirectCast(provider, ErrorProvider).SetError(DirectCast(control, Control), CStr(message))
    End Sub

    Friend Function CharToText(ByVal value As Char) As Object
        Return CStr(value)
    End Function

    Friend Function ConvertToInteger(value As Object) As Integer
        Return CInt(value)
    End Function

    Friend Function ParseFloatText(value As Object) As Single
        Return CSng(value)
    End Function

    Friend Function RaiseToPower(value As Double, power As Double) As Double
        Return Math.Pow(value, power)
    End Function

    Friend Function FindSubstringIndex(text As Object, value As Object) As Integer
        Return CStr(text).IndexOf(CStr(value))
    End Function

    Friend Function GetValidateColumn(e As Object) As Integer
        Return DirectCast(e, ValidateEditEventArgs).Col
    End Function

    Friend Sub SetValidateCancel(e As Object, value As Boolean)
        DirectCast(e, ValidateEditEventArgs).Cancel = value
    End Sub

    Friend Function GetEventRow(e As Object) As Integer
        Return DirectCast(e, RowColEventArgs).Row
    End Function

    Friend Function GetEventColumn(e As Object) As Integer
        Return DirectCast(e, RowColEventArgs).Col
    End Function

    Friend Sub ClearGrid(ByVal target As Object, ByVal flags As ClearFlags)
        DirectCast(target, C1FlexGridBase).Clear(flags)
    End Sub

    Friend Sub ActivateControl(target As Object)
        DirectCast(target, Control).Select()
    End Sub

    Friend Sub ShowHelpWithNavigator(parent As Object, url As Object, navigator As HelpNavigator, param As Object)
        Help.ShowHelp(DirectCast(parent, Control), CStr(url), navigator, param)
    End Sub

    Friend Sub RunGridOperation(form As Object)
        ExecuteHelperAction(form)
    End Sub

    Friend Sub StyleGridControl(grid As Object, title As Object)
        AddSharedHandler(grid, title)
    End Sub

    Friend Sub LinkGridControl(grid As Object, workbook As Object)
        RemoveSharedHandler(grid, workbook)
    End Sub

    Friend Sub ApplyGridRowSetting(grid As Object, rows As Integer, cols As Integer)
        ApplyRowRange(grid, rows, cols)
    End Sub

    Friend Sub ApplyGridColumnSetting(grid As Object, rows As Integer, cols As Integer)
        ApplyColumnRange(grid, rows, cols)
    End Sub
#End Region

#Region "Dynamic lot sizing screen"
    Friend Function GetFileDialogFileName(dialog As Object) As String
        Return DirectCast(dialog, FileDialog).FileName
    End Function

    Friend Function OpenSaveFile(dialog As Object) As System.IO.Stream
        Return DirectCast(dialog, SaveFileDialog).OpenFile()
    End Function

    Friend Function ParseEnumValue(enumType As Type, value As String, ignoreCase As Boolean) As Object
        Return [Enum].Parse(enumType, value, ignoreCase)
    End Function

    Friend Sub SaveChartImage(chart As Object, stream As System.IO.Stream, format As C1.Win.Chart.ImageFormat, width As Integer, height As Integer)
        DirectCast(chart, C1.Win.Chart.FlexChartBase).SaveImage(stream, format, width, height)
    End Sub

    Friend Function LoadImageFromStream(stream As System.IO.Stream) As Image
        Return Image.FromStream(stream)
    End Function

    Friend Sub CopyImageToClipboard(image As Image)
        Clipboard.SetImage(image)
    End Sub

    Friend Function ConcatStringArray(parts As String()) As Object
        Return String.Concat(parts)
    End Function

    Friend Function ConvertToString2(value As Object) As String
        Return CStr(value)
    End Function

    Friend Function ComputeScaleValue(value As Object) As Single
        ' An empty box or text that is not a number reads as 0.
        Return If(IsNumeric(value), CSng(value), 0)
    End Function

    Friend Function GetObjectValueCopy(value As Object) As Object
        Return System.Runtime.CompilerServices.RuntimeHelpers.GetObjectValue(value)
    End Function

    Friend Function GetTypeFromHandleValue(handle As RuntimeTypeHandle) As Type
        Return Type.GetTypeFromHandle(handle)
    End Function

    Friend Function ChangeObjectType(value As Object, target As Type) As Object
        Return Conversions.ChangeType(value, target)
    End Function

    Friend Sub LateSetComplexMember(ByVal instance As Object, ByVal type As Type, ByVal memberName As Object, ByVal arguments As Object(), ByVal argumentNames As String(), ByVal typeArguments As Type(), ByVal optimisticSet As Boolean, ByVal rValueBase As Boolean)
        NewLateBinding.LateSetComplex(instance, type, CStr(memberName), arguments, argumentNames, typeArguments, optimisticSet, rValueBase)
    End Sub

    Friend Function CreateRedColor() As Color
        Return Color.Red
    End Function

    Friend Function GetDarkBlueColor() As Color
        Return Color.DarkBlue
    End Function

    Friend Function GetLightBlueColor() As Color
        Return Color.LightBlue
    End Function

    Friend Sub RunHelperOnObject(form As Object)
        ExecuteHelperAction(form)
    End Sub

    Friend Sub DisposeHelperObject(chart As Object)
        ExecuteHelperCleanup(chart)
    End Sub

    ''' <summary>Selects the whole text of an entry box.</summary>
    Friend Sub InvokeHelperOnObject(textBox As Object)
        DirectCast(textBox, TextBoxBase).SelectAll()
    End Sub

    Friend Sub LabelAutosizer(label As Object)
        ut.Umbruch(label)
    End Sub

    Friend Sub SetHelperValue(grid As Object, title As Object)
        AddSharedHandler(grid, title)
    End Sub

    Friend Sub BindHelperValue(grid As Object, workbook As Object)
        RemoveSharedHandler(grid, workbook)
    End Sub

    Friend Sub SetHelperRange(grid As Object, rows As Integer, cols As Integer)
        ApplyColumnRange(grid, rows, cols)
    End Sub

    Friend Sub AddKeyPressHandler2(control As Object, handler As KeyPressEventHandler)
        AddHandler DirectCast(control, Control).KeyPress, handler
    End Sub

    Friend Sub AddToolStripItemClick(item As Object, handler As EventHandler)
        AddHandler DirectCast(item, ToolStripItem).Click, handler
    End Sub

    Friend Sub SetToolStripItemVisible(item As Object, value As Boolean)
        DirectCast(item, ToolStripItem).Visible = value
    End Sub

    Friend Sub AddChildControl(controls As Object, control As Object)
        DirectCast(controls, Control.ControlCollection).Add(DirectCast(control, Control))
    End Sub

    Friend Function AddTableColumnStyle(styles As Object, style As ColumnStyle) As Integer
        Return DirectCast(styles, TableLayoutColumnStyleCollection).Add(style)
    End Function

    Friend Function AddTableRowStyle(styles As Object, style As RowStyle) As Integer
        Return DirectCast(styles, TableLayoutRowStyleCollection).Add(style)
    End Function

    Friend Sub FinishInitialization(target As Object)
        DirectCast(target, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Friend Sub PerformContainerLayout(control As Object)
        DirectCast(control, Control).PerformLayout()
    End Sub

    Friend Sub SuspendHostLayout(control As Object)
        DirectCast(control, Control).SuspendLayout()
    End Sub

    Friend Sub SetButtonVisualStyleBackColor(button As Object, value As Boolean)
        DirectCast(button, ButtonBase).UseVisualStyleBackColor = value
    End Sub

    Friend Sub SetFormAutoScaleDimensions(form As Object, value As SizeF)
        DirectCast(form, ContainerControl).AutoScaleDimensions = value
    End Sub

    Friend Sub SetFormAutoScaleMode(form As Object, value As AutoScaleMode)
        DirectCast(form, ContainerControl).AutoScaleMode = value
    End Sub

    Friend Sub SetFormMainMenuStrip(form As Object, menu As Object)
        DirectCast(form, Form).MainMenuStrip = DirectCast(menu, MenuStrip)
    End Sub

    Friend Function GetStyles(grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Styles
    End Function

    Friend Sub SetCellTextAlign(column As Object, value As TextAlignEnum)
        DirectCast(column, Column).TextAlign = value
    End Sub

    Friend Sub SetCellTextAlignFixed(column As Object, value As TextAlignEnum)
        DirectCast(column, Column).TextAlignFixed = value
    End Sub

    Friend Sub SetFixedRows(rows As Object, value As Integer)
        DirectCast(rows, RowCollection).Fixed = value
    End Sub

    Friend Function GetGridRowCount(rows As Object) As Integer
        Return DirectCast(rows, RowCollection).Count
    End Function

    Friend Sub SetHighLightMode(grid As Object, value As HighLightEnum)
        DirectCast(grid, C1FlexGridBase).HighLight = value
    End Sub

    Friend Sub SelectRange(grid As Object, row As Integer, col As Integer)
        DirectCast(grid, C1FlexGridBase).Select(row, col)
    End Sub

    ''' <summary>The grid's outline tree (C1FlexGrid.Tree; late bound).</summary>
    Friend Function GetGridTree(grid As Object) As Object
        Return grid.Tree
    End Function

    Friend Sub SetTreeColumn(tree As Object, value As Integer)
        tree.Column = value
    End Sub

    Friend Sub SetTreeStyle(tree As Object, value As Object)
        tree.Style = value
    End Sub

    Friend Sub SetTreeLineStyle(tree As Object, value As System.Drawing.Drawing2D.DashStyle)
        tree.LineStyle = value
    End Sub

    Friend Sub SetTreeLineColor(tree As Object, value As Color)
        tree.LineColor = value
    End Sub

    Friend Function GetRowIsNode(row As Object) As Boolean
        Return row.IsNode
    End Function

    Friend Sub SetRowIsNode(row As Object, value As Boolean)
        row.IsNode = value
    End Sub

    Friend Function GetRowNode(row As Object) As Object
        Return row.Node
    End Function

    Friend Sub SetNodeCollapsed(node As Object, value As Boolean)
        node.Collapsed = value
    End Sub

    Friend Function GetChartDataLabel(chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChart).DataLabel
    End Function

    Friend Function GetChartAnimationLoad(chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChart).AnimationLoad
    End Function

    Friend Function GetChartAnimationUpdate(chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChart).AnimationUpdate
    End Function

    Friend Function GetChartOptions(chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChart).Options
    End Function

    Friend Function GetChartSelectionStyle(chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChartBase).SelectionStyle
    End Function

    Friend Sub SetChartAnimationSettings(chart As Object, value As C1.Chart.AnimationSettings)
        DirectCast(chart, C1.Win.Chart.FlexChart).AnimationSettings = value
    End Sub

    Friend Sub SetChartClusterSize(options As Object, value As C1.Chart.ElementSize)
        DirectCast(options, C1.Win.Chart.ChartOptions).ClusterSize = value
    End Sub

    Friend Sub SetChartPlotMargin(chart As Object, value As Padding)
        DirectCast(chart, C1.Win.Chart.FlexChart).PlotMargin = value
    End Sub

    Friend Sub SetChartSelectedSeries(chart As Object, value As C1.Win.Chart.Series)
        DirectCast(chart, C1.Win.Chart.FlexChart).SelectedSeries = value
    End Sub

    Friend Sub SetElementSizeType(size As Object, value As C1.Chart.ElementSizeType)
        DirectCast(size, C1.Chart.ElementSize).SizeType = value
    End Sub

    Friend Sub SetElementSizeValue(size As Object, value As Double)
        DirectCast(size, C1.Chart.ElementSize).Value = value
    End Sub

    Friend Sub SetAnimationDuration(animation As Object, value As Integer)
        animation.Duration = value
    End Sub

    Friend Sub SetAnimationEasing(animation As Object, value As C1.Chart.Easing)
        animation.Easing = value
    End Sub

    Friend Sub SetAnimationType(animation As Object, value As C1.Chart.AnimationType)
        animation.Type = value
    End Sub

    Friend Sub SetAnimationLoadDirection(animation As Object, value As C1.Chart.AnimationDirection)
        animation.Direction = value
    End Sub

    Friend Sub SetAxisChart(axis As Object, chart As Object)
        DirectCast(axis, C1.Win.Chart.Axis).Chart = DirectCast(chart, C1.Win.Chart.FlexChart)
    End Sub

    Friend Sub SetAxisDataSource(axis As Object, value As Object)
        DirectCast(axis, C1.Win.Chart.Axis).DataSource = value
    End Sub

    Friend Sub SetAxisGroupProvider(axis As Object, value As Object)
        DirectCast(axis, C1.Win.Chart.Axis).GroupProvider = value
    End Sub

    Friend Sub SetAxisGroupSeparator(axis As Object, value As C1.Chart.AxisGroupSeparator)
        DirectCast(axis, C1.Win.Chart.Axis).GroupSeparator = value
    End Sub

    Friend Sub SetAxisGroupTitleAlignment(axis As Object, value As C1.Chart.AxisLabelAlignment)
        DirectCast(axis, C1.Win.Chart.Axis).GroupTitleAlignment = value
    End Sub

    Friend Sub SetAxisGroupVisibilityLevel(axis As Object, value As Integer)
        DirectCast(axis, C1.Win.Chart.Axis).GroupVisibilityLevel = value
    End Sub

    Friend Sub SetAxisLabelMax(axis As Object, value As Boolean)
        DirectCast(axis, C1.Win.Chart.Axis).LabelMax = value
    End Sub

    Friend Sub SetAxisLabelMin(axis As Object, value As Boolean)
        DirectCast(axis, C1.Win.Chart.Axis).LabelMin = value
    End Sub

    Friend Sub SetAxisPlotAreaName(axis As Object, value As Object)
        DirectCast(axis, C1.Win.Chart.Axis).PlotAreaName = CStr(value)
    End Sub

    Friend Sub SetAxisPosition(axis As Object, value As C1.Chart.Position)
        DirectCast(axis, C1.Win.Chart.Axis).Position = value
    End Sub

    Friend Sub SetAxisTimeUnit(axis As Object, value As C1.Chart.TimeUnits)
        DirectCast(axis, C1.Win.Chart.Axis).TimeUnit = value
    End Sub

    Friend Sub SetDataLabelAngle(label As Object, value As Integer)
        DirectCast(label, C1.Win.Chart.DataLabel).Angle = value
    End Sub

    Friend Sub SetDataLabelBorder(label As Object, value As Boolean)
        DirectCast(label, C1.Win.Chart.DataLabelBase).Border = value
    End Sub

    Friend Sub SetDataLabelContentOptions(label As Object, value As C1.Chart.ContentOptions)
        DirectCast(label, C1.Win.Chart.DataLabel).ContentOptions = value
    End Sub

    Friend Sub SetDataLabelMaxAutoLabels(label As Object, value As Integer)
        DirectCast(label, C1.Win.Chart.DataLabel).MaxAutoLabels = value
    End Sub

    Friend Sub SetDataLabelMaxLines(label As Object, value As Integer)
        DirectCast(label, C1.Win.Chart.DataLabel).MaxLines = value
    End Sub

    Friend Sub SetDataLabelMaxWidth(label As Object, value As Integer)
        DirectCast(label, C1.Win.Chart.DataLabel).MaxWidth = value
    End Sub

    Friend Sub SetDataLabelOverlapping(label As Object, value As C1.Chart.LabelOverlapping)
        DirectCast(label, C1.Win.Chart.DataLabel).Overlapping = value
    End Sub

    Friend Sub SetDataLabelOverlappingOptions(label As Object, value As C1.Chart.LabelOverlappingOptions)
        DirectCast(label, C1.Win.Chart.DataLabel).OverlappingOptions = value
    End Sub

    Friend Sub SetLegendItemMaxWidth(legend As Object, value As Integer)
        DirectCast(legend, C1.Win.Chart.Legend).ItemMaxWidth = value
    End Sub

    Friend Sub SetLegendOrientation(legend As Object, value As C1.Chart.Orientation)
        DirectCast(legend, C1.Win.Chart.Legend).Orientation = value
    End Sub

    Friend Sub SetLegendReversed(legend As Object, value As Boolean)
        DirectCast(legend, C1.Win.Chart.Legend).Reversed = value
    End Sub

    Friend Sub SetLegendScrollBars(legend As Object, value As C1.Chart.LegendScrollBars)
        DirectCast(legend, C1.Win.Chart.Legend).ScrollBars = value
    End Sub

    Friend Sub SetLegendTextWrapping(legend As Object, value As C1.Chart.TextWrapping)
        DirectCast(legend, C1.Win.Chart.Legend).TextWrapping = value
    End Sub

    Friend Sub SetLegendTitle(legend As Object, value As Object)
        DirectCast(legend, C1.Win.Chart.Legend).Title = CStr(value)
    End Sub

    Friend Sub SetSeriesDataLabel(series As Object, value As C1.Win.Chart.DataLabel)
        DirectCast(series, C1.Win.Chart.Series).DataLabel = value
    End Sub

    Friend Sub SetSeriesStackingGroup(series As Object, value As Integer)
        DirectCast(series, C1.Win.Chart.Series).StackingGroup = value
    End Sub

    Friend Sub SetSeriesTooltip(series As Object, value As Object)
        DirectCast(series, C1.Win.Chart.Series).Tooltip = CStr(value)
    End Sub
#End Region

End Module
End Namespace
