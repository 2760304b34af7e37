' Drives a multi-step procedure on the DISPOSTF form whose current step is held only in
' ActionButton's caption: each click compares the caption with the prefix resource plus a
' localized step text, runs that step and writes the next step's caption. The calculation step
' gives every node a level by pushing levels along successor links one level at a time, and logs
' each decision into List2Grid. When _isCalculated2 is set, it also pauses at each link with a
' modal dialog placed between two bild3 calls. Later captions take ErgebGrid through PopulateGrid
' modes 1 to 5, then run the solver, fill the results and chart, and finally reset the grid to 21
' by 21.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class DISPOSTF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The branch taken depends only on the exact caption text, so any change to the prefix
    ''' resource or the localized step strings changes which branch matches. A caption that matches
    ''' no branch still runs the two unconditional lines.
    ''' </summary>
    Private Sub OnButton1Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim level, target As Integer
        Dim range As CellRange
        Dim answer, labelWidth, colWidth As Integer

        ' Runs on every click before any branch, so ErgebGrid never keeps fixed rows in any step.
        ErgebGrid.Rows.Fixed = 0
        If ActionButton.Text = GetResourceByIndex(5418) & Localization.SharedState.CalculateText Then
            _isCalculated = True
            ' Cuts the log back to its first row so a repeated calculation starts a fresh trace.
            List2Grid.Rows.Count = 1
            range = ErgebGrid.GetCellRange(0, 0, ErgebGrid.Rows.Count - 1, ErgebGrid.Rows.Count - 1)
            ErgebGrid.Clear(ClearFlags.Content)
            List2Grid.AddItem(Localization.SharedState.SectionInputText & GetResourceByIndex(2656))
            For _pageIndex = 1 To SeriesCount
                ' 99 marks a node with no level yet; any node never reached keeps 99 and the
                ' result section prints it as is.
                _demandQuantities(_pageIndex) = 99
                For _pageSize = 1 To SeriesCount
                    If Geometry.UiDefaults.Slots(_pageIndex, _pageSize) > 0 Then
                        List2Grid.AddItem(Geometry.UiDefaults.LabelTexts(_pageIndex) & GetResourceByIndex(44684) & Geometry.UiDefaults.LabelTexts(_pageSize) & GetResourceByIndex(2432) & Format(Geometry.UiDefaults.Slots(_pageIndex, _pageSize)))
                    End If
                Next
            Next
            List2Grid.AddItem(Localization.SharedState.SectionFactorsText & GetResourceByIndex(2656))
            ' The header just added is the last row, so this range styles only that header.
            range = List2Grid.GetCellRange(List2Grid.Rows.Count - 1, 0, List2Grid.Rows.Count - 1, 0)
            range.StyleNew.BackColor = SystemColors.Info
            range.StyleNew.ForeColor = Color.Red
            For _pageIndex = 1 To SeriesCount
                List2Grid.AddItem(Localization.SharedState.NodeLabel & Geometry.UiDefaults.LabelTexts(_pageIndex) & GetResourceByIndex(2656) & Format(Geometry.UiDefaults.Factors(_pageIndex)))
            Next
            List2Grid.AddItem(Localization.SharedState.CalculateText)
            range = List2Grid.GetCellRange(List2Grid.Rows.Count - 1, 0, List2Grid.Rows.Count - 1, 0)
            range.StyleNew.BackColor = SystemColors.Info
            range.StyleNew.ForeColor = Color.Red
            level = 0
            For _pageIndex = 1 To SeriesCount
                ' Nodes with ChildCounts of zero seed level 0; if there are none, no node matches
                ' in the passes and every node ends at 99.
                If Geometry.UiDefaults.ChildCounts(_pageIndex) = 0 Then
                    _demandQuantities(_pageIndex) = 0
                End If
            Next
            ' Each pass handles the nodes whose level equals the counter, and raised successors
            ' are handled in a later pass, so a node ends one above its deepest predecessor.
            ' Example: A at 0 links to B and C, and C links to B; pass 0 sets B=1 and C=1, then
            ' pass 1 finds B(1) <= C(1) and raises B to 2.
            Do
                List2Grid.AddItem(Localization.SharedState.LevelLabel & GetResourceByIndex(44696) & Format(level))
                range = List2Grid.GetCellRange(List2Grid.Rows.Count - 1, 0, List2Grid.Rows.Count - 1, 0)
                range.StyleNew.ForeColor = Color.Blue
                ' If the row before the new level header also starts with the level label,
                ' compared on its first five characters, the last row is dropped. A run of levels
                ' that logged nothing therefore leaves only one header.
                If Mid(CStr(List2Grid(List2Grid.Rows.Count - 2, 0)), 1, 5) = Localization.SharedState.LevelLabel Then
                    List2Grid.Rows.Count = List2Grid.Rows.Count - 1
                End If
                For _pageIndex = 1 To SeriesCount
                    If _demandQuantities(_pageIndex) = level Then
                        ' Durations serves here as the number of entries read from this node's row
                        ' of IncomingLinkTable; zero means the node has no successors.
                        If Geometry.UiDefaults.Durations(_pageIndex) > 0 Then
                            List2Grid.AddItem(Localization.SharedState.NodeLabel & GetResourceByIndex(44706) & Geometry.UiDefaults.LabelTexts(_pageIndex))
                            For _pageSize = 1 To Geometry.UiDefaults.Durations(_pageIndex)
                                target = Geometry.UiDefaults.IncomingLinkTable(_pageIndex, _pageSize)
                                List2Grid.AddItem(Localization.SharedState.SuccessorLabel & GetResourceByIndex(44716) & Geometry.UiDefaults.LabelTexts(target))
                                ' The explicit 99 test is needed because 99 is larger than any
                                ' real level, so the <= test alone would never assign an unset
                                ' successor. A successor already deeper than this node keeps its
                                ' level and a notice is logged instead.
                                If _demandQuantities(target) <= _demandQuantities(_pageIndex) Or _demandQuantities(target) = 99 Then
                                    _demandQuantities(target) = _demandQuantities(_pageIndex) + 1
                                    List2Grid.AddItem(Localization.SharedState.TargetLabel & GetResourceByIndex(44724) & Geometry.UiDefaults.LabelTexts(target) & GetResourceByIndex(44734) & Localization.SharedState.LevelValueLabel & Format(_demandQuantities(target)))
                                    If _isCalculated2 Then
                                        ' bild3 is called with the same node pair before and after
                                        ' the dialog, whose text is taken from Payload.
                                        bild3(_pageIndex, target)
                                        Helpers.FlexGridHelpers.Payload = Localization.SharedState.LevelLabel & GetResourceByIndex(44696) & level.ToString() & GetResourceByIndex(2248) & Environment.NewLine & Localization.SharedState.NodeLabel & GetResourceByIndex(44706) & Geometry.UiDefaults.LabelTexts(_pageIndex) & GetResourceByIndex(2248) & Environment.NewLine & Localization.SharedState.SuccessorLabel & GetResourceByIndex(44742) & Geometry.UiDefaults.LabelTexts(target) & GetResourceByIndex(2432) & Localization.SharedState.TargetLabel & GetResourceByIndex(44724) & Geometry.UiDefaults.LabelTexts(target) & GetResourceByIndex(44734) & Localization.SharedState.LevelValueLabel & GetResourceByIndex(2248) & Format(_demandQuantities(target))
                                        ShowModalDialog(GetDiaMessage(GetSharedValue()))
                                        bild3(_pageIndex, target)
                                    End If
                                Else
                                    List2Grid.AddItem(GetResourceByIndex(44748) & Geometry.UiDefaults.LabelTexts(target) & GetResourceByIndex(44756) & Geometry.UiDefaults.LabelTexts(_pageIndex) & GetResourceByIndex(5740))
                                    If _isCalculated2 Then
                                        bild3(_pageIndex, target)
                                        Helpers.FlexGridHelpers.Payload = Localization.SharedState.LevelLabel & GetResourceByIndex(44696) & level.ToString() & GetResourceByIndex(2248) & Environment.NewLine & Localization.SharedState.NodeLabel & GetResourceByIndex(44706) & Geometry.UiDefaults.LabelTexts(_pageIndex) & GetResourceByIndex(2248) & Environment.NewLine & GetResourceByIndex(44748) & Geometry.UiDefaults.LabelTexts(target) & GetResourceByIndex(44756) & Geometry.UiDefaults.LabelTexts(_pageIndex) & GetResourceByIndex(5740)
                                        ShowModalDialog(GetDiaMessage(GetSharedValue()))
                                        bild3(_pageIndex, target)
                                    End If
                                End If
                            Next
                        ElseIf _isCalculated2 Then
                            ' A node with no successors gets its own pause, with bild3 given 0 as
                            ' the target.
                            bild3(_pageIndex, 0)
                            Helpers.FlexGridHelpers.Payload = Localization.SharedState.LevelLabel & GetResourceByIndex(44696) & level.ToString() & Environment.NewLine & Localization.SharedState.NodeLabel & GetResourceByIndex(44706) & Geometry.UiDefaults.LabelTexts(_pageIndex) & GetResourceByIndex(2248) & Environment.NewLine & Localization.SharedState.NoSuccessorsText
                            ShowModalDialog(GetDiaMessage(GetSharedValue()))
                        End If
                    End If
                Next
                ' Stops after the pass for level SeriesCount, so there are at most SeriesCount+1
                ' passes and the loop ends even if the links form a cycle.
                If level >= SeriesCount Then Exit Do
                level = level + 1
            Loop
            ' Drops a level header left as the last row with no entries under it.
            If Mid(CStr(List2Grid(List2Grid.Rows.Count - 1, 0)), 1, 5) = Localization.SharedState.LevelLabel Then
                List2Grid.Rows.Count = List2Grid.Rows.Count - 1
            End If
            List2Grid.AddItem(Localization.SharedState.SectionResultText & GetResourceByIndex(2656))
            range = List2Grid.GetCellRange(List2Grid.Rows.Count - 1, 0, List2Grid.Rows.Count - 1, 0)
            range.StyleNew.BackColor = SystemColors.Info
            range.StyleNew.ForeColor = Color.Red
            For _pageIndex = 1 To SeriesCount
                List2Grid.AddItem(Localization.SharedState.NodeLabel & GetResourceByIndex(2248) & Geometry.UiDefaults.LabelTexts(_pageIndex) & GetResourceByIndex(44772) & Format(_demandQuantities(_pageIndex)))
            Next
            ' Moves the caption to the first step, so the next click enters the step sequence
            ' instead of recalculating.
            ActionButton.Text = GetResourceByIndex(5418) & Localization.SharedState.StepText1
            ActionButton.Focus()
            bild3(0, 0)
        Else
            ErgebGrid.Visible = True
            If ActionButton.Text = GetResourceByIndex(5418) & Localization.SharedState.StepText1 Then
                ' With at most one row the user is asked whether to go on; No returns early with
                ' the caption unchanged, so the next click repeats this step.
                If RowCount <= 1 Then
                    answer = MsgBox(Localization.SharedState.EmptyListQuestion & GetResourceByIndex(44784), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text)
                    If answer = MsgBoxResult.No Then
                        NpBox.Focus()
                        Exit Sub
                    End If
                End If
                _pageCount = 0
                ' Resets every row except the last to the default height (-1).
                Do While _pageCount < ErgebGrid.Rows.Count - 1
                    ErgebGrid.Rows(_pageCount).Height = -1
                    _pageCount = _pageCount + 1
                Loop
                range = ErgebGrid.GetCellRange(0, 0, ErgebGrid.Rows.Count - 1, ErgebGrid.Cols.Count - 1)
                range.Clear(ClearFlags.Style)
                TabControl1.TabPages(0).Text = Localization.SharedState.StepText1
                _editMode = 1
                ErgebGrid.Enabled = True
                ActionButton.Text = GetResourceByIndex(5418) & Localization.SharedState.StepText2
                PopulateGrid(1)
            ElseIf ActionButton.Text = GetResourceByIndex(5418) & Localization.SharedState.StepText2 Then
                TabControl1.TabPages(0).Text = Localization.SharedState.TabText2
                _editMode = 2
                ErgebGrid.Enabled = True
                PopulateGrid(2)
                ActionButton.Text = GetResourceByIndex(5418) & Localization.SharedState.StepText3
            ElseIf ActionButton.Text = GetResourceByIndex(5418) & Localization.SharedState.StepText3 Then
                TabControl1.TabPages(0).Text = Localization.SharedState.StepText3
                _editMode = 3
                ErgebGrid.Enabled = True
                PopulateGrid(3)
                ActionButton.Text = GetResourceByIndex(5418) & Localization.SharedState.StepText4
            ElseIf ActionButton.Text = GetResourceByIndex(5418) & Localization.SharedState.StepText4 Then
                TabControl1.TabPages(0).Text = Localization.SharedState.StepText4
                _editMode = 4
                ErgebGrid.Enabled = True
                PopulateGrid(4)
                ActionButton.Text = GetResourceByIndex(5418) & Localization.SharedState.StepText5
            ElseIf ActionButton.Text = GetResourceByIndex(5418) & Localization.SharedState.StepText5 Then
                TabControl1.TabPages(0).Text = Localization.SharedState.TabText5
                _editMode = 5
                ErgebGrid.Enabled = True
                PopulateGrid(5)
                ActionButton.Text = GetResourceByIndex(5418) & Localization.SharedState.StepText6
            ElseIf ActionButton.Text = GetResourceByIndex(5418) & Localization.SharedState.StepText6 Then
                ' _rowIndex is applied as the width of column 1 before the solver runs.
                ErgebGrid.Cols(1).Width = _rowIndex
                If _editMode = 2 Then
                    ErgebGrid.Clear()
                End If
                _editMode = 0
                _pageSize = 1
                TabControl1.TabPages(0).Text = Localization.SharedState.ResultTabText
                ErgebGrid.Enabled = True
                RunSolver()
                PopulateGrid()
                BuildChart()
                labelWidth = MeasureTextWidth(Nothing, GetResourceByIndex(44482))
                ErgebGrid.Cols(0).Width = labelWidth
                List1Grid.Cols(0).Width = labelWidth
                ' Columns share the grid width over at most 15 slots. Example: width 700 with 20
                ' columns gives Math.Min(21, 15) = 15, and 700/15 = 46.67 becomes 47. With 9
                ' columns it gives 700/10 = 70.
                colWidth = CInt(ErgebGrid.Width / Math.Min(ErgebGrid.Cols.Count + 1, 15))
                For _pageIndex = 1 To ErgebGrid.Cols.Count - 1
                    ErgebGrid.Cols(_pageIndex).Width = colWidth
                Next
                ActionButton.Text = GetResourceByIndex(5418) & Localization.SharedState.ResetText
                ActionButton.Focus()
            ElseIf ActionButton.Text = GetResourceByIndex(5418) & Localization.SharedState.ResetText Then
                range = ErgebGrid.GetCellRange(0, 0, ErgebGrid.Rows.Count - 1, ErgebGrid.Rows.Count - 1)
                ErgebGrid.Clear(ClearFlags.Content)
                ' Returns the grid to a blank 21 by 21 layout and sets the caption back to the
                ' first step, skipping recalculation.
                ErgebGrid.Rows.Count = 21
                ErgebGrid.Cols.Count = 21
                ActionButton.Text = GetResourceByIndex(5418) & Localization.SharedState.StepText1
            End If
        End If
    End Sub

End Class
End Namespace
