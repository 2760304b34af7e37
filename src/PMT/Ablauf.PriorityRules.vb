' Builds a single-machine job sequence for the priority rule chosen by the mode, evaluates it, and
' writes the results into two grids on the form. The sort-based rules copy one per-job array into
' a priority array and let a sort routine reorder the index buffer. The iterative rule in mode 4
' instead builds the order by repeatedly moving one job from an ordered pending list to a moved
' list, and it logs every pass to the List2 grid. Every mode leaves the sequence in
' _indexBuffer(1.._columnCount). An evaluation pass then walks that sequence to fill per-job times
' in the Ergeb grid and to append summary lines to List2.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class Ablauf
        Inherits Form

        ''' <summary>
        ''' By their use below, _cellWidths holds a job's earliest start, _cellHeights its
        ''' processing time and _cellOffsets its due date, all indexed by job number
        ''' 1.._columnCount; _rowHeights and _minWidths receive start and completion times. A mode
        ''' with no Case (for example 5 or 7) keeps the identity order set at the top and leaves the
        ''' title cell unchanged.
        ''' </summary>
        Private Sub RebuildGridValues(mode As Integer)
            Dim row As Integer
            Dim key As Integer
            Dim completionTime As Single
            Dim totalFlowTime As Single
            Dim totalTardiness As Single
            Dim totalEarliness As Single
            Dim currentTime As Single
            Dim lateCount As Integer
            Dim earlyCount As Integer
            Dim maxTardiness As Single
            Dim processingTime As Single
            Dim range As CellRange
            Dim firstLate As Integer
            Dim pending As System.Collections.Specialized.NameValueCollection
            Dim moved As System.Collections.Specialized.NameValueCollection
            Dim maxProcessing As Single
            Dim maxIndex As Integer
            Dim maxKey As String
            Dim maxDueText As String
            Dim grid As C1FlexGrid
            Dim diff As Single

            ' _priorities is reallocated with indices 0..20 and _indexBuffer is reset to the
            ' identity order over the same range, so the job loops assume _columnCount is at most
            ' 20; index 0 is not used as a job slot.
            _priorities = New Single(20) {}
            For row = 0 To 20
                _indexBuffer(row) = row
            Next

            ' Truncating List2 to one non-fixed row leaves row 0 as the title cell that each Case
            ' writes at (0, 0), and every later AddGridItem appends below it.
            SetRowCount(GetGridRows(GetList2(Me)), 1)
            SetFixedRows(GetGridRows(GetList2(Me)), 0)

            Select Case mode
                Case 1
                    ' Jobs are ranked by their earliest-start values.
                    For row = 1 To _columnCount
                        _priorities(row) = _cellWidths(row)
                    Next
                    ' After SortByKeys, entries 1.._columnCount of _indexBuffer are read as the
                    ' job sequence by the evaluation pass.
                    SortByKeys(_columnCount, _priorities, _indexBuffer)
                    SetGridCell(GetList2(Me), 0, 0, GetResourceObject(21736))
                Case 2
                    For row = 1 To _columnCount
                        _priorities(row) = _cellHeights(row)
                    Next
                    SortByKeys(_columnCount, _priorities, _indexBuffer)
                    SetGridCell(GetList2(Me), 0, 0, ConcatStrings(Localization.SharedState.SptTitle, GetResourceObject(2656)))
                Case 3
                    For row = 1 To _columnCount
                        _priorities(row) = _cellOffsets(row)
                    Next
                    SortByKeys(_columnCount, _priorities, _indexBuffer)
                    SetGridCell(GetList2(Me), 0, 0, ConcatStrings(Localization.SharedState.EddTitle, GetResourceObject(2656)))
                Case 4
                    SetGridCell(GetList2(Me), 0, 0, ConcatStrings(Localization.SharedState.MooreTitle, GetResourceObject(2656)))
                    ' List2 still holds only row 0 here, so this range colors the title cell.
                    range = GetGridCellRange(GetList2(Me), GetRowCount(GetGridRows(GetList2(Me))) - 1, 0, GetRowCount(GetGridRows(GetList2(Me))) - 1, 0)
                    SetCellBackColor(range.StyleNew, GetLightYellow())
                    SetCellForeColor(range.StyleNew, GetRed())
                    For row = 1 To _columnCount
                        _priorities(row) = _cellOffsets(row)
                    Next
                    SortByKeys(_columnCount, _priorities, _indexBuffer)
                    ' pending holds job numbers as keys and due dates as values, in insertion
                    ' order, which is the sorted due-date order; moved collects removed jobs in
                    ' the order they are taken out. A repeated job number would merge into one
                    ' key.
                    pending = New System.Collections.Specialized.NameValueCollection()
                    moved = New System.Collections.Specialized.NameValueCollection()
                    For row = 1 To _columnCount
                        AddQueryParameter(pending, IntToString(_indexBuffer(row)), FloatToString(_cellOffsets(_indexBuffer(row))))
                    Next
                    AddGridItem(GetList2(Me), Localization.SharedState.JobListHeader)
                    range = GetGridCellRange(GetList2(Me), GetRowCount(GetGridRows(GetList2(Me))) - 1, 0, GetRowCount(GetGridRows(GetList2(Me))) - 1, 0)
                    SetCellBackColor(range.StyleNew, GetLightPink())
                    SetCellForeColor(range.StyleNew, GetBlue())
                    For row = 0 To GetNameObjectCount(pending) - 1
                        AddGridItem(GetList2(Me), ConcatStringArray(New String() {row.ToString(), CStr(GetResourceObject(2432)), CStr(Localization.SharedState.JobLabel), CStr(GetResourceObject(10664)), CStr(GetKeyAt(GetNameObjectKeys(pending), row)), CStr(GetResourceObject(2414)), CStr(Localization.SharedState.DueDateLabel), CStr(GetResourceObject(2248)), CStr(GetNameValueAt(pending, row))}))
                    Next
                    ' Clearing _priorities and _indexBuffer discards the sorted order; the final
                    ' order is rebuilt from the two collections after the loop, and slots past the
                    ' job count stay zero.
                    ClearArrayRange(_rowHeights, 0, _rowHeights.Length)
                    ClearArrayRange(_minWidths, 0, _minWidths.Length)
                    ClearArrayRange(_sizeBuffer6, 0, _sizeBuffer6.Length)
                    ClearArrayRange(_priorities, 0, _priorities.Length)
                    ClearArrayRange(_indexBuffer, 0, _indexBuffer.Length)

                    ' Each pass schedules the pending jobs back to back from time zero, ignoring
                    ' earliest starts, and removes one job if any is late; each pass that reaches
                    ' RemoveQueryKey shrinks pending, and an empty list leaves firstLate at -1,
                    ' ending the loop.
                    Do
                        AddGridItem(GetList2(Me), Localization.SharedState.IterationHeader)
                        range = GetGridCellRange(GetList2(Me), GetRowCount(GetGridRows(GetList2(Me))) - 1, 0, GetRowCount(GetGridRows(GetList2(Me))) - 1, 0)
                        SetCellBackColor(range.StyleNew, GetLightPink())
                        SetCellForeColor(range.StyleNew, GetBlue())
                        currentTime = 0
                        firstLate = -1
                        AddGridItem(GetList2(Me), Localization.SharedState.ScheduleHeader)
                        For row = 0 To GetNameObjectCount(pending) - 1
                            key = ToInt(GetKeyAt(GetNameObjectKeys(pending), row))
                            processingTime = _cellHeights(key)
                            _rowHeights(key) = currentTime
                            ' Start plus the processing time after RoundValue and CInt gives the
                            ' completion, which becomes the next job's start.
                            _minWidths(key) = _rowHeights(key) + CInt(RoundValue(processingTime))
                            currentTime = _minWidths(key)
                            ' Lateness is completion minus due date, so a positive value means
                            ' late; completion 7 against due date 5 gives 2, and the first such
                            ' position is recorded.
                            _sizeBuffer6(key) = _minWidths(key) - _cellOffsets(key)
                            If _sizeBuffer6(key) > 0 And firstLate = -1 Then
                                firstLate = row
                            End If
                            AddGridItem(GetList2(Me), ConcatStringArray(New String() {row.ToString(), CStr(GetResourceObject(21750)), CStr(Localization.SharedState.JobLabel), CStr(GetResourceObject(2248)), key.ToString(), CStr(GetResourceObject(19306)), CStr(Localization.SharedState.DueDateLabel), CStr(GetResourceObject(2432)), CStr(GetNameValueAt(pending, row)), CStr(GetResourceObject(7648)), CStr(Localization.SharedState.CompletionLabel), CStr(GetResourceObject(2432)), _minWidths(key).ToString(), CStr(GetResourceObject(2248)), CStr(Localization.SharedState.LatenessLabel), CStr(GetResourceObject(2432)), _sizeBuffer6(key).ToString()}))
                        Next

                        ' Ends when no job is late (-1). A first late job at position 0 is
                        ' handled like any other.
                        If firstLate < 0 Then
                            Exit Do
                        End If

                        ' An exception anywhere in this block is caught and discarded, and the
                        ' loop then begins another pass.
                        Try
                            AddGridItem(GetList2(Me), Localization.SharedState.LongestJobHeader)
                            range = GetGridCellRange(GetList2(Me), GetRowCount(GetGridRows(GetList2(Me))) - 1, 0, GetRowCount(GetGridRows(GetList2(Me))) - 1, 0)
                            SetCellBackColor(range.StyleNew, GetLightPink())
                            SetCellForeColor(range.StyleNew, GetBlue())
                            maxProcessing = 0
                            ' Candidates run from position 0 through the first late job inclusive;
                            ' the strict comparison keeps the earliest position on ties, so
                            ' processing times 4, 6, 6 give maxIndex 1.
                            For row = 0 To firstLate
                                key = ToInt(GetKeyAt(GetNameObjectKeys(pending), row))
                                AddGridItem(GetList2(Me), ConcatStringArray(New String() {row.ToString(), CStr(GetResourceObject(21750)), CStr(Localization.SharedState.JobLabel), CStr(GetResourceObject(2248)), key.ToString(), CStr(GetResourceObject(7648)), CStr(Localization.SharedState.ProcessingTimeLabel), CStr(GetResourceObject(2248)), CStr(FormatValue(_cellHeights(key), GetResourceObject(2440)))}))
                                If maxProcessing < _cellHeights(key) Then
                                    maxProcessing = _cellHeights(key)
                                    maxIndex = row
                                End If
                            Next
                            ' The key and due date are read before removal because RemoveQueryKey
                            ' shifts the positions of later entries.
                            maxKey = CStr(GetKeyAt(GetNameObjectKeys(pending), maxIndex))
                            maxDueText = CStr(GetNameValueAt(pending, maxIndex))
                            AddGridItem(GetList2(Me), ConcatStringArray(New String() {CStr(Localization.SharedState.RemovedJobLabel), CStr(GetResourceObject(2248)), maxKey, CStr(GetResourceObject(7648)), CStr(Localization.SharedState.DueDateLabel), CStr(GetResourceObject(2248)), maxDueText, CStr(GetResourceObject(10664)), CStr(Localization.SharedState.MovedToEndText)}))
                            range = GetGridCellRange(GetList2(Me), GetRowCount(GetGridRows(GetList2(Me))) - 1, 0, GetRowCount(GetGridRows(GetList2(Me))) - 1, 0)
                            SetCellBackColor(range.StyleNew, GetLightYellow())
                            SetCellForeColor(range.StyleNew, GetRed())
                            ' The chosen job leaves the schedule and is appended to moved, so it
                            ' ends up after every kept job in the final sequence.
                            RemoveQueryKey(pending, maxKey)
                            AddQueryParameter(moved, maxKey, maxDueText)
                            AddGridItem(GetList2(Me), Localization.SharedState.ScheduleHeader)
                            For row = 0 To GetNameObjectCount(pending) - 1
                                AddGridItem(GetList2(Me), ConcatStringArray(New String() {row.ToString(), CStr(GetResourceObject(2432)), CStr(Localization.SharedState.JobLabel), CStr(GetResourceObject(2248)), CStr(GetKeyAt(GetNameObjectKeys(pending), row)), CStr(GetResourceObject(7648)), CStr(Localization.SharedState.DueDateLabel), CStr(GetResourceObject(2248)), CStr(GetNameValueAt(pending, row))}))
                            Next
                            AddGridItem(GetList2(Me), ConcatStrings(Localization.SharedState.LateJobsHeader, GetResourceObject(21760)))
                            For row = 0 To GetNameObjectCount(moved) - 1
                                AddGridItem(GetList2(Me), ConcatStringArray(New String() {row.ToString(), CStr(GetResourceObject(2432)), CStr(Localization.SharedState.JobLabel), CStr(GetResourceObject(2248)), CStr(GetKeyAt(GetNameObjectKeys(moved), row)), CStr(GetResourceObject(7648)), CStr(Localization.SharedState.DueDateLabel), CStr(GetResourceObject(2248)), CStr(GetNameValueAt(moved, row))}))
                            Next
                        Catch ex As Exception
                        End Try
                    Loop

                    AddGridItem(GetList2(Me), ConcatStrings(Localization.SharedState.FinalSequenceTitle, GetResourceObject(2656)))
                    ' key is reused as a 1-based write position: kept jobs first in their pending
                    ' order, then moved jobs in removal order; pending {2, 4} and moved {1, 3}
                    ' give _indexBuffer(1..4) = 2, 4, 1, 3.
                    key = 0
                    For row = 0 To GetNameObjectCount(pending) - 1
                        key += 1
                        _indexBuffer(key) = ToInt(GetKeyAt(GetNameObjectKeys(pending), row))
                    Next
                    For row = 0 To GetNameObjectCount(moved) - 1
                        key += 1
                        _indexBuffer(key) = ToInt(GetKeyAt(GetNameObjectKeys(moved), row))
                    Next
                Case 6
                    For row = 1 To _columnCount
                        _priorities(row) = _cellHeights(row)
                    Next
                    ' Jobs are ordered by processing time, largest first.
                    SortIndicesDescending(_columnCount, _priorities, _indexBuffer)
                    SetGridCell(GetList2(Me), 0, 0, ConcatStrings(Localization.SharedState.LptTitle, GetResourceObject(2656)))
                Case 9
                    ' The sequence is the job numbers in their given order.
                    For row = 1 To _columnCount
                        _indexBuffer(row) = row
                    Next
                    SetGridCell(GetList2(Me), 0, 0, ConcatStrings(Localization.SharedState.OriginalOrderTitle, GetResourceObject(2656)))
            End Select

            ' Styles the whole title row of List2, whichever mode set its text.
            range = GetGridCellRange(GetList2(Me), 0, 0, 0, GetColumnCount(GetGridCols(GetList2(Me))) - 1)
            SetCellBackColor(range.StyleNew, Helpers.FlexGridHelpers.AccentColor)
            SetCellForeColor(range.StyleNew, GetBlue())

            ' Row i of Ergeb is the i-th job in the sequence: column 0 its number, column 1 its
            ' processing time.
            For row = 1 To _columnCount
                SetGridCell(GetErgeb(Me), row, 0, ToStr(_indexBuffer(row)))
                SetGridCell(GetErgeb(Me), row, 1, ToStr(_cellHeights(_indexBuffer(row))))
            Next

            ' _rowCount is reused as the running sum of processing times, which later serves as
            ' the denominator of the two ratio lines.
            totalTardiness = 0
            totalEarliness = 0
            totalFlowTime = 0
            completionTime = 0
            _rowCount = 0
            lateCount = 0
            earlyCount = 0
            maxTardiness = 0
            currentTime = 0

            For row = 1 To _columnCount
                ' If the machine frees up before the job's earliest start, it idles until then; a
                ' previous completion at 3 and an earliest start at 5 with processing time 2 give
                ' start 5 and completion 7.
                If _cellWidths(_indexBuffer(row)) > currentTime Then
                    currentTime = _cellWidths(_indexBuffer(row))
                End If
                ' The running total passes through RoundValue and CInt after each addition, so it
                ' is kept as an integer.
                _rowCount = CInt(RoundValue(_rowCount + _cellHeights(_indexBuffer(row))))
                _rowHeights(_indexBuffer(row)) = currentTime
                ' Unlike the mode 4 passes, this completion uses the unrounded processing time.
                _minWidths(_indexBuffer(row)) = currentTime + _cellHeights(_indexBuffer(row))
                currentTime = _minWidths(_indexBuffer(row))
                completionTime = _minWidths(_indexBuffer(row))
                SetGridCell(GetErgeb(Me), row, 2, ToStr(_cellOffsets(_indexBuffer(row))))
                SetGridCell(GetErgeb(Me), row, 3, ToStr(completionTime))

                ' A job is late only when it completes after its due date; a job finishing exactly
                ' on its due date counts as neither late nor early, and both columns 4 and 5 show
                ' 0. Due date 6 with completion 7 adds 1 to the tardiness total.
                If _cellOffsets(_indexBuffer(row)) - completionTime < 0 Then
                    diff = completionTime - _cellOffsets(_indexBuffer(row))
                    SetGridCell(GetErgeb(Me), row, 4, diff.ToString(CStr(GetResourceObject(2440))))
                    totalTardiness += completionTime - _cellOffsets(_indexBuffer(row))
                    If completionTime - _cellOffsets(_indexBuffer(row)) > maxTardiness Then
                        maxTardiness = completionTime - _cellOffsets(_indexBuffer(row))
                    End If
                    lateCount += 1
                Else
                    SetGridCell(GetErgeb(Me), row, 4, ToStr(0))
                End If

                ' Early means completion before the due date; due date 5 with completion 3 adds 2
                ' to totalEarliness, since subtracting the negative difference adds its magnitude.
                If _cellOffsets(_indexBuffer(row)) - completionTime > 0 Then
                    diff = AbsValue(completionTime - _cellOffsets(_indexBuffer(row)))
                    SetGridCell(GetErgeb(Me), row, 5, diff.ToString(CStr(GetResourceObject(2440))))
                    totalEarliness -= completionTime - _cellOffsets(_indexBuffer(row))
                    If completionTime - _cellOffsets(_indexBuffer(row)) > maxTardiness Then
                        maxTardiness = completionTime - _cellOffsets(_indexBuffer(row))
                    End If
                    earlyCount += 1
                Else
                    SetGridCell(GetErgeb(Me), row, 5, ToStr(0))
                End If

                ' Flow time is measured from the job's earliest start, not from zero; completion 7
                ' with earliest start 5 adds 2.
                totalFlowTime += completionTime - _cellWidths(_indexBuffer(row))
            Next

            grid = CType(GetList2(Me), C1FlexGrid)
            SetCellTextAlign(GetColumnAt(GetGridCols(grid), 0), TextAlignEnum.LeftCenter)
            SetCellTextAlign(GetColumnAt(GetGridCols(grid), 1), TextAlignEnum.LeftCenter)

            ' The guard prevents dividing the means by a zero job count. The two ratio lines
            ' divide by the processing-time total, which this guard does not check, and floating
            ' division by zero yields infinity or NaN rather than an exception.
            If _columnCount > 0 Then
                AddGridItem(grid, ConcatThreeStrings(Localization.SharedState.MeanFlowTimeText, GetResourceObject(21766), FormatValue(totalFlowTime / _columnCount, GetResourceObject(5492))))
                AddGridItem(grid, ConcatThreeStrings(Localization.SharedState.MeanTardinessText, GetResourceObject(21766), FormatValue(totalTardiness / _columnCount, GetResourceObject(5492))))
                AddGridItem(grid, ConcatThreeStrings(Localization.SharedState.MaxTardinessText, GetResourceObject(21766), FormatValue(maxTardiness, GetResourceObject(5492))))
                AddGridItem(grid, ConcatThreeStrings(Localization.SharedState.LateJobsText, GetResourceObject(21766), FormatValue(lateCount, GetResourceObject(2254))))
                AddGridItem(grid, ConcatThreeStrings(Localization.SharedState.MeanEarlinessText, GetResourceObject(21766), FormatValue(totalEarliness / _columnCount, GetResourceObject(5492))))
                AddGridItem(grid, ConcatThreeStrings(Localization.SharedState.EarlyJobsText, GetResourceObject(21766), FormatValue(earlyCount, GetResourceObject(2254))))
                AddGridItem(grid, ConcatThreeStrings(Localization.SharedState.FlowTimeRatioText, GetResourceObject(21766), FormatValue(totalFlowTime / _rowCount, GetResourceObject(5492))))
                AddGridItem(grid, ConcatThreeStrings(Localization.SharedState.EarlinessRatioText, GetResourceObject(21766), FormatValue(totalEarliness / _rowCount, GetResourceObject(5492))))
            End If

            SetFixedColumns(grid, 0)
            ' Column widths split the grid's client width 80 to 20 between the two columns.
            SetColumnWidth(GetColumnAt(GetGridCols(grid), 0), CInt(RoundValue(GetFormClientSize(grid).Width * 0.8)))
            SetColumnWidth(GetColumnAt(GetGridCols(grid), 1), CInt(RoundValue(GetFormClientSize(grid).Width * 0.2)))
            grid = Nothing
        End Sub
    End Class
End Namespace
