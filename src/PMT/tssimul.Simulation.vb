Imports C1.Win.C1FlexGrid

Namespace PMT
''' <summary>
''' The period loop of the (t,S) simulation, missing from the tree and written from the
''' form's inputs, result boxes, chart and the sibling (s,q) simulation (sqsimul): every t periods
''' (the order cycle) the inventory position is raised to the order level S; each order draws its
''' lead time from the lead-time table and arrives lead time + 1 period-starts later. Unserved
''' demand is backordered.
''' </summary>
Partial Public Class tssimul

    ''' <summary>Next review period (the first is period t).</summary>
    Private _nextReview As Long
    ''' <summary>Periods run since the start click.</summary>
    Private _elapsedPeriods As Long
    ''' <summary>Summed on-hand stock and backlog over the periods run, for the averages.</summary>
    Private _stockSum As Single
    Private _backlogSum As Single

    ''' <summary>
    ''' Button1: the start caption reads and checks the inputs and sets up the run without advancing
    ''' a period; the continue caption advances one period (or, with "automatic", keeps advancing
    ''' while _periodCount is -1).
    ''' </summary>
    Private Sub RunTsSimulation(sender As Object, e As EventArgs) Handles Button1.Click
        Dim buttonText As String = GetButtonText(GetFirstButton(Me))
        Dim cycle, orderLevel As Single
        Dim demand, shortfall As Single
        Dim i, leadTime, result As Integer
        Dim ordered As Single
        Dim nextPeriod As Boolean = False

        cycle = ConvertToFloat(GetTextBoxText(GetBzykl(Me)))
        orderLevel = ConvertToFloat(GetTextBoxText(GetBnivControl(Me)))
        SetTabControlSelectedIndex(GetTabControl1(Me), 0)

        If buttonText = GetResourceByIndex(5418) & Localization.SharedState.StartCaptionSuffix Then
            ' Lead-time table: values in column 0, probabilities in column 1, rows 1 to ML; the
            ' probabilities must add up to 1.
            _rowLimit = ParseInteger(GetTextBoxText(GetMlControl(Me)))
            _availableSamples(0) = 0
            For i = 1 To _rowLimit
                _shortageSamples(i) = ConvertToFloat(GetCellValue(GetFgProbL(Me), i, 0))
                _currentSamples(i) = ConvertToFloat(GetCellValue(GetFgProbL(Me), i, 1))
                _availableSamples(i) = _availableSamples(i - 1) + _currentSamples(i)
            Next
            If Math.Round(_availableSamples(_rowLimit), 4) <> 1 Then
                ShowMessageBox(Localization.SharedState.ProbabilitySumMessage, MsgBoxStyle.Critical, GetFormText(Me))
                Return
            End If
            If _currentStage = 2 Then
                ComputeCumulativeSums(result)
                If result <> 0 Then Return
            End If
            If _currentStage = 0 Then
                ' Gamma demand: shape mean²/sd², scale sd²/mean.
                _meanDemand = CSng(PowerValue(ConvertToFloat(GetTextBoxText(GetRunControl(Me))), 2) / PowerValue(ConvertToFloat(GetTextBoxText(GetSvRControl(Me))), 2))
                _demandDeviation = CSng(PowerValue(ConvertToFloat(GetTextBoxText(GetSvRControl(Me))), 2) / ConvertToFloat(GetTextBoxText(GetRunControl(Me))))
            End If
            If _currentStage = 3 Then
                Dim dialog As OpenFileDialog = OpenFileDialog1
                If ShowDialogWithOwner(dialog, Me) <> DialogResult.OK Then Return
                _exportPath = dialog.FileName
                _activeRow = FreeFile()
                Try
                    FileOpen(_activeRow, _exportPath, OpenMode.Input, OpenAccess.Read, OpenShare.Default, -1)
                Catch ex As Exception
                    Return
                End Try
            End If

            _elapsedPeriods = 0
            _gainFactor = 0
            _demandSpreadA = 0
            _demandSpreadB = 0
            _baseOffset = 0
            _evMean = 0
            _startDelay = 0
            _endDelay = 0.000001F
            _stockSum = 0
            _backlogSum = 0
            For i = 1 To 50
                _rowIndexBuffer(i) = 0
                _cellIndexBuffer(i) = 0
            Next
            ' The run starts with the order level on hand and the first review in period t.
            _peakValue = orderLevel
            _nextReview = CLng(cycle)
            _demandWeights = Nothing
            SetButtonText(GetFirstButton(Me), GetResourceByIndex(5418) & Localization.SharedState.ContinueCaption)
        ElseIf buttonText = GetResourceByIndex(5418) & Localization.SharedState.ContinueCaption Then
            nextPeriod = True
        Else
            Return
        End If

        Do
            ordered = 0
            If nextPeriod Then
                PauseFor(_currentRun)
                SetTextBoxText(Meldung, "")
                _elapsedPeriods += 1
                _gainFactor = _elapsedPeriods
                SetGroupBoxText(GetGroupBox3(Me), Localization.SharedState.PeriodText & GetResourceByIndex(2248) & FormatValue(_elapsedPeriods, GetResourceByIndex(2254)))

                ' Outstanding orders (flag -1) count down; one reaching 0 arrives now.
                SetTextBoxText(ActivationTime, "")
                Dim arrived As Single = 0
                For i = 1 To 50
                    If _rowIndexBuffer(i) = -1 Then
                        _cellIndexBuffer(i) -= 1
                        If _cellIndexBuffer(i) <= 0 Then
                            If _peakValue <= 0 Then _startDelay += 1
                            _endDelay += 1
                            _peakValue += _pressureLevels(i)
                            _baseOffset -= _pressureLevels(i)
                            arrived += _pressureLevels(i)
                            _rowIndexBuffer(i) = 0
                        End If
                    End If
                Next
                If arrived > 0 Then SetTextBoxText(ActivationTime, FormatValue(arrived, GetResourceByIndex(5492)))

                Select Case _currentStage
                    Case 0
                        demand = ToSingleValue(pomall.GamGen(_meanDemand, _demandDeviation))
                    Case 1
                        demand = pomall.N01Gen() * ConvertToFloat(GetTextBoxText(GetSvRControl(Me))) + ConvertToFloat(GetTextBoxText(GetRunControl(Me)))
                    Case 2
                        demand = pomall.disc(_demandSamples, _humidityReadings, _columnLimit)
                    Case 3
                        If EOF(_activeRow) Then
                            ShowMessageBox(Localization.SharedState.EndOfFileMessage, MsgBoxStyle.Information, GetFormText(Me))
                            Return
                        End If
                        _distributionName = ""
                        Input(_activeRow, _distributionName)
                        demand = If(IsNumeric(_distributionName), CSng(_distributionName), 0)
                End Select
                If demand < 0 Then demand = 0
                SetTextBoxText(ActivationCount, FormatValue(demand, GetResourceByIndex(5492)))

                ' The part of the demand that the stock on hand cannot serve is backordered.
                If _peakValue >= demand Then
                    shortfall = 0
                ElseIf _peakValue > 0 Then
                    shortfall = demand - _peakValue
                Else
                    shortfall = demand
                End If
                _peakValue -= demand
                _demandSpreadA += demand
                _demandSpreadB += shortfall

                ' Review: raise the inventory position (net stock + on order) to S.
                If _elapsedPeriods = _nextReview Then
                    Dim position As Single = _peakValue + _baseOffset
                    If position < orderLevel Then
                        leadTime = CInt(pomall.disc(_shortageSamples, _availableSamples, _rowLimit))
                        For i = 1 To 50
                            If _rowIndexBuffer(i) = 0 Then
                                ordered = orderLevel - position
                                _pressureLevels(i) = ordered
                                _cellIndexBuffer(i) = leadTime + 1
                                _rowIndexBuffer(i) = -1
                                _baseOffset += ordered
                                Exit For
                            End If
                        Next
                        SetTextBoxText(Meldung, Localization.SharedState.InventoryText & GetResourceByIndex(19244) & FormatValue(position, GetResourceByIndex(5492)) & GetResourceByIndex(2424) & Localization.SharedState.OrderSizeText & GetResourceByIndex(19244) & FormatValue(ordered, GetResourceByIndex(5492)) & GetResourceByIndex(2424) & Localization.SharedState.LeadTimeText & GetResourceByIndex(285900) & FormatValue(leadTime, GetResourceByIndex(2254)))
                    End If
                    _nextReview += CLng(cycle)
                End If

                If _peakValue > 0 Then
                    _stockSum += _peakValue
                Else
                    _backlogSum -= _peakValue
                    _evMean += 1
                End If
            End If

            ' Displays: stock on hand or backlog, on order, position, the running service levels.
            If _peakValue >= 0 Then
                SetTextBoxText(ActivationPrice, FormatValue(_peakValue, GetResourceByIndex(5492)))
                SetTextBoxText(ActivationRate, "")
            Else
                SetTextBoxText(ActivationPrice, "")
                SetTextBoxText(ActivationRate, FormatValue(-_peakValue, GetResourceByIndex(5492)))
            End If
            SetTextBoxText(ActivationOn, If(_baseOffset > 0, FormatValue(_baseOffset, GetResourceByIndex(5492)), ""))
            SetTextBoxText(ActivationIp, FormatValue(_peakValue + _baseOffset, GetResourceByIndex(5492)))
            SetTextBoxText(KumN, FormatValue(_demandSpreadA, GetResourceByIndex(5492)))
            SetTextBoxText(KumF, FormatValue(_demandSpreadB, GetResourceByIndex(5492)))
            SetTextBoxText(GetServ(Me), FormatValue(1 - _demandSpreadB / (_demandSpreadA + 0.000001), GetResourceByIndex(2452)))
            If _elapsedPeriods > 0 Then
                SetTextBoxText(txtalphareal, FormatValue(1 - _evMean / _elapsedPeriods, GetResourceByIndex(2452)))
                SetTextBoxText(txtalphazyk, FormatValue(1 - _startDelay / _endDelay, GetResourceByIndex(2452)))
                SetTextBoxText(AvgPhys, FormatValue(_backlogSum / _elapsedPeriods, GetResourceByIndex(6572)) & GetResourceByIndex(202982) & FormatValue(_stockSum / _elapsedPeriods, GetResourceByIndex(6572)))

                ' Chart: inventory position before this period's order, net stock, order level.
                If GraphikToolStripMenuItem.Checked Then
                    Dim n As Integer = CInt(_elapsedPeriods)
                    ReDim Preserve _demandWeights(n - 1)
                    ReDim Preserve _serviceWeights(n - 1)
                    ReDim Preserve _arrivalWeights(n - 1)
                    ReDim Preserve _physicalWeights(n - 1)
                    _demandWeights(n - 1) = n
                    _serviceWeights(n - 1) = _peakValue + _baseOffset - ordered
                    _arrivalWeights(n - 1) = _peakValue
                    _physicalWeights(n - 1) = orderLevel
                    Dim chart As C1.Win.Chart.FlexChart = GetFlexChart1(Me)
                    chart.Series.Clear()
                    Dim positions As New C1.Win.Chart.Series With {.ChartType = C1.Chart.ChartType.StepArea, .Name = Localization.SharedState.InventoryText}
                    positions.SetData(_demandWeights, New Double()() {_serviceWeights})
                    positions.Style.FillColor = Color.SteelBlue
                    positions.Style.StrokeColor = Color.SteelBlue
                    chart.Series.Add(positions)
                    Dim netStock As New C1.Win.Chart.Series With {.ChartType = C1.Chart.ChartType.StepArea, .Name = Localization.SharedState.NetInventoryText}
                    netStock.SetData(_demandWeights, New Double()() {_arrivalWeights})
                    netStock.Style.FillColor = Color.OrangeRed
                    netStock.Style.StrokeColor = Color.OrangeRed
                    chart.Series.Add(netStock)
                    Dim level As New C1.Win.Chart.Series With {.ChartType = C1.Chart.ChartType.StepArea}
                    level.SetData(_demandWeights, New Double()() {_physicalWeights})
                    level.Style.FillColor = Color.Green
                    level.Style.StrokeColor = Color.Green
                    chart.Series.Add(level)
                    chart.AxisX.Min = Math.Max(0, n - 30)
                End If
            End If
            DoEventsOnApp(GetDefaultSetting())

            nextPeriod = True
        Loop While _periodCount = -1
    End Sub

End Class
End Namespace
