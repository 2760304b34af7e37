' Draws a Gantt chart of production orders on machines, one time period after another. gantt()
' reads its options from the form's text boxes and check boxes, sets the chart defaults and two
' operation types, and creates one resource per machine. It then walks every period and, inside
' it, every machine, placing bars back to back from a per-machine end time. After each period it
' moves that end time to the period boundary. Start and end times go into the shared _startTimes
' and _endTimes arrays under a running index. The chart is shown and refreshed only after every
' bar exists.
Namespace PMT
    Partial Public Class Gantt
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Inside one machine and period, bars are placed in three passes. First come orders whose
        ''' GetJobTotal is 1. Next come the other orders, each with an optional summaryType bar
        ''' followed by a barType bar. Last comes the one held-back order, with its summary bar and
        ''' then its production bar. Each bar starts where the previous bar on that machine ended.
        ''' </summary>
        Public Sub gantt()

            Dim product, opIndex, machine As Integer
            Dim timeScale As Single
            Dim op As Operation
            Dim barType As GanttProperties.OperationType
            Dim showQuantities As Boolean
            Dim chart As POMGantt
            Dim summaryType As GanttProperties.OperationType
            ' Next free time for each machine, indexed by machine number from 1, so index 0 is
            ' never read. Every entry starts at 0 and is moved to the period boundary after each
            ' period.
            Dim machineEnd() As Single
            Dim firstPeriod, lastPeriod, machineCount As Integer
            Dim table(,) As Object
            Dim barStyle, summaryStyle As GanttProperties.OperationType
            Dim cellMachine, cellPeriod, cellProduct As Integer
            Dim period As Integer
            Dim resource As Integer
            Dim periodTasks As List(Of Geometry.UiDefaults.ProductionOrder)
            Dim machineTasks As List(Of Geometry.UiDefaults.ProductionOrder)
            ' These hold the values of the single order that the second pass sets aside for the
            ' end of the machine's row. They are reset for every machine.
            Dim summaryScore, summaryTime, summaryWeight As Single
            Dim summaryProduct As Integer
            Dim summaryName As Object
            Dim taskProduct As Integer
            Dim taskName As String

            ResetChart(GetGanttControl(Me))
            ' All start and end times are multiplied by timeScale when bars are created. At 1.0
            ' they pass through unchanged.
            timeScale = 1.0F
            ' One period's length in chart units, which are set to hours below. It drives the tick
            ' steps, the per-period reset of machineEnd, the final marker and the visible time
            ' span.
            _chartHeight = ParseInteger(GetTextBoxText(GetPeriodLengthTextBox(Me)))
            showQuantities = GetCheckBoxChecked(GetQuantitiesCheckBox(Me))
            ' A font value that parses to zero or less falls back to 6. For example, "0" or "-2"
            ' gives a size of 6.0.
            If ParseDouble(GetTextBoxText(GetFontTextBox(Me))) > 0 Then
                _operationFontSize = ParseSingle(GetTextBoxText(GetFontTextBox(Me)))
            Else
                _operationFontSize = 6.0F
            End If

            chart = CType(GetGanttControl(Me), POMGantt)
            ' Both tick steps are set to _chartHeight further down, so each major and minor tick
            ' marks one period.
            SetTickStepLabelShift(GetMajorTickStep(GetChart(chart.Defaults)), 0.0F)
            SetTickStepDateFormat(GetMinorTickStep(GetChart(chart.Defaults)), "")
            SetChartPadding(GetChart(chart.Defaults), 12.0F)
            SetChartSpacing(GetChart(chart.Defaults), 12.0F)
            SetOperationShadowWidth(GetOperation(chart.Defaults), 0.0F)
            SetChartUnits(GetChart(chart.Defaults), GanttProperties.DateUnits.Hours)
            SetTickStepDateFormat(GetMajorTickStep(GetChart(chart.Defaults)), LoadObjectByIndex(21776))
            SetChartTickLabelSpacing(GetChart(chart.Defaults), 7.0F)
            SetChartCaptionX(GetChart(chart.Defaults), Localization.SharedState.CaptionX)
            SetChartAreaBrush(GetChart(chart.Defaults), GetWhiteBrush())
            SetChartCaptionY(GetChart(chart.Defaults), Localization.SharedState.CaptionY)
            SetChartArrowWidth(GetChart(chart.Defaults), 10.0F)
            SetChartTickLengthX(GetChart(chart.Defaults), 4.0F)
            ' Periods alternate between the FlexGridHelpers.Context brush and white.
            SetChartOddPeriodBrush(GetChart(chart.Defaults), CType(Helpers.FlexGridHelpers.Context, SolidBrush))
            SetChartEvenPeriodBrush(GetChart(chart.Defaults), CType(GetWhiteBrush(), SolidBrush))
            ' The resource pens and brushes set how machine load and capacity are drawn. Invalid
            ' load uses the same red as ordinary load.
            SetResourceCapacityPen(GetResource(chart.Defaults), GetYellowGreenPen())
            SetResourceLoadPen(GetResource(chart.Defaults), GetRedPen())
            SetResourceLoadFormat(GetResource(chart.Defaults), LoadObjectByIndex(2254))
            SetResourceLoadBrush(GetResource(chart.Defaults), GetRedBrush())
            SetResourceInvalidLoadPen(GetResource(chart.Defaults), GetRedPen())
            SetResourceInvalidLoadBrush(GetResource(chart.Defaults), GetRedBrush())
            ' Bars cannot be dragged, so the times computed here are the ones that stay on screen.
            SetOperationAllowDragging(GetOperation(chart.Defaults), POMGantt.DragTypes.NotAllowed)
            ' These fonts copy the chart control's font name, style and unit and change only the
            ' size: 10 for captions, 9 for tick and Y labels.
            SetChartCaptionFontX(GetChart(chart.Defaults), New Font(CStr(GetFontName(GetControlFont(chart))), 10.0F, GetFontStyle(GetControlFont(chart)), GetFontUnit(GetControlFont(chart))))
            SetChartCaptionFontY(GetChart(chart.Defaults), New Font(CStr(GetFontName(GetControlFont(chart))), 10.0F, GetFontStyle(GetControlFont(chart)), GetFontUnit(GetControlFont(chart))))
            SetTickStepLabelFont(GetMajorTickStep(GetChart(chart.Defaults)), New Font(CStr(GetFontName(GetControlFont(chart))), 9.0F, GetFontStyle(GetControlFont(chart)), GetFontUnit(GetControlFont(chart))))
            SetTickStepLabelFont(GetMinorTickStep(GetChart(chart.Defaults)), New Font(CStr(GetFontName(GetControlFont(chart))), 9.0F, GetFontStyle(GetControlFont(chart)), GetFontUnit(GetControlFont(chart))))
            SetChartLabelFontY(GetChart(chart.Defaults), New Font(CStr(GetFontName(GetControlFont(chart))), 9.0F, GetFontStyle(GetControlFont(chart)), GetFontUnit(GetControlFont(chart))))
            SetChartAllowZoom(GetChart(chart.Defaults), True)
            ' The default caption font takes its name from LoadObjectByIndex and its size from
            ' _operationFontSize, so the font box controls the bar text size.
            SetOperationCaptionFont(GetOperation(chart.Defaults), New Font(CStr(LoadObjectByIndex(115690)), _operationFontSize, FontStyle.Regular, GetFontUnit(GetControlFont(chart))))
            SetTickStepTime(GetMajorTickStep(GetChart(chart.Defaults)), _chartHeight)
            SetTickStepTime(GetMinorTickStep(GetChart(chart.Defaults)), _chartHeight)

            ' barType is the operation type for production bars. It is styled through the barStyle
            ' alias, which is then cleared, while barType itself is kept so its id can be passed
            ' to CreateOperation2.
            barType = CType(CreateGanttType(chart), GanttProperties.OperationType)
            barStyle = barType
            If Geometry.UiDefaults.UseColors Then
                ' Index 0 and index 1 of the fill colors always get the same color, so the bar is
                ' filled in one plain color.
                CType(GetOperationFillColors(barStyle), Color())(0) = GetLimeColor()
                CType(GetOperationFillColors(barStyle), Color())(1) = GetLimeColor()
            Else
                CType(GetOperationFillColors(barStyle), Color())(0) = GetWhiteColor()
                CType(GetOperationFillColors(barStyle), Color())(1) = GetWhiteColor()
            End If
            SetOperationHeight(barStyle, 1.0F)
            SetOperationShadowWidth(barStyle, 0.0F)
            barStyle = Nothing

            ' summaryType is the second operation type, used for the summary bars placed before
            ' production bars. It is red in color mode and light gray otherwise, at full height
            ' with no shadow.
            summaryType = CType(CreateGanttType(chart), GanttProperties.OperationType)
            summaryStyle = summaryType
            ' The new caption font keeps the type's own font name, style and unit and takes its
            ' size from _operationFontSize.
            SetOperationCaptionFont(summaryStyle, New Font(CStr(GetFontName(GetOperationCaptionFont(summaryStyle))), _operationFontSize, GetFontStyle(GetOperationCaptionFont(summaryStyle)), GetFontUnit(GetOperationCaptionFont(summaryStyle))))
            If Geometry.UiDefaults.UseColors Then
                CType(GetOperationFillColors(summaryStyle), Color())(0) = GetRedColor()
                CType(GetOperationFillColors(summaryStyle), Color())(1) = GetRedColor()
            Else
                CType(GetOperationFillColors(summaryStyle), Color())(0) = GetLightGrayColor()
                CType(GetOperationFillColors(summaryStyle), Color())(1) = GetLightGrayColor()
            End If
            SetOperationHeight(summaryStyle, 1.0F)
            SetOperationShadowWidth(summaryStyle, 0.0F)
            summaryStyle = Nothing

            ' Farbendet runs only when _maxFinish is 20 or less. Otherwise it is skipped.
            If _maxFinish <= 20 Then
                Farbendet()
            End If

            ' Twenty slots mean machine numbers up to 19 can be indexed.
            machineEnd = New Single(19) {}
            opIndex = 0
            ' firstPeriod starts at 999 so any real period lowers it. If _tasks is empty,
            ' firstPeriod stays 999, lastPeriod stays 0 and machineCount stays 0. The period loop
            ' then never runs, and only the final marker is drawn.
            firstPeriod = 999
            lastPeriod = 0
            machineCount = 0
            For Each task As Geometry.UiDefaults.ProductionOrder In _tasks
                If GetJobPeriod(task) < firstPeriod Then
                    firstPeriod = GetJobPeriod(task)
                End If
                If GetJobPeriod(task) > lastPeriod Then
                    lastPeriod = GetJobPeriod(task)
                End If
                If GetJobMachine(task) > machineCount Then
                    machineCount = GetJobMachine(task)
                End If
            Next

            ' Resources are numbered 1 to machineCount, and each resource id is the machine number
            ' as text. Every bar passes ConvertIntToString(machine) as its resource, which ties it
            ' to the matching row. Each label is also stored in Geometry.UiDefaults.LabelTexts at
            ' the same index.
            For resource = 1 To machineCount
                CType(Geometry.UiDefaults.LabelTexts, Object())(resource) = ConcatStrings(LoadObjectByIndex(115708), resource.ToString())
                CreateResource2(chart, ConvertIntToString(resource), CType(Geometry.UiDefaults.LabelTexts, Object())(resource))
            Next

            ' Keyed by machine and period minus one, so a job in period p lands in column p - 1.
            ' Only orders whose GetJobTotal is 1 are recorded. The extra column at index
            ' lastPeriod stays empty.
            table = New Object(machineCount, lastPeriod) {}
            ' For example, an order with total 1 on machine 2, period 3, product 7 sets table(2,
            ' 2) = 7. If two such orders share a machine and period, the later one in _tasks
            ' overwrites the earlier one.
            For Each task As Geometry.UiDefaults.ProductionOrder In _tasks
                If GetJobTotal(task) = 1 Then
                    cellMachine = GetJobMachine(task)
                    cellPeriod = GetJobPeriod(task)
                    cellProduct = GetJobProduct(task)
                    table(cellMachine, cellPeriod - 1) = cellProduct
                End If
            Next

            ' Periods run from the lowest to the highest period found in _tasks. Periods between
            ' them that have no orders still reset every machine's end time.
            For period = firstPeriod To lastPeriod
                ' periodTasks keeps the orders of this period in their _tasks order. That order
                ' decides which bar comes first on a machine.
                periodTasks = New List(Of Geometry.UiDefaults.ProductionOrder)()
                For Each task As Geometry.UiDefaults.ProductionOrder In _tasks
                    If GetJobPeriod(task) = period Then
                        periodTasks.Add(task)
                    End If
                Next

                For machine = 1 To machineCount
                    machineTasks = New List(Of Geometry.UiDefaults.ProductionOrder)()
                    For Each task As Geometry.UiDefaults.ProductionOrder In periodTasks
                        If GetJobMachine(task) = machine Then
                            ' For machine 6 in period 1, a string is built from the machine,
                            ' period, product and processing time, but its result is not stored.
                            ' The order is then added to machineTasks like any other.
                            If machine = 6 And GetJobPeriod(task) = 1 Then
                                ConcatStringArray(New String() {CStr(ConvertIntToString(GetJobMachine(task))), CStr(LoadObjectByIndex(2248)), CStr(ConvertIntToString(GetJobPeriod(task))), CStr(LoadObjectByIndex(2248)), CStr(ConvertIntToString(GetJobProduct(task))), CStr(LoadObjectByIndex(115714)), CStr(ConvertSingleToString(GetJobProcessingTime(task)))})
                            End If
                            machineTasks.Add(task)
                        End If
                    Next

                    ' First pass: orders with GetJobTotal of 1 are drawn before any other
                    ' order on the machine in this period.
                    For Each task As Geometry.UiDefaults.ProductionOrder In machineTasks
                        If GetJobTotal(task) = 1 Then
                            taskName = CStr(GetJobName(task))
                            product = GetJobProduct(task)
                            ' Reassigning machine here keeps the same value, because machineTasks
                            ' holds only orders on this machine.
                            machine = GetJobMachine(task)
                            ' opIndex is increased before use, so _startTimes and _endTimes are
                            ' filled from index 1 upward. Each bar created in this method takes
                            ' one slot, including the final marker.
                            opIndex += 1
                            ' For example, with machineEnd(2) = 16 and a processing time of 3, the
                            ' bar runs from 16 to 19 and machineEnd(2) becomes 19.
                            _startTimes(opIndex) = machineEnd(machine)
                            _endTimes(opIndex) = _startTimes(opIndex) + GetJobProcessingTime(task)
                            ' The Details box takes precedence over Products. With Details
                            ' checked, the caption is the name plus the weight when quantities are
                            ' shown, otherwise the name plus the processing time. With only
                            ' Products checked, the caption is just the name. Otherwise it is a
                            ' fixed loaded caption.
                            If GetCheckBoxChecked(GetDetailsCheckBox(Me)) Then
                                If showQuantities Then
                                    op = CType(CreateOperation2(chart, ConvertIntToString(opIndex), ConvertIntToString(machine), ConvertIntToString(opIndex), ConcatThreeStrings(taskName, LoadObjectByIndex(2424), GetJobWeight(task).ToString(CStr(LoadObjectByIndex(2254)))), _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(barType)), Operation)
                                Else
                                    op = CType(CreateOperation2(chart, ConvertIntToString(opIndex), ConvertIntToString(machine), ConvertIntToString(opIndex), ConcatThreeStrings(taskName, LoadObjectByIndex(2424), GetJobProcessingTime(task).ToString(CStr(LoadObjectByIndex(5492)))), _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(barType)), Operation)
                                End If
                            ElseIf GetCheckBoxChecked(GetProductsCheckBox(Me)) Then
                                op = CType(CreateOperation2(chart, ConvertIntToString(opIndex), ConvertIntToString(machine), ConvertIntToString(opIndex), taskName, _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(barType)), Operation)
                            Else
                                op = CType(CreateOperation2(chart, ConvertIntToString(opIndex), ConvertIntToString(machine), ConvertIntToString(opIndex), LoadObjectByIndex(2248), _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(barType)), Operation)
                            End If
                            machineEnd(machine) = CSng(_endTimes(opIndex))
                            ' Each production bar gets its own OperationProperties, colored by
                            ' _barColors(product). Any exception during styling is discarded, so
                            ' the bar keeps the style it was created with.
                            Try
                                Dim styledOp As Operation = op
                                SetOperationStyle(styledOp, New GanttProperties.OperationProperties())
                                If Geometry.UiDefaults.UseColors Then
                                    CType(GetOperationFillColors(GetOperationStyle(styledOp)), Color())(0) = _barColors(product)
                                    CType(GetOperationFillColors(GetOperationStyle(styledOp)), Color())(1) = _barColors(product)
                                Else
                                    CType(GetOperationFillColors(GetOperationStyle(styledOp)), Color())(0) = GetWhiteColor()
                                    CType(GetOperationFillColors(GetOperationStyle(styledOp)), Color())(1) = GetWhiteColor()
                                End If
                                SetOperationShadowWidth(GetOperationStyle(styledOp), 0.0F)
                                ' The caption font is rebuilt at _operationFontSize from the new
                                ' style's own font name, style and unit.
                                SetOperationCaptionFont(GetOperationStyle(styledOp), New Font(CStr(GetFontName(GetOperationCaptionFont(GetOperationStyle(styledOp)))), _operationFontSize, GetFontStyle(GetOperationCaptionFont(GetOperationStyle(styledOp))), GetFontUnit(GetOperationCaptionFont(GetOperationStyle(styledOp)))))
                                styledOp = Nothing
                            Catch ex As Exception
                            End Try
                        End If
                    Next

                    summaryScore = 0.0F
                    summaryTime = 0.0F
                    summaryWeight = 0.0F
                    summaryProduct = 0
                    summaryName = ""
                    taskProduct = 0
                    ' The second pass skips orders whose total is 1, since the first pass already
                    ' drew them.
                    For Each task As Geometry.UiDefaults.ProductionOrder In machineTasks
                        taskProduct = GetJobProduct(task)
                        ' An order is held back only when its total is not 1, the machine has more
                        ' than one order in this period, and its product equals table(machine,
                        ' period). Given the table's layout, that cell holds the product of the
                        ' total-1 order in the next period on this machine. When period equals
                        ' lastPeriod the cell is the empty extra column. If several orders match,
                        ' the last one wins.
                        If GetJobTotal(task) <> 1 AndAlso CountItems(machineTasks) > 1 AndAlso IsEqualObject(table(machine, period), taskProduct, False) Then
                            summaryScore = GetItemScore(task)
                            summaryTime = GetJobProcessingTime(task)
                            summaryWeight = GetJobWeight(task)
                            summaryProduct = taskProduct
                            summaryName = GetJobName(task)
                        ElseIf GetJobTotal(task) <> 1 Then
                            taskName = CStr(GetJobName(task))
                            product = GetJobProduct(task)
                            machine = GetJobMachine(task)
                            ' Only orders whose GetItemIndex is 1 get a summaryType bar first. Its
                            ' length is GetItemScore, and its caption follows the same Details and
                            ' Products choice as the production bars.
                            If GetItemIndex(task) = 1 Then
                                opIndex += 1
                                _startTimes(opIndex) = machineEnd(machine)
                                _endTimes(opIndex) = _startTimes(opIndex) + GetItemScore(task)
                                If GetCheckBoxChecked(GetDetailsCheckBox(Me)) Then
                                    CreateOperation2(chart, ConvertIntToString(opIndex), ConvertIntToString(machine), ConvertIntToString(opIndex), ConcatFour(LoadObjectByIndex(115724), taskName, LoadObjectByIndex(2424), GetItemScore(task).ToString(CStr(LoadObjectByIndex(2254)))), _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(summaryType))
                                ElseIf GetCheckBoxChecked(GetProductsCheckBox(Me)) Then
                                    CreateOperation2(chart, ConvertIntToString(opIndex), ConvertIntToString(machine), ConvertIntToString(opIndex), ConcatStrings(LoadObjectByIndex(115724), taskName), _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(summaryType))
                                Else
                                    CreateOperation2(chart, ConvertIntToString(opIndex), ConvertIntToString(machine), ConvertIntToString(opIndex), LoadObjectByIndex(55072), _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(summaryType))
                                End If
                                machineEnd(machine) = CSng(_endTimes(opIndex))
                            End If
                            ' An order with zero processing time gets no production bar. Its
                            ' summary bar, if any, still advances machineEnd.
                            If GetJobProcessingTime(task) > 0.0F Then
                                opIndex += 1
                                _startTimes(opIndex) = machineEnd(machine)
                                _endTimes(opIndex) = _startTimes(opIndex) + GetJobProcessingTime(task)
                                If GetCheckBoxChecked(GetDetailsCheckBox(Me)) Then
                                    If showQuantities Then
                                        op = CType(CreateOperation2(chart, ConvertIntToString(opIndex), ConvertIntToString(machine), ConvertIntToString(opIndex), ConcatThreeStrings(taskName, LoadObjectByIndex(2424), GetJobWeight(task).ToString(CStr(LoadObjectByIndex(2254)))), _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(barType)), Operation)
                                    Else
                                        op = CType(CreateOperation2(chart, ConvertIntToString(opIndex), ConvertIntToString(machine), ConvertIntToString(opIndex), ConcatThreeStrings(taskName, LoadObjectByIndex(2424), GetJobProcessingTime(task).ToString(CStr(LoadObjectByIndex(5492)))), _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(barType)), Operation)
                                    End If
                                ElseIf GetCheckBoxChecked(GetProductsCheckBox(Me)) Then
                                    op = CType(CreateOperation2(chart, ConvertIntToString(opIndex), ConvertIntToString(machine), ConvertIntToString(opIndex), taskName, _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(barType)), Operation)
                                Else
                                    op = CType(CreateOperation2(chart, ConvertIntToString(opIndex), ConvertIntToString(machine), ConvertIntToString(opIndex), LoadObjectByIndex(2248), _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(barType)), Operation)
                                End If
                                machineEnd(machine) = CSng(_endTimes(opIndex))
                                Try
                                    Dim styledOp As Operation = op
                                    SetOperationStyle(styledOp, New GanttProperties.OperationProperties())
                                    If Geometry.UiDefaults.UseColors Then
                                        CType(GetOperationFillColors(GetOperationStyle(styledOp)), Color())(0) = _barColors(product)
                                        CType(GetOperationFillColors(GetOperationStyle(styledOp)), Color())(1) = _barColors(product)
                                    Else
                                        CType(GetOperationFillColors(GetOperationStyle(styledOp)), Color())(0) = GetWhiteColor()
                                        CType(GetOperationFillColors(GetOperationStyle(styledOp)), Color())(1) = GetWhiteColor()
                                    End If
                                    SetOperationShadowWidth(GetOperationStyle(styledOp), 0.0F)
                                    SetOperationCaptionFont(GetOperationStyle(styledOp), New Font(CStr(GetFontName(GetOperationCaptionFont(GetOperationStyle(styledOp)))), _operationFontSize, GetFontStyle(GetOperationCaptionFont(GetOperationStyle(styledOp))), GetFontUnit(GetOperationCaptionFont(GetOperationStyle(styledOp)))))
                                    styledOp = Nothing
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                    Next

                    ' The count includes orders with total 1. If no order was held back,
                    ' summaryScore stays 0, so a zero-length summary bar is drawn at machineEnd,
                    ' and summaryTime stays 0, so no production bar follows it.
                    If CountItems(machineTasks) > 1 Then
                        opIndex += 1
                        _startTimes(opIndex) = machineEnd(machine)
                        ' Unlike the second pass, the held order's summary bar does not depend on
                        ' GetItemIndex. It is drawn whenever the machine has more than one order.
                        _endTimes(opIndex) = _startTimes(opIndex) + summaryScore
                        If GetCheckBoxChecked(GetDetailsCheckBox(Me)) Then
                            CreateOperation2(chart, ConvertIntToString(opIndex), ConvertIntToString(machine), ConvertIntToString(opIndex), ToStringValue(ConcatObjects(ConcatObjects(ConcatObjects(LoadObjectByIndex(115724), summaryName), LoadObjectByIndex(2424)), summaryScore.ToString(CStr(LoadObjectByIndex(2254))))), _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(summaryType))
                        ElseIf GetCheckBoxChecked(GetProductsCheckBox(Me)) Then
                            CreateOperation2(chart, ConvertIntToString(opIndex), ConvertIntToString(machine), ConvertIntToString(opIndex), ToStringValue(ConcatObjects(LoadObjectByIndex(115724), summaryName)), _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(summaryType))
                        Else
                            CreateOperation2(chart, ConvertIntToString(opIndex), ConvertIntToString(machine), ConvertIntToString(opIndex), LoadObjectByIndex(55072), _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(summaryType))
                        End If
                        machineEnd(machine) = CSng(_endTimes(opIndex))
                        If summaryTime > 0.0F Then
                            opIndex += 1
                            _startTimes(opIndex) = machineEnd(machine)
                            _endTimes(opIndex) = _startTimes(opIndex) + summaryTime
                            If GetCheckBoxChecked(GetDetailsCheckBox(Me)) Then
                                If showQuantities Then
                                    op = CType(CreateOperation2(chart, ConvertIntToString(opIndex), ConvertIntToString(machine), ConvertIntToString(opIndex), ToStringValue(ConcatObjects(ConcatObjects(summaryName, LoadObjectByIndex(2424)), summaryWeight.ToString(CStr(LoadObjectByIndex(2254))))), _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(barType)), Operation)
                                Else
                                    op = CType(CreateOperation2(chart, ConvertIntToString(opIndex), ConvertIntToString(machine), ConvertIntToString(opIndex), ToStringValue(ConcatObjects(ConcatObjects(summaryName, LoadObjectByIndex(2424)), summaryTime.ToString(CStr(LoadObjectByIndex(5492))))), _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(barType)), Operation)
                                End If
                            ElseIf GetCheckBoxChecked(GetProductsCheckBox(Me)) Then
                                op = CType(CreateOperation2(chart, ConvertIntToString(opIndex), ConvertIntToString(machine), ConvertIntToString(opIndex), ToStringValue(summaryName), _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(barType)), Operation)
                            Else
                                op = CType(CreateOperation2(chart, ConvertIntToString(opIndex), ConvertIntToString(machine), ConvertIntToString(opIndex), LoadObjectByIndex(2248), _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(barType)), Operation)
                            End If
                            machineEnd(machine) = CSng(_endTimes(opIndex))
                            Try
                                Dim styledOp As Operation = op
                                SetOperationStyle(styledOp, New GanttProperties.OperationProperties())
                                If Geometry.UiDefaults.UseColors Then
                                    ' The held order's production bar is colored by
                                    ' summaryProduct, saved during the second pass, because
                                    ' product by now belongs to whichever order was processed
                                    ' last.
                                    CType(GetOperationFillColors(GetOperationStyle(styledOp)), Color())(0) = _barColors(summaryProduct)
                                    CType(GetOperationFillColors(GetOperationStyle(styledOp)), Color())(1) = _barColors(summaryProduct)
                                Else
                                    CType(GetOperationFillColors(GetOperationStyle(styledOp)), Color())(0) = GetWhiteColor()
                                    CType(GetOperationFillColors(GetOperationStyle(styledOp)), Color())(1) = GetWhiteColor()
                                End If
                                SetOperationShadowWidth(GetOperationStyle(styledOp), 0.0F)
                                SetOperationCaptionFont(GetOperationStyle(styledOp), New Font(CStr(GetFontName(GetOperationCaptionFont(GetOperationStyle(styledOp)))), _operationFontSize, GetFontStyle(GetOperationCaptionFont(GetOperationStyle(styledOp))), GetFontUnit(GetOperationCaptionFont(GetOperationStyle(styledOp)))))
                                styledOp = Nothing
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                Next

                ' After each period, every machine restarts at that period's end. For example,
                ' with _chartHeight = 8, after period 2 every machine starts at 16, even if its
                ' bars ended earlier. Bars that ran past 16 are not moved back.
                For machine = 1 To machineCount
                    machineEnd(machine) = period * _chartHeight
                Next
            Next

            ' The last bar is an uncaptioned bar 0.001 long on resource 1, with id 9999, placed at
            ' the start of the period after lastPeriod. With lastPeriod = 5 and _chartHeight = 8,
            ' it runs from 48 to 48.001.
            opIndex += 1
            _startTimes(opIndex) = (lastPeriod + 1) * _chartHeight
            _endTimes(opIndex) = _startTimes(opIndex) + 0.001
            op = CType(CreateOperation2(chart, ConvertIntToString(9999), ConvertIntToString(1), ConvertIntToString(9999), "", _startTimes(opIndex) * timeScale, _endTimes(opIndex) * timeScale, GetOperationTypeId(barType)), Operation)

            ' The control is made visible only after all resources and bars exist.
            SetControlVisible(GetGanttControl(Me), True)
            chart = Nothing

            Dim ganttControl As Object = GetGanttControl(Me)
            ' The visible time span is _zoomFactor periods long, starting at time 0. For example,
            ' a _zoomFactor of 3 with _chartHeight of 8 shows 24 hours.
            SetTimeSpan(ganttControl, CDbl(_zoomFactor * _chartHeight))
            SetStartDate(ganttControl, 0.0)
            SetHorizontalScrollBarMode(GetChart(CType(ganttControl, POMGantt).Defaults), GanttProperties.ScrollBarMode.VisibleAlways)
            SetChartAllowZoom(GetChart(CType(ganttControl, POMGantt).Defaults), True)
            ' RefreshChart comes after the span, start date, scroll bar and zoom settings, so the
            ' first draw uses all of them.
            RefreshChart(ganttControl)
        End Sub
    End Class
End Namespace
