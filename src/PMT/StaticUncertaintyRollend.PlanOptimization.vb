' Turns per-period demand and deviation entries into a production plan and writes its figures to a
' grid. Optimieren reads the parameters, builds cumulative demand, variance and standard
' deviation, runs Dijkstra and marks the periods its predecessor chain reaches.
' FindeProduktionsPlan then fits the first availability of each LinkIndex block until the block
' reaches CostFactor, and BewerteProduktionsPlan re-evaluates the current availabilities and fills
' columns 7 to 9. Both plan methods divide by StandardDeviation and CumulativeDemand, so
' Optimieren must run first. They also share the Margin, Gradient and Reserve fields as scratch
' values for the current period.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class StaticUncertaintyRollend
    Inherits Form

    ''' <summary>
    ''' Shadows the form's Margin property with a Single that holds the current period's loss term
    ''' during plan evaluation.
    ''' </summary>
    Private Shadows Margin As Single

    Public Sub Optimieren()
        Dim previous, period As Integer

        StatusLabel.Text = Nothing
        CostFactor = CSng(betaTarget.Text)
        ' CInt rounds a decimal entry, so "12.6" gives 13 periods.
        _periodCount = CInt(CSng(npBox.Text))
        SafetyFactor = CSng(cvBox.Text)
        Budget = CSng(sBox.Text)
        MaxCapacity = CSng(hBox.Text)
        _startIndex = CInt(tbStart.Text)
        EndPeriod = CInt(tbEnde.Text)

        Array.Clear(_costMatrix, 0, _costMatrix.Length)
        Array.Clear(CumulativeDemand, 0, CumulativeDemand.Length)
        Array.Clear(CumulativeVariance, 0, CumulativeDemand.Length)
        ' Index 0 is the zero base, so the period-1 recurrence has a predecessor to read.
        CumulativeDemand(0) = 0
        CumulativeVariance(0) = 0

        ' Variances add, not deviations: demands 10 and 20 with deviations 3 and 4 give
        ' CumulativeDemand 10 and 30, CumulativeVariance 9 and 25, and StandardDeviation 3 and 5.
        For period = 1 To _periodCount
            'kumulierter Bedarf am Ende der einzelnen Zeitscheiben
            CumulativeDemand(period) = CumulativeDemand(period - 1) + Demand(period)
            CumulativeVariance(period) = CSng(CumulativeVariance(period - 1) + Deviation(period) ^ 2)
            StandardDeviation(period) = CSng(Math.Sqrt(CumulativeVariance(period)))
        Next period

        Dijkstra(1)

        Array.Clear(ChangeFlags, 0, ChangeFlags.Length)
        ' Follows predecessor links back from the virtual node _periodCount+1 until index 0. For
        ' example, PeriodIndex(n+1)=7, PeriodIndex(7)=3 and PeriodIndex(3)=0 flag periods 7 and 3,
        ' where CumulativeCost later restarts.
        period = PeriodIndex(_periodCount + 1)
        While period > 0
            ChangeFlags(period) = 1
            previous = period
            period = PeriodIndex(previous)
        End While

        ' RunCalculation is invoked like an event handler and sees the ChangeFlags just set.
        RunCalculation(Nothing, Nothing)
        StatusLabel.Text = Localization.SharedState.f8kBtcvNAIE & "" & Format(Schedule(_periodCount + 1), "")
    End Sub

    Public Sub FindeProduktionsPlan()
        Dim block, firstPeriod, lastPeriod, period As Integer
        Dim achieved, correction, variation As Single

        Reserve = 0
        Array.Clear(Availability, 0, Availability.Length)
        Array.Clear(Target, 0, Target.Length)
        Array.Clear(Deficit, 0, Deficit.Length)
        Array.Clear(Cost, 0, Cost.Length)
        Penalty = CSng(in0Box.Text)
        Try
            Target(_startIndex - 1) = Penalty
        Catch ex As Exception
            Target(_startIndex - 1) = 0
        End Try

        ' Block b covers LinkIndex(b) through LinkIndex(b+1)-1, so LinkIndex needs Horizon+1
        ' entries.
        For block = 1 To Horizon
            firstPeriod = LinkIndex(block)
            lastPeriod = LinkIndex(block + 1) - 1
            ' The starting guess scales the block's last capacity by 1 plus half the coefficient
            ' of variation: a deviation of 3 on a cumulative demand of 10 gives 0.3, so the factor
            ' is 1.15.
            variation = StandardDeviation(firstPeriod) / CumulativeDemand(firstPeriod)
            Availability(firstPeriod) = (1 + variation / 2) * Capacity(lastPeriod)
            ' Each pass recomputes the whole block, and only Availability(firstPeriod) changes
            ' between passes. The loop has no pass limit and ends only when the tolerance is met.
            Do
                For period = firstPeriod To lastPeriod
                    Target(period) = Target(period - 1) + Availability(period)
                    Gradient = (Target(period) - CumulativeDemand(period)) / StandardDeviation(period)
                    Margin = CSng(NormalLoss(Gradient)) * StandardDeviation(period)
                    Surplus(period) = Margin
                    ' Slack uses the previous period's cumulative demand and deviation, and it is
                    ' zero at the block's first period.
                    If period > firstPeriod Then
                        Gradient = (Target(period) - CumulativeDemand(period - 1)) / StandardDeviation(period - 1)
                        Slack(period) = CSng(NormalLoss(Gradient)) * StandardDeviation(period - 1)
                        Reserve = Slack(period)
                    Else
                        Slack(period) = 0
                        Reserve = Slack(period)
                    End If
                    ' Both branches compute the same cost, but a flagged period starts
                    ' CumulativeCost again from its own cost instead of adding to its
                    ' predecessor's.
                    If ChangeFlags(period) = 0 Then
                        Cost(period) = Margin - Reserve
                        CumulativeCost(period) = CumulativeCost(period - 1) + Cost(period)
                    Else
                        Cost(period) = Margin - Reserve
                        CumulativeCost(period) = Cost(period)
                    End If
                    Gradient = (Target(period) - CumulativeDemand(period)) / StandardDeviation(period)
                    Deficit(period) = Target(period) - CumulativeDemand(period) + CSng(NormalLoss(Gradient)) * StandardDeviation(period)
                Next period
                ' If CostFactor is 0.95, achieved is 0.90 and Capacity is 200, the correction adds
                ' 10 to the first availability before the next pass.
                achieved = 1 - CumulativeCost(lastPeriod) / Capacity(lastPeriod)
                If Math.Abs(achieved - CostFactor) > 0.00001 Then
                    correction = (CostFactor - achieved) * Capacity(lastPeriod)
                    Availability(firstPeriod) = Availability(firstPeriod) + correction
                Else
                    Exit Do
                End If
            Loop
        Next block
    End Sub

    ''' <summary>
    ''' Runs the same per-period evaluation as FindeProduktionsPlan but keeps the availabilities
    ''' fixed, and restarts CumulativeCost from zero.
    ''' </summary>
    Public Sub BewerteProduktionsPlan()
        Dim block, period As Integer
        Dim cellRange As CellRange

        Reserve = 0
        Array.Clear(Target, 0, Target.Length)
        Array.Clear(Deficit, 0, Deficit.Length)
        Array.Clear(Cost, 0, Cost.Length)
        Array.Clear(CumulativeCost, 0, CumulativeCost.Length)

        For block = 1 To Horizon
            For period = LinkIndex(block) To LinkIndex(block + 1) - 1
                Target(period) = Target(period - 1) + Availability(period)
                Gradient = (Target(period) - CumulativeDemand(period)) / StandardDeviation(period)
                Margin = CSng(NormalLoss(Gradient)) * StandardDeviation(period)
                Surplus(period) = Margin
                ' Here Slack is zeroed only for period 1 rather than at the start of each block.
                If period > 1 Then
                    Gradient = (Target(period) - CumulativeDemand(period - 1)) / StandardDeviation(period - 1)
                    Slack(period) = CSng(NormalLoss(Gradient)) * StandardDeviation(period - 1)
                    Reserve = Slack(period)
                Else
                    Slack(period) = 0
                    Reserve = Slack(period)
                End If
                If ChangeFlags(period) = 0 Then
                    Cost(period) = Margin - Reserve
                    CumulativeCost(period) = CumulativeCost(period - 1) + Cost(period)
                Else
                    Cost(period) = Margin - Reserve
                    CumulativeCost(period) = Cost(period)
                End If
                Gradient = (Target(period) - CumulativeDemand(period)) / StandardDeviation(period)
                Deficit(period) = Target(period) - CumulativeDemand(period) + CSng(NormalLoss(Gradient)) * StandardDeviation(period)
            Next period
        Next block

        For period = _startIndex To EndPeriod
            C1FlexGrid1(period, 7) = Format(Deficit(period), "")
            C1FlexGrid1(period, 8) = Format(Cost(period), "")
            C1FlexGrid1(period, 9) = Format(1 - CumulativeCost(period) / Capacity(period), "")
            ' A green column-9 cell marks the end of a block, where the next period is flagged or
            ' the last period is reached. The check reads ChangeFlags(EndPeriod+1).
            If ChangeFlags(period + 1) = 1 Or period = _periodCount Then
                cellRange = C1FlexGrid1.GetCellRange(period, 9, period, 9)
                cellRange.StyleNew.BackColor = Color.LightGreen
            Else
                cellRange = C1FlexGrid1.GetCellRange(period, 9, period, 9)
                cellRange.StyleNew.BackColor = Color.White
            End If
        Next period
    End Sub

    Private Sub RefreshGrid(sender As System.Object, e As System.EventArgs) Handles NPbox.Leave
        Dim row As Integer

        ' Val yields 0 for non-numeric text, which takes the lower-bound branch.
        _periodCount = CInt(Val(npBox.Text))
        If _periodCount >= 1 Then
            If _periodCount <= 50 Then
                ' The first grid has one header row plus one row per period, and the second grid
                ' has 10 extra rows.
                C1FlexGrid1.Rows.Count = _periodCount + 1
                C1FlexGrid2.Cols.Count = 7
                C1FlexGrid2.Rows.Count = _periodCount + 11
                ResizeGridColumns(Nothing, Nothing)
                For row = 1 To _periodCount
                    C1FlexGrid1(row, 0) = Format(row, "")
                Next row
                TabControl1.SelectedIndex = 0
            Else
                SetItemOnTarget(npBox, 50, "")
            End If
        Else
            SetItemAt(npBox, 1, "")
        End If
    End Sub

    ''' <summary>
    ''' Each deviation is demand times the factor, so demand 40 with 0.25 gives 10 in column 2. A
    ''' factor of zero or less leaves the deviations unchanged. An exception inside the loop is
    ''' swallowed, and the rows already written stay updated.
    ''' </summary>
    Private Sub ComputeScaledDemand(sender As System.Object, e As System.EventArgs) Handles CVBox.Leave
        Dim period As Integer

        SafetyFactor = CSng(cvBox.Text)
        Try
            If SafetyFactor > 0 Then
                For period = 1 To _periodCount
                    Deviation(period) = Demand(period) * SafetyFactor
                    C1FlexGrid1(period, 2) = Format(Deviation(period), "")
                Next period
            End If
        Catch ex As Exception
        End Try
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub OnEmptyEventHandler(sender As System.Object, e As System.EventArgs)

    End Sub
End Class
End Namespace
