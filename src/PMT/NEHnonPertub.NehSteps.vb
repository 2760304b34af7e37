' Builds a job sequence one button click at a time, using Button1's caption to choose which step
' runs. The first click sums each job's times over all machine rows and lists the jobs in the
' order of _keyRow. It then tries the first two listed jobs in both orders and keeps the order
' with the lower Zyklus result. Each later click takes the next listed job, inserts it at every
' position of the best partial sequence, keeps the order with the lowest Zyklus result, and
' redraws the list, status line, column colours and Gantt chart. After the last job the sequence
' is written into FgSchedule, IndexMatrix and _indexGrid, and a restart caption lets the next
' click clear everything.
Imports C1.Win.C1FlexGrid
Imports Helpers
Imports Localization

Namespace PMT
Partial Public Class NEHnonPertub
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one step per click. _currentIndex holds the length of the partial sequence that has
    ''' been placed, _flagRow holds the best sequence so far, and _rowIndices collects the best
    ''' candidate within a step; all three survive from one click to the next.
    ''' </summary>
    Private Sub RunNehStep(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim idx, jdx As Integer
        Dim rng As CellRange
        Dim pos As Integer
        Dim cycleFlag As Boolean
        Dim seqText, btnText As String
        Dim firstJob, secondJob As Integer
        Dim r, c As Integer

        ' Trial evaluations pass True to Zyklus. The re-evaluation of the chosen sequence after
        ' each step passes False instead.
        cycleFlag = True
        ' A value of -1 marks that no run is active, which is set at start-up and after a finished
        ' run or a restart. The list and grid are then prepared once before any branch reads them.
        If SelectedIndex = -1 Then
            List1.Clear()
            ConfigureGrid()
            SelectedIndex = 0
            _currentIndex = 0
        End If

        ' The caption is read once, so a caption change made inside a branch cannot make a second
        ' branch run in the same click.
        btnText = Button1.Text
        ' Restart branch: undoes the styling, the list and the chart of a finished or stopped run
        ' and rebuilds the grid headers, leaving the cell values as they are.
        If btnText = LookupByIndex(5418) & SharedState.RestartText Then
            Button1.Text = LookupByIndex(32438)
            StatusLabel.Text = ""
            List1.Rows.Count = 0
            PomGantt1.Reset()
            PomGantt1.Refresh()
            ' The range covers every non-header cell, so the column colours set by earlier steps
            ' are removed.
            rng = GridSystem.GetCellRange(1, 1, GridSystem.Rows.Count - 1, GridSystem.Cols.Count - 1)
            rng.StyleNew.Clear()
            Nauf.Enabled = True
            Nmasch.Enabled = True
            ' Clearing styles also removes the alignment, so the centre alignment is set again
            ' below for the header column and every data column.
            GridSystem.Clear(ClearFlags.Style)
            ResizeGridColumns(Nothing, Nothing)
            With GridSystem
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                For idx = 1 To .Cols.Count - 1
                    .Cols(idx).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(idx).TextAlignFixed = TextAlignEnum.CenterCenter
                Next
            End With
            _currentIndex = 0
            ' The layout has the job caption at the corner, one header row per machine index
            ' (1..ColumnCount) and one numbered column per job (1.._columnCount).
            GridSystem(0, 0) = SharedState.JobText
            For idx = 1 To ColumnCount
                GridSystem(idx, 0) = SharedState.MachineText & LookupByIndex(2248) & Format(idx, "")
            Next
            For idx = 1 To _columnCount
                GridSystem(0, idx) = idx.ToString()
            Next
            ' Setting -1 makes the next click go through the initialisation block again before the
            ' start branch runs.
            SelectedIndex = -1
            Button1.Text = LookupByIndex(32438)

        ElseIf btnText = LookupByIndex(32438) Then
            ' Totals are accumulated with +=, so they must be zeroed first or a second run would
            ' add to the old sums.
            Array.Clear(_processTimes, 0, _processTimes.Length)
            List1.Clear()
            ConfigureGrid()
            For jdx = 1 To _columnCount
                For idx = 1 To ColumnCount
                    ForwardMatrix(jdx, idx) = 0
                    ResultMatrix(jdx, idx) = 0
                    ' _processTimes(job) becomes the sum of that job's column over all machine
                    ' rows. For example, times 3, 5 and 2 on three machines give 10.
                    _processTimes(jdx) = _processTimes(jdx) + _cellValues(idx, jdx)
                Next
            Next
            ' _keyRow starts as the identity order 1.._columnCount, and _setupTimes gets a copy of
            ' the totals. Both are then passed to InvokeGanttHelper, and the list below reads the
            ' job order from _keyRow after that call.
            For idx = 1 To _columnCount
                _keyRow(idx) = idx
                _setupTimes(idx) = _processTimes(idx)
            Next
            InvokeGanttHelper(_columnCount, _setupTimes, _keyRow)
            List1.Rows.Count = 0
            ' The rows are laid out in this order: row 0 is the title, row 1 the column header,
            ' and rows 2.._columnCount+1 one per rank. The next-step branch depends on this layout
            ' when it truncates and colours rows.
            List1.AddItem(LookupByIndex(109322))
            rng = List1.GetCellRange(0, 0)
            rng.StyleNew.BackColor = Color.LightYellow
            List1.AddItem(SharedState.RankText & LookupByIndex(5522) & SharedState.JobText & LookupByIndex(5522) & SharedState.TotalTimeText)
            For idx = 1 To _columnCount
                ' Each rank row shows the rank, the job number from _keyRow and that job's total
                ' time.
                List1.AddItem(idx.ToString() & LookupByIndex(5522) & _keyRow(idx).ToString() & LookupByIndex(5522) & Format(_processTimes(_keyRow(idx)), LookupByIndex(2254)))
            Next
            ' Rank r sits in list row r+1, so rows 2 and 3 are the first two ranked jobs. They are
            ' given the same palette colour their grid columns receive.
            rng = List1.GetCellRange(2, 1, 2, 2)
            rng.StyleNew.BackColor = FlexGridHelpers.Palette(_keyRow(1))
            rng = List1.GetCellRange(3, 1, 3, 2)
            rng.StyleNew.BackColor = FlexGridHelpers.Palette(_keyRow(2))

            ' The partial sequence starts with two jobs. SortOrder uses 1-based positions, and
            ' slot 0 is left unused.
            _currentIndex = 2
            firstJob = _keyRow(1)
            secondJob = _keyRow(2)
            SortOrder(1) = firstJob
            SortOrder(2) = secondJob
            ' _ganttScale serves as the best value found so far. It starts at 1e8, so any sequence
            ' scoring below that replaces it.
            _ganttScale = 100000000.0F
            ' The first ordering is tried: rank 1 then rank 2. When it scores lower, positions
            ' 0..2 of SortOrder are copied into _rowIndices; _currentIndex+1 elements are copied
            ' because slot 0 is included.
            LastValue = Zyklus(_currentIndex, cycleFlag)
            If LastValue < _ganttScale Then
                _ganttScale = LastValue
                Array.Copy(SortOrder, _rowIndices, _currentIndex + 1)
            End If

            ' The reversed ordering is tried. It replaces the first only when its value is
            ' strictly lower, so a tie keeps rank 1 first.
            firstJob = _keyRow(2)
            secondJob = _keyRow(1)
            SortOrder(1) = firstJob
            SortOrder(2) = secondJob
            LastValue = Zyklus(_currentIndex, cycleFlag)
            If LastValue < _ganttScale Then
                _ganttScale = LastValue
                Array.Copy(SortOrder, _rowIndices, _currentIndex + 1)
            End If

            ' The winner becomes the base sequence in _flagRow for the next insertion, and it is
            ' loaded back into SortOrder so Zyklus scores it again.
            Array.Copy(_rowIndices, _flagRow, _currentIndex + 1)
            Array.Copy(_rowIndices, SortOrder, _currentIndex + 1)
            ' This re-run with False produces the LastValue shown in the status line and the list.
            ' The trial runs above used True.
            LastValue = Zyklus(_currentIndex, False)
            ' The sequence text joins the job numbers of positions 1.._currentIndex with the
            ' separator string.
            seqText = _rowIndices(1).ToString()
            For PivotIndex = 2 To _currentIndex
                seqText = seqText & LookupByIndex(2414) & _rowIndices(PivotIndex).ToString()
            Next
            List1.AddItem(SharedState.SequenceText & LookupByIndex(21766) & seqText)
            StatusLabel.Text = SharedState.CycleTimeText & LookupByIndex(2432) & Format(LastValue, LookupByIndex(2254)) & LookupByIndex(19306) & SharedState.SequenceText & LookupByIndex(2432) & seqText
            seqText = Format(LastValue, LookupByIndex(2254))
            List1.AddItem(SharedState.CycleTimeText & LookupByIndex(21766) & seqText)
            ' The last two rows just added (sequence and cycle value) are highlighted together.
            rng = List1.GetCellRange(List1.Rows.Count - 2, 0, List1.Rows.Count - 1, List1.Cols.Count - 1)
            rng.StyleNew.ForeColor = Color.Green
            rng.StyleNew.BackColor = Color.AliceBlue

            ' Each placed job's grid column is coloured by job number. Only positions 1 to 20
            ' match a Case, so later positions are left uncoloured. Any exception stops the
            ' colouring and is discarded.
            Try
                For PivotIndex = 1 To _currentIndex
                    Select Case PivotIndex
                        Case 1
                            Dim rg1 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg1.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 2
                            Dim rg2 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg2.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 3
                            Dim rg3 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg3.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 4
                            Dim rg4 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg4.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 5
                            Dim rg5 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg5.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 6
                            Dim rg6 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg6.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 7
                            Dim rg7 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg7.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 8
                            Dim rg8 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg8.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 9
                            Dim rg9 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg9.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 10
                            Dim rg10 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg10.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 11
                            Dim rg11 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg11.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 12
                            Dim rg12 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg12.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 13
                            Dim rg13 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg13.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 14
                            Dim rg14 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg14.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 15
                            Dim rg15 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg15.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 16
                            Dim rg16 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg16.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 17
                            Dim rg17 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg17.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 18
                            Dim rg18 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg18.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 19
                            Dim rg19 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg19.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 20
                            Dim rg20 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg20.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                    End Select
                Next
            Catch ex As Exception
            End Try
            gantt()
            ' The next click will run the insertion branch.
            Button1.Text = LookupByIndex(5418) & SharedState.NextStepText

        ElseIf btnText = LookupByIndex(5418) & SharedState.NextStepText Then
            ' The best value is reset for each step, because candidate sequences grow by one job
            ' and cannot be compared with the previous step's result.
            _ganttScale = 100000000.0F
            _currentIndex = _currentIndex + 1
            ' The counter is increased before this check, so a click after the last job only
            ' switches the caption to restart.
            If _currentIndex > _columnCount Then
                Button1.Text = LookupByIndex(5418) & SharedState.RestartText
                Exit Sub
            End If
            ' A job whose total time is zero or negative ends the run here. The caption moves to
            ' restart without inserting that job or filling FgSchedule.
            If _processTimes(_keyRow(_currentIndex)) <= 0 Then
                Button1.Text = LookupByIndex(5418) & SharedState.RestartText
                Exit Sub
            End If

            ' This truncates List1 to the title, the header and the rank rows, dropping the
            ' sequence, cycle and job lines added by the previous step.
            List1.Rows.Count = _columnCount + 2
            ' The rank row of the job being inserted is list row _currentIndex+1 and gets its job
            ' colour.
            rng = List1.GetCellRange(_currentIndex + 1, 1, _currentIndex + 1, 2)
            rng.StyleNew.BackColor = FlexGridHelpers.Palette(_keyRow(_currentIndex))
            List1.AddItem(SharedState.JobText & LookupByIndex(2248) & _keyRow(_currentIndex).ToString() & LookupByIndex(202982) & _processTimes(_keyRow(_currentIndex)).ToString())
            rng = List1.GetCellRange(List1.Rows.Count - 1, 0, List1.Rows.Count - 1, List1.Cols.Count - 1)
            rng.StyleNew.ForeColor = Color.Blue
            rng.StyleNew.BackColor = Color.AliceBlue
            List1.ScrollBars = ScrollBars.Vertical

            ' The outer loop chooses the insertion position and the inner loop builds the
            ' candidate. For example, with _flagRow = 4,2 and new job 5, positions 1, 2 and 3 give
            ' 5,4,2, then 4,5,2, then 4,2,5.
            For pos = 1 To _currentIndex
                For PivotIndex = 1 To _currentIndex
                    Select Case PivotIndex
                        ' Entries before the insertion point are copied unchanged, and entries
                        ' after it shift right by one, reading _flagRow(PivotIndex-1).
                        Case Is < pos
                            SortOrder(PivotIndex) = _flagRow(PivotIndex)
                        Case pos
                            SortOrder(pos) = _keyRow(_currentIndex)
                        Case Is > pos
                            SortOrder(PivotIndex) = _flagRow(PivotIndex - 1)
                    End Select
                Next
                ' Each candidate is scored. Only a strictly lower value replaces _rowIndices, so
                ' among tied candidates the earliest insertion position wins.
                LastValue = Zyklus(_currentIndex, cycleFlag)
                If LastValue < _ganttScale Then
                    _ganttScale = LastValue
                    Array.Copy(SortOrder, _rowIndices, _currentIndex + 1)
                End If
            Next

            ' The best candidate becomes the base for the next click. It is then scored again with
            ' False, as in the start branch.
            Array.Copy(_rowIndices, _flagRow, _currentIndex + 1)
            Array.Copy(_rowIndices, SortOrder, _currentIndex + 1)
            LastValue = Zyklus(_currentIndex, False)
            seqText = _rowIndices(1).ToString()
            For PivotIndex = 2 To _currentIndex
                seqText = seqText & LookupByIndex(2414) & _rowIndices(PivotIndex).ToString()
            Next
            List1.AddItem(SharedState.SequenceText & LookupByIndex(21766) & seqText)
            StatusLabel.Text = SharedState.CycleTimeText & LookupByIndex(2432) & Format(LastValue, LookupByIndex(2254)) & LookupByIndex(19306) & SharedState.SequenceText & LookupByIndex(2432) & seqText
            seqText = Format(LastValue, LookupByIndex(2254))
            List1.AddItem(SharedState.CycleTimeText & LookupByIndex(21766) & seqText)
            rng = List1.GetCellRange(List1.Rows.Count - 2, 0, List1.Rows.Count - 1, List1.Cols.Count - 1)
            rng.StyleNew.ForeColor = Color.Green
            rng.StyleNew.BackColor = Color.AliceBlue
            gantt()

            ' The columns are recoloured for the grown sequence. Styles from the previous step are
            ' not cleared first, and each placed job keeps its colour. The limit of 20 positions
            ' and the handling of exceptions are the same as in the start branch.
            Try
                For PivotIndex = 1 To _currentIndex
                    Select Case PivotIndex
                        Case 1
                            Dim rg1 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg1.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 2
                            Dim rg2 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg2.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 3
                            Dim rg3 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg3.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 4
                            Dim rg4 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg4.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 5
                            Dim rg5 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg5.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 6
                            Dim rg6 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg6.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 7
                            Dim rg7 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg7.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 8
                            Dim rg8 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg8.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 9
                            Dim rg9 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg9.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 10
                            Dim rg10 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg10.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 11
                            Dim rg11 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg11.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 12
                            Dim rg12 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg12.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 13
                            Dim rg13 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg13.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 14
                            Dim rg14 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg14.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 15
                            Dim rg15 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg15.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 16
                            Dim rg16 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg16.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 17
                            Dim rg17 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg17.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 18
                            Dim rg18 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg18.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 19
                            Dim rg19 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg19.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                        Case 20
                            Dim rg20 As CellRange = GridSystem.GetCellRange(1, _rowIndices(PivotIndex), GridSystem.Rows.Count - 1, _rowIndices(PivotIndex))
                            rg20.StyleNew.BackColor = FlexGridHelpers.Palette(_rowIndices(PivotIndex))
                    End Select
                Next
            Catch ex As Exception
            End Try

            ' Once every job is placed, the run is finished and its results are stored.
            If _currentIndex = _columnCount Then
                Button1.Text = LookupByIndex(5418) & SharedState.RestartText
                ' Each of the first Nmasch rows gets the same job order, written as text. CInt
                ' throws if the Nmasch text is not a whole number.
                For jdx = 1 To CInt(Nmasch.Text)
                    For idx = 1 To _columnCount
                        FgSchedule(jdx, idx) = _rowIndices(idx).ToString()
                    Next
                Next
                ' The order is read back from FgSchedule as integers into IndexMatrix and then
                ' copied to _indexGrid. These two loops span ColumnCount rows, while the loop
                ' above spans the Nmasch count.
                For idx = 1 To ColumnCount
                    For jdx = 1 To _columnCount
                        IndexMatrix(idx, jdx) = CInt(FgSchedule(idx, jdx))
                    Next
                Next
                For r = 1 To ColumnCount
                    For c = 1 To _columnCount
                        _indexGrid(r, c) = IndexMatrix(r, c)
                    Next
                Next
                ' The final Zyklus value of the complete sequence is stored in _averageLoad.
                _averageLoad = LastValue
                ' A value of -1 marks the run as finished, so a later click reinitialises before
                ' acting on the restart caption.
                SelectedIndex = -1
            End If
        End If
    End Sub

End Class
End Namespace
