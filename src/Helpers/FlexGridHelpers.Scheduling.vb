Namespace Helpers
    Partial Module FlexGridHelpers
        Friend Sub AdjustGanttFontSizes(a As Object, sizeFactor As Double)
            DirectCast(a, PMT.POMGantt).AdjustFontSizes(sizeFactor)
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
        Friend Function GetControlText(ByVal target As Object) As Object
            Return DirectCast(target, Control).Text
        End Function
        Friend Function GetOperationTypeId(target As Object) As Integer
            Return DirectCast(target, PMT.GanttProperties.OperationType).Id
        End Function
        Friend Function GetRedBrush() As Object
            Return Brushes.Red
        End Function
        Friend Function GetRowStyles(panel As Object) As Object
            Return DirectCast(panel, TableLayoutPanel).RowStyles
        End Function
        Friend Sub SetControlName2(ByVal target As Object, ByVal value As Object)
            ' CStr turns Nothing into Nothing rather than raising an error.
            DirectCast(target, Control).Name = CStr(value)
        End Sub
        Friend Sub SetControlPadding(target As Object, value As Padding)
            DirectCast(target, Control).Padding = value
        End Sub
        Friend Sub SetGridColumnInfo(target As Object, value As Object)
            DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).ColumnInfo = DirectCast(value, String)
        End Sub
        Friend Sub SetGroupBoxTabStop(box As Object, value As Boolean)
            DirectCast(box, GroupBox).TabStop = value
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
            DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).EditOptions = value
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

        Friend Sub CopyChartToClipboard(gantt As Object)
            DirectCast(gantt, PMT.POMGantt).CopyToClipboard()
        End Sub
        Friend Function GetChartProperties(target As PMT.GanttProperties) As PMT.GanttProperties.ChartProperties
            Return target.ChartStore
        End Function
        Friend Function GetGanttChart(properties As Object) As Object
            Return DirectCast(properties, PMT.GanttProperties).Chart
        End Function
        Friend Function GetResourceProperties(a As Object) As Object
            Return DirectCast(a, PMT.GanttProperties).Resource
        End Function
        Friend Function GetTickGridPen(a As Object) As Object
            ' SetPenWidth and SetPenColor can only change the returned pen if it is not one of the
            ' read-only stock pens.
            Return DirectCast(a, PMT.GanttProperties.TickStep).GridPen
        End Function
        Friend Sub SetChartArrowWidth(chart As Object, value As Single)
            DirectCast(chart, PMT.GanttProperties.ChartProperties).ArrowWidth = value
        End Sub
        Friend Sub SetEvenPeriodBrush(target As Object, value As Object)
            DirectCast(target, PMT.GanttProperties.ChartProperties).EvenPeriodBrush = DirectCast(value, SolidBrush)
        End Sub
        Friend Sub SetOddPeriodBrush(target As Object, value As Object)
            DirectCast(target, PMT.GanttProperties.ChartProperties).OddPeriodBrush = DirectCast(value, SolidBrush)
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

        ' Wrappers of the two-machine (Johnson) screen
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
        Friend Function LimeColor() As Color
            Return Color.Lime
        End Function
        Friend Function GetAliceBlueBrush() As Brush
            Return Brushes.AliceBlue
        End Function
        Friend Function CeilingOf(value As Double) As Double
            Return Math.Ceiling(value)
        End Function
        Friend Function FindTextIndex(text As Object, value As Object) As Integer
            Return CStr(text).IndexOf(CStr(value))
        End Function
        Friend Function FetchCellRange(grid As Object, row As Integer, col As Integer) As C1.Win.C1FlexGrid.CellRange
            Return DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(row, col)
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
        Friend Function ParseValText(value As Object) As Double
            Return Val(value)
        End Function
        Friend Function ToObjectValue(value As Object) As Object
            Return value
        End Function
        Friend Function StringToText(value As Object) As String
            Return CStr(value)
        End Function
        Friend Sub SetCurrentColumn(grid As Object, value As Integer)
            DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).Col = value
        End Sub
        Friend Sub SetDefaultRowColSize(rowCols As Object, value As Integer)
            DirectCast(rowCols, C1.Win.C1FlexGrid.RowCollection).DefaultSize = value
        End Sub
        Friend Sub SetFixedTextAlign(rowCol As Object, value As C1.Win.C1FlexGrid.TextAlignEnum)
            DirectCast(rowCol, C1.Win.C1FlexGrid.RowCol).TextAlignFixed = value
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
        Friend Sub CopyGanttToClipboard(a As Object, imageWidth As Integer, imageHeight As Integer)
            DirectCast(a, PMT.POMGantt).CopyToClipboard(imageWidth, imageHeight)
        End Sub
        Friend Function CreateOperationType(a As Object) As Object
            Return DirectCast(a, PMT.POMGantt).CreateType()
        End Function
        Friend Function GetFillColors(target As Object) As Object
            Return DirectCast(target, PMT.GanttProperties.OperationProperties).FillColors
        End Function
        Friend Function GetGridPen(target As Object) As Object
            Return DirectCast(target, PMT.GanttProperties.TickStep).GridPen
        End Function
        Friend Sub PerformChildLayout(control As Object)
            DirectCast(control, Control).PerformLayout()
        End Sub
        Friend Sub ResumeChildLayout(control As Object, performLayout As Boolean)
            DirectCast(control, Control).ResumeLayout(performLayout)
        End Sub
        Friend Sub SetAllowDragging(target As Object, value As PMT.POMGantt.DragTypes)
            DirectCast(target, PMT.GanttProperties.OperationProperties).AllowDragging = value
        End Sub
        Friend Sub SetCapacityPen(target As Object, value As Object)
            DirectCast(target, PMT.GanttProperties.ResourceProperties).CapacityPen = DirectCast(value, Pen)
        End Sub
        Friend Sub SetCaptionFontX(target As Object, value As Object)
            DirectCast(target, PMT.GanttProperties.ChartProperties).CaptionFontX = DirectCast(value, Font)
        End Sub
        Friend Sub SetCaptionFontY(target As Object, value As Object)
            DirectCast(target, PMT.GanttProperties.ChartProperties).CaptionFontY = DirectCast(value, Font)
        End Sub
        Friend Sub SetCaptionY(target As Object, value As Object)
            DirectCast(target, PMT.GanttProperties.ChartProperties).CaptionY = DirectCast(value, String)
        End Sub
        Friend Sub SetContainerAutoScaleDimensions(ByVal target As Object, ByVal value As System.Drawing.SizeF)
            DirectCast(target, System.Windows.Forms.ContainerControl).AutoScaleDimensions = value
        End Sub
        Friend Sub SetContainerAutoScaleMode(ByVal target As Object, ByVal value As System.Windows.Forms.AutoScaleMode)
            DirectCast(target, System.Windows.Forms.ContainerControl).AutoScaleMode = value
        End Sub
        Friend Sub SetInvalidLoadBrush(target As Object, value As Object)
            DirectCast(target, PMT.GanttProperties.ResourceProperties).InvalidLoadBrush = DirectCast(value, Brush)
        End Sub
        Friend Sub SetInvalidLoadPen(target As Object, value As Object)
            DirectCast(target, PMT.GanttProperties.ResourceProperties).InvalidLoadPen = DirectCast(value, Pen)
        End Sub
        Friend Sub SetLabelFontY(target As Object, value As Object)
            DirectCast(target, PMT.GanttProperties.ChartProperties).LabelFontY = DirectCast(value, Font)
        End Sub
        Friend Sub SetLoadBrush(target As Object, value As Object)
            DirectCast(target, PMT.GanttProperties.ResourceProperties).LoadBrush = DirectCast(value, Brush)
        End Sub
        Friend Sub SetLoadFormat(target As Object, value As Object)
            DirectCast(target, PMT.GanttProperties.ResourceProperties).LoadFormat = DirectCast(value, String)
        End Sub
        Friend Sub SetLoadPen(target As Object, value As Object)
            DirectCast(target, PMT.GanttProperties.ResourceProperties).LoadPen = DirectCast(value, Pen)
        End Sub
        Friend Sub SetTickLengthX(target As Object, value As Single)
            DirectCast(target, PMT.GanttProperties.ChartProperties).TickLengthX = value
        End Sub
        Friend Sub SuspendChildLayout(a As Object)
            DirectCast(a, System.Windows.Forms.Control).SuspendLayout()
        End Sub

        ' Wrappers of the NEH screens
        Friend Function ConcatenateObjects(first As Object, second As Object) As Object
            Return String.Concat(CStr(first), CStr(second))
        End Function
        Friend Function AliceBlueColor() As Color
            Return Color.AliceBlue
        End Function
        Friend Function GetGreenColor() As Color
            Return Color.Green
        End Function
        Friend Function RedBrush() As Brush
            Return Brushes.Red
        End Function
        Friend Function RedPen() As Pen
            Return Pens.Red
        End Function
        Friend Function WhiteBrush() As Brush
            Return Brushes.White
        End Function
        Friend Function YellowGreenPen() As Pen
            Return Pens.YellowGreen
        End Function
        Friend Sub ApplySizing(form As Object)
            PMT.pomall.Zentrier(form)
        End Sub
        Friend Sub RunStartupSetup()
            PMT.pomall.UpdateClsMenuRendererColors()
        End Sub
        Friend Sub ClearCellStyle(style As Object)
            DirectCast(style, C1.Win.C1FlexGrid.CellStyle).Clear()
        End Sub
        Friend Sub ClearGridWithFlags(grid As Object, flags As C1.Win.C1FlexGrid.ClearFlags)
            DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).Clear(flags)
        End Sub
        Friend Sub CopyArray(source As Array, destination As Array, length As Integer)
            Array.Copy(source, destination, length)
        End Sub
        Friend Function CreateOperationItem(gantt As Object, key As Object, resourceKey As Object, jobKey As Object, caption As Object, startDate As Double, endDate As Double, typeId As Integer) As Object
            Return DirectCast(gantt, PMT.POMGantt).CreateOperation(CStr(key), CStr(resourceKey), CStr(jobKey), CStr(caption), startDate, endDate, typeId)
        End Function
        Friend Function CreateResourceItem(gantt As Object, key As Object, caption As Object) As Object
            Return DirectCast(gantt, PMT.POMGantt).CreateResource(CStr(key), CStr(caption))
        End Function
        Friend Function ExceptionToText(ex As Exception) As String
            Return ex.Message
        End Function
        Friend Function GetCellRangeBox(grid As Object, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As C1.Win.C1FlexGrid.CellRange
            Return DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(row1, col1, row2, col2)
        End Function
        Friend Function GetCellRangeSpan(grid As Object, row As Integer, col As Integer) As C1.Win.C1FlexGrid.CellRange
            Return DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(row, col)
        End Function
        Friend Function GetChartCaptionFontX(chart As Object) As Font
            Return DirectCast(chart, PMT.GanttProperties.ChartProperties).CaptionFontX
        End Function
        Friend Function GetChartCaptionFontY(chart As Object) As Font
            Return DirectCast(chart, PMT.GanttProperties.ChartProperties).CaptionFontY
        End Function
        Friend Function GetChartLabelFontY(chart As Object) As Font
            Return DirectCast(chart, PMT.GanttProperties.ChartProperties).LabelFontY
        End Function
        Friend Function GetOperation(defaults As Object) As Object
            Return DirectCast(defaults, PMT.GanttProperties).Operation
        End Function
        Friend Function GetResource(defaults As Object) As Object
            Return DirectCast(defaults, PMT.GanttProperties).Resource
        End Function
        Friend Function GetOperationCaption(operation As Object) As String
            Return DirectCast(operation, PMT.Operation).Caption
        End Function
        Friend Sub SetOperationCaption(operation As Object, value As Object)
            DirectCast(operation, PMT.Operation).Caption = CStr(value)
        End Sub
        Friend Function GetTickStepLabelFont(tickStep As Object) As Font
            Return DirectCast(tickStep, PMT.GanttProperties.TickStep).LabelFont
        End Function
        Friend Sub SetShadowWidth(props As Object, value As Single)
            DirectCast(props, PMT.GanttProperties.OperationProperties).ShadowWidth = value
        End Sub
        Friend Sub SetCaptionX(chart As Object, value As Object)
            DirectCast(chart, PMT.GanttProperties.ChartProperties).CaptionX = CStr(value)
        End Sub
        Friend Sub SetTickLabelSpacing(chart As Object, value As Single)
            DirectCast(chart, PMT.GanttProperties.ChartProperties).TickLabelSpacing = value
        End Sub
        Friend Function GetKeyPressEditChar(e As Object) As Char
            Return DirectCast(e, C1.Win.C1FlexGrid.KeyPressEditEventArgs).KeyChar
        End Function
        Friend Function GetKeyPressEditCol(e As Object) As Integer
            Return DirectCast(e, C1.Win.C1FlexGrid.KeyPressEditEventArgs).Col
        End Function
        Friend Sub SetKeyPressEditHandled(e As Object, value As Boolean)
            DirectCast(e, C1.Win.C1FlexGrid.KeyPressEditEventArgs).Handled = value
        End Sub
        Friend Function MaxFloat(a As Single, b As Single) As Single
            Return Math.Max(a, b)
        End Function
        Friend Function ParseInt(value As Object) As Integer
            Return CInt(value)
        End Function
        Friend Function InvokeExternalHelper(value As Object) As Object
            Return value
        End Function
        Friend Sub InvokeHelperAction(count As Integer, values As Object, indices As Object)
            PMT.pomall.piksort2down(count, values, indices)
        End Sub
        Friend Sub ResetGridCell(box As Object, limit As Integer, name As Object)
            PMT.pomall.MaxMeld(box, limit, name)
        End Sub
        Friend Sub SetGridCellValue(box As Object, limit As Integer, name As Object)
            PMT.pomall.MinMeld(box, limit, name)
        End Sub
        Friend Sub SetFormControlName(control As Object, value As Object)
            DirectCast(control, Control).Name = CStr(value)
        End Sub
        Friend Sub SetMenuItemCheckOnClick(item As Object, value As Boolean)
            DirectCast(item, ToolStripMenuItem).CheckOnClick = value
        End Sub
        ' XML
        Friend Sub LoadXmlDocument(document As Object, path As Object)
            DirectCast(document, System.Xml.XmlDocument).Load(CStr(path))
        End Sub
        Friend Function GetDocumentElement(document As Object) As Object
            Return DirectCast(document, System.Xml.XmlDocument).DocumentElement
        End Function
        Friend Function GetXmlNodeAt(nodes As Object, index As Integer) As Object
            Return DirectCast(nodes, System.Xml.XmlNodeList).Item(index)
        End Function
        Friend Function GetXmlNodeInnerText(node As Object) As String
            Return DirectCast(node, System.Xml.XmlNode).InnerText
        End Function
        Friend Function GetXmlNodeName(node As Object) As String
            Return DirectCast(node, System.Xml.XmlNode).Name
        End Function
        Friend Function SelectXmlNode(node As Object, xpath As Object) As Object
            Return DirectCast(node, System.Xml.XmlNode).SelectSingleNode(CStr(xpath))
        End Function

        ' Wrappers of the NEH screen without perturbation
        Friend Function LookupByIndex(key As Integer) As Object
            Return StringResources.IndexLookup.GetString(key)
        End Function
        Friend Function ReadGridCellValue(value As Object) As Object
            Return value
        End Function
        Friend Sub DispatchGridCellChange(box As Object, limit As Integer, name As Object)
            PMT.pomall.MaxMeld(box, limit, name)
        End Sub
        Friend Sub ApplyGridCellChange(box As Object, limit As Integer, name As Object)
            PMT.pomall.MinMeld(box, limit, name)
        End Sub
        Friend Sub ReleaseExternalInstance(form As Object)
            PMT.pomall.Zentrier(form)
        End Sub
        Friend Sub CallGanttHelperOperation()
            PMT.pomall.UpdateClsMenuRendererColors()
        End Sub
        Friend Sub InvokeGanttHelper(count As Integer, values As Object, indices As Object)
            PMT.pomall.piksort2down(count, values, indices)
        End Sub
        Friend Sub ProcessGridIndexE(grid As Object, rows As Integer, cols As Integer)
            PMT.pomall.fgKopieren(grid, rows, cols)
        End Sub
        Friend Sub ProcessGridIndexD(grid As Object, rows As Integer, cols As Integer)
            PMT.pomall.fgKopierenTex(grid, rows, cols)
        End Sub
        Friend Sub ProcessGridEventB(grid As Object, title As Object)
            PMT.pomall.fgAlsExcelSpeichern(grid, title)
        End Sub
        Friend Sub ProcessGridEventC(grid As Object, title As Object)
            PMT.pomall.fgDrucken(grid, title)
        End Sub

        ' A sizer whose grid definition is a pool text holding no band gets one row per child
        ' control in equal parts and one column, so the rows the NEH screens size (row 1: the
        ' input grid) exist.
        Friend Sub SetSizerGridDefinitionOrBands(sizer As Object, value As Object)
            Dim definition As String = CStr(value)
            Dim target As C1.Win.C1Sizer.C1Sizer = DirectCast(sizer, C1.Win.C1Sizer.C1Sizer)
            If definition Is Nothing OrElse Not definition.Contains(":") Then
                Dim n As Integer = Math.Max(1, target.Controls.Count)
                Dim share As String = (100.0 / n).ToString(Globalization.CultureInfo.InvariantCulture)
                definition = String.Concat(Enumerable.Repeat(share & ":False:False;", n)) & vbTab & "100:False:False;"
            End If
            target.GridDefinition = definition
        End Sub

        ' Wrappers of the Gantt result viewer
        Friend Function LoadObjectByIndex(key As Integer) As Object
            Return StringResources.IndexLookup.GetString(key)
        End Function
        Friend Function ConcatObjects(first As Object, second As Object) As Object
            Return String.Concat(CStr(first), CStr(second))
        End Function
        Friend Function ConvertSingleToString(value As Single) As String
            Return value.ToString()
        End Function
        Friend Function CountItems(items As Object) As Integer
            Return DirectCast(items, System.Collections.ICollection).Count
        End Function
        Friend Function IsEqualObject(a As Object, b As Object, textCompare As Boolean) As Boolean
            Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(a, b, textCompare)
        End Function
        Friend Function GetCheckBoxChecked(box As Object) As Boolean
            Return DirectCast(box, CheckBox).Checked
        End Function
        Friend Sub BeginInitialization(target As Object)
            DirectCast(target, System.ComponentModel.ISupportInitialize).BeginInit()
        End Sub
        Friend Sub EndInitializing(target As Object)
            DirectCast(target, System.ComponentModel.ISupportInitialize).EndInit()
        End Sub
        Friend Sub SuspendDisplayLayout(target As Object)
            DirectCast(target, Control).SuspendLayout()
        End Sub
        Friend Sub SetText(target As Object, value As Object)
            DirectCast(target, Control).Text = CStr(value)
        End Sub
        Friend Sub SetDefaultSize(rows As Object, value As Integer)
            DirectCast(rows, C1.Win.C1FlexGrid.RowCollection).DefaultSize = value
        End Sub
        Friend Sub subTabellenReset(grid As Object)
            DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).Clear()
        End Sub
        Friend Function GetChart(defaults As Object) As Object
            Return DirectCast(defaults, PMT.GanttProperties).Chart
        End Function
        Friend Sub SetChartAllowZoom(chart As Object, value As Boolean)
            DirectCast(chart, PMT.GanttProperties.ChartProperties).AllowZoom = value
        End Sub
        Friend Sub SetChartPadding(chart As Object, value As Single)
            DirectCast(chart, PMT.GanttProperties.ChartProperties).Padding = value
        End Sub
        Friend Sub SetChartSpacing(chart As Object, value As Single)
            DirectCast(chart, PMT.GanttProperties.ChartProperties).Spacing = value
        End Sub
        Friend Sub SetHorizontalScrollBarMode(chart As Object, value As PMT.GanttProperties.ScrollBarMode)
            DirectCast(chart, PMT.GanttProperties.ChartProperties).HScrollBarMode = value
        End Sub
        Friend Sub SetTickStepLabelShift(tickStep As Object, value As Single)
            DirectCast(tickStep, PMT.GanttProperties.TickStep).LabelShift = value
        End Sub
        Friend Function CreateOperation2(gantt As Object, key As Object, resourceKey As Object, jobKey As Object, caption As Object, startDate As Double, endDate As Double, typeId As Integer) As Object
            Return DirectCast(gantt, PMT.POMGantt).CreateOperation(CStr(key), CStr(resourceKey), CStr(jobKey), CStr(caption), startDate, endDate, typeId)
        End Function
        Friend Function CreateResource2(gantt As Object, key As Object, caption As Object) As Object
            Return DirectCast(gantt, PMT.POMGantt).CreateResource(CStr(key), CStr(caption))
        End Function
        Friend Function IsChartAvailable(gantt As Object) As Boolean
            Return DirectCast(gantt, Control).Visible
        End Function
        Friend Sub ResetChart(gantt As Object)
            DirectCast(gantt, PMT.POMGantt).Reset()
        End Sub
        Friend Sub RefreshChart(gantt As Object)
            DirectCast(gantt, PMT.POMGantt).Refresh()
        End Sub
        Friend Sub SetConnectorsVisible(gantt As Object, value As PMT.POMGantt.ConnectorVisibility)
            DirectCast(gantt, PMT.POMGantt).ConnectorsVisible = value
        End Sub
        Friend Sub SetEarliestDate(gantt As Object, value As Double)
            DirectCast(gantt, PMT.POMGantt).EarliestDate = value
        End Sub
        Friend Sub SetLatestDate(gantt As Object, value As Double)
            DirectCast(gantt, PMT.POMGantt).LatestDate = value
        End Sub
        Friend Sub SetFirstVisibleResource(gantt As Object, value As Integer)
            DirectCast(gantt, PMT.POMGantt).FirstVisibleResource = value
        End Sub
        Friend Sub SetResourceSpan(gantt As Object, value As Integer)
            DirectCast(gantt, PMT.POMGantt).ResourceSpan = value
        End Sub
        Friend Sub SetSnapToPeriod(gantt As Object, value As Boolean)
            DirectCast(gantt, PMT.POMGantt).SnapToPeriod = value
        End Sub
    End Module
End Namespace
