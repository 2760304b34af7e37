' Solves a transportation problem on the form's grid data: rows supply ColumnWidths units, columns
' demand RowValues units, CellValues holds per-unit costs, _cellValues2 receives the shipped
' amounts, and _siteCount accumulates the total cost. RunAlgorithm first reduces each row, and
' then each column still without a zero, by its minimum cost, and ships greedily along zero-cost
' cells. It then repeats a labeling search from rows with leftover supply. When the search reaches
' a column with unmet demand it augments a path; otherwise it shifts costs to create new zeros.
' CellValues, ColumnWidths and RowValues are all overwritten in place, so afterwards they hold
' reduced costs and leftover amounts.
Imports Microsoft.VisualBasic.FileIO
Imports PMT.SymbolTable
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util

Namespace PMT
Partial Public Class MainForm4
    Inherits Form

    Private Sub RunAlgorithm()
        ' rowLabel holds the column a row was reached from, infinity for a search root, or 0 when
        ' unreached; columnLabel holds the row a column was reached from, or 0 when unreached.
        Dim rowLabel(25) As Integer
        Dim labeledRows(25) As Integer
        ' rowZeroEnd(row) is the last used index of that row's zero-cost column list in
        ' zeroColumns, whose segment for row r starts at (r-1)*_columnCount+1.
        Dim rowZeroEnd(25) As Integer
        Dim columnLabel(20) As Integer
        Dim columnList(20) As Integer
        ' allocatedRows keeps, per column, the rows with a positive shipment, stored at indices
        ' columnStart(col)+2 through columnStart(col+1)+1; columnStart is a running count, so
        ' columnStart(1) stays 0.
        Dim allocatedRows(501) As Integer
        Dim zeroColumns(500) As Integer
        Dim columnStart(21) As Integer
        Dim row, col, sentinel, index, listIndex As Object
        Dim remaining, delta, position, supply, firstPosition, demand As Integer
        Dim startPosition, fromPosition, toPosition, pos, target As Integer
        Dim labeledCount, scanCount, scanIndex, startColumn, oldAmount, labeled, infinity As Integer

        For col = 1 To _columnCount
            rowLabel(col) = 0
            labeledRows(col) = 0
            rowZeroEnd(col) = 0
        Next col
        For col = 1 To _columnCount
            columnLabel(col) = 0
            columnList(col) = 0
            columnStart(col) = 0
        Next col
        columnStart(_columnCount + 1) = 0
        For row = 1 To _columnCount * _rowCount
            allocatedRows(row) = 0
            zeroColumns(row) = 0
        Next row
        allocatedRows(_columnCount * _rowCount + 1) = 0
        ' infinity serves both as the starting minimum for cost searches and as the root marker in
        ' rowLabel, a value no column index can equal.
        infinity = 9999999
        ' sentinel is the index one past the last column, so columnStart(sentinel) is the total
        ' number of stored row entries.
        sentinel = _columnCount + 1
        For row = 1 To _rowCount
            rowZeroEnd(row) = (row - 1) * _columnCount
            For col = 1 To _columnCount
                _cellValues2(row, col) = 0
            Next col
        Next row
        ' Until column reduction, columnList(col) = 1 flags a column that has no zero yet; later
        ' the same array becomes the scan list.
        For col = 1 To _columnCount
            columnList(col) = 1
            columnStart(col) = 0
        Next col
        columnStart(sentinel) = 0
        _siteCount = 0
        remaining = 0

        ' Row reduction: for costs [4,6,5] the minimum 4 is subtracted, giving [0,2,1], and the
        ' cost grows by 4 times the row's supply.
        For row = 1 To _rowCount
            delta = infinity
            For col = 1 To _columnCount
                If CellValues(row, col) < delta Then
                    delta = CellValues(row, col)
                End If
            Next col
            For col = 1 To _columnCount
                CellValues(row, col) = CellValues(row, col) - delta
                If CellValues(row, col) = 0 Then
                    columnList(col) = 0
                    rowZeroEnd(row) = rowZeroEnd(row) + 1
                    position = rowZeroEnd(row)
                    zeroColumns(position) = col
                End If
            Next col
            _siteCount = delta * ColumnWidths(row) + _siteCount
        Next row

        ' Only columns left without any zero are reduced, and their new zeros are appended to each
        ' row's zero list.
        For col = 1 To _columnCount
            If columnList(col) <> 0 Then
                delta = infinity
                For row = 1 To _rowCount
                    If CellValues(row, col) < delta Then
                        delta = CellValues(row, col)
                    End If
                Next row
                For row = 1 To _rowCount
                    CellValues(row, col) = CellValues(row, col) - delta
                    If CellValues(row, col) = 0 Then
                        rowZeroEnd(row) = rowZeroEnd(row) + 1
                        position = rowZeroEnd(row)
                        zeroColumns(position) = col
                    End If
                Next row
                _siteCount = delta * RowValues(col) + _siteCount
            End If
        Next col

        ' Greedy start: with supply 10 and zero columns needing 6 and 7, the row ships 6 and then
        ' 4, leaving 3 still demanded.
        For row = 1 To _rowCount
            supply = ColumnWidths(row)
            position = rowZeroEnd(row)
            firstPosition = (row - 1) * _columnCount + 1
            If firstPosition <= position Then
                For listIndex = firstPosition To position
                    If supply = 0 Then Exit For
                    col = zeroColumns(listIndex)
                    demand = RowValues(col)
                    If demand <> 0 Then
                        delta = demand
                        If supply < demand Then
                            delta = supply
                        End If
                        _cellValues2(row, col) = delta
                        supply = supply - delta
                        RowValues(col) = demand - delta
                        ' Opening a slot for the row: entries after this column's block move one
                        ' place right, working from the end so none is overwritten.
                        fromPosition = columnStart(col + 1)
                        toPosition = columnStart(sentinel)
                        If fromPosition <= toPosition Then
                            For pos = fromPosition To toPosition
                                target = toPosition - pos + fromPosition + 1
                                allocatedRows(target + 1) = allocatedRows(target)
                            Next pos
                        End If
                        ' Every later column's block now starts one further on.
                        For pos = col To _columnCount
                            target = pos + 1
                            columnStart(target) = columnStart(target) + 1
                        Next pos
                        allocatedRows(fromPosition + 2) = row
                    End If
                Next listIndex
            End If
            ' ColumnWidths keeps the row's unshipped supply, and remaining totals it over all
            ' rows; the outer loop runs until nothing is left.
            ColumnWidths(row) = supply
            remaining = remaining + supply
        Next row

        Do While remaining <> 0
            ' Each pass relabels from scratch and ends only by jumping to Augment; a pass without
            ' augmentation changes costs and retries.
            Do
                For col = 1 To _columnCount
                    columnLabel(col) = 0
                Next col
                labeledCount = 0
                For row = 1 To _rowCount
                    If ColumnWidths(row) <> 0 Then
                        labeledCount = labeledCount + 1
                        labeledRows(labeledCount) = row
                        ' Rows with supply left become search roots.
                        rowLabel(row) = infinity
                    Else
                        rowLabel(row) = 0
                    End If
                Next row

                ' Alternates forward steps from labeled rows to unlabeled zero-cost columns with
                ' backward steps from those columns to the rows already shipping into them.
                Do
                    scanCount = 0
                    If labeledCount <> 0 Then
                        For listIndex = 1 To labeledCount
                            row = labeledRows(listIndex)
                            position = rowZeroEnd(row)
                            firstPosition = (row - 1) * _columnCount + 1
                            If firstPosition <= position Then
                                For index = firstPosition To position
                                    col = zeroColumns(index)
                                    If columnLabel(col) = 0 Then
                                        columnLabel(col) = row
                                        scanCount = scanCount + 1
                                        columnList(scanCount) = col
                                        ' A reached column with unmet demand completes a path from
                                        ' a root, so control leaves every nested loop for
                                        ' augmentation.
                                        If RowValues(col) > 0 Then GoTo Augment
                                    End If
                                Next index
                            End If
                        Next listIndex
                    End If
                    ' No new column means the search is stuck at the current costs.
                    If scanCount = 0 Then Exit Do
                    labeledCount = 0
                    For scanIndex = 1 To scanCount
                        col = columnList(scanIndex)
                        fromPosition = columnStart(col + 1)
                        startPosition = columnStart(col) + 1
                        If startPosition <= fromPosition Then
                            For index = startPosition To fromPosition
                                ' The +1 offset matches the block layout, where this column's rows
                                ' sit at columnStart(col)+2 onward.
                                row = allocatedRows(index + 1)
                                If rowLabel(row) = 0 Then
                                    rowLabel(row) = col
                                    labeledCount = labeledCount + 1
                                    labeledRows(labeledCount) = row
                                End If
                            Next index
                        End If
                    Next scanIndex
                Loop While labeledCount <> 0

                ' Partitions the columns: unlabeled ones fill columnList from the front, and
                ' labeled ones fill it backward from sentinel, so index scanCount onward lists the
                ' labeled columns.
                labeledCount = 0
                scanCount = sentinel
                For col = 1 To _columnCount
                    If columnLabel(col) = 0 Then
                        labeledCount = labeledCount + 1
                        columnList(labeledCount) = col
                    Else
                        scanCount = scanCount - 1
                        columnList(scanCount) = col
                    End If
                Next col
                ' delta is the smallest reduced cost from a labeled row to an unlabeled column,
                ' the largest shift that keeps every cost non-negative.
                delta = infinity
                For row = 1 To _rowCount
                    If rowLabel(row) <> 0 And labeledCount <> 0 Then
                        For index = 1 To labeledCount
                            col = columnList(index)
                            If CellValues(row, col) < delta Then
                                delta = CellValues(row, col)
                            End If
                        Next index
                    End If
                Next row
                ' Labeled rows lose delta on unlabeled columns, creating at least one new zero;
                ' unlabeled rows gain delta on labeled columns, so their shipment cells stay at
                ' zero. Each row's zero list is rebuilt over its segment.
                For row = 1 To _rowCount
                    labeled = 0
                    If rowLabel(row) <> 0 Then
                        labeled = 1
                    End If
                    position = (row - 1) * _columnCount
                    For index = scanCount To _columnCount
                        col = columnList(index)
                        If labeled <> 1 Then
                            CellValues(row, col) = CellValues(row, col) + delta
                        End If
                        If CellValues(row, col) = 0 Then
                            position = position + 1
                            zeroColumns(position) = col
                        End If
                    Next index
                    If labeledCount <> 0 Then
                        For index = 1 To labeledCount
                            col = columnList(index)
                            If labeled = 1 Then
                                CellValues(row, col) = CellValues(row, col) - delta
                            End If
                            If CellValues(row, col) = 0 Then
                                position = position + 1
                                zeroColumns(position) = col
                            End If
                        Next index
                    End If
                    rowZeroEnd(row) = position
                Next row
                ' The cost grows by delta for each unit of supply still unshipped.
                _siteCount = delta * remaining + _siteCount
            Loop

' col is the column with unmet demand that ended the search.
Augment:
            delta = RowValues(col)
            startColumn = col
            ' Walks the labels back to the root row and takes as delta the least of the column's
            ' demand and every shipment the path would reduce.
            Do
                row = columnLabel(col)
                col = rowLabel(row)
                If col <> infinity Then
                    If _cellValues2(row, col) < delta Then
                        delta = _cellValues2(row, col)
                    End If
                Else
                    Exit Do
                End If
            Loop
            ' The root row's leftover supply also bounds the amount moved.
            If ColumnWidths(row) < delta Then
                delta = ColumnWidths(row)
            End If
            col = startColumn
            RowValues(col) = RowValues(col) - delta
            ColumnWidths(row) = ColumnWidths(row) - delta
            remaining = remaining - delta

            ' Second walk along the same path: each column-to-row link gains delta, and each
            ' row-to-previous-column link loses delta, so every row's shipped total is kept.
            Do
                row = columnLabel(col)
                oldAmount = _cellValues2(row, col)
                _cellValues2(row, col) = oldAmount + delta
                ' A cell that was empty becomes a shipment, so the row is inserted into the
                ' column's block in the same way as in the greedy start.
                If oldAmount = 0 Then
                    fromPosition = columnStart(col + 1)
                    toPosition = columnStart(sentinel)
                    If fromPosition <= toPosition Then
                        For pos = fromPosition To toPosition
                            target = toPosition - pos + fromPosition + 1
                            allocatedRows(target + 1) = allocatedRows(target)
                        Next pos
                    End If
                    For pos = col To _columnCount
                        target = pos + 1
                        columnStart(target) = columnStart(target) + 1
                    Next pos
                    allocatedRows(fromPosition + 2) = row
                End If
                col = rowLabel(row)
                If col = infinity Then Exit Do
                _cellValues2(row, col) = _cellValues2(row, col) - delta
                ' A shipment reduced to zero is taken out of the column's block: its position is
                ' found, later blocks move back one, and the entries after it shift left.
                If _cellValues2(row, col) = 0 Then
                    fromPosition = columnStart(col + 1)
                    startPosition = columnStart(col) + 1
                    If startPosition <= fromPosition Then
                        For pos = startPosition To fromPosition
                            If allocatedRows(pos + 1) = row Then
                                index = pos
                                Exit For
                            End If
                        Next pos
                    End If
                    For pos = col To _columnCount
                        target = pos + 1
                        columnStart(target) = columnStart(target) - 1
                    Next pos
                    fromPosition = columnStart(sentinel)
                    If Not index > fromPosition Then
                        For pos = index To fromPosition
                            target = pos + 1
                            allocatedRows(target) = allocatedRows(target + 1)
                        Next pos
                    End If
                End If
            Loop
        Loop

    End Sub
End Class
End Namespace
