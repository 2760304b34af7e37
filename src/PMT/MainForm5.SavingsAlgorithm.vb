' Runs the savings heuristic for vehicle routing when Button1 is clicked. It first turns the
' direct links in Geometry.UiDefaults.Slots into shortest distances between all stops. It then
' gives each stop other than the depot (_customerCount) a trip of its own, and merges trips pair
' by pair in order of falling saving while the combined load stays within _exportLevel. The shared
' list _customers holds the current routes, and BuildSavingsRoutes is called with it after setup,
' after each merge and at the end. The system grid shows distances, Grid1 the savings matrix and
' Grid2 the routes and their costs.
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class MainForm5
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Works in fixed phases: read the depot, compute distances, seed single-stop routes, list and
    ''' sort the savings, then merge in a loop that pauses on a modal step dialog after each merge.
    ''' The handler returns early if the input box is cancelled, if the depot is out of range, or if
    ''' the step dialog is closed with anything but OK.
    ''' </summary>
    Private Sub RunSavingsAlgorithm(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim FirstKey As Integer
        Dim SecondKey As Integer
        Dim colorIndex As Integer
        Dim totalCost As Double
        Dim routeCost As Double
        Dim k As Integer
        Dim n As Integer
        Dim o As Integer
        Dim p As Integer
        Dim demands As Integer()
        Dim distances As Single(,)
        Dim line As String
        Dim savingsMatrix As Double(,)
        Dim savings As List(Of Routing.CellValue)
        Dim saving As Double
        Dim headerRange As CellRange
        Dim selRange As CellRange
        Dim iteration As Integer
        Dim firstRoute As VrpModel.Customer
        Dim secondRoute As VrpModel.Customer
        Dim newFirst As Integer
        Dim newLast As Integer
        Dim reversedStops As List(Of Integer)
        Dim mergedStops As List(Of Integer)
        Dim nextSaving As Routing.CellValue
        Dim loginForm As LoginForm1

        ' The accumulators are reset on every click, so a second run does not add to the totals of
        ' the first.
        colorIndex = 0
        totalCost = 0
        routeCost = 0
        p = 1
        _visited(p) = 0
        ' Spill merging lets a long text in a cell run into empty neighbouring cells, so title
        ' rows stay readable.
        GetSystemGrid(Me).AllowMerging = AllowMergingEnum.Spill
        GetGrid1(Me).Rows.Count = 0
        GetGrid2(Me).Rows.Count = 0
        GetGrid2(Me).Cols.Count = 4
        GetGrid2(Me).Cols(0).StarWidth = ConvertIndexToValue(34664)
        GetGrid2(Me).Cols(1).StarWidth = ConvertIndexToValue(5354)
        GetGrid2(Me).Cols(2).StarWidth = ConvertIndexToValue(5354)
        GetGrid2(Me).Cols(3).StarWidth = ConvertIndexToValue(5354)
        GetGrid2(Me).Cols(0).TextAlign = TextAlignEnum.LeftCenter
        GetGrid2(Me).Cols(1).TextAlign = TextAlignEnum.LeftCenter
        GetGrid2(Me).Cols(2).TextAlign = TextAlignEnum.LeftCenter
        GetGrid2(Me).Cols(3).TextAlign = TextAlignEnum.LeftCenter
        ' Demands are indexed from 1 to _rowCount and slot 0 is unused; CInt rounds each cost to a
        ' whole number.
        demands = New Integer(_rowCount) {}
        For k = 1 To _rowCount
            demands(k) = CInt(_costs(k))
        Next
        SizeGridColumns(Nothing, Nothing)
        ' If the text box does not hold an integer, the user is asked instead. An empty answer
        ' (Cancel) abandons the run, and a non-numeric answer or one outside 1.._rowCount falls
        ' back to stop 1.
        Try
            _customerCount = CInt(GetDepotTextBox(Me).Text)
        Catch ex As Exception
            Dim defaultAnswer As Object = 1
            Dim answer As String = InputBox(ConvertIndexToValue(34672), Me.Text, defaultAnswer)
            If answer = "" Then
                Exit Sub
            End If
            If IsNumeric(answer) Then
                If CInt(answer) <= _rowCount And CInt(answer) > 0 Then
                    _customerCount = CInt(answer)
                Else
                    _customerCount = 1
                End If
            Else
                _customerCount = 1
            End If
        End Try
        ' The depot number just read must name a stop.
        If _customerCount < 1 Or _customerCount > Geometry.UiDefaults.MaxIndex Then
            ShowMessage(ConvertIndexToValue(34618), Localization.SharedState.MessageTitle)
            Exit Sub
        End If

        ' 9999999 marks "no link". The diagonal is then set to zero, and only positive Slots
        ' entries count as direct links, so a zero or negative entry leaves the pair unlinked.
        distances = New Single(_rowCount, _rowCount) {}
        For k = 1 To _rowCount
            For o = 1 To _rowCount
                distances(k, o) = 9999999
            Next
        Next
        For k = 1 To _rowCount
            For o = 1 To _rowCount
                If k = o Then
                    distances(k, o) = 0
                ElseIf Geometry.UiDefaults.Slots(k, o) > 0 Then
                    distances(k, o) = Geometry.UiDefaults.Slots(k, o)
                End If
            Next
        Next
        ' This is Floyd–Warshall with n as the intermediate stop, and n must stay the outer loop
        ' for the result to be shortest paths. For example, with 1→2 = 4, 2→3 = 5 and no direct
        ' 1→3, the pass with n = 2 sets distances(1,3) to 9. Pairs that are still unreachable keep
        ' the sentinel, because any sum through the sentinel is larger.
        For n = 1 To _rowCount
            distances(n, n) = 0
            For k = 1 To _rowCount
                For o = 1 To _rowCount
                    If distances(k, o) > distances(k, n) + distances(n, o) Then
                        distances(k, o) = distances(k, n) + distances(n, o)
                    End If
                Next
            Next
        Next

        GetGrid1(Me).Rows.Count = 0
        line = ""
        ' The distance table is written as a title row and a header row of stop labels, then one
        ' row per stop, each built as one string with cells joined by the same separator.
        GetSystemGrid(Me).AddItem(CStr(ConvertIndexToValue(34730)))
        line = CStr(ConvertIndexToValue(34800))
        For n = 1 To _rowCount
            line = line & ConvertIndexToValue(5522) & Geometry.UiDefaults.LabelTexts(n)
        Next
        GetSystemGrid(Me).AddItem(line)
        For n = 1 To _rowCount
            line = Geometry.UiDefaults.LabelTexts(n)
            For o = 1 To _rowCount
                ' Values below 999999 are printed; pairs that still hold the sentinel are left as
                ' empty cells.
                If distances(n, o) < 999999.0 Then
                    line = line & ConvertIndexToValue(5522) & distances(n, o).ToString(CStr(ConvertIndexToValue(33018)))
                Else
                    line = line & ConvertIndexToValue(5522)
                End If
            Next
            GetSystemGrid(Me).AddItem(line)
        Next

        ' One route is seeded per index 1..MaxIndex except the depot, each holding a single stop
        ' that is both its first and last stop. colorIndex counts the depot slot too, so a route's
        ' palette colour is tied to its stop number: with depot 3, the stops get colours 1, 2, 4
        ' and so on. demands(k) is read for every k, so MaxIndex must not exceed _rowCount.
        _customers = New List(Of VrpModel.Customer)
        colorIndex = 0
        For k = 1 To Geometry.UiDefaults.MaxIndex
            colorIndex = colorIndex + 1
            If k <> _customerCount Then
                Dim stops As New List(Of Integer)
                stops.Add(k)
                Dim route As New VrpModel.Customer With {.PaletteIndex = colorIndex, .Stops = stops, .FirstStop = k, .LastStop = k, .Load = demands(k)}
                _customers.Add(route)
            End If
        Next
        BuildSavingsRoutes()

        ' For each ordered pair of distinct non-depot stops, the saving is d(k,depot) + d(depot,o)
        ' − d(k,o). For example, d(1,D) = 5, d(D,2) = 6 and d(1,2) = 4 give 7. Only positive
        ' savings enter the list and the matrix, so other cells stay 0. Both (k,o) and (o,k) are
        ' listed, because distances may differ by direction.
        savingsMatrix = New Double(_rowCount, _rowCount) {}
        savings = New List(Of Routing.CellValue)
        For k = 1 To Geometry.UiDefaults.MaxIndex
            If k <> _customerCount Then
                For o = 1 To Geometry.UiDefaults.MaxIndex
                    If o <> _customerCount Then
                        If k <> o Then
                            saving = distances(k, _customerCount) + distances(_customerCount, o) - distances(k, o)
                            If saving > 0 Then
                                Dim item As New Routing.CellValue With {.FromIndex = k, .ToIndex = o, .Saving = saving}
                                savings.Add(item)
                                If saving > 0 Then
                                    savingsMatrix(k, o) = saving
                                Else
                                    savingsMatrix(k, o) = 0
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        Next
        ' The list is sorted by falling saving, so savings(0) is always the next pair to try.
        ' List.Sort is not stable, so tied savings come out in no fixed order.
        savings.Sort(Function(a, b) b.Saving.CompareTo(a.Saving))

        GetGrid2(Me).Rows.Count = 0
        GetGrid2(Me).Cols.Count = 4
        GetGrid2(Me).Cols(0).StarWidth = ConvertIndexToValue(34664)
        GetGrid2(Me).Cols(1).StarWidth = ConvertIndexToValue(5354)
        GetGrid2(Me).Cols(2).StarWidth = ConvertIndexToValue(5354)
        GetGrid2(Me).Cols(3).StarWidth = ConvertIndexToValue(5354)
        GetGrid2(Me).Cols(0).TextAlign = TextAlignEnum.LeftCenter
        GetGrid2(Me).Cols(1).TextAlign = TextAlignEnum.LeftCenter
        GetGrid2(Me).Cols(2).TextAlign = TextAlignEnum.LeftCenter
        GetGrid2(Me).Cols(3).TextAlign = TextAlignEnum.LeftCenter
        GetGrid2(Me).Rows.Count = 0
        ' Grid2 gets a header row, and the whole row is given the accent colour.
        line = CStr(ConvertIndexToValue(34816))
        GetGrid2(Me).AddItem(line)
        headerRange = GetGrid2(Me).GetCellRange(GetGrid2(Me).Rows.Count - 1, 0, GetGrid2(Me).Rows.Count - 1, GetGrid2(Me).Cols.Count - 1)
        headerRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
        headerRange.StyleNew.ForeColor = Color.Black

        ' At this point every route holds one stop, so its cost is the round trip d(depot,s) +
        ' d(s,depot), for example 5 + 6 = 11. Only stops(0) is used.
        For Each route As VrpModel.Customer In _customers
            routeCost = 0
            Dim stops As List(Of Integer) = route.Stops
            Dim stopList As String = stops(0).ToString()
            For o = 1 To stops.Count - 1
                stopList = stopList & ConvertIndexToValue(33012) & stops(o).ToString()
            Next
            routeCost = distances(_customerCount, stops(0)) + distances(stops(0), _customerCount)
            totalCost += routeCost
            line = _customerCount.ToString() & CStr(ConvertIndexToValue(2414)) & stopList & CStr(ConvertIndexToValue(2414)) & _customerCount.ToString() & CStr(ConvertIndexToValue(34870)) & route.Load.ToString() & CStr(ConvertIndexToValue(34892)) & routeCost.ToString(CStr(ConvertIndexToValue(33018)))
            GetGrid2(Me).AddItem(line)
        Next
        line = ConvertIndexToValue(34922) & totalCost.ToString(CStr(ConvertIndexToValue(6572)))
        GetGrid2(Me).AddItem(line)

        ' Grid1 layout: row 0 is a coloured title, row 1 holds the column labels and each later
        ' row is one non-depot stop. The depot is left out of both axes, and the diagonal gets a
        ' fixed placeholder string.
        GetGrid1(Me).Cols.Count = _rowCount + 1
        GetGrid1(Me).AddItem(CStr(ConvertIndexToValue(34958)))
        With CType(GetGrid1(Me), C1FlexGrid)
            With .GetCellRange(0, 0, 0, .Cols.Count - 1)
                .StyleNew.ForeColor = Color.Blue
                .StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            End With
        End With
        line = ""
        For o = 1 To _rowCount
            If o <> _customerCount Then
                line = line & ConvertIndexToValue(5522) & Geometry.UiDefaults.LabelTexts(o)
            End If
        Next
        GetGrid1(Me).AddItem(line)
        line = ""
        For n = 1 To _rowCount
            If n <> _customerCount Then
                line = Geometry.UiDefaults.LabelTexts(n)
                For o = 1 To _rowCount
                    If o <> _customerCount Then
                        If n = o Then
                            line = line & ConvertIndexToValue(34974)
                        Else
                            line = line & ConvertIndexToValue(5522) & savingsMatrix(n, o).ToString(CStr(ConvertIndexToValue(33018)))
                        End If
                    End If
                Next
                GetGrid1(Me).AddItem(line)
            End If
        Next
        ' The best pair is marked only when there is one: with no positive saving the list is
        ' empty, the loop below does not run, and every customer keeps a trip of its own.
        If savings.Count > 0 Then
            ' Stop numbers are mapped to grid cells. Rows are shifted by the title and header rows
            ' and by the missing depot row, and columns by the missing depot column. With depot 3,
            ' the pair (4,2) lands on row 4, column 2, and the pair (1,5) on row 2, column 4.
            k = savings(0).FromIndex
            o = savings(0).ToIndex
            If k < _customerCount Then k = k + 1
            If o >= _customerCount Then
                o = o - 1
            Else
                o = o
            End If
            selRange = GetGrid1(Me).GetCellRange(k, o)
            selRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            selRange.StyleNew.ForeColor = Color.Red
        End If

        iteration = 0
        ' Each pass takes the top saving and either merges two routes or drops the pair.
        Do While savings.Count > 0
            iteration = iteration + 1
            ' The pair (From, To) can only join two routes if From and To are route ends. The four
            ' branches try these cases in turn: From is the last stop and To is the first; both
            ' are first stops, so the first route is reversed; both are last stops, so the second
            ' route is reversed; and From is the first stop and To the last, so both are reversed.
            With savings(0)
                FirstKey = .FromIndex
                SecondKey = .ToIndex
            End With
            Try
                ' Find returns the first matching route or Nothing. A later case is tried only
                ' when a route of the current case is missing. If both routes are found but are
                ' the same route, or their loads together exceed _exportLevel, the pair is dropped
                ' without trying the other cases.
                firstRoute = _customers.Find(Function(c) c.LastStop = FirstKey)
                secondRoute = _customers.Find(Function(c) c.FirstStop = SecondKey)
                If firstRoute IsNot Nothing And secondRoute IsNot Nothing Then
                    If Not firstRoute.Equals(secondRoute) Then
                        If firstRoute.Load + secondRoute.Load > _exportLevel Then
                            If _isLoaded Then
                                ' When _isLoaded is set, a method on Grid2 is invoked by late
                                ' binding with the method name taken from a resource string. It is
                                ' passed the rejected pair and _chartTitle.
                                CallByName(GetGrid2(Me), CStr(ConvertIndexToValue(34982)), CallType.Method, ConvertIndexToValue(35000) & FirstKey.ToString() & ConvertIndexToValue(35012) & SecondKey.ToString() & ConvertIndexToValue(2248) & _chartTitle)
                            End If
                        Else
                            ' Routes are joined end to start, so the merged route runs from the
                            ' first route's first stop to the second route's last stop.
                            newFirst = firstRoute.FirstStop
                            newLast = secondRoute.LastStop
                            GoTo MergeRoutes
                        End If
                    End If
                Else
                    firstRoute = _customers.Find(Function(c) c.FirstStop = FirstKey)
                    secondRoute = _customers.Find(Function(c) c.FirstStop = SecondKey)
                    If firstRoute IsNot Nothing And secondRoute IsNot Nothing Then
                        If Not firstRoute.Equals(secondRoute) Then
                            If firstRoute.Load + secondRoute.Load > _exportLevel Then
                                If _isLoaded Then
                                    CallByName(GetGrid2(Me), CStr(ConvertIndexToValue(34982)), CallType.Method, ConvertIndexToValue(35000) & FirstKey.ToString() & ConvertIndexToValue(35012) & SecondKey.ToString() & ConvertIndexToValue(2248) & _chartTitle)
                                End If
                            Else
                                ' Reversing the first route moves FirstKey to its end. For
                                ' example, [2,5] and [7,1] with the pair (2,7) become [5,2] +
                                ' [7,1], with ends 5 and 1.
                                newFirst = firstRoute.LastStop
                                reversedStops = New List(Of Integer)
                                For k = firstRoute.Stops.Count - 1 To 0 Step -1
                                    reversedStops.Add(firstRoute.Stops(k))
                                Next
                                firstRoute.Stops = reversedStops
                                newLast = secondRoute.LastStop
                                GoTo MergeRoutes
                            End If
                        End If
                    Else
                        firstRoute = _customers.Find(Function(c) c.LastStop = FirstKey)
                        secondRoute = _customers.Find(Function(c) c.LastStop = SecondKey)
                        If firstRoute IsNot Nothing And secondRoute IsNot Nothing Then
                            If Not firstRoute.Equals(secondRoute) Then
                                If firstRoute.Load + secondRoute.Load > _exportLevel Then
                                    If _isLoaded Then
                                        CallByName(GetGrid2(Me), CStr(ConvertIndexToValue(34982)), CallType.Method, ConvertIndexToValue(35000) & FirstKey.ToString() & ConvertIndexToValue(35012) & SecondKey.ToString() & ConvertIndexToValue(2248) & _chartTitle)
                                    End If
                                Else
                                    ' Reversing the second route moves SecondKey to its front. For
                                    ' example, [4,2] and [3,6] with the pair (2,6) become
                                    ' [4,2,6,3], with ends 4 and 3.
                                    newFirst = firstRoute.FirstStop
                                    newLast = secondRoute.FirstStop
                                    reversedStops = New List(Of Integer)
                                    For k = secondRoute.Stops.Count - 1 To 0 Step -1
                                        reversedStops.Add(secondRoute.Stops(k))
                                    Next
                                    secondRoute.Stops = reversedStops
                                    GoTo MergeRoutes
                                End If
                            End If
                        Else
                            firstRoute = _customers.Find(Function(c) c.FirstStop = FirstKey)
                            secondRoute = _customers.Find(Function(c) c.LastStop = SecondKey)
                            If firstRoute IsNot Nothing And secondRoute IsNot Nothing Then
                                If Not firstRoute.Equals(secondRoute) Then
                                    If firstRoute.Load + secondRoute.Load > _exportLevel Then
                                        If _isLoaded Then
                                            CallByName(GetGrid2(Me), CStr(ConvertIndexToValue(34982)), CallType.Method, ConvertIndexToValue(35000) & FirstKey.ToString() & ConvertIndexToValue(35012) & SecondKey.ToString() & ConvertIndexToValue(2248) & _chartTitle)
                                        End If
                                    Else
                                        ' Both routes are reversed. For example, [2,5] and [7,1]
                                        ' with the pair (2,1) become [5,2] + [1,7], with ends 5
                                        ' and 7.
                                        newFirst = firstRoute.LastStop
                                        newLast = secondRoute.FirstStop
                                        reversedStops = New List(Of Integer)
                                        For k = firstRoute.Stops.Count - 1 To 0 Step -1
                                            reversedStops.Add(firstRoute.Stops(k))
                                        Next
                                        firstRoute.Stops = reversedStops
                                        reversedStops = New List(Of Integer)
                                        For k = secondRoute.Stops.Count - 1 To 0 Step -1
                                            reversedStops.Add(secondRoute.Stops(k))
                                        Next
                                        secondRoute.Stops = reversedStops
                                        GoTo MergeRoutes
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' No merge was made, so the pair is dropped. If the very next entry is the same
                ' pair in reverse, it is dropped as well, because it would join the same two ends.
                ' Only the immediately following entry is checked. When the removal empties the
                ' list, reading savings(0) throws and the Catch ends the loop.
                _isReady = False
                If savings.Count <> 0 Then
                    savings.RemoveAt(0)
                    nextSaving = savings(0)
                    If nextSaving.FromIndex = SecondKey And nextSaving.ToIndex = FirstKey Then
                        savings.RemoveAt(0)
                    End If
                Else
                    Exit Do
                End If
            Catch ex As Exception
                Exit Do
            End Try
            ' Skips the merge block and goes straight to refreshing the grids.
            GoTo UpdateGrids

MergeRoutes:
            ' The pair being merged is stored in shared fields before BuildSavingsRoutes runs, so
            ' that method sees the current step.
            _currentIteration = savings(0).FromIndex
            _endIndex = savings(0).ToIndex
            BuildSavingsRoutes()
            ' The step dialog appears on every merge. It shows the pair and its saving near the
            ' button panel. OK continues the run; any other result leaves the handler at once,
            ' with the routes merged so far still in _customers.
            _isReady = True
            If _isReady Then
                loginForm = New LoginForm1
                loginForm.StartPosition = FormStartPosition.Manual
                loginForm.Location = New Point(GetNpTextBox(Me).Left, GetTableLayoutPanel2(Me).Top + GetButton1(Me).Top)
                loginForm.Text = Localization.SharedState.StepCaption & ConvertIndexToValue(2248) & iteration.ToString()
                ' The label is filled inside an empty Try, so a failure here does not stop the
                ' step.
                Try
                    GetLoginLabel(loginForm).Text = CStr(ConvertIndexToValue(35028)) & savings(0).FromIndex.ToString() & CStr(ConvertIndexToValue(5734)) & savings(0).ToIndex.ToString() & CStr(ConvertIndexToValue(35082)) & savings(0).Saving.ToString(CStr(ConvertIndexToValue(6572)))
                Catch ex As Exception
                End Try
                If loginForm.ShowDialog(Me) = DialogResult.OK Then
                    Helpers.FlexGridHelpers.IsActive = True
                Else
                    Helpers.FlexGridHelpers.IsActive = False
                End If
                loginForm.Dispose()
                If Not Helpers.FlexGridHelpers.IsActive Then
                    Exit Sub
                End If
                GetGrid2(Me).Rows.Count = 0
            End If
            ' When _isDirty is set, a highlighted line naming the pair is added, followed by the
            ' stop lists of both routes as they stand before the join.
            If _isDirty Then
                GetGrid2(Me).AddItem("")
                GetGrid2(Me).AddItem(CStr(ConvertIndexToValue(35092)) & FirstKey.ToString() & CStr(ConvertIndexToValue(5734)) & SecondKey.ToString() & CStr(ConvertIndexToValue(5740)))
                selRange = GetGrid2(Me).GetCellRange(GetGrid2(Me).Rows.Count - 1, 0, GetGrid2(Me).Rows.Count - 1, GetGrid2(Me).Cols.Count - 1)
                selRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                selRange.StyleNew.ForeColor = Color.Black
                GetGrid2(Me).AddItem(CStr(ConvertIndexToValue(35164)) & WriteListe(firstRoute.Stops))
                GetGrid2(Me).AddItem(CStr(ConvertIndexToValue(35192)) & WriteListe(secondRoute.Stops))
            End If
            ' The used pair is removed, together with its reverse if that comes right after it.
            savings.RemoveAt(0)
            If savings.Count > 0 Then
                nextSaving = savings(0)
                If nextSaving.FromIndex = SecondKey And nextSaving.ToIndex = FirstKey Then
                    savings.RemoveAt(0)
                End If
            End If
            ' The merged stop list is firstRoute.Stops itself, extended with the second route's
            ' stops. The new route keeps the first route's colour and adds the two loads. Both old
            ' routes are removed and the merged one goes to the end of _customers, so the list
            ' order changes with each merge.
            If Not firstRoute.Equals(secondRoute) Then
                mergedStops = firstRoute.Stops
                mergedStops.AddRange(secondRoute.Stops)
                Dim mergedLoad As Double = firstRoute.Load + secondRoute.Load
                Dim merged As New VrpModel.Customer With {.PaletteIndex = firstRoute.PaletteIndex, .FirstStop = newFirst, .LastStop = newLast, .Stops = mergedStops, .Load = mergedLoad}
                _customers.Remove(firstRoute)
                _customers.Remove(secondRoute)
                _customers.Add(merged)
                GetGrid2(Me).AddItem(CStr(ConvertIndexToValue(35220)) & newFirst.ToString() & CStr(ConvertIndexToValue(35258)) & newLast.ToString())
            End If
            GetGrid2(Me).AddItem("")
            GetGrid2(Me).AddItem(CStr(ConvertIndexToValue(35276)))
            colorIndex = 0
            totalCost = 0
            ' Each route's cost is the path depot → stops in order → depot. For example, with
            ' depot 3 and stops [1,2], the cost is d(3,1) + d(1,2) + d(2,3).
            For Each route As VrpModel.Customer In _customers
                colorIndex = route.PaletteIndex
                Dim stops As List(Of Integer) = route.Stops
                routeCost = 0
                Dim previousStop As Integer = _customerCount
                For Each stopNo As Integer In stops
                    routeCost += distances(previousStop, stopNo)
                    previousStop = stopNo
                Next
                routeCost += distances(previousStop, _customerCount)
                totalCost += routeCost
                Dim routeText As String = _customerCount.ToString() & ConvertIndexToValue(2414) & stops(0).ToString()
                For o = 1 To stops.Count - 1
                    routeText = routeText & ConvertIndexToValue(2414) & stops(o).ToString()
                Next
                routeText = routeText & ConvertIndexToValue(2414) & _customerCount.ToString()
                routeText = routeText & CStr(ConvertIndexToValue(34870)) & route.Load.ToString() & CStr(ConvertIndexToValue(34892)) & routeCost.ToString(CStr(ConvertIndexToValue(33018)))
                line = routeText
                GetGrid2(Me).AddItem(line)
                ' Only the first cell is coloured: routes with one stop are shown in blue, merged
                ' routes in their palette colour.
                selRange = GetGrid2(Me).GetCellRange(GetGrid2(Me).Rows.Count - 1, 0)
                If stops.Count = 1 Then
                    selRange.StyleNew.ForeColor = Color.Blue
                Else
                    selRange.StyleNew.ForeColor = Helpers.FlexGridHelpers.Palette(colorIndex)
                End If
            Next
            line = ConvertIndexToValue(34922) & totalCost.ToString(CStr(ConvertIndexToValue(6572)))
            GetGrid2(Me).AddItem(line)

UpdateGrids:
            ' The savings matrix is rebuilt from the pairs still in the list, so cells for pairs
            ' already used or dropped show 0. Setting Rows.Count to 2 keeps the title and header
            ' rows and discards the stop rows before they are added again.
            If iteration <> 0 Then
                GetGrid1(Me).BeginUpdate()
                savingsMatrix = New Double(_rowCount, _rowCount) {}
                GetGrid1(Me).Rows.Count = 2
                For Each item As Routing.CellValue In savings
                    k = item.FromIndex
                    o = item.ToIndex
                    savingsMatrix(k, o) = item.Saving
                Next
                For n = 1 To _rowCount
                    If n <> _customerCount Then
                        line = Geometry.UiDefaults.LabelTexts(n)
                        For o = 1 To _rowCount
                            If o <> _customerCount Then
                                If n = o Then
                                    line = line & ConvertIndexToValue(34974)
                                Else
                                    line = line & ConvertIndexToValue(5522) & savingsMatrix(n, o).ToString(CStr(ConvertIndexToValue(33018)))
                                End If
                            End If
                        Next
                        GetGrid1(Me).AddItem(line)
                    End If
                Next
                ' The next pair is highlighted with the same row and column shift as in the first
                ' build.
                If savings.Count > 0 Then
                    k = savings(0).FromIndex
                    o = savings(0).ToIndex
                    If k < _customerCount Then k = k + 1
                    If o >= _customerCount Then
                        o = o - 1
                    Else
                        o = o
                    End If
                    selRange = GetGrid1(Me).GetCellRange(k, o)
                    selRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                    selRange.StyleNew.ForeColor = Color.Blue
                End If
                ' Grid1 is scrolled toward the highlighted column, and Grid2 to its last row so
                ' the newest results are in view.
                GetGrid1(Me).LeftCol = o
                GetGrid2(Me).TopRow = GetGrid2(Me).Rows.Count
                GetGrid1(Me).EndUpdate()
            Else
                ' The grid is rebuilt with the same title, header and stop rows as in the first
                ' build of Grid1.
                GetGrid1(Me).Cols.Count = _rowCount + 1
                GetGrid1(Me).AddItem(CStr(ConvertIndexToValue(34958)))
                line = ""
                For o = 1 To _rowCount
                    If o <> _customerCount Then
                        line = line & ConvertIndexToValue(5522) & Geometry.UiDefaults.LabelTexts(o)
                    End If
                Next
                GetGrid1(Me).AddItem(line)
                line = ""
                For n = 1 To _rowCount
                    If n <> _customerCount Then
                        line = Geometry.UiDefaults.LabelTexts(n)
                        For o = 1 To _rowCount
                            If o <> _customerCount Then
                                If n = o Then
                                    line = line & ConvertIndexToValue(34974)
                                Else
                                    line = line & ConvertIndexToValue(5522) & savingsMatrix(n, o).ToString(CStr(ConvertIndexToValue(33018)))
                                End If
                            End If
                        Next
                        GetGrid1(Me).AddItem(line)
                    End If
                Next
            End If
        Loop

        ' After the loop, Grid2 is cleared and the final routes are listed, and the first three
        ' title cells of Grid1 are blanked.
        GetGrid2(Me).Rows.Count = 0
        GetGrid2(Me).AddItem(CStr(ConvertIndexToValue(35310)))
        GetGrid1(Me)(0, 1) = ""
        GetGrid1(Me)(0, 2) = ""
        GetGrid1(Me)(0, 3) = ""
        colorIndex = 0
        totalCost = 0
        ' Costs are computed with the same depot → stops → depot walk used after each merge.
        For Each route As VrpModel.Customer In _customers
            colorIndex = route.PaletteIndex
            Dim stops As List(Of Integer) = route.Stops
            routeCost = 0
            Dim previousStop As Integer = _customerCount
            For Each stopNo As Integer In stops
                routeCost += distances(previousStop, stopNo)
                previousStop = stopNo
            Next
            routeCost += distances(previousStop, _customerCount)
            totalCost += routeCost
            Dim routeText As String = _customerCount.ToString() & ConvertIndexToValue(2414) & stops(0).ToString()
            For o = 1 To stops.Count - 1
                routeText = routeText & ConvertIndexToValue(2414) & stops(o).ToString()
            Next
            routeText = routeText & ConvertIndexToValue(2414) & _customerCount.ToString()
            routeText = routeText & CStr(ConvertIndexToValue(34870)) & route.Load.ToString() & CStr(ConvertIndexToValue(34892)) & routeCost.ToString(CStr(ConvertIndexToValue(33018)))
            line = routeText
            GetGrid2(Me).AddItem(line)
            selRange = GetGrid2(Me).GetCellRange(GetGrid2(Me).Rows.Count - 1, 0)
            If stops.Count = 1 Then
                selRange.StyleNew.ForeColor = Color.Blue
            Else
                selRange.StyleNew.ForeColor = Helpers.FlexGridHelpers.Palette(colorIndex)
            End If
        Next
        line = ConvertIndexToValue(34922) & totalCost.ToString(CStr(ConvertIndexToValue(5492)))
        GetGrid2(Me).AddItem(line)
        ' BuildSavingsRoutes runs one last time with the final routes.
        BuildSavingsRoutes()
    End Sub

End Class

End Namespace
