' Builds a travelling-salesman tour with an insertion heuristic, logs every step into the list
' grid, and lets the user edit the cost matrix in the system grid. Solve starts a one-city tour at
' Rounds and keeps the tour as a successor array in Parents. It repeatedly picks an unvisited city
' by its MinCosts entry, splices it in where it adds the least cost, and finally writes the
' visiting order into Path. Edits in the system grid write straight into Distances, which Solve
' reads. Resize and splitter events rebuild the graph, and the context-menu handlers act on
' whichever grid opened the menu.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer

Namespace PMT
    Partial Public Class TspForm
        Inherits System.Windows.Forms.Form

#Region "Deklaration"


#End Region

#Region "TspForm"
        ''' <summary>
        ''' Runs CityCount-1 insertion rounds; after round k the tour holds k+1 cities, and
        ''' TotalCost is the cost of that closed tour.
        ''' </summary>
        Private Sub Solve()
            Dim bestCost, infinity, minIncrease, increase As Long
            Dim nextCity, current, successor, insertAfter, insertBefore, city, stepIndex As Integer
            Dim line As String
            Dim edgeCost As Object

            ' Keeps only the first row, so each run replaces the previous log.
            GetListGrid(Me).Rows.Count = 1
            infinity = 999999
            TotalCost = 0
            ' A Parents value of 0 marks a city as not yet in the tour, so city numbers must start
            ' at 1; the start city points to itself, forming a one-city loop.
            For Iteration = 1 To CityCount
                Parents(Iteration) = 0
            Next
            Parents(Rounds) = Rounds
            ' MinCosts holds each unvisited city's cheapest known link to the tour, seeded with
            ' its distance from the start city.
            For Iteration = 1 To CityCount
                MinCosts(Iteration) = Distances(Rounds, Iteration)
            Next
            TotalCost = 0
            For Iteration = 1 To CityCount - 1
                ' CurrentStep 0 selects the unvisited city with the smallest MinCosts (nearest
                ' insertion); -1 starts from minus infinity and keeps the largest (farthest
                ' insertion).
                If CurrentStep = -1 Then
                    bestCost = -infinity
                Else
                    bestCost = infinity
                End If
                For Candidate = 1 To CityCount
                    If Parents(Candidate) = 0 Then
                        If CurrentStep = 0 Then
                            If MinCosts(Candidate) < bestCost Then
                                bestCost = MinCosts(Candidate)
                                nextCity = Candidate
                            End If
                        Else
                            If MinCosts(Candidate) > bestCost Then
                                bestCost = MinCosts(Candidate)
                                nextCity = Candidate
                            End If
                        End If
                    End If
                Next
                GetListGrid(Me).AddItem(GetResourceText(267164) & Iteration & GetResourceText(2656))
                If CurrentStep = 0 Then
                    GetListGrid(Me).AddItem(GetResourceText(301090) & nextCity & GetResourceText(301192) & bestCost)
                Else
                    GetListGrid(Me).AddItem(GetResourceText(301232) & nextCity & GetResourceText(301192) & bestCost)
                End If
                minIncrease = infinity
                current = Rounds
                GetListGrid(Me).AddItem(GetResourceText(301340) & nextCity & GetResourceText(301392))
                ' The tour currently has Iteration cities and therefore Iteration edges, so this
                ' walks each edge current→successor exactly once.
                For Candidate = 1 To Iteration
                    successor = Parents(current)
                    line = GetResourceText(301412) & current & GetResourceText(301422) & nextCity & GetResourceText(301436) & successor
                    line = line & GetResourceText(301450) & Distances(current, nextCity) & GetResourceText(50796) & Distances(nextCity, successor) & GetResourceText(33012) & Distances(current, successor)
                    ' Cost of splicing nextCity into this edge; for example, with d(1,3)=5,
                    ' d(3,1)=7 and d(1,1)=0, the first round's self-loop at city 1 gives 5+7-0=12.
                    increase = Distances(current, nextCity) + Distances(nextCity, successor) - Distances(current, successor)
                    line = line & GetResourceText(44742) & increase
                    GetListGrid(Me).AddItem(line)
                    ' Strict less-than keeps the first cheapest edge found when several tie.
                    If increase < minIncrease Then
                        minIncrease = increase
                        insertAfter = current
                        insertBefore = successor
                    End If
                    current = successor
                Next
                ' Splices nextCity between insertAfter and insertBefore; nextCity is not yet in
                ' the tour, so the two assignments cannot overwrite each other.
                Parents(nextCity) = insertBefore
                Parents(insertAfter) = nextCity
                ' Adding the chosen increase keeps TotalCost equal to the length of the current
                ' closed tour.
                TotalCost = TotalCost + minIncrease
                GetListGrid(Me).AddItem(GetResourceText(301472))
                line = ""
                For Candidate = 1 To CityCount
                    If Parents(Candidate) = 0 Then
                        ' Uses the cheaper of the two directions, so an asymmetric matrix still
                        ' gives one link cost per city.
                        If Distances(nextCity, Candidate) < Distances(Candidate, nextCity) Then
                            edgeCost = Distances(nextCity, Candidate)
                        Else
                            edgeCost = Distances(Candidate, nextCity)
                        End If
                        ' Only lowers MinCosts, so each value stays the minimum over all cities
                        ' inserted so far.
                        If edgeCost < MinCosts(Candidate) Then
                            MinCosts(Candidate) = CInt(edgeCost)
                        End If
                        line = line & Candidate & GetResourceText(2414) & MinCosts(Candidate) & GetResourceText(19306)
                    Else
                        line = line & Candidate & GetResourceText(301600)
                    End If
                Next
                GetListGrid(Me).AddItem(line)
                GetListGrid(Me).AddItem(GetResourceText(301614) & Format(TotalCost, ""))
                ' Follows Iteration successors from the start city, which visits every other city
                ' in the tour; the start city is then appended to close the loop.
                city = Rounds
                line = CStr(city)
                For stepIndex = 1 To Iteration
                    city = Parents(city)
                    line = line & GetResourceText(301714) & city
                Next
                line = line & GetResourceText(301714) & Rounds
                GetListGrid(Me).AddItem(line)
            Next
            ' Unrolls the finished successor list into Path, beginning with the start city.
            current = Rounds
            For Iteration = 1 To CityCount
                Path(Iteration) = current
                current = Parents(current)
            Next
        End Sub

#End Region

#Region "Form_Size"
        Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
            BuildGraph()
        End Sub

        Private Sub OnValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles SystemGrid.ValidateEdit
            ' Only cells inside the CityCount matrix are checked; row 0 and column 0 pass the
            ' check but are never stored.
            If e.Col <= CityCount And e.Row <= CityCount Then
                SetControlError(GetErrorProvider1(Me), GetSystemGrid(Me), "")
                Try
                    Dim value As Single = CSng(GetSystemGrid(Me).Editor.Text)
                    ' Negative numbers leave the edit in place but do not change Distances.
                    If value >= 0 Then
                        If e.Col > 0 And e.Row > 0 Then
                            ' Row is the origin city and column the destination; CInt rounds
                            ' fractional input to the nearest whole number.
                            Distances(e.Row, e.Col) = CInt(value)
                        End If
                    End If
                Catch ex As Exception
                    'Wenn Eingabe falsch ist, Eingabe verwerfen.
                    SetControlError(GetErrorProvider1(Me), GetSystemGrid(Me), Global.Localization.SharedState.OkOnly2)
                    ' Clears the editor and cancels the edit, so the cell keeps its old value.
                    GetSystemGrid(Me).Editor.Text = ""
                    e.Cancel = True
                End Try
            Else
                ' Edits outside the matrix are blanked and not stored.
                GetSystemGrid(Me).Editor.Text = ""
            End If
        End Sub

        Private Sub AdjustGridColumnWidth(sender As Object, e As EventArgs) Handles MyBase.Resize
            With CType(GetListGrid(Me), C1FlexGrid)
                ' Stretches the single log column to the grid's full visible width.
                .Cols(0).Width = .ClientSize.Width
            End With
            BuildGraph()
        End Sub

        Private Sub OnRefreshGraph(sender As Object, e As EventArgs)
            BuildGraph()
        End Sub

#End Region

#Region "TspForm.ctx"

        Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelSaveMenuItem.Click
            SaveGridAsExcel(CType(GetContextMenuStrip(Me).SourceControl, C1FlexGrid), GetResourceText(2540))
        End Sub

        Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles PrintMenuItem.Click
            PrintGrid(CType(GetContextMenuStrip(Me).SourceControl, C1FlexGrid), GetResourceText(2540))
        End Sub

        Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles CopyMenuItem.Click
            Dim rowCount, colCount As Integer
            ' Selects which grid's size to copy by comparing the menu's source control name with
            ' resource text; if neither matches, both counts stay 0.
            If GetContextMenuStrip(Me).SourceControl.Name = GetResourceText(32454) Then
                rowCount = GetListGrid(Me).Rows.Count
                colCount = GetListGrid(Me).Cols.Count
            ElseIf GetContextMenuStrip(Me).SourceControl.Name = GetResourceText(1318) Then
                rowCount = GetSystemGrid(Me).Rows.Count
                colCount = GetSystemGrid(Me).Cols.Count
            End If
            ' Passes the grid's whole row and column count so the full grid is copied.
            ApplyGridRange(CType(GetContextMenuStrip(Me).SourceControl, C1FlexGrid), rowCount, colCount)
        End Sub

        Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TexClipboardMenuItem.Click
            Dim rowCount, colCount As Integer
            If GetContextMenuStrip(Me).SourceControl.Name = GetResourceText(32454) Then
                rowCount = GetListGrid(Me).Rows.Count
                colCount = GetListGrid(Me).Cols.Count
            ElseIf GetContextMenuStrip(Me).SourceControl.Name = GetResourceText(1318) Then
                rowCount = GetSystemGrid(Me).Rows.Count
                colCount = GetSystemGrid(Me).Cols.Count
            End If
            ' Same grid selection as the plain copy, but the grid is handed to CopyGridAsTex.
            CopyGridAsTex(CType(GetContextMenuStrip(Me).SourceControl, C1FlexGrid), rowCount, colCount)
        End Sub

#End Region

#Region "TspForm.ribb"

        Public Sub afChartSpeichern()
            afsaveImageAs()
        End Sub

#End Region

    End Class
End Namespace
