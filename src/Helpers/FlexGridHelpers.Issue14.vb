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
        Friend Sub ForwardToHelper(form As Object)
            PMT.pomall.Zentrier(form)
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
    End Module
End Namespace
