' Groups the row indices 1 to _rowCount into two ordered clusters by repeated pairwise merging,
' and logs every step as text rows in the list grid. Each pass fills _columnIndices with one
' cluster's members followed by another's and calls ProcessSamples, storing the _minimum it leaves
' in _resultMatrix and the _maximum in _bestMatrix for that ordered pair. From _resultMatrix it
' finds each row's and column's nearest cluster and that cluster's lead over the runner-up. The
' largest lead picks the candidate pairs; ties go to the lowest _bestMatrix score and then to the
' largest _cellValues sum. _jobRecords holds the clusters under consecutive keys starting at 1 and
' is renumbered after every merge. Once two clusters remain, their members are written in order
' into _columnIndices, the result is logged, Bild is called and each row's final position is
' written to the GetGlsysGrid grid.
Imports C1.Win.C1FlexGrid

Namespace PMT

    Partial Public Class MainForm3
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' All arrays and dictionary keys here are 1-based and slot 0 is left unused.
        ''' _columnIndices is shared scratch space for ProcessSamples and also carries the final
        ''' ordering, so it needs room for at least _rowCount + 1 entries.
        ''' </summary>
        Private Sub ClusterRows()
            Dim clusterA, clusterB, idx, basePos, i, joinA, joinB As Integer
            Dim range As CellRange
            Dim members As List(Of Integer)
            Dim record, otherRecord As Scheduling2.SelectionState
            Dim iteration, clusterCount As Integer
            Dim line As String
            Dim sortValues() As Single
            Dim sortIndex(), rowNearest(), rowSecond(), rowPartner() As Integer
            Dim rowGap(), colGap() As Single
            Dim colNearest(), colSecond(), colPartner() As Integer
            Dim headerRows As Integer
            Dim names() As String
            Dim maxGap As Single
            Dim pairValues() As Single
            Dim pairLabels() As String
            Dim pairs(,) As Object
            Dim pairScores() As Single
            Dim minScore, bestSum As Single
            Dim bestPair As Integer
            Dim merged As List(Of Integer)
            Dim remaining As Dictionary(Of Integer, Scheduling2.SelectionState)
            Dim labelA, labelB, colLabelA, colLabelB As String
            Dim cellRow, cellCol, markRow, markCol As Integer
            Dim sum As Single
            Dim member As Object
            Dim result As Single
            Dim summary As String

            ' Every row starts as its own cluster, keyed by its row number, with that number as
            ' its Context label.
            _jobRecords = New Dictionary(Of Integer, Scheduling2.SelectionState)
            ' The log grid is emptied and sized for the widest matrix, which appears in the first
            ' pass: one label column, one column per cluster, and the trailing gap and pair
            ' fields.
            SetRowsCount(GetGridRows2(GetList1(Me)), 0)
            SetColumnsCount(GetGridColumns(GetList1(Me)), _rowCount + 4)
            For clusterA = 0 To GetColumnsCount(GetGridColumns(GetList1(Me))) - 1
                SetColumnStarWidth(GetColumnItem(GetGridColumns(GetList1(Me)), clusterA), GetResourceText(5354))
                SetCellTextAlign(GetColumnItem(GetGridColumns(GetList1(Me)), clusterA), TextAlignEnum.CenterCenter)
                SetCellTextAlignFixed(GetColumnItem(GetGridColumns(GetList1(Me)), clusterA), TextAlignEnum.CenterCenter)
            Next
            _resultMatrix = New Single(_rowCount, _rowCount) {}
            _bestMatrix = New Single(_rowCount, _rowCount) {}
            For clusterA = 1 To _rowCount
                members = New List(Of Integer)
                members.Add(clusterA)
                record = New Scheduling2.SelectionState With {.Context = clusterA.ToString(), .SelectedIndexes = members}
                _jobRecords.Add(clusterA, record)
            Next

            iteration = 0
            ' Each pass that does not exit merges exactly one pair, so pass k sees _rowCount - k +
            ' 1 clusters. The pass that sees two clusters is k = _rowCount - 1, and the Exit Do
            ' below ends the loop there before any merge.
            Do
                iteration += 1
                AddGridItem(GetList1(Me), ConcatThreeTexts(Localization.SharedState.StepCaption, GetResourceText(2248), IntToText(iteration)))
                range = GetRangeOfCells(GetList1(Me), GetRowsCount(GetGridRows2(GetList1(Me))) - 1, 0, GetRowsCount(GetGridRows2(GetList1(Me))) - 1, 0)
                SetCellBackColor(range.StyleNew, GetOrangeRedColor())
                SetCellStyleTextAlign(range.StyleNew, TextAlignEnum.LeftCenter)
                clusterCount = GetDictionaryCount(_jobRecords)
                ' The matrices are reallocated each pass to fit the current cluster count, so
                ' values from the previous pass never carry over.
                _resultMatrix = New Single(clusterCount, clusterCount) {}
                _bestMatrix = New Single(clusterCount, clusterCount) {}
                ' Pairs are scored as ordered pairs: A's members come first in _columnIndices,
                ' then B's. That makes (A,B) and (B,A) separate entries, and the merge below keeps
                ' this same order.
                For clusterA = 1 To clusterCount
                    record = _jobRecords(clusterA)
                    members = record.SelectedIndexes
                    idx = 0
                    For i = 0 To GetListCount(members) - 1
                        idx += 1
                        _columnIndices(idx) = members(i)
                    Next
                    ' basePos marks where A's members end, so each B overwrites only the tail of
                    ' the buffer and A's part is not rebuilt.
                    basePos = idx
                    For clusterB = 1 To clusterCount
                        idx = basePos
                        If clusterB <> clusterA Then
                            record = _jobRecords(clusterB)
                            members = record.SelectedIndexes
                            For i = 0 To GetListCount(members) - 1
                                idx += 1
                                _columnIndices(idx) = members(i)
                            Next
                            ' ProcessSamples gets the count of filled positions; the _minimum and
                            ' _maximum it leaves behind become this pair's two scores.
                            ProcessSamples(idx)
                            _resultMatrix(clusterA, clusterB) = _minimum
                            _bestMatrix(clusterA, clusterB) = _maximum
                        Else
                            ' The diagonal is only filled for display. The sorts below substitute
                            ' their own 9999 for the diagonal and never read this value.
                            _resultMatrix(clusterA, clusterB) = 999
                        End If
                    Next
                Next

                line = ""
                ' Each per-cluster array gets clusterCount + 1 slots so it can be indexed directly
                ' by cluster key.
                ReDim sortValues(clusterCount)
                ReDim sortIndex(clusterCount)
                ReDim rowNearest(clusterCount)
                ReDim rowSecond(clusterCount)
                ReDim rowPartner(clusterCount)
                ReDim rowGap(clusterCount)
                ReDim colGap(clusterCount)
                ReDim colNearest(clusterCount)
                ReDim colSecond(clusterCount)
                ReDim colPartner(clusterCount)
                ' For each column B, this ranks every other cluster by _resultMatrix(A,B). The
                ' diagonal gets 9999 so that it sorts after every real score.
                For clusterB = 1 To clusterCount
                    For clusterA = 1 To clusterCount
                        If clusterA <> clusterB Then
                            sortValues(clusterA) = _resultMatrix(clusterA, clusterB)
                            sortIndex(clusterA) = clusterA
                        Else
                            sortValues(clusterA) = 9999
                            sortIndex(clusterA) = clusterA
                        End If
                    Next
                    ' The sort reorders only slots 1 to clusterCount, moving each key's index
                    ' along with it. For example, values 4.0, 2.5 and 9999 sort to 2.5, 4.0, 9999,
                    ' giving a gap of 1.5 and the index of 2.5 as nearest. Array.Sort is unstable,
                    ' so with equal values either index may come first.
                    Array.Sort(sortValues, sortIndex, 1, clusterCount)
                    colGap(clusterB) = sortValues(2) - sortValues(1)
                    colSecond(clusterB) = sortIndex(2)
                    colNearest(clusterB) = sortIndex(1)
                    colPartner(clusterB) = sortIndex(1)
                Next

                AddGridItem(GetList1(Me), GetResourceText(99264))
                range = GetRangeOfCells(GetList1(Me), GetRowsCount(GetGridRows2(GetList1(Me))) - 1, 0, GetRowsCount(GetGridRows2(GetList1(Me))) - 1, 2)
                SetCellStyleTextAlign(range.StyleNew, TextAlignEnum.LeftCenter)
                ' headerRows is read before the matrix header line is added, so that line sits at
                ' row headerRows and cluster A's row sits at headerRows + A. The highlighting
                ' below depends on this.
                headerRows = GetRowsCount(GetGridRows2(GetList1(Me)))
                line = CStr(GetResourceText(99340))
                For clusterA = 1 To GetDictionaryCount(_jobRecords)
                    record = _jobRecords(clusterA)
                    members = record.SelectedIndexes
                    line = CStr(ConcatThreeTexts(line, GetResourceText(5522), record.Context))
                Next
                ' The extra heading names the gap and pair fields, which are appended only when
                ' more than two clusters exist.
                If clusterCount > 2 Then
                    line = CStr(ConcatStrings(line, GetResourceText(99360)))
                End If
                AddGridItem(GetList1(Me), line)

                line = ""
                For clusterA = 1 To GetDictionaryCount(_jobRecords)
                    record = _jobRecords(clusterA)
                    members = record.SelectedIndexes
                    line = CStr(record.Context)
                    ' Row A gets the same ranking as the columns, but across its own entries
                    ' _resultMatrix(A,B). The result fills rowGap, rowNearest and rowPartner.
                    For clusterB = 1 To clusterCount
                        If clusterA <> clusterB Then
                            line = CStr(ConcatThreeTexts(line, GetResourceText(5522), _resultMatrix(clusterA, clusterB).ToString(CStr(GetResourceText(99416)))))
                            sortValues(clusterB) = _resultMatrix(clusterA, clusterB)
                            sortIndex(clusterB) = clusterB
                        Else
                            line = CStr(ConcatStrings(line, GetResourceText(34974)))
                            sortValues(clusterB) = 9999
                            sortIndex(clusterB) = clusterB
                        End If
                    Next
                    Array.Sort(sortValues, sortIndex, 1, clusterCount)
                    rowGap(clusterA) = sortValues(2) - sortValues(1)
                    rowSecond(clusterA) = sortIndex(2)
                    rowNearest(clusterA) = sortIndex(1)
                    rowPartner(clusterA) = sortIndex(1)
                    ' With more than two clusters, the row line also gets its gap and a "label,
                    ' nearest label" field.
                    If clusterCount > 2 Then
                        record = _jobRecords(clusterA)
                        labelA = CStr(record.Context)
                        record = _jobRecords(rowPartner(clusterA))
                        labelB = CStr(record.Context)
                        line = CStr(ConcatTextArray(New String() {line, CStr(GetResourceText(5522)), rowGap(clusterA).ToString(CStr(GetResourceText(99416))), CStr(GetResourceText(5522)), labelA, CStr(GetResourceText(33012)), labelB}))
                    End If
                    AddGridItem(GetList1(Me), line)
                    ' Column clusterCount + 2 is the field after the gap, which holds the pair
                    ' text, so only that field turns red.
                    range = GetRangeOfCells(GetList1(Me), GetRowsCount(GetGridRows2(GetList1(Me))) - 1, clusterCount + 2, GetRowsCount(GetGridRows2(GetList1(Me))) - 1, clusterCount + 2)
                    SetCellForeColor(range.StyleNew, GetRedColor())
                Next

                ' These column summaries mirror the per-row gap and pair fields. The pair line's
                ' value cells get the accent background.
                If clusterCount > 2 Then
                    line = CStr(GetResourceText(99428))
                    For clusterB = 1 To clusterCount
                        line = CStr(ConcatThreeTexts(line, GetResourceText(5522), colGap(clusterB).ToString(CStr(GetResourceText(99416)))))
                    Next
                    AddGridItem(GetList1(Me), line)
                    line = CStr(GetResourceText(99452))
                    For clusterB = 1 To clusterCount
                        record = _jobRecords(colPartner(clusterB))
                        colLabelA = CStr(record.Context)
                        record = _jobRecords(clusterB)
                        colLabelB = CStr(record.Context)
                        line = CStr(ConcatTextArray(New String() {line, CStr(GetResourceText(5522)), colLabelA, CStr(GetResourceText(33012)), colLabelB}))
                    Next
                    AddGridItem(GetList1(Me), line)
                    range = GetRangeOfCells(GetList1(Me), GetRowsCount(GetGridRows2(GetList1(Me))) - 1, 1, GetRowsCount(GetGridRows2(GetList1(Me))) - 1, clusterCount)
                    SetCellBackColor(range.StyleNew, Helpers.FlexGridHelpers.AccentColor)
                    ' Each column's nearest cell gets the accent background, and each row's
                    ' nearest cell gets red text. A cell marked both ways is the nearest along
                    ' both its row and its column.
                    For clusterB = 1 To clusterCount
                        cellRow = headerRows + colPartner(clusterB)
                        cellCol = clusterB
                        range = GetRangeOfCells(GetList1(Me), cellRow, cellCol, cellRow, cellCol)
                        SetCellBackColor(range.StyleNew, Helpers.FlexGridHelpers.AccentColor)
                    Next
                    For clusterB = 1 To clusterCount
                        markRow = headerRows + clusterB
                        markCol = rowPartner(clusterB)
                        range = GetRangeOfCells(GetList1(Me), markRow, markCol, markRow, markCol)
                        SetCellForeColor(range.StyleNew, GetRedColor())
                    Next
                End If

                ' With two clusters left, the gaps computed above are what the final ordering
                ' after the loop reads.
                If clusterCount = 2 Then
                    Exit Do
                End If

                ' Prints _bestMatrix in the same layout as the first matrix; it supplies the
                ' scores for choosing among candidates.
                line = ""
                AddGridItem(GetList1(Me), line)
                line = CStr(GetResourceText(99482))
                AddGridItem(GetList1(Me), line)
                range = GetRangeOfCells(GetList1(Me), GetRowsCount(GetGridRows2(GetList1(Me))) - 1, 0, GetRowsCount(GetGridRows2(GetList1(Me))) - 1, 2)
                SetCellStyleTextAlign(range.StyleNew, TextAlignEnum.LeftCenter)
                line = CStr(GetResourceText(99672))
                ReDim names(clusterCount)
                For clusterA = 1 To clusterCount
                    record = _jobRecords(clusterA)
                    members = record.SelectedIndexes
                    names(clusterA) = CStr(record.Context)
                    line = CStr(ConcatThreeTexts(line, GetResourceText(5522), record.Context))
                Next
                AddGridItem(GetList1(Me), line)
                For clusterA = 1 To clusterCount
                    record = _jobRecords(clusterA)
                    members = record.SelectedIndexes
                    line = CStr(record.Context)
                    For clusterB = 1 To GetDictionaryCount(_jobRecords)
                        If clusterA <> clusterB Then
                            line = CStr(ConcatThreeTexts(line, GetResourceText(5522), _bestMatrix(clusterA, clusterB).ToString(CStr(GetResourceText(99416)))))
                        Else
                            line = CStr(ConcatStrings(line, GetResourceText(34974)))
                        End If
                    Next
                    AddGridItem(GetList1(Me), line)
                Next

                ' Every gap comes from an ascending sort and so is zero or more. Starting at 0
                ' therefore always lets the true largest gap win.
                maxGap = 0
                For clusterA = 1 To clusterCount
                    If rowGap(clusterA) > maxGap Then
                        maxGap = rowGap(clusterA)
                    End If
                    If colGap(clusterA) > maxGap Then
                        maxGap = colGap(clusterA)
                    End If
                Next

                AddGridItem(GetList1(Me), "")
                line = CStr(GetResourceText(99712))
                AddGridItem(GetList1(Me), line)
                range = GetRangeOfCells(GetList1(Me), GetRowsCount(GetGridRows2(GetList1(Me))) - 1, 0, GetRowsCount(GetGridRows2(GetList1(Me))) - 1, 2)
                SetCellStyleTextAlign(range.StyleNew, TextAlignEnum.LeftCenter)
                ' Each row and each column can add at most one candidate, hence 2 * clusterCount
                ' slots. clusterB is reused as the running candidate count.
                ReDim pairValues(clusterCount)
                ReDim pairLabels(2 * clusterCount)
                ReDim pairs(2 * clusterCount, 2)
                ReDim pairScores(2 * clusterCount)
                minScore = 999
                clusterB = 0
                For clusterA = 1 To clusterCount
                    ' maxGap was copied from these same values, so exact equality finds the rows
                    ' and columns that hold it without tolerance issues.
                    If rowGap(clusterA) = maxGap Then
                        clusterB += 1
                        ' A candidate's score is the _bestMatrix entry for that ordered pair, and
                        ' the lowest score among candidates is tracked in minScore.
                        pairScores(clusterB) = _bestMatrix(clusterA, rowNearest(clusterA))
                        record = _jobRecords(clusterA)
                        otherRecord = _jobRecords(rowNearest(clusterA))
                        pairLabels(clusterB) = CStr(ConcatThreeTexts(record.Context, GetResourceText(33012), otherRecord.Context))
                        pairs(clusterB, 1) = clusterA
                        pairs(clusterB, 2) = rowNearest(clusterA)
                        pairValues(clusterB) = _bestMatrix(clusterA, rowNearest(clusterA))
                        line = CStr(ConcatThreeTexts(pairLabels(clusterB), GetResourceText(5522), _bestMatrix(clusterA, rowNearest(clusterA)).ToString(CStr(GetResourceText(99416)))))
                        AddGridItem(GetList1(Me), line)
                        If _bestMatrix(clusterA, rowNearest(clusterA)) < minScore Then
                            minScore = _bestMatrix(clusterA, rowNearest(clusterA))
                        End If
                    End If
                Next
                For clusterA = 1 To clusterCount
                    If colGap(clusterA) = maxGap Then
                        clusterB += 1
                        pairScores(clusterB) = _bestMatrix(colNearest(clusterA), clusterA)
                        ' Column candidates are labelled with their numeric keys rather than with
                        ' Context, so they can read differently from row candidates for the same
                        ' clusters.
                        pairLabels(clusterB) = CStr(ConcatThreeTexts(IntToText(colNearest(clusterA)), GetResourceText(33012), clusterA.ToString()))
                        pairs(clusterB, 1) = colNearest(clusterA)
                        pairs(clusterB, 2) = clusterA
                        line = CStr(ConcatThreeTexts(pairLabels(clusterB), GetResourceText(5522), _bestMatrix(colNearest(clusterA), clusterA).ToString(CStr(GetResourceText(99416)))))
                        AddGridItem(GetList1(Me), line)
                        If _bestMatrix(colNearest(clusterA), clusterA) < minScore Then
                            minScore = _bestMatrix(colNearest(clusterA), clusterA)
                        End If
                    End If
                Next

                ' Only candidates whose score equals minScore are compared. Among those, the pair
                ' whose members carry the largest total in _cellValues wins.
                line = CStr(GetResourceText(99932))
                AddGridItem(GetList1(Me), line)
                range = GetRangeOfCells(GetList1(Me), GetRowsCount(GetGridRows2(GetList1(Me))) - 1, 0, GetRowsCount(GetGridRows2(GetList1(Me))) - 1, 2)
                SetCellStyleTextAlign(range.StyleNew, TextAlignEnum.LeftCenter)
                bestSum = 0
                bestPair = 0
                For idx = 1 To clusterB
                    If pairScores(idx) = minScore Then
                        sum = 0
                        joinA = ToIntegerValue(pairs(idx, 1))
                        record = _jobRecords(joinA)
                        members = record.SelectedIndexes
                        For i = 0 To GetListCount(members) - 1
                            member = members(i)
                            ' A member's weight is the sum of _cellValues over slots 1 to
                            ' _columnCount2 in that member's second index.
                            For clusterA = 1 To _columnCount2
                                sum += _cellValues(clusterA, ToIntegerValue(member))
                            Next
                        Next
                        joinB = ToIntegerValue(pairs(idx, 2))
                        record = _jobRecords(joinB)
                        members = record.SelectedIndexes
                        For i = 0 To GetListCount(members) - 1
                            member = members(i)
                            For clusterA = 1 To _columnCount2
                                sum += _cellValues(clusterA, ToIntegerValue(member))
                            Next
                        Next
                        line = CStr(ConcatThreeTexts(pairLabels(idx), GetResourceText(100022), sum.ToString()))
                        AddGridItem(GetList1(Me), line)
                        ' The first tied candidate is always taken; after that the comparison is
                        ' strict, so a later candidate wins only when its sum beats every earlier
                        ' sum. On equal sums the first listed wins.
                        If bestPair = 0 OrElse sum > bestSum Then
                            bestSum = sum
                            bestPair = idx
                        End If
                    End If
                Next

                ' pairs stores the chosen pair in the orientation it was scored, with row
                ' candidates as (row, nearest) and column candidates as (nearest, column).
                line = CStr(ConcatStrings(GetResourceText(100030), pairLabels(bestPair)))
                AddGridItem(GetList1(Me), line)
                range = GetRangeOfCells(GetList1(Me), GetRowsCount(GetGridRows2(GetList1(Me))) - 1, 0, GetRowsCount(GetGridRows2(GetList1(Me))) - 1, 0)
                SetCellStyleTextAlign(range.StyleNew, TextAlignEnum.LeftCenter)
                joinA = ToIntegerValue(pairs(bestPair, 1))
                joinB = ToIntegerValue(pairs(bestPair, 2))
                ' merged lists joinA's members followed by joinB's, which is the order
                ' ProcessSamples saw when scoring that ordered pair.
                merged = New List(Of Integer)
                line = CStr(ConcatFourTexts(GetResourceText(100098), IntToText(joinA), GetResourceText(100132), IntToText(joinB)))
                AddGridItem(GetList1(Me), line)
                record = _jobRecords(joinA)
                members = record.SelectedIndexes
                For i = 0 To GetListCount(members) - 1
                    merged.Add(members(i))
                    If i <> 0 Then
                        line = CStr(ConcatThreeTexts(line, GetResourceText(33012), members(i).ToString()))
                    Else
                        line = members(i).ToString()
                    End If
                Next
                AddGridItem(GetList1(Me), line)
                record = _jobRecords(joinB)
                members = record.SelectedIndexes
                For i = 0 To GetListCount(members) - 1
                    merged.Add(members(i))
                    If i <> 0 Then
                        line = CStr(ConcatThreeTexts(line, GetResourceText(33012), members(i).ToString()))
                    Else
                        line = members(i).ToString()
                    End If
                Next
                AddGridItem(GetList1(Me), line)
                line = CStr(GetResourceText(100150))
                For i = 0 To GetListCount(merged) - 1
                    If i <> 0 Then
                        line = CStr(ConcatThreeTexts(line, GetResourceText(33012), merged(i).ToString()))
                    Else
                        line = CStr(ConcatStrings(line, merged(i).ToString()))
                    End If
                Next
                AddGridItem(GetList1(Me), line)

                ' The count is taken before the removals so the renumbering loop below can visit
                ' every old key.
                clusterCount = GetDictionaryCount(_jobRecords)
                ' The merged cluster takes over joinA's key. Its Context is rebuilt from the
                ' member list alone, without the log prefix added above.
                _jobRecords.Remove(joinA)
                _jobRecords.Remove(joinB)
                For i = 0 To GetListCount(merged) - 1
                    If i <> 0 Then
                        line = CStr(ConcatThreeTexts(line, GetResourceText(33012), merged(i).ToString()))
                    Else
                        line = merged(i).ToString()
                    End If
                Next
                record = New Scheduling2.SelectionState With {.SelectedIndexes = merged, .Context = line}
                _jobRecords.Add(joinA, record)
                ' Keys are compacted by skipping joinB and shifting later keys down. For example,
                ' with five clusters and a join of 4 and 2, old keys 1, 3, 4, 5 become 1, 2, 3, 4,
                ' and the merged cluster moves from 4 to 3.
                remaining = New Dictionary(Of Integer, Scheduling2.SelectionState)
                clusterB = 0
                For clusterA = 1 To clusterCount
                    If clusterA <> joinB Then
                        clusterB += 1
                        record = New Scheduling2.SelectionState
                        record = _jobRecords(clusterA)
                        remaining.Add(clusterB, record)
                    End If
                Next
                ' Reloading _jobRecords from remaining restores the gap-free keys from 1 upward
                ' that the next pass indexes directly.
                ClearDictionary(_jobRecords)
                For clusterA = 1 To clusterB
                    _jobRecords.Add(clusterA, remaining(clusterA))
                Next
            Loop While iteration <> _rowCount - 1

            ' With two clusters, column B's sort holds the other cluster's score and 9999, so
            ' colGap(B) = 9999 - score and this subtraction recovers the score. For example,
            ' _resultMatrix(2,1) = 3.5 gives colGap(1) = 9995.5 and a result of 3.5.
            result = 9999 - colGap(1)
            summary = CStr(GetResourceText(100174))
            ' Clearing first leaves slot 0 at zero. The two final clusters together hold every row
            ' index once, so slots 1 to _rowCount are all refilled.
            ClearArrayRange(_columnIndices, 0, _columnIndices.Length)
            clusterB = 0
            ' A larger colGap(1) means _resultMatrix(2,1) is below _resultMatrix(1,2). Cluster 2's
            ' members then go first, reproducing the order that gave the smaller score, and result
            ' equals that smaller score. On a tie, cluster 1 goes first.
            If colGap(1) > colGap(2) Then
                result = 9999 - colGap(1)
                record = _jobRecords(2)
                members = record.SelectedIndexes
                summary = CStr(ConcatThreeTexts(summary, GetResourceText(5522), record.Context))
                For i = 0 To GetListCount(members) - 1
                    clusterB += 1
                    _columnIndices(clusterB) = members(i)
                Next
                record = _jobRecords(1)
                members = record.SelectedIndexes
                summary = CStr(ConcatThreeTexts(summary, GetResourceText(33012), record.Context))
                For i = 0 To GetListCount(members) - 1
                    clusterB += 1
                    _columnIndices(clusterB) = members(i)
                Next
            Else
                result = 9999 - colGap(2)
                record = _jobRecords(1)
                members = record.SelectedIndexes
                summary = CStr(ConcatThreeTexts(summary, GetResourceText(5522), record.Context))
                For i = 0 To GetListCount(members) - 1
                    clusterB += 1
                    _columnIndices(clusterB) = members(i)
                Next
                record = _jobRecords(2)
                members = record.SelectedIndexes
                summary = CStr(ConcatThreeTexts(summary, GetResourceText(33012), record.Context))
                For i = 0 To GetListCount(members) - 1
                    clusterB += 1
                    _columnIndices(clusterB) = members(i)
                Next
            End If
            AddGridItem(GetList1(Me), summary)
            AutoSizeColumn(GetList1(Me), 0)
            AutoSizeColumn(GetList1(Me), 1)
            ' The logged result is the lower of the two directional scores between the final
            ' clusters, formatted with resource 5492.
            AddGridItem(GetList1(Me), ConcatStrings(GetResourceText(100242), result.ToString(CStr(GetResourceText(5492)))))
            AddGridItem(GetList1(Me), "")
            ' After Bild, each row index in _columnIndices gets its 1-based final position written
            ' in slot _columnCount2 + 1 of the GetGlsysGrid grid.
            Bild()
            For clusterB = 1 To _rowCount
                SetGridCellValue(GetGlsysGrid(Me), _columnCount2 + 1, _columnIndices(clusterB), clusterB)
            Next
        End Sub

    End Class

End Namespace
