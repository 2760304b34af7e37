' Simulates a reorder-point inventory policy one period at a time, with a fixed order quantity,
' random lead times and backordering, and drives it from a button click on the form. A start click
' reads the policy parameters and the lead-time table, resets the running totals kept in class
' fields, and picks a demand source. Each later click advances one period, and so does each pass
' of the loop while _runCount is -1. Within a period, due orders arrive first; then demand is
' drawn and split into served and backordered quantity, net stock and inventory position are
' updated, and orders are placed on review periods. Service measures, the waiting-time histogram
' and a step chart are refreshed after every period from fields that persist between clicks.
Namespace PMT
    Partial Public Class sqsimul
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' One handler serves both the start click and the continue click, and the button caption
        ''' decides which. Fields such as _elapsedTicks2, _serviceLevel and the slot arrays carry
        ''' the run from one click to the next. The continue caption is set only by the start
        ''' branch, so a start must come before any continue.
        ''' </summary>
        Private Sub RunSimulation(sender As Object, args As EventArgs) Handles Button1.Click
            Dim demand As Single
            Dim ordersPlaced, i, j As Integer
            Dim orderQuantity As Single
            Dim reorderLevel As Double
            Dim orderPlaced As Boolean
            Dim pendingAmount As Double
            Dim histogramTotal As Single
            Dim buttonCaption As String
            Dim fileDialog As OpenFileDialog
            Dim orderedAmount As Single
            Dim firstRow, lastRow As Integer
            Dim gridColumn As C1.Win.C1FlexGrid.Column
            Dim aggregate As Double
            Dim pending As Object
            Dim bucket, histogramRow As Integer
            Dim chart As C1.Win.Chart.FlexChart
            Dim theoreticalSeries, empiricalSeries, residualSeries As C1.Win.Chart.Series
            Dim axis As Object
            Dim remaining As Object
            Dim arrival As Geometry.UiDefaults.ArrivalTimes
            Dim slot As Integer
            Dim waitGrid As C1.Win.C1FlexGrid.C1FlexGrid
            Dim nextPeriod As Boolean

            ' Both values are reread on every click. orderQuantity is the size of each order.
            ' reorderLevel is used only for the reference line on the chart, because the ordering
            ' loop reads the reorder-point box directly.
            orderQuantity = ConvertToFloat(GetTextBoxText(GetQuantityControl(Me)))
            reorderLevel = ParseDoubleText(GetTextBoxText(GetReorderPointControl(Me)))
            SetTabControlSelectedIndex(GetTabControl1(Me), 0)
            orderPlaced = False
            pendingAmount = 0
            buttonCaption = CStr(GetButtonText(GetFirstButton(Me)))

            If buttonCaption = GetCaqrcObject(5418) & Localization.SharedState.StartCaption Then
                _lastColumn = ParseInt(GetTextBoxText(GetMLControl(Me)))
                ' StepRates becomes the cumulative distribution of the lead time. StepWeights(j)
                ' holds the lead-time value in row j and StepDelays(j) its probability, so
                ' probabilities 0.3 and 0.7 give StepRates 0, 0.3 and 1.0.
                StepRates(0) = 0
                For j = 1 To _lastColumn
                    StepWeights(j) = ToIntegerValue(GetCellValue(GetFgProbL(Me), j, 0))
                    StepDelays(j) = ConvertToFloat(ToStringValue2(GetCellValue(GetFgProbL(Me), j, 1)))
                    StepRates(j) = StepRates(j - 1) + StepDelays(j)
                Next

                ' The cumulative total is formatted and cut to its first five characters before
                ' the comparison with 1, so tiny rounding errors in the entered probabilities
                ' pass. Any other total stops the start with an error.
                If ParseSingleText(GetLeftText(FormatValue(StepRates(_lastColumn), GetCaqrcObject(6982)), 5)) <> 1 Then
                    ShowMessageBox(Localization.SharedState.ProbabilitySumMessage, MsgBoxStyle.Critical, GetFormText(Me))
                    Return
                End If

                _elapsedTicks2 = 0
                _lowestLevel = 0
                _maxDemand = 0
                _gammaShape = 0.000001F
                _backorderRate = 0
                _serviceLevel = 0
                _accumulator = 0
                _reorderPoint = 0
                _shortage = 0
                ' RunIndex is the review interval and _startTicks the next period in which orders
                ' may be placed. With RunIndex 3, reviews happen in periods 3, 6, 9 and so on.
                RunIndex = CInt(ParseLongText(GetTextBoxText(GetReviewTextBox(Me))))
                _startTicks = RunIndex

                ' For empirical demand ScanSeries is called first, and a nonzero i after that call
                ' abandons the start.
                If _currentPeriod = 2 Then
                    ScanSeries(i)
                    If i <> 0 Then Return
                End If

                _simulationRuns = 0

                Select Case _currentPeriod
                    ' Gamma demand is set up from the entered mean and standard deviation:
                    ' _meanDemand gets the shape mean²/sd² and _demandStdDev the scale sd²/mean.
                    ' For mean 100 and sd 20 this gives shape 25 and scale 4, whose product is the
                    ' mean again.
                    Case 0
                        SetGroupBoxText(GetGroupBox5(Me), Localization.SharedState.DemandText & GetCaqrcObject(19298) & Localization.SharedState.GammaText & GetCaqrcObject(5740))
                        _meanDemand = CSng(PowerValue(ConvertToFloat(GetTextBoxText(GetEvRControl(Me))), 2) / PowerValue(ConvertToFloat(GetTextBoxText(GetStdDevControl(Me))), 2))
                        _demandStdDev = CSng(1 / (ConvertToFloat(GetTextBoxText(GetEvRControl(Me))) / PowerValue(ConvertToFloat(GetTextBoxText(GetStdDevControl(Me))), 2)))
                    Case 1
                        SetGroupBoxText(GetGroupBox5(Me), Localization.SharedState.DemandText & GetCaqrcObject(19298) & Localization.SharedState.NormalText & GetCaqrcObject(5740))
                    Case 2
                        SetGroupBoxText(GetGroupBox5(Me), Localization.SharedState.DemandText & GetCaqrcObject(19298) & Localization.SharedState.EmpiricalText & GetCaqrcObject(5740))
                    Case 3
                        SetGroupBoxText(GetGroupBox5(Me), Localization.SharedState.DemandText & GetCaqrcObject(19298) & Localization.SharedState.FileDataText & GetCaqrcObject(5740))
                End Select

                ' For file-driven demand the chosen file is opened once here. Its file number
                ' stays in _initialSize, and each later period reads the next value from it.
                ' Cancelling the dialog, or failing to open the file, returns before the caption
                ' changes, so the button stays on its start caption.
                If _currentPeriod = 3 Then
                    fileDialog = CType(GetOpenFileDialog(Me), OpenFileDialog)
                    SetDialogDefaultExt(fileDialog, GetCaqrcObject(2354))
                    SetDialogFilter(fileDialog, Localization.SharedState.DataFileFilter & GetCaqrcObject(285868))
                    SetFileDialogFileName(fileDialog, Nothing)
                    If ShowDialogWithOwner(fileDialog, Me) = DialogResult.OK Then
                        _exportPath = CStr(GetDialogFileName(fileDialog))
                        Geometry.UiDefaults.DataFileName = GetDialogFileName(fileDialog)
                        _autoMode = True
                        _initialSize = GetFreeFileNumber()
                        Try
                            OpenFileForAccess(_initialSize, _exportPath, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
                        Catch ex As Exception
                            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, GetFormText(Me))
                            Return
                        End Try
                    Else
                        Return
                    End If
                End If

                ' Starting net stock is the order quantity plus the reorder point, or only the
                ' order quantity when demand comes from a file. From here on, _serviceLevel holds
                ' net stock and _leadTime the inventory position.
                If _currentPeriod = 3 Then
                    _leadTime = ConvertToFloat(GetTextBoxText(GetQuantityControl(Me)))
                Else
                    _leadTime = ConvertToFloat(GetTextBoxText(GetQuantityControl(Me))) + ConvertToFloat(GetTextBoxText(GetReorderPointControl(Me)))
                End If
                _serviceLevel = _leadTime
                SetButtonText(GetFirstButton(Me), GetCaqrcObject(5418) & Localization.SharedState.ContinueCaption)
            ElseIf buttonCaption = GetCaqrcObject(5418) & Localization.SharedState.ContinueCaption Then
                nextPeriod = True
            End If

            ' On a start click nextPeriod is False, so the first pass only refreshes the displays
            ' for period 0 without drawing demand. Every later pass, including continuous ones
            ' while _runCount is -1, advances one period.
            Do
                If nextPeriod Then
                    SetPlaybackSpeed(_periodCount)
                    SetTextBoxText(GetReorderMessage(Me), "")
                    _elapsedTicks2 += 1
                    ' Hard stop once the period counter passes 100000.
                    If _elapsedTicks2 > 100000 Then
                        ShowMessageBox(Localization.SharedState.PeriodLimitMessage, MsgBoxStyle.Information, GetFormText(Me))
                        Return
                    End If
                    SetGroupBoxText(GetGroupBox3(Me), Localization.SharedState.PeriodText & GetCaqrcObject(2248) & FormatValue(_elapsedTicks2, GetCaqrcObject(2254)))

                    ' Slots whose index is -1 are outstanding orders, and each period begins by
                    ' counting down their remaining lead time by one.
                    For i = 1 To 50
                        If SlotIndexes(i) = -1 Then SlotCounts(i) -= 1
                    Next

                    SetTextBoxText(GetAktZ(Me), "")
                    For i = 1 To 50
                        ' An order whose countdown has reached zero arrives: its quantity moves
                        ' from the on-order total _demandVariance into net stock, and the slot is
                        ' freed by setting its index to 0. _gammaShape counts arrivals and
                        ' _maxDemand counts arrivals that find net stock at or below zero; both
                        ' feed the cycle service level.
                        If SlotIndexes(i) = -1 AndAlso SlotCounts(i) <= 0 Then
                            If _serviceLevel <= 0 Then _maxDemand += 1
                            _gammaShape += 1
                            _serviceLevel += SlotValues(i)
                            _demandVariance -= SlotValues(i)
                            SetTextBoxText(GetAktZ(Me), FormatValue(SlotValues(i), GetCaqrcObject(5492)))
                            SlotIndexes(i) = 0
                            If GetTextBoxText(GetAktZ(Me)) = "" Then
                                SetTextBoxText(GetAktZ(Me), FormatValue(ConvertToFloat(FloatToString(SlotValues(i))), GetCaqrcObject(5492)))
                            Else
                                SetTextBoxText(GetAktZ(Me), FormatValue(ConvertToFloat(GetTextBoxText(GetAktZ(Me))), ""))
                            End If
                            SlotIndexes(i) = 0

                            Try
                                ' When waiting times are tracked, the arriving quantity clears the
                                ' backorder records in RecordList oldest first. Each cleared
                                ' record is counted in the bucket for its wait, the current period
                                ' minus its arrival period, and the histogram array is enlarged
                                ' when that wait exceeds its current length.
                                If Geometry.UiDefaults.TrackWaiting Then
                                    remaining = SlotValues(i)
                                    While GetListCount(RecordList) > 0 AndAlso remaining > 0
                                        arrival = RecordList(0)
                                        slot = CInt(RoundValue(_elapsedTicks2 - GetArrivalTime(arrival)))
                                        If slot > Geometry.UiDefaults.WaitingHistogram.Length - 1 Then
                                            ReDim Preserve Geometry.UiDefaults.WaitingHistogram(slot)
                                        End If
                                        ' A record the delivery covers completely is removed, and
                                        ' the rest of the delivery goes on to the next record. A
                                        ' record covered only in part keeps its unfilled
                                        ' remainder, and the loop stops because the delivery is
                                        ' used up. For example, a delivery of 50 against records
                                        ' of 30 and 40 removes the first and leaves 20 on the
                                        ' second.
                                        If remaining >= GetArrivalEnd(arrival) Then
                                            remaining = remaining - GetArrivalEnd(arrival)
                                            ' CountOrders chooses whether the histogram counts
                                            ' backorder records or backordered quantity.
                                            If Geometry.UiDefaults.CountOrders Then
                                                Geometry.UiDefaults.WaitingHistogram(slot) = Geometry.UiDefaults.WaitingHistogram(slot) + 1
                                            Else
                                                Geometry.UiDefaults.WaitingHistogram(slot) = Geometry.UiDefaults.WaitingHistogram(slot) + GetArrivalEnd(arrival)
                                            End If
                                            RecordList.Remove(arrival)
                                        Else
                                            SetArrivalEnd(arrival, ToSingleValue(GetArrivalEnd(arrival) - remaining))
                                            If Geometry.UiDefaults.CountOrders Then
                                                Geometry.UiDefaults.WaitingHistogram(slot) = Geometry.UiDefaults.WaitingHistogram(slot) + 1
                                            Else
                                                Geometry.UiDefaults.WaitingHistogram(slot) = ToSingleValue(Geometry.UiDefaults.WaitingHistogram(slot) + remaining)
                                            End If
                                            remaining = 0
                                            Exit While
                                        End If
                                    End While

                                    ' After the delivery, the minimum of column 1 of the waiting
                                    ' grid is stored as user data on that column, and the grid is
                                    ' switched to owner drawing. Any error in this step is
                                    ' ignored.
                                    waitGrid = CType(GetFgWarten(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                                    Try
                                        firstRow = GetFixedRowCount(GetGridRows(waitGrid))
                                        lastRow = GetRowCount(GetGridRows(waitGrid)) - 1
                                        gridColumn = CType(GetColumnAt(GetGridColumns(waitGrid), 1), C1.Win.C1FlexGrid.Column)
                                        aggregate = AggregateRange(waitGrid, C1.Win.C1FlexGrid.AggregateEnum.Min, firstRow, GetColumnIndex(gridColumn), lastRow, GetColumnIndex(gridColumn))
                                        SetRowUserData(gridColumn, aggregate)
                                        SetDrawMode(waitGrid, C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw)
                                    Catch ex As Exception
                                    End Try
                                    waitGrid = Nothing
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    Next

                    ' AktOn shows the quantity on order, or stays blank when nothing is
                    ' outstanding.
                    If _demandVariance > 0 Then
                        SetTextBoxText(GetAktOn(Me), FormatValue(_demandVariance, GetCaqrcObject(5492)))
                    Else
                        SetTextBoxText(GetAktOn(Me), "")
                    End If

                    ' Demand comes from the source chosen at start. Normal demand is a standard
                    ' normal draw scaled by sd and shifted by the mean. Empirical demand is drawn
                    ' from PeakLevels and RecoveryLevels. Gamma demand uses the shape and scale
                    ' from the start branch, and file demand takes the next value from the open
                    ' file.
                    Select Case _currentPeriod
                        Case 1
                            demand = DrawStandardNormal() * ConvertToFloat(GetTextBoxText(GetStdDevControl(Me))) + ConvertToFloat(GetTextBoxText(GetEvRControl(Me)))
                        Case 2
                            demand = DrawDiscrete(PeakLevels, RecoveryLevels, _bestRun)
                        Case 0
                            demand = ToSingleValue(DrawGamma(_meanDemand, _demandStdDev))
                        Case 3
                            Try
                                ' At end of file the click ends without processing demand. A
                                ' non-numeric entry is reported with its period and counted as
                                ' zero demand, and any read error also ends the click.
                                If IsFileAtEnd(_initialSize) Then
                                    demand = 0
                                    ShowMessageBox(Localization.SharedState.EndOfFileMessage, MsgBoxStyle.Information, GetFormText(Me))
                                    Return
                                End If
                                _distributionName = ""
                                Input(_initialSize, _distributionName)
                                If IsNumericValue(_distributionName) Then
                                    demand = ConvertToFloat(_distributionName)
                                Else
                                    ShowMessageBox(Localization.SharedState.InvalidValueText & GetCaqrcObject(2424) & Localization.SharedState.PeriodLabel & GetCaqrcObject(2432) & ToStringValue(_elapsedTicks2) & GetCaqrcObject(2424) & Localization.SharedState.ValueLabel & GetCaqrcObject(2432) & _distributionName & GetCaqrcObject(2424) & Localization.SharedState.InvalidValueHint, MsgBoxStyle.Information, Localization.SharedState.InputErrorTitle)
                                    demand = 0
                                End If
                            Catch ex As Exception
                                Return
                            End Try
                    End Select

                    ' Negative draws, which normal demand can produce, are clamped to zero.
                    If demand < 0 Then demand = 0
                    SetTextBoxText(GetAktN(Me), FormatValue(demand, GetCaqrcObject(5492)))

                    ' Shortfall for the period: with positive net stock, demand up to that stock
                    ' is served at once and only the excess becomes _backorderRate. With no stock
                    ' left, the whole demand is backordered. For net stock 30 and demand 50 the
                    ' shortfall is 20, and in quantity mode 30 is recorded as waiting zero
                    ' periods.
                    If _serviceLevel > 0 Then
                        If _serviceLevel >= demand Then
                            _backorderRate = 0
                            If Geometry.UiDefaults.TrackWaiting Then
                                If Geometry.UiDefaults.CountOrders Then
                                    Geometry.UiDefaults.WaitingHistogram(0) = Geometry.UiDefaults.WaitingHistogram(0) + 1
                                Else
                                    Geometry.UiDefaults.WaitingHistogram(0) = Geometry.UiDefaults.WaitingHistogram(0) + demand
                                End If
                            End If
                        End If
                        If _serviceLevel < demand Then
                            If Geometry.UiDefaults.TrackWaiting Then
                                If Geometry.UiDefaults.CountOrders Then
                                    Geometry.UiDefaults.WaitingHistogram(0) = Geometry.UiDefaults.WaitingHistogram(0) + 1
                                Else
                                    Geometry.UiDefaults.WaitingHistogram(0) = Geometry.UiDefaults.WaitingHistogram(0) + _serviceLevel
                                End If
                            End If
                            _backorderRate = demand - _serviceLevel
                        End If
                    Else
                        _backorderRate = demand
                    End If

                    ' Each period's shortfall becomes a backorder record stamped with the current
                    ' period, and later deliveries clear these records in arrival order.
                    If Geometry.UiDefaults.TrackWaiting Then
                        If _backorderRate > 0 Then
                            pending = New Geometry.UiDefaults.ArrivalTimes()
                            SetArrivalValue(pending, _elapsedTicks2)
                            SetArrivalEnd(pending, _backorderRate)
                            RecordList.Add(CType(pending, Geometry.UiDefaults.ArrivalTimes))
                        End If
                    End If

                    ' Net stock goes negative when demand exceeds it. The backlog box AktR is then
                    ' highlighted; otherwise it is reset to window colours.
                    _serviceLevel -= demand
                    SetTextBoxText(GetAktP(Me), FormatValue(_serviceLevel, GetCaqrcObject(5492)))
                    If _serviceLevel < 0 Then
                        SetTextBoxText(GetAktP(Me), GetCaqrcObject(207476))
                        SetTextBoxBackColor(GetAktR(Me), GetYellowColor())
                        SetTextBoxForeColor(GetAktR(Me), GetHighlightColor())
                    Else
                        SetTextBoxText(GetAktR(Me), GetCaqrcObject(207476))
                        SetTextBoxBackColor(GetAktR(Me), GetWindowColor())
                        SetTextBoxForeColor(GetAktR(Me), GetBlackColor())
                    End If

                    ' Inventory position is net stock plus the quantity on order. It is the
                    ' position, not net stock, that is compared with the reorder point.
                    _leadTime = _serviceLevel + _demandVariance
                    ordersPlaced = 0
                    orderedAmount = 0
                    ' Orders are considered only on review periods. Each pass places one order of
                    ' orderQuantity while the position is at or below the reorder point, so a low
                    ' position triggers several orders. With reorder point 40, quantity 30 and
                    ' position 5, two orders are placed and the position rises to 65.
                    If _elapsedTicks2 = _startTicks Then
                        Do
                            If _leadTime <= ConvertToFloat(GetTextBoxText(GetReorderPointControl(Me))) Then
                                ' The lead time is drawn from the start-up table and stored as a
                                ' countdown of lead time plus one, because the countdown is
                                ' reduced at the start of each following period. An order placed
                                ' in period 5 with lead time 2 therefore arrives in period 8.
                                _gridRowCount = CInt(RoundValue(DrawDiscrete(StepWeights, StepRates, _lastColumn)))
                                For i = 1 To 50
                                    If SlotIndexes(i) = 0 Then
                                        ordersPlaced += 1
                                        SlotValues(i) = orderQuantity
                                        _demandVariance += orderQuantity
                                        orderedAmount += orderQuantity
                                        orderPlaced = True
                                        pendingAmount = orderedAmount
                                        SlotCounts(i) = _gridRowCount + 1
                                        SlotIndexes(i) = -1
                                        Exit For
                                    End If
                                Next
                                ' i ends above 50 only when no slot was free. That case ends the
                                ' ordering loop, and so does a non-positive order quantity, which
                                ' could never lift the position.
                                If i > 50 OrElse orderQuantity <= 0 Then Exit Do
                            End If
                            _leadTime = _serviceLevel + _demandVariance
                        Loop While _leadTime <= ConvertToFloat(GetTextBoxText(GetReorderPointControl(Me)))

                        If ordersPlaced > 0 Then
                            ' The message shows the position before ordering, the total ordered,
                            ' the last drawn lead time and that order's arrival period.
                            SetTextBoxText(GetReorderMessage(Me), Localization.SharedState.InventoryText & GetCaqrcObject(19244) & FormatValue(_leadTime - orderedAmount, GetCaqrcObject(5492)) & GetCaqrcObject(2424) & Localization.SharedState.OrderSizeText & GetCaqrcObject(19244) & FormatValue(orderedAmount, GetCaqrcObject(5492)) & GetCaqrcObject(2424) & Localization.SharedState.LeadTimeText & GetCaqrcObject(285900) & FormatValue(_gridRowCount, GetCaqrcObject(2254)) & GetCaqrcObject(2424) & Localization.SharedState.ArrivalText & GetCaqrcObject(19244) & FormatValue(_elapsedTicks2 + _gridRowCount + 1, GetCaqrcObject(2254)))
                            SetControlVisible(GetReorderMessage(Me), True)
                        End If
                        ' The next review falls RunIndex periods later.
                        _startTicks += RunIndex
                    End If
                End If

                ' AktR shows the backlog as a positive amount while net stock is negative.
                If _serviceLevel < 0 Then
                    SetTextBoxText(GetAktR(Me), FormatValue(-_serviceLevel, GetCaqrcObject(5492)))
                Else
                    SetTextBoxText(GetAktR(Me), GetCaqrcObject(207476))
                End If

                ' Running totals: _peakLoad is cumulative demand and _accumulator cumulative
                ' shortfall. _reorderPoint sums positive net stock and _shortage sums backlog over
                ' the periods.
                _peakLoad += demand
                _accumulator += _backorderRate
                If _serviceLevel > 0 Then
                    _reorderPoint += _serviceLevel
                Else
                    _shortage -= _serviceLevel
                End If

                SetTextBoxText(GetCumulativeN(Me), FormatValue(_peakLoad, GetCaqrcObject(5492)))
                SetTextBoxText(GetCumulativeF(Me), FormatValue(_accumulator, GetCaqrcObject(5492)))
                ' The quantity-based service level is one minus shortfall over demand, and the
                ' tiny addend avoids division by zero before any demand. Demand 200 with shortfall
                ' 10 gives 0.95.
                SetTextBoxText(GetServiceLevel(Me), FormatValue(1 - _accumulator / (_peakLoad + 0.000001), GetCaqrcObject(2452)))

                ' The period service level is the share of periods that end with positive net
                ' stock. The cycle service level is the share of arrivals that did not find stock
                ' exhausted, and it stays 1 before any arrival because _gammaShape starts near
                ' zero.
                If _elapsedTicks2 > 0 Then
                    If _serviceLevel <= 0 Then _lowestLevel += 1
                    SetTextBoxText(GetAlphaRealTextBox(Me), FormatValue(1 - _lowestLevel / _elapsedTicks2, GetCaqrcObject(2452)))
                    SetTextBoxText(GetAlphaZykTextBox(Me), FormatValue(1 - _maxDemand / _gammaShape, GetCaqrcObject(2452)))
                End If

                histogramTotal = 0
                If Geometry.UiDefaults.TrackWaiting Then
                    Try
                        ' The waiting grid gets a header row plus one row per bucket, and each
                        ' bucket is shown as its fraction of the histogram total. Rows stay
                        ' unfilled while the total is zero, and errors here are ignored.
                        SetRowCount(GetGridRows(GetFgWarten(Me)), Geometry.UiDefaults.WaitingHistogram.Length + 1)
                        histogramTotal = 0
                        For bucket = 0 To Geometry.UiDefaults.WaitingHistogram.Length - 1
                            histogramTotal += Geometry.UiDefaults.WaitingHistogram(bucket)
                        Next
                        SetGridCell(GetFgWarten(Me), 0, 0, GetCaqrcObject(101880))
                        SetGridCell(GetFgWarten(Me), 0, 1, GetCaqrcObject(285852))
                        If histogramTotal > 0 Then
                            For histogramRow = 0 To Geometry.UiDefaults.WaitingHistogram.Length - 1
                                SetGridCell(GetFgWarten(Me), histogramRow + 1, 0, histogramRow.ToString())
                                SetGridCell(GetFgWarten(Me), histogramRow + 1, 1, FormatValue(Geometry.UiDefaults.WaitingHistogram(histogramRow) / histogramTotal, GetCaqrcObject(5492)))
                            Next
                        End If
                    Catch ex As Exception
                    End Try
                End If

                SetTextBoxText(GetAktIP(Me), FormatValue(_leadTime, GetCaqrcObject(5492)))
                If _elapsedTicks2 > 0 Then
                    ' Average backlog and average on-hand stock per period are shown together in
                    ' one box.
                    SetTextBoxText(GetAveragePhysical(Me), FormatValue(_shortage / _elapsedTicks2, GetCaqrcObject(6572)) & GetCaqrcObject(202982) & FormatValue(_reorderPoint / _elapsedTicks2, GetCaqrcObject(6572)))
                End If

                Try
                    ' Lets the form repaint and handle input between periods, which matters when
                    ' the loop runs continuously.
                    DoEventsOnApp(GetDefaultSetting())
                Catch ex As Exception
                End Try

                If _elapsedTicks2 > 0 Then
                    If IsMenuChecked(GetGraphMenuItem(Me)) Then
                        chart = CType(GetFlexChart1(Me), C1.Win.Chart.FlexChart)
                        ClearSeries(CType(GetFlexChart1(Me), C1.Win.Chart.FlexChart).Series)
                        ' The chart arrays grow by one element per period, and index period − 1
                        ' holds the period number as x together with that period's values.
                        ReDim Preserve _cumulativeProbabilities(CInt(_elapsedTicks2 - 1))
                        ReDim Preserve _theoreticalValues(CInt(_elapsedTicks2 - 1))
                        ReDim Preserve _empiricalValues(CInt(_elapsedTicks2 - 1))
                        ReDim Preserve _residuals(CInt(_elapsedTicks2 - 1))
                        _cumulativeProbabilities(CInt(_elapsedTicks2 - 1)) = _elapsedTicks2
                        _theoreticalValues(CInt(_elapsedTicks2 - 1)) = _leadTime
                        ' In a period where orders were placed, the position series shows the
                        ' position before those orders. The flag is then cleared so that later
                        ' periods plot the full position.
                        If orderPlaced Then
                            SetTextBoxText(GetAktIP(Me), FormatValue(_leadTime - pendingAmount, GetCaqrcObject(5492)))
                            _theoreticalValues(CInt(_elapsedTicks2 - 1)) = _leadTime - pendingAmount
                            orderPlaced = False
                        Else
                            SetTextBoxText(GetAktIP(Me), FormatValue(_leadTime, GetCaqrcObject(5492)))
                            _theoreticalValues(CInt(_elapsedTicks2 - 1)) = _leadTime
                        End If
                        _empiricalValues(CInt(_elapsedTicks2 - 1)) = _serviceLevel
                        ' The third series repeats the reorder level in every period, so it draws
                        ' as a flat reference line.
                        _residuals(CInt(_elapsedTicks2 - 1)) = reorderLevel

                        ' Three step-area series are drawn: inventory position, net stock, and the
                        ' reorder-level line.
                        theoreticalSeries = New C1.Win.Chart.Series()
                        theoreticalSeries.ChartType = C1.Chart.ChartType.StepArea
                        SetSeriesData(theoreticalSeries, _cumulativeProbabilities, New Double()() {_theoreticalValues})
                        SetStrokeWidth(GetSeriesStyle(theoreticalSeries), 2.0F)
                        SetFillColor(GetSeriesStyle(theoreticalSeries), SteelBlueColor())
                        SetStrokeColor(GetSeriesStyle(theoreticalSeries), SteelBlueColor())
                        SetSeriesName(theoreticalSeries, Localization.SharedState.InventoryText)
                        chart.Series.Add(theoreticalSeries)

                        empiricalSeries = New C1.Win.Chart.Series()
                        empiricalSeries.ChartType = C1.Chart.ChartType.StepArea
                        SetSeriesData(empiricalSeries, _cumulativeProbabilities, New Double()() {_empiricalValues})
                        SetStrokeWidth(GetSeriesStyle(empiricalSeries), 3.0F)
                        SetFillColor(GetSeriesStyle(empiricalSeries), GetHighlightColor())
                        SetStrokeColor(GetSeriesStyle(empiricalSeries), GetHighlightColor())
                        SetSeriesName(empiricalSeries, Localization.SharedState.NetInventoryText)
                        chart.Series.Add(empiricalSeries)

                        residualSeries = New C1.Win.Chart.Series()
                        residualSeries.ChartType = C1.Chart.ChartType.StepArea
                        SetSeriesData(residualSeries, _cumulativeProbabilities, New Double()() {_residuals})
                        SetStrokeWidth(GetSeriesStyle(residualSeries), 2.0F)
                        SetFillColor(GetSeriesStyle(residualSeries), GreenColor())
                        SetStrokeColor(GetSeriesStyle(residualSeries), GreenColor())
                        chart.Series.Add(residualSeries)

                        SetTitleContent(Helpers.FlexGridHelpers.GetChartHeader(chart), "")
                        SetContextMenuStrip(chart, GetContextMenuStrip2(Me))
                        SetLegendPosition(GetChartLegend(chart), C1.Chart.Position.Right)
                        SetControlMargin(chart, New Padding(50))

                        axis = GetChartAxisX(chart)
                        SetAxisTitle(axis, Localization.SharedState.PeriodAxisTitle)
                        SetAxisFormat(axis, GetCaqrcObject(2254))
                        SetAxisLine(axis, True)
                        SetAxisMajorGrid(axis, True)
                        SetAxisMajorUnit(axis, 1.0)
                        ' The x axis starts 30 periods before the current one, so longer runs show
                        ' only their latest periods.
                        SetAxisMin(axis, MaxLong(0L, _elapsedTicks2 - 30L))

                        axis = GetChartAxisY(chart)
                        SetAxisTitle(axis, Localization.SharedState.QuantityAxisTitle)
                        SetAxisFormat(axis, GetCaqrcObject(6572))
                        SetAxisLine(axis, True)
                        SetAxisLabelAlignment(axis, C1.Chart.AxisLabelAlignment.Center)

                        chart = Nothing
                    End If
                End If

                ' A value of -1 in _simulationRuns ends the click here. Otherwise nextPeriod is
                ' set so that any further pass advances a period.
                If _simulationRuns = -1 Then Return
                nextPeriod = True
            Loop While _runCount = -1
        End Sub

    End Class
End Namespace
