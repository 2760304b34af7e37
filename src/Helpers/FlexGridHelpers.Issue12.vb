Imports C1.Win.C1FlexGrid

Namespace Helpers
''' <summary>
''' One-line helpers that the queueing and flow-line screens call and no piece held (issue 12).
''' </summary>
Partial Module FlexGridHelpers

    Friend Function GetToolStripItemFont(ByVal target As Object) As Object
        Return DirectCast(target, ToolStripItem).Font
    End Function

    Friend Sub SetToolStripItemFont(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ToolStripItem).Font = DirectCast(value, Font)
    End Sub

    Friend Function GetFontSize(ByVal target As Object) As Single
        Return DirectCast(target, Font).Size
    End Function

    Friend Sub AddItemClickHandler(ByVal target As Object, ByVal handler As EventHandler)
        AddHandler DirectCast(target, ToolStripItem).Click, handler
    End Sub

    Friend Function GetArrangedElementCount(ByVal target As Object) As Integer
        Return DirectCast(target, ToolStripItemCollection).Count
    End Function

    Friend Sub InsertToolStripItem(ByVal target As Object, ByVal index As Integer, ByVal item As Object)
        DirectCast(target, ToolStripItemCollection).Insert(index, DirectCast(item, ToolStripItem))
    End Sub

    Friend Sub SetFormText(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Form).Text = CStr(value)
    End Sub

    Friend Sub SelectControl(ByVal target As Object)
        DirectCast(target, Control).Select()
    End Sub

    ''' <summary>
    ''' Gives a chart series its X values and one or more Y value sets.
    ''' </summary>
    Friend Sub SetSeriesData(ByVal series As Object, ByVal x As Double(), ByVal y As Double()())
        DirectCast(series, C1.Win.Chart.Series).SetData(x, y)
    End Sub

    ''' <summary>
    ''' Opens a PDF help file from the program's help folder.
    ''' </summary>
    Friend Sub HilfeAnzeigenPDF(ByVal owner As Object, ByVal file As String)
        Help.ShowHelp(DirectCast(owner, Control), Helpers.FlexGridHelpers.HelpFilePath & file)
    End Sub

    Friend Sub HilfeAnzeigenTHEMA(ByVal owner As Object, ByVal file As String, ByVal navigator As HelpNavigator, ByVal topic As Object)
        Help.ShowHelp(DirectCast(owner, Control), file, navigator, topic)
    End Sub

    Friend Function SprachRessource(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function GetTextBoxText(ByVal target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.TextBox).Text
    End Function

    Friend Function GetContextMenuSourceControl(ByVal menu As Object) As Object
            Return DirectCast(menu, ContextMenuStrip).SourceControl
        End Function

    Friend Function GetBlueColor() As Color
            Return Color.Blue
        End Function

    Friend Sub SetMatrixValue(ByVal matrix As Object, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
        matrix(row, col) = value
    End Sub

    Friend Function GetExternalFloatValue(ByVal text As Object) As Single
        Return CSng(text)
    End Function

    Friend Function ParseNumericValue(ByVal text As Object) As Double
        Return Val(text)
    End Function

    Friend Sub SetExternalFloatValue(ByVal target As Object, ByVal value As Single)
        DirectCast(target, Control).Text = CStr(value)
    End Sub

    ''' <summary>
    ''' Puts a value into a box and tells the user why (the box's limit was exceeded).
    ''' </summary>
    Friend Sub SetExternalIndexedValue(ByVal target As Object, ByVal value As Object, ByVal message As Object)
        MsgBox(message, MsgBoxStyle.Critical)
        DirectCast(target, Control).Text = CStr(value)
    End Sub

    Friend Sub SetRowColTextAlign(ByVal target As Object, ByVal value As C1.Win.C1FlexGrid.TextAlignEnum)
        DirectCast(target, C1.Win.C1FlexGrid.RowCol).TextAlign = value
    End Sub

    Friend Sub SetRowColTextAlignFixed(ByVal target As Object, ByVal value As C1.Win.C1FlexGrid.TextAlignEnum)
        DirectCast(target, C1.Win.C1FlexGrid.RowCol).TextAlignFixed = value
    End Sub

    Friend Sub ClearGridCells(ByVal grid As Object, ByVal flags As C1.Win.C1FlexGrid.ClearFlags)
        DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGrid).Clear(flags)
    End Sub

    Friend Function GetColumnWidth(ByVal target As Object) As Integer
        Return DirectCast(target, C1.Win.C1FlexGrid.Column).Width
    End Function

    Friend Sub SetColumnInfo(ByVal grid As Object, ByVal value As Object)
        DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGrid).ColumnInfo = CStr(value)
    End Sub

    Friend Sub SetCellStyleForeColor(ByVal style As Object, ByVal value As Color)
        DirectCast(style, C1.Win.C1FlexGrid.CellStyle).ForeColor = value
    End Sub

    Friend Sub SetCellStyleBackColor(ByVal style As Object, ByVal value As Color)
        DirectCast(style, C1.Win.C1FlexGrid.CellStyle).BackColor = value
    End Sub

    Friend Function GetRadioButtonChecked(ByVal target As Object) As Boolean
        Return DirectCast(target, RadioButton).Checked
    End Function

    Friend Function GetButtonText(ByVal target As Object) As String
        Return DirectCast(target, Control).Text
    End Function

    ' Grid jobs of the screens' context menus (pomall).
    Friend Sub SetExternalSize(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub SetExternalPosition(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Sub ApplyExternalPair(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, value)
    End Sub

    Friend Sub ApplyExternalSetting(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgDrucken(grid, value)
    End Sub

    Friend Sub PrepareFormLayout(ByVal target As Object)
        PMT.pomall.Zentrier(target)
    End Sub

    Friend Sub ShowControlHelp(ByVal parent As Object, ByVal url As Object)
            Help.ShowHelp(DirectCast(parent, Control), DirectCast(url, String))
        End Sub

    Friend Sub SetHelperSize(grid As Object, first As Integer, second As Integer)
        Global.Helpers.FlexGridHelpers.SortMatrix(grid, first, second)
    End Sub

    Friend Sub SetHelperPosition(grid As Object, first As Integer, second As Integer)
        Global.Helpers.FlexGridHelpers.ExportMatrixReport(grid, first, second)
    End Sub

    Friend Function LookupItem(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function GetMatrixValue(ByVal matrix As Object, ByVal row As Integer, ByVal col As Integer) As Object
        Return matrix(row, col)
    End Function

    ''' <summary>
    ''' Puts a value into a box and tells the user why (the box's limit was exceeded).
    ''' </summary>
    Friend Sub SetHelperIndexed(ByVal target As Object, ByVal value As Object, ByVal message As Object)
        MsgBox(message, MsgBoxStyle.Critical)
        DirectCast(target, Control).Text = CStr(value)
    End Sub

    Friend Sub WireObjects(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgDrucken(grid, value)
    End Sub

    Friend Sub BindObjects(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, value)
    End Sub

    Friend Sub ReleaseResource(ByVal target As Object)
        PMT.pomall.Zentrier(target)
    End Sub

    Friend Function ConcatStringArray(parts As Object) As Object
        ' The argument must be a String array; an Object array holding strings fails the cast.
        ' Nothing elements are treated as empty strings.
        Return String.Concat(DirectCast(parts, String()))
    End Function

    Friend Function ConcatThreeStrings(first As Object, second As Object, third As Object) As Object
        Return String.Concat(DirectCast(first, String), DirectCast(second, String), DirectCast(third, String))
    End Function

    Friend Function GetGridColumns(grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Cols
    End Function

    Friend Sub SetRowCount(rows As Object, value As Integer)
        ' FlexGrid row counts include the fixed rows, so one header row and ten data rows give a
        ' count of 11.
        DirectCast(rows, RowCollection).Count = value
    End Sub

    Friend Sub SetColumnCount(ByVal columns As Object, ByVal count As Integer)
            ' Lowering the count removes columns from the right end along with their data.
            If TypeOf columns Is TableLayoutPanel Then
                DirectCast(columns, TableLayoutPanel).ColumnCount = count
            Else
                DirectCast(columns, ColumnCollection).Count = count
            End If
        End Sub

    Friend Sub SetCellForeColor(ByVal style As Object, ByVal color As Color)
            DirectCast(style, CellStyle).ForeColor = color
        End Sub

    Friend Sub SetCellBackColor(ByVal style As Object, ByVal color As Color)
            DirectCast(style, CellStyle).BackColor = color
        End Sub

    Friend Sub SetGridCell(grid As Object, row As Integer, col As Integer, value As Object)
        ' The row and col indexes count the fixed rows and columns too, so with one fixed row the
        ' first data row is row 1.
        DirectCast(grid, C1FlexGridBase).Item(row, col) = value
    End Sub

    Friend Sub SetIndexedValue(ByVal target As Object, ByVal index As Integer, ByVal value As Object)
		Global.Helpers.FlexGridHelpers.ShowIndexError(target, index, value)
	End Sub

    Friend Function GetObjectFromId(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function getConstText(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Sub SetMatrixItem(ByVal matrix As Object, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
        matrix(row, col) = value
    End Sub

    Friend Function GetMatrixItem(ByVal matrix As Object, ByVal row As Integer, ByVal col As Integer) As Object
        Return matrix(row, col)
    End Function

    Friend Sub SetArrayItem(ByVal matrix As Object, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
        matrix(row, col) = value
    End Sub

    Friend Sub SetErrorMessage(ByVal provider As Object, ByVal control As Object, ByVal message As Object)
        DirectCast(provider, ErrorProvider).SetError(DirectCast(control, Control), CStr(message))
    End Sub

    Friend Function ParseInteger(ByVal text As Object) As Integer
        Return CInt(text)
    End Function

    Friend Sub SetGridRow(ByVal grid As Object, ByVal row As Integer)
        DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGrid).Row = row
    End Sub

    Friend Function AddGridItem(grid As Object, item As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).AddItem(DirectCast(item, String))
    End Function

    Friend Sub EndChartUpdate(chartObject As Object)
        DirectCast(chartObject, C1.Win.Chart.FlexChartBase).EndUpdate()
    End Sub

    Friend Function GetClientSize(control As Object) As Size
        Return DirectCast(control, Control).ClientSize
    End Function

    Friend Function GetColumnAt(cols As Object, index As Integer) As Object
        Return DirectCast(cols, ColumnCollection).Item(index)
    End Function

    Friend Function GetSeriesStyle(instance As Object) As Object
        Return DirectCast(instance, C1.Win.Chart.Series).Style
    End Function

    Friend Function GetSourceControl(a As Object) As Object
        ' SourceControl is Nothing when the menu was not opened from a control. Callers passing
        ' the result on must handle that case.
        Return DirectCast(a, System.Windows.Forms.ContextMenuStrip).SourceControl
    End Function

    Friend Sub SetAxisMajorGrid(instance As Object, value As Boolean)
        DirectCast(instance, C1.Win.Chart.Axis).MajorGrid = value
    End Sub

    Friend Sub SetAxisMajorTickMarks(instance As Object, value As C1.Chart.TickMark)
        DirectCast(instance, C1.Win.Chart.Axis).MajorTickMarks = value
    End Sub

    Friend Sub SetChartStyleStrokeColor(instance As Object, value As Color)
        ' The target is the style object, for example the one returned by GetChartSelectionStyle
        ' or GetSeriesStyle, not the chart or series itself.
        DirectCast(instance, C1.Win.Chart.ChartStyle).StrokeColor = value
    End Sub

    Friend Sub SetColumnWidth(column As Object, value As Integer)
        DirectCast(column, Column).Width = value
    End Sub

    Friend Sub SetControlMargin(instance As Object, value As Padding)
        DirectCast(instance, Control).Margin = value
    End Sub

    Friend Sub SetLabelText(label As Object, value As Object)
        DirectCast(label, Label).Text = DirectCast(value, String)
    End Sub

    Friend Sub SetSeriesBaseName(instance As Object, value As Object)
        DirectCast(instance, C1.Chart.SeriesBase).Name = DirectCast(value, String)
    End Sub

    Friend Function ReadFloatValue(ByVal text As Object) As Single
        Return CSng(text)
    End Function

    Friend Sub SetFillColor(ByVal style As Object, ByVal value As Color)
        DirectCast(style, C1.Win.Chart.ChartStyle).FillColor = value
    End Sub

    Friend Function GetLightBlueColor() As Color
        Return Color.LightBlue
    End Function

    Friend Sub SetAxisTitle(ByVal axis As Object, ByVal value As Object)
        DirectCast(axis, C1.Win.Chart.Axis).Title = CStr(value)
    End Sub

    Friend Sub SetAxisFormat(ByVal axis As Object, ByVal value As Object)
        DirectCast(axis, C1.Win.Chart.Axis).Format = CStr(value)
    End Sub

    Friend Sub SetAxisMajorUnit(ByVal axis As Object, ByVal value As Double)
        DirectCast(axis, C1.Win.Chart.Axis).MajorUnit = value
    End Sub

    Friend Function GetFlexChartAxisY(ByVal chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChart).AxisY
    End Function

    Friend Function GetFlexChartBaseLegend(ByVal chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChartBase).Legend
    End Function

    Friend Sub BeginChartUpdate(ByVal chart As Object)
        DirectCast(chart, C1.Win.Chart.FlexChartBase).BeginUpdate()
    End Sub

    Friend Sub SetChartType(ByVal chart As Object, ByVal value As C1.Chart.ChartType)
        DirectCast(chart, C1.Win.Chart.FlexChart).ChartType = value
    End Sub

    Friend Sub SetChartTitleText(ByVal title As Object, ByVal value As Object)
        DirectCast(title, C1.Win.Chart.ChartTitle).Content = CStr(value)
    End Sub

    Friend Sub SetContextMenuStrip(ByVal target As Object, ByVal menu As Object)
        DirectCast(target, Control).ContextMenuStrip = DirectCast(menu, ContextMenuStrip)
    End Sub

    ''' <summary>
    ''' Marks the whole text of a box so the next entry replaces it.
    ''' </summary>
    Friend Sub NotifyHelper(ByVal target As Object)
        DirectCast(target, TextBoxBase).SelectAll()
    End Sub

    Friend Sub SetEnabled(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, Control).Enabled = value
    End Sub

    Friend Sub SetTextAlign(ByVal target As Object, ByVal value As TextAlignEnum)
        DirectCast(target, RowCol).TextAlign = value
    End Sub

    Friend Sub SetTextAlignFixed(ByVal target As Object, ByVal value As TextAlignEnum)
        DirectCast(target, RowCol).TextAlignFixed = value
    End Sub

    Friend Function GetColumns(ByVal grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Cols
    End Function

    Friend Function GetRows(ByVal grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Rows
    End Function

    ''' <summary>
    ''' The string pool's lookup as FlowMMC's constructor names it.
    ''' </summary>
    Friend NotInheritable Class Translate
        Friend Shared Function Trans(ByVal index As Integer) As String
            Return StringResources.IndexLookup.GetString(index)
        End Function
    End Class

    Friend Sub ApplyHelperPair(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, value)
    End Sub

    Friend Sub ApplyHelperRange(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Sub ApplyHelperValue(grid As Object, title As Object)
        Global.Helpers.FlexGridHelpers.PrintGridReport(grid, title)
    End Sub

    Friend Sub ClearArrayRange(values As Object, index As Integer, length As Integer)
        ' Sets the range to the element type's default (0 or Nothing). An index plus length that
        ' runs past the array end throws.
        Array.Clear(DirectCast(values, Array), index, length)
    End Sub

    Friend Sub CopyImageToClipboard(ByVal img As Object)
            ' Clipboard calls need an STA thread and throw ThreadStateException on any other
            ' thread.
            Clipboard.SetImage(DirectCast(img, Image))
        End Sub

    Friend Function GetResourceObject(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function LateGetMember(ByVal instance As Object, ByVal type As Type, ByVal memberName As Object, ByVal arguments As Object, ByVal argumentNames As Object, ByVal typeArguments As Object, ByVal copyBack As Object) As Object
		' copyBack receives, per argument, whether a ByRef value was written back. Every array
		' must match arguments in length where given.
		Return Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(instance, type, DirectCast(memberName, String), DirectCast(arguments, Object()), DirectCast(argumentNames, String()), DirectCast(typeArguments, Type()), DirectCast(copyBack, Boolean()))
	End Function

    Friend Function LoadImageFromStream(ByVal stream As Object) As Object
            ' Reading starts at the stream's current position, so a stream just written by
            ' SaveChartImage must be rewound first. GDI+ also needs the stream to stay open for as
            ' long as the image lives.
            Return System.Drawing.Image.FromStream(DirectCast(stream, System.IO.Stream))
        End Function

    Friend Sub PrintChartWithScale(ByVal printer As Object, ByVal scale As C1.Chart.Printing.ChartPrinter.PrintScale)
            DirectCast(printer, C1.Chart.Printing.ChartPrinter).PrintCtrl(scale)
        End Sub

    Friend Sub SaveChartImage(ByVal chart As Object, ByVal stream As Object, ByVal format As C1.Win.Chart.ImageFormat, ByVal width As Integer, ByVal height As Integer)
            ' The image is written at the stream's current position. Width and height are in
            ' pixels.
            DirectCast(chart, C1.Win.Chart.FlexChartBase).SaveImage(DirectCast(stream, System.IO.Stream), format, width, height)
        End Sub

    Friend Sub SetButtonText(button As Object, value As Object)
        DirectCast(button, ButtonBase).Text = DirectCast(value, String)
    End Sub

    Friend Sub SetMenuItemChecked(instance As Object, value As Boolean)
        ' Checked and CheckState are linked, so setting either one updates the other. When both
        ' helpers are called on one item, the later call decides the final state.
        DirectCast(instance, ToolStripMenuItem).Checked = value
    End Sub

    Friend Sub SetTextBoxText(ByVal textBox As Object, ByVal text As Object)
            DirectCast(textBox, TextBox).Text = DirectCast(text, String)
        End Sub

    Friend Sub ApplyHelperSpan(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Function DoubleToText(ByVal value As Double) As String
        Return CStr(value)
    End Function

    Friend Sub ForwardFormEvent(ByVal target As Object)
        PMT.pomall.Zentrier(target)
    End Sub

    Friend Sub RunHelperAction(ByVal chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Function GetCellRangeOf(ByVal grid As Object, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer) As CellRange
        Return DirectCast(grid, C1FlexGridBase).GetCellRange(row1, col1, row2, col2)
    End Function

    Friend Function GetCols(ByVal grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Cols
    End Function

    Friend Function GetEmptyAreaColor() As Color
        Return SystemColors.Window
    End Function

    Friend Function GetGridColumn(ByVal grid As Object) As Integer
        Return DirectCast(grid, C1FlexGridBase).Col
    End Function

    Friend Function GetGridRow(ByVal grid As Object) As Integer
        Return DirectCast(grid, C1FlexGridBase).Row
    End Function

    Friend Function GetHelperDouble(ByVal text As Object) As Double
        Return CDbl(text)
    End Function

    Friend Function IsMenuItemChecked(ByVal item As Object) As Boolean
        Return DirectCast(item, ToolStripMenuItem).Checked
    End Function

    ''' <summary>
    ''' Marks the whole text of a box so the next entry replaces it.
    ''' </summary>
    Friend Sub ProcessHelperItem(ByVal target As Object)
        DirectCast(target, TextBoxBase).SelectAll()
    End Sub

    Friend Function RaiseToPower(ByVal value As Double, ByVal power As Double) As Double
        Return value ^ power
    End Function

    Friend Sub SetControlEnabled(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, Control).Enabled = value
    End Sub

    Friend Sub SetCount(ByVal rows As Object, ByVal value As Integer)
        DirectCast(rows, RowCollection).Count = value
    End Sub

    Friend Sub ShowChartPageSetup(ByVal printer As Object)
        DirectCast(printer, C1.Chart.Printing.ChartPrinter).PageSetup()
    End Sub

    Friend Sub ShowChartPrintSetup(ByVal printer As Object)
        DirectCast(printer, C1.Chart.Printing.ChartPrinter).PrinterSetup()
    End Sub

    Friend Function ConcatFourStrings(first As Object, second As Object, third As Object, fourth As Object) As Object
        Return DirectCast(first, String) & DirectCast(second, String) & DirectCast(third, String) & DirectCast(fourth, String)
    End Function

    Friend Function ConvertToString(ByVal value As Object) As Object
		' Str puts a leading space before non-negative numbers and always uses a period as the
		' decimal separator, so Str(5) gives " 5", Str(-5) gives "-5" and Str(2.5) gives " 2.5".
		Return Str(value)
	End Function

    Friend Function GetAliceBlueColor() As Color
		Return Color.AliceBlue
	End Function

    Friend Function GetChartAxisX(instance As Object) As Object
        Return DirectCast(instance, C1.Win.Chart.FlexChart).AxisX
    End Function

    Friend Function GetChartAxisY(instance As Object) As Object
        Return DirectCast(instance, C1.Win.Chart.FlexChart).AxisY
    End Function

    Friend Function GetGridCell(ByVal target As Object, ByVal row As Integer, ByVal col As Integer) As Object
        Return DirectCast(target, C1FlexGridBase).Item(row, col)
    End Function

    Friend Sub SetChartStyleStrokeWidth(instance As Object, value As Single)
        ' StrokeWidth is a Single, so Integer widths widen implicitly with no loss.
        DirectCast(instance, C1.Win.Chart.ChartStyle).StrokeWidth = value
    End Sub

    Friend Sub SetToolStripItemText(target As Object, value As Object)
        DirectCast(target, System.Windows.Forms.ToolStripItem).Text = DirectCast(value, String)
    End Sub

    Friend Sub ShowPageSetup(ByVal printer As Object)
            DirectCast(printer, C1.Chart.Printing.ChartPrinter).PageSetup()
        End Sub

    Friend Sub ShowPrintSetup(ByVal printer As Object)
            DirectCast(printer, C1.Chart.Printing.ChartPrinter).PrintSetup()
        End Sub

    Friend Function FindCellRange(ByVal grid As Object, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer) As CellRange
        Return DirectCast(grid, C1FlexGridBase).GetCellRange(row1, col1, row2, col2)
    End Function

    Friend Sub ForwardToHost(ByVal target As Object)
        PMT.pomall.Zentrier(target)
    End Sub

    Friend Sub ForwardToOtherHost(ByVal chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Function GetAggregate(ByVal grid As Object, ByVal kind As AggregateEnum, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer) As Double
        Return DirectCast(grid, C1FlexGridBase).Aggregate(kind, row1, col1, row2, col2)
    End Function

    Friend Function GetColumn(ByVal cols As Object, ByVal index As Integer) As Object
        Return DirectCast(cols, ColumnCollection)(index)
    End Function

    Friend Function GetColumnIndex(ByVal column As Object) As Integer
        Return DirectCast(column, Column).Index
    End Function

    Friend Function GetFixedRowCount(ByVal rows As Object) As Integer
        Return DirectCast(rows, RowCollection).Fixed
    End Function

    Friend Function GetInfoColor() As Color
        Return SystemColors.Info
    End Function

    Friend Function GetLightGreenColor() As Color
        Return Color.LightGreen
    End Function

    Friend Function GetLightYellowColor() As Color
        Return Color.LightYellow
    End Function

    Friend Function GetRangeNewRange(ByVal e As Object) As CellRange
        Return DirectCast(e, RangeEventArgs).NewRange
    End Function

    Friend Sub SetRangeCancel(ByVal e As Object, ByVal value As Boolean)
        DirectCast(e, RangeEventArgs).Cancel = value
    End Sub

    Friend Function GetValidateEditCol(ByVal e As Object) As Integer
        Return DirectCast(e, ValidateEditEventArgs).Col
    End Function

    Friend Function GetValidateEditRow(ByVal e As Object) As Integer
        Return DirectCast(e, ValidateEditEventArgs).Row
    End Function

    Friend Sub SetValidateEditCancel(ByVal e As Object, ByVal value As Boolean)
        DirectCast(e, ValidateEditEventArgs).Cancel = value
    End Sub

    Friend Sub LateSetMember(ByVal instance As Object, ByVal type As Type, ByVal memberName As Object, ByVal arguments As Object, ByVal argumentNames As Object, ByVal typeArguments As Object, ByVal optimisticSet As Boolean, ByVal rValueBase As Boolean)
        Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateSetComplex(instance, type, DirectCast(memberName, String), DirectCast(arguments, Object()), DirectCast(argumentNames, String()), DirectCast(typeArguments, Type()), optimisticSet, rValueBase)
    End Sub

    Friend Function ParseFloat(ByVal text As Object) As Single
        Return CSng(text)
    End Function

    Friend Function ParseVisualBasicValue(ByVal text As Object) As Double
        Return Val(text)
    End Function

    Friend Function ReadWrappedDouble(ByVal text As Object) As Double
        Return CDbl(text)
    End Function

    Friend Function ReadWrappedSingle(ByVal text As Object) As Single
        Return CSng(text)
    End Function

    Friend Sub SelectAllText(ByVal target As Object)
        DirectCast(target, TextBoxBase).SelectAll()
    End Sub

    Friend Sub SetAxisMinorGrid(ByVal axis As Object, ByVal value As Boolean)
        DirectCast(axis, C1.Win.Chart.Axis).MinorGrid = value
    End Sub

    Friend Sub SetChartFillColor(ByVal style As Object, ByVal value As Color)
        DirectCast(style, C1.Win.Chart.ChartStyle).FillColor = value
    End Sub

    Friend Sub SetChartStacking(ByVal chart As Object, ByVal value As C1.Chart.Stacking)
        DirectCast(chart, C1.Win.Chart.FlexChart).Stacking = value
    End Sub

    Friend Sub SetChartTitleContent(ByVal title As Object, ByVal value As Object)
        DirectCast(title, C1.Win.Chart.ChartTitle).Content = CStr(value)
    End Sub

    Friend Sub SetControlError(ByVal provider As Object, ByVal control As Object, ByVal message As Object)
        DirectCast(provider, ErrorProvider).SetError(DirectCast(control, Control), CStr(message))
    End Sub

    Friend Sub SetDrawMode(ByVal grid As Object, ByVal value As DrawModeEnum)
        DirectCast(grid, C1FlexGridBase).DrawMode = value
    End Sub

    Friend Sub SetRowColUserData(ByVal target As Object, ByVal value As Object)
        DirectCast(target, RowCol).UserData = value
    End Sub

    Friend Sub SetSeriesName(ByVal series As Object, ByVal value As Object)
        DirectCast(series, C1.Chart.SeriesBase).Name = CStr(value)
    End Sub

    Friend Sub SetToolStripItemBackColor(ByVal item As Object, ByVal value As Color)
        DirectCast(item, ToolStripItem).BackColor = value
    End Sub

    ' A box's value exceeded its limit: show the message and put the limit in (as ShowIndexError).
    Friend Sub StoreCellValue(ByVal target As Object, ByVal value As Integer, ByVal message As Object)
        Global.Helpers.FlexGridHelpers.ShowIndexError(target, value, message)
    End Sub

    Friend Sub StoreRowData(ByVal target As Object, ByVal value As Integer, ByVal message As Object)
        Global.Helpers.FlexGridHelpers.ShowIndexError(target, value, message)
    End Sub

    ' Grid jobs of the grids' context menus (pomall).
    Friend Sub LinkWrappedObjects(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, value)
    End Sub

    Friend Sub BindWrappedObjects(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgDrucken(grid, value)
    End Sub

    Friend Sub SetWrappedGridRange(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub ResetWrappedGridRange(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Sub PrintChart(ByVal printer As Object, ByVal scale As C1.Chart.Printing.ChartPrinter.PrintScale)
            DirectCast(printer, C1.Chart.Printing.ChartPrinter).PrintCtrl(scale)
        End Sub

    ' A box's value left its range: show the message and put the limit in (as ShowIndexError).
    Friend Sub SetHelperValue(ByVal target As Object, ByVal value As Integer, ByVal message As Object)
        Global.Helpers.FlexGridHelpers.ShowIndexError(target, value, message)
    End Sub

    Friend Sub SetHelperItem(ByVal target As Object, ByVal value As Integer, ByVal message As Object)
        Global.Helpers.FlexGridHelpers.ShowIndexError(target, value, message)
    End Sub

    ''' <summary>
    ''' Marks the whole text of a box so the next entry replaces it.
    ''' </summary>
    Friend Sub ClearHelperState(ByVal target As Object)
        DirectCast(target, TextBoxBase).SelectAll()
    End Sub

    Friend Sub DisposeTarget(ByVal target As Object)
        PMT.pomall.Zentrier(target)
    End Sub

    Friend Sub CleanUpObject(ByVal chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    ' Grid jobs of the grids' context menus (pomall).
    Friend Sub ApplyHelperOption(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, value)
    End Sub

    Friend Sub MergeHelperRange(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub SetControlVisible(control As Object, value As Boolean)
        DirectCast(control, Control).Visible = value
    End Sub


    Friend Function GetLookupEntry(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function FormatValueText(ByVal value As Object, ByVal style As Object) As String
        Return Format(value, CStr(style))
    End Function

    Friend Sub WriteTextBoxText(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Control).Text = CStr(value)
    End Sub

    Friend Sub SetAnchor(ByVal target As Object, ByVal value As AnchorStyles)
        DirectCast(target, Control).Anchor = value
    End Sub

    Friend Function JoinTwoStrings(ByVal first As Object, ByVal second As Object) As Object
        Return String.Concat(first, second)
    End Function

    Friend Sub SetGridRowCount(ByVal rows As Object, ByVal value As Integer)
        DirectCast(rows, RowCollection).Count = value
    End Sub

    Friend Function ReadGridRows(ByVal grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Rows
    End Function

    Friend Function ReadKeyPressChar(ByVal e As Object) As Char
        Return DirectCast(e, KeyPressEventArgs).KeyChar
    End Function

    Friend Sub ShowControlHelpTopic(ByVal parent As Object, ByVal file As Object, ByVal navigator As HelpNavigator, ByVal topic As Object)
        Help.ShowHelp(DirectCast(parent, Control), CStr(file), navigator, topic)
    End Sub

    Friend Function ParseStringToInt(ByVal text As Object) As Integer
        Return CInt(text)
    End Function

    Friend Function ReadTextBoxText(ByVal target As Object) As Object
        Return DirectCast(target, Control).Text
    End Function

    Friend Sub ForwardSingleArgToHelper(ByVal target As Object)
        PMT.pomall.Zentrier(target)
    End Sub

    ' A box's value left its range: show the message and put the limit in (as ShowIndexError).
    Friend Sub ForwardIndexedValueToHelper(ByVal target As Object, ByVal value As Integer, ByVal message As Object)
        Global.Helpers.FlexGridHelpers.ShowIndexError(target, value, message)
    End Sub

    Friend Sub ForwardIndexedAction(ByVal target As Object, ByVal value As Integer, ByVal message As Object)
        Global.Helpers.FlexGridHelpers.ShowIndexError(target, value, message)
    End Sub

    Friend Function FindTableCellControl(ByVal panel As Object, ByVal column As Integer, ByVal row As Integer) As Control
        Return DirectCast(panel, TableLayoutPanel).GetControlFromPosition(column, row)
    End Function

    ' Grid jobs of the grids' context menus (pomall).
    Friend Sub ForwardPairFirst(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, value)
    End Sub

    Friend Sub ForwardPairSecond(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgDrucken(grid, value)
    End Sub

    Friend Sub ForwardRangeFirst(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub ForwardRangeSecond(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Sub SetKeyPressHandled(args As Object, value As Boolean)
        DirectCast(args, KeyPressEventArgs).Handled = value
    End Sub

    Friend Sub SetGridFont(ByVal grid As Object, ByVal value As Object)
            DirectCast(grid, C1FlexGrid).Font = DirectCast(value, System.Drawing.Font)
        End Sub

    Friend Function ReadGridFont(ByVal target As Object) As Object
        Return DirectCast(target, Control).Font
    End Function

    Friend Function ReadFontSize(ByVal font As Object) As Single
        Return DirectCast(font, Font).Size
    End Function

    Friend Function ReadFontName(ByVal font As Object) As Object
        Return DirectCast(font, Font).Name
    End Function

    Friend Function ReadFontStyle(ByVal font As Object) As FontStyle
        Return DirectCast(font, Font).Style
    End Function

    Friend Function ReadFontUnit(ByVal font As Object) As GraphicsUnit
        Return DirectCast(font, Font).Unit
    End Function

    Friend Function GetColumnByIndex(cols As Object, index As Integer) As Object
        Return DirectCast(cols, C1.Win.C1FlexGrid.ColumnCollection).Item(index)
    End Function

    Friend Function GetFlexGridRows(target As Object) As Object
        Return DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).Rows
    End Function

    Friend Sub RefreshControl(ByVal control As Object)
            DirectCast(control, Control).Refresh()
        End Sub

    Friend Sub SetCellTextAlign(ByVal target As Object, ByVal value As TextAlignEnum)
            ' The target must be a Row or Column, or InvalidCastException is thrown. TextAlign
            ' applies to scrollable cells only, and fixed cells use TextAlignFixed.
            DirectCast(target, RowCol).TextAlign = value
        End Sub

    Friend Sub SetControlDock(instance As Object, value As DockStyle)
        DirectCast(instance, Control).Dock = value
    End Sub

    Friend Function ToIntegerValue(ByVal value As Object) As Integer
        Return CInt(value)
    End Function

    Friend Function LookupResourceByIndex(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Sub ClearGridFlags(ByVal grid As Object, ByVal flags As ClearFlags)
        DirectCast(grid, C1FlexGridBase).Clear(flags)
    End Sub

    Friend Function ConcatArray(ByVal parts As Object) As Object
        Return String.Concat(DirectCast(parts, String()))
    End Function

    Friend Function GetAggregateValue(ByVal grid As Object, ByVal kind As AggregateEnum, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer) As Double
        Return DirectCast(grid, C1FlexGridBase).Aggregate(kind, row1, col1, row2, col2)
    End Function

    Friend Sub InvokeCompatAction(ByVal chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Sub SetCellUserData(ByVal target As Object, ByVal value As Object)
        DirectCast(target, RowCol).UserData = value
    End Sub

    Friend Sub SetFixedTextAlign(ByVal target As Object, ByVal value As TextAlignEnum)
        DirectCast(target, RowCol).TextAlignFixed = value
    End Sub

    Friend Sub SetStatusLabelValue(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ToolStripItem).Text = CStr(value)
    End Sub

    Friend Sub SetStatusText(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ToolStripItem).Text = CStr(value)
    End Sub

    Friend Sub SetToolStripBackColor(ByVal target As Object, ByVal value As Color)
        DirectCast(target, ToolStripItem).BackColor = value
    End Sub

    ' A box's value left its range: show the message and put the limit in (as ShowIndexError).
    Friend Sub InvokeHelperWithIndex(ByVal target As Object, ByVal value As Integer, ByVal message As Object)
        Global.Helpers.FlexGridHelpers.ShowIndexError(target, value, message)
    End Sub

    Friend Sub InvokeHelperSetIndex(ByVal target As Object, ByVal value As Integer, ByVal message As Object)
        Global.Helpers.FlexGridHelpers.ShowIndexError(target, value, message)
    End Sub

    ' Grid jobs of the grids' context menus (pomall).
    Friend Sub InvokeHelperPair(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, value)
    End Sub

    Friend Sub InvokeHelperAssign(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgDrucken(grid, value)
    End Sub

    Friend Sub InvokeHelperRange(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub InvokeHelperResize(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Function ConcatTwoStrings(first As Object, second As Object) As Object
        Return DirectCast(first, String) & DirectCast(second, String)
    End Function



    Friend Function GetCachedBinder(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Sub ShowHelp(ByVal owner As Object, ByVal file As Object)
        Help.ShowHelp(DirectCast(owner, Control), CStr(file))
    End Sub

    Friend Sub ShowHelpWithNavigator(ByVal owner As Object, ByVal file As Object, ByVal navigator As HelpNavigator, ByVal topic As Object)
        Help.ShowHelp(DirectCast(owner, Control), CStr(file), navigator, topic)
    End Sub

    Friend Sub InvokeWindowHelper(ByVal target As Object)
        PMT.pomall.Zentrier(target)
    End Sub

    Friend Function GetKeyChar(ByVal e As Object) As Char
        Return DirectCast(e, KeyPressEventArgs).KeyChar
    End Function

    Friend Sub SetKeyPressHandled2(ByVal e As Object, ByVal value As Boolean)
        DirectCast(e, KeyPressEventArgs).Handled = value
    End Sub

    Friend Function GetSkyBlueColor() As Color
        Return Color.SkyBlue
    End Function

    Friend Function GetAquamarineColor() As Color
        Return Color.Aquamarine
    End Function

    ' A box's value left its range: show the message and put the limit in (as ShowIndexError).
    Friend Sub SetGridColumnValue(ByVal target As Object, ByVal value As Integer, ByVal message As Object)
        Global.Helpers.FlexGridHelpers.ShowIndexError(target, value, message)
    End Sub

    Friend Sub SetGridRowValue(ByVal target As Object, ByVal value As Integer, ByVal message As Object)
        Global.Helpers.FlexGridHelpers.ShowIndexError(target, value, message)
    End Sub

    ' Grid jobs of the grids' context menus (pomall).
    Friend Sub ApplyDataSource(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, value)
    End Sub

    Friend Sub BindGridData(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgDrucken(grid, value)
    End Sub

    Friend Sub FillGridRange(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Sub MergeGridRange(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Sub AddTableControl(target As Object, control As Object, column As Integer, row As Integer)
        DirectCast(target, System.Windows.Forms.TableLayoutControlCollection).Add(DirectCast(control, System.Windows.Forms.Control), column, row)
    End Sub

    Friend Sub BeginInitObject(a As Object)
        DirectCast(a, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub

    Friend Function GetAnimationLoad(target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.FlexChart).AnimationLoad
    End Function

    Friend Function GetAnimationUpdate(target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.FlexChart).AnimationUpdate
    End Function

    Friend Function GetChartOptions(instance As Object) As Object
        Return DirectCast(instance, C1.Win.Chart.FlexChart).Options
    End Function

    Friend Function GetChartSelectionStyle(instance As Object) As Object
        Return DirectCast(instance, C1.Win.Chart.FlexChartBase).SelectionStyle
    End Function

    Friend Function GetChartToolTip(ByVal target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.FlexChartBase).ToolTip
    End Function

    Friend Function GetDataLabel(target As Object) As Object
        Return DirectCast(target, C1.Win.Chart.FlexChart).DataLabel
    End Function

    Friend Function GetFormTitle(form As Object) As Object
        Return DirectCast(form, Form).Text
    End Function

    Friend Function GetGridStyles(ByVal grid As Object) As Object
            Return DirectCast(grid, C1FlexGridBase).Styles
        End Function

    Friend Function GetRedColor() As System.Drawing.Color
        Return System.Drawing.Color.Red
    End Function

    Friend Function GetTableControls(target As Object) As Object
        Return DirectCast(target, System.Windows.Forms.TableLayoutPanel).Controls
    End Function

    Friend Sub PerformContainerLayout(control As Object)
        DirectCast(control, Control).PerformLayout()
    End Sub

    Friend Sub PerformControlLayout(control As Object)
        DirectCast(control, Control).PerformLayout()
    End Sub

    Friend Sub SetAnimationDirection(target As Object, value As C1.Chart.AnimationDirection)
        DirectCast(target, C1.Chart.AnimationLoadOptions).Direction = value
    End Sub

    Friend Sub SetAnimationDuration(instance As Object, value As Integer)
        ' Duration, easing and type accept any C1.Chart.AnimationOptions, so one helper serves
        ' whichever options object the caller passes.
        DirectCast(instance, C1.Chart.AnimationOptions).Duration = value
    End Sub

    Friend Sub SetAnimationEasing(instance As Object, value As C1.Chart.Easing)
        DirectCast(instance, C1.Chart.AnimationOptions).Easing = value
    End Sub

    Friend Sub SetAnimationSettings(target As Object, value As C1.Chart.AnimationSettings)
        DirectCast(target, C1.Win.Chart.FlexChart).AnimationSettings = value
    End Sub

    Friend Sub SetAnimationType(instance As Object, value As C1.Chart.AnimationType)
        DirectCast(instance, C1.Chart.AnimationOptions).Type = value
    End Sub

    Friend Sub SetAutoScaleDimensions(container As Object, value As SizeF)
        DirectCast(container, ContainerControl).AutoScaleDimensions = value
    End Sub

    Friend Sub SetAxisChart(instance As Object, value As Object)
        ' The value must implement C1.Chart.IChart. Nothing is accepted by the cast.
        DirectCast(instance, C1.Win.Chart.Axis).Chart = DirectCast(value, C1.Chart.IChart)
    End Sub

    Friend Sub SetAxisDataSource(instance As Object, value As Object)
        ' DataSource is assigned without a cast, so any object, including Nothing, reaches the
        ' axis unchanged.
        DirectCast(instance, C1.Win.Chart.Axis).DataSource = value
    End Sub

    Friend Sub SetAxisGroupProvider(instance As Object, value As Object)
        ' The value must implement IAxisGroupProvider. Nothing passes through unchanged.
        DirectCast(instance, C1.Win.Chart.Axis).GroupProvider = DirectCast(value, C1.Chart.IAxisGroupProvider)
    End Sub

    Friend Sub SetAxisGroupSeparator(instance As Object, value As C1.Chart.AxisGroupSeparator)
        DirectCast(instance, C1.Win.Chart.Axis).GroupSeparator = value
    End Sub

    Friend Sub SetAxisGroupTitleAlignment(instance As Object, value As C1.Chart.AxisLabelAlignment)
        DirectCast(instance, C1.Win.Chart.Axis).GroupTitleAlignment = value
    End Sub

    Friend Sub SetAxisGroupVisibilityLevel(instance As Object, value As Integer)
        DirectCast(instance, C1.Win.Chart.Axis).GroupVisibilityLevel = value
    End Sub

    Friend Sub SetAxisLabelMax(instance As Object, value As Boolean)
        ' LabelMax and LabelMin are set separately, so either end of the axis can be labelled on
        ' its own.
        DirectCast(instance, C1.Win.Chart.Axis).LabelMax = value
    End Sub

    Friend Sub SetAxisLabelMin(instance As Object, value As Boolean)
        DirectCast(instance, C1.Win.Chart.Axis).LabelMin = value
    End Sub

    Friend Sub SetAxisPlotAreaName(instance As Object, value As Object)
        DirectCast(instance, C1.Win.Chart.Axis).PlotAreaName = DirectCast(value, String)
    End Sub

    Friend Sub SetAxisPosition(instance As Object, value As C1.Chart.Position)
        DirectCast(instance, C1.Win.Chart.Axis).Position = value
    End Sub

    Friend Sub SetAxisTimeUnit(instance As Object, value As C1.Chart.TimeUnits)
        DirectCast(instance, C1.Win.Chart.Axis).TimeUnit = value
    End Sub

    Friend Sub SetButtonUseVisualStyleBackColor(target As Object, value As Boolean)
        DirectCast(target, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = value
    End Sub

    Friend Sub SetChartOptionsClusterSize(instance As Object, value As Object)
        ' The value must be an ElementSize. Set its SizeType and Value first with the two helpers
        ' above.
        DirectCast(instance, C1.Win.Chart.ChartOptions).ClusterSize = DirectCast(value, C1.Chart.ElementSize)
    End Sub

    Friend Sub SetChartPlotMargin(instance As Object, value As Padding)
        ' Padding is a structure, so the chart gets its own copy and later changes to the caller's
        ' variable have no effect.
        DirectCast(instance, C1.Win.Chart.FlexChart).PlotMargin = value
    End Sub

    Friend Sub SetChartSelectedSeries(instance As Object, value As Object)
        DirectCast(instance, C1.Win.Chart.FlexChart).SelectedSeries = DirectCast(value, C1.Win.Chart.Series)
    End Sub

    Friend Sub SetControlAnchor(a As Object, b As System.Windows.Forms.AnchorStyles)
        ' Anchor and Dock exclude each other in Windows Forms; setting an anchor resets Dock to
        ' None.
        DirectCast(a, System.Windows.Forms.Control).Anchor = b
    End Sub

    Friend Sub SetControlPadding(target As Object, value As Padding)
        DirectCast(target, Control).Padding = value
    End Sub

    Friend Sub SetDataLabelAngle(instance As Object, value As Integer)
        ' Angle, ContentOptions, the Max* limits, Overlapping and Position need a DataLabel.
        ' Border, ConnectingLine, Content and Offset accept any DataLabelBase.
        DirectCast(instance, C1.Win.Chart.DataLabel).Angle = value
    End Sub

    Friend Sub SetDataLabelBorder(instance As Object, value As Boolean)
        DirectCast(instance, C1.Win.Chart.DataLabelBase).Border = value
    End Sub

    Friend Sub SetDataLabelConnectingLine(instance As Object, value As Boolean)
        DirectCast(instance, C1.Win.Chart.DataLabelBase).ConnectingLine = value
    End Sub

    Friend Sub SetDataLabelContent(instance As Object, value As Object)
        ' The content is a template string that the chart interprets. This helper only checks that
        ' it is a String.
        DirectCast(instance, C1.Win.Chart.DataLabelBase).Content = DirectCast(value, String)
    End Sub

    Friend Sub SetDataLabelContentOptions(instance As Object, value As C1.Chart.ContentOptions)
        DirectCast(instance, C1.Win.Chart.DataLabel).ContentOptions = value
    End Sub

    Friend Sub SetDataLabelMaxAutoLabels(instance As Object, value As Integer)
        DirectCast(instance, C1.Win.Chart.DataLabel).MaxAutoLabels = value
    End Sub

    Friend Sub SetDataLabelMaxLines(instance As Object, value As Integer)
        DirectCast(instance, C1.Win.Chart.DataLabel).MaxLines = value
    End Sub

    Friend Sub SetDataLabelMaxWidth(instance As Object, value As Integer)
        DirectCast(instance, C1.Win.Chart.DataLabel).MaxWidth = value
    End Sub

    Friend Sub SetDataLabelOffset(instance As Object, value As Integer)
        DirectCast(instance, C1.Win.Chart.DataLabelBase).Offset = value
    End Sub

    Friend Sub SetDataLabelOverlapping(instance As Object, value As C1.Chart.LabelOverlapping)
        DirectCast(instance, C1.Win.Chart.DataLabel).Overlapping = value
    End Sub

    Friend Sub SetDataLabelOverlappingOptions(instance As Object, value As C1.Chart.LabelOverlappingOptions)
        DirectCast(instance, C1.Win.Chart.DataLabel).OverlappingOptions = value
    End Sub

    Friend Sub SetDataLabelPosition(instance As Object, value As C1.Chart.LabelPosition)
        DirectCast(instance, C1.Win.Chart.DataLabel).Position = value
    End Sub

    Friend Sub SetDock(target As Object, value As DockStyle)

        DirectCast(target, Control).Dock = value
    End Sub

    Friend Sub SetElementSizeType(instance As Object, value As C1.Chart.ElementSizeType)
        ' ElementSize.Value is read against its SizeType, so both must be set for the size to mean
        ' what is intended.
        DirectCast(instance, C1.Chart.ElementSize).SizeType = value
    End Sub

    Friend Sub SetElementSizeValue(instance As Object, value As Double)
        DirectCast(instance, C1.Chart.ElementSize).Value = value
    End Sub

    Friend Sub SetFlexGridColumnInfo(target As Object, value As Object)
        ' The grid parses the column layout string; it is passed through unchanged.
        DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).ColumnInfo = DirectCast(value, String)
    End Sub

    Friend Sub SetFormTitle(form As Object, value As Object)
        DirectCast(form, Form).Text = DirectCast(value, String)
    End Sub

    Friend Sub SetGridDefinition(a As Object, b As Object)
        DirectCast(a, C1.Win.C1Sizer.C1Sizer).GridDefinition = DirectCast(b, String)
    End Sub

    Friend Sub SetLabelAutoSize(label As Object, value As Boolean)
        DirectCast(label, Label).AutoSize = value
    End Sub

    Friend Sub SetLegendItemMaxWidth(instance As Object, value As Integer)
        DirectCast(instance, C1.Win.Chart.Legend).ItemMaxWidth = value
    End Sub

    Friend Sub SetLegendOrientation(instance As Object, value As C1.Chart.Orientation)
        DirectCast(instance, C1.Win.Chart.Legend).Orientation = value
    End Sub

    Friend Sub SetLegendReversed(instance As Object, value As Boolean)
        DirectCast(instance, C1.Win.Chart.Legend).Reversed = value
    End Sub

    Friend Sub SetLegendScrollBars(instance As Object, value As C1.Chart.LegendScrollBars)
        DirectCast(instance, C1.Win.Chart.Legend).ScrollBars = value
    End Sub

    Friend Sub SetLegendTextWrapping(instance As Object, value As C1.Chart.TextWrapping)
        DirectCast(instance, C1.Win.Chart.Legend).TextWrapping = value
    End Sub

    Friend Sub SetLegendTitle(instance As Object, value As Object)
        DirectCast(instance, C1.Win.Chart.Legend).Title = DirectCast(value, String)
    End Sub

    Friend Sub SetLocation(target As Object, value As Point)

        DirectCast(target, Control).Location = value
    End Sub

    Friend Sub SetMargin(target As Object, value As Padding)

        DirectCast(target, Control).Margin = value
    End Sub

    Friend Sub SetName(target As Object, value As Object)

        DirectCast(target, Control).Name = DirectCast(value, String)
    End Sub

    Friend Sub SetSeriesDataLabel(instance As Object, value As Object)
        DirectCast(instance, C1.Win.Chart.Series).DataLabel = DirectCast(value, C1.Win.Chart.DataLabel)
    End Sub

    Friend Sub SetSeriesStackingGroup(instance As Object, value As Integer)
        ' Series that share a stacking group number are stacked together.
        DirectCast(instance, C1.Chart.SeriesBase).StackingGroup = value
    End Sub

    Friend Sub SetSeriesTooltip(ByVal target As Object, ByVal value As Object)
        DirectCast(target, C1.Win.Chart.Series).Tooltip = DirectCast(value, String)
    End Sub

    Friend Sub SetShowImageMargin(menu As Object, value As Boolean)
        DirectCast(menu, ToolStripDropDownMenu).ShowImageMargin = value
    End Sub

    Friend Sub SetSize(target As Object, value As Size)

        DirectCast(target, Control).Size = value
    End Sub

    Friend Sub SetTabIndex(target As Object, value As Integer)

        DirectCast(target, Control).TabIndex = value
    End Sub

    Friend Sub SetTabPageLocation(target As Object, value As Point)
        DirectCast(target, TabPage).Location = value
    End Sub

    Friend Sub SetTabPageTabIndex(target As Object, value As Integer)
        DirectCast(target, TabPage).TabIndex = value
    End Sub

    Friend Sub SetTabPageText(target As Object, value As Object)
        DirectCast(target, TabPage).Text = DirectCast(value, String)
    End Sub

    Friend Sub SetTableColumnCount(target As Object, value As Integer)
        DirectCast(target, System.Windows.Forms.TableLayoutPanel).ColumnCount = value
    End Sub

    Friend Sub SetTableRowCount(target As Object, value As Integer)
        DirectCast(target, System.Windows.Forms.TableLayoutPanel).RowCount = value
    End Sub

    Friend Sub SetToolStripImageScalingSize(target As Object, value As System.Drawing.Size)
        DirectCast(target, System.Windows.Forms.ToolStrip).ImageScalingSize = value
    End Sub

    Friend Sub SetToolStripItemSize(target As Object, value As System.Drawing.Size)
        DirectCast(target, System.Windows.Forms.ToolStripItem).Size = value
    End Sub

    Friend Sub SetToolStripItemVisible(ByVal target As Object, ByVal value As Boolean)
		DirectCast(target, ToolStripItem).Visible = value
	End Sub

    Friend Function CreateFromIndex(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function GetTableColumnStyles(ByVal panel As Object) As Object
        Return DirectCast(panel, TableLayoutPanel).ColumnStyles
    End Function

    Friend Function GetTableRowStyles(ByVal panel As Object) As Object
        Return DirectCast(panel, TableLayoutPanel).RowStyles
    End Function

    Friend Function AddTableColumnStyle(ByVal styles As Object, ByVal style As Object) As Integer
        Return DirectCast(styles, TableLayoutColumnStyleCollection).Add(DirectCast(style, ColumnStyle))
    End Function

    Friend Function AddTableRowStyle(ByVal styles As Object, ByVal style As Object) As Integer
        Return DirectCast(styles, TableLayoutRowStyleCollection).Add(DirectCast(style, RowStyle))
    End Function

    Friend Sub ApplyLayoutUpdate(ByVal target As Object)
        PMT.pomall.Zentrier(target)
    End Sub

    Friend Sub ReleaseFormState(ByVal chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Function GetControls2(ByVal target As Object) As Object
        Return DirectCast(target, Control).Controls
    End Function

    Friend Function GetNamedCellStyle(ByVal styles As Object, ByVal name As Object) As CellStyle
        Return DirectCast(styles, CellStyleCollection)(CStr(name))
    End Function

    Friend Function GetToolStripDropDownItems(ByVal item As Object) As Object
        Return DirectCast(item, ToolStripDropDownItem).DropDownItems
    End Function

    Friend Function IsControlEnabled(ByVal target As Object) As Boolean
        Return DirectCast(target, Control).Enabled
    End Function

    Friend Sub SetChartToolTipContent(ByVal tooltip As Object, ByVal value As Object)
        DirectCast(tooltip, C1.Win.Chart.ChartTooltip).Content = CStr(value)
    End Sub

    Friend Sub SetClientSize(ByVal form As Object, ByVal value As Size)
        DirectCast(form, Form).ClientSize = value
    End Sub

    Friend Sub SetErrorProviderContainerControl(ByVal provider As Object, ByVal value As Object)
        DirectCast(provider, ErrorProvider).ContainerControl = DirectCast(value, ContainerControl)
    End Sub

    Friend Sub SetGridCellCheck(ByVal grid As Object, ByVal row As Integer, ByVal col As Integer, ByVal value As CheckEnum)
        DirectCast(grid, C1FlexGridBase).SetCellCheck(row, col, value)
    End Sub

    Friend Sub SetGridTopRow(ByVal grid As Object, ByVal row As Integer)
        DirectCast(grid, C1FlexGridBase).TopRow = row
    End Sub

    Friend Sub SetImeMode(ByVal target As Object, ByVal value As ImeMode)
        DirectCast(target, Control).ImeMode = value
    End Sub

    Friend Sub SetSizerPadding(ByVal target As Object, ByVal value As Padding)
        DirectCast(target, Control).Padding = value
    End Sub

    Friend Sub SetTabControlSelectedIndex(ByVal target As Object, ByVal value As Integer)
        DirectCast(target, TabControl).SelectedIndex = value
    End Sub

    Friend Sub SetTabPageUseVisualStyleBackColor(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, TabPage).UseVisualStyleBackColor = value
    End Sub

    Friend Sub SetTabStop(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, Control).TabStop = value
    End Sub

    Friend Sub SuspendControlLayoutSecond(ByVal target As Object)
        DirectCast(target, Control).SuspendLayout()
    End Sub

    ' Grid jobs of the grids' context menus (pomall).
    Friend Sub AssignControlValue(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, value)
    End Sub

    Friend Sub BindControlValue(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgDrucken(grid, value)
    End Sub

    Friend Sub SetGridRange(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    ' TeX job of a grid's context menu (pomall), as MainForm calls it.
    Friend Sub SetGridCell(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

End Module
End Namespace
