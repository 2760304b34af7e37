' Steps through Johnson's rule for a two-machine job sequence, one job per button click, and shows
' each step in a list grid. FormatGridColumns copies the job count and the two rows of times from
' the main grid into _dataValues, and keeps a copy in _coefficients. RunJohnsonStep then switches
' between a Start state, which resets the displays, and a Step state, which places one job. The
' front and back of the sequence fill from opposite ends of _indices. When every job is placed,
' the makespan and Gantt chart are built and the button goes back to Start.
Namespace PMT
    Partial Public Class GanttChartForm3
        Inherits Form

        Private Sub OnExample4Click(sender As Object, e As EventArgs) Handles Beispiel4ToolStripMenuItem.Click
            LoadExample(4)
        End Sub

        Private Sub RunJohnsonStep(sender As Object, e As EventArgs) Handles Button1.Click
            Dim minTime As Single
            Dim minJob, machine, job, col As Integer
            Dim range As C1.Win.C1FlexGrid.CellRange
            Dim buttonText As String
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid

            ' A _barCount of -1 marks a finished or fresh run, so the data is reloaded. The
            ' counters are reset only after FormatGridColumns, because that routine uses
            ' _currentIndex as its loop variable and leaves it past the end.
            If _barCount = -1 Then
                FormatGridColumns()
                _barCount = 0
                SetControlEnabled(GetNAUF(Me), False)
                _currentIndex = 1
                _groupIndex = 1
                _clickCount = 0
            End If

            buttonText = DirectCast(GetButtonText(GetButton1(Me)), String)

            ' In the Start state, the displays are cleared and the button moves to the Step state.
            ' No job is placed on this click.
            If CompareTexts(buttonText, ConcatStrings(GetResourceObject(5418), ResourceKeys.CellText.StartSuffix), False) = 0 Then
                SetButtonText(GetButton1(Me), ConcatStrings(GetResourceObject(5418), ResourceKeys.CellText.StepSuffix))
                SetRowCount2(GetFlexGridRows(GetListGrid(Me)), 0)
                ResetGantt(GetGanttChart(Me))
                RefreshGantt(GetGanttChart(Me))
                SetControlEnabled(GetNAUF(Me), True)
                ClearGridFlags(GetMainGrid(Me), C1.Win.C1FlexGrid.ClearFlags.Style)
                ResizeColumnsToFit(Nothing, Nothing)

                grid = CType(GetMainGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                SetTextAlign(GetColumnAt(GetGridColumns(grid), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
                SetFixedTextAlign(GetColumnAt(GetGridColumns(grid), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
                For job = 1 To GetColumnCount(GetGridColumns(grid)) - 1
                    SetTextAlign(GetColumnAt(GetGridColumns(grid), job), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
                    SetFixedTextAlign(GetColumnAt(GetGridColumns(grid), job), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
                Next
                grid = Nothing

                _clickCount = 0
                SetCellValue(GetMainGrid(Me), 0, 0, ResourceKeys.CellText.CornerHeader)
                SetCellValue(GetMainGrid(Me), 1, 0, ConcatStrings(ResourceKeys.CellText.MachinePrefix, GetResourceObject(30856)))
                SetCellValue(GetMainGrid(Me), 2, 0, ConcatStrings(ResourceKeys.CellText.MachinePrefix, GetResourceObject(120364)))

            ElseIf CompareTexts(buttonText, ConcatStrings(GetResourceObject(5418), ResourceKeys.CellText.StepSuffix), False) = 0 Then
                _clickCount += 1

                ' Job 1 seeds the minimum, taking machine 1 when both times are equal. The scan
                ' below uses strict <, so on ties the lower job and machine 1 win.
                If GetMatrixValue(_dataValues, 1, 1) > GetMatrixValue(_dataValues, 1, 2) Then
                    minTime = GetMatrixValue(_dataValues, 1, 2)
                    minJob = 1
                    machine = 2
                Else
                    minTime = GetMatrixValue(_dataValues, 1, 1)
                    minJob = 1
                    machine = 1
                End If

                For job = 2 To _columnIndex
                    For col = 1 To 2
                        If GetMatrixValue(_dataValues, job, col) < minTime Then
                            minTime = GetMatrixValue(_dataValues, job, col)
                            minJob = job
                            machine = col
                        End If
                    Next
                Next

                ' A minimum on machine 1 fills the next free slot from the front, and one on
                ' machine 2 fills the next from the back. For times (3,6), (5,2), (1,4), the steps
                ' place job 3 in slot 1, job 2 in slot 3, then job 1 in slot 2, giving 3, 1, 2.
                If machine = 1 Then
                    _indices(_groupIndex) = minJob
                    _groupIndex += 1
                Else
                    _indices(_columnIndex - _currentIndex + 1) = minJob
                    _currentIndex += 1
                End If

                ' Both times of the placed job are set to 99999, so it cannot be the minimum again
                ' as long as real times stay below that value.
                SetMatrixValue(_dataValues, minJob, 1, 99999.0F)
                SetMatrixValue(_dataValues, minJob, 2, 99999.0F)

                ' The front count is _groupIndex-1 and the back count is _currentIndex-1. Their
                ' sum equals the job count exactly when this test holds; in the example above, 2+3
                ' = 3+2 after the third step.
                If _currentIndex + _groupIndex = _columnIndex + 2 Then
                    SetButtonText(GetButton1(Me), ConcatStrings(GetResourceObject(5418), ResourceKeys.CellText.StartSuffix))
                    _barCount = -1
                    CalculateMakespan()
                    gantt()
                    SetSelectedTab(GetMainTabControl(Me), GetSecondTabPage(Me))
                End If

                ' Each step adds one row, labelled with the step number. Slots still holding 0 are
                ' shown with a placeholder text instead of a job number.
                SetRowCount2(GetFlexGridRows(GetListGrid(Me)), GetRowCount(GetFlexGridRows(GetListGrid(Me))) + 1)
                SetCellValue(GetListGrid(Me), GetRowCount(GetFlexGridRows(GetListGrid(Me))) - 1, 0, ConcatStrings(ResourceKeys.CellText.StepPrefix, GetResourceObject(2248), _clickCount.ToString()))

                For col = 1 To _columnIndex
                    If _indices(col) <> 0 Then
                        SetCellValue(GetListGrid(Me), GetRowCount(GetFlexGridRows(GetListGrid(Me))) - 1, col, FormatValue(_indices(col), GetResourceObject(2254)))
                    Else
                        SetCellValue(GetListGrid(Me), GetRowCount(GetFlexGridRows(GetListGrid(Me))) - 1, col, GetResourceObject(33012))
                    End If
                Next

                ' The slot just filled is highlighted in the list grid. For a front placement it
                ' is _groupIndex-1. For a back placement, _columnIndex-_currentIndex+2 points at
                ' the same slot, because _currentIndex was already incremented. The job's winning
                ' time cell in the main grid is coloured as well.
                If machine = 1 Then
                    range = FetchCellRange(GetListGrid(Me), GetRowCount(GetFlexGridRows(GetListGrid(Me))) - 1, _groupIndex - 2 + 1)
                    SetCellBackColor(range.StyleNew, GetLightGreenColor())
                    range = FetchCellRange(GetMainGrid(Me), 1, minJob)
                    SetCellBackColor(range.StyleNew, GetLightGreenColor())
                Else
                    SetCurrentColumn(GetListGrid(Me), _columnIndex - _currentIndex + 1)
                    range = FetchCellRange(GetListGrid(Me), GetRowCount(GetFlexGridRows(GetListGrid(Me))) - 1, _columnIndex - _currentIndex + 1 + 1)
                    SetCellBackColor(range.StyleNew, GetRedColor())
                    range = FetchCellRange(GetMainGrid(Me), 2, minJob)
                    SetCellBackColor(range.StyleNew, GetOrangeRedColor())
                End If
            End If
        End Sub

        Private Sub FormatGridColumns()
            Dim col As Integer
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid

            ' This clears slots 1 to 10 of the per-job arrays, so no sequence from an earlier run
            ' is left in _indices.
            For _currentIndex = 1 To 10
                _startOffsets(_currentIndex) = 0.0F
                _durations(_currentIndex) = 0.0F
                _detailCoefficients(_currentIndex) = 0.0F
                _approximation(_currentIndex) = 0.0F
                _indices(_currentIndex) = 0
            Next

            ClearGrid(GetListGrid(Me))
            ' The job count comes from the NAUF text box and sets both the number of jobs read and
            ' the number of sequence columns.
            _columnIndex = ParseInteger(GetTextBoxText(GetNAUF(Me)))

            For _currentIndex = 1 To _columnIndex
                ' Row 1 and row 2 of the main grid are read as the machine 1 and machine 2 times
                ' of each job column. _coefficients keeps these values, because _dataValues is
                ' overwritten with 99999 while stepping.
                SetMatrixValue(_dataValues, _currentIndex, 1, CSng(ParseNumericValue(ToObjectValue(GetCellValue(GetMainGrid(Me), 1, _currentIndex)))))
                SetMatrixValue(_coefficients, _currentIndex, 1, GetMatrixValue(_dataValues, _currentIndex, 1))
                SetMatrixValue(_dataValues, _currentIndex, 2, CSng(ParseNumericValue(ToObjectValue(GetCellValue(GetMainGrid(Me), 2, _currentIndex)))))
                SetMatrixValue(_coefficients, _currentIndex, 2, GetMatrixValue(_dataValues, _currentIndex, 2))
            Next

            grid = CType(GetListGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
            SetFixedColumns(GetGridColumns(grid), 1)
            ' There is one fixed label column, plus one column per sequence slot.
            SetColumnCount(GetGridColumns(grid), _columnIndex + 1)
            SetFixedRows(GetFlexGridRows(grid), 0)
            SetScrollBars(grid, ScrollBars.None)
            SetTextAlign(GetColumnAt(GetGridColumns(grid), 0), C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
            SetTextAlign(GetColumnAt(GetGridColumns(grid), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            SetFixedTextAlign(GetColumnAt(GetGridColumns(grid), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            For col = 1 To GetColumnCount(GetGridColumns(grid)) - 1
                SetTextAlign(GetColumnAt(GetGridColumns(grid), col), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
                SetFixedTextAlign(GetColumnAt(GetGridColumns(grid), col), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            Next
            grid = Nothing

            ResizeColumnsToFit(Nothing, Nothing)
        End Sub
    End Class
End Namespace
