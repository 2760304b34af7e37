' Runs one click-driven step of a shortest-path search over a weighted node network and writes a
' text trace of each step into two grids. The search state lives in form fields that persist
' between clicks: _flagBuffer holds tentative distances, _branchCounts holds each node's
' predecessor, _cachedSizes marks open nodes by storing their own node number, and _columnWidths
' flags nodes already chosen. A click whose button caption matches the next-step caption resets
' all state and asks for a start node. _currentIndex = -1 then triggers initialisation, and each
' later click settles one node and relaxes its outgoing edges. Once no node is open, a final click
' prints the result table and rearms the reset.
Imports C1.Win.C1FlexGrid
Imports Localization
Imports Geometry
Imports Helpers

Namespace PMT
    Partial Public Class shortrt
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' The button caption is the only record of which phase the click belongs to, so every exit
        ''' path sets it before returning.
        ''' </summary>
        Private Sub RunDijkstraStep(sender As Object, e As EventArgs) Handles Button1.Click
            Dim i, j As Integer
            Dim minValue As Long
            Dim nodeText As String
            Dim previousValue As Long
            Dim range As CellRange
            Dim grid As C1FlexGrid

            ' The reset branch runs only when the caption equals the next-step caption. The
            ' final-table branch sets that caption and _currentIndex = -1, so the click after a
            ' finished run starts over here.
            If CompareTexts(GetButtonText(GetFirstButton(Me)), ConcatStrings(BoxInt(5418), SharedState.NextStepCaption), False) = 0 Then
                ClearGridContent(GetGridSys(Me), ClearFlags.Style)
                ClearArray(_columnWidths, 0, _columnWidths.Length)
                ClearArray(_cachedSizes, 0, _cachedSizes.Length)
                SetRowCount(GetFlexGridRows(GetList1(Me)), 1)
                SetRowCount(GetFlexGridRows(GetList2(Me)), 1)
                _isDirty = False
                bild3()
                FormatGridsAndDrawNetwork(Nothing, Nothing)
                ' Empty input cancels the whole click. This happens before _currentIndex is
                ' touched, so the state stays as it was.
                nodeText = CStr(ShowInputBoxPrompt(SharedState.InputPromptText, GetFormText(Me), ConvertToText(1), -1, -1))
                If CompareTexts(nodeText, "", False) = 0 Then
                    Return
                End If
                ' Non-numeric text and numbers outside 1.._columnCount both fall back to node 1.
                ' For example, with 5 nodes an input of "7" or "x" starts at node 1, while "3"
                ' starts at node 3.
                If Not IsNumericValue(nodeText) Then
                    _edgeCount = 1
                ElseIf ParseStringToInt(nodeText) <= _columnCount And ParseStringToInt(nodeText) > 0 Then
                    _edgeCount = ParseStringToInt(nodeText)
                Else
                    _edgeCount = 1
                End If
            End If

            ' Initialisation runs only once per run. Setting _currentIndex to 0 afterwards keeps
            ' later clicks from wiping the distances computed so far.
            If _currentIndex = -1 Then
                _isDirty = False
                For i = 1 To _columnCount
                    _cachedSizes(i) = 0
                    _flagBuffer(i) = 99999999
                    _branchCounts(i) = 0
                    _columnWidths(i) = 0
                Next
                ' Only the start node is open and has distance 0. Every other node keeps 99999999,
                ' which the code later treats as "no distance yet".
                _cachedSizes(_edgeCount) = _edgeCount
                _flagBuffer(_edgeCount) = 0
                _currentIndex = 0
                _viewIndex = 1
                SetButtonBaseText(GetFirstButton(Me), ConcatFourStrings(BoxInt(5418), SharedState.StepCaption, BoxInt(2248), ConvertNumberToString(_viewIndex)))
            End If

            ' The loop stops at the first open node, so _selectedIndex = 1 means at least one node
            ' is still open.
            For i = 1 To _columnCount
                If _cachedSizes(i) > 0 Then
                    _selectedIndex = 1
                    Exit For
                Else
                    _selectedIndex = 0
                End If
            Next

            ' With no node open, the search is over. List1 is rebuilt as a three-column summary
            ' with one row per node.
            If _selectedIndex = 0 Then
                SetRowCount(GetFlexGridRows(GetList1(Me)), 1)
                SetColumnCount(GetFlexGridCols(GetList1(Me)), 3)
                range = GetGridCellRange(GetList1(Me), 0, 0)
                SetCellForeColor(range.StyleNew, GetBlueColor())
                SetFlexGridCell(GetList1(Me), 0, 0, SharedState.CornerHeaderText)
                range = GetCellRangeAt(GetList1(Me), 0, 0, 0, 2)
                SetCellBackColor(range.StyleNew, FlexGridHelpers.AccentColor)
                ' The start node's label is looked up in UiDefaults.LabelTexts by node number.
                ' This and the later lookups assume that array is indexed by node number.
                AddGridItem(GetList1(Me), ConcatThreeStrings(SharedState.StartNodeText, BoxInt(2432), CType(UiDefaults.LabelTexts, Object())(_edgeCount)))
                AddGridItem(GetList1(Me), BoxInt(2248))
                AddGridItem(GetList1(Me), ConcatStringArray(New String() {CStr(SharedState.NodeLabelText), CStr(BoxInt(275412)), CStr(SharedState.DistanceLabelText), CStr(BoxInt(275422)), CStr(SharedState.PreviousLabelText), CStr(BoxInt(275434))}))
                ' A node still at 99999999 was never reached. It is printed by number with its raw
                ' predecessor value, while reached nodes show label, distance and predecessor
                ' label.
                For i = 1 To _columnCount
                    If _flagBuffer(i) = 99999999 Then
                        AddGridItem(GetList1(Me), ConcatThreeStrings(ConvertNumberToString(i), BoxInt(275446), ConvertNumberToString(_branchCounts(i))))
                    Else
                        AddGridItem(GetList1(Me), ConcatStringArray(New String() {CStr(CType(UiDefaults.LabelTexts, Object())(i)), CStr(BoxInt(5522)), CStr(ConvertNumberToString(_flagBuffer(i))), CStr(BoxInt(5522)), CStr(CType(UiDefaults.LabelTexts, Object())(_branchCounts(i)))}))
                    End If
                Next
                grid = CType(GetList1(Me), C1FlexGrid)
                SetColumnCount(GetFlexGridCols(grid), 3)
                SetColumnsFixed(GetFlexGridCols(grid), 0)
                ' Each of the three columns gets one third of the grid's client width, rounded.
                For i = 0 To GetColumnCount(GetFlexGridCols(grid)) - 1
                    Dim column As Object = GetColumnAt(GetFlexGridCols(grid), i)
                    Dim gridSize As Size = GetControlClientSize(grid)
                    SetColumnWidth(column, CInt(RoundValue(gridSize.Width / 3)))
                    SetRowTextAlign(GetColumnAt(GetFlexGridCols(grid), i), TextAlignEnum.LeftCenter)
                    SetRowTextAlignFixed(GetColumnAt(GetFlexGridCols(grid), i), TextAlignEnum.LeftCenter)
                Next
                grid = Nothing
                SetButtonBaseText(GetFirstButton(Me), ConcatStrings(BoxInt(5418), SharedState.NextStepCaption))
                ' _currentIndex = -1 together with the next-step caption means the next click will
                ' prompt for a new start node and reinitialise.
                _currentIndex = -1
                _isDirty = True
                bild3()
                Return
            End If

            ' List1 only shows the current step and is cut back to its header row. List2 keeps a
            ' running log across steps.
            SetRowCount(GetFlexGridRows(GetList1(Me)), 1)
            AddGridItem(GetList2(Me), BoxInt(2248))
            AddGridItem(GetList2(Me), ConcatThreeStrings(SharedState.StepCaption, BoxInt(2248), FormatValue(_viewIndex, BoxInt(2254))))
            range = GetCellRangeAt(GetList2(Me), GetRowCount(GetFlexGridRows(GetList2(Me))) - 1, 0, GetRowCount(GetFlexGridRows(GetList2(Me))) - 1, 0)
            SetCellForeColor(range.StyleNew, GetRedColor())
            AddGridItem(GetList1(Me), ConcatThreeStrings(SharedState.StepCaption, BoxInt(2248), FormatValue(_viewIndex, BoxInt(2254))))
            ' The minimum starts at the 99999999 marker. The strict < below then picks the open
            ' node with the smallest distance, and on ties the lowest node number wins.
            minValue = 99999999L
            AddGridItem(GetList1(Me), SharedState.SeparatorText)
            For i = 1 To _columnCount
                If _cachedSizes(i) > 0 Then
                    nodeText = CStr(ConcatStringArray(New String() {CStr(SharedState.NodeLabelText), CStr(BoxInt(2248)), CStr(FormatValue(_cachedSizes(i), BoxInt(2254))), CStr(BoxInt(19298)), CStr(CType(UiDefaults.LabelTexts, Object())(i)), CStr(BoxInt(275460)), CStr(SharedState.DistanceLabelText), CStr(BoxInt(31740)), CStr(FormatValue(_flagBuffer(i), BoxInt(2254)))}))
                    AddGridItem(GetList1(Me), nodeText)
                End If
            Next

            ' _finalIndex is a field, so the chosen node stays available for the relaxation loop
            ' and for the logging lines that follow.
            For i = 1 To _columnCount
                If _cachedSizes(i) > 0 Then
                    If _flagBuffer(i) < minValue Then
                        minValue = _flagBuffer(i)
                        _finalIndex = i
                    End If
                End If
            Next

            ' The culture's parent name decides the word order of this line. The node label
            ' printed is the same either way.
            If CompareTexts(GetCultureName(GetCultureParent(SharedState.SharedSlot001)), BoxInt(234254), False) <> 0 Then
                AddGridItem(GetList1(Me), ConcatStringArray(New String() {CStr(SharedState.ToLabelText), CStr(BoxInt(2248)), CStr(SharedState.NodeLabelText), CStr(BoxInt(275474)), CStr(CType(UiDefaults.LabelTexts, Object())(_finalIndex))}))
            Else
                AddGridItem(GetList1(Me), ConcatStringArray(New String() {CStr(SharedState.NodeLabelText), CStr(BoxInt(2248)), CStr(SharedState.ToLabelText), CStr(BoxInt(275474)), CStr(CType(UiDefaults.LabelTexts, Object())(_finalIndex))}))
            End If
            AddGridItem(GetList1(Me), ConcatStringArray(New String() {CStr(SharedState.SelectedNodeText), CStr(BoxInt(54468)), CStr(FormatValue(_finalIndex, BoxInt(2254))), CStr(BoxInt(50728)), CStr(ConvertNumberToString(_flagBuffer(_finalIndex)))}))
            ' Marks the chosen node as settled. It is also dropped from the open set after its
            ' edges are processed.
            _columnWidths(_finalIndex) = 1
            AddGridItem(GetList1(Me), ConcatFourStrings(SharedState.StepLabelText, BoxInt(275486), FormatValue(_finalIndex, BoxInt(2254)), BoxInt(2656)))
            range = GetCellRangeAt(GetList1(Me), GetRowCount(GetFlexGridRows(GetList1(Me))) - 1, 0, GetRowCount(GetFlexGridRows(GetList1(Me))) - 1, 0)
            SetCellForeColor(range.StyleNew, GetBlueColor())

            ' A weight greater than zero in UiDefaults.Slots at (_finalIndex, j) counts as an edge
            ' from the chosen node to j. A weight of zero means no edge.
            For j = 1 To _columnCount
                If GetWeight(UiDefaults.Slots, _finalIndex, j) > 0.0F Then
                    AddGridItem(GetList1(Me), ConcatThreeStrings(BoxInt(39368), FormatValue(j, BoxInt(2254)), BoxInt(2656)))
                    ' The current distance of j is printed as a number only when it is below
                    ' _currentStep. Otherwise the unreachable text is printed.
                    If _flagBuffer(j) < _currentStep Then
                        AddGridItem(GetList1(Me), ConcatStringArray(New String() {CStr(SharedState.UpdateText), CStr(BoxInt(54468)), CStr(CType(UiDefaults.LabelTexts, Object())(j)), CStr(BoxInt(5690)), CStr(FormatValue(_flagBuffer(j), BoxInt(2254)))}))
                    Else
                        AddGridItem(GetList1(Me), ConcatStringArray(New String() {CStr(SharedState.UpdateText), CStr(BoxInt(54468)), CStr(CType(UiDefaults.LabelTexts, Object())(j)), CStr(BoxInt(6116)), CStr(SharedState.UnreachableText)}))
                    End If
                    ' The old distance is kept so that the explanation line below can show the
                    ' value that was replaced.
                    previousValue = _flagBuffer(j)
                    ' Relaxation: the route through the chosen node wins only if it is strictly
                    ' shorter. For example, a distance of 4 at the chosen node and a weight of 3
                    ' turns a neighbour at 99999999 into 7, with the chosen node as predecessor. A
                    ' neighbour already at 7 stays unchanged.
                    If _flagBuffer(j) > _flagBuffer(_finalIndex) + GetWeight(UiDefaults.Slots, _finalIndex, j) Then
                        ' The new distance is stored as an integer after rounding. A fractional
                        ' weight therefore does not carry its fraction into later sums.
                        _flagBuffer(j) = CInt(RoundValue(_flagBuffer(_finalIndex) + GetWeight(UiDefaults.Slots, _finalIndex, j)))
                        _branchCounts(j) = _finalIndex
                        _cachedSizes(j) = j
                        AddGridItem(GetList1(Me), ConcatStringArray(New String() {CStr(SharedState.DistanceToText), CStr(BoxInt(54468)), CStr(CType(UiDefaults.LabelTexts, Object())(j)), CStr(BoxInt(5690)), CStr(FormatValue(_flagBuffer(j), BoxInt(2254)))}))
                        AddGridItem(GetList2(Me), ConcatStringArray(New String() {CStr(SharedState.DistanceToText), CStr(BoxInt(54468)), CStr(CType(UiDefaults.LabelTexts, Object())(j)), CStr(BoxInt(5690)), CStr(FormatValue(_flagBuffer(j), BoxInt(2254))), CStr(BoxInt(5734))}))
                        If CompareTexts(GetCultureName(GetCultureParent(SharedState.SharedSlot001)), BoxInt(76116), False) = 0 Then
                            AddGridItem(GetList1(Me), ConcatStringArray(New String() {CStr(BoxInt(275496)), CStr(CType(UiDefaults.LabelTexts, Object())(_finalIndex)), CStr(BoxInt(275524)), CStr(CType(UiDefaults.LabelTexts, Object())(j)), CStr(BoxInt(275540))}))
                        End If
                        If previousValue < _currentStep Then
                            AddGridItem(GetList1(Me), ConcatStringArray(New String() {CStr(ConvertNumberToString(previousValue)), CStr(BoxInt(275558)), CStr(ConvertNumberToString(_flagBuffer(_finalIndex))), CStr(BoxInt(50796)), CStr(ConvertNumberToString(GetWeight(UiDefaults.Slots, _finalIndex, j)))}))
                        Else
                            AddGridItem(GetList1(Me), ConcatStringArray(New String() {CStr(SharedState.UnreachableText), CStr(BoxInt(275558)), CStr(ConvertNumberToString(_flagBuffer(_finalIndex))), CStr(BoxInt(50796)), CStr(ConvertNumberToString(GetWeight(UiDefaults.Slots, _finalIndex, j)))}))
                        End If
                    End If
                End If
            Next

            ' The chosen node leaves the open set only after its edges are relaxed. A neighbour it
            ' improved is added back or stays open.
            _cachedSizes(_finalIndex) = 0
            bild3()
            AddGridItem(GetList2(Me), SharedState.StepResultText)
            ' The open node numbers are appended to a fixed prefix. If the string still equals
            ' that prefix afterwards, no node is open.
            nodeText = CStr(BoxInt(59334))
            For i = 1 To _columnCount
                If _cachedSizes(i) > 0 Then
                    nodeText = CStr(ConcatStrings(nodeText, ConvertNumberToString(_cachedSizes(i))))
                End If
            Next

            ' With no node open, the log ends with the path text and the finish caption is shown.
            ' The next click finds no open node and prints the summary table.
            If CompareTexts(nodeText, BoxInt(59334), False) = 0 Then
                AddGridItem(GetList2(Me), ConcatStrings(SharedState.PathText, BoxInt(275592)))
                ' The finish caption does not match the next-step caption, so the next click skips
                ' the reset and goes to the summary branch.
                SetButtonBaseText(GetFirstButton(Me), ConcatStrings(BoxInt(5418), SharedState.FinishCaption))
                bild3()
                Return
            End If

            AddGridItem(GetList2(Me), ConcatFourStrings(SharedState.PathText, BoxInt(275570), nodeText, BoxInt(275584)))
            AddGridItem(GetList1(Me), SharedState.SeparatorText)
            ' The open set is listed again after relaxation, so list1 shows the distances before
            ' and after this step.
            For i = 1 To _columnCount
                If _cachedSizes(i) > 0 Then
                    nodeText = CStr(ConcatStringArray(New String() {CStr(SharedState.NodeLabelText), CStr(BoxInt(2248)), CStr(FormatValue(_cachedSizes(i), BoxInt(2254))), CStr(BoxInt(19298)), CStr(CType(UiDefaults.LabelTexts, Object())(i)), CStr(BoxInt(275460)), CStr(SharedState.DistanceLabelText), CStr(BoxInt(31740)), CStr(FormatValue(_flagBuffer(i), BoxInt(2254)))}))
                    AddGridItem(GetList1(Me), nodeText)
                End If
            Next
            SetGridTopRow(GetList2(Me), GetRowCount(GetFlexGridRows(GetList2(Me))) - 1)
            ' The step counter goes up only on steps that leave nodes open, and it numbers the
            ' next click's trace.
            _viewIndex += 1
            SetButtonBaseText(GetFirstButton(Me), ConcatThreeStrings(BoxInt(5418), SharedState.StepCaption, ConvertNumberToString(_viewIndex)))
        End Sub
    End Class
End Namespace
