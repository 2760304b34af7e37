' Runs one of two actions for the form's button, chosen by its caption. The calculate caption
' reads parameters from the text boxes, loads demand and deviation per period from PeriodGrid, and
' builds running sums and Capacity. It then lists the flagged periods in LinkIndex and calls
' FindeProduktionsPlan. Its per-period results, segment subtotals and a grand total are written
' back to PeriodGrid and SummaryGrid. The uncertainty caption only clears the status text and
' calls FillUncertaintyGrid.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class StaticUncertaintyRollend
    Inherits System.Windows.Forms.Form

    Private Sub RunCalculation(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim period As Integer
        Dim row As Integer
        Dim total As Single
        Dim range As CellRange
        Dim buttonText As String
        Dim subtotal As Single
        Dim lastPeriod As Integer

        buttonText = FirstButton.Text
        If buttonText = "" & Localization.SharedState.CalculateCaption Then
            StatusLabel.Text = Nothing
            StatusProgressBar.Visible = False
            StatusStripMain.Refresh()
            CostFactor = CSng(BetaTarget.Text)
            ' The text goes through CSng before CInt, so a decimal entry is accepted and rounded,
            ' e.g. "12.6" becomes 13.
            _periodCount = CInt(CSng(NpBox.Text))
            SafetyFactor = CSng(CvBox.Text)
            Budget = CSng(SBox.Text)
            MaxCapacity = CSng(HBox.Text)
            _startIndex = CInt(TbStart.Text)
            EndPeriod = CInt(TbEnde.Text)

            Try
                ' Grid row numbers equal period numbers, so row 5 holds period 5.
                For period = _startIndex To EndPeriod
                    Demand(period) = CSng(PeriodGrid(period, 1))
                Next

                ' A positive SafetyFactor derives each deviation from demand and overwrites column
                ' 2, e.g. demand 200 with factor 0.1 gives 20. A zero or negative factor reads the
                ' deviations the user typed into column 2 instead.
                If SafetyFactor > 0 Then
                    For period = _startIndex To EndPeriod
                        Deviation(period) = Demand(period) * SafetyFactor
                    Next
                    For period = _startIndex To EndPeriod
                        PeriodGrid(period, 2) = Format(Deviation(period), "")
                    Next
                Else
                    For period = _startIndex To EndPeriod
                        Deviation(period) = CSng(PeriodGrid(period, 2))
                    Next
                End If

                ' Clears every result column from 4 rightward so values from a previous run do not
                ' remain; a conversion failure above shows its message and exits before any
                ' computation.
                range = PeriodGrid.GetCellRange(1, 4, PeriodGrid.Rows.Count - 1, PeriodGrid.Cols.Count - 1)
                range.Clear(ClearFlags.All)
            Catch ex As Exception
                StatusLabel.Text = ex.Message
                Exit Sub
            End Try

            ' Zeroing leaves index 0 as the empty starting sum for the period - 1 lookups below.
            Array.Clear(CumulativeDemand, 0, CumulativeDemand.Length)
            Array.Clear(CumulativeVariance, 0, CumulativeDemand.Length)
            Array.Clear(LinkIndex, 0, LinkIndex.Length)

            For period = _startIndex To EndPeriod
                PeriodGrid(period, 0) = Format(period, "")
                PeriodGrid(period, 1) = Format(Demand(period), "")
                PeriodGrid(period, 2) = Format(Deviation(period), "")
                PeriodGrid(period, 3) = Format(ChangeFlags(period), "")
                ' The standard deviation of cumulated demand is the root of the summed squared
                ' deviations, e.g. deviations 3 and 4 give cumulative variance 25 and standard
                ' deviation 5.
                CumulativeDemand(period) = CumulativeDemand(period - 1) + Demand(period)
                CumulativeVariance(period) = CumulativeVariance(period - 1) + Deviation(period) ^ 2
                StandardDeviation(period) = Math.Sqrt(CumulativeVariance(period))
                PeriodGrid(period, 4) = Format(CumulativeDemand(period), "")
                PeriodGrid(period, 5) = Format(StandardDeviation(period), "")
                ' Capacity restarts at each flagged period and otherwise accumulates, e.g. demands
                ' 10, 20, 30 with flags 1, 0, 0 give 10, 30, 60.
                If ChangeFlags(period) <> 0 Then
                    Capacity(period) = Demand(period)
                Else
                    Capacity(period) = Capacity(period - 1) + Demand(period)
                End If
            Next

            ' LinkIndex(1..Horizon) lists flagged periods in order, followed by the sentinel
            ' EndPeriod + 1, e.g. flags at 1 and 4 with EndPeriod 6 give 1, 4, 7 and Horizon 2.
            row = 0
            Horizon = 0
            For period = _startIndex To EndPeriod
                If ChangeFlags(period) = 1 Then
                    row += 1
                    LinkIndex(row) = period
                    Horizon += 1
                End If
            Next
            row += 1
            LinkIndex(row) = EndPeriod + 1

            ' Availability, Deficit, Cost, CumulativeCost and Values are read below but not
            ' assigned here, so this call must follow the building of LinkIndex and the running
            ' sums.
            FindeProduktionsPlan()

            For period = _startIndex To EndPeriod
                If ChangeFlags(period) = 1 Then
                    PeriodGrid(period, 6) = Format(Availability(period), "")
                    range = PeriodGrid.GetCellRange(period, 6, period, 6)
                    range.StyleNew.BackColor = Color.LightSkyBlue
                Else
                    PeriodGrid(period, 6) = ""
                    range = PeriodGrid.GetCellRange(period, 6, period, 6)
                    range.StyleNew.BackColor = Color.White
                End If
                PeriodGrid(period, 7) = Format(Deficit(period), "")
                PeriodGrid(period, 8) = Format(Cost(period), "")
                PeriodGrid(period, 9) = Format(1 - CumulativeCost(period) / Capacity(period), "")
                ' Green marks a segment's last period, the one before the next flag or period
                ' _periodCount; reading ChangeFlags(period + 1) needs the array to reach one past
                ' EndPeriod.
                If ChangeFlags(period + 1) = 1 Or period = _periodCount Then
                    range = PeriodGrid.GetCellRange(period, 9, period, 9)
                    range.StyleNew.BackColor = Color.LightGreen
                Else
                    range = PeriodGrid.GetCellRange(period, 9, period, 9)
                    range.StyleNew.BackColor = Color.White
                End If
            Next

            range = PeriodGrid.GetCellRange(1, 10, _periodCount, 10)
            range.Clear(ClearFlags.Content)

            ' Each segment's subtotal starts with Budget at its flagged period and adds
            ' MaxCapacity times each deficit. It is written on the row before the next flag, e.g.
            ' Budget 100, MaxCapacity 2 and deficits 5 and 0 give 110; total sums all segments.
            For period = _startIndex To EndPeriod
                If ChangeFlags(period) = 1 Then
                    total += Budget
                    If period > 1 Then
                        PeriodGrid(period - 1, 10) = Format(subtotal, "")
                    End If
                    subtotal = Budget
                End If
                total += MaxCapacity * Deficit(period)
                subtotal += MaxCapacity * Deficit(period)
            Next

            lastPeriod = EndPeriod
            ' The final segment has no following flag, so its subtotal is written here on
            ' EndPeriod.
            PeriodGrid(lastPeriod, 10) = Format(subtotal, "")
            ' Adds a row so the sum row after lastPeriod exists when EndPeriod reaches the last
            ' data row.
            If PeriodGrid.Rows.Count < _periodCount + 2 Then
                PeriodGrid.Rows.Count = _periodCount + 2
            End If
            PeriodGrid(lastPeriod + 1, 9) = Localization.SharedState.SumCaption
            PeriodGrid(lastPeriod + 1, 10) = Format(total, "")
            StatusLabel.Text = Localization.SharedState.Caption2 & "" & Format(total, "")

            ' Rebuilds SummaryGrid with row number equal to period. Column 3 keeps availability
            ' only when positive, shaded blue, and the header row is shaded yellow.
            SummaryGrid.Clear()
            SummaryGrid.Cols.Count = 7
            SummaryGrid.Rows.Count = _periodCount + 11
            SummaryGrid(0, 0) = ""
            SummaryGrid(0, 1) = ""
            SummaryGrid(0, 2) = Localization.SharedState.ErrorText & ""
            SummaryGrid(0, 3) = ""
            SummaryGrid(0, 4) = ""
            SummaryGrid(0, 5) = ""
            SummaryGrid(0, 6) = ""

            For row = _startIndex To EndPeriod
                SummaryGrid(row, 0) = row
                SummaryGrid(row, 1) = Format(Values(row), "")
                SummaryGrid(row, 2) = ""
                SummaryGrid(row, 3) = Format(Availability(row), "")
                If Availability(row) > 0 Then
                    SummaryGrid(row, 3) = Format(Availability(row), "")
                    range = SummaryGrid.GetCellRange(row, 3, row, 3)
                    range.StyleNew.BackColor = Color.LightSkyBlue
                Else
                    SummaryGrid(row, 3) = ""
                    range = SummaryGrid.GetCellRange(row, 3, row, 3)
                    range.StyleNew.BackColor = Color.White
                End If
            Next

            range = SummaryGrid.GetCellRange(0, 0, 0, SummaryGrid.Cols.Count - 1)
            range.StyleNew.BackColor = Color.Yellow
        ElseIf buttonText = "" & Localization.SharedState.UncertaintyCaption Then
            StatusLabel.Text = Nothing
            FillUncertaintyGrid()
        End If
    End Sub

End Class
End Namespace
