' Handles Button1 as a two-state control whose mode is chosen by comparing its caption with
' resource text. In the reset state it clears the chart and report list, restyles the input grid
' glsys, and copies its numbers into _cellValues and ValueList. In the compute state it reads the
' grid again and checks that the sequence column forms a full permutation. It then walks the
' positions in that order, column by column, splitting each value into an excess (_matrixB) and a
' carry-over (backlog), and writes the results to List1. Finally it either hands off to
' ClusterRows or draws column ActiveTabIndex on FlexChart1 as a profile line, excess segments and
' a threshold line.
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart

Namespace PMT
    Partial Public Class MainForm3
        Inherits Form

        Private Sub RunChartReport(sender As Object, e As EventArgs) Handles Button1.Click
            Dim index, row, position, col As Integer
            ' Carry-over per sequence position (first index, 1 to _rowCount + 1) and column
            ' (second index). The bounds mean _rowCount may be at most 19 and _columnCount2 at
            ' most 10, or the later writes go out of range.
            Dim backlog(20, 10) As Single
            Dim line As String
            Dim pointCount As Integer
            Dim maxValue As Single
            Dim buttonText As String
            Dim gridSys As C1FlexGrid
            Dim gridList As C1FlexGrid
            Dim delta As Single
            Dim assigned() As Integer
            Dim colLabel As String
            Dim range As CellRange
            Dim chart As FlexChart
            Dim digits As Integer
            Dim maxX As Double
            Dim lineSeries As Object
            Dim xValues(), yValues() As Double
            Dim seriesCount As Integer
            Dim limitSeries As Object
            Dim limitX(), limitY() As Double
            Dim barSeries As Object
            Dim barX(), barY() As Double
            Dim labels() As String
            Dim lastLabel As Integer

            maxValue = 0

            ' A _selectedIndex of -1 marks the grid as needing InitializeGrid. The reset branch
            ' sets it back to -1 at its end, so the next click initializes again.
            If _selectedIndex = -1 Then
                InitializeGrid()
                _selectedIndex = 0
                _stepCount = 0
            End If

            buttonText = Button1.Text

            ' The caption selects the branch. The reset branch switches it to the compute caption,
            ' and the compute branch leaves it unchanged, so later clicks keep recomputing.
            If buttonText = CStr(GetResourceText(51558)) Then
                Button1.Text = CStr(GetResourceText(32438))
                FlexChart1.Series.Clear()
                List1.Rows.Count = 0
                Nauf.Enabled = True
                Nmasch.Enabled = True
                ' Only styles are cleared; the cell text is kept and read back below.
                glsys.Clear(ClearFlags.Style)
                AutoSizeColumns(Nothing, Nothing)

                gridSys = glsys
                gridSys.Cols(0).TextAlign = TextAlignEnum.CenterCenter
                gridSys.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                For index = 1 To gridSys.Cols.Count - 1
                    gridSys.Cols(index).TextAlign = TextAlignEnum.CenterCenter
                    gridSys.Cols(index).TextAlignFixed = TextAlignEnum.CenterCenter
                Next
                gridSys = Nothing

                gridList = List1
                gridList.Cols(0).TextAlign = TextAlignEnum.CenterCenter
                gridList.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                For index = 1 To gridList.Cols.Count - 1
                    gridList.Cols(index).TextAlign = TextAlignEnum.CenterCenter
                    gridList.Cols(index).TextAlignFixed = TextAlignEnum.CenterCenter
                Next
                gridList = Nothing

                _stepCount = 0
                ' Header texts go into index 0 along the first dimension. The extra first index
                ' _columnCount2 + 1 is the sequence column that the compute branch reads.
                glsys(0, 0) = GetResourceText(98486)
                For index = 1 To _columnCount2
                    glsys(index, 0) = CStr(GetResourceText(98558)) & Format(index, "")
                Next
                glsys(_columnCount2 + 1, 0) = GetResourceText(98580)
                For index = 1 To _rowCount
                    glsys(0, index) = index.ToString()
                Next
                ' These conversions have no guard, so a blank or non-numeric cell raises an
                ' exception here, unlike in the compute branch. ValueList takes each column's
                ' threshold from the extra entry at _rowCount + 1.
                For index = 1 To _columnCount2
                    For row = 1 To _rowCount
                        _cellValues(index, row) = CSng(glsys(index, row))
                    Next
                    ValueList(index) = CSng(glsys(index, _rowCount + 1))
                Next

                _selectedIndex = -1
                Button1.Text = CStr(GetResourceText(32438))

            ElseIf buttonText = CStr(GetResourceText(32438)) Then
                ' Clears the results of any previous run; backlog is local, so each run starts
                ' with zero carry-over.
                Array.Clear(backlog, 0, backlog.Length)
                Array.Clear(_matrixB, 0, _matrixB.Length)
                Array.Clear(_efficiencyTable, 0, _efficiencyTable.Length)
                Array.Clear(_costMatrix, 0, _costMatrix.Length)
                ' CSng throws on non-numeric text. The value is subtracted at every position and
                ' also serves as the chart's x spacing per position.
                _scaleFactor = CSng(TxtTaktzeit.Text)

                For index = 1 To _columnCount2
                    For row = 1 To _rowCount
                        ' Blank or unconvertible cells count as 0, so a partly filled grid still
                        ' computes.
                        Try
                            If glsys(index, row) <> "" Then
                                _cellValues(index, row) = CSng(glsys(index, row))
                            Else
                                _cellValues(index, row) = 0
                            End If
                        Catch ex As Exception
                            _cellValues(index, row) = 0
                        End Try
                    Next
                    ' The threshold entry has no such guard and must be numeric.
                    ValueList(index) = CSng(glsys(index, _rowCount + 1))
                Next

                For index = 1 To _columnCount2
                    backlog(1, index) = 0
                Next

                ' _columnIndices maps a sequence position to a grid row: each row's index is
                ' stored at the position written in its sequence cell. Example: with _rowCount 3
                ' and entries 2, 3, 1 for rows 1 to 3, the result is _columnIndices(2)=1, (3)=2
                ' and (1)=3. A position above 20 throws.
                Array.Clear(_columnIndices, 0, _columnIndices.Length)
                assigned = New Integer(20) {}
                For index = 1 To _rowCount
                    position = CInt(glsys(_columnCount2 + 1, index))
                    _columnIndices(position) = index
                    assigned(position) = 1
                Next

                ' Duplicate entries leave some position unmarked, so the run stops with a message
                ' before any output. An entry of 0 or above _rowCount also leaves a gap here.
                For index = 1 To _rowCount
                    If assigned(index) = 0 Then
                        MsgBox(GetResourceText(98602), MsgBoxStyle.OkOnly)
                        Return
                    End If
                Next

                _runningTotal = 0
                ' When _hasPendingChanges is set, List1 keeps its existing column count.
                If Not _hasPendingChanges Then
                    List1.Cols.Count = _columnCount2 + 2
                End If

                ' The first report line lists the grid rows in sequence order, separated by
                ' resource text.
                line = Localization.SharedState.OrderPrefix & CStr(GetResourceText(2432))
                For index = 1 To _rowCount - 1
                    line = line & _columnIndices(index).ToString() & CStr(GetResourceText(2414))
                Next
                line = line & _columnIndices(_rowCount).ToString()
                List1.AddItem(line)

                line = Localization.SharedState.DetailPrefix & CStr(GetResourceText(98656))
                List1.AddItem(line)

                colLabel = ""
                ' Core pass. The excess _matrixB is whatever the carried-in value plus this row's
                ' cell exceeds the column threshold. The next carry-over is what remains above
                ' _scaleFactor after the excess is removed, floored at 0. Example: threshold 12,
                ' _scaleFactor 10, cells 15 then 5 give excess 3 and carry 2, then excess max(0,
                ' 2+5-12)=0 and carry max(0, 2+5-10)=0.
                For col = 1 To _columnCount2
                    For row = 1 To _rowCount
                        _matrixB(row, col) = 0
                        position = _columnIndices(row)
                        delta = backlog(row, col) + _cellValues(col, position) - ValueList(col)
                        _matrixB(row, col) = Math.Max(0F, delta)
                        If row = 1 Then
                            colLabel = col.ToString()
                        Else
                            colLabel = ""
                        End If
                        ' The column number appears only on the first position's line, so each
                        ' column's block reads as one group.
                        line = colLabel & CStr(GetResourceText(5522)) & row.ToString() & CStr(GetResourceText(19298)) & _columnIndices(row).ToString() & CStr(GetResourceText(98784)) & Format(_matrixB(row, col), CStr(GetResourceText(5492))) & CStr(GetResourceText(5522)) & Format(backlog(row, col), CStr(GetResourceText(5492)))
                        List1.AddItem(line)
                        delta = backlog(row, col) + _cellValues(col, position) - _scaleFactor - _matrixB(row, col)
                        backlog(row + 1, col) = Math.Max(0F, delta)
                        ' _runningTotal sums the excess over all columns and positions and is
                        ' printed below.
                        _runningTotal += _matrixB(row, col)
                    Next
                Next

                line = CStr(GetResourceText(98792)) & Format(_runningTotal, CStr(GetResourceText(5492)))
                List1.AddItem(line)
                line = CStr(GetResourceText(98810))
                List1.AddItem(line)

                ' Left-aligns the first three cells of the last added line, overriding the
                ' centered column alignment.
                range = List1.GetCellRange(List1.Rows.Count - 1, 0, List1.Rows.Count - 1, 2)
                range.StyleNew.TextAlign = TextAlignEnum.LeftCenter

                line = CStr(GetResourceText(98958))
                For col = 1 To _columnCount2
                    line = line & CStr(GetResourceText(5522)) & col.ToString()
                Next
                List1.AddItem(line)

                ' For each position, _efficiencyTable keeps the carry-in and _costMatrix keeps the
                ' value left after removing the excess. The list shows the part of that value
                ' above _scaleFactor, which is the carry to the next position.
                For row = 1 To _rowCount
                    line = row.ToString()
                    position = _columnIndices(row)
                    For col = 1 To _columnCount2
                        _efficiencyTable(row, col) = backlog(row, col)
                        position = _columnIndices(row)
                        delta = backlog(row, col) + _cellValues(col, position) - _matrixB(row, col)
                        _costMatrix(row, col) = delta
                        line = line & CStr(GetResourceText(5522)) & Math.Max(0F, _costMatrix(row, col) - _scaleFactor).ToString()
                    Next
                    List1.AddItem(line)
                Next

                ' Two points per position, plus a drop-to-zero point for each later position with
                ' no carry-in. The arrays below hold pointCount - 2 entries. Example: _rowCount 3
                ' with one zero carry-in gives pointCount 9 and 7 points.
                pointCount = (_rowCount + 1) * 2
                For row = 2 To _rowCount
                    If _efficiencyTable(row, ActiveTabIndex) = 0 Then
                        pointCount += 1
                    End If
                Next

                ' With pending changes, ClusterRows runs instead of the chart drawing.
                If _hasPendingChanges Then
                    ClusterRows()
                Else
                    chart = FlexChart1
                    chart.Series.Clear()
                    digits = 3
                    maxX = 0

                    lineSeries = New Series()
                    xValues = New Double(pointCount - 3) {}
                    yValues = New Double(pointCount - 3) {}
                    ' Points run in x order: the origin first, then the end of position 1 at its
                    ' cell value minus its excess.
                    xValues(0) = 0
                    yValues(0) = 0
                    position = _columnIndices(1)
                    xValues(1) = _cellValues(ActiveTabIndex, position) - _matrixB(1, ActiveTabIndex)
                    yValues(1) = _cellValues(ActiveTabIndex, position) - _matrixB(1, ActiveTabIndex)
                    xValues(1) = Math.Round(xValues(1), digits)
                    yValues(1) = Math.Round(yValues(1), digits)
                    position = 2

                    ' Position index occupies x from (index-1)*_scaleFactor. Each position gets a
                    ' start point at its carry-in and an end point at its value after the excess.
                    ' When a position starts with no carry-in, a point at height 0 is first placed
                    ' at the previous position's end x, so the line drops to the axis.
                    For index = 2 To _rowCount
                        If _efficiencyTable(index, ActiveTabIndex) = 0 Then
                            position += 1
                            xValues(position - 1) = (index - 2) * _scaleFactor + _costMatrix(index - 1, ActiveTabIndex)
                            yValues(position - 1) = 0
                            xValues(position - 1) = Math.Round(xValues(position - 1), digits)
                            yValues(position - 1) = Math.Round(yValues(position - 1), digits)
                        End If
                        position += 1
                        xValues(position - 1) = (index - 1) * _scaleFactor + _efficiencyTable(index, ActiveTabIndex)
                        yValues(position - 1) = _efficiencyTable(index, ActiveTabIndex)
                        position += 1
                        xValues(position - 1) = (index - 1) * _scaleFactor + _costMatrix(index, ActiveTabIndex)
                        yValues(position - 1) = _costMatrix(index, ActiveTabIndex)
                        xValues(position - 1) = Math.Round(xValues(position - 1), digits)
                        yValues(position - 1) = Math.Round(yValues(position - 1), digits)
                        ' maxX tracks the largest x or y of the end points and later sizes the
                        ' threshold line and the x axis.
                        If xValues(position - 1) > maxX Then
                            maxX = xValues(position - 1)
                        End If
                        If yValues(position - 1) > maxX Then
                            maxX = yValues(position - 1)
                        End If
                    Next

                    ' Member names for these late-bound calls come from the resource table. They
                    ' make the series a scatter type, pass the x and y arrays, set a value of 3 on
                    ' one sub-object, and set two color members of another to black.
                    CallByName(lineSeries, CStr(GetResourceText(50940)), CallType.Let, C1.Chart.ChartType.Scatter)
                    CallByName(lineSeries, CStr(GetResourceText(50962)), CallType.Method, xValues, yValues)
                    CallByName(CallByName(lineSeries, CStr(GetResourceText(50980)), CallType.Get), CStr(GetResourceText(98968)), CallType.Let, 3)
                    CallByName(CallByName(lineSeries, CStr(GetResourceText(98994)), CallType.Get), CStr(GetResourceText(99008)), CallType.Let, Color.Black)
                    CallByName(CallByName(lineSeries, CStr(GetResourceText(98994)), CallType.Get), CStr(GetResourceText(99034)), CallType.Let, Color.Black)
                    chart.Series.Add(CType(lineSeries, Series))

                    seriesCount = 0
                    For index = 1 To _rowCount
                        ' Each position with an excess above 1e-6 gets its own red two-point
                        ' series.
                        If _matrixB(index, ActiveTabIndex) > 0.000001 Then
                            barSeries = New Series()
                            seriesCount += 1
                            barX = New Double(1) {}
                            barY = New Double(1) {}
                            ' The segment runs from the threshold at the position's end x to the
                            ' value plus excess, shifted right by the excess. Coordinates are
                            ' filled only when _isDirty is set; otherwise they keep their default
                            ' 0.
                            If _isDirty Then
                                barX(0) = (index - 1) * _scaleFactor + _costMatrix(index, ActiveTabIndex)
                                barY(0) = ValueList(ActiveTabIndex)
                            End If
                            barX(0) = Math.Round(barX(0), digits)
                            barY(0) = Math.Round(barY(0), digits)
                            If _isDirty Then
                                If _costMatrix(index, ActiveTabIndex) + _matrixB(index, ActiveTabIndex) > maxValue Then
                                    maxValue = _costMatrix(index, ActiveTabIndex) + _matrixB(index, ActiveTabIndex)
                                End If
                                barX(1) = (index - 1) * _scaleFactor + _costMatrix(index, ActiveTabIndex) + _matrixB(index, ActiveTabIndex)
                                barY(1) = _costMatrix(index, ActiveTabIndex) + _matrixB(index, ActiveTabIndex)
                            Else
                                If _costMatrix(index, ActiveTabIndex) > maxValue Then
                                    maxValue = _costMatrix(index, ActiveTabIndex)
                                End If
                            End If
                            barX(1) = Math.Round(barX(1), digits)
                            barY(1) = Math.Round(barY(1), digits)
                            If barX(1) > maxX Then
                                maxX = barX(1)
                            End If
                            If barY(1) > maxX Then
                                maxX = barY(1)
                            End If

                            CallByName(barSeries, CStr(GetResourceText(50940)), CallType.Let, C1.Chart.ChartType.Scatter)
                            CallByName(barSeries, CStr(GetResourceText(50962)), CallType.Method, barX, barY)
                            CallByName(CallByName(barSeries, CStr(GetResourceText(50980)), CallType.Get), CStr(GetResourceText(98968)), CallType.Let, 3)
                            CallByName(CallByName(barSeries, CStr(GetResourceText(98994)), CallType.Get), CStr(GetResourceText(99056)), CallType.Let, Color.Red)
                            CallByName(CallByName(barSeries, CStr(GetResourceText(98994)), CallType.Get), CStr(GetResourceText(99034)), CallType.Let, Color.Red)
                            chart.Series.Add(CType(barSeries, Series))
                        Else
                            maxValue = ValueList(ActiveTabIndex) * 2.0F
                        End If
                    Next

                    ' The threshold line runs at ValueList(ActiveTabIndex) from x 0 to the larger
                    ' of maxX and _scaleFactor times _columnCount2.
                    limitSeries = New Series()
                    limitX = New Double(1) {}
                    limitY = New Double(1) {}
                    limitX(0) = 0
                    limitY(0) = ValueList(ActiveTabIndex)
                    limitX(1) = Math.Max(maxX, _scaleFactor * _columnCount2)
                    limitY(1) = ValueList(ActiveTabIndex)

                    CallByName(limitSeries, CStr(GetResourceText(50940)), CallType.Let, C1.Chart.ChartType.Scatter)
                    CallByName(limitSeries, CStr(GetResourceText(50962)), CallType.Method, limitX, limitY)
                    CallByName(CallByName(limitSeries, CStr(GetResourceText(50980)), CallType.Get), CStr(GetResourceText(98968)), CallType.Let, 3)
                    CallByName(CallByName(limitSeries, CStr(GetResourceText(98994)), CallType.Get), CStr(GetResourceText(99056)), CallType.Let, Color.SteelBlue)
                    chart.Series.Add(CType(limitSeries, Series))

                    ' Any exception in the header, label or axis setup is swallowed, leaving the
                    ' series already added on the chart.
                    Try
                        chart.Header.Content = CStr(GetResourceText(99082)) & ActiveTabIndex.ToString()
                        chart.ContextMenuStrip = ContextMenuStrip2
                        ' One label per whole x unit from 0 to (_rowCount-1)*_scaleFactor. Only
                        ' multiples of _scaleFactor get text, which names the position count and
                        ' the grid row at that position. Example: _rowCount 3 and _scaleFactor 10
                        ' give 21 labels, with text at 0, 10 and 20.
                        labels = New String(CInt((_rowCount - 1) * _scaleFactor)) {}
                        _columnCount = 0
                        lastLabel = 1
                        labels(0) = lastLabel.ToString() & CStr(GetResourceText(99150)) & _columnIndices(1).ToString() & CStr(GetResourceText(5740))
                        lastLabel = CInt((_rowCount - 1) * _scaleFactor)
                        ' The loop rewrites element 0 with the same text, since 0 Mod _scaleFactor
                        ' is 0. _columnCount counts the labelled positions.
                        For index = 0 To lastLabel
                            row = CInt(index Mod _scaleFactor)
                            If row <> 0 Then
                                labels(index) = ""
                            Else
                                _columnCount += 1
                                labels(index) = _columnCount.ToString() & CStr(GetResourceText(99150)) & _columnIndices(_columnCount).ToString() & CStr(GetResourceText(5740))
                            End If
                        Next
                        chart.Margin = New Padding(50)
                        With chart.AxisX
                            .AxisLine = True
                            .TitleStyle.Font = New Font(CStr(GetResourceText(2466)), 12.0F, FontStyle.Regular)
                            .Title = CStr(GetResourceText(99158))
                            .Format = CStr(GetResourceText(2254))
                            ' The axis extends to at least _scaleFactor*_rowCount, one step past
                            ' the start of the last position.
                            .Max = Math.Max(maxX, _scaleFactor * _rowCount)
                            .DataSource = labels
                        End With
                        chart.AxisY.Title = CStr(GetResourceText(99196)) & ActiveTabIndex.ToString()
                    Catch ex As Exception
                    End Try
                    chart = Nothing
                End If
            End If
        End Sub

    End Class
End Namespace
