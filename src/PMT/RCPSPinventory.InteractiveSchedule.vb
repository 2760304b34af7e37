' Steps through building an activity schedule under per-resource capacity limits, one user step
' per call, using the form's grids, Gantt charts and a status label. The label text picks the
' step: set-up, placing one eligible activity at the current time, or moving the clock to the next
' finish time. Progress is kept in static arrays that survive between calls: the running, finished
' and eligible activity lists, the remaining capacity per resource, and start and finish times per
' activity. After every step the three lists are copied into _timestamps as status codes, then the
' chart is redrawn and the log grid scrolls to its end.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Helpers
Imports Localization

Namespace PMT
Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The text of GetNextLabel acts as the state variable, holding resource 109322, 181002 or
    ''' 181128. Set-up switches it to 181002 and then falls straight into the first placement step
    ''' in the same call, because the two label checks are separate If blocks.
    ''' </summary>
    Sub PSSInteraktiv()
        ' Current scheduling time. It starts at 0 and only moves forward when running activities
        ' finish.
        Static _itemTotal As Integer
        ' Eligible activities at the current time, packed from slot 1 and ended by the first 0.
        ' Slot 0 is not used.
        Static _itemOffsets(20) As Integer
        ' Running activities, packed from slot 1. Gaps left by finished activities are squeezed
        ' out in the time-advance step.
        Static _itemLengths(20) As Integer
        ' Finished activities, appended in finish order, so entries 1 to _visibleCount are filled.
        Static _itemWeights(20) As Integer
        Static _itemLimits(20) As Integer
        ' Remaining capacity per resource number. It starts at the value read from column 5, falls
        ' when an activity starts and rises when one finishes.
        Static _itemValues(20) As Object
        ' Start time per activity, set when the activity is placed.
        Static _itemLabels(20) As Object
        ' Finish time per activity: its start plus UiDefaults.Factors of that activity.
        Static _itemTags(20) As Object
        ' Count of entries in the running list.
        Static _selectedIndex As Integer
        ' Count of entries in the eligible list for the current step.
        Static _selectedCount As Integer
        ' Count of entries in the finished list.
        Static _visibleCount As Integer
        Static _hiddenCount As Integer
        ' Per-activity flag during the checks. -1 means still eligible and 0 means some test has
        ' excluded it.
        Static _lastIndex As Integer

        Dim a, b, e, g, i, j, linkedCount As Integer
        Dim k As Object
        Dim n As CellRange
        Dim y() As Integer
        Dim z As String
        Dim fg As String
        Dim sh() As Integer
        Dim sj As C1FlexGrid

        ' Set-up reads the resource number, demand and capacity columns of the system grid. It
        ' refuses to start if any single activity needs more of a resource than that resource has.
        If GetLabelText(GetNextLabel(Me)) = GetResourceByIndex(109322) Then
            ClearArrayRange(ResourceTypes, 0, ResourceTypes.Length)
            Erase _itemOffsets
            Erase _itemLengths
            Erase _itemWeights
            Erase _itemLimits
            ReDim _itemOffsets(20)
            ReDim _itemLengths(20)
            ReDim _itemWeights(20)
            ReDim _itemLimits(20)
            ResetGantt(GetFirstGantt(Me))
            RefreshGantt(GetFirstGantt(Me))
            ' Ends up as the highest resource number used by any activity. Values above 20 are
            ' clamped to 20 so they fit the 21-slot arrays.
            _resourceCount = -1

            For a = 1 To _activityCount
                ColorIndexes(a) = CInt(ValToDouble(GetGridCell(GetSystemGrid(Me), a, 2)))
                If ColorIndexes(a) > 20 Then ColorIndexes(a) = 20
                If ColorIndexes(a) > _resourceCount Then _resourceCount = ColorIndexes(a)
            Next

            ' y(r) collects the largest single demand on resource r. It starts at -1 so a resource
            ' with no activities never fails the capacity check. Example: demands 2 and 4 on
            ' resource 1 give y(1) = 4; with a capacity of 3 in row 1, column 5, resource 1 is
            ' added to z.
            ReDim y(20)
            For a = 1 To 20
                y(a) = -1
            Next

            For a = 1 To _activityCount
                SecondaryLabels(a) = CInt(ReadFloat(ConvertToString2(GetGridCell(GetSystemGrid(Me), a, 3))))
                b = ColorIndexes(a)
                If SecondaryLabels(a) > y(b) Then y(b) = SecondaryLabels(a)
            Next

            z = ""
            For e = 1 To _resourceCount
                ActivityStarts(e) = CInt(ReadFloat(ConvertToString2(GetGridCell(GetSystemGrid(Me), e, 5))))
                If y(e) > ActivityStarts(e) Then
                    z = z & GetResourceByIndex(2248) & FormatValue(e, GetResourceByIndex(2254))
                End If
            Next

            ' An empty z means every resource can hold its largest activity, so the run starts at
            ' time 0 with all lists empty.
            If z = "" Then
                _selectedCount = 1
                _selectedIndex = 0
                _visibleCount = 0
                _hiddenCount = 0
                _itemTotal = 0

                ' Capacity is read again and copied into _itemValues, which from here on holds
                ' only what is left.
                For e = 1 To _resourceCount
                    ActivityStarts(e) = CInt(ReadFloat(ConvertToString2(GetGridCell(GetSystemGrid(Me), e, 5))))
                    _itemValues(e) = ActivityStarts(e)
                Next

                ' Folds the rule number into 1 to 7 by repeated subtraction, so 10 becomes 3. Zero
                ' or negative values stay as they are and match no Case below.
                Do While _bestValue > 7
                    _bestValue = _bestValue - 7
                Loop

                RankActivities(_bestValue)

                ' Logs the text of the chosen rule. The cases differ only in which StatusText
                ' suffix they append.
                Select Case _bestValue
                    Case 1
                        AddGridItem(GetList2Grid(Me), SharedState.StatusText & GetResourceByIndex(2432) & SharedState.StatusText1)
                    Case 2
                        AddGridItem(GetList2Grid(Me), SharedState.StatusText & GetResourceByIndex(2432) & SharedState.StatusText2)
                    Case 3
                        AddGridItem(GetList2Grid(Me), SharedState.StatusText & GetResourceByIndex(2432) & SharedState.StatusText3)
                    Case 4
                        AddGridItem(GetList2Grid(Me), SharedState.StatusText & GetResourceByIndex(2432) & SharedState.StatusText4)
                    Case 5
                        AddGridItem(GetList2Grid(Me), SharedState.StatusText & GetResourceByIndex(2432) & SharedState.StatusText5)
                    Case 6
                        AddGridItem(GetList2Grid(Me), SharedState.StatusText & GetResourceByIndex(2432) & SharedState.StatusText6)
                    Case 7
                        AddGridItem(GetList2Grid(Me), SharedState.StatusText & GetResourceByIndex(2432) & SharedState.StatusText7)
                End Select

                ' Setting 181002 here lets the next If run the first placement step during this
                ' same call.
                SetLabelText(GetNextLabel(Me), GetResourceByIndex(181002))
            Else
                ' The message names every resource that is too small. The GoTo then skips to
                ' marking and redrawing, and the label stays at 109322, so the next call retries
                ' set-up.
                ShowMessageBox(SharedState.ErrorText & GetResourceByIndex(2432) & z, MsgBoxStyle.Critical, GetFormTitle(Me))
                GoTo MarkTimestamps
            End If
        End If

        ' The placement step rebuilds the eligible list at the current time and then places at
        ' most one activity.
        If GetLabelText(GetNextLabel(Me)) = GetResourceByIndex(181002) Then
            SetGridRowCount(GetGridRows(GetList2Grid(Me)), 1)
            AddGridItem(GetList2Grid(Me), SharedState.ResultText & GetResourceByIndex(180790) & SharedState.TotalText & GetResourceByIndex(180802) & FormatValue(_itemTotal, ""))
            n = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
            SetCellForeColor(n.StyleNew, GetBlueColor())
            SetCellBackColor(n.StyleNew, FlexGridHelpers.Palette(2))

            ' The eligible list and the status codes are rebuilt from scratch each step, while the
            ' running and finished lists carry over.
            For a = 1 To _activityCount
                _itemOffsets(a) = 0
                _timestamps(a) = 0
            Next

            _selectedCount = 0
            ClearArrayRange(ResourceTypes, 0, ResourceTypes.Length)

            For a = 1 To _activityCount
                AddGridItem(GetList2Grid(Me), SharedState.CheckText & GetResourceByIndex(2248) & SharedState.ActivityText & GetResourceByIndex(2248) & UiDefaults.LabelTexts(a) & GetResourceByIndex(2656))
                n = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
                SetCellForeColor(n.StyleNew, GetBlueColor())
                ' Each activity starts out eligible and is dropped by the first test it fails.
                ' Every later test runs only while the flag is still -1.
                _lastIndex = -1

                If _lastIndex = -1 Then
                    ' UiDefaults.Durations(a) serves as the count of a's entries in
                    ' UiDefaults.PredecessorTable. Zero means a has no predecessors, so it stays
                    ' eligible.
                    If UiDefaults.Durations(a) = 0 Then
                        _lastIndex = -1
                        AddGridItem(GetList2Grid(Me), SharedState.NoLinksText)
                    Else
                        _lastIndex = -1
                        linkedCount = 0
                        For b = 1 To UiDefaults.Durations(a)
                            j = GetLinkEntry(UiDefaults.PredecessorTable, a, b)
                            ' While nothing has finished, no predecessor can be done, so a is
                            ' excluded at once. The jump skips the remaining lookups, and because
                            ' the flag is now 0, every later test is skipped as well.
                            If _visibleCount = 0 Then
                                _lastIndex = 0
                                AddGridItem(GetList2Grid(Me), SharedState.ListText & GetResourceByIndex(181024))
                                GoTo CheckWeights
                            End If
                            ' Counts the predecessors found in the finished list. Exit For stops a
                            ' predecessor from counting more than once.
                            For i = 1 To _visibleCount
                                If _itemWeights(i) = j Then
                                    linkedCount += 1
                                    Exit For
                                End If
                            Next
                        Next
                        ' a is eligible only when every predecessor is finished. Example: with 3
                        ' predecessors and 2 of them finished, linkedCount is 2, so a is excluded
                        ' with ActivityMessage3.
                        If linkedCount = UiDefaults.Durations(a) Then
                            _lastIndex = -1
                            AddGridItem(GetList2Grid(Me), SharedState.ActivityText & GetResourceByIndex(2248) & UiDefaults.LabelTexts(a) & GetResourceByIndex(2432) & SharedState.ActivityMessage6)
                        Else
                            _lastIndex = 0
                            AddGridItem(GetList2Grid(Me), SharedState.ActivityText & GetResourceByIndex(2248) & UiDefaults.LabelTexts(a) & GetResourceByIndex(2432) & SharedState.ActivityMessage3)
                        End If
                    End If
                End If

CheckWeights:
                ' An activity that has already finished is excluded and marked 2 in ResourceTypes.
                If _lastIndex = -1 Then
                    For j = 1 To _visibleCount
                        If _itemWeights(j) = a Then
                            _lastIndex = 0
                            AddGridItem(GetList2Grid(Me), SharedState.ActivityText & GetResourceByIndex(2248) & UiDefaults.LabelTexts(a) & GetResourceByIndex(2432) & SharedState.ActivityMessage1)
                            ResourceTypes(a) = 2
                            Exit For
                        End If
                    Next
                End If

                ' An activity that is already running is excluded and marked 1.
                If _lastIndex = -1 Then
                    For j = 1 To _selectedIndex
                        If _itemLengths(j) = a Then
                            _lastIndex = 0
                            AddGridItem(GetList2Grid(Me), SharedState.ActivityText & GetResourceByIndex(2248) & UiDefaults.LabelTexts(a) & GetResourceByIndex(2432) & SharedState.ActivityMessage4)
                            ResourceTypes(a) = 1
                            Exit For
                        End If
                    Next
                End If

                ' Demand above the remaining capacity of a's resource excludes a. Example:
                ' capacity 5 with a running demand of 3 leaves 2, so an activity needing 4 on that
                ' resource must wait. The message is added through a late-bound call whose member
                ' name is resource 34982.
                If _lastIndex = -1 AndAlso SecondaryLabels(a) > _itemValues(ColorIndexes(a)) Then
                    _lastIndex = 0
                    LateCallMember(GetList2Grid(Me), Nothing, GetResourceByIndex(34982), New Object() {SharedState.ActivityText & GetResourceByIndex(2248) & UiDefaults.LabelTexts(a) & GetResourceByIndex(181044) & _itemValues(ColorIndexes(a)) & GetResourceByIndex(181080) & ConvertToString(ColorIndexes(a)) & GetResourceByIndex(181106)}, Nothing, Nothing, Nothing, True)
                End If

                ' Activities that pass every test go into the first free slot of the eligible
                ' list. Each gets a tentative start at the current time and a finish Factors(a)
                ' later for gantt2 to draw, and is marked 3.
                If _lastIndex = -1 Then
                    For j = 1 To _activityCount
                        If _itemOffsets(j) = 0 Then
                            _selectedCount += 1
                            _itemOffsets(j) = a
                            AddGridItem(GetList2Grid(Me), SharedState.ActivityText & GetResourceByIndex(2248) & UiDefaults.LabelTexts(a) & GetResourceByIndex(2248) & SharedState.ActivityMessage5)
                            _startTimes(a) = _itemTotal
                            _finishTimes(a) = _startTimes(a) + UiDefaults.Factors(a)
                            ResourceTypes(a) = 3
                            Exit For
                        End If
                    Next
                End If
            Next

            gantt2()

            ' Logs the current time. The three lists below are printed the same way: entries
            ' joined by resource 5734, stopping at the last activity or at an entry followed by 0.
            AddGridItem(GetList2Grid(Me), SharedState.MaximumText & GetResourceByIndex(180802) & IntToString(_itemTotal))
            n = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
            SetCellBackColor(n.StyleNew, FlexGridHelpers.Palette(4))

            fg = SharedState.ListText & GetResourceByIndex(180838)
            If _selectedIndex > 0 Then
                For a = 1 To _activityCount
                    fg = fg & UiDefaults.LabelTexts(_itemLengths(a))
                    If a < _activityCount AndAlso _itemLengths(a + 1) > 0 Then
                        fg = fg & GetResourceByIndex(5734)
                    Else
                        Exit For
                    End If
                Next
            End If
            AddGridItem(GetList2Grid(Me), fg & GetResourceByIndex(59340))
            n = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
            SetCellForeColor(n.StyleNew, GetRedColor())
            SetCellBackColor(n.StyleNew, GetInfoColor())

            fg = SharedState.ListText & GetResourceByIndex(180856)
            If _visibleCount > 0 Then
                For a = 1 To _activityCount
                    fg = fg & UiDefaults.LabelTexts(_itemWeights(a))
                    If a < _activityCount AndAlso _itemWeights(a + 1) > 0 Then
                        fg = fg & GetResourceByIndex(5734)
                    Else
                        Exit For
                    End If
                Next
            End If
            AddGridItem(GetList2Grid(Me), fg & GetResourceByIndex(59340))
            n = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
            SetCellForeColor(n.StyleNew, GetRedColor())
            SetCellBackColor(n.StyleNew, GetInfoColor())

            fg = SharedState.ListText & GetResourceByIndex(180874)
            If _selectedCount > 0 Then
                For a = 1 To _activityCount
                    fg = fg & UiDefaults.LabelTexts(_itemOffsets(a))
                    If a < _activityCount AndAlso _itemOffsets(a + 1) > 0 Then
                        fg = fg & GetResourceByIndex(5734)
                    Else
                        Exit For
                    End If
                Next
            End If
            AddGridItem(GetList2Grid(Me), fg & GetResourceByIndex(59340))
            n = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
            SetCellForeColor(n.StyleNew, GetRedColor())
            SetCellBackColor(n.StyleNew, GetInfoColor())

            ' If nothing is eligible, the label moves to 181128 so the next call advances the
            ' clock. Otherwise one activity is placed and the label stays at 181002, so the next
            ' call looks for another at the same time.
            If _selectedCount = 0 Then
                SetLabelText(GetNextLabel(Me), GetResourceByIndex(181128))
            Else
                ' Picks the eligible activity with the smallest Amounts value. The strict
                ' less-than keeps the earlier listed one on ties, and starting from 9999 means
                ' only values below 9999 can be chosen.
                k = 9999
                For a = 1 To _selectedCount
                    If Amounts(_itemOffsets(a)) < k Then
                        k = Amounts(_itemOffsets(a))
                        g = _itemOffsets(a)
                    End If
                Next

                ' The chosen activity starts now and finishes Factors(g) later. Example: at time 4
                ' with a factor of 3, it starts at 4 and finishes at 7.
                _itemLabels(g) = _itemTotal
                _itemTags(g) = _itemLabels(g) + UiDefaults.Factors(g)

                If Not UiDefaults.IsDebugMode Then
                    AddGridItem(GetList2Grid(Me), SharedState.ResourceText & GetResourceByIndex(2248) & UiDefaults.LabelTexts(g) & GetResourceByIndex(2248) & SharedState.UsageText & GetResourceByIndex(2248) & IntToString(ColorIndexes(g)))
                    AddGridItem(GetList2Grid(Me), SharedState.StartText & GetResourceByIndex(2248) & FormatValue(_itemLabels(g), "") & GetResourceByIndex(2248) & SharedState.FinishText & GetResourceByIndex(10664) & FormatValue(_itemTags(g), ""))
                End If

                ' Copies the times into the Single arrays used for drawing and marks g as running.
                _finishTimes(g) = CSng(_itemTags(g))
                _startTimes(g) = CSng(_itemLabels(g))
                ResourceTypes(g) = 1
                _selectedIndex += 1

                ' Appends g at the first empty slot of the running list. The colouring applies to
                ' the last log row whether or not the debug check added one.
                For a = 1 To _activityCount
                    If _itemLengths(a) = 0 Then
                        If Not UiDefaults.IsDebugMode Then
                            AddGridItem(GetList2Grid(Me), SharedState.ActivityText & GetResourceByIndex(2248) & UiDefaults.LabelTexts(g) & GetResourceByIndex(2248) & SharedState.ActivityMessage2)
                        End If
                        n = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
                        SetCellBackColor(n.StyleNew, GetAliceBlue())
                        SetCellForeColor(n.StyleNew, GetRedColor())
                        _itemLengths(a) = g
                        Exit For
                    End If
                Next

                ' Takes g's demand off its resource's remaining capacity, so the capacity test in
                ' the next placement step sees the reduced amount.
                If SecondaryLabels(g) > 0 Then
                    e = ColorIndexes(g)
                    _itemValues(e) = _itemValues(e) - SecondaryLabels(g)
                End If

                SetLabelText(GetNextLabel(Me), GetResourceByIndex(181002))
            End If

        ElseIf GetLabelText(GetNextLabel(Me)) = GetResourceByIndex(181128) Then
            ' The time-advance step, reached when no activity was eligible at the current time.
            SetGridRowCount(GetGridRows(GetList2Grid(Me)), 1)

            ' Once every activity is running or finished, all times are final. They are written to
            ' the result grid, the charts are redrawn and the lists are cleared for a new run.
            If _selectedIndex + _visibleCount = _activityCount Then
                ClearGridCells(CType(GetResultGrid(Me), C1FlexGrid), 0, 3)
                SetGridCell(GetResultGrid(Me), 0, 1, SharedState.StartText)
                SetGridCell(GetResultGrid(Me), 0, 2, SharedState.FinishText)

                For a = 1 To _activityCount
                    _finishTimes(a) = CSng(_itemTags(a))
                    _startTimes(a) = CSng(_itemLabels(a))
                    SetGridCell(GetResultGrid(Me), a, 1, FormatValue(_startTimes(a), ""))
                    SetGridCell(GetResultGrid(Me), a, 2, FormatValue(_finishTimes(a), ""))
                Next

                sj = CType(GetResultGrid(Me), C1FlexGrid)
                ' Column 0 takes a sixth of the grid's client width, and columns 1 to 5 each copy
                ' the width of the column before, so all six end up equal.
                SetColumnWidth(GetGridColumnAt(GetGridColumns(sj), 0), CInt(GetControlClientSize(sj).Width / 6))
                SetTextAlign(GetGridColumnAt(GetGridColumns(sj), 0), TextAlignEnum.CenterCenter)
                SetTextAlignFixed(GetGridColumnAt(GetGridColumns(sj), 0), TextAlignEnum.CenterCenter)
                For a = 1 To 5
                    SetColumnWidth(GetGridColumnAt(GetGridColumns(sj), a), GetColumnWidth(GetGridColumnAt(GetGridColumns(sj), a - 1)))
                    SetTextAlign(GetGridColumnAt(GetGridColumns(sj), a), TextAlignEnum.CenterCenter)
                    SetTextAlignFixed(GetGridColumnAt(GetGridColumns(sj), a), TextAlignEnum.CenterCenter)
                Next
                sj = Nothing

                ResetGantt(GetFirstGantt(Me))
                RefreshGantt(GetFirstGantt(Me))
                gantt()

                ' Resets the lists to 21 empty slots. The counters are not cleared here; set-up
                ' sets them again.
                Erase _itemOffsets
                Erase _itemLengths
                Erase _itemWeights
                Erase _itemLimits
                ReDim _itemOffsets(20)
                ReDim _itemLengths(20)
                ReDim _itemWeights(20)
                ReDim _itemLimits(20)

                For a = 1 To _activityCount
                    _timestamps(a) = 0
                Next

                ' The button and label show the start text and the next button is disabled, so the
                ' user must begin a new run.
                SetButtonText(GetFirstButton(Me), GetResourceByIndex(5418) & SharedState.StartText)
                SetControlEnabled(GetFirstButton(Me), True)
                SetLabelText(GetNextLabel(Me), SharedState.StartText)
                SetControlEnabled(GetNextButton(Me), False)

            ElseIf _selectedIndex = 0 Then
                ' With nothing running and work still left, no activity can finish. Only a message
                ' is shown, and the label stays at 181128.
                ShowMessageBox(SharedState.SelectionText & GetResourceByIndex(180934), MsgBoxStyle.OkOnly, Nothing)

            Else
                AddGridItem(GetList2Grid(Me), SharedState.ResultText & GetResourceByIndex(181148))
                n = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
                SetCellForeColor(n.StyleNew, GetBlueColor())
                SetCellBackColor(n.StyleNew, FlexGridHelpers.Palette(1))

                ' Finds the earliest finish among running activities. A line is logged every time
                ' the running minimum is met or lowered. Example: finishes 7, 5, 5 log three lines
                ' and set the clock to 5.
                _itemTotal = 9999
                For a = 1 To _selectedIndex
                    If _itemTags(_itemLengths(a)) <= _itemTotal Then
                        _itemTotal = CInt(_itemTags(_itemLengths(a)))
                        g = _itemLengths(a)
                        LateCallMember(GetList2Grid(Me), Nothing, GetResourceByIndex(34982), New Object() {SharedState.ActivityText & GetResourceByIndex(2248) & UiDefaults.LabelTexts(_itemLengths(a)) & GetResourceByIndex(2248) & SharedState.FinishText & GetResourceByIndex(2248) & _itemTags(_itemLengths(a))}, Nothing, Nothing, Nothing, True)
                    End If
                Next

                ' Every running activity that finishes at the new time moves to the finished list,
                ' gives its demand back to its resource and is marked 2.
                For a = 1 To _selectedIndex
                    If _itemTags(_itemLengths(a)) = _itemTotal Then
                        _visibleCount += 1
                        _itemWeights(_visibleCount) = _itemLengths(a)
                        AddGridItem(GetList2Grid(Me), SharedState.ActivityText & GetResourceByIndex(2248) & UiDefaults.LabelTexts(_itemLengths(a)) & SharedState.ActivityMessage7)
                        e = ColorIndexes(_itemLengths(a))
                        _itemValues(e) = _itemValues(e) + SecondaryLabels(_itemLengths(a))
                        ResourceTypes(_itemLengths(a)) = 2
                    End If
                Next

                gantt2()

                ' Those slots are zeroed and the running list is packed through sh, keeping its
                ' order. Example: [A, B, C] with B and C done becomes [A, 0, 0], then [A]. sh is 0
                ' past j, so the trailing slots are cleared.
                For a = 1 To _selectedIndex
                    If _itemTags(_itemLengths(a)) = _itemTotal Then
                        _itemLengths(a) = 0
                    End If
                Next

                ReDim sh(_activityCount)
                j = 0
                For a = 1 To _activityCount
                    If _itemLengths(a) > 0 Then
                        j += 1
                        sh(j) = _itemLengths(a)
                    End If
                Next

                For a = 1 To _activityCount
                    _itemLengths(a) = sh(a)
                Next

                ' Recounts the running list after packing, because more than one activity can
                ' finish at the same time.
                _selectedIndex = 0
                For a = 1 To _activityCount
                    If _itemLengths(a) > 0 Then
                        _selectedIndex += 1
                    End If
                Next

                ' Returns to placement, which now runs at the new time with the freed capacity.
                SetLabelText(GetNextLabel(Me), GetResourceByIndex(181002))
            End If
        End If

' Writes status codes per activity: 1 for running, 2 for finished, 3 for eligible. The eligible
' pass runs last, so its code wins. Each pass stops at the last activity or at an entry followed
' by 0.
MarkTimestamps:
        If _selectedIndex > 0 Then
            For a = 1 To _activityCount
                _timestamps(_itemLengths(a)) = 1
                If Not (a < _activityCount AndAlso _itemLengths(a + 1) > 0) Then Exit For
            Next
        End If

        If _visibleCount > 0 Then
            For a = 1 To _activityCount
                _timestamps(_itemWeights(a)) = 2
                If Not (a < _activityCount AndAlso _itemWeights(a + 1) > 0) Then Exit For
            Next
        End If

        If _selectedCount > 0 Then
            For a = 1 To _activityCount
                _timestamps(_itemOffsets(a)) = 3
                If Not (a < _activityCount AndAlso _itemOffsets(a + 1) > 0) Then Exit For
            Next
        End If

        ' Redraws the chart with bild3 and scrolls the log grid to its newest row.
        bild3(0)
        SetGridTopRow(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1)

    End Sub

End Class
End Namespace
