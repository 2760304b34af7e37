' Compares cumulative cost against cumulative value per row and column, writes three tables of the
' results into the result grid, and builds a list of cost entries per column before calling gantt.
' It reads shared form state (CostGrid, CellValues, ValueGrid, the Column*Values arrays,
' _assignmentMatrix) and writes shared state (TotalCost, Position and the entry arrays).
' _reportText is reused as a scratch buffer for each output row. The entry arrays are cleared and
' refilled on every call, so gantt always sees only the current run's entries.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class GanttChartForm2
        Inherits Form

        Public Sub BerechneKostenundZeiten()
            Dim row, col, idx As Integer
            ' Index 0 of each dimension stays zero and acts as the "before column 1" value for the
            ' running sums; _rowCount above 10 or _columnCount above 40 would index out of range.
            Dim cumCost(10, 40) As Single
            Dim cumValue(10, 40) As Single
            Dim diff(10, 40) As Single
            Dim trend As Single
            Dim rng As CellRange
            Dim sumValue As Single
            Dim startCost As Single
            Dim predecessors As Dictionary(Of Integer, List(Of Integer))
            Dim candidates As List(Of Integer)
            Dim members As List(Of Integer)

            ' Running totals along each row: with CostGrid 2,1 and CellValues 1,1 the cumulative
            ' costs are 2,3, the cumulative values 1,2, and diff is 1,1.
            For row = 1 To _rowCount
                For col = 1 To _columnCount
                    cumCost(row, col) = cumCost(row, col - 1) + CostGrid(row, col)
                    cumValue(row, col) = cumValue(row, col - 1) + CellValues(row, col)
                    diff(row, col) = cumCost(row, col) - cumValue(row, col)
                Next col
            Next row

            ' Each of the three sections is a title row, then a header row of column numbers
            ' joined by the lookup-5522 separator, then one row per data row.
            GetResultGrid(Me).AddItem(ResolveLookupValue(212528))
            _reportText = ResolveLookupValue(212496)
            For col = 1 To _columnCount
                _reportText = _reportText & ResolveLookupValue(5522) & Format(col)
            Next col
            GetResultGrid(Me).AddItem(_reportText)
            With CType(GetResultGrid(Me), C1FlexGrid)
                ' Highlights the header row just added, from grid column 1 to the last column.
                rng = .GetCellRange(.Rows.Count - 1, 1, .Rows.Count - 1, .Cols.Count - 1)
                rng.StyleNew.BackColor = Color.LightYellow
            End With

            TotalCost = 0
            For row = 1 To _rowCount
                _reportText = Format(row)
                For col = 1 To _columnCount
                    _reportText = _reportText & ResolveLookupValue(5522) & diff(row, col)
                    ' Weights each cumulative difference by the row's Column2Values; the diff of
                    ' 1,1 above with a weight of 5 adds 10.
                    TotalCost += Column2Values(row) * diff(row, col)
                Next col
                GetResultGrid(Me).AddItem(_reportText)
            Next row
            ' This printed total is written before the increase sum is added further down, so it
            ' excludes that amount.
            _reportText = ResolveLookupValue(212554) & Format(TotalCost, ResolveLookupValue(2254))
            GetResultGrid(Me).AddItem(_reportText)

            GetResultGrid(Me).AddItem(ResolveLookupValue(211704))
            _reportText = ResolveLookupValue(212496)
            For col = 1 To _columnCount
                _reportText = _reportText & ResolveLookupValue(5522) & Format(col)
            Next col
            GetResultGrid(Me).AddItem(_reportText)
            With CType(GetResultGrid(Me), C1FlexGrid)
                rng = .GetCellRange(.Rows.Count - 1, 1, .Rows.Count - 1, .Cols.Count - 1)
                rng.StyleNew.BackColor = Color.LightYellow
            End With
            For row = 1 To _rowCount
                _reportText = Format(row)
                For col = 1 To _columnCount
                    _reportText = _reportText & ResolveLookupValue(5522) & ValueGrid(row, col)
                Next col
                GetResultGrid(Me).AddItem(_reportText)
            Next row

            GetResultGrid(Me).AddItem(ResolveLookupValue(212582))
            _reportText = ResolveLookupValue(212496)
            For col = 1 To _columnCount
                _reportText = _reportText & ResolveLookupValue(5522) & Format(col)
            Next col
            GetResultGrid(Me).AddItem(_reportText)
            With CType(GetResultGrid(Me), C1FlexGrid)
                rng = .GetCellRange(.Rows.Count - 1, 1, .Rows.Count - 1, .Cols.Count - 1)
                rng.StyleNew.BackColor = Color.LightYellow
            End With
            For row = 1 To _rowCount
                _reportText = Format(row)
                For col = 1 To _columnCount
                    ' Column 1 is compared against ValueGrid column 0, so a row is flagged at
                    ' column 1 when ValueGrid(row, 1) exceeds whatever value column 0 holds.
                    If ValueGrid(row, col - 1) < ValueGrid(row, col) Then
                        trend = 1
                    Else
                        trend = 0
                    End If
                    _reportText = _reportText & ResolveLookupValue(5522) & trend
                Next col
                GetResultGrid(Me).AddItem(_reportText)
            Next row

            sumValue = 0
            For row = 1 To _rowCount
                For col = 1 To _columnCount
                    ' Adds the row's Column1Values once for each column where ValueGrid rises,
                    ' matching the 1 flags printed above.
                    If ValueGrid(row, col - 1) < ValueGrid(row, col) Then
                        sumValue += Column1Values(row)
                    End If
                Next col
            Next row
            For row = 1 To _rowCount
                ' A row that has cost in column 1 but a zero value there is also counted once.
                If CostGrid(row, 1) > 0 And ValueGrid(row, 1) = 0 Then
                    sumValue += Column1Values(row)
                End If
            Next row
            TotalCost += sumValue
            GetResultGrid(Me).AddItem(ResolveLookupValue(212630) & Format(sumValue, ResolveLookupValue(33018)))

            SurchargeTotal = 0
            Position = 0
            startCost = 0
            ' Resetting these arrays lets later code treat zero as "not set", for example in
            ' ParentIndex and in _fixedFlags.
            Array.Clear(Labels, 0, Labels.Length)
            Array.Clear(ParentIndex, 0, ParentIndex.Length)
            Array.Clear(ItemIndices, 0, ItemIndices.Length)
            Array.Clear(_fixedFlags, 0, _fixedFlags.Length)
            Array.Clear(ResultCosts, 0, ResultCosts.Length)
            Array.Clear(SubtotalCosts, 0, SubtotalCosts.Length)

            ' ParentIndex(col) becomes the highest-numbered row whose ValueGrid is exactly 1 in
            ' that column. If no row qualifies, the previous column's parent carries forward, and
            ' leading columns with no such row stay 0.
            For col = 1 To _columnCount
                For row = 1 To _rowCount
                    If ValueGrid(row, col) = 1 Then
                        ParentIndex(col) = row
                    End If
                Next row
                If ParentIndex(col) = 0 Then
                    ParentIndex(col) = ParentIndex(col - 1)
                End If
            Next col

            predecessors = New Dictionary(Of Integer, List(Of Integer))
            ' Orders rows for each column into three groups with no duplicates: first the previous
            ' column's parent if it has cost, then other assigned rows with cost, then assigned
            ' rows with zero cost. Unassigned non-parent rows with cost are left out.
            For col = 1 To _columnCount
                candidates = New List(Of Integer)
                For row = 1 To _rowCount
                    If ParentIndex(col - 1) = row AndAlso CostGrid(row, col) > 0 Then
                        candidates.Add(row)
                    End If
                Next row
                For row = 1 To _rowCount
                    If Not (ParentIndex(col - 1) = row AndAlso CostGrid(row, col) > 0) Then
                        If _assignmentMatrix(row, col) = 1 AndAlso CostGrid(row, col) > 0 Then
                            candidates.Add(row)
                        End If
                    End If
                Next row
                For row = 1 To _rowCount
                    If _assignmentMatrix(row, col) = 1 AndAlso CostGrid(row, col) = 0 Then
                        candidates.Add(row)
                    End If
                Next row
                predecessors.Add(col, candidates)
            Next col

            For col = 1 To _columnCount
                ' Each column's chain starts at a fixed offset: with _objectiveValue 10, column 3
                ' starts at 20.
                startCost = (col - 1) * _objectiveValue
                members = New List(Of Integer)
                members = predecessors(col)
                ' Entries are chained, so each ResultCosts is the previous SubtotalCosts. Position
                ' keeps counting across all columns, and the first entry is stored at index 1.
                For idx = 0 To members.Count - 1
                    row = members(idx)
                    If CostGrid(row, col) > 0 Then
                        If ParentIndex(col - 1) = row Then
                            ' The parent row gets a fixed entry only when _includeFixedForParent
                            ' is set and it is assigned in this column.
                            If _includeFixedForParent AndAlso _assignmentMatrix(row, col) = 1 Then
                                Position += 1
                                ItemIndices(Position) = row
                                _fixedFlags(Position) = 1
                                ResultCosts(Position) = startCost
                                SubtotalCosts(Position) = startCost + Column4Values(row)
                                startCost = SubtotalCosts(Position)
                            End If
                            ' Variable entry: for example, starting at 10 with CostGrid 3 and
                            ' Column3Values 4, it runs from 10 to 22 and is labelled with the
                            ' formatted 3.
                            Position += 1
                            ItemIndices(Position) = row
                            ResultCosts(Position) = startCost
                            SubtotalCosts(Position) = startCost + CostGrid(row, col) * Column3Values(row)
                            Labels(Position) = Format(CostGrid(row, col), ResolveLookupValue(2254))
                            startCost = SubtotalCosts(Position)
                        Else
                            ' Candidates reaching this branch were admitted only as assigned rows,
                            ' so each gets a fixed Column4Values entry before its variable entry:
                            ' from 22 with Column4Values 5, the fixed entry ends at 27 and the
                            ' variable part continues from there.
                            If _assignmentMatrix(row, col) = 1 Then
                                Position += 1
                                ItemIndices(Position) = row
                                _fixedFlags(Position) = 1
                                ResultCosts(Position) = startCost
                                SubtotalCosts(Position) = startCost + Column4Values(row)
                                startCost = SubtotalCosts(Position)
                            End If
                            Position += 1
                            ItemIndices(Position) = row
                            ResultCosts(Position) = startCost
                            SubtotalCosts(Position) = startCost + CostGrid(row, col) * Column3Values(row)
                            Labels(Position) = Format(CostGrid(row, col), ResolveLookupValue(2254))
                            startCost = SubtotalCosts(Position)
                        End If
                    Else
                        ' Assigned rows without cost in this column produce only a fixed entry,
                        ' with no label.
                        If _assignmentMatrix(row, col) = 1 Then
                            Position += 1
                            ItemIndices(Position) = row
                            _fixedFlags(Position) = 1
                            ResultCosts(Position) = startCost
                            SubtotalCosts(Position) = startCost + Column4Values(row)
                            startCost = SubtotalCosts(Position)
                        End If
                    End If
                Next idx
            Next col

            ' Runs only after Position and every entry array have been refilled for this call.
            gantt()
        End Sub

    End Class
End Namespace
