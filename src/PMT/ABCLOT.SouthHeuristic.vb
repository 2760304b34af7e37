' Rebalances product quantities across ordered columns by moving quantity from later columns into
' earlier ones, and logs each step as rows of a C1FlexGrid. South copies the shared inputs
' WeightsH, WeightsI and MatrixC into Inventory, a local Mass array and _costMatrix, then derives
' WeightsK backwards from Inventory. Each column j except the last is handled in two phases.
' First, later columns are scanned in IndexesA order, and a column's whole quantity is moved into
' j when BerechneKrit accepts it and the WeightsK and rest limits allow. Then, if WeightsK(j) is
' still positive, partial shifts are made in IndexesB and then IndexesC order. Every move updates
' _costMatrix, Inventory and WeightsK together, so later steps see the changed values.
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Imaging
Namespace PMT
Partial Public Class ABCLOT
    Inherits System.Windows.Forms.Form
#Region "Variablen ABC_lot"
    ''' <summary>
    ''' Kriterium is only passed on to BerechneKrit. Each call rebuilds Inventory, _costMatrix and
    ''' WeightsK from the inputs and appends rows to ResultsGrid without clearing it.
    ''' </summary>
    Sub South(ByVal Kriterium As Integer)

        Dim ia, ib, prod, ig As Integer
        ' Mass is indexed by column from 1, so it holds at most 50 columns.
        Dim Mass(50) As Single
        Dim j, k As Integer
        Dim rest, threshold, ratio, minWeight, amount As Single
        Dim distance As Integer
        Dim shift As Single
        Dim accepted As Boolean
        Dim iy As Integer
        Dim minAmount, massShift, excess, costJ As Single
        Dim doneCount As Integer
        ' done(p) is set to 1 once product p drops out for the current column; it is indexed by
        ' product number, not by visit position.
        Dim done As Integer()
        Dim minK As Single

        ' Elements are copied, so the moves below change Inventory, Mass and _costMatrix while
        ' WeightsH, WeightsI and MatrixC keep their values.
        For ia = 1 To _columnCount
            Inventory(ia) = WeightsH(ia)
            Mass(ia) = WeightsI(ia)
            For prod = 1 To _productCount
                _costMatrix(prod, ia) = MatrixC(prod, ia)
            Next
        Next
        ' WeightsK(i) accumulates the negated Inventory of the columns after i, and any result
        ' below 0.00001 is set to zero. Example with 4 columns, Inventory(3) = -2 and Inventory(4)
        ' = -3: WeightsK(4) = 0, WeightsK(3) = 3, WeightsK(2) = 5. A positive later Inventory
        ' gives 0 instead.
        WeightsK(_columnCount) = 0
        For ia = _columnCount - 1 To 1 Step -1
            WeightsK(ia) = WeightsK(ia + 1) - Inventory(ia + 1)
            If WeightsK(ia) < 0.00001 Then
                WeightsK(ia) = 0
            End If
        Next
        ResultsGrid.BeginUpdate()
        ' The last column is never a target, because no later column exists to draw from. j
        ' advances only at NextColumn.
        j = 1
        Do While j < _columnCount
            minWeight = WeightsK(j)
            ReportText = LoadResourceString(5590)
            ReportText = ReportText & Format(j)
            ResultsGrid.AddItem(ReportText)
            ' Rows.Count - 1 is the row just added, so each styling call colours the line that was
            ' logged last.
            _costRange = ResultsGrid.GetCellRange(ResultsGrid.Rows.Count - 1, 0, ResultsGrid.Rows.Count - 1, ResultsGrid.Cols.Count - 1)
            _costRange.StyleNew.BackColor = Color.DeepSkyBlue
            _costRange = ResultsGrid.GetCellRange(ResultsGrid.Rows.Count - 1, 0, ResultsGrid.Rows.Count - 1, 0)
            _costRange.StyleNew.ForeColor = Color.White
            ' rest is set once from the starting values. Afterwards it shrinks only by accepted
            ' excesses and is not recomputed when Inventory(j) or WeightsK(j) change.
            rest = Inventory(j) - WeightsK(j)
            ReportText = LoadResourceString(5618)
            For ia = 1 To _columnCount
                ReportText = ReportText & LoadResourceString(5522) & Format(Inventory(ia))
            Next
            ResultsGrid.AddItem(ReportText)
            ReportText = LoadResourceString(5528)
            For ia = 1 To _columnCount
                ReportText = ReportText & LoadResourceString(5522) & Format(WeightsK(ia))
            Next
            ResultsGrid.AddItem(ReportText)
            ReDim done(50)
            doneCount = 0
            ' Products with no quantity in column j (at most 0.00001) are excluded and counted up
            ' front.
            For ig = 1 To _productCount
                done(ig) = 0
                If _costMatrix(ig, j) <= 0.00001 Then
                    done(ig) = 1
                    doneCount += 1
                End If
            Next
            ' Later columns are tried nearest first, and products follow IndexesA within each
            ' column. Both orders decide which moves use up column j's room first.
            For ia = j + 1 To _columnCount
                For ig = 1 To _productCount
                    prod = IndexesA(ig)
                    ReportText = LoadResourceString(5646)
                    ReportText = ReportText & Format(ig)
                    ResultsGrid.AddItem(ReportText)
                    _costRange = ResultsGrid.GetCellRange(ResultsGrid.Rows.Count - 1, 0, ResultsGrid.Rows.Count - 1, ResultsGrid.Cols.Count - 1)
                    _costRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                    ' minWeight becomes the minimum of WeightsK(j) to WeightsK(ia - 1). It is
                    ' updated before the done check, so it stays correct even when every product
                    ' is skipped.
                    If WeightsK(ia - 1) < minWeight Then
                        minWeight = WeightsK(ia - 1)
                    End If
                    ReportText = LoadResourceString(5666) & Format(j) & LoadResourceString(5690) & Format(Inventory(j))
                    ' ia copies of resource 5522 put the figure under column ia. The same padding
                    ' with j copies places the figures coloured at column j.
                    For iy = 1 To ia
                        ReportText = ReportText & LoadResourceString(5522)
                    Next
                    ReportText = ReportText & Format(_costMatrix(prod, ia))
                    ResultsGrid.AddItem(ReportText)
                    If done(prod) >= 1 Then Continue For
                    costJ = _costMatrix(prod, j)
                    amount = _costMatrix(prod, ia)
                    ' A column-ia quantity larger than the current Inventory(j) cannot move whole.
                    ' The product is dropped for this column and is not retried at later ia.
                    If amount > Inventory(j) Then
                        ReportText = ""
                        ReportText = LoadResourceString(5698) & Format(prod) & LoadResourceString(5734) & Format(ia) & LoadResourceString(5740)
                        For iy = 1 To j
                            ReportText = ReportText & LoadResourceString(5522)
                        Next
                        ReportText = ReportText & LoadResourceString(5746) & Format(prod) & LoadResourceString(5734) & Format(ia) & LoadResourceString(5690) & Format(_costMatrix(prod, ia)) & LoadResourceString(5788)
                        ResultsGrid.AddItem(ReportText)
                        _costRange = ResultsGrid.GetCellRange(ResultsGrid.Rows.Count - 1, j, ResultsGrid.Rows.Count - 1, j)
                        _costRange.StyleNew.BackColor = Color.OrangeRed
                    End If
                    If amount > Inventory(j) Then
                        done(prod) = 1
                        doneCount += 1
                    Else
                        threshold = Thresholds(prod)
                        ratio = Ratios(prod)
                        ReportText = LoadResourceString(5812)
                        For iy = 1 To j
                            ReportText = ReportText & LoadResourceString(5522)
                        Next
                        ReportText = ReportText & Format(_costMatrix(prod, j))
                        ResultsGrid.AddItem(ReportText)
                        _costRange = ResultsGrid.GetCellRange(ResultsGrid.Rows.Count - 1, j, ResultsGrid.Rows.Count - 1, j)
                        _costRange.StyleNew.BackColor = Color.Chartreuse
                        distance = ia - j
                        ' distance is how many columns the quantity would move back; pulling from
                        ' column 5 into column 3 gives 2.
                        accepted = BerechneKrit(Kriterium, threshold, ratio, amount, costJ, distance, prod, ia, j)
                        ' A rejected product is marked done in the Else branch below, so no later
                        ' column offers it again.
                        If Not accepted Then
                            ReportText = ""
                            For iy = 1 To j
                                ReportText = ReportText & LoadResourceString(5522)
                            Next
                            ReportText = ReportText & LoadResourceString(5834)
                            ResultsGrid.AddItem(ReportText)
                            _costRange = ResultsGrid.GetCellRange(ResultsGrid.Rows.Count - 1, j, ResultsGrid.Rows.Count - 1, j)
                            _costRange.StyleNew.BackColor = Color.OrangeRed
                        End If
                        If accepted Then
                            minAmount = Amin1(minWeight, amount)
                            ' minK is the smallest WeightsK over columns j to ia - 1. The value
                            ' 999999 only seeds the search, and the range is never empty because
                            ' ia > j.
                            minK = 999999
                            For iy = j To ia - 1
                                If WeightsK(iy) < minK Then
                                    minK = WeightsK(iy)
                                End If
                            Next
                            ' The move is refused when it would leave column j with less than the
                            ' drop from WeightsK(j) to minK. Example: Inventory(j) = 10,
                            ' WeightsK(j) = 8 and minK = 3 allow amount 4 (6 >= 5) but refuse
                            ' amount 6 (4 < 5). A refused product is not marked done and may be
                            ' tried again from the next column.
                            If Inventory(j) - amount < WeightsK(j) - minK Then
                                ReportText = LoadResourceString(5910)
                                ResultsGrid.AddItem(ReportText)
                            Else
                                ' massShift is taken before amount is overwritten below, and it
                                ' leaves Mass(ia) only if the move is made.
                                massShift = Amin1(Mass(ia), amount)
                                ReportText = LoadResourceString(5980)
                                ReportText = ReportText & LoadResourceString(5522) & Format(minAmount)
                                ResultsGrid.AddItem(ReportText)
                                ' Example: minAmount 2 and amount 5 give excess 3. With rest 2 the
                                ' product is dropped; with rest 4 it moves and rest falls to 1.
                                excess = amount - minAmount
                                ReportText = LoadResourceString(6008)
                                ReportText = ReportText & LoadResourceString(5522) & Format(excess)
                                ResultsGrid.AddItem(ReportText)
                                If excess > rest Then
                                    done(prod) = 1
                                    doneCount += 1
                                Else
                                    ' The whole column-ia quantity moves into column j. Inventory
                                    ' shifts by the same amount the other way, so Inventory(j) +
                                    ' Inventory(ia) is unchanged.
                                    _costMatrix(prod, j) = _costMatrix(prod, j) + amount
                                    _costMatrix(prod, ia) = _costMatrix(prod, ia) - amount
                                    Inventory(j) = Inventory(j) - amount
                                    Inventory(ia) = Inventory(ia) + amount
                                    For iy = 1 To _productCount
                                        ReportText = LoadResourceString(5564) & Format(iy)
                                        For ib = 1 To _columnCount
                                            ReportText = ReportText & LoadResourceString(5522) & Format(_costMatrix(iy, ib))
                                        Next
                                        ResultsGrid.AddItem(ReportText)
                                    Next
                                    ReportText = LoadResourceString(5618)
                                    For iy = 1 To _columnCount
                                        ReportText = ReportText & LoadResourceString(5522) & Format(Inventory(iy))
                                    Next
                                    ResultsGrid.AddItem(ReportText)
                                    ReportText = LoadResourceString(6034)
                                    For iy = 1 To j
                                        ReportText = ReportText & LoadResourceString(5522)
                                    Next
                                    ReportText = ReportText & Format(amount)
                                    For iy = j + 1 To ia
                                        ReportText = ReportText & LoadResourceString(5522)
                                    Next
                                    ReportText = ReportText & LoadResourceString(6056) & Format(amount)
                                    ResultsGrid.AddItem(ReportText)
                                    _costRange = ResultsGrid.GetCellRange(ResultsGrid.Rows.Count - 1, j, ResultsGrid.Rows.Count - 1, j)
                                    _costRange.StyleNew.BackColor = Color.OrangeRed
                                    ' Walking back from ia - 1 to j, amount is replaced by
                                    ' Amin1(amount, WeightsK(ib)) before each subtraction, so each
                                    ' step feeds the next one. amount is reloaded for the next
                                    ' product, so reusing it here has no further effect.
                                    For ib = ia - 1 To j Step -1
                                        amount = Amin1(amount, WeightsK(ib))
                                        WeightsK(ib) = WeightsK(ib) - amount
                                    Next
                                    ReportText = LoadResourceString(5528)
                                    For iy = 1 To _columnCount
                                        ReportText = ReportText & LoadResourceString(5522) & Format(WeightsK(iy))
                                    Next
                                    ResultsGrid.AddItem(ReportText)
                                    Mass(ia) = Mass(ia) - massShift
                                    rest = rest - excess
                                    ' Once column j has no Inventory left, both the rest of the
                                    ' scan and phase two are skipped.
                                    If Inventory(j) <= 0.00001 Then GoTo NextColumn
                                End If
                            End If
                        Else
                            done(prod) = 1
                            doneCount += 1
                        End If
                    End If
                Next
                ' A product is counted at most once, because done products are skipped before any
                ' increment. This exit therefore fires only when every product is excluded.
                If doneCount >= _productCount Then Exit For
            Next
            ReportText = LoadResourceString(6064)
            ResultsGrid.AddItem(ReportText)
            ReportText = LoadResourceString(6106) & Format(j) & LoadResourceString(6116) & Format(WeightsK(j))
            For iy = 1 To j
                ReportText = ReportText & LoadResourceString(5522)
            Next
            ReportText = ReportText & Format(WeightsK(j))
            ResultsGrid.AddItem(ReportText)
            For ig = 1 To _productCount
                ReportText = LoadResourceString(5564) & Format(ig)
                For ib = 1 To _columnCount
                    ReportText = ReportText & LoadResourceString(5522) & Format(_costMatrix(ig, ib))
                Next
                ResultsGrid.AddItem(ReportText)
            Next
            ' Phase two runs only when WeightsK(j) is still positive after the whole-quantity
            ' moves.
            If WeightsK(j) <= 0.00001 Then GoTo NextColumn
            ReportText = LoadResourceString(6128)
            ResultsGrid.AddItem(ReportText)
            ReportText = LoadResourceString(5618)
            For ia = 1 To _columnCount
                ReportText = ReportText & LoadResourceString(5522) & Format(Inventory(ia))
            Next
            ResultsGrid.AddItem(ReportText)
            ' k starts at j + 1, which is at most _columnCount, so the first pass of this
            ' post-tested loop is always valid.
            k = j + 1
            Do
                ReportText = LoadResourceString(6178) & Format(k)
                ResultsGrid.AddItem(ReportText)
                ' This pass covers products already present in both j and k. The shift is Amin1 of
                ' the remaining WeightsK(j) and the column-k quantity, so partial amounts can move
                ' here, unlike in phase one.
                For ig = 1 To _productCount
                    prod = IndexesB(ig)
                    If _costMatrix(prod, j) <= 0.00001 Then Continue For
                    If _costMatrix(prod, k) <= 0.00001 Then Continue For
                    ReportText = LoadResourceString(5646)
                    ReportText = ReportText & Format(ig)
                    ResultsGrid.AddItem(ReportText)
                    shift = Amin1(WeightsK(j), _costMatrix(prod, k))
                    ReportText = LoadResourceString(6212)
                    For iy = 1 To j
                        ReportText = ReportText & LoadResourceString(5522)
                    Next
                    ReportText = ReportText & Format(shift)
                    For iy = j + 1 To k
                        ReportText = ReportText & LoadResourceString(5522)
                    Next
                    ReportText = ReportText & LoadResourceString(6056) & Format(shift)
                    ResultsGrid.AddItem(ReportText)
                    ' Only WeightsK(j) is reduced; the WeightsK of the columns in between stays as
                    ' it is.
                    _costMatrix(prod, j) = _costMatrix(prod, j) + shift
                    _costMatrix(prod, k) = _costMatrix(prod, k) - shift
                    Inventory(j) = Inventory(j) - shift
                    Inventory(k) = Inventory(k) + shift
                    WeightsK(j) = WeightsK(j) - shift
                    ' When WeightsK(j) reaches zero, work on column j ends, even midway through k
                    ' or the product list.
                    If Not (WeightsK(j) > 0.00001) Then GoTo NextColumn
                Next
                ' This pass covers products absent from column j but present in k. The shift is
                ' bounded by Inventory(j) rather than WeightsK(j), yet WeightsK(j) still drops by
                ' it.
                For ig = 1 To _productCount
                    prod = IndexesC(ig)
                    If _costMatrix(prod, j) >= 0.00001 Then Continue For
                    If _costMatrix(prod, k) <= 0.00001 Then Continue For
                    ReportText = LoadResourceString(5646)
                    ReportText = ReportText & Format(ig)
                    ResultsGrid.AddItem(ReportText)
                    shift = Amin1(Inventory(j), _costMatrix(prod, k))
                    ReportText = LoadResourceString(6256)
                    For iy = 1 To j
                        ReportText = ReportText & LoadResourceString(5522)
                    Next
                    ReportText = ReportText & Format(shift)
                    For iy = j + 1 To k
                        ReportText = ReportText & LoadResourceString(5522)
                    Next
                    ReportText = ReportText & LoadResourceString(6056) & Format(shift)
                    ResultsGrid.AddItem(ReportText)
                    _costMatrix(prod, j) = _costMatrix(prod, j) + shift
                    _costMatrix(prod, k) = _costMatrix(prod, k) - shift
                    Inventory(j) = Inventory(j) - shift
                    Inventory(k) = Inventory(k) + shift
                    WeightsK(j) = WeightsK(j) - shift
                    If Not (WeightsK(j) > 0.00001) Then GoTo NextColumn
                Next
                k += 1
            Loop While k <= _columnCount
' Every path out of a column, whether normal or by GoTo, ends here, so j always advances and the
' loop stops after column _columnCount - 1.
NextColumn:
            j += 1
        Loop
        ' This matches the BeginUpdate above. It is reached once, after all columns, and lets the
        ' grid repaint with every logged row.
        ResultsGrid.EndUpdate()

    End Sub
#End Region
End Class
End Namespace
