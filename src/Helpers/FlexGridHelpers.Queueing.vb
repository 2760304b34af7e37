Imports C1.Win.C1FlexGrid

Namespace Helpers
''' <summary>
''' One-line helpers that the queueing and flow-line screens call and no piece held.
''' </summary>
Partial Module FlexGridHelpers

    Friend Sub AddItemClickHandler(ByVal target As Object, ByVal handler As EventHandler)
        AddHandler DirectCast(target, ToolStripItem).Click, handler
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

    Friend Sub ClearGridCells(ByVal grid As Object, ByVal flags As C1.Win.C1FlexGrid.ClearFlags)
        DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGrid).Clear(flags)
    End Sub

    Friend Sub SetColumnInfo(ByVal grid As Object, ByVal value As Object)
        DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGrid).ColumnInfo = CStr(value)
    End Sub

    Friend Function GetRadioButtonChecked(ByVal target As Object) As Boolean
        Return DirectCast(target, RadioButton).Checked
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

    Friend Sub SetSeriesBaseName(instance As Object, value As Object)
        DirectCast(instance, C1.Chart.SeriesBase).Name = DirectCast(value, String)
    End Sub
    Friend Function ReadFloatValue(ByVal text As Object) As Single
        Return CSng(text)
    End Function
    Friend Sub SetFillColor(ByVal style As Object, ByVal value As Color)
        DirectCast(style, C1.Win.Chart.ChartStyle).FillColor = value
    End Sub
    Friend Function GetFlexChartAxisY(ByVal chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChart).AxisY
    End Function
    Friend Function GetFlexChartBaseLegend(ByVal chart As Object) As Object
        Return DirectCast(chart, C1.Win.Chart.FlexChartBase).Legend
    End Function
    Friend Sub SetChartType(ByVal chart As Object, ByVal value As C1.Chart.ChartType)
        DirectCast(chart, C1.Win.Chart.FlexChart).ChartType = value
    End Sub
    Friend Sub SetChartTitleText(ByVal title As Object, ByVal value As Object)
        DirectCast(title, C1.Win.Chart.ChartTitle).Content = CStr(value)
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
    ''' <summary>
    ''' The string pool's lookup as FlowMMC's constructor names it.
    ''' </summary>
    Friend NotInheritable Class Translate
        Friend Shared Function Trans(ByVal index As Integer) As String
            Return StringResources.IndexLookup.GetString(index)
        End Function
    End Class
    Friend Sub ApplyHelperValue(grid As Object, title As Object)
        Global.Helpers.FlexGridHelpers.PrintGridReport(grid, title)
    End Sub
    Friend Sub CopyImageToClipboard(ByVal img As Object)
            ' Clipboard calls need an STA thread and throw ThreadStateException on any other
            ' thread.
            Clipboard.SetImage(DirectCast(img, Image))
        End Sub
    Friend Function LoadImageFromStream(ByVal stream As Object) As Object
            ' Reading starts at the stream's current position, so a stream just written by
            ' SaveChartImage must be rewound first. GDI+ also needs the stream to stay open for as
            ' long as the image lives.
            Return System.Drawing.Image.FromStream(DirectCast(stream, System.IO.Stream))
        End Function
    Friend Sub ForwardFormEvent(ByVal target As Object)
        PMT.pomall.Zentrier(target)
    End Sub
    Friend Sub RunHelperAction(ByVal chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub
    Friend Function GetCols(ByVal grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Cols
    End Function
    Friend Function GetEmptyAreaColor() As Color
        Return SystemColors.Window
    End Function
    Friend Function GetGridColumn(ByVal grid As Object) As Integer
        Return DirectCast(grid, C1FlexGridBase).Col
    End Function
    Friend Function GetHelperDouble(ByVal text As Object) As Double
        Return CDbl(text)
    End Function
    ''' <summary>
    ''' Marks the whole text of a box so the next entry replaces it.
    ''' </summary>
    Friend Sub ProcessHelperItem(ByVal target As Object)
        DirectCast(target, TextBoxBase).SelectAll()
    End Sub
    Friend Sub SetCount(ByVal rows As Object, ByVal value As Integer)
        DirectCast(rows, RowCollection).Count = value
    End Sub
    Friend Sub ForwardToHost(ByVal target As Object)
        PMT.pomall.Zentrier(target)
    End Sub
    Friend Sub ForwardToOtherHost(ByVal chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub
    Friend Function GetAggregate(ByVal grid As Object, ByVal kind As AggregateEnum, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer) As Double
        Return DirectCast(grid, C1FlexGridBase).Aggregate(kind, row1, col1, row2, col2)
    End Function
    Friend Function GetColumnIndex(ByVal column As Object) As Integer
        Return DirectCast(column, Column).Index
    End Function
    Friend Function GetFixedRowCount(ByVal rows As Object) As Integer
        Return DirectCast(rows, RowCollection).Fixed
    End Function
    Friend Function GetRangeNewRange(ByVal e As Object) As CellRange
        Return DirectCast(e, RangeEventArgs).NewRange
    End Function
    Friend Sub SetRangeCancel(ByVal e As Object, ByVal value As Boolean)
        DirectCast(e, RangeEventArgs).Cancel = value
    End Sub
    Friend Sub LateSetMember(ByVal instance As Object, ByVal type As Type, ByVal memberName As Object, ByVal arguments As Object, ByVal argumentNames As Object, ByVal typeArguments As Object, ByVal optimisticSet As Boolean, ByVal rValueBase As Boolean)
        Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateSetComplex(instance, type, DirectCast(memberName, String), DirectCast(arguments, Object()), DirectCast(argumentNames, String()), DirectCast(typeArguments, Type()), optimisticSet, rValueBase)
    End Sub
    Friend Function ParseVisualBasicValue(ByVal text As Object) As Double
        Return Val(text)
    End Function
    Friend Function ReadWrappedDouble(ByVal text As Object) As Double
        Return CDbl(text)
    End Function
    Friend Function ReadWrappedSingle(ByVal text As Object) As Single
        Return CSng(text)
    End Function
    Friend Sub SetAxisMinorGrid(ByVal axis As Object, ByVal value As Boolean)
        DirectCast(axis, C1.Win.Chart.Axis).MinorGrid = value
    End Sub
    Friend Sub SetChartStacking(ByVal chart As Object, ByVal value As C1.Chart.Stacking)
        DirectCast(chart, C1.Win.Chart.FlexChart).Stacking = value
    End Sub
    Friend Sub SetDrawMode(ByVal grid As Object, ByVal value As DrawModeEnum)
        DirectCast(grid, C1FlexGridBase).DrawMode = value
    End Sub
    Friend Sub SetRowColUserData(ByVal target As Object, ByVal value As Object)
        DirectCast(target, RowCol).UserData = value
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
    ' A box's value left its range: show the message and put the limit in (as ShowIndexError).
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
    Friend Function GetLookupEntry(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function
    Friend Function FormatValueText(ByVal value As Object, ByVal style As Object) As String
        Return Format(value, CStr(style))
    End Function
    Friend Sub WriteTextBoxText(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Control).Text = CStr(value)
    End Sub
    Friend Function ReadGridRows(ByVal grid As Object) As Object
        Return DirectCast(grid, C1FlexGridBase).Rows
    End Function
    Friend Function ReadKeyPressChar(ByVal e As Object) As Char
        Return DirectCast(e, KeyPressEventArgs).KeyChar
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
    Friend Function LookupResourceByIndex(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function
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
    Friend Sub SetStatusLabelValue(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ToolStripItem).Text = CStr(value)
    End Sub
    Friend Sub SetStatusText(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ToolStripItem).Text = CStr(value)
    End Sub
    ' A box's value left its range: show the message and put the limit in (as ShowIndexError).
    Friend Sub InvokeHelperWithIndex(ByVal target As Object, ByVal value As Integer, ByVal message As Object)
        Global.Helpers.FlexGridHelpers.ShowIndexError(target, value, message)
    End Sub
    Friend Sub InvokeHelperSetIndex(ByVal target As Object, ByVal value As Integer, ByVal message As Object)
        Global.Helpers.FlexGridHelpers.ShowIndexError(target, value, message)
    End Sub
    ' Grid jobs of the grids' context menus (pomall).
    Friend Sub InvokeHelperAssign(ByVal grid As Object, ByVal value As Object)
        PMT.pomall.fgDrucken(grid, value)
    End Sub
    Friend Sub InvokeHelperRange(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub
    Friend Sub InvokeHelperResize(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub
    Friend Function GetCachedBinder(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function
    Friend Sub ShowHelp(ByVal owner As Object, ByVal file As Object)
        Help.ShowHelp(DirectCast(owner, Control), CStr(file))
    End Sub
    Friend Sub InvokeWindowHelper(ByVal target As Object)
        PMT.pomall.Zentrier(target)
    End Sub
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
    Friend Sub SetChartOptionsClusterSize(instance As Object, value As Object)
        ' The value must be an ElementSize. Set its SizeType and Value first with the two helpers
        ' above.
        DirectCast(instance, C1.Win.Chart.ChartOptions).ClusterSize = DirectCast(value, C1.Chart.ElementSize)
    End Sub
    Friend Sub SetChartSelectedSeries(instance As Object, value As Object)
        DirectCast(instance, C1.Win.Chart.FlexChart).SelectedSeries = DirectCast(value, C1.Win.Chart.Series)
    End Sub
    Friend Sub SetSeriesDataLabel(instance As Object, value As Object)
        DirectCast(instance, C1.Win.Chart.Series).DataLabel = DirectCast(value, C1.Win.Chart.DataLabel)
    End Sub
    Friend Function CreateFromIndex(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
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
    Friend Sub SetSizerPadding(ByVal target As Object, ByVal value As Padding)
        DirectCast(target, Control).Padding = value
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
    ' TeX job of a grid's context menu (pomall), as MainForm calls it.

End Module
End Namespace
