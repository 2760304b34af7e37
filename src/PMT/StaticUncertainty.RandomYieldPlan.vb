' Builds a production plan for a planning horizon in which part of each production amount is lost
' to random yield. Optimieren must run first. It reads the inputs from the form, builds running
' totals of BaseValues and Capacities, runs Dijkstra from a start period, and marks the periods on
' the resulting predecessor chain in Visited. FindeProduktionsPlanmitRandomYield then uses those
' totals and marks. For each block of periods, it repeatedly resizes the block's first amount
' until the block's computed fill rate matches BetaServiceLevel.
Namespace PMT
Partial Public Class StaticUncertainty
    Inherits Form

    ''' <summary>
    ''' Set only by Optimieren, so the second method depends on Optimieren having run. It serves as
    ''' both the convergence target and the fallback fill rate.
    ''' </summary>
    Private BetaServiceLevel As Double


    Public Sub Optimieren()

        Dim i As Integer
        Dim startPeriod As Integer
        Dim previous As Integer

        StatusLabel.Text = Nothing
        BetaServiceLevel = CDbl(BetaTargetBox.Text)
        PeriodCount = CInt(CDbl(NpBox.Text))
        Bound = CDbl(VariationBox.Text)
        ExpectedValue = CDbl(SafetyBox.Text)
        Factor = CDbl(HoldingCostBox.Text)

        Array.Clear(CostMatrix, 0, CostMatrix.Length)
        Array.Clear(Capacity, 0, Capacity.Length)
        Array.Clear(AdjustedValues, 0, Capacity.Length)
        Capacity(0) = 0
        AdjustedValues(0) = 0

        ' The running totals start from zero at index 0. Price(i) is the square root of the summed
        ' squares, so Capacities of 3 and 4 give Price(2) = 5.
        For i = 1 To PeriodCount
            Capacity(i) = Capacity(i - 1) + BaseValues(i)
            AdjustedValues(i) = AdjustedValues(i - 1) + Capacities(i) ^ 2
            Price(i) = Math.Sqrt(AdjustedValues(i))
        Next

        ' startPeriod stays -1 when the running total is non-negative and no period has a positive
        ' BaseValues entry.
        startPeriod = -1
        If _runningTotal < 0 Then
            startPeriod = 1
        Else
            For i = 1 To PeriodCount
                If BaseValues(i) > 0 Then
                    startPeriod = i
                    Exit For
                End If
            Next
        End If

        Dijkstra(startPeriod)

        ' Follows the predecessor chain backwards from node PeriodCount+1 and marks each node it
        ' reaches until an index of 0 or less ends the walk.
        Array.Clear(Visited, 0, Visited.Length)
        i = Indices(PeriodCount + 1)
        Do While i > 0
            Visited(i) = 1
            previous = i
            i = Indices(previous)
        Loop

        ComputeUncertaintyGrid(Nothing, Nothing)
        StatusLabel.Text = "" & "" & Format(Labels(PeriodCount + 1), "")

    End Sub

    Public Sub FindeProduktionsPlanmitRandomYield()

        Dim periodIndex As Integer
        Dim t As Integer
        Dim firstIndex As Integer
        Dim lastIndex As Integer
        Dim fillRate As Double
        Dim correction As Double
        Dim sigma As Double
        Dim sigmaPrevious As Double
        Dim meanShortfall As Double
        Dim varianceShortfall As Double

        MarginalCost = 0
        Accumulator = 0
        Array.Clear(Amounts, 0, Amounts.Length)
        Array.Clear(CumulativeDemand, 0, CumulativeDemand.Length)
        Array.Clear(Adjustments, 0, Adjustments.Length)
        Array.Clear(Production, 0, Production.Length)
        Array.Clear(AmountsSnapshot, 0, AmountsSnapshot.Length)
        Array.Clear(MarginalCosts, 0, MarginalCosts.Length)
        Array.Clear(Buffer2, 0, MarginalCosts.Length)
        Array.Clear(CumulativeProduction, 0, MarginalCosts.Length)
        ' These arrays hold indices 0 to 50. Index 0 stays zero, so the t-1 reads in the first
        ' block see empty totals.
        Dim demandMean(50) As Double
        Dim demandVariance(50) As Double
        Dim cumulativeVariance(50) As Double

        For periodIndex = 1 To LastPeriod
            firstIndex = Offsets(periodIndex)
            lastIndex = Offsets(periodIndex + 1) - 1

            If Capacity(firstIndex) > 0 Then
                Ratio = Price(firstIndex) / Capacity(firstIndex)
            Else
                Ratio = 1
            End If
            ' Ratio is the spread relative to the running total. For example, Price 20 and
            ' Capacity 100 give a Ratio of 0.2, which starts the amount at 1.1 times
            ' Allocations(lastIndex).
            Amounts(firstIndex) = (1 + Ratio / 2) * Allocations(lastIndex)

            ' When the very first period has nothing to cover but the running total is negative,
            ' the start amount becomes the mean yield plus three standard deviations of the
            ' yielded quantity.
            If BaseValues(firstIndex) = 0 AndAlso _runningTotal < 0 AndAlso CumulativeDemand(firstIndex - 1) = 0 Then
                meanShortfall = -_runningTotal * Scale
                varianceShortfall = -_runningTotal * Scale * (1 - Scale)
                Amounts(firstIndex) = meanShortfall + 3 * Math.Sqrt(varianceShortfall)
            End If

            ' The loop repeats until the fill rate is within 0.00001 of the target; it has no
            ' other exit.
            Do
                For t = firstIndex To lastIndex
                    demandMean(t) = Amounts(t) * Scale
                    demandVariance(t) = Amounts(t) * Scale * (1 - Scale)
                    cumulativeVariance(t) = cumulativeVariance(t - 1) + demandVariance(t)
                    CumulativeDemand(t) = CumulativeDemand(t - 1) + demandMean(t)

                    ' sigma combines the spread of the running totals with the accumulated yield
                    ' variance.
                    sigma = (Price(t) ^ 2 + cumulativeVariance(t)) ^ 0.5
                    Gradient = (CumulativeDemand(t) - Capacity(t) + _runningTotal) / sigma
                    Accumulator = NormalLoss(Gradient) * sigma
                    Buffer2(t) = Accumulator

                    ' This is the same loss computed against period t-1's totals. Production(t) is
                    ' the difference between the two losses.
                    sigmaPrevious = (Price(t - 1) ^ 2 + cumulativeVariance(t)) ^ 0.5
                    Gradient = (CumulativeDemand(t) - Capacity(t - 1) + _runningTotal) / sigmaPrevious
                    MarginalCosts(t) = NormalLoss(Gradient) * sigmaPrevious
                    MarginalCost = MarginalCosts(t)

                    ' Buffer restarts at each period marked in Visited and accumulates from the
                    ' previous period otherwise.
                    If Visited(t) <> 0 Then
                        Production(t) = Accumulator - MarginalCost
                        Buffer(t) = Production(t)
                    Else
                        Production(t) = Accumulator - MarginalCost
                        Buffer(t) = Buffer(t - 1) + Production(t)
                    End If

                    CumulativeProduction(t) = CumulativeProduction(t - 1) + Production(t)
                    Gradient = (CumulativeDemand(t) - Capacity(t) + _runningTotal) / sigma
                    Adjustments(t) = Math.Max(0, CumulativeDemand(t) - Capacity(t) + _runningTotal + NormalLoss(Gradient) * sigma)
                Next

                If IsEnabled Then
                    If Allocations(lastIndex) > 0 Then
                        fillRate = 1 - Buffer(lastIndex) / Allocations(lastIndex)
                    Else
                        fillRate = BetaServiceLevel
                    End If
                Else
                    If Capacity(lastIndex) > 0 Then
                        fillRate = 1 - CumulativeProduction(lastIndex) / Capacity(lastIndex)
                    Else
                        fillRate = BetaServiceLevel
                    End If
                End If

                ' Only the block's first amount is corrected. For example, a target of 0.95, a
                ' fill rate of 0.90 and Allocations of 200 add 10 to it.
                If Math.Abs(fillRate - BetaServiceLevel) > 0.00001 Then
                    correction = (BetaServiceLevel - fillRate) * Allocations(lastIndex)
                    Amounts(firstIndex) = Amounts(firstIndex) + correction
                Else
                    Exit Do
                End If
            Loop
        Next

    End Sub

End Class
End Namespace
