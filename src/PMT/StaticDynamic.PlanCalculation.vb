' Runs a multi-period order planning calculation when the button shows its start caption, and
' resets the view when it shows its reset caption. The start path reads the period count and
' parameters from text boxes and per-period values from Grid3. It builds upper-triangular tables
' keyed by the first and last period of a covered range and appends each one to ProtocolGrid as a
' block of rows. It then picks the ordering periods as a chain of predecessors over nodes 1 to
' period count plus one, and stores the chosen order levels in _buffer. The Grid1 and Grid3
' summaries, the per-cycle costs and BuildSeries all read _buffer, so _buffer must be zero for
' every period that has no order.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class StaticDynamic
        ''' <summary>
        ''' Chooses between the start and reset actions by comparing the button's current caption to
        ''' two captions. Each caption is built from the same resource prefix. Any other caption
        ''' does nothing.
        ''' </summary>
        Private Sub OnButton1Click(sender As Object, e As EventArgs) Handles Button1.Click
            Dim t, g, i, j As Integer
            ' Tables indexed as (first period, last period); index 0 is not used. The bound of 21
            ' means the period count must stay at or below 20.
            Dim demandSum(21, 21) As Single
            Dim varianceSum(21, 21) As Single
            Dim deviationSum(21, 21) As Single
            Dim reducedSum(21, 21) As Single
            ' ratios and levels use 100 as their first bound, but only rows 1 to the period count
            ' are filled.
            Dim ratios(100, 21) As Single
            Dim factors(21, 21) As Single
            ' levels keeps a copy of whichever order-level table was built. The path walk then
            ' reads the same array whichever route produced the levels.
            Dim levels(100, 21) As Single
            Dim orderLevels(21, 21) As Single
            Dim shortages(21, 21) As Single
            Dim auxiliary(21, 21) As Single
            Dim rng As CellRange
            Dim index, firstRow As Integer
            Dim level, threshold As Single
            Dim zValue, probability As Double
            Dim probabilitySum, zScore As Single
            Dim caption As String
            ' Kept as Single and converted to Integer when it is used as an index.
            Dim lastPeriod As Single
            ' Local accumulators start at zero on every click, so the costs from one run never
            ' carry into the next.
            Dim totalCost, runningCost As Single
            Dim node, nextNode As Integer
            Dim path As String

            caption = Button1.Text
            ' The start caption is the resource prefix followed by the shared start caption text.
            If caption = LookupResource(5418) & Localization.SharedState.StartCaption Then
                Array.Clear(shortages, 0, shortages.Length)
                Array.Clear(orderLevels, 0, orderLevels.Length)
                Array.Clear(auxiliary, 0, auxiliary.Length)
                Array.Clear(reducedSum, 0, reducedSum.Length)
                Array.Clear(demandSum, 0, demandSum.Length)
                ' _buffer is cleared because later code treats any positive entry as a period with
                ' an order. Stale levels from a previous run would otherwise count as orders.
                Array.Clear(_buffer, 0, _buffer.Length)
                ToolStripStatusLabel1.Text = Nothing
                ToolStripStatusLabel1.Visible = True
                ToolStripProgressBar1.Visible = False
                StatusStrip1.Refresh()
                ' Val reads leading digits, so non-numeric text gives zero periods and every loop
                ' below is skipped. The CSng conversions that follow raise an exception on
                ' non-numeric text instead.
                _periodCount = CInt(Val(NPBox.Text))
                _minimumStock = CSng(CvBox.Text)
                _maximumStock = CSng(SBox.Text)
                _averageValue = CSng(HBox.Text)
                ' Row 0 is the header, so rows 1 to the period count each hold one period.
                Grid3.Rows.Count = _periodCount + 1
                For i = 1 To _periodCount
                    ' Column 1 holds the base value of each period. It feeds the range sums and
                    ' the Grid1 and Grid3 summaries.
                    _baseValues(i) = CSng(Grid3(i, 1).ToString)
                Next
                ' A positive _minimumStock derives column 2 from column 1 as a multiplier. For
                ' example, a base of 10 with 0.2 gives 2. A value of zero or less keeps whatever
                ' the user typed in column 2.
                If _minimumStock > 0 Then
                    For i = 1 To _periodCount
                        _scaledValues(i) = _baseValues(i) * _minimumStock
                    Next
                    For i = 1 To _periodCount
                        Grid3(i, 2) = Format(_scaledValues(i), LookupResource(5492))
                    Next
                Else
                    For i = 1 To _periodCount
                        _scaledValues(i) = CSng(Grid3(i, 2).ToString)
                    Next
                End If

                ' j is the row cursor for ProtocolGrid, and it starts at row 0 for the first
                ' header. Each block below increments j and sets Rows.Count to j + 1 before
                ' writing, so blocks are appended in order.
                j = -1
                j += 1
                ProtocolGrid(j, 0) = LookupResource(288900)
                For i = 1 To _periodCount
                    ' Column i is labelled i + 1 because cell (g, i) describes an order in period
                    ' g that covers periods through i. That order's successor node is i + 1.
                    ProtocolGrid(j, i) = Format(i + 1, LookupResource(2254))
                Next
                rng = ProtocolGrid.GetCellRange(j, 0, j, ProtocolGrid.Cols.Count - 1)
                rng.StyleNew.BackColor = Color.AliceBlue
                rng.StyleNew.ForeColor = Color.Blue
                ' demandSum(g, i) sums the column-1 values from g to i, and varianceSum sums the
                ' squared column-2 values over the same range. For example, bases 10, 20, 30 give
                ' demandSum(1, 3) = 60 and demandSum(2, 3) = 50, and scaled values 2, 3 give
                ' varianceSum(1, 2) = 4 + 9 = 13. Only cells with i ≥ g are filled.
                For g = 1 To _periodCount
                    demandSum(g, g) = _baseValues(g)
                    varianceSum(g, g) = CSng(_scaledValues(g) ^ 2)
                    For i = g + 1 To _periodCount
                        demandSum(g, i) = demandSum(g, i - 1) + _baseValues(i)
                        varianceSum(g, i) = CSng(varianceSum(g, i - 1) + _scaledValues(i) ^ 2)
                    Next
                Next
                With ProtocolGrid
                    For g = 1 To _periodCount
                        j += 1
                        .Rows.Count = j + 1
                        ProtocolGrid(j, 0) = Format(g, LookupResource(2254))
                        For i = g To _periodCount
                            ' A zero sum prints the resource placeholder instead of the number.
                            If demandSum(g, i) <> 0 Then
                                ProtocolGrid(j, i) = Format(demandSum(g, i), LookupResource(2254))
                            Else
                                ProtocolGrid(j, i) = LookupResource(33012)
                            End If
                        Next
                    Next
                End With

                j += 1
                ProtocolGrid.Rows.Count = j + 1
                ProtocolGrid(j, 0) = Localization.SharedState.ErrorText & LookupResource(288922)
                For i = 1 To _periodCount
                    ProtocolGrid(j, i) = Format(i + 1, LookupResource(2254))
                Next
                rng = ProtocolGrid.GetCellRange(j, 0, j, ProtocolGrid.Cols.Count - 1)
                rng.StyleNew.BackColor = Color.AliceBlue
                rng.StyleNew.ForeColor = Color.Blue
                ' Each deviation is the square root of the summed squares, so 13 gives about
                ' 3.606. When every column-2 value in a range is zero, the deviation is zero. The
                ' ratio, z-score and search steps below divide by this value.
                For g = 1 To _periodCount
                    For i = g To _periodCount
                        deviationSum(g, i) = CSng(Math.Sqrt(varianceSum(g, i)))
                    Next
                Next
                With ProtocolGrid
                    For g = 1 To _periodCount
                        j += 1
                        .Rows.Count = j + 1
                        ProtocolGrid(j, 0) = Format(g, LookupResource(2254))
                        For i = g To _periodCount
                            If deviationSum(g, i) <> 0 Then
                                ProtocolGrid(j, i) = Format(deviationSum(g, i), LookupResource(5492))
                            Else
                                ProtocolGrid(j, i) = LookupResource(70860)
                            End If
                        Next
                    Next
                End With

                ' A _pendingState of 1 derives order levels through InverseNormalLoss. Any other
                ' value goes to the Else branch, which searches for levels step by step.
                If _pendingState = 1 Then
                    _firstValue = CSng(BetaBox.Text)
                    ' A value at or below 0.01 stops the calculation before any more tables are
                    ' written. ProtocolGrid keeps the blocks already appended.
                    If _firstValue <= 0.01 Then
                        MsgBox(Localization.SharedState.InvalidValueText, MsgBoxStyle.Critical, Me.Text)
                        Exit Sub
                    End If

                    j += 1
                    ProtocolGrid.Rows.Count = j + 1
                    ProtocolGrid(j, 0) = Localization.SharedState.Caption4 & LookupResource(288942)
                    For i = 1 To _periodCount
                        ProtocolGrid(j, i) = Format(i + 1, LookupResource(2254))
                    Next
                    rng = ProtocolGrid.GetCellRange(j, 0, j, ProtocolGrid.Cols.Count - 1)
                    rng.StyleNew.BackColor = Color.AliceBlue
                    rng.StyleNew.ForeColor = Color.Blue
                    For g = 1 To _periodCount
                        For i = g To _periodCount
                            ' The reduced sum is the share of range demand left after the factor.
                            ' For example, 0.95 with demandSum 60 gives 3.
                            reducedSum(g, i) = (1 - _firstValue) * demandSum(g, i)
                        Next
                    Next
                    With ProtocolGrid
                        For g = 1 To _periodCount
                            j += 1
                            .Rows.Count = j + 1
                            ProtocolGrid(j, 0) = Format(g, LookupResource(2254))
                            For i = g To _periodCount
                                If reducedSum(g, i) <> 0 Then
                                    ProtocolGrid(j, i) = Format(reducedSum(g, i), LookupResource(5492))
                                Else
                                    ProtocolGrid(j, i) = LookupResource(70860)
                                End If
                            Next
                        Next
                    End With

                    j += 1
                    ProtocolGrid.Rows.Count = j + 1
                    ProtocolGrid(j, 0) = Localization.SharedState.Caption4 & LookupResource(288966)
                    For i = 1 To _periodCount
                        ProtocolGrid(j, i) = Format(i + 1, LookupResource(2254))
                    Next
                    rng = ProtocolGrid.GetCellRange(j, 0, j, ProtocolGrid.Cols.Count - 1)
                    rng.StyleNew.BackColor = Color.AliceBlue
                    rng.StyleNew.ForeColor = Color.Blue
                    For g = 1 To _periodCount
                        For i = g To _periodCount
                            ' Each ratio is the reduced sum divided by the deviation of the same
                            ' range. For example, 3 divided by 3.606 gives about 0.832.
                            ratios(g, i) = reducedSum(g, i) / deviationSum(g, i)
                        Next
                    Next
                    With ProtocolGrid
                        For g = 1 To _periodCount
                            j += 1
                            .Rows.Count = j + 1
                            ProtocolGrid(j, 0) = Format(g, LookupResource(2254))
                            ' This loop starts at column 1, so the cells below the diagonal are
                            ' written too. They were never set, so they stay zero and show the
                            ' placeholder.
                            For i = 1 To _periodCount
                                If ratios(g, i) <> 0 Then
                                    ProtocolGrid(j, i) = Format(ratios(g, i), LookupResource(5492))
                                Else
                                    ProtocolGrid(j, i) = LookupResource(70860)
                                End If
                            Next
                        Next
                    End With

                    j += 1
                    ProtocolGrid.Rows.Count = j + 1
                    ProtocolGrid(j, 0) = Localization.SharedState.Caption6 & LookupResource(289004)
                    For i = 1 To _periodCount
                        ProtocolGrid(j, i) = Format(i + 1, LookupResource(2254))
                    Next
                    rng = ProtocolGrid.GetCellRange(j, 0, j, ProtocolGrid.Cols.Count - 1)
                    rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                    rng.StyleNew.ForeColor = Color.Blue
                    For g = 1 To _periodCount
                        For i = g To _periodCount
                            ' InverseNormalLoss turns each ratio into a factor. The next step uses
                            ' that factor as a multiple of the range deviation.
                            factors(g, i) = CSng(InverseNormalLoss(ratios(g, i)))
                        Next
                    Next
                    With ProtocolGrid
                        For g = 1 To _periodCount
                            j += 1
                            .Rows.Count = j + 1
                            ProtocolGrid(j, 0) = Format(g, LookupResource(2254))
                            For i = 1 To _periodCount
                                If factors(g, i) <> 0 Then
                                    ProtocolGrid(j, i) = Format(factors(g, i), LookupResource(5492))
                                Else
                                    ProtocolGrid(j, i) = LookupResource(70860)
                                End If
                            Next
                        Next
                    End With

                    j += 1
                    ProtocolGrid.Rows.Count = j + 1
                    ProtocolGrid(j, 0) = Localization.SharedState.Caption3 & LookupResource(289004)
                    For i = 1 To _periodCount
                        ProtocolGrid(j, i) = Format(i + 1, LookupResource(2254))
                    Next
                    rng = ProtocolGrid.GetCellRange(j, 0, j, ProtocolGrid.Cols.Count - 1)
                    rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                    rng.StyleNew.ForeColor = Color.Blue
                    For g = 1 To _periodCount
                        For i = g To _periodCount
                            ' The order level is the range demand plus the factor times the
                            ' deviation. For example, 60 + 1.5 × 3.606 gives about 65.41.
                            orderLevels(g, i) = demandSum(g, i) + factors(g, i) * deviationSum(g, i)
                        Next
                    Next
                    With ProtocolGrid
                        For g = 1 To _periodCount
                            j += 1
                            .Rows.Count = j + 1
                            ProtocolGrid(j, 0) = Format(g, LookupResource(2254))
                            For i = g To _periodCount
                                If orderLevels(g, i) <> 0 Then
                                    ProtocolGrid(j, i) = Format(orderLevels(g, i), LookupResource(5492))
                                Else
                                    ProtocolGrid(j, i) = LookupResource(33012)
                                End If
                                ' Copied into levels so the path walk reads the level for an order
                                ' in g that covers through i.
                                levels(g, i) = orderLevels(g, i)
                            Next
                        Next
                    End With

                    ' Cleared so the sums start from zero. For each end period t from g to i,
                    ' shortages(g, i) adds the gap between the order level and demand through t.
                    ' It also adds NormalLoss of that gap, measured in deviations, times the
                    ' deviation. For example, g = 1 and i = 2 sums the terms for t = 1 and t = 2.
                    Array.Clear(shortages, 0, shortages.Length)
                    For g = 1 To _periodCount
                        For i = g To _periodCount
                            For t = g To i
                                zScore = (orderLevels(g, i) - demandSum(g, t)) / deviationSum(g, t)
                                shortages(g, i) = shortages(g, i) + orderLevels(g, i) - demandSum(g, t) + CSng(NormalLoss(zScore)) * deviationSum(g, t)
                            Next
                        Next
                    Next

                    j += 1
                    ProtocolGrid.Rows.Count = j + 1
                    ProtocolGrid(j, 0) = LookupResource(289018)
                    For i = 1 To _periodCount
                        ProtocolGrid(j, i) = Format(i + 1, LookupResource(2254))
                    Next
                    rng = ProtocolGrid.GetCellRange(j, 0, j, ProtocolGrid.Cols.Count - 1)
                    rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                    rng.StyleNew.ForeColor = Color.Blue
                    ' firstRow first points at this table's first data row. It is reassigned for
                    ' the cost table below, and that later value is the one the shading step uses.
                    firstRow = j + 1
                    With ProtocolGrid
                        For g = 1 To _periodCount
                            j += 1
                            .Rows.Count = j + 1
                            ProtocolGrid(j, 0) = Format(g, LookupResource(2254))
                            For i = 1 To _periodCount
                                If shortages(g, i) <> 0 Then
                                    ProtocolGrid(j, i) = Format(shortages(g, i), LookupResource(5492))
                                Else
                                    ProtocolGrid(j, i) = LookupResource(70860)
                                End If
                            Next
                        Next
                    End With

                    j += 1
                    ProtocolGrid.Rows.Count = j + 1
                    ProtocolGrid(j, 0) = Localization.SharedState.Caption2 & LookupResource(289004)
                    For i = 1 To _periodCount
                        ProtocolGrid(j, i) = Format(i + 1, LookupResource(2254))
                    Next
                    rng = ProtocolGrid.GetCellRange(j, 0, j, ProtocolGrid.Cols.Count - 1)
                    rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                    rng.StyleNew.ForeColor = Color.Blue
                    ' The cost table starts here. The walk shades cells relative to this row and
                    ' reaches the order-level table by moving up two blocks of period count plus
                    ' one rows each.
                    firstRow = j + 1
                    With ProtocolGrid
                        For g = 1 To _periodCount
                            j += 1
                            .Rows.Count = j + 1
                            ProtocolGrid(j, 0) = Format(g, LookupResource(2254))
                            For i = g To _periodCount
                                If shortages(g, i) <> 0 Then
                                    ' This is the cost of one order that covers g through i. It is
                                    ' _maximumStock added as a fixed amount, plus _averageValue
                                    ' times the shortage entry.
                                    ProtocolGrid(j, i) = Format(shortages(g, i) * _averageValue + _maximumStock, LookupResource(5492))
                                Else
                                    ProtocolGrid(j, i) = LookupResource(33012)
                                End If
                            Next
                        Next
                    End With

                    ' When _isCalculating is set, the order periods come from the flags already in
                    ' Grid3 column 3 rather than from a shortest-path search.
                    If _isCalculating Then
                        Array.Clear(_rowCounts, 0, _rowCounts.Length)
                        Array.Clear(_markerIndices, 0, _markerIndices.Length)
                        _rowCounts(1) = 1
                        For t = 1 To _periodCount
                            ' Val turns a blank or non-numeric cell into 0, which counts as no
                            ' order in that period.
                            _rowCounts(t) = CInt(Val(Grid3(t, 3)))
                        Next
                        _markerIndices(2) = 1
                        ' Each node's predecessor is the latest flagged period before it. For
                        ' example, with 4 periods flagged at 1 and 3, node 2 gets 1, node 3 gets
                        ' 1, node 4 gets 3 and node 5 gets 3. Node 1's entry stays 0 from the
                        ' clear, so the chain ends there.
                        For t = 3 To _periodCount + 1
                            If _rowCounts(t - 1) = 1 Then
                                _markerIndices(t) = t - 1
                            Else
                                _markerIndices(t) = _markerIndices(t - 1)
                            End If
                        Next
                    Else
                        ' Nodes run from 1 to the period count plus one. The edge from g to i + 1
                        ' costs one order placed in g that covers g through i. For example, with 3
                        ' periods, edge 1 to 4 is a single order for all three. Dijkstra starts at
                        ' node 1.
                        Array.Clear(_costMatrix, 0, _costMatrix.Length)
                        For g = 1 To _periodCount
                            For i = g To _periodCount
                                _costMatrix(g, i + 1) = _maximumStock + _averageValue * shortages(g, i)
                            Next
                        Next
                        Dijkstra(1)
                    End If
                    ' Cleared again so that only the levels picked by the walk below end up in
                    ' _buffer.
                    Array.Clear(_buffer, 0, _buffer.Length)

                    j += 1
                    ProtocolGrid.Rows.Count = j + 1
                    ProtocolGrid(j, 0) = Localization.SharedState.Caption5
                    rng = ProtocolGrid.GetCellRange(j, 0, j, ProtocolGrid.Cols.Count - 1)
                    rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                    rng.StyleNew.ForeColor = Color.Blue
                    ' _rowCounts is reused here as the set of chosen order periods, with 1 for
                    ' each period in the path.
                    Array.Clear(_rowCounts, 0, _rowCounts.Length)
                    Array.Clear(_buffer, 0, _buffer.Length)
                    path = ""
                    ' The walk starts at the end node, period count plus one, and follows
                    ' _markerIndices until it reaches an index of zero or less. Each visited node
                    ' is an order period that covers up to nextNode − 1, the node visited just
                    ' before it.
                    index = _markerIndices(_periodCount + 1)
                    nextNode = _periodCount + 1
                    Do While index > 0
                        _rowCounts(index) = 1
                        node = index
                        ' The path text lists the periods from the last order back to the first,
                        ' each with its order level.
                        path = path & LookupResource(289042) & Format(node, LookupResource(2254)) & LookupResource(6116) & Format(levels(node, nextNode - 1), LookupResource(5492))
                        ' Only the chosen periods receive a level. Every other entry stays zero
                        ' from the clear, and the summaries below use that zero to tell periods
                        ' without an order apart.
                        _buffer(index) = levels(node, nextNode - 1)
                        ' Shades the chosen cell in the cost table. The row is found from the
                        ' order period, and the column is the last period that order covers.
                        rng = ProtocolGrid.GetCellRange(firstRow + node - 1, nextNode - 1, firstRow + node - 1, nextNode - 1)
                        rng.StyleNew.BackColor = Color.LightSkyBlue
                        ' Subtracting period count plus one twice moves from the cost table up to
                        ' the matching cell of the order-level table. Both the chosen cost and its
                        ' level are then shaded.
                        rng = ProtocolGrid.GetCellRange(firstRow + node - 1 - _periodCount - 1 - _periodCount - 1, nextNode - 1, firstRow + node - 1 - _periodCount - 1 - _periodCount - 1, nextNode - 1)
                        rng.StyleNew.BackColor = Color.LightSkyBlue
                        nextNode = node
                        index = _markerIndices(index)
                    Loop
                    ' Appends one row per chosen period, in ascending period order, showing its
                    ' order level.
                    For t = 1 To _periodCount
                        If _rowCounts(t) > 0 Then
                            j += 1
                            ProtocolGrid.Rows.Count = j + 1
                            ProtocolGrid(j, 0) = LookupResource(289054) & Format(t, LookupResource(2254)) & LookupResource(5740)
                            ProtocolGrid(j, 1) = Format(_buffer(t), LookupResource(5492))
                        End If
                    Next
                    ' Writes flag 1 back to Grid3 column 3 for each chosen period. Rows that were
                    ' not chosen keep whatever they held before.
                    For t = 1 To _periodCount
                        If _rowCounts(t) > 0 Then
                            Grid3(t, 3) = _rowCounts(t)
                        End If
                    Next
                    ' Both the status text and the last ProtocolGrid row show the total read from
                    ' _distances at the end node.
                    ToolStripStatusLabel1.Text = Localization.SharedState.Caption2 & LookupResource(19244) & Format(_distances(_periodCount + 1), LookupResource(5492)) & LookupResource(2248) & path
                    j += 1
                    ProtocolGrid.Rows.Count = j + 1
                    ProtocolGrid(j, 0) = Localization.SharedState.Caption2 & LookupResource(19244)
                    ProtocolGrid(j, 1) = Format(_distances(_periodCount + 1), LookupResource(5492))
                Else
                    ' The same lower bound of 0.01 applies as in the first route. A value at or
                    ' below it stops the calculation before any level is searched.
                    _storageFactor = CSng(BetaBox.Text)
                    If _storageFactor <= 0.01 Then
                        MsgBox(Localization.SharedState.InvalidValueText, MsgBoxStyle.Critical, Me.Text)
                        Exit Sub
                    End If
                    Select Case _pendingState
                        Case 2
                            ' For each range t through i, the level rises in steps of 0.1. The
                            ' search stops once the sum, over end periods g, of 1 −
                            ' NormalUpperTail at the level's z exceeds (i − t + 1) ×
                            ' _storageFactor. For example, a two-period range with 0.9 needs the
                            ' two terms together to exceed 1.8. After at most 100000 steps a level
                            ' that never crosses ends near 10000.
                            For t = 1 To _periodCount
                                For i = t To _periodCount
                                    level = 0
                                    threshold = (i - t + 1) * _storageFactor
                                    Try
                                        For index = 1 To 100000
                                            level += 0.1
                                            probabilitySum = 0
                                            For g = t To i
                                                ' If the range deviation is not positive, the whole
                                                ' calculation stops with a message. The tables and
                                                ' grids below are then left as they were.
                                                If deviationSum(t, i) > 0 Then
                                                    zValue = (level - demandSum(t, g)) / deviationSum(t, g)
                                                    probability = NormalUpperTail(zValue)
                                                    probabilitySum += 1 - probability
                                                Else
                                                    MsgBox(LookupResource(289062), MsgBoxStyle.Exclamation, LookupResource(26306))
                                                    Exit Sub
                                                End If
                                            Next
                                            If probabilitySum > threshold Then Exit For
                                            ' factors keeps the z of the last step that did not
                                            ' exceed the threshold.
                                            factors(t, i) = CSng(zValue)
                                        Next
                                        ' The level at the step that crossed the threshold becomes
                                        ' the order level. Any exception inside the search is
                                        ' swallowed, and this pair's order level keeps the value
                                        ' it had.
                                        orderLevels(t, i) = level
                                    Catch ex As Exception
                                    End Try
                                Next
                            Next
                        ' Case 3 uses only the whole range t through i, with _storageFactor as the
                        ' threshold. Ranges with zero deviation are skipped and keep a level of
                        ' zero. Any _pendingState other than 2 or 3 searches nothing, so every
                        ' order level stays zero.
                        Case 3
                            For t = 1 To _periodCount
                                For i = t To _periodCount
                                    If deviationSum(t, i) > 0 Then
                                        level = 0
                                        threshold = _storageFactor
                                        Try
                                            For index = 1 To 100000
                                                level += 0.1
                                                probabilitySum = 0
                                                zValue = (level - demandSum(t, i)) / deviationSum(t, i)
                                                probability = NormalUpperTail(zValue)
                                                probabilitySum += 1 - probability
                                                If probabilitySum > threshold Then Exit For
                                                factors(t, i) = CSng(zValue)
                                            Next
                                            orderLevels(t, i) = level
                                        Catch ex As Exception
                                        End Try
                                    End If
                                Next
                            Next
                    End Select

                    j += 1
                    ProtocolGrid.Rows.Count = j + 1
                    ProtocolGrid(j, 0) = LookupResource(289194)
                    For i = 1 To _periodCount
                        ProtocolGrid(j, i) = Format(i + 1, LookupResource(2254))
                    Next
                    rng = ProtocolGrid.GetCellRange(j, 0, j, ProtocolGrid.Cols.Count - 1)
                    rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                    rng.StyleNew.ForeColor = Color.Blue
                    With ProtocolGrid
                        For g = 1 To _periodCount
                            j += 1
                            .Rows.Count = j + 1
                            ProtocolGrid(j, 0) = Format(g, LookupResource(2254))
                            For i = g To _periodCount
                                ' Zero levels, including those of skipped ranges, show the
                                ' placeholder rather than a number.
                                If orderLevels(g, i) <> 0 Then
                                    ProtocolGrid(j, i) = Format(orderLevels(g, i), LookupResource(5492))
                                Else
                                    ProtocolGrid(j, i) = LookupResource(70860)
                                End If
                                levels(g, i) = orderLevels(g, i)
                            Next
                        Next
                    End With

                    ' The shortages are computed the same way as in the first route, but from the
                    ' searched order levels.
                    Array.Clear(shortages, 0, shortages.Length)
                    For g = 1 To _periodCount
                        For i = g To _periodCount
                            For t = g To i
                                zScore = (orderLevels(g, i) - demandSum(g, t)) / deviationSum(g, t)
                                shortages(g, i) = shortages(g, i) + orderLevels(g, i) - demandSum(g, t) + CSng(NormalLoss(zScore)) * deviationSum(g, t)
                            Next
                        Next
                    Next

                    j += 1
                    ProtocolGrid.Rows.Count = j + 1
                    ProtocolGrid(j, 0) = LookupResource(289018)
                    For i = 1 To _periodCount
                        ProtocolGrid(j, i) = Format(i + 1, LookupResource(2254))
                    Next
                    rng = ProtocolGrid.GetCellRange(j, 0, j, ProtocolGrid.Cols.Count - 1)
                    rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                    rng.StyleNew.ForeColor = Color.Blue
                    firstRow = j + 1
                    With ProtocolGrid
                        For g = 1 To _periodCount
                            j += 1
                            .Rows.Count = j + 1
                            ProtocolGrid(j, 0) = Format(g, LookupResource(2254))
                            For i = 1 To _periodCount
                                If shortages(g, i) <> 0 Then
                                    ProtocolGrid(j, i) = Format(shortages(g, i), LookupResource(5492))
                                Else
                                    ProtocolGrid(j, i) = LookupResource(70860)
                                End If
                            Next
                        Next
                    End With

                    j += 1
                    ProtocolGrid.Rows.Count = j + 1
                    ProtocolGrid(j, 0) = Localization.SharedState.Caption2 & LookupResource(289004)
                    For i = 1 To _periodCount
                        ProtocolGrid(j, i) = Format(i + 1, LookupResource(2254))
                    Next
                    rng = ProtocolGrid.GetCellRange(j, 0, j, ProtocolGrid.Cols.Count - 1)
                    rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                    rng.StyleNew.ForeColor = Color.Blue
                    ' This is the cost table's first data row, which the shading step below counts
                    ' from. It moves up two blocks of period count plus one rows to reach the
                    ' order-level table.
                    firstRow = j + 1
                    With ProtocolGrid
                        For g = 1 To _periodCount
                            j += 1
                            .Rows.Count = j + 1
                            ProtocolGrid(j, 0) = Format(g, LookupResource(2254))
                            For i = g To _periodCount
                                If shortages(g, i) <> 0 Then
                                    ProtocolGrid(j, i) = Format(shortages(g, i) * _averageValue + _maximumStock, LookupResource(5492))
                                Else
                                    ProtocolGrid(j, i) = LookupResource(33012)
                                End If
                            Next
                        Next
                    End With

                    ' _rowCounts is not cleared here, but the loop overwrites every entry from 1
                    ' to the period count, so no stale flag is read.
                    If _isCalculating Then
                        Array.Clear(_markerIndices, 0, _markerIndices.Length)
                        _rowCounts(1) = 1
                        For t = 1 To _periodCount
                            _rowCounts(t) = CInt(Val(Grid3(t, 3)))
                        Next
                        _markerIndices(2) = 1
                        For t = 3 To _periodCount + 1
                            If _rowCounts(t - 1) = 1 Then
                                _markerIndices(t) = t - 1
                            Else
                                _markerIndices(t) = _markerIndices(t - 1)
                            End If
                        Next
                    Else
                        ' Each edge costs the same as in the first route: one fixed amount plus
                        ' _averageValue times the shortage of the covered range.
                        Array.Clear(_costMatrix, 0, _costMatrix.Length)
                        For g = 1 To _periodCount
                            For i = g To _periodCount
                                _costMatrix(g, i + 1) = _maximumStock + _averageValue * shortages(g, i)
                            Next
                        Next
                        Dijkstra(1)
                    End If
                    Array.Clear(_buffer, 0, _buffer.Length)

                    j += 1
                    ProtocolGrid.Rows.Count = j + 1
                    ProtocolGrid(j, 0) = Localization.SharedState.Caption5
                    ' Unlike the first route, this route does not write the chosen flags back to
                    ' Grid3 column 3.
                    Array.Clear(_rowCounts, 0, _rowCounts.Length)
                    Array.Clear(_buffer, 0, _buffer.Length)
                    path = ""
                    index = _markerIndices(_periodCount + 1)
                    nextNode = _periodCount + 1
                    Do While index > 0
                        _rowCounts(index) = 1
                        node = index
                        path = path & LookupResource(289042) & Format(node, LookupResource(2254)) & LookupResource(6116) & Format(levels(node, nextNode - 1), LookupResource(5492))
                        _buffer(index) = levels(node, nextNode - 1)
                        rng = ProtocolGrid.GetCellRange(firstRow + node - 1, nextNode - 1, firstRow + node - 1, nextNode - 1)
                        rng.StyleNew.BackColor = Color.LightSkyBlue
                        rng = ProtocolGrid.GetCellRange(firstRow + node - 1 - _periodCount - 1 - _periodCount - 1, nextNode - 1, firstRow + node - 1 - _periodCount - 1 - _periodCount - 1, nextNode - 1)
                        rng.StyleNew.BackColor = Color.LightSkyBlue
                        nextNode = node
                        index = _markerIndices(index)
                    Loop
                    For t = 1 To _periodCount
                        If _rowCounts(t) > 0 Then
                            j += 1
                            ProtocolGrid.Rows.Count = j + 1
                            ProtocolGrid(j, 0) = LookupResource(289054) & Format(t, LookupResource(2254)) & LookupResource(5740)
                            ProtocolGrid(j, 1) = Format(_buffer(t), LookupResource(5492))
                        End If
                    Next
                    ' The reported total again comes from _distances at the end node, period count
                    ' plus one.
                    ToolStripStatusLabel1.Text = Localization.SharedState.Caption2 & LookupResource(19244) & Format(_distances(_periodCount + 1), LookupResource(5492)) & LookupResource(2248) & path
                    j += 1
                    ProtocolGrid.Rows.Count = j + 1
                    ProtocolGrid(j, 0) = Localization.SharedState.Caption2 & LookupResource(19244)
                    ProtocolGrid(j, 1) = Format(_distances(_periodCount + 1), LookupResource(5492))
                End If

                ' The summary below runs after either route. It reads only _buffer, _baseValues
                ' and _scaledValues from the calculation.
                _gridRow = 1
                _gridColumn = _periodCount
                Grid1.Clear()
                Grid1(0, 0) = LookupResource(7742)
                Grid1(0, 1) = LookupResource(288750)
                Grid1(0, 2) = Localization.SharedState.ErrorText & LookupResource(289210)
                Grid1(0, 3) = LookupResource(288818)
                Grid1(0, 4) = LookupResource(288830)
                Grid1(0, 5) = LookupResource(289220)
                Grid1(0, 6) = LookupResource(289232)
                For t = _gridRow To _periodCount
                    Grid1(t, 0) = t
                    Grid1(t, 1) = Format(_baseValues(t), LookupResource(5492))
                    Grid1(t, 2) = Format(_scaledValues(t), LookupResource(5492))
                    ' A positive level marks a period with an order. Other rows show the
                    ' placeholder on a white background.
                    If _buffer(t) > 0 Then
                        Grid1(t, 3) = Format(_buffer(t), LookupResource(5492))
                    Else
                        Grid1(t, 3) = LookupResource(33012)
                        rng = Grid1.GetCellRange(t, 3, t, 3)
                        rng.StyleNew.BackColor = Color.White
                    End If
                Next
                rng = Grid1.GetCellRange(0, 0, 0, Grid1.Cols.Count - 1)
                rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor

                ' The open demand and variance restart at each order period and accumulate until
                ' the next order. For example, bases 10, 20 and scaled values 2, 3 with an order
                ' only in period 1 give 10 and 2 for period 1. Period 2 then gets 30 and √13 ≈
                ' 3.606.
                For t = 1 To _periodCount
                    If _buffer(t) > 0 Then
                        _openValues(t) = _baseValues(t)
                        _standardDeviations(t) = _scaledValues(t)
                        _variances(t) = CSng(_scaledValues(t) ^ 2)
                    Else
                        _openValues(t) = _openValues(t - 1) + _baseValues(t)
                        _variances(t) = CSng(_variances(t - 1) + _scaledValues(t) ^ 2)
                        _standardDeviations(t) = CSng(Math.Sqrt(_variances(t)))
                    End If
                Next

                ' These arrays are sized 20, so they hold periods 1 to 20 and are rebuilt on every
                ' click.
                Dim shortfallSum(20) As Single
                Dim shortfall(20) As Single
                Dim demandTotal(20) As Single
                ' lastPeriod holds the most recent order period. Its level serves every later
                ' period until the next order.
                For t = 1 To _periodCount
                    If _buffer(t) > 0 Then
                        lastPeriod = t
                        ' For example, a level of 15 against an open demand of 10 with deviation 2
                        ' gives z = 2.5. _highValues is then 5 + NormalLoss(2.5) × 2.
                        zScore = (_buffer(t) - _openValues(t)) / _standardDeviations(t)
                        _highValues(t) = _buffer(t) - _openValues(t) + CSng(NormalLoss(zScore)) * _standardDeviations(t)
                        _cumulativeCosts(t) = CSng(NormalLoss(zScore)) * _standardDeviations(t)
                        ' An order period restarts the running shortfall and demand at that
                        ' period's own values.
                        shortfallSum(t) = _cumulativeCosts(t)
                        shortfall(t) = _cumulativeCosts(t)
                        demandTotal(t) = _baseValues(t)
                    Else
                        zScore = (_buffer(CInt(lastPeriod)) - _openValues(t)) / _standardDeviations(t)
                        _highValues(t) = _buffer(CInt(lastPeriod)) - _openValues(t) + CSng(NormalLoss(zScore)) * _standardDeviations(t)
                        _cumulativeCosts(t) = CSng(NormalLoss(zScore)) * _standardDeviations(t)
                        ' A period without an order adds the increase of the NormalLoss part over
                        ' the previous period. It also adds its own base value to the demand
                        ' total.
                        shortfall(t) = _cumulativeCosts(t) - _cumulativeCosts(t - 1)
                        shortfallSum(t) = shortfallSum(t - 1) + shortfall(t)
                        demandTotal(t) = demandTotal(t - 1) + _baseValues(t)
                    End If
                Next

                For t = 1 To _periodCount
                    Grid3(t, 4) = Format(_openValues(t), LookupResource(5492))
                    Grid3(t, 5) = Format(_standardDeviations(t), LookupResource(5492))
                    If _buffer(t) > 0 Then
                        Grid3(t, 6) = Format(_buffer(t), LookupResource(5492))
                    Else
                        Grid3(t, 6) = LookupResource(33012)
                        rng = Grid3.GetCellRange(t, 6, t, 6)
                        rng.StyleNew.BackColor = Color.White
                    End If
                    Grid3(t, 7) = Format(_highValues(t), LookupResource(5492))
                    Grid3(t, 8) = Format(shortfall(t), LookupResource(5492))
                    ' Column 9 shows 1 minus the shortfall accumulated since the last order,
                    ' divided by the demand accumulated over the same periods.
                    Grid3(t, 9) = Format(1 - shortfallSum(t) / demandTotal(t), LookupResource(5492))
                Next

                For i = 1 To _periodCount
                    Grid3(i, 10) = ""
                Next
                ' An order period adds the fixed amount to totalCost. It also closes the previous
                ' cycle by writing runningCost on the row before it. For example, with orders in
                ' periods 1 and 3, fixed 100, multiplier 1 and values 5, 2, 7, row 2 gets 107 and
                ' row 3 gets 107. The total is 214.
                For i = 1 To _periodCount
                    If _buffer(i) > 0 Then
                        totalCost += _maximumStock + _averageValue * _highValues(i)
                        If i > 1 Then
                            Grid3(i - 1, 10) = Format(runningCost, LookupResource(5492))
                        End If
                        runningCost = _maximumStock
                    Else
                        totalCost += _averageValue * _highValues(i)
                    End If
                    ' Every period adds its own term to the open cycle, including an order period
                    ' after the reset.
                    runningCost += _averageValue * _highValues(i)
                Next
                ' The last cycle is written after the loop because no later order closes it.
                Grid3(_periodCount, 10) = Format(runningCost, LookupResource(5492))
                ToolStripStatusLabel1.Text = Localization.SharedState.Caption2 & LookupResource(19244) & Format(totalCost, LookupResource(5492))
                ' Runs after every grid and array above has been filled.
                BuildSeries()
            ElseIf caption = LookupResource(5418) & Localization.SharedState.ResetCaption Then
                ToolStripStatusLabel1.Text = Nothing
                ToolStripStatusLabel1.Visible = False
                StatusStrip1.Refresh()
                FlexChart1.Series.Clear()
                RunSimulation()
            End If
        End Sub
    End Class
End Namespace
