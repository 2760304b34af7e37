' Computes order quantities for every series over RowCount periods in a requirements-netting run,
' handling series level by level. RunSolver first seeds opening stock and gross requirements. It
' then visits the series in ascending _demandQuantities order, so each series adds the orders
' already placed for the series in its Ranks row, scaled by Slots, to its own requirements.
' Shortfalls become net amounts, optionally raised by _balanceValues. These are grouped into lots
' by the rule that _dispatchState and _currentPeriod select. Each lot is written into CostMatrix
' shifted back by Factors periods; a lot that cannot be shifted raises a message and goes to
' _cumulativeDemand instead.
Option Explicit On

Imports System.Math
Imports My.Resources
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow


Namespace PMT
Partial Public Class DISPOSTF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ClearGrids runs first, and netting one series reads CostMatrix rows written earlier in the
    ''' same call, so the pass structure below must stay intact.
    ''' </summary>
    Private Sub RunSolver()
        ' a is the series, b and e are period or list indexes, g is first a source series and
        ' later the offset from Factors, i is the level being planned and j is the first period of
        ' the open lot.
        Dim a, b, e, g, i, j As Integer
        ' k accumulates setup plus holding cost for the open lot, o is its average per period, n
        ' the previous average and p the lot quantity; as Single these averages keep their
        ' fractions.
        Dim k, n, o, p As Single
        ' s counts zero-net periods inside a fixed window; u counts periods with a positive net
        ' amount.
        Dim s, u As Integer

        ClearGrids()
        ' Resets per-series state before any level runs; _auxGrid(a, 1) is the stock carried into
        ' period 1.
        For a = 1 To SeriesCount
            _cumulativeDemand(a) = 0
            ' Zero marks a series as not yet planned; the end of its pass sets -1.
            _columnFlags(a) = 0
            _auxGrid(a, 1) = _rowTotals(a) - _columnTotals(a)
            For b = 1 To RowCount
                ' Gross requirements start from the series' own values. CostMatrix is zeroed so
                ' that a series not yet planned adds no dependent demand.
                _detailGrid(a, b) = _cellValues(a, b)
                CostMatrix(a, b) = 0
            Next
        Next

        ' i walks the levels 0 to SeriesCount; a series is planned only in the pass whose i equals
        ' its _demandQuantities value, so a value outside that range is never planned.
        i = -1
        Do
            i += 1
            If i > SeriesCount Then Exit Do
            For a = 1 To SeriesCount
                ' The flag keeps each series to a single planning pass.
                If _columnFlags(a) = 0 AndAlso _demandQuantities(a) = i Then
                    ' Adds the orders of each listed series g, times Slots(a, g), to a's gross
                    ' requirements. g must be planned before a, in an earlier pass or earlier in
                    ' this one, or its row is still zero and adds nothing.
                    For e = 1 To Geometry.UiDefaults.ChildCounts(a)
                        g = Geometry.UiDefaults.Ranks(a, e)
                        For b = 1 To RowCount
                            _detailGrid(a, b) = CLng(_detailGrid(a, b) + CostMatrix(g, b) * Geometry.UiDefaults.Slots(a, g))
                        Next
                    Next

                    For b = 1 To RowCount
                        ' Available stock is carried stock plus _amountMatrix. A surplus carries
                        ' into _auxGrid(a, b + 1), so that array needs RowCount + 1 columns.
                        If _auxGrid(a, b) + _amountMatrix(a, b) >= _detailGrid(a, b) Then
                            _auxGrid(a, b + 1) = _auxGrid(a, b) + _amountMatrix(a, b) - _detailGrid(a, b)
                            _minimumCostTable(a, b) = 0
                        Else
                            ' A shortfall uses up all stock, so nothing carries forward.
                            _auxGrid(a, b + 1) = 0
                            ' Example: gross 50, carried 20 and amount 10 give a net of 20; a
                            ' _balanceValues of 0.1 adds 2, making 22 (CLng rounds to nearest,
                            ' halves to even).
                            _minimumCostTable(a, b) = _detailGrid(a, b) - _auxGrid(a, b) - _amountMatrix(a, b)
                            If _balanceValues(a) > 0 Then
                                _backwardCostTable(a, b) = CLng(_minimumCostTable(a, b) * _balanceValues(a))
                                _minimumCostTable(a, b) = _minimumCostTable(a, b) + _backwardCostTable(a, b)
                            End If
                        End If
                        ' Holds the amount on hand before this period's requirement is taken off.
                        _dynamicCostTable(a, b) = _auxGrid(a, b) + _amountMatrix(a, b)
                        ' State 0 places one order for every period with a positive net amount,
                        ' for exactly that amount.
                        If _dispatchState = 0 Then
                            If _minimumCostTable(a, b) > 0 Then
                                ' The order goes g periods earlier: net 22 in period 5 with offset
                                ' 2 lands in CostMatrix(a, 3). When g >= b it would fall at period
                                ' 0 or before, so a message is shown and the amount replaces, not
                                ' adds to, _cumulativeDemand(a).
                                g = CInt(Geometry.UiDefaults.Factors(a))
                                If g < b Then
                                    CostMatrix(a, b - g) = _minimumCostTable(a, b)
                                Else
                                    MsgBox(Localization.SharedState.ErrorText1 & GetResourceByIndex(2248) & Localization.SharedState.ErrorText2 & GetResourceByIndex(2248) & Localization.SharedState.ErrorText3 & GetResourceByIndex(2248) & Geometry.UiDefaults.LabelTexts(a), MsgBoxStyle.Critical, Me.Text)
                                    _cumulativeDemand(a) = _minimumCostTable(a, b)
                                End If
                            End If
                        End If
                    Next

                    ' State -1 groups net amounts into lots by the rule in _currentPeriod. Any
                    ' other value of either field writes nothing to CostMatrix for this series, so
                    ' later series get no demand from it.
                    If _dispatchState = -1 Then
                        Select Case _currentPeriod
                            Case 1
                                ' j ends at the first period with a positive net amount, or at
                                ' RowCount + 1 when there is none.
                                j = 1
                                For e = 1 To RowCount
                                    If _minimumCostTable(a, e) > 0 Then Exit For
                                    j = e + 1
                                Next
                                ' A lot starts with _initialRates as its cost. Adding period e
                                ' charges _baseRates per unit for each of the e - j periods it is
                                ' held, and the lot grows while the average cost per period does
                                ' not rise.
                                n = _initialRates(a)
                                k = _initialRates(a)
                                p = _minimumCostTable(a, j)
                                If j < RowCount Then
                                    For e = j + 1 To RowCount
                                        k += _baseRates(a) * _minimumCostTable(a, e) * (e - j)
                                        ' Example: setup 100, rate 1, nets 50, 60, 80. Period 2
                                        ' gives k 160 and an average of 80 <= 100, so the lot
                                        ' becomes 110. Period 3 gives k 320 and an average of
                                        ' about 106.7 > 80, so 110 is ordered for period 1 and a
                                        ' lot of 80 starts at period 3.
                                        o = k / (e - j + 1)
                                        If o <= n Then
                                            p += _minimumCostTable(a, e)
                                            n = o
                                        Else
                                            ' The average rose, so the open lot is ordered at its
                                            ' first period j. A new lot then starts at the first
                                            ' period from e onward with a positive net amount.
                                            g = CInt(Geometry.UiDefaults.Factors(a))
                                            If g < j Then
                                                CostMatrix(a, j - g) = CLng(p)
                                            Else
                                                MsgBox(Localization.SharedState.ErrorText1 & GetResourceByIndex(2248) & Localization.SharedState.ErrorText2 & GetResourceByIndex(2248) & Localization.SharedState.ErrorText3 & GetResourceByIndex(2248) & Geometry.UiDefaults.LabelTexts(a), MsgBoxStyle.Critical, Me.Text)
                                                _cumulativeDemand(a) = CLng(p)
                                            End If
                                            j = e
                                            For b = j To RowCount
                                                If _minimumCostTable(a, b) > 0 Then Exit For
                                                j = b + 1
                                            Next
                                            n = _initialRates(a)
                                            k = _initialRates(a)
                                            p = _minimumCostTable(a, j)
                                        End If
                                        ' The last period flushes whatever lot is open, including
                                        ' one that has just been started.
                                        If e = RowCount Then
                                            g = CInt(Geometry.UiDefaults.Factors(a))
                                            If g < j Then
                                                CostMatrix(a, j - g) = CLng(p)
                                            Else
                                                MsgBox(Localization.SharedState.ErrorText1 & GetResourceByIndex(2248) & Localization.SharedState.ErrorText2 & GetResourceByIndex(2248) & Localization.SharedState.ErrorText3 & GetResourceByIndex(2248) & Geometry.UiDefaults.LabelTexts(a), MsgBoxStyle.Critical, Me.Text)
                                                _cumulativeDemand(a) = CLng(p)
                                            End If
                                        End If
                                    Next
                                Else
                                    ' Only one period can hold a lot here, so it is ordered
                                    ' directly.
                                    g = CInt(Geometry.UiDefaults.Factors(a))
                                    If g < j Then
                                        CostMatrix(a, j - g) = CLng(p)
                                    Else
                                        MsgBox(Localization.SharedState.ErrorText1 & GetResourceByIndex(2248) & Localization.SharedState.ErrorText2 & GetResourceByIndex(2248) & Localization.SharedState.ErrorText3 & GetResourceByIndex(2248) & Geometry.UiDefaults.LabelTexts(a), MsgBoxStyle.Critical, Me.Text)
                                        _cumulativeDemand(a) = CLng(p)
                                    End If
                                End If

                            ' Each lot spans _accountIds(a) periods from j, and every zero-net
                            ' period inside the window, counted by s, stretches it by one.
                            Case 2
                                j = 1
                                s = 0
                                For e = 1 To RowCount
                                    If _minimumCostTable(a, e) > 0 Then Exit For
                                    j = e + 1
                                Next
                                p = _minimumCostTable(a, j)
                                If j < RowCount Then
                                    For e = j + 1 To RowCount
                                        ' After a new lot starts, the rescan can move j beyond e;
                                        ' periods are then skipped until e passes j.
                                        If e > j Then
                                            ' Example: _accountIds 3, nets 40, 0, 30, 20, 10. The
                                            ' zero in period 2 widens the window to e < 5, and
                                            ' periods 3 and 4 bring the lot to 90. Period 5 orders
                                            ' 90 for period 1 and starts a lot of 10, which the
                                            ' last period flushes.
                                            If e < j + _accountIds(a) + s Then
                                                If _minimumCostTable(a, e) = 0 Then
                                                    s += 1
                                                Else
                                                    p += _minimumCostTable(a, e)
                                                End If
                                            Else
                                                g = CInt(Geometry.UiDefaults.Factors(a))
                                                If g < j Then
                                                    CostMatrix(a, j - g) = CLng(p)
                                                Else
                                                    MsgBox(Localization.SharedState.ErrorText1 & GetResourceByIndex(2248) & Localization.SharedState.ErrorText2 & GetResourceByIndex(2248) & Localization.SharedState.ErrorText3 & GetResourceByIndex(2248) & Geometry.UiDefaults.LabelTexts(a), MsgBoxStyle.Critical, Me.Text)
                                                    _cumulativeDemand(a) = CLng(p)
                                                End If
                                                j = e
                                                s = 0
                                                For b = j To RowCount
                                                    If _minimumCostTable(a, b) > 0 Then Exit For
                                                    j = b + 1
                                                Next
                                                p = _minimumCostTable(a, j)
                                            End If
                                        End If
                                        If e = RowCount Then
                                            g = CInt(Geometry.UiDefaults.Factors(a))
                                            If g < j Then
                                                CostMatrix(a, j - g) = CLng(p)
                                            Else
                                                MsgBox(Localization.SharedState.ErrorText1 & GetResourceByIndex(2248) & Localization.SharedState.ErrorText2 & GetResourceByIndex(2248) & Localization.SharedState.ErrorText3 & GetResourceByIndex(2248) & Geometry.UiDefaults.LabelTexts(a), MsgBoxStyle.Critical, Me.Text)
                                                _cumulativeDemand(a) = CLng(p)
                                            End If
                                        End If
                                    Next
                                Else
                                    g = CInt(Geometry.UiDefaults.Factors(a))
                                    If g < j Then
                                        CostMatrix(a, j - g) = CLng(p)
                                    Else
                                        MsgBox(Localization.SharedState.ErrorText1 & GetResourceByIndex(2248) & Localization.SharedState.ErrorText2 & GetResourceByIndex(2248) & Localization.SharedState.ErrorText3 & GetResourceByIndex(2248) & Geometry.UiDefaults.LabelTexts(a), MsgBoxStyle.Critical, Me.Text)
                                        _cumulativeDemand(a) = CLng(p)
                                    End If
                                End If

                            Case 3
                                u = 0
                                ' Copies the nets into _periodCosts for RunRecurrence. With at
                                ' most one positive period there is nothing to group, so the nets
                                ' are used unchanged.
                                For e = 1 To RowCount
                                    If _minimumCostTable(a, e) > 0 Then u += 1
                                    _periodCosts(e) = _minimumCostTable(a, e)
                                Next
                                If u > 1 Then
                                    RunRecurrence(a, RowCount)
                                Else
                                    For b = 1 To RowCount
                                        _resultCache(b) = _minimumCostTable(a, b)
                                    Next
                                End If
                                ' Each nonzero _resultCache entry becomes an order g periods
                                ' earlier; with u > 1 these are the values RunRecurrence leaves
                                ' there.
                                For b = 1 To RowCount
                                    If _resultCache(b) <> 0 Then
                                        g = CInt(Geometry.UiDefaults.Factors(a))
                                        If g < b Then
                                            CostMatrix(a, b - g) = CLng(_resultCache(b))
                                        Else
                                            MsgBox(Localization.SharedState.ErrorText1 & GetResourceByIndex(2248) & Localization.SharedState.ErrorText2 & GetResourceByIndex(2248) & Localization.SharedState.ErrorText3 & GetResourceByIndex(2248) & Geometry.UiDefaults.LabelTexts(a), MsgBoxStyle.Critical, Me.Text)
                                            _cumulativeDemand(a) = CLng(_resultCache(b))
                                        End If
                                    End If
                                Next

                            ' Same flow as the previous case, except that FillCumulativeTable, not
                            ' RunRecurrence, supplies _resultCache when u > 1.
                            Case 4
                                u = 0
                                For e = 1 To RowCount
                                    If _minimumCostTable(a, e) > 0 Then u += 1
                                    _periodCosts(e) = _minimumCostTable(a, e)
                                Next
                                If u > 1 Then
                                    FillCumulativeTable(a, RowCount)
                                Else
                                    For b = 1 To RowCount
                                        _resultCache(b) = _minimumCostTable(a, b)
                                    Next
                                End If
                                For b = 1 To RowCount
                                    If _resultCache(b) <> 0 Then
                                        g = CInt(Geometry.UiDefaults.Factors(a))
                                        If g < b Then
                                            CostMatrix(a, b - g) = CLng(_resultCache(b))
                                        Else
                                            MsgBox(Localization.SharedState.ErrorText1 & GetResourceByIndex(2248) & Localization.SharedState.ErrorText2 & GetResourceByIndex(2248) & Localization.SharedState.ErrorText3 & GetResourceByIndex(2248) & Geometry.UiDefaults.LabelTexts(a), MsgBoxStyle.Critical, Me.Text)
                                            _cumulativeDemand(a) = CLng(_resultCache(b))
                                        End If
                                    End If
                                Next
                        End Select
                    End If

                    ' Marks the series as planned, so its CostMatrix row is final for any series
                    ' handled after it.
                    _columnFlags(a) = -1
                End If
            Next
        Loop
    End Sub
End Class
End Namespace
