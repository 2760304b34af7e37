' Computes order quantities under static uncertainty so that a target service level is met.
' FindeSicherheitsbestand searches one range of periods and returns the amount above that range's
' total demand. FindeProduktionsPlan repeats the same search for each range given by Offsets and
' leaves the results in shared class arrays. Both build running sums, place one quantity at the
' first period of a range, then correct it in a loop until the measured level lies within 0.00001
' of ServiceLevel. FindeSicherheitsbestand rebuilds Capacity, Price and Allocations itself, while
' FindeProduktionsPlan reads them and Visited as already filled.
Namespace PMT
    Partial Public Class StaticUncertainty
        Inherits Form

        ''' <summary>
        ''' Target level both search loops aim for; a computed level within 0.00001 of it ends the
        ''' loop.
        ''' </summary>
        Private ServiceLevel As Double

#Region "Sicherheitsbestand"

        ''' <summary>
        ''' Returns Amounts(start) minus the total BaseValues over start..ziel, or 0 when Ratio is
        ''' not positive. start must be at least 1 because every running sum reads index i - 1.
        ''' </summary>
        Public Function FindeSicherheitsbestand(start As Integer, ziel As Integer) As Double
            Dim result As Double
            Dim i, t As Integer
            Dim level, delta As Double

            ' Arrays are zeroed over their full length, so every running sum below starts from 0
            ' at start - 1 and counts only periods start..ziel.
            ClearArrayRange(Amounts, 0, Amounts.Length)
            ClearArrayRange(Visited, 0, Amounts.Length)
            ClearArrayRange(CumulativeDemand, 0, CumulativeDemand.Length)
            ClearArrayRange(Adjustments, 0, Adjustments.Length)
            ClearArrayRange(Production, 0, Production.Length)
            ClearArrayRange(CumulativeProduction, 0, CumulativeProduction.Length)
            ClearArrayRange(Capacity, 0, Capacity.Length)
            ClearArrayRange(AdjustedValues, 0, AdjustedValues.Length)
            ClearArrayRange(Allocations, 0, Allocations.Length)

            ' Marking start makes Buffer restart there instead of adding onto the period before.
            Visited(start) = 1
            Allocations(ziel) = 0

            For i = start To ziel
                ' Capacity and Allocations both become running totals of BaseValues from start,
                ' e.g. BaseValues 100 and 200 give 100 then 300.
                Capacity(i) = Capacity(i - 1) + BaseValues(i)
                AdjustedValues(i) = AdjustedValues(i - 1) + PowerValue(Capacities(i), 2)
                Price(i) = SquareRootValue(AdjustedValues(i))
                Allocations(i) = Allocations(i - 1) + BaseValues(i)
            Next i

            ' Ratio compares Price with demand at start; with no positive demand it falls back to
            ' 1 so the search still runs.
            If Capacity(start) > 0 Then
                Ratio = Price(start) / Capacity(start)
            Else
                Ratio = 1
            End If

            ' A non-positive Ratio skips the search and leaves result at 0. Otherwise the first
            ' guess is demand raised by half the Ratio, e.g. Ratio 0.2 and Allocations(ziel) 500
            ' give 1.1 * 500 = 550.
            If Ratio > 0 Then
                ' Startwert ermitteln
                Amounts(start) = (1 + Ratio / 2) * Allocations(ziel)
                ' With no demand in the first period the guess is replaced: a negative
                ' _runningTotal is covered exactly when nothing was ordered before, otherwise
                ' nothing is ordered.
                If BaseValues(start) = 0 Then
                    If _runningTotal < 0 Then
                        If CumulativeDemand(start - 1) = 0 Then
                            Amounts(start) = -_runningTotal
                        End If
                    Else
                        Amounts(start) = 0
                    End If
                End If

                ' Each pass recomputes the whole range from the current Amounts(start); only that
                ' entry changes between passes, all later Amounts stay 0.
                Do
                    For t = start To ziel
                        CumulativeDemand(t) = CumulativeDemand(t - 1) + Amounts(t)

                        ' Accumulator is the loss term at the end of period t: NormalLoss of the
                        ' gap divided by Price, scaled back by Price, or the plain shortfall from
                        ' MinValue when Price is 0.
                        If Price(t) > 0 Then
                            Gradient = (CumulativeDemand(t) - Capacity(t) + _runningTotal) / Price(t)
                            Accumulator = NormalLoss(Gradient) * Price(t)
                            Buffer2(t) = Accumulator
                        Else
                            Accumulator = -MinValue(0, CumulativeDemand(t) - Capacity(t) + _runningTotal)
                            Buffer2(t) = Accumulator
                        End If

                        ' MarginalCost is the same term measured against the previous period's
                        ' Capacity and Price; at start nothing precedes it, so only the shortfall
                        ' of CumulativeDemand plus _runningTotal counts.
                        If t = start Then
                            MarginalCost = -MinValue(0, CumulativeDemand(t) + _runningTotal)
                        ElseIf Price(t - 1) > 0 Then
                            Gradient = (CumulativeDemand(t) - Capacity(t - 1) + _runningTotal) / Price(t - 1)
                            MarginalCost = NormalLoss(Gradient) * Price(t - 1)
                        Else
                            MarginalCost = -MinValue(0, CumulativeDemand(t) - Capacity(t - 1) + _runningTotal)
                        End If

                        MarginalCosts(t) = MarginalCost

                        ' Production(t) is the loss added during period t; Buffer sums it from the
                        ' last marked period, while CumulativeProduction sums it without
                        ' restarting.
                        If Visited(t) = 0 Then
                            Production(t) = Accumulator - MarginalCost
                            Buffer(t) = Buffer(t - 1) + Production(t)
                        Else
                            Production(t) = Accumulator - MarginalCost
                            Buffer(t) = Production(t)
                        End If

                        CumulativeProduction(t) = CumulativeProduction(t - 1) + Production(t)

                        ' Adjustments holds the gap plus its loss term, or the plain gap when
                        ' Price is 0.
                        If Price(t) > 0 Then
                            Gradient = (CumulativeDemand(t) - Capacity(t) + _runningTotal) / Price(t)
                            Adjustments(t) = CumulativeDemand(t) - Capacity(t) + _runningTotal + NormalLoss(Gradient) * Price(t)
                        Else
                            Adjustments(t) = CumulativeDemand(t) - Capacity(t) + _runningTotal
                        End If
                    Next t

                    ' Servicegrad ermitteln
                    If Allocations(ziel) = 0 Then
                        ' Without demand in the range the target counts as met.
                        level = ServiceLevel
                    ElseIf IsEnabled Then
                        ' e.g. Buffer 25 over Allocations 500 gives level 0.95.
                        level = 1 - Buffer(ziel) / Allocations(ziel)
                    Else
                        ' Here Capacity(ziel) equals Allocations(ziel), since both sum the same
                        ' BaseValues from start.
                        level = 1 - CumulativeProduction(ziel) / Capacity(ziel)
                    End If

                    If AbsoluteValue(level - ServiceLevel) > 0.00001 Then
                        ' The step is the level gap times demand, e.g. target 0.95 and level 0.9
                        ' with demand 500 raise Amounts(start) by 25.
                        delta = (ServiceLevel - level) * Allocations(ziel)
                        Amounts(start) = Amounts(start) + delta
                        ' A quantity that would fall to zero or below is clamped to 0, the plan is
                        ' evaluated by BewerteProduktionsPlan, and the search stops without
                        ' reaching the target.
                        If Amounts(start) <= 0 Then
                            Amounts(start) = 0
                            BewerteProduktionsPlan()
                            Exit Do
                        End If
                    Else
                        Exit Do
                    End If
                Loop

                ' The safety stock is what the found quantity holds above the range's total
                ' demand.
                result = Amounts(start) - Allocations(ziel)
            End If

            Return result
        End Function

        ''' <summary>
        ''' Range a spans Offsets(a) to Offsets(a + 1) - 1, so Offsets needs LastPeriod + 1 entries
        ''' and Offsets(1) must be at least 1.
        ''' </summary>
        Public Sub FindeProduktionsPlan()
            Dim a, t, startIdx, endIdx As Integer
            Dim level, delta, offset As Double

            ' Scale below 1 hands the whole work to FindeProduktionsPlanmitRandomYield.
            If Scale < 1 Then
                FindeProduktionsPlanmitRandomYield()
                Exit Sub
            End If

            MarginalCost = 0
            Accumulator = 0

            ' CumulativeDemand is cleared once before the range loop, so it keeps running across
            ' all ranges; Capacity, Price, Allocations and Visited are not cleared and must be
            ' filled before the call.
            ClearArrayRange(Amounts, 0, Amounts.Length)
            ClearArrayRange(CumulativeDemand, 0, CumulativeDemand.Length)
            ClearArrayRange(Adjustments, 0, Adjustments.Length)
            ClearArrayRange(Production, 0, Production.Length)
            ClearArrayRange(AmountsSnapshot, 0, AmountsSnapshot.Length)
            ClearArrayRange(CumulativeProduction, 0, CumulativeProduction.Length)

            For a = 1 To LastPeriod
                startIdx = Offsets(a)
                endIdx = Offsets(a + 1) - 1

                If Capacity(startIdx) > 0 Then
                    Ratio = Price(startIdx) / Capacity(startIdx)
                Else
                    Ratio = 1
                End If

                If Ratio > 0 Then
                    ' Same first guess and search as in FindeSicherheitsbestand, scaled by
                    ' Allocations(endIdx).
                    Amounts(startIdx) = (1 + Ratio / 2) * Allocations(endIdx)
                    If BaseValues(startIdx) = 0 Then
                        If _runningTotal < 0 Then
                            ' Only when earlier ranges ordered nothing does
                            ' CumulativeDemand(startIdx - 1) stay 0 and the negative _runningTotal
                            ' get covered.
                            If CumulativeDemand(startIdx - 1) = 0 Then
                                Amounts(startIdx) = -_runningTotal
                            End If
                        Else
                            Amounts(startIdx) = 0
                        End If
                    End If

                    Do
                        For t = startIdx To endIdx
                            CumulativeDemand(t) = CumulativeDemand(t - 1) + Amounts(t)

                            If Price(t) > 0 Then
                                Gradient = (CumulativeDemand(t) - Capacity(t) + _runningTotal) / Price(t)
                                Accumulator = NormalLoss(Gradient) * Price(t)
                                Buffer2(t) = Accumulator
                            Else
                                Accumulator = -MinValue(0, CumulativeDemand(t) - Capacity(t) + _runningTotal)
                                Buffer2(t) = Accumulator
                            End If

                            ' Only period 1 drops the previous period; at the first period of a
                            ' later range MarginalCost uses the last Capacity and Price of the
                            ' range before.
                            If t = 1 Then
                                MarginalCost = -MinValue(0, CumulativeDemand(t) + _runningTotal)
                            ElseIf Price(t - 1) > 0 Then
                                Gradient = (CumulativeDemand(t) - Capacity(t - 1) + _runningTotal) / Price(t - 1)
                                MarginalCost = NormalLoss(Gradient) * Price(t - 1)
                            Else
                                MarginalCost = -MinValue(0, CumulativeDemand(t) - Capacity(t - 1) + _runningTotal)
                            End If

                            MarginalCosts(t) = MarginalCost

                            ' Buffer restarts only where Visited was set before this call.
                            If Visited(t) = 0 Then
                                Production(t) = Accumulator - MarginalCost
                                Buffer(t) = Buffer(t - 1) + Production(t)
                            Else
                                Production(t) = Accumulator - MarginalCost
                                Buffer(t) = Production(t)
                            End If

                            CumulativeProduction(t) = CumulativeProduction(t - 1) + Production(t)

                            If Price(t) > 0 Then
                                Gradient = (CumulativeDemand(t) - Capacity(t) + _runningTotal) / Price(t)
                                Adjustments(t) = CumulativeDemand(t) - Capacity(t) + _runningTotal + NormalLoss(Gradient) * Price(t)
                            Else
                                Adjustments(t) = CumulativeDemand(t) - Capacity(t) + _runningTotal
                            End If
                        Next t

                        ' Servicegrad ermitteln
                        If Allocations(endIdx) = 0 Then
                            level = ServiceLevel
                        ElseIf IsEnabled Then
                            level = 1 - Buffer(endIdx) / Allocations(endIdx)
                        Else
                            level = 1 - CumulativeProduction(endIdx) / Capacity(endIdx)
                        End If

                        If AbsoluteValue(level - ServiceLevel) > 0.00001 Then
                            delta = (ServiceLevel - level) * Allocations(endIdx)
                            Amounts(startIdx) = Amounts(startIdx) + delta
                            If Amounts(startIdx) <= 0 Then
                                Amounts(startIdx) = 0
                                BewerteProduktionsPlan()
                                Exit Do
                            End If
                        Else
                            Exit Do
                        End If
                    Loop
                Else
                    ' Without uncertainty the range gets exactly its demand as the Capacity
                    ' difference across it, e.g. 300 - 100 = 200; in the first range a
                    ' _runningTotal of -30 adds 30, giving 230.
                    Amounts(startIdx) = Capacity(endIdx) - Capacity(startIdx - 1)
                    If startIdx = 1 Then
                        offset = 0
                        If _runningTotal < 0 Then
                            offset = -_runningTotal
                        End If
                        Amounts(startIdx) = Amounts(startIdx) + offset
                    End If

                    ' Only the plain running sums are written here, so Production and
                    ' CumulativeProduction stay 0 for this range.
                    For t = startIdx To endIdx
                        CumulativeDemand(t) = CumulativeDemand(t - 1) + Amounts(t)
                        Adjustments(t) = CumulativeDemand(t) - Capacity(t) + _runningTotal
                    Next t
                End If
            Next a
        End Sub

#End Region

    End Class
End Namespace
