' Runs a forward-and-backward recurrence over the 1-based series arrays until two end estimates
' agree, and writes every intermediate step as text rows into the N3ncolCad grid. Each pass first
' sweeps indexes 2 to SeriesCount-1 upward, filling _lowerBounds. It then sweeps back down,
' filling _marginsTop and _averageValues, so the backward sweep reads the lower bounds produced
' earlier in the same pass. The arrays are form state shared across passes. The converged value is
' both returned through the ByRef argument and kept in _currentValue. Row text is built from
' localized resource strings and SharedState captions.
Imports C1.Win.C1FlexGrid
Imports C1.Win.FlexChart
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports Localization

Namespace PMT
Partial Public Class GridEditorForm
    Inherits Form

    ''' <summary>
    ''' ku is output only: it is set to 0 before use, and on return it holds the smaller of the two
    ''' final end estimates. The arrays must be filled for indexes 1 to SeriesCount, and SeriesCount
    ''' must be at least 2. With SeriesCount = 2 both sweeps are skipped, and each pass only reports
    ''' the two end estimates.
    ''' </summary>
    Private Sub BuildReportGrid(ByRef ku As Single)
        ' rate is reused. Inside the sweeps it holds a value that is only displayed. After the
        ' backward sweep it is reassigned to the right-end estimate, which the loop condition
        ' compares with ku.
        Dim tolerance As Single, sumE As Single, sumG As Single, rate As Single, invSum As Single, ratio As Single
        Dim iteration As Integer, I As Integer
        Dim itemText As String
        Dim Rng As CellRange

        ' Repainting is suspended while many rows may be appended; it is paired with EndUpdate at
        ' the end of the method.
        N3ncolCad.BeginUpdate()
        ' Truncating to one row drops every row after row 0 from a previous report, so all rows
        ' appended below belong to this run.
        N3ncolCad.Rows.Count = 1
        ku = 0.0!
        tolerance = 0.00001!
        ' These are the seeds. The first pass's forward sweep reads them, and later passes read
        ' the margins written by the previous backward sweep. _lowerBounds(1) is never recomputed
        ' afterwards.
        _lowerBounds(1) = SeriesWeights(1)

        For I = 2 To SeriesCount
            _marginsTop(I) = SeriesWeights(I)
        Next

        iteration = 0
        Do
            iteration = iteration + 1
            ' Once iteration times SeriesCount exceeds 150, each new pass first discards every row
            ' below row 0, so only the latest pass stays visible. Example: with SeriesCount = 3,
            ' passes 1 to 50 accumulate (50*3 = 150 is not above 150), and from pass 51 on the
            ' grid shows one pass at a time.
            If iteration * SeriesCount > 150 Then
                N3ncolCad.Rows.Count = 1
            End If

            ' This is the pass banner row. Each highlight below takes a CellRange across every
            ' column of the just-added last row and gives that range its own new style.
            itemText = GetResourceObject(70394) & CStr(iteration)
            N3ncolCad.AddItem(itemText)
            Rng = N3ncolCad.GetCellRange(N3ncolCad.Rows.Count - 1, 0, N3ncolCad.Rows.Count - 1, N3ncolCad.Cols.Count - 1)
            Rng.StyleNew.BackColor = Color.Black
            Rng.StyleNew.ForeColor = Color.White
            N3ncolCad.AddItem(SharedState.IterationTitle & GetResourceObject(70416))
            Rng = N3ncolCad.GetCellRange(N3ncolCad.Rows.Count - 1, 0, N3ncolCad.Rows.Count - 1, N3ncolCad.Cols.Count - 1)
            Rng.StyleNew.BackColor = Color.LimeGreen
            N3ncolCad.AddItem(SharedState.BoundsHeader)

            ' The left boundary is reported separately because its lower bound is the fixed seed
            ' rather than a recomputed value.
            I = 1
            itemText = GetResourceObject(70450) & Format(I, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I + 1, GetResourceObject(2254)) & GetResourceObject(14346)
            N3ncolCad.AddItem(itemText)
            Rng = N3ncolCad.GetCellRange(N3ncolCad.Rows.Count - 1, 0, N3ncolCad.Rows.Count - 1, N3ncolCad.Cols.Count - 1)
            Rng.StyleNew.BackColor = Color.LightYellow
            itemText = GetResourceObject(59314) & Format(I, GetResourceObject(2254)) & GetResourceObject(2248) & SharedState.FirstRowSymbol
            N3ncolCad.AddItem(itemText)
            itemText = SharedState.LimitPrefix & GetResourceObject(70476) & Format(I, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I + 1, GetResourceObject(2254)) & GetResourceObject(70488) & Format(I, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I + 1, GetResourceObject(2254)) & GetResourceObject(70504) & Format(_lowerBounds(I), GetResourceObject(6982))
            N3ncolCad.AddItem(itemText)

            ' Forward sweep: each _lowerBounds(I) needs _lowerBounds(I-1) from the same pass, so
            ' the order must run upward from 2.
            For I = 2 To SeriesCount - 1
                ' Division binds before multiplication, so the second term is (1 /
                ' _lowerBounds(I-1)) * ratio. Example: weight 2, previous bound 4 and ratio 0.5
                ' give sumE = 0.5 + 0.125 = 0.625, so the new bound is 1.6. A zero divisor
                ' produces infinity in floating-point arithmetic rather than an exception.
                sumE = 1.0 / SeriesWeights(I) + 1.0 / _lowerBounds(I - 1) * ComputeLimitRatio(_lowerBounds(I - 1), _marginsTop(I), CellValues(I))
                ' Taking the reciprocal of the summed reciprocals makes the new bound smaller than
                ' SeriesWeights(I) whenever the previous bound and the ratio are both positive.
                _lowerBounds(I) = 1.0 / sumE
                ' This ratio is evaluated at CellValues(I)+1, one above the value used for the
                ' stored bound. Together with rate, it feeds only the report rows below, not the
                ' arrays.
                ratio = ComputeLimitRatio(_lowerBounds(I - 1), _marginsTop(I), CellValues(I) + 1)
                rate = _marginsTop(I) * (1.0! - ratio)

                itemText = GetResourceObject(70450) & Format(I, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I + 1, GetResourceObject(2254)) & GetResourceObject(14346)
                N3ncolCad.AddItem(itemText)
                Rng = N3ncolCad.GetCellRange(N3ncolCad.Rows.Count - 1, 0, N3ncolCad.Rows.Count - 1, N3ncolCad.Cols.Count - 1)
                Rng.StyleNew.BackColor = Color.LightYellow
                itemText = SharedState.RowCaption & GetResourceObject(2248) & SharedState.IndentText & GetResourceObject(70518) & Format(I - 1, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I, GetResourceObject(2254)) & GetResourceObject(5740)
                N3ncolCad.AddItem(itemText)
                itemText = GetResourceObject(70540) & SharedState.StepPrefix & GetResourceObject(2248) & Format(I, GetResourceObject(2254)) & GetResourceObject(2248) & SharedState.StepSuffix & GetResourceObject(70548)
                N3ncolCad.AddItem(itemText)

                ' This row lists the arguments passed to ComputeLimitRatio, then calls it again
                ' with the same arguments to print the result.
                itemText = GetResourceObject(70566) & Format(I - 1, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I, GetResourceObject(2254)) & GetResourceObject(5690) & Format(_lowerBounds(I - 1), GetResourceObject(6982))
                itemText = itemText & GetResourceObject(70582) & Format(I - 1, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I, GetResourceObject(2254)) & GetResourceObject(5690) & Format(_marginsTop(I), GetResourceObject(6982))
                itemText = itemText & GetResourceObject(70598) & Format(I - 1, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I, GetResourceObject(2254)) & GetResourceObject(5690) & Format(CellValues(I) + 1, GetResourceObject(2254)) & GetResourceObject(14346)
                itemText = itemText & GetResourceObject(70528) & Format(ComputeLimitRatio(_lowerBounds(I - 1), _marginsTop(I), CellValues(I) + 1), GetResourceObject(42464))
                N3ncolCad.AddItem(itemText)

                itemText = GetResourceObject(29200) & Format(I - 1, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I, GetResourceObject(2254)) & GetResourceObject(5740)
                itemText = itemText & GetResourceObject(19244) & Format(_marginsTop(I), GetResourceObject(6982)) & GetResourceObject(57698) & Format(ratio, GetResourceObject(42464)) & GetResourceObject(5740)
                itemText = itemText & GetResourceObject(70528) & Format(rate, GetResourceObject(6982))
                N3ncolCad.AddItem(itemText)

                ' invSum is only printed; it is neither stored nor used by the iteration.
                invSum = 1.0 / SeriesWeights(I) + 1.0 / rate - 1.0! / _marginsTop(I)
                itemText = GetResourceObject(70618) & Format(I, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I + 1, GetResourceObject(2254)) & GetResourceObject(5690)
                itemText = itemText & GetResourceObject(70632) & Format(SeriesWeights(I), GetResourceObject(6982)) & GetResourceObject(70640) & Format(rate, GetResourceObject(6982))
                itemText = itemText & GetResourceObject(70652) & Format(_marginsTop(I), GetResourceObject(6982)) & GetResourceObject(5740)
                itemText = itemText & GetResourceObject(70528) & Format(invSum, GetResourceObject(6982))
                N3ncolCad.AddItem(itemText)

                itemText = SharedState.LimitPrefix & GetResourceObject(70476) & Format(I, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I + 1, GetResourceObject(2254)) & GetResourceObject(70488) & Format(I, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I + 1, GetResourceObject(2254)) & GetResourceObject(70504) & Format(_lowerBounds(I), GetResourceObject(6982))
                N3ncolCad.AddItem(itemText)
            Next

            N3ncolCad.AddItem(CStr(GetResourceObject(2248)))
            N3ncolCad.AddItem(SharedState.ResultTitle & GetResourceObject(70416))
            Rng = N3ncolCad.GetCellRange(N3ncolCad.Rows.Count - 1, 0, N3ncolCad.Rows.Count - 1, N3ncolCad.Cols.Count - 1)
            Rng.StyleNew.BackColor = Color.OrangeRed
            N3ncolCad.AddItem(SharedState.ResultHeader)

            ' _marginsTop(SeriesCount) is never rewritten by the backward sweep, so every pass
            ' prints the seeded SeriesWeights(SeriesCount) here.
            I = SeriesCount
            itemText = GetResourceObject(70450) & Format(I - 1, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I, GetResourceObject(2254)) & GetResourceObject(14346)
            N3ncolCad.AddItem(itemText)
            Rng = N3ncolCad.GetCellRange(N3ncolCad.Rows.Count - 1, 0, N3ncolCad.Rows.Count - 1, N3ncolCad.Cols.Count - 1)
            Rng.StyleNew.BackColor = Color.LightYellow
            itemText = GetResourceObject(59314) & Format(I, GetResourceObject(2254)) & GetResourceObject(2248) & SharedState.LastRowSymbol & GetResourceObject(28152)
            N3ncolCad.AddItem(itemText)
            itemText = SharedState.FormulaPrefix & GetResourceObject(70662) & Format(I - 1, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I, GetResourceObject(2254)) & GetResourceObject(70674) & Format(I - 1, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I, GetResourceObject(2254)) & GetResourceObject(70504) & Format(_marginsTop(I), GetResourceObject(6982))
            N3ncolCad.AddItem(itemText)

            ' Backward sweep: _marginsTop(I) needs _marginsTop(I+1), so it runs downward. It pairs
            ' that margin with the _lowerBounds(I) that this pass's forward sweep just produced.
            For I = SeriesCount - 1 To 2 Step -1
                ' As in the forward sweep, the second term is (1 / _marginsTop(I+1)) times the
                ' factor, here using ComputeFactor and CellValues(I+1) without the +1.
                sumG = 1.0 / SeriesWeights(I) + 1.0 / _marginsTop(I + 1) * ComputeFactor(_lowerBounds(I), _marginsTop(I + 1), CellValues(I + 1))
                _marginsTop(I) = 1.0 / sumG
                ' This keeps the same factor used in sumG. Indexes 1 and SeriesCount of
                ' _averageValues are never written here.
                _averageValues(I) = ComputeFactor(_lowerBounds(I), _marginsTop(I + 1), CellValues(I + 1))
                ratio = ComputeLimitRatio(_lowerBounds(I), _marginsTop(I + 1), CellValues(I + 1) + 1)
                rate = _marginsTop(I + 1) * (1.0! - ratio)

                itemText = GetResourceObject(70450) & Format(I - 1, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I, GetResourceObject(2254)) & GetResourceObject(14346)
                N3ncolCad.AddItem(itemText)
                Rng = N3ncolCad.GetCellRange(N3ncolCad.Rows.Count - 1, 0, N3ncolCad.Rows.Count - 1, N3ncolCad.Cols.Count - 1)
                Rng.StyleNew.BackColor = Color.LightYellow
                itemText = SharedState.RowCaption & GetResourceObject(2248) & SharedState.IndentText & GetResourceObject(70518) & Format(I, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I + 1, GetResourceObject(2254)) & GetResourceObject(5740)
                N3ncolCad.AddItem(itemText)
                itemText = GetResourceObject(70540) & SharedState.StepPrefix & GetResourceObject(2248) & Format(I + 1, GetResourceObject(2254)) & GetResourceObject(2248) & SharedState.StepSuffix & GetResourceObject(70548)
                N3ncolCad.AddItem(itemText)

                itemText = GetResourceObject(70566) & Format(I, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I + 1, GetResourceObject(2254)) & GetResourceObject(5690) & Format(_lowerBounds(I), GetResourceObject(6982))
                itemText = itemText & GetResourceObject(70582) & Format(I, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I + 1, GetResourceObject(2254)) & GetResourceObject(5690) & Format(_marginsTop(I + 1), GetResourceObject(6982))
                itemText = itemText & GetResourceObject(70598) & Format(I, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I + 1, GetResourceObject(2254)) & GetResourceObject(5690) & Format(CellValues(I + 1) + 1, GetResourceObject(2254)) & GetResourceObject(14346)
                itemText = itemText & GetResourceObject(70528) & Format(ComputeLimitRatio(_lowerBounds(I), _marginsTop(I + 1), CellValues(I + 1) + 1), GetResourceObject(42464))
                N3ncolCad.AddItem(itemText)

                itemText = GetResourceObject(29200) & Format(I, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I + 1, GetResourceObject(2254)) & GetResourceObject(5740)
                itemText = itemText & GetResourceObject(19244) & Format(_marginsTop(I + 1), GetResourceObject(6982)) & GetResourceObject(57698) & Format(ratio, GetResourceObject(42464)) & GetResourceObject(5740)
                itemText = itemText & GetResourceObject(70528) & Format(rate, GetResourceObject(6982))
                N3ncolCad.AddItem(itemText)

                ' This mirrors the forward display value but subtracts 1/_lowerBounds(I). It is
                ' only printed.
                invSum = 1.0 / SeriesWeights(I) + 1.0 / rate - 1.0! / _lowerBounds(I)
                itemText = GetResourceObject(70772) & Format(I - 1, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I, GetResourceObject(2254)) & GetResourceObject(5690)
                itemText = itemText & GetResourceObject(70632) & Format(SeriesWeights(I), GetResourceObject(6982)) & GetResourceObject(70640) & Format(rate, GetResourceObject(6982))
                itemText = itemText & GetResourceObject(70652) & Format(_lowerBounds(I), GetResourceObject(6982)) & GetResourceObject(5740)
                itemText = itemText & GetResourceObject(70528) & Format(invSum, GetResourceObject(6982))
                N3ncolCad.AddItem(itemText)

                itemText = SharedState.FormulaPrefix & GetResourceObject(70662) & Format(I - 1, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I, GetResourceObject(2254)) & GetResourceObject(70674) & Format(I - 1, GetResourceObject(2254)) & GetResourceObject(5734) & Format(I, GetResourceObject(2254)) & GetResourceObject(70504) & Format(_marginsTop(I), GetResourceObject(6982))
                N3ncolCad.AddItem(itemText)
            Next

            ' The left-end estimate uses SeriesWeights(1), which equals the fixed _lowerBounds(1),
            ' together with this pass's _marginsTop(2). With SeriesCount = 2 no array changes
            ' between passes, so both estimates repeat and the loop ends either after one pass or
            ' at the 1000-pass cap.
            ku = SeriesWeights(1) * (1.0! - ComputeFactor(SeriesWeights(1), _marginsTop(2), CellValues(2) + 1))
            ' The right-end estimate goes into rate for the loop test. The loop repeats while the
            ' estimates differ by at least the tolerance and fewer than 1000 passes have run.
            rate = SeriesWeights(SeriesCount) * (1.0! - ComputeLimitRatio(_lowerBounds(SeriesCount - 1), _marginsTop(SeriesCount), CellValues(SeriesCount) + 1))
            itemText = SharedState.IndentText & GetResourceObject(70786) & Format(ku, GetResourceObject(42464))
            N3ncolCad.AddItem(itemText)
            itemText = SharedState.IndentText & GetResourceObject(70816) & Format(rate, GetResourceObject(42464))
            N3ncolCad.AddItem(itemText)
        Loop While Math.Abs(ku - rate) >= tolerance AndAlso iteration < 1000

        ' The two estimates differ by less than the tolerance here (or 1000 passes have run), and
        ' the smaller one is kept as the result.
        If ku > rate Then
            ku = rate
        End If

        ' The result is also stored in form state, in addition to the ByRef output.
        _currentValue = ku
        ' This ends the batch update begun at the top, so the grid repaints once with all appended
        ' rows.
        N3ncolCad.EndUpdate()
        ' The column handler is called directly with Nothing for both arguments, after every row
        ' exists.
        ResizeGridColumns(Nothing, Nothing)
    End Sub

End Class
End Namespace
