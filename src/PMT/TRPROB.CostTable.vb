' Fills two grids on the form from a cost table and reports totals beside it. The system grid gets
' header labels, the cost cells, a margin column of row values and a margin row of column values,
' and every cell past those is blanked. The result grid gets the same headers, one resource string
' in every used cell, and is then passed on with its size. Weights can be zeroed and weighted
' costs summed. Row and column totals go one place past the margins, so running FillTable
' afterwards erases them.
Namespace PMT
    Partial Public Class TRPROB
        Inherits Form


        Private Sub FillTable()
            ' Corner cell of the system grid.
            SetGridCell(GetSystemControl(Me), 0, 0, GetResourceString(32996))

            ' Columns past _columnCount are written empty, so the header row shows only the
            ' current table.
            For col = 1 To DefaultLimit
                If col > _columnCount Then
                    SetGridCell(GetSystemControl(Me), 0, col, "")
                Else
                    ' When ColumnLimit is -1, the last column gets its own label instead of a
                    ' number; with _columnCount 4, headers 1 to 3 are numbered and header 4 uses
                    ' this label.
                    If col = _columnCount And ColumnLimit = -1 Then
                        SetGridCell(GetSystemControl(Me), 0, col, GetResourceString(268452))
                    Else
                        SetGridCell(GetSystemControl(Me), 0, col, ConcatStrings(GetResourceString(39368), FormatValue(col, GetResourceString(2254))))
                    End If
                    ' Column values sit in row _rowCount+1, just below the last cost row.
                    SetGridCell(GetSystemControl(Me), _rowCount + 1, col, FormatValue(_columnValues(col), GetResourceString(2254)))
                End If
            Next

            SetGridCell(GetSystemControl(Me), 0, _columnCount + 1, GetResourceString(262210))

            ' Row values sit in column _columnCount+1, just right of the last cost column, with
            ' the same special label rule applied to RowLimit.
            For row = 1 To _secondaryLimit
                If row > _rowCount Then
                    SetGridCell(GetSystemControl(Me), row, _columnCount + 1, "")
                Else
                    If row = _rowCount And RowLimit = -1 Then
                        SetGridCell(GetSystemControl(Me), row, 0, GetResourceString(268452))
                    Else
                        SetGridCell(GetSystemControl(Me), row, 0, ConcatStrings(GetResourceString(299828), FormatValue(row, GetResourceString(2254))))
                    End If
                    SetGridCell(GetSystemControl(Me), row, _columnCount + 1, FormatValue(_rowValues(row), GetResourceString(2254)))
                End If
            Next

            ' Labels the column-value row added in the loop above.
            SetGridCell(GetSystemControl(Me), _rowCount + 1, 0, GetResourceString(51070))

            For row = 1 To _rowCount
                For col = 1 To _columnCount
                    SetGridCell(GetSystemControl(Me), row, col, FormatValue(CostMatrix(row, col), GetResourceString(2254)))
                Next
            Next

            ' Starts at _rowCount+2 so the column-value row at _rowCount+1 survives.
            For row = _rowCount + 2 To _secondaryLimit
                For col = 0 To DefaultLimit
                    SetGridCell(GetSystemControl(Me), row, col, "")
                Next
            Next

            ' Starts at _columnCount+2 so the row-value column survives; this also clears the
            ' totals column ReportValues writes.
            For row = 0 To _secondaryLimit
                For col = _columnCount + 2 To DefaultLimit
                    SetGridCell(GetSystemControl(Me), row, col, "")
                Next
            Next

            ' Result grid headers follow the same numbering and special-label rules as the system
            ' grid.
            For col = 1 To DefaultLimit
                SetGridCell(GetResultBox(Me), 0, 0, GetResourceString(268462))
                If col > _columnCount Then
                    SetGridCell(GetResultBox(Me), 0, col, "")
                ElseIf col = _columnCount And ColumnLimit = -1 Then
                    SetGridCell(GetResultBox(Me), 0, col, GetResourceString(268452))
                Else
                    SetGridCell(GetResultBox(Me), 0, col, ConcatStrings(GetResourceString(39368), FormatValue(col, GetResourceString(2254))))
                End If
            Next

            For row = 1 To _secondaryLimit
                If row > _rowCount Then
                    SetGridCell(GetResultBox(Me), row, 0, "")
                ElseIf row = _rowCount And RowLimit = -1 Then
                    SetGridCell(GetResultBox(Me), row, 0, GetResourceString(268452))
                Else
                    SetGridCell(GetResultBox(Me), row, 0, ConcatStrings(GetResourceString(299828), FormatValue(row, GetResourceString(2254))))
                End If
            Next

            For row = 1 To _rowCount
                For col = 1 To _columnCount
                    ' Every used cell gets the same placeholder text.
                    SetGridCell(GetResultBox(Me), row, col, GetResourceString(33012))
                Next
            Next

            ' The size passed includes one margin row and column beyond the table.
            ForwardToGridSetup(GetResultBox(Me), _rowCount + 1, _columnCount + 1)

            ' Clearing starts at _rowCount+1 here, because the result grid keeps no value margin.
            For row = _rowCount + 1 To _secondaryLimit
                For col = 0 To DefaultLimit
                    SetGridCell(GetResultBox(Me), row, col, "")
                Next
            Next

            For row = 0 To _secondaryLimit
                For col = _columnCount + 1 To DefaultLimit
                    SetGridCell(GetResultBox(Me), row, col, "")
                Next
            Next
        End Sub

        ''' <summary>
        ''' Only the used region, 1.._rowCount by 1.._columnCount, is reset.
        ''' </summary>
        Private Sub InitializeWeights()
            For row = 1 To _rowCount
                For col = 1 To _columnCount
                    WeightMatrix(row, col) = 0
                Next
            Next
        End Sub

        ''' <summary>
        ''' Adds cost times weight over the used cells, leaving out cells whose cost is 9999. For
        ''' example, costs 3 and 9999 with weights 2 and 5 give 6.
        ''' </summary>
        Private Function SumProducts(ByVal index As Integer) As Object
            Dim total As Integer = 0
            For row = 1 To _rowCount
                For col = 1 To _columnCount
                    If CostMatrix(row, col) <> 9999 Then
                        total += CostMatrix(row, col) * WeightMatrix(row, col)
                    End If
                Next
            Next
            Return total
        End Function

        ''' <summary>
        ''' Both arrays are read from index 1, so they need at least _rowCount+1 and _columnCount+1
        ''' elements.
        ''' </summary>
        Private Sub ReportValues(ByVal rowTotals As Integer(), ByVal columnTotals As Integer())
            ' Totals go in column _columnCount+2, one past the row-value column.
            SetGridCell(GetSystemControl(Me), 0, _columnCount + 2, GetResourceString(299836))

            For row = 1 To _rowCount
                SetGridCell(GetSystemControl(Me), row, _columnCount + 2, "")
            Next

            For row = 1 To _rowCount
                SetGridCell(GetSystemControl(Me), row, _columnCount + 2, FormatValue(rowTotals(row), GetResourceString(2254)))
            Next

            ' Column totals go in row _rowCount+2, one below the column-value row.
            SetGridCell(GetSystemControl(Me), _rowCount + 2, 0, GetResourceString(299848))

            For col = 1 To _columnCount
                SetGridCell(GetSystemControl(Me), _rowCount + 2, col, "")
            Next

            For col = 1 To _columnCount
                SetGridCell(GetSystemControl(Me), _rowCount + 2, col, FormatValue(columnTotals(col), GetResourceString(2254)))
            Next
        End Sub

    End Class
End Namespace
