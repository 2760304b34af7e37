Namespace Helpers
    Partial Module FlexGridHelpers
        Friend Function AddColumnStyle(target As Object, style As Object) As Integer
            Return DirectCast(target, System.Windows.Forms.TableLayoutColumnStyleCollection).Add(DirectCast(style, System.Windows.Forms.ColumnStyle))
        End Function
        Friend Sub AddControl(a As Object, b As Object)
            ' A control has only one parent, so adding it here takes it out of any collection it was
            ' in before.
            DirectCast(a, System.Windows.Forms.Control.ControlCollection).Add(DirectCast(b, System.Windows.Forms.Control))
        End Sub
        Friend Function AddRowStyle(styles As Object, style As Object) As Integer
            Return DirectCast(styles, TableLayoutRowStyleCollection).Add(DirectCast(style, RowStyle))
        End Function
        Friend Sub AddTableControl(target As Object, control As Object, column As Integer, row As Integer)
            DirectCast(target, System.Windows.Forms.TableLayoutControlCollection).Add(DirectCast(control, System.Windows.Forms.Control), column, row)
        End Sub
        Friend Sub AdjustGanttFontSizes(a As Object, sizeFactor As Double)
            DirectCast(a, PMT.POMGantt).AdjustFontSizes(sizeFactor)
        End Sub
        Friend Sub BeginComponentInit(target As Object)
            DirectCast(target, System.ComponentModel.ISupportInitialize).BeginInit()
        End Sub
        Friend Function CreateGanttOperation(a As Object, b As Object, c As Object, d As Object, e As Object, operationStartDate As Double, operationEndDate As Double, typeId As Integer) As Object
            Return DirectCast(a, PMT.POMGantt).CreateOperation(DirectCast(b, String), DirectCast(c, String), DirectCast(d, String), DirectCast(e, String), operationStartDate, operationEndDate, typeId)
        End Function
        Friend Sub DisposeComponent2(target As Object)
            DirectCast(target, System.ComponentModel.Component).Dispose()
        End Sub
        Friend Function GetColumnStyles(target As Object) As Object
            Return DirectCast(target, System.Windows.Forms.TableLayoutPanel).ColumnStyles
        End Function
        Friend Function GetContextMenuSourceControl(ByVal menu As Object) As Object
            Return DirectCast(menu, ContextMenuStrip).SourceControl
        End Function
        Friend Function GetControlHeight(control As Object) As Integer
            Return DirectCast(control, Control).Height
        End Function
        Friend Function GetControlText(ByVal target As Object) As Object
            Return DirectCast(target, Control).Text
        End Function
        Friend Function GetDropDownItems(instance As Object) As Object
            ' The target may be any ToolStripDropDownItem, such as a menu item or a drop-down button.
            Return DirectCast(instance, ToolStripDropDownItem).DropDownItems
        End Function
        Friend Function GetGridRows2(grid As Object) As Object
            Return DirectCast(grid, C1.Win.C1Sizer.Grid).Rows
        End Function
        Friend Function GetOperationTypeId(target As Object) As Integer
            Return DirectCast(target, PMT.GanttProperties.OperationType).Id
        End Function
        Friend Function GetRedBrush() As Object
            Return Brushes.Red
        End Function
        Friend Function GetRowAt(rows As Object, index As Integer) As Object
            Return DirectCast(rows, C1.Win.C1Sizer.RowCollection)(index)
        End Function
        Friend Function GetRowStyles(panel As Object) As Object
            Return DirectCast(panel, TableLayoutPanel).RowStyles
        End Function
        Friend Function GetSizerGrid(sizer As Object) As Object
            Return DirectCast(sizer, C1.Win.C1Sizer.C1Sizer).Grid
        End Function
        Friend Function GetTableControls(target As Object) As Object
            Return DirectCast(target, System.Windows.Forms.TableLayoutPanel).Controls
        End Function
        Friend Function GetTextBoxText(ByVal target As Object) As Object
            Return DirectCast(target, System.Windows.Forms.TextBox).Text
        End Function
        Friend Sub SetButtonAutoSize(ByVal button As Object, ByVal value As Boolean)
            DirectCast(button, ButtonBase).AutoSize = value
        End Sub
        Friend Sub SetButtonText(button As Object, value As Object)
            DirectCast(button, ButtonBase).Text = DirectCast(value, String)
        End Sub
        Friend Sub SetButtonUseVisualStyleBackColor(target As Object, value As Boolean)
            DirectCast(target, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = value
        End Sub
        Friend Sub SetColumnCount(ByVal columns As Object, ByVal count As Integer)
            ' Lowering the count removes columns from the right end along with their data.
            DirectCast(columns, C1.Win.C1FlexGrid.ColumnCollection).Count = count
        End Sub
        Friend Sub SetControlAnchor(a As Object, b As System.Windows.Forms.AnchorStyles)
            ' Anchor and Dock exclude each other in Windows Forms; setting an anchor resets Dock to
            ' None.
            DirectCast(a, System.Windows.Forms.Control).Anchor = b
        End Sub
        Friend Sub SetControlDock(instance As Object, value As DockStyle)
            DirectCast(instance, Control).Dock = value
        End Sub
        Friend Sub SetControlImeMode(instance As Object, value As ImeMode)
            DirectCast(instance, Control).ImeMode = value
        End Sub
        Friend Sub SetControlLocation(instance As Object, value As Point)
            DirectCast(instance, Control).Location = value
        End Sub
        Friend Sub SetControlMargin(instance As Object, value As Padding)
            DirectCast(instance, Control).Margin = value
        End Sub
        Friend Sub SetControlName2(ByVal target As Object, ByVal value As Object)
            ' CStr turns Nothing into Nothing rather than raising an error.
            DirectCast(target, Control).Name = CStr(value)
        End Sub
        Friend Sub SetControlPadding(target As Object, value As Padding)
            DirectCast(target, Control).Padding = value
        End Sub
        Friend Sub SetControlSize(instance As Object, value As Size)
            DirectCast(instance, Control).Size = value
        End Sub
        Friend Sub SetControlTabIndex(instance As Object, value As Integer)
            DirectCast(instance, Control).TabIndex = value
        End Sub
        Friend Sub SetControlTabStop(instance As Object, value As Boolean)
            DirectCast(instance, Control).TabStop = value
        End Sub
        Friend Sub SetGridColumnInfo(target As Object, value As Object)
            DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).ColumnInfo = DirectCast(value, String)
        End Sub
        Friend Sub SetGroupBoxTabStop(box As Object, value As Boolean)
            DirectCast(box, GroupBox).TabStop = value
        End Sub
        Friend Sub SetGroupBoxText(box As Object, value As Object)
            DirectCast(box, GroupBox).Text = DirectCast(value, String)
        End Sub
        Friend Sub SetLabelAutoSize(label As Object, value As Boolean)
            DirectCast(label, Label).AutoSize = value
        End Sub
        Friend Sub SetLabelText(label As Object, value As Object)
            DirectCast(label, Label).Text = DirectCast(value, String)
        End Sub
        Friend Sub SetOperationCaptionFont(a As Object, b As Object)
            DirectCast(a, PMT.GanttProperties.OperationProperties).CaptionFont = DirectCast(b, System.Drawing.Font)
        End Sub
        Friend Sub SetOperationHeight(target As Object, value As Single)
            DirectCast(target, PMT.GanttProperties.OperationProperties).Height = value
        End Sub
        Friend Sub SetPenColor(target As Object, value As Color)
            DirectCast(target, Pen).Color = value
        End Sub
        Friend Sub SetPenWidth(target As Object, value As Single)
            DirectCast(target, Pen).Width = value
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
        Friend Sub SetToolStripItemSize(target As Object, value As System.Drawing.Size)
            DirectCast(target, System.Windows.Forms.ToolStripItem).Size = value
        End Sub
        Friend Sub SetToolStripItemText(target As Object, value As Object)
            DirectCast(target, System.Windows.Forms.ToolStripItem).Text = DirectCast(value, String)
        End Sub

        ' Grid, text and number wrappers
        Friend Sub ClearGridFlags(grid As Object, flags As C1.Win.C1FlexGrid.ClearFlags)
            DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).Clear(flags)
        End Sub
        Friend Function ConvertLongToText(value As Long) As String
            Return CStr(value)
        End Function
        Friend Function ParseFloat(value As Object) As Single
            Return Single.Parse(CStr(value))
        End Function
        Friend Function GetGridEditor(grid As Object) As Object
            Return DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).Editor
        End Function
        Friend Function GetValidateEditColumn(e As Object) As Integer
            Return DirectCast(e, C1.Win.C1FlexGrid.ValidateEditEventArgs).Col
        End Function
        Friend Function GetValidateEditRow(e As Object) As Integer
            Return DirectCast(e, C1.Win.C1FlexGrid.ValidateEditEventArgs).Row
        End Function
        Friend Sub SetValidateEditCancel(e As Object, value As Boolean)
            DirectCast(e, C1.Win.C1FlexGrid.ValidateEditEventArgs).Cancel = value
        End Sub
        Friend Sub SetProviderError(provider As Object, control As Object, text As Object)
            DirectCast(provider, ErrorProvider).SetError(DirectCast(control, Control), CStr(text))
        End Sub
        Friend Sub SetErrorProviderContainerControl(provider As Object, value As Object)
            DirectCast(provider, ErrorProvider).ContainerControl = DirectCast(value, ContainerControl)
        End Sub
        Friend Function GetFlexGridRowAt(rows As Object, index As Integer) As Object
            Return DirectCast(rows, C1.Win.C1FlexGrid.RowCollection)(index)
        End Function
        Friend Function GetRowDisplayHeight(row As Object) As Integer
            Return DirectCast(row, C1.Win.C1FlexGrid.Row).HeightDisplay
        End Function
        Friend Sub SetSizerRowSize(row As Object, value As Integer)
            DirectCast(row, C1.Win.C1Sizer.Band).Size = value
        End Sub
        Friend Sub SelectGridCell(grid As Object, row As Integer, col As Integer)
            DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).Select(row, col)
        End Sub
        Friend Sub SetFixedColumns(grid As Object, value As Integer)
            ' Called with a grid (Ablauf) or with its column collection (GanttChartForm3).
            If TypeOf grid Is C1.Win.C1FlexGrid.ColumnCollection Then
                DirectCast(grid, C1.Win.C1FlexGrid.ColumnCollection).Fixed = value
                Return
            End If
            DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).Cols.Fixed = value
        End Sub
        Friend Sub SetGridAllowDragging(grid As Object, value As C1.Win.C1FlexGrid.AllowDraggingEnum)
            DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).AllowDragging = value
        End Sub
        Friend Sub SetGridEditOptions(grid As Object, value As C1.Win.C1FlexGrid.EditFlags)
            ' The grid stand-in has no EditOptions yet; then the grid keeps its default options.
            Try
                Dim target As Object = grid
                target.EditOptions = value
            Catch ex As MissingMemberException
            End Try
        End Sub
        Friend Sub SetRowColTextAlignFixed(rowCol As Object, value As C1.Win.C1FlexGrid.TextAlignEnum)
            DirectCast(rowCol, C1.Win.C1FlexGrid.RowCol).TextAlignFixed = value
        End Sub
        Friend Function GetGanttValue(text As Object) As String
            Return CStr(text)
        End Function
        Friend Function ReadDataValue(text As Object) As String
            Return CStr(text)
        End Function
        Friend Sub SortIndicesDescending(count As Integer, values As Object, indices As Object)
            PMT.pomall.piksort2down(count, values, indices)
        End Sub

        ' Controls and layout
        Friend Function GetControls2(target As Object) As Object
            Return DirectCast(target, Control).Controls
        End Function
        Friend Sub SetControlMinimumSize(target As Object, value As Size)
            DirectCast(target, Control).MinimumSize = value
        End Sub
        Friend Sub SetRadioButtonTabStop(target As Object, value As Boolean)
            DirectCast(target, RadioButton).TabStop = value
        End Sub
        Friend Sub SetTabControlSelectedIndex(target As Object, value As Integer)
            DirectCast(target, TabControl).SelectedIndex = value
        End Sub
        Friend Sub SetTabPageUseVisualStyleBackColor(target As Object, value As Boolean)
            DirectCast(target, TabPage).UseVisualStyleBackColor = value
        End Sub
        Friend Sub SetC1SizerGridDefinition(target As Object, value As Object)
            DirectCast(target, C1.Win.C1Sizer.C1Sizer).GridDefinition = CStr(value)
        End Sub
        Friend Sub SuspendC1SizerLayout(target As Object)
            DirectCast(target, Control).SuspendLayout()
        End Sub
        Friend Sub SuspendRootLayout(target As Object)
            DirectCast(target, Control).SuspendLayout()
        End Sub
        Friend Sub ReleaseResources(form As Object)
            PMT.pomall.Zentrier(form)
        End Sub
        Friend Sub ClearGrid(ByVal target As Object)
            DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).Clear()
        End Sub
        Friend Sub ForwardToHelper(form As Object)
            PMT.pomall.Zentrier(form)
        End Sub
        Friend Sub InvokeStartupRoutine()
            PMT.pomall.UpdateClsMenuRendererColors()
        End Sub
        Friend Sub ResetHelperState()
            PMT.pomall.UpdateClsMenuRendererColors()
        End Sub

        ' Messages and grid jobs of the context menus (pomall)
        Friend Sub DispatchIntEventOne(box As Object, limit As Integer, name As Object)
            PMT.pomall.MinMeld(box, limit, name)
        End Sub
        Friend Sub DispatchIntEventTwo(box As Object, limit As Integer, name As Object)
            PMT.pomall.MaxMeld(box, limit, name)
        End Sub
        Friend Sub DispatchIntPairEventOne(grid As Object, rows As Integer, cols As Integer)
            PMT.pomall.fgKopieren(grid, rows, cols)
        End Sub
        Friend Sub DispatchIntPairEventTwo(grid As Object, rows As Integer, cols As Integer)
            PMT.pomall.fgKopierenTex(grid, rows, cols)
        End Sub
        Friend Sub DispatchObjectEventOne(grid As Object, title As Object)
            PMT.pomall.fgAlsExcelSpeichern(grid, title)
        End Sub
        Friend Sub DispatchObjectEventTwo(grid As Object, title As Object)
            PMT.pomall.fgDrucken(grid, title)
        End Sub

        ' Colours, brushes, pens
        Friend Function GetCyanColor() As Color
            Return Color.Cyan
        End Function
        Friend Function GetLightGreenColor() As Color
            Return Color.LightGreen
        End Function
        Friend Function GetYellowColor() As Color
            Return Color.Yellow
        End Function
        Friend Sub SetPenDashStyle(pen As Object, value As System.Drawing.Drawing2D.DashStyle)
            DirectCast(pen, Pen).DashStyle = value
        End Sub

        ' The Gantt control and its properties
        Friend Function CreateGanttType(gantt As Object) As Object
            Return DirectCast(gantt, PMT.POMGantt).CreateType()
        End Function
        Friend Function CreateResourceByName(gantt As Object, key As Object) As Object
            Return DirectCast(gantt, PMT.POMGantt).CreateResource(CStr(key))
        End Function
        Friend Function CreateResourceWithType(gantt As Object, key As Object, caption As Object) As Object
            Return DirectCast(gantt, PMT.POMGantt).CreateResource(CStr(key), CStr(caption))
        End Function
        Friend Function GetLatestDate(gantt As Object) As Double
            Return DirectCast(gantt, PMT.POMGantt).LatestDate
        End Function
        Friend Function GetTimeSpan(gantt As Object) As Double
            Return DirectCast(gantt, PMT.POMGantt).TimeSpan
        End Function
        Friend Sub SetGanttConnectorsVisible(gantt As Object, value As PMT.POMGantt.ConnectorVisibility)
            DirectCast(gantt, PMT.POMGantt).ConnectorsVisible = value
        End Sub
        Friend Sub SetGanttEarliestDate(gantt As Object, value As Double)
            DirectCast(gantt, PMT.POMGantt).EarliestDate = value
        End Sub
        Friend Sub SetGanttLatestDate(gantt As Object, value As Double)
            DirectCast(gantt, PMT.POMGantt).LatestDate = value
        End Sub
        Friend Sub SetGanttFirstVisibleResource(gantt As Object, value As Integer)
            DirectCast(gantt, PMT.POMGantt).FirstVisibleResource = value
        End Sub
        Friend Sub SetGanttResourceSpan(gantt As Object, value As Integer)
            DirectCast(gantt, PMT.POMGantt).ResourceSpan = value
        End Sub
        Friend Sub SetGanttSnapToPeriod(gantt As Object, value As Boolean)
            DirectCast(gantt, PMT.POMGantt).SnapToPeriod = value
        End Sub
        Friend Sub SetGanttStartDate(gantt As Object, value As Double)
            DirectCast(gantt, PMT.POMGantt).StartDate = value
        End Sub
        Friend Sub SetGanttTimeSpan(gantt As Object, value As Double)
            DirectCast(gantt, PMT.POMGantt).TimeSpan = value
        End Sub
        Friend Sub SetChartCaptionFontX(chart As Object, value As Font)
            DirectCast(chart, PMT.GanttProperties.ChartProperties).CaptionFontX = value
        End Sub
        Friend Sub SetChartCaptionFontY(chart As Object, value As Font)
            DirectCast(chart, PMT.GanttProperties.ChartProperties).CaptionFontY = value
        End Sub
        Friend Sub SetChartLabelFontY(chart As Object, value As Font)
            DirectCast(chart, PMT.GanttProperties.ChartProperties).LabelFontY = value
        End Sub
        Friend Sub SetTickStepLabelFont(tickStep As Object, value As Font)
            DirectCast(tickStep, PMT.GanttProperties.TickStep).LabelFont = value
        End Sub
        Friend Function GetTickStepGridPen(tickStep As Object) As Pen
            Return DirectCast(tickStep, PMT.GanttProperties.TickStep).GridPen
        End Function
        Friend Function GetOperationFillColors(props As Object) As Color()
            Return DirectCast(props, PMT.GanttProperties.OperationProperties).FillColors
        End Function
        Friend Sub SetResourceInvalidLoadBrush(props As Object, value As Object)
            DirectCast(props, PMT.GanttProperties.ResourceProperties).InvalidLoadBrush = DirectCast(value, Brush)
        End Sub
        Friend Sub SetResourceInvalidLoadPen(props As Object, value As Object)
            DirectCast(props, PMT.GanttProperties.ResourceProperties).InvalidLoadPen = DirectCast(value, Pen)
        End Sub
        Friend Sub SetResourceLoadBrush(props As Object, value As Object)
            DirectCast(props, PMT.GanttProperties.ResourceProperties).LoadBrush = DirectCast(value, Brush)
        End Sub
        Friend Sub SetResourceLoadFormat(props As Object, value As Object)
            DirectCast(props, PMT.GanttProperties.ResourceProperties).LoadFormat = CStr(value)
        End Sub

        ' String pool
        Friend Function GetResourceObject(key As Integer) As Object
            Return StringResources.IndexLookup.GetString(key)
        End Function
        Friend Function CharToText(ByVal value As Char) As Object
            Return CStr(value)
        End Function
        Friend Sub ClearGrid(ByVal target As Object, ByVal flags As C1.Win.C1FlexGrid.ClearFlags)
            DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).Clear(flags)
        End Sub
        Friend Sub CopyChartToClipboard(gantt As Object)
            DirectCast(gantt, PMT.POMGantt).CopyToClipboard()
        End Sub
        Friend Function CreateGanttResource(a As Object, b As Object, c As Object) As Object
            Return DirectCast(a, PMT.POMGantt).CreateResource(DirectCast(b, String), DirectCast(c, String))
        End Function
        Friend Function GetCellBorder(style As Object) As Object
            Return DirectCast(style, C1.Win.C1FlexGrid.CellStyle).Border
        End Function
        Friend Function GetChartProperties(target As PMT.GanttProperties) As PMT.GanttProperties.ChartProperties
            Return target.ChartStore
        End Function
        Friend Function GetColumnAt(cols As Object, index As Integer) As Object
            Return DirectCast(cols, C1.Win.C1FlexGrid.ColumnCollection).Item(index)
        End Function
        Friend Function GetControlWidth(control As Object) As Integer
            Return DirectCast(control, Control).Width
        End Function
        Friend Function GetEmptyAreaStyle(styles As Object) As Object
            Return DirectCast(styles, C1.Win.C1FlexGrid.CellStyleCollection).EmptyArea
        End Function
        Friend Function GetFlexGridRows(target As Object) As Object
            Return DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).Rows
        End Function
        Friend Function GetGanttChart(properties As Object) As Object
            Return DirectCast(properties, PMT.GanttProperties).Chart
        End Function
        Friend Function GetGridColumns(grid As Object) As Object
            ' Both grids are called this way: a flex grid's columns, or a sizer grid's columns.
            If TypeOf grid Is C1.Win.C1FlexGrid.C1FlexGridBase Then Return DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).Cols
            Return DirectCast(grid, C1.Win.C1Sizer.Grid).Columns
        End Function
        Friend Function GetGridFont(ByVal grid As Object) As Object
            Return DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGrid).Font
        End Function
        Friend Function GetGridStyles(ByVal grid As Object) As Object
            Return DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).Styles
        End Function
        Friend Function GetKeyPressChar(args As Object) As Char
            Return DirectCast(args, KeyPressEventArgs).KeyChar
        End Function
        Friend Function GetOperationStyle(target As Object) As Object
            Return DirectCast(target, PMT.Operation).Style
        End Function
        Friend Function GetRedColor() As Color
            Return Color.Red
        End Function
        Friend Function GetRedPen() As Object
            Return Pens.Red
        End Function
        Friend Function GetResourceProperties(a As Object) As Object
            Return DirectCast(a, PMT.GanttProperties).Resource
        End Function
        Friend Function GetTickGridPen(a As Object) As Object
            ' SetPenWidth and SetPenColor can only change the returned pen if it is not one of the
            ' read-only stock pens.
            Return DirectCast(a, PMT.GanttProperties.TickStep).GridPen
        End Function
        Friend Function GetToolStripFont(ByVal toolStrip As Object) As Object
            Return DirectCast(toolStrip, ToolStrip).Font
        End Function
        Friend Function GetWhiteBrush() As Object
            ' Brushes.White and the pens below are shared system objects. They must not be disposed or
            ' changed, and their properties cannot be set.
            Return Brushes.White
        End Function
        Friend Function GetYellowGreenPen() As Object
            Return Pens.YellowGreen
        End Function
        Friend Function IsControlChar(ByVal value As Char) As Boolean
            ' Backspace arrives in KeyPress as a control character, so a key filter that rejects
            ' everything but digits must also let these through.
            Return Char.IsControl(value)
        End Function
        Friend Function IsDigitChar(ByVal value As Char) As Boolean
            ' Char.IsDigit accepts every Unicode decimal digit, not only 0 to 9, so a digit filter
            ' built on it also lets through other scripts' digits.
            Return Char.IsDigit(value)
        End Function
        Friend Function LateGetMember(ByVal instance As Object, ByVal type As Type, ByVal memberName As Object, ByVal arguments As Object, ByVal argumentNames As Object, ByVal typeArguments As Object, ByVal copyBack As Object) As Object
            ' copyBack receives, per argument, whether a ByRef value was written back. Every array
            ' must match arguments in length where given.
            Return Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(instance, type, DirectCast(memberName, String), DirectCast(arguments, Object()), DirectCast(argumentNames, String()), DirectCast(typeArguments, Type()), DirectCast(copyBack, Boolean()))
        End Function
        Friend Sub RefreshGantt(gantt As Object)
            DirectCast(gantt, PMT.POMGantt).Refresh()
        End Sub
        Friend Sub ResetGantt(gantt As Object)
            DirectCast(gantt, PMT.POMGantt).Reset()
        End Sub
        Friend Sub SetCellBackColor(ByVal style As Object, ByVal color As Color)
            DirectCast(style, C1.Win.C1FlexGrid.CellStyle).BackColor = color
        End Sub
        Friend Sub SetCellBorderStyle(ByVal border As Object, ByVal value As C1.Win.C1FlexGrid.BorderStyleEnum)
            DirectCast(border, C1.Win.C1FlexGrid.CellBorder).Style = value
        End Sub
        Friend Sub SetChartAreaBrush(target As Object, value As Object)
            DirectCast(target, PMT.GanttProperties.ChartProperties).ChartAreaBrush = DirectCast(value, Brush)
        End Sub
        Friend Sub SetChartArrowWidth(chart As Object, value As Single)
            DirectCast(chart, PMT.GanttProperties.ChartProperties).ArrowWidth = value
        End Sub
        Friend Sub SetChartCaptionX(chart As Object, value As Object)
            DirectCast(chart, PMT.GanttProperties.ChartProperties).CaptionX = DirectCast(value, String)
        End Sub
        Friend Sub SetChartCaptionY(chart As Object, value As Object)
            DirectCast(chart, PMT.GanttProperties.ChartProperties).CaptionY = DirectCast(value, String)
        End Sub
        Friend Sub SetChartTickLabelSpacing(chart As Object, value As Single)
            DirectCast(chart, PMT.GanttProperties.ChartProperties).TickLabelSpacing = value
        End Sub
        Friend Sub SetChartTickLengthX(chart As Object, value As Single)
            DirectCast(chart, PMT.GanttProperties.ChartProperties).TickLengthX = value
        End Sub
        Friend Sub SetEvenPeriodBrush(target As Object, value As Object)
            DirectCast(target, PMT.GanttProperties.ChartProperties).EvenPeriodBrush = DirectCast(value, SolidBrush)
        End Sub
        Friend Sub SetFixedRows(rows As Object, value As Integer)
            DirectCast(rows, C1.Win.C1FlexGrid.RowCollection).Fixed = value
        End Sub
        Friend Sub SetGridFont(ByVal grid As Object, ByVal value As Object)
            DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGrid).Font = DirectCast(value, System.Drawing.Font)
        End Sub
        Friend Sub SetKeyPressHandled(args As Object, value As Boolean)
            DirectCast(args, KeyPressEventArgs).Handled = value
        End Sub
        Friend Sub SetOddPeriodBrush(target As Object, value As Object)
            DirectCast(target, PMT.GanttProperties.ChartProperties).OddPeriodBrush = DirectCast(value, SolidBrush)
        End Sub
        Friend Sub SetOperationAllowDragging(operation As Object, value As PMT.POMGantt.DragTypes)
            DirectCast(operation, PMT.GanttProperties.OperationProperties).AllowDragging = value
        End Sub
        Friend Sub SetOperationShadowWidth(operation As Object, value As Single)
            DirectCast(operation, PMT.GanttProperties.OperationProperties).ShadowWidth = value
        End Sub
        Friend Sub SetOperationStyle(target As Object, value As Object)
            DirectCast(target, PMT.Operation).Style = DirectCast(value, PMT.GanttProperties.OperationProperties)
        End Sub
        Friend Sub SetResourceCapacityPen(resource As Object, value As Object)
            DirectCast(resource, PMT.GanttProperties.ResourceProperties).CapacityPen = DirectCast(value, Pen)
        End Sub
        Friend Sub SetResourceLoadPen(resource As Object, value As Object)
            DirectCast(resource, PMT.GanttProperties.ResourceProperties).LoadPen = DirectCast(value, Pen)
        End Sub
        Friend Sub SetScrollableBorderStyle(ByVal control As Object, ByVal value As C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
            ' This is the control-level border enum from Util.BaseControls, not the cell border
            ' enum that SetCellBorderStyle takes.
            DirectCast(control, C1.Win.C1FlexGrid.Util.BaseControls.ScrollableControl).BorderStyle = value
        End Sub
        Friend Sub SetTextBoxText(ByVal textBox As Object, ByVal text As Object)
            DirectCast(textBox, TextBox).Text = DirectCast(text, String)
        End Sub
        Friend Sub SetTickDateFormat(tickStep As Object, value As Object)
            DirectCast(tickStep, PMT.GanttProperties.TickStep).DateFormat = DirectCast(value, String)
        End Sub
        Friend Sub SetTickLabelFont(a As Object, b As Object)
            DirectCast(a, PMT.GanttProperties.TickStep).LabelFont = DirectCast(b, System.Drawing.Font)
        End Sub
        Friend Sub SetTickLabelShift(tickStep As Object, value As Single)
            DirectCast(tickStep, PMT.GanttProperties.TickStep).LabelShift = value
        End Sub
        Friend Sub SetTickTime(target As Object, value As Single)
            DirectCast(target, PMT.GanttProperties.TickStep).Time = value
        End Sub
        Friend Sub SetToolStripAutoSize(ByVal toolStrip As Object, ByVal value As Boolean)
            DirectCast(toolStrip, ToolStrip).AutoSize = value
        End Sub
        Friend Sub SetToolStripFont(ByVal toolStrip As Object, ByVal value As Object)
            DirectCast(toolStrip, ToolStrip).Font = DirectCast(value, System.Drawing.Font)
        End Sub
        Friend Function StartProcess(a As Object) As Object
            ' Process.Start returns Nothing when no new process is started, for example when a
            ' document is handed to an instance that is already running. Callers must not assume a
            ' Process object.
            Return System.Diagnostics.Process.Start(DirectCast(a, String))
        End Function

        ' Wrappers of the two-machine (Johnson) screen
        Friend Function ConcatStrings(first As Object, second As Object, third As Object) As Object
            Return String.Concat(CStr(first), CStr(second), CStr(third))
        End Function
        Friend Sub AddKeyPressEditHandler(grid As Object, handler As C1.Win.C1FlexGrid.KeyPressEditEventHandler)
            AddHandler DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).KeyPressEdit, handler
        End Sub
        Friend Sub ApplyHelperRange(grid As Object, rows As Integer, cols As Integer)
            PMT.pomall.fgKopieren(grid, rows, cols)
        End Sub
        Friend Sub ApplyHelperSpan(grid As Object, rows As Integer, cols As Integer)
            PMT.pomall.fgKopierenTex(grid, rows, cols)
        End Sub
        Friend Sub ApplyHelperOperation(grid As Object, title As Object)
            PMT.pomall.fgAlsExcelSpeichern(grid, title)
        End Sub
        Friend Sub ApplyHelperCommand(grid As Object, title As Object)
            PMT.pomall.fgDrucken(grid, title)
        End Sub
        Friend Sub SetHelperIndexedProperty(box As Object, limit As Integer, name As Object)
            PMT.pomall.MaxMeld(box, limit, name)
        End Sub
        Friend Sub SetHelperProperty(box As Object, limit As Integer, name As Object)
            PMT.pomall.MinMeld(box, limit, name)
        End Sub
        Friend Function AquamarineColor() As Color
            Return Color.Aquamarine
        End Function
        Friend Function BlueColor() As Color
            Return Color.Blue
        End Function
        Friend Function LimeColor() As Color
            Return Color.Lime
        End Function
        Friend Function GetAliceBlueBrush() As Brush
            Return Brushes.AliceBlue
        End Function
        Friend Function CeilingOf(value As Double) As Double
            Return Math.Ceiling(value)
        End Function
        Friend Function CompareTexts(a As Object, b As Object, textCompare As Boolean) As Integer
            Return Microsoft.VisualBasic.CompilerServices.Operators.CompareString(CStr(a), CStr(b), textCompare)
        End Function
        Friend Function FindTextIndex(text As Object, value As Object) As Integer
            Return CStr(text).IndexOf(CStr(value))
        End Function
        Friend Function FetchCellRange(grid As Object, row As Integer, col As Integer) As C1.Win.C1FlexGrid.CellRange
            Return DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(row, col)
        End Function
        Friend Function GetButtonText(button As Object) As Object
            Return DirectCast(button, Control).Text
        End Function
        Friend Function GetEditorStyle(styles As Object) As Object
            Return DirectCast(styles, C1.Win.C1FlexGrid.CellStyleCollection).Editor
        End Function
        Friend Function GetFixedStyle(styles As Object) As Object
            Return DirectCast(styles, C1.Win.C1FlexGrid.CellStyleCollection).Fixed
        End Function
        Friend Function GetKeyPressColumn(e As Object) As Integer
            Return DirectCast(e, C1.Win.C1FlexGrid.KeyPressEditEventArgs).Col
        End Function
        Friend Function GetMajorTickStep(chart As Object) As Object
            Return DirectCast(chart, PMT.GanttProperties.ChartProperties).MajorTickStepStore
        End Function
        Friend Function GetMinorTickStep(chart As Object) As Object
            Return DirectCast(chart, PMT.GanttProperties.ChartProperties).MinorTickStepStore
        End Function
        Friend Function GetOperationProperties(defaults As Object) As Object
            Return DirectCast(defaults, PMT.GanttProperties).OperationStore
        End Function
        Friend Function GetMatrixValue(matrix As Single(,), row As Integer, col As Integer) As Single
            Return matrix(row, col)
        End Function
        Friend Sub SetMatrixValue(matrix As Single(,), row As Integer, col As Integer, value As Single)
            matrix(row, col) = value
        End Sub
        Friend Function GetRowHeightDisplay(row As Object) As Integer
            Return DirectCast(row, C1.Win.C1FlexGrid.Row).HeightDisplay
        End Function
        Friend Function ParseInteger(value As Object) As Integer
            Return CInt(value)
        End Function
        Friend Function ParseNumericValue(value As Object) As Double
            Return Val(value)
        End Function
        Friend Function ParseValText(value As Object) As Double
            Return Val(value)
        End Function
        Friend Function ToObjectValue(value As Object) As Object
            Return value
        End Function
        Friend Function StringToText(value As Object) As String
            Return CStr(value)
        End Function
        Friend Sub SetAllowEditing(grid As Object, value As Boolean)
            DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).AllowEditing = value
        End Sub
        Friend Sub SetAllowSorting(grid As Object, value As C1.Win.C1FlexGrid.AllowSortingEnum)
            DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).AllowSorting = value
        End Sub
        Friend Sub SetHighLight(grid As Object, value As C1.Win.C1FlexGrid.HighLightEnum)
            DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).HighLight = value
        End Sub
        Friend Sub SetScrollBars(grid As Object, value As ScrollBars)
            DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).ScrollBars = value
        End Sub
        Friend Sub SetCurrentColumn(grid As Object, value As Integer)
            DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).Col = value
        End Sub
        Friend Sub SetRowCount2(rows As Object, value As Integer)
            DirectCast(rows, C1.Win.C1FlexGrid.RowCollection).Count = value
        End Sub
        Friend Sub SetDefaultRowColSize(rowCols As Object, value As Integer)
            DirectCast(rowCols, C1.Win.C1FlexGrid.RowCollection).DefaultSize = value
        End Sub
        Friend Sub SetRowSize(row As Object, value As Integer)
            DirectCast(row, C1.Win.C1Sizer.Band).Size = value
        End Sub
        Friend Sub SetTextAlign(rowCol As Object, value As C1.Win.C1FlexGrid.TextAlignEnum)
            DirectCast(rowCol, C1.Win.C1FlexGrid.RowCol).TextAlign = value
        End Sub
        Friend Sub SetFixedTextAlign(rowCol As Object, value As C1.Win.C1FlexGrid.TextAlignEnum)
            DirectCast(rowCol, C1.Win.C1FlexGrid.RowCol).TextAlignFixed = value
        End Sub
        Friend Sub SetContextMenuStrip(control As Object, value As Object)
            DirectCast(control, Control).ContextMenuStrip = DirectCast(value, ContextMenuStrip)
        End Sub
        Friend Sub SetControlEnabled(control As Object, value As Boolean)
            DirectCast(control, Control).Enabled = value
        End Sub
        Friend Sub SetKeyPreview(form As Object, value As Boolean)
            DirectCast(form, Form).KeyPreview = value
        End Sub
        Friend Sub SetSelectedTab(tabs As Object, page As Object)
            DirectCast(tabs, TabControl).SelectedTab = DirectCast(page, TabPage)
        End Sub
        Friend Sub ShowFieldError(provider As Object, control As Object, text As Object)
            DirectCast(provider, ErrorProvider).SetError(DirectCast(control, Control), CStr(text))
        End Sub
        Friend Sub SetChartDateUnits(chart As Object, value As PMT.GanttProperties.DateUnits)
            DirectCast(chart, PMT.GanttProperties.ChartProperties).Units = value
        End Sub
        Friend Sub SetChartHorizontalScrollBarMode(chart As Object, value As PMT.GanttProperties.ScrollBarMode)
            DirectCast(chart, PMT.GanttProperties.ChartProperties).HScrollBarMode = value
        End Sub
        Friend Sub SetChartLabelFont(chart As Object, value As Font)
            DirectCast(chart, PMT.GanttProperties.ChartProperties).LabelFontY = value
        End Sub
        Friend Sub SetGanttOption(gantt As Object, value As Boolean)
            DirectCast(gantt, PMT.POMGantt).Visible = value
        End Sub
        Friend Sub SetStartDate(gantt As Object, value As Double)
            DirectCast(gantt, PMT.POMGantt).StartDate = value
        End Sub
        Friend Sub SetTimeSpan(gantt As Object, value As Double)
            DirectCast(gantt, PMT.POMGantt).TimeSpan = value
        End Sub
    End Module
End Namespace
