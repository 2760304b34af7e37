' Computes per-period order quantities for one row into the shared _resultCache.
' FillCumulativeTable places an order only when earlier orders no longer cover the cumulative
' amounts in _minimumCostTable. RunRecurrence instead searches, period by period, for the cheapest
' start period to cover each run of _periodCosts, then writes the chosen orders back. NamenInit
' fills 30 label texts.
Namespace PMT
Partial Public Class DISPOSTF
    Inherits Form

    Private Sub FillCumulativeTable(rowIndex As Integer, periodCount As Integer)
        Dim cumulative(), totals() As Long
        Dim j, n As Integer

        ' Clearing first leaves every period that places no order at zero.
        Array.Clear(_resultCache, 0, _resultCache.Length)
        ReDim cumulative(periodCount + 1)
        ReDim totals(periodCount + 1)

        For j = 1 To periodCount
            cumulative(j) = cumulative(j - 1) + _minimumCostTable(rowIndex, j)
        Next

        For n = 1 To periodCount
            ' Example with bonus 50 and row values 20, 20, 10: period 1 orders Max(50, 20) = 50,
            ' which covers the cumulative 40 and 50, so periods 2 and 3 stay zero.
            If totals(n - 1) >= cumulative(n) Then
                totals(n) = totals(n - 1)
            Else
                If _minimumCostTable(rowIndex, n) > 0 Then
                    _resultCache(n) = Math.Max(_bonuses(rowIndex), _minimumCostTable(rowIndex, n))
                Else
                    _resultCache(n) = 0
                End If
                totals(n) = CLng(totals(n - 1) + _resultCache(n))
            End If
        Next
    End Sub

    Private Sub RunRecurrence(rowIndex As Integer, periodCount As Integer)
        ' The arrays hold indices 0 to 30, so periodCount must not exceed 30; offsets stay zero
        ' throughout.
        Dim fixedCosts(30), rates(30), offsets(30), bestCosts(30) As Single
        Dim lastStart(30) As Integer
        Dim candidate As Single
        Dim start, period, inner, later As Integer
        Dim rateSum, total As Single

        For period = 1 To periodCount
            _resultCache(period) = 0
            offsets(period) = 0
            rates(period) = _baseRates(rowIndex)
            fixedCosts(period) = _initialRates(rowIndex)
        Next

        period = 1
        ' Leading periods with zero amount cost nothing and point back to period 1.
        Do While _periodCosts(period) = 0
            bestCosts(period) = 0
            lastStart(period) = 1
            period += 1
        Loop

        bestCosts(period) = fixedCosts(period) + offsets(period) * _periodCosts(period)
        lastStart(period) = period
        rateSum = 0
        For start = period - 1 To 1 Step -1
            rateSum += rates(start)
            candidate = fixedCosts(start) + _periodCosts(period) * (rateSum + offsets(start))
            If candidate < bestCosts(period) Then
                bestCosts(period) = candidate
                lastStart(period) = start
            End If
        Next

        For period = period + 1 To periodCount
            ' The default places a new order here on top of the best plan up to the previous
            ' period. Each earlier start instead adds rates(inner) times every later amount, plus
            ' the best cost before that start. Example with amounts 10, 20, fixed cost 100 and
            ' rate 1: starting at 1 costs 100 + 20 = 120, which beats 200.
            bestCosts(period) = fixedCosts(period) + offsets(period) * _periodCosts(period) + bestCosts(period - 1)
            lastStart(period) = period
            For start = 1 To period - 1
                total = 0
                For inner = start To period
                    rateSum = 0
                    For later = inner + 1 To period
                        rateSum += rates(inner) * _periodCosts(later)
                    Next
                    total = total + offsets(start) * _periodCosts(inner) + rateSum
                Next
                candidate = fixedCosts(start) + total + bestCosts(start - 1)
                If candidate < bestCosts(period) Then
                    bestCosts(period) = candidate
                    lastStart(period) = start
                End If
            Next
        Next

        ' Walking back from the last period sums each covered run into its start period, giving 30
        ' in period 1 in the example above.
        period = periodCount
        Do While period > 0
            For start = lastStart(period) To period
                _resultCache(lastStart(period)) = _resultCache(lastStart(period)) + _periodCosts(start)
            Next
            period = lastStart(period) - 1
        Loop
    End Sub

    Public Sub NamenInit()
        Dim index As Integer
        For index = 1 To 30
            ' Each label is resource text 5564 followed by its index.
            Geometry.UiDefaults.LabelTexts(index) = GetResourceByIndex(5564) & Format(index, "")
        Next
    End Sub

End Class
End Namespace
