' Runs the uncertainty calculation when Button2 is clicked. It reads the period count and
' parameters from text boxes and each period's base value from the result grid, then derives
' capacities, cumulative sums and segment totals. The totals are written back to the result grid,
' and the input grid is rebuilt as a per-period summary. In both grids, period p sits on row p +
' 1, and row 1 holds the opening running total. The cumulative arrays and the Offsets list are
' filled before BewerteProduktionsPlan is called, and BuildChartSeries runs only after the segment
' totals are written.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class StaticUncertainty
        Inherits System.Windows.Forms.Form

        Private Sub RunUncertaintyCalculation(sender As Object, e As EventArgs) Handles Button2.Click
            Dim idx As Integer
            Dim period As Integer
            Dim range As CellRange
            Dim total As Double
            Dim row As Integer
            Dim value As Double

            ' A Scale below 1 is shown using a resource format string; otherwise a fixed resource
            ' text is shown instead.
            If Scale < 1 Then
                GetStockBalanceBox(Me).Text = Scale.ToString(CStr(GetResource(6982)))
            Else
                GetStockBalanceBox(Me).Text = GetResource(28086)
            End If
            ' CDbl then CInt accepts decimal text and rounds it; non-numeric text throws here,
            ' before any array is touched.
            PeriodCount = CInt(CDbl(GetNpBox(Me).Text))
            Bound = CDbl(GetVariationBox(Me).Text)
            ExpectedValue = CDbl(GetSafetyBox(Me).Text)
            Factor = CDbl(GetHoldingCostBox(Me).Text)
            row = 0
            row = 1
            For period = 1 To PeriodCount
                row += 1
                ' Period p is read from row p + 1 of column 1; Amounts is refreshed only where
                ' SkipFlags is set and otherwise keeps its earlier value.
                BaseValues(period) = CDbl(CStr(GetResultGrid(Me)(row, 1)))
                If SkipFlags(period) Then
                    Amounts(period) = CDbl(CStr(GetResultGrid(Me)(row, SampleCount)))
                End If
            Next

            Try
                ' An empty or non-numeric opening cell makes the conversion throw, so the running
                ' total falls back to 0.
                _runningTotal = CDbl(CStr(GetResultGrid(Me)(1, FourthColumn)))
            Catch ex As Exception
                _runningTotal = 0
            End Try
            row = 1

            ' Only a Bound strictly between 0 and 1 derives capacities, e.g. base 200 with Bound
            ' 0.25 gives 50, written to column 2; any other Bound, including 0 or 1, uses the
            ' values already in column 2.
            If Bound > 0 And Bound < 1 Then
                For period = 1 To PeriodCount
                    Capacities(period) = BaseValues(period) * Bound
                Next
                For period = 1 To PeriodCount
                    row += 1
                    GetResultGrid(Me)(row, 2) = Format(Capacities(period), GetResource(288880))
                Next
            Else
                For period = 1 To PeriodCount
                    row += 1
                    Capacities(period) = CDbl(CStr(GetResultGrid(Me)(row, 2)))
                Next
            End If

            ' Index 0 of each cumulative array must be zero because every period p builds on entry
            ' p - 1.
            Array.Clear(Capacity, 0, Capacity.Length)
            Array.Clear(AdjustedValues, 0, Capacity.Length)
            Array.Clear(Allocations, 0, Allocations.Length)
            For period = 1 To PeriodCount
                ' Capacity is the running sum of base values, and Price is the square root of the
                ' running sum of squared capacities; e.g. capacities 3 and 4 give Price(2) = 5.
                Capacity(period) = Capacity(period - 1) + BaseValues(period)
                AdjustedValues(period) = AdjustedValues(period - 1) + Capacities(period) ^ 2
                Price(period) = Math.Sqrt(AdjustedValues(period))
                ' Allocations restart at each visited period and accumulate until the next one.
                If Visited(period) <> 0 Then
                    Allocations(period) = BaseValues(period)
                Else
                    Allocations(period) = Allocations(period - 1) + BaseValues(period)
                End If
            Next

            idx = 0
            LastPeriod = 0
            ' Offsets lists the visited periods in order and is closed by the sentinel PeriodCount
            ' + 1; LastPeriod counts the visited periods.
            For period = 1 To PeriodCount
                If Visited(period) = 1 Then
                    idx += 1
                    Offsets(idx) = period
                    LastPeriod += 1
                End If
            Next
            idx += 1
            Offsets(idx) = PeriodCount + 1
            BewerteProduktionsPlan()

            ' The whole column is cleared so rows that no longer start a segment don't keep stale
            ' totals.
            range = GetResultGrid(Me).GetCellRange(1, HeaderColumn, GetResultGrid(Me).Rows.Count - 1, HeaderColumn)
            range.Clear(ClearFlags.Content)

            Try
                row = 1
                For period = 1 To PeriodCount
                    ' A visited period opens a segment: value resets to ExpectedValue when that
                    ' period's amount is positive, else to 0, and row moves to that period. Every
                    ' period then adds Factor times its adjustment. The sum is written once, on
                    ' the segment's first row, when the next period is visited or the horizon
                    ' ends. E.g. with periods 1 and 3 of 3 visited, rows 2 and 4 are written.
                    If Visited(period) = 1 Then
                        row = period + 1
                        If Amounts(period) > 0 Then
                            value = ExpectedValue
                        Else
                            value = 0
                        End If
                    End If
                    value += Factor * Adjustments(period)
                    ' The last period reads Visited(PeriodCount + 1), so Visited needs at least
                    ' PeriodCount + 2 entries.
                    If Visited(period + 1) = 1 Or period = PeriodCount Then
                        GetResultGrid(Me)(row, HeaderColumn) = Format(value, GetResource(5492))
                        total += value
                    End If
                Next
            Catch ex As Exception
                Throw
            End Try
            row = PeriodCount + 1

            ' The grid is grown so the sum row PeriodCount + 2 exists; it is never shrunk here.
            If GetResultGrid(Me).Rows.Count < PeriodCount + 3 Then
                GetResultGrid(Me).Rows.Count = PeriodCount + 3
            End If
            GetResultGrid(Me)(PeriodCount + 2, NoteColumn) = Localization.SharedState.SumCaption
            GetResultGrid(Me)(PeriodCount + 2, HeaderColumn) = Format(total, GetResource(5492))
            GetStatusLabel(Me).Text = Localization.SharedState.Caption2 & GetResource(19244) & Format(total, GetResource(5492))
            BuildChartSeries()

            ' The input grid is rebuilt from scratch with 11 spare rows beyond the header and
            ' period rows.
            GetInputGrid(Me).Clear()
            GetInputGrid(Me).Rows.Count = 0
            GetInputGrid(Me).Cols.Count = SelectedIndex
            GetInputGrid(Me).Rows.Count = PeriodCount + 1 + 11
            StatusCode = 1
            StartPeriod = PeriodCount

            GetInputGrid(Me)(0, 0) = GetResource(7742)
            GetInputGrid(Me)(0, 1) = GetResource(288750)
            GetInputGrid(Me)(0, 2) = Localization.SharedState.ErrorText & GetResource(288768)
            GetInputGrid(Me)(0, 3) = GetResource(291420)
            GetInputGrid(Me)(0, 4) = GetResource(291432)
            GetInputGrid(Me)(0, 5) = GetResource(291446)
            GetInputGrid(Me)(0, 6) = GetResource(291460)
            If IsEnabled Then
                GetInputGrid(Me)(0, 7) = GetResource(288868)
            Else
                GetInputGrid(Me)(0, 7) = GetResource(291472)
            End If

            row = 1
            ' When the opening total is negative, column 5 shows its magnitude, parsed from the
            ' same formatted text so both cells round alike.
            GetInputGrid(Me)(row, 4) = _runningTotal.ToString(CStr(GetResource(2254)))
            If _runningTotal < 0 Then
                GetInputGrid(Me)(row, 5) = -ParseDoubleString(_runningTotal.ToString(CStr(GetResource(2254))))
            Else
                GetInputGrid(Me)(row, 5) = ""
            End If

            ' StatusCode was just set to 1, so every period gets a row, again period p on row p +
            ' 1.
            For idx = StatusCode To PeriodCount
                row += 1
                GetInputGrid(Me)(row, 0) = idx
                GetInputGrid(Me)(row, 1) = Format(BaseValues(idx), GetResource(5492))
                GetInputGrid(Me)(row, 2) = Format(Capacities(idx), GetResource(5492))
                GetInputGrid(Me)(row, 3) = Format(Amounts(idx), GetResource(5492))
                ' Both branches set a white background; non-positive amounts are shown as a
                ' resource text instead of a number.
                If Amounts(idx) > 0 Then
                    GetInputGrid(Me)(row, 3) = Format(Amounts(idx), GetResource(5492))
                    range = GetInputGrid(Me).GetCellRange(row, 3, row, 3)
                    range.StyleNew.BackColor = Color.White
                Else
                    GetInputGrid(Me)(row, 3) = GetResource(33012)
                    range = GetInputGrid(Me).GetCellRange(row, 3, row, 3)
                    range.StyleNew.BackColor = Color.White
                End If
            Next

            range = GetInputGrid(Me).GetCellRange(0, 0, 0, GetInputGrid(Me).Cols.Count - 1)
            range.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor

            ' Exactly 51 entries, indices 0 to 50, are copied regardless of PeriodCount, so both
            ' arrays need at least 51 elements.
            For idx = 0 To 50
                AmountsSnapshot(idx) = Amounts(idx)
            Next
        End Sub
    End Class
End Namespace
