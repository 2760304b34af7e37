' Runs a periodic-review inventory simulation with backorders, one period per pass, and shows
' stock levels, service measures and a step chart. The first click reads and checks the lead-time
' distribution, resets the statistics and sets up the demand source. Later clicks enter at
' NextStep, where due orders arrive, demand is drawn and subtracted, and replenishment orders are
' placed. All state lives in form fields between clicks, and up to 50 outstanding orders sit in
' parallel slot tables. ShowStock updates totals, service ratios and the chart, and can loop back
' to NextStep for unattended runs.
Imports C1.Chart
Imports C1.Win.Chart

Namespace PMT
    Partial Public Class SSSimul
        Inherits Form

        Private Sub RunSimulation(sender As Object, e As EventArgs) Handles Button1.Click
            Dim demand As Single
            Dim orderCount As Integer
            Dim i As Integer
            Dim j As Integer
            Dim caption As String
            Dim fileDialog As OpenFileDialog
            Dim shape As Single
            Dim scale As Single

            ' The start branch runs only when the button caption equals the start text. It then
            ' switches the caption to the next text, so every later click skips the setup.
            TabMain.SelectedIndex = 0
            caption = BtnFirst.Text

            If caption = GetLocalizedResource(5418) & ResourceKeys.CellText.StartText Then
                _intValue4 = CInt(TxtML.Text)
                ShortValuesF(0) = 0
                ' Rows 1.._intValue4 of the grid become lead-time values in ShortValuesD, their
                ' probabilities in ShortValuesE and a running total in ShortValuesF.
                ' ShortValuesF(0)=0, so ShortValuesF(j) is the cumulative probability up to row j,
                ' which DrawDiscrete uses later.
                For j = 1 To _intValue4
                    ShortValuesD(j) = CInt(GridProbLow(j, 0))
                    ShortValuesE(j) = CSng(CStr(GridProbLow(j, 1)))
                    ShortValuesF(j) = ShortValuesF(j - 1) + ShortValuesE(j)
                Next

                ' The last cumulative value is formatted, cut to its first five characters and
                ' compared with 1, so the probabilities must add up to 1 within that rounding or
                ' the setup stops.
                If CSng(Strings.Left(Format(ShortValuesF(_intValue4), GetLocalizedResource(6982)), 5)) <> 1 Then
                    MsgBox(ResourceKeys.CellText.ProbabilitySumError, MsgBoxStyle.Critical, Me.Text)
                    Exit Sub
                End If

                ' The arrival counter starts at 0.000001 instead of 0, so the cycle service ratio
                ' 1 - _floatValue12/_floatValue13 never divides by zero before the first delivery.
                ' The minimum inventory position starts at 999999 so the first period replaces it.
                _floatValue11 = 0
                _floatValue12 = 0
                _floatValue13 = 0.000001F
                _floatValue8 = 0
                _floatValue6 = 0
                _floatValue2 = 0
                _floatValue3 = 0
                _floatValue4 = 0
                _floatValue9 = 0
                _floatValue10 = 999999

                If _intValue1 = 2 Then
                    ' For mode 2, ComputeResult is given i, and a nonzero i afterwards aborts the
                    ' start.
                    ComputeResult(i)
                    If i <> 0 Then Exit Sub
                End If

                _intValue3 = 0

                If _intValue1 = 0 Then
                    GrpSummary.Text = ResourceKeys.CellText.SummaryTitle & GetLocalizedResource(19298) & ResourceKeys.CellText.GammaDistName & GetLocalizedResource(5740)
                    ' Gamma parameters come from mean and deviation as shape = mean²/sd² and scale
                    ' = sd²/mean, so shape·scale equals the mean. For example, mean 10 and sd 5
                    ' give shape 4 and scale 2.5.
                    shape = CSng(CSng(TxtEvr.Text) ^ 2 / CSng(TxtSvr.Text) ^ 2)
                    scale = CSng(1 / (CSng(TxtEvr.Text) / CSng(TxtSvr.Text) ^ 2))
                ElseIf _intValue1 = 1 Then
                    GrpSummary.Text = ResourceKeys.CellText.SummaryTitle & GetLocalizedResource(19298) & ResourceKeys.CellText.UniformDistName & GetLocalizedResource(5740)
                ElseIf _intValue1 = 2 Then
                    GrpSummary.Text = ResourceKeys.CellText.SummaryTitle & GetLocalizedResource(19298) & ResourceKeys.CellText.EmpiricalDistName & GetLocalizedResource(5740)
                ElseIf _intValue1 = 3 Then
                    GrpSummary.Text = ResourceKeys.CellText.SummaryTitle & GetLocalizedResource(19298) & ResourceKeys.CellText.FileDistName & GetLocalizedResource(5740)
                End If

                ' File mode opens the chosen file for sequential Input under the FreeFile number
                ' held in _bufferSize. Each later period reads one value from it, and a failed
                ' open leaves the setup unfinished.
                If _intValue1 = 3 Then
                    fileDialog = OpenFileDialog1
                    fileDialog.DefaultExt = GetLocalizedResource(2354)
                    fileDialog.Filter = ResourceKeys.CellText.FileFilterText & GetLocalizedResource(285868)
                    If fileDialog.ShowDialog(Me) = DialogResult.OK Then
                        _stringValue1 = fileDialog.FileName
                        AppResources.FontDefaults.LastFilePath = fileDialog.FileName
                        _boolValue2 = True
                        _bufferSize = FreeFile()
                        Try
                            FileOpen(_bufferSize, _stringValue1, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
                        Catch ex As Exception
                            Exit Sub
                        End Try
                    End If
                End If

                _elapsedTicks = 0
                ' Inventory position and net stock both start halfway between the order-up-to
                ' level (TxtBLevel) and the reorder point (TxtBPoint). With 50 and 20 they start
                ' at 35.
                _floatValue5 = (CSng(TxtBLevel.Text) + CSng(TxtBPoint.Text)) / 2
                _floatValue6 = _floatValue5
                BtnFirst.Text = GetLocalizedResource(5418) & ResourceKeys.CellText.NextText
                ' After setup, control jumps past the period logic, so the first click only shows
                ' the starting state. Demand is still 0 at that point.
                GoTo ShowStock
            ElseIf caption <> GetLocalizedResource(5418) & ResourceKeys.CellText.NextText Then
                GoTo ShowStock
            End If

NextStep:
            ' Each simulated period starts here. The end of the method jumps back to this label
            ' during a continuous run.
            ProcessSteps(_intValue7)
            LblMessage.Text = ""
            _elapsedTicks += 1

            ' After 100000 periods the run stops with a message.
            If _elapsedTicks > 100000 Then
                MsgBox(ResourceKeys.CellText.PeriodLimitMessage, MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            GrpDemand.Text = ResourceKeys.CellText.PeriodLabel & GetLocalizedResource(2248) & Format(_elapsedTicks, GetLocalizedResource(2254))

            ' IntTableB marks slot state: -1 means an order is outstanding and 0 means the slot is
            ' free. IntTableA counts down the periods left, and it drops by one at the start of
            ' each period.
            For i = 1 To 50
                If IntTableB(i) = -1 Then
                    IntTableA(i) = IntTableA(i) - 1
                End If
            Next

            TxtLeadStock.Text = ""
            For i = 1 To 50
                If IntTableB(i) = -1 Then
                    ' An order arrives when its counter reaches 0. An arrival while net stock is 0
                    ' or below counts toward _floatValue12. The quantity moves from on-order
                    ' (_floatValue7) to net stock, and the slot is freed.
                    If IntTableA(i) = 0 Then
                        If _floatValue6 <= 0 Then
                            _floatValue12 += 1
                        End If
                        _floatValue13 += 1
                        _floatValue6 += SampleBuffer(i)
                        _floatValue7 -= SampleBuffer(i)
                        ' TxtLeadStock adds up every quantity that arrived this period, so two
                        ' arrivals of 10 and 5 show 15.
                        If TxtLeadStock.Text = "" Then
                            TxtLeadStock.Text = Format(SampleBuffer(i), GetLocalizedResource(5492))
                        Else
                            TxtLeadStock.Text = Format(CSng(TxtLeadStock.Text) + SampleBuffer(i), GetLocalizedResource(5492))
                        End If
                        IntTableB(i) = 0
                    End If
                End If
            Next

            If _floatValue7 > 0 Then
                TxtNormalStock.Text = Format(_floatValue7, GetLocalizedResource(5492))
            Else
                TxtNormalStock.Text = ""
            End If

            ' _intValue1 picks the demand source: 1 scales DrawStandardNormal by TxtSvr and shifts
            ' it by TxtEvr, 2 draws from the empirical tables, 0 draws from the gamma, and 3 reads
            ' the next file value. A non-numeric file value gives demand 0 and a message, and end
            ' of file stops the run.
            If _intValue1 = 1 Then
                demand = DrawStandardNormal() * CSng(TxtSvr.Text) + CSng(TxtEvr.Text)
            ElseIf _intValue1 = 2 Then
                demand = DrawDiscrete(ShortValuesA, ShortValuesC, _intValue5)
            ElseIf _intValue1 = 0 Then
                shape = CSng(CSng(TxtEvr.Text) ^ 2 / CSng(TxtSvr.Text) ^ 2)
                scale = CSng(1 / (CSng(TxtEvr.Text) / CSng(TxtSvr.Text) ^ 2))
                demand = CSng(DrawGamma(shape, scale))
            ElseIf _intValue1 = 3 Then
                Try
                    If EOF(_bufferSize) Then
                        demand = 0
                        MsgBox(ResourceKeys.CellText.EndOfFileMessage, MsgBoxStyle.Information, Me.Text)
                        Exit Sub
                    End If
                    _stringValue2 = ""
                    Input(_bufferSize, _stringValue2)
                    If IsNumeric(_stringValue2) Then
                        demand = CSng(_stringValue2)
                    Else
                        MsgBox(ResourceKeys.CellText.InvalidDataIntro & GetLocalizedResource(2424) & ResourceKeys.CellText.PeriodCaption & GetLocalizedResource(2432) & CStr(_elapsedTicks) & GetLocalizedResource(2424) & ResourceKeys.CellText.ValueCaption & GetLocalizedResource(2432) & _stringValue2 & GetLocalizedResource(2424) & ResourceKeys.CellText.InvalidDataHint, MsgBoxStyle.Information, ResourceKeys.CellText.InvalidDataTitle)
                        demand = 0
                    End If
                Catch ex As Exception
                    Exit Sub
                End Try
            End If

            ' Negative draws are clipped to zero demand.
            If demand < 0 Then
                demand = 0
            End If
            TxtNetStock.Text = Format(demand, GetLocalizedResource(5492))

            ' _floatValue8 is the part of this period's demand that positive stock could not
            ' cover. With stock 3 and demand 5 it is 2, and with stock 0 or below all demand
            ' counts.
            If _floatValue6 > 0 Then
                If _floatValue6 >= demand Then
                    _floatValue8 = 0
                End If
                If _floatValue6 < demand Then
                    _floatValue8 = demand - _floatValue6
                End If
            Else
                _floatValue8 = demand
            End If

            ' Net stock may go negative, which stands for backorders carried into later periods.
            _floatValue6 -= demand
            TxtPeriodStock.Text = Format(_floatValue6, GetLocalizedResource(5492))

            If _floatValue6 < 0 Then
                TxtPeriodStock.Text = GetLocalizedResource(207476)
                TxtRandomStock.BackColor = Color.Yellow
                TxtRandomStock.ForeColor = Color.Red
            Else
                TxtRandomStock.Text = GetLocalizedResource(207476)
                TxtRandomStock.BackColor = SystemColors.Window
                TxtRandomStock.ForeColor = Color.Black
            End If

            ' Inventory position is net stock plus quantity on order, and the reorder decision is
            ' based on it.
            _floatValue5 = _floatValue6 + _floatValue7
            TxtIPStock.Text = Format(_floatValue5, GetLocalizedResource(5492))
            orderCount = 0
            orderCount = 0

            ' While the position is at or below the reorder point and a free slot exists, the
            ' first free slot gets an order that raises the position to the order-up-to level. Its
            ' lead time comes from the lead-time distribution, and its counter is lead+1. With
            ' reorder point 20, level 50 and position 18, the order is 32 and the position becomes
            ' 50.
            Do
                If _floatValue5 <= CSng(TxtBPoint.Text) Then
                    ' Array.IndexOf starts searching at index 1, so a full set of 50 outstanding
                    ' orders ends the loop.
                    If Array.IndexOf(IntTableB, 0, 1) < 0 Then Exit Do
                    For i = 1 To 50
                        If IntTableB(i) = 0 Then
                            orderCount += 1
                            SampleBuffer(i) = CSng(TxtBLevel.Text) - _floatValue5
                            _floatValue7 += SampleBuffer(i)
                            _intValue8 = CInt(DrawDiscrete(ShortValuesD, ShortValuesF, _intValue4))
                            IntTableA(i) = CInt(CSng(CStr(_intValue8)) + 1)
                            IntTableB(i) = -1
                            Exit For
                        End If
                    Next
                End If
                _floatValue5 = _floatValue6 + _floatValue7
                ' If the order-up-to level is not above the reorder point, one order cannot lift
                ' the position above it, so this exit stops the loop from repeating forever.
                If CSng(TxtBLevel.Text) <= CSng(TxtBPoint.Text) Then Exit Do
            Loop While _floatValue5 <= CSng(TxtBPoint.Text)

            If orderCount > 0 Then
                ' The arrival period shown is current period + lead time + 1, which matches the
                ' lead+1 countdown. With period 7 and lead 2 it shows 10.
                LblMessage.Text = ResourceKeys.CellText.OrderQuantityLabel & GetLocalizedResource(19244) & Format(SampleBuffer(i), GetLocalizedResource(5492)) & GetLocalizedResource(2424) & ResourceKeys.CellText.LeadTimeLabel & GetLocalizedResource(285900) & Format(_intValue8, GetLocalizedResource(2254)) & GetLocalizedResource(2424) & ResourceKeys.CellText.ArrivalPeriodLabel & GetLocalizedResource(19244) & Format(_elapsedTicks + _intValue8 + 1, GetLocalizedResource(2254))
                LblMessage.Visible = True
            End If

' The setup path and every period both end here to refresh the displayed state.
ShowStock:
            If _floatValue6 < 0 Then
                TxtRandomStock.Text = Format(-_floatValue6, GetLocalizedResource(5492))
            Else
                TxtRandomStock.Text = GetLocalizedResource(207476)
            End If

            ' These totals track cumulative demand, cumulative unmet demand, summed positive stock
            ' and summed backorders, and the averages and ratios below are built from them.
            _baseValue += demand
            _floatValue2 += _floatValue8

            If _floatValue6 > 0 Then
                _floatValue3 += _floatValue6
            Else
                _floatValue4 -= _floatValue6
            End If

            TxtCumDemand.Text = Format(_baseValue, GetLocalizedResource(5492))
            TxtCumFailure.Text = Format(_floatValue2, GetLocalizedResource(5492))
            ' The quantity service ratio is 1 - unmet/demand, and 0.000001 guards against zero
            ' demand. Unmet 5 out of 200 gives 0.975.
            TxtServiceLevel.Text = Format(1 - _floatValue2 / (_baseValue + 0.000001), GetLocalizedResource(2452))

            ' _floatValue11 counts periods that end with net stock at or below 0. The first ratio
            ' is 1 minus that share of periods, and the second is 1 minus the share of arrivals
            ' that found stock at or below 0.
            If _elapsedTicks > 0 Then
                If _floatValue6 <= 0 Then
                    _floatValue11 += 1
                End If
                TxtAlphaReal.Text = Format(1 - _floatValue11 / _elapsedTicks, GetLocalizedResource(2452))
                TxtAlphaZyk.Text = Format(1 - _floatValue12 / _floatValue13, GetLocalizedResource(2452))
            End If

            ' _floatValue10 and _floatValue9 keep the lowest and highest inventory position seen
            ' so far.
            If _floatValue5 < _floatValue10 Then
                _floatValue10 = _floatValue5
            End If
            If _floatValue5 > _floatValue9 Then
                _floatValue9 = _floatValue5
            End If

            TxtIPStock.Text = Format(_floatValue5, GetLocalizedResource(5492))

            If _elapsedTicks > 0 Then
                ' Average backorder per period is shown first, then average on-hand stock, joined
                ' by a resource separator.
                TxtAverageStock.Text = Format(_floatValue4 / _elapsedTicks, GetLocalizedResource(6572)) & GetLocalizedResource(202982) & Format(_floatValue3 / _elapsedTicks, GetLocalizedResource(6572))
            End If

            ' DoEvents lets the form repaint and handle other clicks during a continuous run,
            ' which gives a handler the chance to set the stop flag.
            My.Application.DoEvents()

            If _elapsedTicks > 0 AndAlso MnuGraph.Checked Then
                With ChartResult
                    ChartResult.Series.Clear()
                    ' Each period the three arrays grow by one element and store period, position
                    ' and net stock at index period-1. The series are then rebuilt from the full
                    ' history.
                    ReDim Preserve _doubleArray1(CInt(_elapsedTicks - 1))
                    ReDim Preserve _doubleArray2(CInt(_elapsedTicks - 1))
                    ReDim Preserve _doubleArray3(CInt(_elapsedTicks - 1))
                    _doubleArray1(CInt(_elapsedTicks - 1)) = _elapsedTicks
                    _doubleArray2(CInt(_elapsedTicks - 1)) = _floatValue5
                    _doubleArray3(CInt(_elapsedTicks - 1)) = _floatValue6

                    Dim ipSeries As New Series
                    With ipSeries
                        .ChartType = ChartType.StepArea
                        .SetData(_doubleArray1, _doubleArray2)
                        .Style.StrokeWidth = 2
                        .Style.FillColor = Color.SteelBlue
                        .Style.StrokeColor = Color.SteelBlue
                        .Name = ResourceKeys.CellText.IPStockSeriesName
                    End With
                    .Series.Add(ipSeries)

                    Dim stockSeries As New Series
                    With stockSeries
                        .ChartType = ChartType.StepArea
                        .SetData(_doubleArray1, _doubleArray3)
                        .Style.StrokeWidth = 3
                        .Style.FillColor = Color.Red
                        .Style.StrokeColor = Color.Red
                        .Name = ResourceKeys.CellText.StockSeriesName
                    End With
                    .Series.Add(stockSeries)

                    .Header.Content = ""
                    .ContextMenuStrip = CmsChart
                    .Legend.Position = Position.Right
                    .Margin = New Padding(50)

                    With .AxisX
                        .Title = ResourceKeys.CellText.PeriodAxisTitle
                        .Format = GetLocalizedResource(2254)
                        .AxisLine = True
                        .MajorGrid = True
                        .MajorUnit = 1
                        ' The X axis starts 30 periods back, so only the most recent window is
                        ' shown. At period 45 it starts at 15.
                        .Min = Math.Max(0L, _elapsedTicks - 30)
                    End With

                    With .AxisY
                        .Title = ResourceKeys.CellText.QuantityAxisTitle
                        .Format = GetLocalizedResource(6572)
                        .AxisLine = True
                        .LabelAlignment = AxisLabelAlignment.Center
                    End With
                End With
            End If

            ' _intValue3 = -1 ends the run, and _intValue2 = -1 goes straight to the next period
            ' without another click.
            If _intValue3 = -1 Then Exit Sub
            If _intValue2 = -1 Then GoTo NextStep
        End Sub

    End Class
End Namespace
