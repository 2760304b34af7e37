' Runs a step-by-step insertion heuristic for ordering jobs, with the form's action button working
' as a three-state machine keyed on its caption. The start state sums each job's processing times
' over all machines into _durations, passes those totals and the job numbers to
' InvokeHelperAction, and keeps whichever order of the first two listed jobs gives the lower
' ComputeMakespan. Each later click takes the next listed job, tries it at every position of the
' accepted partial sequence, and keeps the position with the lowest result. After every step the
' list control, the status label, the job columns of the Glsys grid and the Gantt chart show the
' current sequence and makespan. The reset state clears all of these and restores the empty
' layout.
Imports C1.Win.C1FlexGrid
Imports Helpers
Imports Localization

Namespace PMT
Partial Public Class GanttChartForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The button caption alone decides which branch runs, and each branch sets the caption for the
    ''' next click, so the captions built from items 5418 and 32438 with ResetCaption and
    ''' NextStepCaption must match these comparisons exactly. Form fields carry the state between
    ''' clicks: _currentIndex2 counts the jobs placed so far, _priorities holds the accepted partial
    ''' sequence, and _machineIds holds the listed job order.
    ''' </summary>
    Private Sub RefreshGanttGrid(sender As Object, e As EventArgs) Handles _actionButton.Click
        Dim range As CellRange
        Dim recalc As Boolean
        Dim info As String
        Dim buttonText As String
        Dim grid As C1FlexGrid
        Dim firstJob As Integer
        Dim secondJob As Integer

        ' recalc stays True for every candidate that is evaluated. Only the final re-evaluation of
        ' the chosen sequence passes False.
        recalc = True
        ' SelectedIndex is -1 when no run is in progress; the end of the reset branch and the last
        ' insertion step both set it. In that case the grid is filled and the placed count
        ' restarted before any branch runs.
        If SelectedIndex = -1 Then
            FillGrid()
            SelectedIndex = 0
            _currentIndex2 = 0
        End If
        buttonText = CStr(GetButtonText(GetFirstButton(Me)))

        ' Reset branch: it clears the results of the last run, rebuilds the header labels and
        ' hands the button back to the start caption.
        If CompareStrings(buttonText, ConcatStrings(GetLookupItem(5418), SharedState.ResetCaption), False) = 0 Then
            SetButtonText(GetFirstButton(Me), GetLookupItem(32438))
            SetToolStripItemText(GetToolStripStatusLabel1(Me), "")
            SetRowCount(GetGridRows(GetListControl(Me)), 0)
            ResetGantt(GetPomGantt(Me))
            RefreshGantt(GetPomGantt(Me))
            ' The box spans every non-header cell of Glsys, from row 1, column 1 to the last row
            ' and column, so the job colours painted by earlier steps are removed.
            range = GetCellRangeBox(GetGlsys(Me), 1, 1, GetRowCount(GetGridRows(GetGlsys(Me))) - 1, GetColumnCount(GetGridColumns(GetGlsys(Me))) - 1)
            ClearCellStyle(range.StyleNew)
            ' The order and machine inputs are enabled again here, so they can be edited between
            ' runs.
            SetControlEnabled(GetOrdersControl(Me), True)
            SetControlEnabled(GetMachinesControl(Me), True)
            ClearGridWithFlags(GetGlsys(Me), ClearFlags.Style)
            FitGridColumns(Nothing, Nothing)
            grid = DirectCast(GetGlsys(Me), C1FlexGrid)
            SetTextAlign(GetColumn(GetGridColumns(grid), 0), TextAlignEnum.CenterCenter)
            SetTextAlignFixed(GetColumn(GetGridColumns(grid), 0), TextAlignEnum.CenterCenter)
            ' Column 0 was aligned just above; this loop does the same for the job columns.
            For col As Integer = 1 To GetColumnCount(GetGridColumns(grid)) - 1
                SetTextAlign(GetColumn(GetGridColumns(grid), col), TextAlignEnum.CenterCenter)
                SetTextAlignFixed(GetColumn(GetGridColumns(grid), col), TextAlignEnum.CenterCenter)
            Next
            _currentIndex2 = 0
            ' Glsys has machines in rows 1.._rowCount and jobs in columns 1.._fixedRows. That is
            ' why the colouring loops below paint a whole column for each job.
            SetGridCell(GetGlsys(Me), 0, 0, SharedState.JobLabel)
            For machine As Integer = 1 To _rowCount
                SetGridCell(GetGlsys(Me), machine, 0, ConcatThreeStrings(SharedState.MachineLabel, GetLookupItem(2248), FormatValue(machine, "")))
            Next
            For job As Integer = 1 To _fixedRows
                SetGridCell(GetGlsys(Me), 0, job, job.ToString())
            Next
            ' Marking no run in progress makes the next click refill the grid before the start
            ' branch runs.
            SelectedIndex = -1
            SetButtonText(GetFirstButton(Me), GetLookupItem(32438))
            Return

        ElseIf CompareStrings(buttonText, GetLookupItem(32438), False) = 0 Then
            ' _durations accumulates with +=, so it must be cleared first. Without the clear, a
            ' second run would add its sums onto the previous totals.
            ClearArray(_durations, 0, _durations.Length)
            FillGrid()
            For job As Integer = 1 To _fixedRows
                For machine As Integer = 1 To _rowCount
                    SetMatrixValue(_costMatrix, job, machine, 0.0F)
                    SetMatrixValue(_capacityMatrix, job, machine, 0.0F)
                    ' A job's total is its Values entry summed over all machines. For example,
                    ' times 3, 5 and 2 on three machines give 10. The same pass zeroes the cost
                    ' and capacity matrices for every job/machine cell.
                    _durations(job) = _durations(job) + GetMatrixValue(Values, machine, job)
                Next
            Next
            ' Before the helper call, _machineIds lists jobs 1.._fixedRows in natural order and
            ' _arrivalTimes holds each job's total, indexed the same way.
            For job As Integer = 1 To _fixedRows
                _machineIds(job) = job
                _arrivalTimes(job) = _durations(job)
            Next
            ' From here on, _machineIds is read as the order in which jobs are taken up. Positions
            ' 1 and 2 seed the sequence, and each later click takes the next position.
            InvokeHelperAction(_fixedRows, _arrivalTimes, _machineIds)
            ' The list has a title in row 0, column headings in row 1, and one row per listed job
            ' in rows 2.._fixedRows+1, so listed position k sits at row k+1. Sequence and makespan
            ' rows are appended after these.
            SetRowCount(GetGridRows(GetListControl(Me)), 0)
            AddGridItem(GetListControl(Me), GetLookupItem(109322))
            range = GetCellRangeSpan(GetListControl(Me), 0, 0)
            SetCellBackColor(range.StyleNew, GetLightYellowColor())
            AddGridItem(GetListControl(Me), ConcatStringArray(New String() {CStr(SharedState.PositionLabel), CStr(GetLookupItem(5522)), CStr(SharedState.JobLabel), CStr(GetLookupItem(5522)), CStr(SharedState.TimeLabel)}))
            For job As Integer = 1 To _fixedRows
                ' The time column reads _durations(_machineIds(job)) because _durations is indexed
                ' by job number, not by listed position.
                AddGridItem(GetListControl(Me), ConcatStringArray(New String() {job.ToString(), CStr(GetLookupItem(5522)), _machineIds(job).ToString(), CStr(GetLookupItem(5522)), CStr(FormatValue(_durations(_machineIds(job)), GetLookupItem(2254)))}))
            Next
            ' Rows 2 and 3 hold the first two listed jobs. Their colour is the Palette entry for
            ' the job number, the same entry later used for that job's Glsys column.
            range = GetCellRangeBox(GetListControl(Me), 2, 1, 2, 2)
            SetCellBackColor(range.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_machineIds(1)))
            range = GetCellRangeBox(GetListControl(Me), 3, 1, 3, 2)
            SetCellBackColor(range.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_machineIds(2)))
            ' Two jobs are now placed, and every copy and evaluation below uses this count.
            _currentIndex2 = 2

            firstJob = _machineIds(1)
            secondJob = _machineIds(2)
            _breakpoints(1) = firstJob
            _breakpoints(2) = secondJob
            ' _zoomFactor holds the best makespan found in this step. Starting it at 1e8 lets the
            ' first candidate win unless its result is at least that large.
            _zoomFactor = 100000000.0F
            ' Candidate A puts the first listed job first and the second listed job second.
            ' _breakpoints holds this candidate in positions 1 and 2 when ComputeMakespan is
            ' called.
            _totalCost = ComputeMakespan(_currentIndex2, recalc)
            If _totalCost < _zoomFactor Then
                _zoomFactor = _totalCost
                ' The copy count is _currentIndex2 + 1 because positions start at 1. Slot 0 is
                ' copied along with positions 1.._currentIndex2.
                CopyArray(_breakpoints, _orderIndices, _currentIndex2 + 1)
            End If

            ' Candidate B swaps the two jobs. Because the test is a strict <, a tie keeps order A.
            firstJob = _machineIds(2)
            secondJob = _machineIds(1)
            _breakpoints(1) = firstJob
            _breakpoints(2) = secondJob
            _totalCost = ComputeMakespan(_currentIndex2, recalc)
            If _totalCost < _zoomFactor Then
                _zoomFactor = _totalCost
                CopyArray(_breakpoints, _orderIndices, _currentIndex2 + 1)
            End If

            ' The winner becomes _priorities, the accepted sequence the next step inserts into. It
            ' is also written back into _breakpoints, replacing the last candidate tried, before
            ' the final evaluation and gantt().
            CopyArray(_orderIndices, _priorities, _currentIndex2 + 1)
            CopyArray(_orderIndices, _breakpoints, _currentIndex2 + 1)
            ' _totalCost is recomputed for the chosen sequence with the flag False, and that is
            ' the value shown.
            _totalCost = ComputeMakespan(_currentIndex2, False)
            ' The sequence text is the job numbers joined by separator item 2414; order 2, 1 gives
            ' "2", the separator, then "1". _machineCount is a form field, and this loop and the
            ' later ones reuse it as their counter.
            info = _orderIndices(1).ToString()
            For _machineCount = 2 To _currentIndex2
                info = CStr(ConcatThreeStrings(info, GetLookupItem(2414), _orderIndices(_machineCount).ToString()))
            Next
            AddGridItem(GetListControl(Me), ConcatThreeStrings(SharedState.SequenceLabel, GetLookupItem(21766), info))
            SetToolStripItemText(GetToolStripStatusLabel1(Me), ConcatStringArray(New String() {CStr(SharedState.MakespanLabel), CStr(GetLookupItem(2432)), CStr(FormatValue(_totalCost, GetLookupItem(2254))), CStr(GetLookupItem(19306)), CStr(SharedState.SequenceLabel), CStr(GetLookupItem(2432)), info}))
            info = CStr(FormatValue(_totalCost, GetLookupItem(2254)))
            AddGridItem(GetListControl(Me), ConcatThreeStrings(SharedState.MakespanLabel, GetLookupItem(21766), info))
            ' Colours the last two rows, which are the sequence and makespan rows just appended.
            range = GetCellRangeBox(GetListControl(Me), GetRowCount(GetGridRows(GetListControl(Me))) - 2, 0, GetRowCount(GetGridRows(GetListControl(Me))) - 1, GetColumnCount(GetGridColumns(GetListControl(Me))) - 1)
            SetCellForeColor(range.StyleNew, GetGreenColor())
            SetCellBackColor(range.StyleNew, AliceBlueColor())
            ' Paints each placed job's whole Glsys column with its palette colour. Cases 1 to 20
            ' all do the same, and a position above 20 matches no case, so that column stays
            ' unpainted. Any exception raised while painting is discarded, and execution continues
            ' to gantt().
            Try
                For _machineCount = 1 To _currentIndex2
                    Select Case _machineCount
                        Case 1
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 2
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 3
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 4
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 5
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 6
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 7
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 8
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 9
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 10
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 11
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 12
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 13
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 14
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 15
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 16
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 17
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 18
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 19
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        Case 20
                            Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                            SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                    End Select
                Next
            Catch ex As Exception
            End Try
            ' The Gantt chart is redrawn for the seeded sequence, then the next-step caption is
            ' set.
            gantt()
            SetButtonText(GetFirstButton(Me), ConcatStrings(GetLookupItem(5418), SharedState.NextStepCaption))
            Return

        ElseIf CompareStrings(buttonText, ConcatStrings(GetLookupItem(5418), SharedState.NextStepCaption), False) = 0 Then
            ' The best-so-far value is reset, so this step's comparisons do not depend on the
            ' previous step's makespan.
            _zoomFactor = 100000000.0F
            _currentIndex2 += 1
            ' Once every job has been placed, the Else branch below switches the button to reset
            ' and inserts nothing.
            If _currentIndex2 <= _fixedRows Then
                ' A job whose total time is zero or negative ends the run: the caption switches to
                ' reset and the job is not placed. _currentIndex2 has already been advanced past
                ' it.
                If _durations(_machineIds(_currentIndex2)) <= 0.0F Then
                    SetButtonText(GetFirstButton(Me), ConcatStrings(GetLookupItem(5418), SharedState.ResetCaption))
                    Return
                End If
                ' Truncating to _fixedRows + 2 rows drops the job, sequence and makespan rows the
                ' previous step appended. Only the title, heading and job rows remain.
                SetRowCount(GetGridRows(GetListControl(Me)), _fixedRows + 2)
                ' Row _currentIndex2 + 1 is the list row of the job now being inserted, following
                ' the row k+1 layout.
                range = GetCellRangeBox(GetListControl(Me), _currentIndex2 + 1, 1, _currentIndex2 + 1, 2)
                SetCellBackColor(range.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_machineIds(_currentIndex2)))
                AddGridItem(GetListControl(Me), ConcatStringArray(New String() {CStr(SharedState.JobLabel), CStr(GetLookupItem(2248)), _machineIds(_currentIndex2).ToString(), CStr(GetLookupItem(202982)), _durations(_machineIds(_currentIndex2)).ToString()}))
                ' The row just appended, which shows the inserted job and its total, is styled
                ' blue on AliceBlue.
                range = GetCellRangeBox(GetListControl(Me), GetRowCount(GetGridRows(GetListControl(Me))) - 1, 0, GetRowCount(GetGridRows(GetListControl(Me))) - 1, GetColumnCount(GetGridColumns(GetListControl(Me))) - 1)
                SetCellForeColor(range.StyleNew, BlueColor())
                SetCellBackColor(range.StyleNew, AliceBlueColor())
                SetScrollBars(GetListControl(Me), ScrollBars.Vertical)

                ' The new job is tried at each position 1.._currentIndex2. Positions before pos
                ' copy _priorities unchanged, pos takes the new job, and positions after pos take
                ' _priorities shifted by one. For example, accepted sequence 1, 3 with new job 2
                ' gives the candidates 2,1,3, then 1,2,3, then 1,3,2.
                For pos As Integer = 1 To _currentIndex2
                    For _machineCount = 1 To _currentIndex2
                        Select Case _machineCount
                            Case Is < pos
                                _breakpoints(_machineCount) = _priorities(_machineCount)
                            Case pos
                                _breakpoints(pos) = _machineIds(_currentIndex2)
                            Case Is > pos
                                _breakpoints(_machineCount) = _priorities(_machineCount - 1)
                        End Select
                    Next
                    ' Each candidate is evaluated once. The strict < keeps the earliest position
                    ' when two positions tie.
                    _totalCost = ComputeMakespan(_currentIndex2, recalc)
                    If _totalCost < _zoomFactor Then
                        _zoomFactor = _totalCost
                        CopyArray(_breakpoints, _orderIndices, _currentIndex2 + 1)
                    End If
                Next

                ' As in the start branch, the best candidate becomes the accepted sequence and is
                ' restored into _breakpoints before the final evaluation with False.
                CopyArray(_orderIndices, _priorities, _currentIndex2 + 1)
                CopyArray(_orderIndices, _breakpoints, _currentIndex2 + 1)
                _totalCost = ComputeMakespan(_currentIndex2, False)
                ' The sequence text is rebuilt the same way, now covering all _currentIndex2
                ' placed jobs.
                info = _orderIndices(1).ToString()
                For _machineCount = 2 To _currentIndex2
                    info = CStr(ConcatThreeStrings(info, GetLookupItem(2414), _orderIndices(_machineCount).ToString()))
                Next
                AddGridItem(GetListControl(Me), ConcatThreeStrings(SharedState.SequenceLabel, GetLookupItem(21766), info))
                SetToolStripItemText(GetToolStripStatusLabel1(Me), ConcatStringArray(New String() {CStr(SharedState.MakespanLabel), CStr(GetLookupItem(2432)), CStr(FormatValue(_totalCost, GetLookupItem(2254))), CStr(GetLookupItem(19306)), CStr(SharedState.SequenceLabel), CStr(GetLookupItem(2432)), info}))
                info = CStr(FormatValue(_totalCost, GetLookupItem(2254)))
                AddGridItem(GetListControl(Me), ConcatThreeStrings(SharedState.MakespanLabel, GetLookupItem(21766), info))
                ' Colours the sequence and makespan rows just appended, which are the last two
                ' rows.
                range = GetCellRangeBox(GetListControl(Me), GetRowCount(GetGridRows(GetListControl(Me))) - 2, 0, GetRowCount(GetGridRows(GetListControl(Me))) - 1, GetColumnCount(GetGridColumns(GetListControl(Me))) - 1)
                SetCellForeColor(range.StyleNew, GetGreenColor())
                SetCellBackColor(range.StyleNew, AliceBlueColor())
                ' In this branch the Gantt chart is redrawn before the job columns are painted.
                gantt()
                ' Column painting works the same as in the start branch: only positions 1 to 20
                ' are painted, and exceptions are discarded.
                Try
                    For _machineCount = 1 To _currentIndex2
                        Select Case _machineCount
                            Case 1
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 2
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 3
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 4
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 5
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 6
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 7
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 8
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 9
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 10
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 11
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 12
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 13
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 14
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 15
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 16
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 17
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 18
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 19
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                            Case 20
                                Dim columnRange As CellRange = GetCellRangeBox(GetGlsys(Me), 1, _orderIndices(_machineCount), GetRowCount(GetGridRows(GetGlsys(Me))) - 1, _orderIndices(_machineCount))
                                SetCellBackColor(columnRange.StyleNew, DirectCast(FlexGridHelpers.Palette, Color())(_orderIndices(_machineCount)))
                        End Select
                    Next
                Catch ex As Exception
                End Try
                ' When the last job has been placed, the caption switches to reset and the run is
                ' marked finished. The next click therefore refills the grid before the reset
                ' branch runs.
                If _currentIndex2 = _fixedRows Then
                    SetButtonText(GetFirstButton(Me), ConcatStrings(GetLookupItem(5418), SharedState.ResetCaption))
                    SelectedIndex = -1
                End If
            Else
                ' This branch runs when _currentIndex2 has already passed the job count. It only
                ' switches the caption to reset.
                SetButtonText(GetFirstButton(Me), ConcatStrings(GetLookupItem(5418), SharedState.ResetCaption))
                Return
            End If
        End If
    End Sub

End Class
End Namespace
