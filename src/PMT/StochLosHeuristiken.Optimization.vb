' Plans lots over a run of periods and shows the result in two grids. Optimieren reads the
' planning parameters from the form, builds running sums of the base values and the squared max
' stocks, and calls Dijkstra(1). It then follows Parents back from node IterationCount+1 to mark
' the setup periods. Those setup flags drive the lot capacities, the Breakpoints list and
' FindProduktionsPlan. The results go into the detail grid, with per-lot costs and a total cost in
' the status label. Unless ShowDetails is set, a per-period overview grid is rebuilt afterwards.
Namespace PMT
Partial Public Class StochLosHeuristiken
    Inherits System.Windows.Forms.Form


    Private Sub OnExample2Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        LoadExample(2)
    End Sub
    Private Sub OnExample3Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        LoadExample(3)
    End Sub
    Private Sub OnExample4Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel4ToolStripMenuItem.Click
        LoadExample(4)
    End Sub
    ''' <summary>
    ''' Index IterationCount+1 is read or written in Parents, Distances, SetupFlags and Breakpoints,
    ''' so those arrays need at least IterationCount+2 entries.
    ''' </summary>
    Public Sub Optimieren()
        Dim i As Int32
        Dim j As Int32
        Dim cr As C1.Win.C1FlexGrid.CellRange
        Dim totalCosts As Single
        Dim lotCosts As Single

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Initialisieren
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        SetToolStripItemText(GetStatusLabel(Me), Nothing)
        InitialTemperature = ConvertToFloat(GetTextBoxText(GetBetaziel(Me)))
        IterationCount = CInt(RoundValue(ConvertToFloat(GetTextBoxText(GetNPbox(Me)))))
        ScaleFactor = ConvertToFloat(GetTextBoxText(GetCVBox(Me)))
        Increment = ConvertToFloat(GetTextBoxText(GetSbox(Me)))
        AverageValue = ConvertToFloat(GetTextBoxText(GetHbox(Me)))

        ClearArrayRange(_costMatrix, 0, _costMatrix.Length)
        ClearArrayRange(Inventory, 0, Inventory.Length)
        ClearArrayRange(_cumulativeSquares, 0, Inventory.Length)
        Inventory(0) = 0
        _cumulativeSquares(0) = 0
        ' Running sums from index 1. For BaseValues 10,20 and MaxStocks 3,4, Inventory becomes
        ' 10,30, _cumulativeSquares becomes 9,25 and _deviations becomes 3,5.
        For i = 1 To IterationCount
            Inventory(i) = Inventory(i - 1) + BaseValues(i)
            _cumulativeSquares(i) = CSng(_cumulativeSquares(i - 1) + PowerValue(MaxStocks(i), 2))
            _deviations(i) = CSng(SquareRoot(_cumulativeSquares(i)))
        Next i

        ' Called only after the running sums are filled, so they are in place when it runs.
        Dijkstra(1)

        ClearArrayRange(SetupFlags, 0, SetupFlags.Length)
        ' Starts at the parent of end node IterationCount+1 and stops at a parent of zero or less.
        ' With Parents(5)=3, Parents(3)=1 and Parents(1)=0, periods 3 and 1 are marked as setups
        ' and node 5 itself is not.
        i = Parents(IterationCount + 1)
        Do While i > 0
            SetupFlags(i) = 1
            j = i
            i = Parents(j)
        Loop
        ' Reports the distance found for the end node.
        SetToolStripItemText(GetStatusLabel(Me), ConcatTwo(ResolveIndexedValue(297654), FormatValue(Distances(IterationCount + 1), ResolveIndexedValue(5492))))

        ClearArrayRange(Breakpoints, 0, Breakpoints.Length)
        ClearArrayRange(Capacities, 0, Capacities.Length)
        ClearArrayRange(Inventory, 0, Inventory.Length)
        ClearArrayRange(_cumulativeSquares, 0, Inventory.Length)
        Inventory(0) = 0
        _cumulativeSquares(0) = 0
        ' Inventory and _cumulativeSquares were cleared again, so the same sums are rebuilt here
        ' while the detail grid rows are written.
        For i = 1 To IterationCount
            SetGridCell(GetFg3(Me), i, DataColumn, FormatValue(i, ResolveIndexedValue(2254)))
            SetGridCell(GetFg3(Me), i, LastRow, FormatValue(BaseValues(i), ResolveIndexedValue(2254)))
            SetGridCell(GetFg3(Me), i, SummaryRow, FormatValue(MaxStocks(i), ResolveIndexedValue(288880)))
            SetGridCell(GetFg3(Me), i, SummaryColumn, FormatValue(SetupFlags(i), ResolveIndexedValue(2254)))
            Inventory(i) = Inventory(i - 1) + BaseValues(i)
            _cumulativeSquares(i) = CSng(_cumulativeSquares(i - 1) + PowerValue(MaxStocks(i), 2))
            _deviations(i) = CSng(SquareRoot(_cumulativeSquares(i)))
            SetGridCell(GetFg3(Me), i, TitleRow, FormatValue(Inventory(i), ResolveIndexedValue(2254)))
            SetGridCell(GetFg3(Me), i, FooterRow, FormatValue(_deviations(i), ResolveIndexedValue(109660)))
            ' Capacities restarts at each setup. For setups at 1 and 3 with BaseValues
            ' 10,20,30,40, Capacities becomes 10,30,30,70.
            If SetupFlags(i) = 0 Then
                Capacities(i) = Capacities(i - 1) + BaseValues(i)
            Else
                Capacities(i) = BaseValues(i)
            End If
        Next i

        ' Lists the setup periods and then a closing entry of IterationCount+1. Setups at 1 and 3
        ' with IterationCount 4 give Breakpoints 1,3,5 and Iterations 2.
        j = 0
        Iterations = 0
        For i = 1 To IterationCount
            If SetupFlags(i) = 1 Then
                j = j + 1
                Breakpoints(j) = i
                Iterations = Iterations + 1
            End If
        Next i
        j = j + 1
        Breakpoints(j) = IterationCount + 1

        ' Runs once SetupFlags, Capacities and Breakpoints are set. The loop below reads Buffer,
        ' Deltas, Costs and CumulativeDemands.
        Call FindProduktionsPlan()

        SetGridCell(GetFg3(Me), 0, AmountColumn, Localization.SharedState.Caption2)
        For i = 1 To IterationCount
            If SetupFlags(i) = 1 Then
                SetGridCell(GetFg3(Me), i, CodeColumn, FormatValue(Buffer(i), ResolveIndexedValue(5492)))
                ' Column 6 is tinted light sky blue in setup rows and white otherwise, so colours
                ' from an earlier run are overwritten.
                cr = GetCellRange11(GetFg3(Me), i, 6, i, 6)
                SetCellStyleBackColor(cr.StyleNew, GetLightSkyBlueColor())
            Else
                SetGridCell(GetFg3(Me), i, CodeColumn, ResolveIndexedValue(33012))
                cr = GetCellRange11(GetFg3(Me), i, 6, i, 6)
                SetCellStyleBackColor(cr.StyleNew, GetWhiteColor())
            End If
            SetGridCell(GetFg3(Me), i, SummaryColumn, FormatValue(SetupFlags(i), ResolveIndexedValue(2254)))
            SetGridCell(GetFg3(Me), i, ShareColumn, FormatValue(Deltas(i), ResolveIndexedValue(6982)))
            SetGridCell(GetFg3(Me), i, DescriptionColumn, FormatValue(Costs(i), ResolveIndexedValue(6982)))
            ' Share of the lot capacity not taken by cumulative demand. For example, a
            ' CumulativeDemands of 15 against a capacity of 30 shows 0.5.
            SetGridCell(GetFg3(Me), i, NoteRow, FormatValue(1.0F - CumulativeDemands(i) / Capacities(i), ResolveIndexedValue(5492)))
            ' Marks the last period of each lot green. Or evaluates both sides, so
            ' SetupFlags(IterationCount+1) is still read in the final row.
            If (SetupFlags(i + 1) = 1) Or (i = IterationCount) Then
                cr = GetCellRange11(GetFg3(Me), i, NoteRow, i, NoteRow)
                SetCellStyleBackColor(cr.StyleNew, GetLightGreenColor())
            Else
                cr = GetCellRange11(GetFg3(Me), i, NoteRow, i, NoteRow)
                SetCellStyleBackColor(cr.StyleNew, GetWhiteColor())
            End If
        Next i

        cr = GetCellRange11(GetFg3(Me), 1, AmountColumn, IterationCount, AmountColumn)
        ' Old amounts and styles are cleared first so that an earlier run with other setups leaves
        ' no marks.
        cr.Clear(C1.Win.C1FlexGrid.ClearFlags.Content Or C1.Win.C1FlexGrid.ClearFlags.Style)

        ' Each setup adds Increment, and each period adds AverageValue times Costs. A lot's sum is
        ' written on the row just before the next setup, and the last lot on row IterationCount.
        ' Take setups at 1 and 3, Increment 100, AverageValue 2 and Costs 0,5,0,3. The lots cost
        ' 110 and 106, and the total is 216.
        totalCosts = 0
        For i = 1 To IterationCount
            If SetupFlags(i) = 1 Then
                totalCosts = totalCosts + Increment
                If i > 1 Then
                    SetGridCell(GetFg3(Me), i - 1, AmountColumn, FormatValue(lotCosts, ResolveIndexedValue(5492)))
                End If
                lotCosts = Increment
            End If
            totalCosts = totalCosts + AverageValue * Costs(i)
            lotCosts = lotCosts + AverageValue * Costs(i)
        Next i
        SetGridCell(GetFg3(Me), IterationCount, AmountColumn, FormatValue(lotCosts, ResolveIndexedValue(5492)))
        SetToolStripItemText(GetStatusLabel(Me), ConcatThree(Localization.SharedState.Caption2, ResolveIndexedValue(19244), FormatValue(totalCosts, ResolveIndexedValue(5492))))

        ' With ShowDetails set, the overview grid is left as it was.
        If ShowDetails Then
            Exit Sub
        End If

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Übersicht
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        cr = GetCellRange11(GetFg1(Me), 0, 0, GetRowCount(GetGridRows(GetFg1(Me))) - 1, GetColumnCount(GetGridColumns(GetFg1(Me))) - 1)
        cr.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
        ' Records the period range the overview covers, from 1 to IterationCount.
        _periodIndex = 1
        _currentPeriod = IterationCount

        SetGridCell(GetFg1(Me), 0, 0, ResolveIndexedValue(7742))
        SetGridCell(GetFg1(Me), 0, 1, ResolveIndexedValue(297694))
        SetGridCell(GetFg1(Me), 0, 2, ResolveIndexedValue(297712))
        SetGridCell(GetFg1(Me), 0, 3, ResolveIndexedValue(291420))
        SetGridCell(GetFg1(Me), 0, 4, ResolveIndexedValue(288830))
        SetGridCell(GetFg1(Me), 0, 5, ResolveIndexedValue(288850))
        SetGridCell(GetFg1(Me), 0, 6, ResolveIndexedValue(297738))

        For j = _periodIndex To IterationCount
            SetGridCell(GetFg1(Me), j, 0, j)
            SetGridCell(GetFg1(Me), j, 1, FormatValue(BaseValues(j), ResolveIndexedValue(5492)))
            SetGridCell(GetFg1(Me), j, 2, FormatValue(MaxStocks(j), ResolveIndexedValue(5492)))
            ' A buffer above zero is shown and tinted light sky blue. Otherwise the placeholder
            ' text is shown on white.
            If Buffer(j) > 0 Then
                SetGridCell(GetFg1(Me), j, 3, FormatValue(Buffer(j), ResolveIndexedValue(5492)))
                cr = GetCellRange11(GetFg1(Me), j, 3, j, 3)
                SetCellStyleBackColor(cr.StyleNew, GetLightSkyBlueColor())
            Else
                SetGridCell(GetFg1(Me), j, 3, ResolveIndexedValue(33012))
                cr = GetCellRange11(GetFg1(Me), j, 3, j, 3)
                SetCellStyleBackColor(cr.StyleNew, GetWhiteColor())
            End If
        Next j

        ' The header row gets the shared accent colour after the rows are written.
        cr = GetCellRange11(GetFg1(Me), 0, 0, 0, GetColumnCount(GetGridColumns(GetFg1(Me))) - 1)
        SetCellStyleBackColor(cr.StyleNew, Helpers.FlexGridHelpers.AccentColor)
    End Sub


End Class
End Namespace
