' Chooses the periods at which production changes and shows the resulting plan in two grids.
' OptimierenRollend reads the form's parameters and builds cumulative demand and spread for the
' start–end window. It then calls Dijkstra and flags the periods on the predecessor chain that
' ends one past the end period. RefreshPlanGrid, which can also run alone as an event handler,
' rebuilds FGrid2 and FGrid6 from those flags. Both methods share the form's period arrays, which
' are indexed from 1 with slot 0 as a zero base.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class StaticUncertaintyRollend
    Inherits System.Windows.Forms.Form


    Private Sub RefreshPlanGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Zeile, Periode As Integer
        Dim Zweig As C1.Win.C1FlexGrid.CellRange
        Dim SummeGes, Summe As Single

        ' Every parameter is read again from the text boxes, so edits take effect on each refresh.
        _periodCount = CInt(CSng(Me.NpBox.Text))
        SafetyFactor = CSng(Me.CvBox.Text)
        Budget = CSng(Me.SBox.Text)
        MaxCapacity = CSng(Me.HBox.Text)

        For Periode = 1 To _periodCount
            Demand(Periode) = CSng(CStr(Me.FGrid2(Periode, 1)))
        Next

        ' A positive safety factor makes each deviation proportional to demand and overwrites
        ' column 2. Otherwise the deviations typed into column 2 are used.
        If SafetyFactor > 0 Then
            For Periode = 1 To _periodCount
                Deviation(Periode) = Demand(Periode) * SafetyFactor
            Next
            For Periode = 1 To _periodCount
                Me.FGrid2.SetData(Periode, 2, Format(Deviation(Periode), ""))
            Next
        Else
            For Periode = 1 To _periodCount
                Deviation(Periode) = CSng(CStr(Me.FGrid2(Periode, 2)))
            Next
        End If

        Array.Clear(CumulativeDemand, 0, CumulativeDemand.Length)
        Array.Clear(CumulativeVariance, 0, CumulativeDemand.Length)
        CumulativeDemand(0) = 0.0F
        CumulativeVariance(0) = 0.0F

        For Periode = 1 To _periodCount
            Me.FGrid2.SetData(Periode, 0, Format(Periode, ""))
            Me.FGrid2.SetData(Periode, 1, Format(Demand(Periode), ""))
            Me.FGrid2.SetData(Periode, 2, Format(Deviation(Periode), ""))
            Me.FGrid2.SetData(Periode, 3, Format(ChangeFlags(Periode), ""))
            CumulativeDemand(Periode) = CumulativeDemand(Periode - 1) + Demand(Periode)
            ' Variances add up, not deviations: deviations 3 and 4 give a cumulative variance of
            ' 25 and a standard deviation of 5.
            CumulativeVariance(Periode) = CSng(CumulativeVariance(Periode - 1) + Deviation(Periode) ^ 2.0R)
            StandardDeviation(Periode) = CSng(Math.Sqrt(CumulativeVariance(Periode)))
            Me.FGrid2.SetData(Periode, 4, Format(CumulativeDemand(Periode), ""))
            Me.FGrid2.SetData(Periode, 5, Format(StandardDeviation(Periode), ""))
            Me.FGrid2.SetData(Periode, 6, Format(Availability(Periode), ""))
            ' Capacity restarts at each flagged period and otherwise accumulates demand since that
            ' flag. With flags at 1 and 3 over four periods it is D1, D1+D2, D3, D3+D4.
            If ChangeFlags(Periode) <> 0 Then
                Capacity(Periode) = Demand(Periode)
            Else
                Capacity(Periode) = Capacity(Periode - 1) + Demand(Periode)
            End If
        Next

        Zeile = 0
        Horizon = 0
        ' LinkIndex lists the flagged periods in order and then a sentinel one past the last
        ' period. Flags at 1 and 3 with four periods give 1, 3, 5, and Horizon counts only the
        ' real flags.
        For Periode = 1 To _periodCount
            If ChangeFlags(Periode) = 1 Then
                Zeile = Zeile + 1
                LinkIndex(Zeile) = Periode
                Horizon = Horizon + 1
            End If
        Next
        Zeile = Zeile + 1
        LinkIndex(Zeile) = _periodCount + 1

        BewerteProduktionsPlan()

        Zweig = Me.FGrid2.GetCellRange(1, 10, _periodCount, 10)
        Zweig.Clear(ClearFlags.Style)

        ' Each flagged period opens a segment costing Budget plus MaxCapacity times each period's
        ' Deficit. A segment's sum is written on the row before the next flag. With Budget 100,
        ' MaxCapacity 2, flags at 1 and 3 and deficits 0, 5, 0, 1, rows 2 and 4 show 110 and 102,
        ' and the total is 212.
        For Periode = 1 To _periodCount
            If ChangeFlags(Periode) = 1 Then
                SummeGes = SummeGes + Budget
                If Periode > 1 Then
                    Me.FGrid2.SetData(Periode - 1, 10, Format(Summe, ""))
                End If
                Summe = Budget
            End If
            SummeGes = SummeGes + MaxCapacity * Deficit(Periode)
            Summe = Summe + MaxCapacity * Deficit(Periode)
        Next
        Me.FGrid2.SetData(_periodCount, 10, Format(Summe, ""))
        Me.StatusLabel.Text = Localization.SharedState.Caption2 & "" & Format(SummeGes, "")

        Me.FGrid6.Clear()
        Me.FGrid6.Cols.Count = 7
        Me.FGrid6.Rows.Count = _periodCount + 11 + 2
        ' Resets the window to the whole horizon, replacing the start and end that
        ' OptimierenRollend read from the form.
        _startIndex = 1
        EndPeriod = _periodCount

        Me.FGrid6.SetData(0, 0, "")
        Me.FGrid6.SetData(0, 1, "")
        Me.FGrid6.SetData(0, 2, Localization.SharedState.ErrorText & "")
        Me.FGrid6.SetData(0, 3, "")
        Me.FGrid6.SetData(0, 4, "")
        Me.FGrid6.SetData(0, 5, "")
        Me.FGrid6.SetData(0, 6, "")

        For Zeile = _startIndex To _periodCount
            Me.FGrid6.SetData(Zeile, 0, Zeile)
            Me.FGrid6.SetData(Zeile, 1, Format(Demand(Zeile), ""))
            Me.FGrid6.SetData(Zeile, 2, Format(Deviation(Zeile), ""))
            Me.FGrid6.SetData(Zeile, 3, Format(Availability(Zeile), ""))
            ' Only positive availability is shown, highlighted blue; other cells are blanked and
            ' set white.
            If Availability(Zeile) > 0 Then
                Me.FGrid6.SetData(Zeile, 3, Format(Availability(Zeile), ""))
                Zweig = Me.FGrid6.GetCellRange(Zeile, 3, Zeile, 3)
                Zweig.StyleNew.BackColor = Color.LightSkyBlue
            Else
                Me.FGrid6.SetData(Zeile, 3, "")
                Zweig = Me.FGrid6.GetCellRange(Zeile, 3, Zeile, 3)
                Zweig.StyleNew.BackColor = Color.White
            End If
        Next

        Zweig = Me.FGrid6.GetCellRange(0, 0, 0, Me.FGrid6.Cols.Count - 1)
        Zweig.StyleNew.BackColor = Color.Yellow
    End Sub

    Public Sub OptimierenRollend()
        Dim Vorgaenger, Periode As Integer

        Me.StatusLabel.Text = Nothing

        CostFactor = CSng(Me.BetaTarget.Text)
        _periodCount = CInt(CSng(Me.NpBox.Text))
        SafetyFactor = CSng(Me.CvBox.Text)
        Budget = CSng(Me.SBox.Text)
        MaxCapacity = CSng(Me.HBox.Text)
        _startIndex = CInt(Me.TbStart.Text)
        EndPeriod = CInt(Me.TbEnde.Text)

        Array.Clear(_costMatrix, 0, _costMatrix.Length) 'Löscht alle Werte auf Null
        Array.Clear(CumulativeDemand, 0, CumulativeDemand.Length)
        Array.Clear(CumulativeVariance, 0, CumulativeDemand.Length)
        CumulativeDemand(0) = 0.0F
        CumulativeVariance(0) = 0.0F

        ' Because CumulativeDemand was cleared, the sums start from zero at _startIndex rather
        ' than at period 1.
        For Periode = _startIndex To EndPeriod
            CumulativeDemand(Periode) = CumulativeDemand(Periode - 1) + Demand(Periode)
            CumulativeVariance(Periode) = CSng(CumulativeVariance(Periode - 1) + Deviation(Periode) ^ 2.0R)
            StandardDeviation(Periode) = CSng(Math.Sqrt(CumulativeVariance(Periode)))
        Next

        ' The backtrack below treats PeriodIndex as a predecessor chain after this call.
        Call Dijkstra(_startIndex)

        Array.Clear(ChangeFlags, 0, ChangeFlags.Length) 'Löscht alle Werte auf Null

        ' The walk starts from the node one past the end period and flags each predecessor until
        ' an index of zero or less ends it. The old flags were cleared first, so only this path
        ' remains.
        Periode = PeriodIndex(EndPeriod + 1)
        Do While Periode > 0
            ChangeFlags(Periode) = 1
            Vorgaenger = Periode
            Periode = PeriodIndex(Vorgaenger)
        Loop

        ' The refresh recomputes the cumulative arrays from period 1, overwriting the windowed
        ' values built above.
        Call RefreshPlanGrid(Nothing, Nothing)

        ' Reports Schedule at the same index from which the backtrack began.
        Me.StatusLabel.Text = Localization.SharedState.Caption1 & "" & Format(Schedule(CInt(Me.TbEnde.Text) + 1), "")
    End Sub

End Class
End Namespace
