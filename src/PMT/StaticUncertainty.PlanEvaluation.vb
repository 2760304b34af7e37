' Evaluates a production plan by walking through the demand items, computing cumulative demand and
' a loss value per item, and writing per-period results into ResultGrid. BewerteProduktionsPlan is
' the entry point: when Scale is below 1 it hands off entirely to the random-yield variant,
' otherwise it uses Price alone as the spread. Both variants share the form's arrays, Gradient,
' Accumulator and MarginalCost, and both start from the total in row 1 of FourthColumn. Production
' for an item is the loss against its own capacity minus the loss against the previous capacity.
' Leaving the period box resizes both grids and calls Reset.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class StaticUncertainty
    Inherits Form

#Region "Declarations"
    ''' <summary>
    ''' Set from the BetaTarget text when the betaziel control loses focus.
    ''' </summary>
    Private BetaValue As Double
#End Region

    ''' <summary>
    ''' Random-yield evaluation: each amount contributes Amounts*Scale as expected value and
    ''' Amounts*Scale*(1-Scale) as variance, for example Amounts 100 and Scale 0.9 give 90 and 9.
    ''' </summary>
    Public Sub BewerteProduktionsplanmitRandomYield()
        Dim k As Integer
        Dim i As Integer
        Dim standardabweichung As Double
        Dim standardabweichungVorher As Double
        Dim zelle As CellRange
        Dim Zeile As Integer

        MarginalCost = 0
        Accumulator = 0

        ' The recurrences read index i-1, so clearing keeps slot 0 and results of an earlier run
        ' out of the running sums.
        Array.Clear(CumulativeDemand, 0, CumulativeDemand.Length)
        Array.Clear(Adjustments, 0, Adjustments.Length)
        Array.Clear(Production, 0, Production.Length)
        Array.Clear(Buffer, 0, Buffer.Length)
        Array.Clear(MarginalCosts, 0, MarginalCosts.Length)
        Array.Clear(Buffer2, 0, MarginalCosts.Length)
        Array.Clear(CumulativeProduction, 0, MarginalCosts.Length)

        ' Sized 0 to 50, matching the upper limit of 50 periods enforced when the period box is
        ' left.
        Dim erwartungswert(50) As Double
        Dim varianz(50) As Double
        Dim varianzCum(50) As Double

        ' Text in row 1 that cannot be converted, including an empty cell, makes the starting
        ' total 0.
        Try
            _runningTotal = CDbl(CStr(ResultGrid(1, FourthColumn)))
        Catch ex As Exception
            _runningTotal = 0
        End Try

        ' Segment k covers indices Offsets(k) through Offsets(k+1)-1; i keeps counting across
        ' segments, so the cumulative arrays carry over between them.
        For k = 1 To LastPeriod
            For i = Offsets(k) To Offsets(k + 1) - 1
                erwartungswert(i) = Amounts(i) * Scale
                varianz(i) = Amounts(i) * Scale * (1 - Scale)
                varianzCum(i) = varianzCum(i - 1) + varianz(i)
                CumulativeDemand(i) = CumulativeDemand(i - 1) + erwartungswert(i)

                ' The spread combines Price(i) with the accumulated yield variance, for example
                ' Price 3 and varianzCum 16 give 5.
                standardabweichung = (Price(i) ^ 2 + varianzCum(i)) ^ 0.5
                Gradient = (CumulativeDemand(i) - Capacity(i) + _runningTotal) / standardabweichung
                Accumulator = NormalLoss(Gradient) * standardabweichung
                Buffer2(i) = Accumulator

                ' Same calculation against the previous item's capacity and price, but with the
                ' current cumulative demand and variance; the difference of the two losses becomes
                ' Production(i).
                standardabweichungVorher = (Price(i - 1) ^ 2 + varianzCum(i)) ^ 0.5
                Gradient = (CumulativeDemand(i) - Capacity(i - 1) + _runningTotal) / standardabweichungVorher
                MarginalCosts(i) = NormalLoss(Gradient) * standardabweichungVorher
                MarginalCost = MarginalCosts(i)

                ' A nonzero Visited entry restarts Buffer at this item's production instead of
                ' adding to the previous Buffer; Production is computed the same way in both
                ' branches.
                If Visited(i) <> 0 Then
                    Production(i) = Accumulator - MarginalCost
                    Buffer(i) = Production(i)
                Else
                    Production(i) = Accumulator - MarginalCost
                    Buffer(i) = Buffer(i - 1) + Production(i)
                End If

                CumulativeProduction(i) = CumulativeProduction(i - 1) + Production(i)

                ' The Else branch is reached only when Price(i) is at most 0 and Scale is at least
                ' 1. Example: cumulative demand 90, capacity 100, starting total 0 and loss 2 give
                ' Max(0, -8) = 0.
                If Price(i) > 0 Or Scale < 1 Then
                    Gradient = (CumulativeDemand(i) - Capacity(i) + _runningTotal) / standardabweichung
                    Adjustments(i) = Math.Max(0, CumulativeDemand(i) - Capacity(i) + _runningTotal + NormalLoss(Gradient) * standardabweichung)
                Else
                    Adjustments(i) = Math.Max(CumulativeDemand(i) - Capacity(i) + _runningTotal, 0)
                End If
            Next
        Next

        ' Period i is written to grid row i+1, because row 1 holds the starting total.
        Zeile = 1
        For i = 1 To PeriodCount
            Zeile = Zeile + 1
            ResultGrid(Zeile, FourthColumn) = Format(Adjustments(i), GetResource(5492))
            ResultGrid(Zeile, StockColumn) = Format(Buffer2(i), GetResource(5492))
            ResultGrid(Zeile, ProductionColumn) = Format(Production(i), GetResource(5492))

            ' 1 - Buffer/Allocations, for example Buffer 20 and Allocations 80 give 0.75; a zero
            ' or negative denominator shows resource text 33012 instead of dividing.
            If IsEnabled Then
                If Allocations(i) > 0 Then
                    ResultGrid(Zeile, NoteColumn) = Format(1 - Buffer(i) / Allocations(i), GetResource(5492))
                Else
                    ResultGrid(Zeile, NoteColumn) = GetResource(33012)
                End If
                zelle = ResultGrid.GetCellRange(Zeile, NoteColumn, Zeile, NoteColumn)
                zelle.StyleNew.BackColor = Color.White
            Else
                If Capacity(i) > 0 Then
                    ResultGrid(Zeile, NoteColumn) = Format(1 - CumulativeProduction(i) / Capacity(i), GetResource(5492))
                Else
                    ResultGrid(Zeile, NoteColumn) = GetResource(33012)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' With Scale below 1 the random-yield method does all the work; otherwise the spread is Price
    ''' alone and no yield variance is added.
    ''' </summary>
    Public Sub BewerteProduktionsPlan()
        Dim i As Integer
        Dim k As Integer
        Dim Zeile As Integer
        Dim zelle As CellRange

        If Scale < 1 Then
            BewerteProduktionsplanmitRandomYield()
        Else
            Array.Clear(CumulativeDemand, 0, CumulativeDemand.Length)
            Array.Clear(Adjustments, 0, Adjustments.Length)
            Array.Clear(Production, 0, Production.Length)
            Array.Clear(Buffer, 0, Buffer.Length)
            Array.Clear(CumulativeProduction, 0, CumulativeProduction.Length)

            Try
                _runningTotal = CDbl(CStr(ResultGrid(1, FourthColumn)))
            Catch ex As Exception
                _runningTotal = 0
            End Try

            For k = 1 To LastPeriod
                For i = Offsets(k) To Offsets(k + 1) - 1
                    CumulativeDemand(i) = CumulativeDemand(i - 1) + Amounts(i)

                    ' With no spread the loss is the plain shortfall -Min(0, x): cumulative demand
                    ' 40, capacity 50 and total 0 give x = -10 and Accumulator 10.
                    If Price(i) > 0 Then
                        Gradient = (CumulativeDemand(i) - Capacity(i) + _runningTotal) / Price(i)
                        Accumulator = NormalLoss(Gradient) * Price(i)
                    Else
                        Accumulator = -Math.Min(0, CumulativeDemand(i) - Capacity(i) + _runningTotal)
                    End If
                    Buffer2(i) = Accumulator

                    ' The first item has no previous capacity, so the previous-capacity term is
                    ' left out of the shortfall.
                    If i = 1 Then
                        MarginalCost = -Math.Min(0, CumulativeDemand(i) + _runningTotal)
                    Else
                        If Price(i - 1) > 0 Then
                            Gradient = (CumulativeDemand(i) - Capacity(i - 1) + _runningTotal) / Price(i - 1)
                            MarginalCost = NormalLoss(Gradient) * Price(i - 1)
                        Else
                            MarginalCost = -Math.Min(0, CumulativeDemand(i) - Capacity(i - 1) + _runningTotal)
                        End If
                    End If
                    MarginalCosts(i) = MarginalCost

                    If Visited(i) <> 0 Then
                        Production(i) = Accumulator - MarginalCost
                        Buffer(i) = Production(i)
                    Else
                        Production(i) = Accumulator - MarginalCost
                        Buffer(i) = Buffer(i - 1) + Production(i)
                    End If

                    ' Unlike the random-yield variant, Adjustments here is not clamped at zero and
                    ' can go negative.
                    If Price(i) > 0 Then
                        Gradient = (CumulativeDemand(i) - Capacity(i) + _runningTotal) / Price(i)
                        Adjustments(i) = CumulativeDemand(i) - Capacity(i) + _runningTotal + NormalLoss(Gradient) * Price(i)
                    Else
                        Adjustments(i) = CumulativeDemand(i) - Capacity(i) + _runningTotal
                    End If
                Next
            Next

            Zeile = 1
            For i = 1 To PeriodCount
                Zeile = Zeile + 1
                ResultGrid(Zeile, FourthColumn) = Format(Adjustments(i), GetResource(5492))
                ResultGrid(Zeile, StockColumn) = Format(Buffer2(i), GetResource(5492))
                ResultGrid(Zeile, ProductionColumn) = Format(Production(i), GetResource(5492))

                If IsEnabled Then
                    If Allocations(i) > 0 Then
                        ResultGrid(Zeile, NoteColumn) = Format(1 - Buffer(i) / Allocations(i), GetResource(5492))
                    Else
                        ResultGrid(Zeile, NoteColumn) = GetResource(33012)
                    End If
                    zelle = ResultGrid.GetCellRange(Zeile, NoteColumn, Zeile, NoteColumn)
                    zelle.StyleNew.BackColor = Color.White
                Else
                    ' CumulativeProduction is only accumulated when IsEnabled is off; otherwise it
                    ' stays zero from the clearing above.
                    CumulativeProduction(i) = CumulativeProduction(i - 1) + Production(i)
                    If Capacity(i) > 0 Then
                        ResultGrid(Zeile, NoteColumn) = Format(1 - CumulativeProduction(i) / Capacity(i), GetResource(5492))
                    Else
                        ResultGrid(Zeile, NoteColumn) = GetResource(33012)
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Period counts outside 1 to 50 only reset the box text and leave the grids unchanged.
    ''' </summary>
    Private Sub RefreshResults(sender As Object, e As EventArgs) Handles NPbox.Leave

        ' Non-numeric text puts the current count back into the box.
        Try
            PeriodCount = CInt(NpBox.Text)
        Catch ex As Exception
            NpBox.Text = CStr(PeriodCount)
            Exit Sub
        End Try

        If PeriodCount < 1 Then
            StoreHelperValue(NpBox, 1, GetResource(6828))
            NpBox.Text = GetResource(5342)
            Exit Sub
        ElseIf PeriodCount > 50 Then
            PersistHelperValue(NpBox, 50, GetResource(6828))
            NpBox.Text = 50.ToString
            Exit Sub
        End If

        ' Period results go to rows 2 through PeriodCount+1, which fit inside PeriodCount+3 rows;
        ' InputGrid gets 11 rows beyond one per period plus one.
        ResultGrid.Rows.Count = PeriodCount + 3
        InputGrid.Cols.Count = SelectedIndex
        InputGrid.Rows.Count = PeriodCount + 1 + 11
        AutoFitGridColumns(Nothing, Nothing)
        ' Reset runs only after both grids have their new sizes.
        Reset()
        TabControl1.SelectedIndex = 0

    End Sub

    Private Sub OnNoOpEvent(sender As Object, e As EventArgs)
    End Sub

    Private Sub OnBetaTargetLeave(sender As Object, e As EventArgs) Handles betaziel.Leave
        BetaValue = CDbl(BetaTarget.Text)
        TabControl1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' ExpectedValue changes only when focus leaves the box, not while typing.
    ''' </summary>
    Private Sub OnTargetChanged(sender As Object, e As EventArgs) Handles sbox.Leave
        ExpectedValue = CDbl(SafetyBox.Text)
    End Sub

End Class

End Namespace
