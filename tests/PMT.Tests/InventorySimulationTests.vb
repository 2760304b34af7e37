' Stochastic inventory simulation. Each form is opened through the launcher's getter and
' run through its own buttons and menus. The program writes its numbers with format strings from
' the hidden string pool, which the stand-in answers with placeholders, so the tests read the
' figures where the program keeps them as numbers: fields and chart series.
Public Class InventorySimulationTests

    Private Shared Function Field(Of T)(target As Object, name As String) As T
        Return CType(target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target), T)
    End Function

    ''' <summary>A string-pool entry as the program reads it (the stand-in answers with a placeholder).</summary>
    Private Shared Function Pool(key As Integer) As String
        Return Helpers.FlexGridHelpers.GetResource(key)
    End Function

    Private Shared Sub SetField(target As Object, name As String, value As Object)
        target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(target, value)
    End Sub

#Region "sqsimul ((s,q) policy with review period)"
    ''' <summary>
    ''' The start click checks the lead-time table through a hidden format string, which the
    ''' placeholder pool cannot pass; the test sets up what the start click would (one lead time with
    ''' probability 1, stock q + s, first review in period 1) and presses the button in its
    ''' continue state.
    ''' </summary>
    Private Shared Sub StartSq(f As PMT.sqsimul, mean As String, q As String, s As String, leadTime As Single)
        f.Text1.Text = "0"
        f.EvR.Text = mean
        f.SvR.Text = "0"
        f.BMenge.Text = q
        f.Bpunkt.Text = s
        f.txtReview.Text = "1"
        f.NormalverteilungToolStripMenuItem.PerformClick()
        Field(Of Single())(f, "StepWeights")(1) = leadTime
        Field(Of Single())(f, "StepRates")(1) = 1
        SetField(f, "_lastColumn", 1)
        SetField(f, "RunIndex", 1)
        SetField(f, "_startTicks", 1L)
        SetField(f, "_gammaShape", 0.000001F)
        SetField(f, "_serviceLevel", CSng(Val(q) + Val(s)))
        f.Button1.Text = Pool(5418) & Localization.SharedState.ContinueCaption
    End Sub

    <Fact>
    Public Sub SqSimulReordersWhenThePositionReachesTheReorderPoint()
        Dim f = OpenPastLoadErrors(Of PMT.sqsimul)(AddressOf Helpers.FlexGridHelpers.GetSqSimul)
        Try
            ' Demand 10 a period (sigma 0), q = 30, s = 15, lead time 1: stock 45 falls to 15 in
            ' period 3, when 30 are ordered (due in period 5: order count L + 1 = 2). An arrival
            ' parses its own box's text back, which the placeholder format strings break, so the
            ' test stops before it.
            StartSq(f, "10", "30", "15", 1)
            For i = 1 To 4
                f.Button1.PerformClick()
            Next
            Assert.Equal(4L, Field(Of Long)(f, "_elapsedTicks2"))
            Assert.Equal(5.0!, Field(Of Single)(f, "_serviceLevel"))
            Assert.Equal(30.0!, Field(Of Single)(f, "_demandVariance"))
            Assert.Equal(40.0!, Field(Of Single)(f, "_peakLoad"))
            Assert.Equal(0.0!, Field(Of Single)(f, "_accumulator"))
            Assert.Equal(35 + 25 + 15 + 5, CInt(Field(Of Single)(f, "_reorderPoint")))
            Assert.Equal(1, Field(Of Integer())(f, "SlotCounts")(1))
            ' Chart: inventory position (without the order just placed), net stock, reorder point.
            Assert.Equal(3, f.FlexChart1.Series.Count)
            Assert.Equal(New Double() {35, 25, 15, 35}, f.FlexChart1.Series(0).GetValues(0))
            Assert.Equal(New Double() {35, 25, 15, 5}, f.FlexChart1.Series(1).GetValues(0))
            Assert.Equal(New Double() {15, 15, 15, 15}, f.FlexChart1.Series(2).GetValues(0))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SqSimulBackordersAndCountsTheServiceLevels()
        Dim f = OpenPastLoadErrors(Of PMT.sqsimul)(AddressOf Helpers.FlexGridHelpers.GetSqSimul)
        Try
            ' Demand 10, q = 10, s = 5, lead time 5: stock 15 gives 5, then -5 and -15; each
            ' review orders until the position (net + on order) is above 5 again.
            StartSq(f, "10", "10", "5", 5)
            For i = 1 To 3
                f.Button1.PerformClick()
            Next
            Assert.Equal(-15.0!, Field(Of Single)(f, "_serviceLevel"))
            Assert.Equal(30.0!, Field(Of Single)(f, "_demandVariance"))
            ' Unserved demand 5 + 10 of 30 (fill rate 0.5), backlog summed 5 + 15, two periods
            ' ending without stock.
            Assert.Equal(15.0!, Field(Of Single)(f, "_accumulator"))
            Assert.Equal(30.0!, Field(Of Single)(f, "_peakLoad"))
            Assert.Equal(20.0!, Field(Of Single)(f, "_shortage"))
            Assert.Equal(2.0!, Field(Of Single)(f, "_lowestLevel"))
            Assert.Equal(New Integer() {4, 5, 6}, Field(Of Integer())(f, "SlotCounts").Skip(1).Take(3))
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "SSSimul ((s,S) policy)"
    ''' <summary>
    ''' As for sqsimul: the start click's check of the lead-time table needs a hidden format
    ''' string, so the test sets up what it would (one lead time with probability 1, stock
    ''' (S + s) / 2) and presses the button in its next-period state.
    ''' </summary>
    Private Shared Sub StartSs(f As PMT.SSSimul, mean As String, bigS As String, smallS As String, leadTime As Single)
        f.Text1.Text = "0"
        f.NormalverteilungToolStripMenuItem.PerformClick()
        f.EvR.Text = mean
        f.SvR.Text = "0"
        f.BNiveau.Text = bigS
        f.Bpunkt.Text = smallS
        Field(Of Single())(f, "ShortValuesD")(1) = leadTime
        Field(Of Single())(f, "ShortValuesF")(1) = 1
        SetField(f, "_intValue4", 1)
        SetField(f, "_floatValue13", 0.000001F)
        SetField(f, "_floatValue10", 999999.0F)
        SetField(f, "_floatValue5", CSng((Val(bigS) + Val(smallS)) / 2))
        SetField(f, "_floatValue6", CSng((Val(bigS) + Val(smallS)) / 2))
        f.Button1.Text = Pool(5418) & ResourceKeys.CellText.NextText
    End Sub

    <Fact>
    Public Sub SsSimulOrdersUpToTheOrderLevel()
        Dim f = OpenPastLoadErrors(Of PMT.SSSimul)(AddressOf Helpers.FlexGridHelpers.GetSsSimul)
        Try
            ' Demand 10 (sigma 0), S = 50, s = 20, lead time 1: stock 35 falls to 15 in period 2,
            ' when S - 15 = 35 are ordered; they arrive in period 4, and period 5 orders 30.
            StartSs(f, "10", "50", "20", 1)
            For i = 1 To 5
                f.Button1.PerformClick()
            Next
            Assert.Equal(5L, Field(Of Long)(f, "_elapsedTicks"))
            Assert.Equal(20.0!, Field(Of Single)(f, "_floatValue6"))
            Assert.Equal(30.0!, Field(Of Single)(f, "_floatValue7"))
            Assert.Equal(50.0!, Field(Of Single)(f, "_baseValue"))
            Assert.Equal(0.0!, Field(Of Single)(f, "_floatValue2"))
            Assert.Equal(25 + 15 + 5 + 30 + 20, CInt(Field(Of Single)(f, "_floatValue3")))
            ' Lowest and highest inventory position.
            Assert.Equal(25.0!, Field(Of Single)(f, "_floatValue10"))
            Assert.Equal(50.0!, Field(Of Single)(f, "_floatValue9"))
            Assert.Equal(2, f.FlexChart1.Series.Count)
            Assert.Equal(New Double() {25, 50, 40, 30, 50}, f.FlexChart1.Series(0).GetValues(0))
            Assert.Equal(New Double() {25, 15, 5, 30, 20}, f.FlexChart1.Series(1).GetValues(0))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SsSimulBackordersAndCountsTheServiceLevels()
        Dim f = OpenPastLoadErrors(Of PMT.SSSimul)(AddressOf Helpers.FlexGridHelpers.GetSsSimul)
        Try
            ' Demand 10, S = 20, s = 5, lead time 2: stock 12.5 gives 2.5, -7.5, -17.5; the 17.5
            ' ordered in period 1 arrive in period 4 to a backlog (stock 0, then -10).
            StartSs(f, "10", "20", "5", 2)
            For i = 1 To 4
                f.Button1.PerformClick()
            Next
            Assert.Equal(-10.0!, Field(Of Single)(f, "_floatValue6"))
            Assert.Equal(40.0!, Field(Of Single)(f, "_baseValue"))
            ' Unserved 7.5 + 10 + 10; backlog summed 7.5 + 17.5 + 10; three periods without stock;
            ' one arrival of one found no stock.
            Assert.Equal(27.5!, Field(Of Single)(f, "_floatValue2"))
            Assert.Equal(35.0!, Field(Of Single)(f, "_floatValue4"))
            Assert.Equal(3.0!, Field(Of Single)(f, "_floatValue11"))
            Assert.Equal(1.0!, Field(Of Single)(f, "_floatValue12"))
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "SampleSizeForm (demand during lead time)"
    <Fact>
    Public Sub SampleSizeFormCountsTheLeadTimeDemandInItsBins()
        Dim f = OpenPastLoadErrors(Of PMT.SampleSizeForm)(AddressOf Helpers.FlexGridHelpers.GetDdlt)
        Try
            ' Discrete method: lead time 1 or 2 periods (0.5 each), demand 5 a period, so the
            ' demand during lead time is 5 or 10. Its largest value 10 gives bins 1 wide from 0
            ' (thresholds 0, 1, ..., 19): 5 falls in bin 6, 10 in bin 11.
            f.Nbox.Text = "200"
            f.RadioButton1.PerformClick()
            f.ML.Text = "2"
            f.MR.Text = "1"
            f.ProbabilityGridLeft.Rows.Count = 3
            f.ProbabilityGridLeft(1, 0) = "1" : f.ProbabilityGridLeft(1, 1) = "0.5"
            f.ProbabilityGridLeft(2, 0) = "2" : f.ProbabilityGridLeft(2, 1) = "0.5"
            f.ProbabilityGrid.Rows.Count = 2
            f.ProbabilityGrid(1, 0) = "5" : f.ProbabilityGrid(1, 1) = "1"
            f.Button1.PerformClick()
            Dim thresholds = Field(Of Single())(f, "Thresholds")
            Assert.Equal(0.0!, thresholds(1))
            Assert.Equal(19.0!, thresholds(20))
            f.Button1.PerformClick()
            Dim totals = Field(Of Single())(f, "Totals")
            Assert.Equal(200L, Field(Of Long)(f, "_elapsedTicks"))
            Assert.Equal(200.0!, totals(6) + totals(11))
            Assert.InRange(totals(6), 60.0!, 140.0!)
            ' Chart: the share of runs in each of the 20 bins.
            Dim shares = f.ResultChart.Series(0).GetValues(0)
            Assert.Equal(20, shares.Length)
            Assert.Equal(1.0, shares(5) + shares(10), 6)
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "StaticUncertainty (static-uncertainty strategy, beta service level)"
    Private Shared Function OpenSu(periods As Integer, beta As String, variation As String) As PMT.StaticUncertainty
        Dim f = OpenPastLoadErrors(Of PMT.StaticUncertainty)(AddressOf Helpers.FlexGridHelpers.GetFavoriteForm4)
        f.NPbox.Text = CStr(periods)
        f.betaziel.Text = beta
        f.CVBox.Text = variation
        f.sbox.Text = "100"
        f.hbox.Text = "1"
        f.fg3.Rows.Count = Math.Max(f.fg3.Rows.Count, periods + 3)
        f.fg3.Cols.Count = Math.Max(f.fg3.Cols.Count, 12)
        f.fg3(1, 7) = "0"
        f.Button1.Text = Pool(5418) & Localization.SharedState.FirstTabSuffix
        Return f
    End Function

    <Fact>
    Public Sub StaticUncertaintyOrdersEachSegmentsDemandWithoutUncertainty()
        ' Demands 100, 50, 80, set-ups in periods 1 and 3, no uncertainty (variation 0, standard
        ' deviations 0): period 1 orders 100 + 50, period 3 orders 80.
        Dim f = OpenSu(3, "0.95", "0")
        Try
            Dim visited = Field(Of Integer())(f, "Visited")
            Array.Clear(visited, 0, visited.Length)
            visited(1) = 1 : visited(3) = 1
            For t = 1 To 3
                f.fg3(t + 1, 1) = CStr(New Integer() {100, 50, 80}(t - 1))
                f.fg3(t + 1, 2) = "0"
            Next
            f.Button1.PerformClick()
            Dim amounts = Field(Of Double())(f, "Amounts")
            Assert.Equal(150.0, amounts(1), 6)
            Assert.Equal(0.0, amounts(2), 6)
            Assert.Equal(80.0, amounts(3), 6)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StaticUncertaintyMeetsTheFillRateWithTheLossFunction()
        ' One period, demand 100, standard deviation 0.2 · 100 = 20, beta 0.95: the expected
        ' shortage 20 · G(z) must be 5, G(z) = 0.25 gives z = 0.345 and Q = 100 + 0.345 · 20 = 106.9.
        Dim f = OpenSu(1, "0.95", "0.2")
        Try
            Dim visited = Field(Of Integer())(f, "Visited")
            Array.Clear(visited, 0, visited.Length)
            visited(1) = 1
            f.fg3(2, 1) = "100"
            f.Button1.PerformClick()
            Dim amounts = Field(Of Double())(f, "Amounts")
            Assert.InRange(amounts(1), 106.5, 107.3)
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "StaticDynamic (static-dynamic strategy)"
    <Fact>
    Public Sub StaticDynamicSetsTheOrderLevelByTheInverseLossFunction()
        Dim f = OpenPastLoadErrors(Of PMT.StaticDynamic)(AddressOf Helpers.FlexGridHelpers.GetStaticDynamic)
        Try
            ' Beta service level 0.95, one period, demand 100, variation 0.2 (sigma 20): the
            ' order level meets G(z) = (1 - 0.95) · 100 / 20 = 0.25, z = 0.345, S = 106.9.
            f.BetaServicegradToolStripMenuItem.PerformClick()
            f.NPbox.Text = "1"
            f.CVBox.Text = "0.2"
            f.sbox.Text = "100"
            f.hbox.Text = "1"
            f.betaziel.Text = "0.95"
            f.GridThree.Rows.Count = 2
            f.GridThree(1, 1) = "100"
            f.Button1.Text = Pool(5418) & Localization.SharedState.StartCaption
            f.Button1.PerformClick()
            Dim levels = Field(Of Single())(f, "_buffer")
            Assert.InRange(levels(1), 106.5!, 107.3!)
            Assert.Equal(20.0!, Field(Of Single())(f, "_scaledValues")(1), 3)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StaticDynamicInverseLossFunctionInvertsTheLossFunction()
        For Each z In {-1.0, 0.0, 0.345, 1.5}
            Dim g = Helpers.FlexGridHelpers.StandardNormalLoss(z)
            Assert.Equal(z, PMT.StaticDynamic.InverseNormalLoss(g), 2)
        Next
    End Sub
#End Region

#Region "StaticWarte (waiting-time view) and its spin control"
    <Fact>
    Public Sub StaticWarteSpinButtonsMoveQuantityBetweenLots()
        Dim f = OpenPastLoadErrors(Of PMT.StaticWarte)(AddressOf Helpers.FlexGridHelpers.GetStaticWarte)
        Try
            ' Lots of 50 (period 1) and 30 (period 3), step 10: the up button moves 10 from the next
            ' lot into the selected one, the down button moves it back.
            SetField(f, "_periodCount", 3)
            Dim lots = Field(Of Single())(f, "LastColumnValues")
            lots(1) = 50 : lots(2) = 0 : lots(3) = 30
            f.PeriodenAuswahl.Text = "1"
            f.txtIncrement.Text = "10"
            f.Button1.Text = "-"
            f.NumericUpDnWithUpDnBtnEventHandlers1.UpButton()
            Assert.Equal(60.0!, lots(1))
            Assert.Equal(20.0!, lots(3))
            f.NumericUpDnWithUpDnBtnEventHandlers1.DownButton()
            f.NumericUpDnWithUpDnBtnEventHandlers1.DownButton()
            Assert.Equal(40.0!, lots(1))
            Assert.Equal(40.0!, lots(3))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SpinControlReportsEachButton()
        Dim c As New PMT.DeviceCtrlLibrary.NumericUpDnWithUpDnBtnEventHandlers()
        Dim ups = 0, downs = 0
        AddHandler c.UpButtonClicked, Sub() ups += 1
        AddHandler c.DownButtonClicked, Sub() downs += 1
        c.Value = 5
        c.UpButton() : c.UpButton() : c.DownButton()
        Assert.Equal(2, ups)
        Assert.Equal(1, downs)
        Assert.Equal(6D, c.Value)
    End Sub
#End Region

#Region "tssimul ((t,S) policy)"
    Private Shared Function StartTs(mean As String, cycle As String, level As String, leadTime As String) As PMT.tssimul
        Dim f = OpenPastLoadErrors(Of PMT.tssimul)(AddressOf Helpers.FlexGridHelpers.GetTsSimul)
        f.NormalverteilungToolStripMenuItem.PerformClick()
        f.ExpectedValueBox.Text = mean
        f.ServerInput.Text = "0"
        f.OrderCycleBox.Text = cycle
        f.OrderLevelBox.Text = level
        f.ReorderPointBox.Text = "1"
        f.fgProbL(1, 0) = leadTime
        f.fgProbL(1, 1) = "1"
        ' A pause of 1 ms between periods, not the hidden default's 22.5 s.
        f.Text1.Text = "0.1"
        GetType(PMT.tssimul).GetMethod("OnText1Leave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
        f.Button1.PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub TsSimulOrdersUpToTheLevelEveryCycle()
        ' Demand 10 (sigma 0), t = 2, S = 40, lead time 1: stock 40; periods 2 and 4 order S minus
        ' the position (20 each), the first arriving in period 4 (order count L + 1 = 2).
        Dim f = StartTs("10", "2", "40", "1")
        Try
            For i = 1 To 5
                f.Button1.PerformClick()
            Next
            Assert.Equal(5L, Field(Of Long)(f, "_elapsedPeriods"))
            Assert.Equal(10.0!, Field(Of Single)(f, "_peakValue"))
            Assert.Equal(20.0!, Field(Of Single)(f, "_baseOffset"))
            Assert.Equal(50.0!, Field(Of Single)(f, "_demandSpreadA"))
            Assert.Equal(0.0!, Field(Of Single)(f, "_demandSpreadB"))
            Assert.Equal(30 + 20 + 10 + 20 + 10, CInt(Field(Of Single)(f, "_stockSum")))
            ' Chart: position before the period's order, net stock, order level.
            Assert.Equal(New Double() {30, 20, 30, 20, 30}, f.FlexChart1.Series(0).GetValues(0))
            Assert.Equal(New Double() {30, 20, 10, 20, 10}, f.FlexChart1.Series(1).GetValues(0))
            Assert.Equal(New Double() {40, 40, 40, 40, 40}, f.FlexChart1.Series(2).GetValues(0))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TsSimulBackordersWhatTheStockCannotServe()
        ' Demand 10, t = 1, S = 15, lead time 2: stock 15 gives 5, -5, -15; the first order of 10
        ' arrives in period 4 to a backlog (-5, then -15 after its demand).
        Dim f = StartTs("10", "1", "15", "2")
        Try
            For i = 1 To 4
                f.Button1.PerformClick()
            Next
            Assert.Equal(-15.0!, Field(Of Single)(f, "_peakValue"))
            Assert.Equal(40.0!, Field(Of Single)(f, "_demandSpreadA"))
            ' Unserved 5 + 10 + 10 of 40; three periods end without stock; backlog summed
            ' 5 + 15 + 15; the one arrival found no stock.
            Assert.Equal(25.0!, Field(Of Single)(f, "_demandSpreadB"))
            Assert.Equal(3.0!, Field(Of Single)(f, "_evMean"))
            Assert.Equal(35.0!, Field(Of Single)(f, "_backlogSum"))
            Assert.Equal(1.0!, Field(Of Single)(f, "_startDelay"))
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "StochLosHeuristiken (heuristics and the optimal plan under a fill-rate target)"
    <Fact>
    Public Sub StochLosHeuristikenSizesTheLotForTheFillRate()
        Dim f = OpenPastLoadErrors(Of PMT.StochLosHeuristiken)(AddressOf Helpers.FlexGridHelpers.GetStochLosHeuristiken)
        Try
            ' One period, demand 100, variation 0.2 (sigma 20), beta 0.95: the lot leaves an
            ' expected shortage of 5, G(z) = 0.25, z = 0.345, lot 106.9; the expected stock at the
            ' end is 6.9 + 5 = 11.9.
            f.NPbox.Text = "1"
            f.CVBox.Text = "0.2"
            f.betaziel.Text = "0.95"
            f.sbox.Text = "100"
            f.hbox.Text = "1"
            f.fg3.Rows.Count = Math.Max(f.fg3.Rows.Count, 3)
            f.fg3.Cols.Count = Math.Max(f.fg3.Cols.Count, 12)
            f.fg3(1, 1) = "100"
            f.Button1.Text = Pool(5418) & Localization.SharedState.ButtonCaption
            f.Button1.PerformClick()
            Dim lots = Field(Of Single())(f, "Buffer")
            Assert.InRange(lots(1), 106.5!, 107.3!)
            ' The optimal plan (shortest path over the set-up periods) finds the same lot.
            Array.Clear(lots, 0, lots.Length)
            f.OptimierenToolStripMenuItem.PerformClick()
            Assert.InRange(lots(1), 106.5!, 107.3!)
            Assert.InRange(Field(Of Single())(f, "Costs")(1), 11.5!, 12.3!)
            Assert.Equal(1, Field(Of Integer())(f, "Markers")(1))
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "StaticUncertaintyRollend (rolling static-uncertainty plan)"
    <Fact>
    Public Sub StaticUncertaintyRollendPlansTheWindowForTheFillRate()
        Dim f = OpenPastLoadErrors(Of PMT.StaticUncertaintyRollend)(AddressOf Helpers.FlexGridHelpers.GetStaticUncertaintyRollend)
        Try
            ' Window period 1 to 1, no opening stock, demand 100, variation 0.2 (sigma 20), beta
            ' 0.95: the lot in period 1 is 100 + 0.345 · 20 = 106.9, as in the static plan.
            f.NPbox.Text = "1"
            f.CVBox.Text = "0.2"
            f.betaziel.Text = "0.95"
            f.SInput.Text = "100"
            f.HInput.Text = "1"
            f.tbStart.Text = "1"
            f.tbEnde.Text = "1"
            f.In0Box.Text = "0"
            f.PrimaryGrid.Rows.Count = Math.Max(f.PrimaryGrid.Rows.Count, 3)
            f.PrimaryGrid.Cols.Count = Math.Max(f.PrimaryGrid.Cols.Count, 11)
            f.PrimaryGrid(1, 1) = "100"
            Dim setups = Field(Of Integer())(f, "ChangeFlags")
            Array.Clear(setups, 0, setups.Length)
            setups(1) = 1
            ' The plan tab hides the calculate button; its menu's "optimize" plans the window from
            ' the period data the grid or an example put in place.
            Field(Of Single())(f, "Demand")(1) = 100
            Field(Of Single())(f, "Deviation")(1) = 20
            f.OptimierenToolStripMenuItem.PerformClick()
            Assert.InRange(Field(Of Single())(f, "Availability")(1), 106.5!, 107.3!)
        Finally
            f.Close()
        End Try
    End Sub
#End Region

End Class
