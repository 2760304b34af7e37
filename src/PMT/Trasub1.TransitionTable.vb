' Builds a square transition matrix for the form from four numeric parameters and a buffer size
' typed into its text boxes. The states fall into four consecutive blocks of bufferSize+1 states
' each. _columnNames gets one label per state, _gridValues gets the entries, and the main grid's
' row and column counts are sized to fit. The radio buttons pick the formulas: one writes sums
' such as 1 - _leftMargin - _heightRatio, the other products such as (1 - _leftMargin) * (1 -
' _heightRatio). The parameters and block offsets are kept in fields, so they remain set after the
' call.
Namespace PMT
Partial Public Class Trasub1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cells use 1-based row and column indexes, and block k covers indexes k*(bufferSize+1)+1
    ''' through (k+1)*(bufferSize+1). So _columnNames and _gridValues must accept indexes up to
    ''' 4*(bufferSize+1). If neither radio button is checked, only the names and grid sizes are set
    ''' and no matrix value is written.
    ''' </summary>
    Private Sub BuildTransitionTable(ByVal bufferSize As Integer)

        Dim i As Integer
        Dim col As Integer

        ResetGridMatrices()
        ' The four parameters are read again from their text boxes on every call rather than kept
        ' from an earlier build.
        _leftMargin = GetExternalFloatValue(GetTextBoxText(GetEin1Control(Me)))
        _heightRatio = GetExternalFloatValue(GetTextBoxText(GetEin2Control(Me)))
        _topMargin = GetExternalFloatValue(GetTextBoxText(GetRep1Control(Me)))
        _bottomMargin = GetExternalFloatValue(GetTextBoxText(GetRep2Control(Me)))
        ' The buffer size used from here on comes from the buffer text box and replaces the
        ' argument. CInt rounds a fractional entry, halves to even, so 2.5 gives 2.
        bufferSize = CInt(ParseNumericValue(GetTextBoxText(GetPufferBox(Me))))

        ' The state count is four blocks of bufferSize+1, so bufferSize 2 gives 12.
        _columnCount2 = (bufferSize + 1) * 4
        ' The grid is never smaller than 22 by 22. Below 20 states (bufferSize 3 or less) the size
        ' is fixed at 22; otherwise it is the state count plus 2, so bufferSize 5 gives 24 states
        ' and a 26 by 26 grid.
        If _columnCount2 < 20 Then
            SetRowCollectionCount(GetGridRows(GetMainGrid(Me)), 22)
            SetColumnCollectionCount(GetGridCols(GetMainGrid(Me)), 22)
        Else
            SetRowCollectionCount(GetGridRows(GetMainGrid(Me)), _columnCount2 + 2)
            SetColumnCollectionCount(GetGridCols(GetMainGrid(Me)), _columnCount2 + 2)
        End If

        ' col keeps counting across all four loops, so labels fill indexes 1 through
        ' 4*(bufferSize+1) in block order. Each label joins a prefix text, i formatted with text
        ' 2254, and a suffix text, and each loop uses a different prefix and suffix pairing.
        col = 0
        For i = 0 To bufferSize
            col = col + 1
            _columnNames(col) = CStr(ConcatThreeStrings(GetResourceText(299174), FormatText(i, GetResourceText(2254)), GetResourceText(299182)))
        Next
        For i = 0 To bufferSize
            col = col + 1
            _columnNames(col) = CStr(ConcatThreeStrings(GetResourceText(299190), FormatText(i, GetResourceText(2254)), GetResourceText(299182)))
        Next
        For i = 0 To bufferSize
            col = col + 1
            _columnNames(col) = CStr(ConcatThreeStrings(GetResourceText(299174), FormatText(i, GetResourceText(2254)), GetResourceText(299198)))
        Next
        For i = 0 To bufferSize
            col = col + 1
            _columnNames(col) = CStr(ConcatThreeStrings(GetResourceText(299190), FormatText(i, GetResourceText(2254)), GetResourceText(299198)))
        Next

        ' These are the first indexes of the four blocks. With bufferSize 2 they are 1, 4, 7 and
        ' 10, giving blocks 1-3, 4-6, 7-9 and 10-12. With bufferSize 0 they are 1, 2, 3 and 4, one
        ' state per block.
        _startRow = 1
        _midRow = 1 * (bufferSize + 1) + 1
        _maxRows = 2 * (bufferSize + 1) + 1
        _totalRows = 3 * (bufferSize + 1) + 1

        If GetRadioButtonChecked(GetSimplifiedRadio(Me)) Then

            ' Block 0 rows keep their diagonal, move into block 1 one index higher (_midRow+i+1)
            ' and into block 2 one index lower (_maxRows+i-1). The first row also reaches _midRow
            ' itself, so with bufferSize 2 row 1 gets (1,1), (1,4) and (1,5).
            SetMatrixValue(_gridValues, _startRow, _startRow, 1 - _leftMargin - _heightRatio)
            SetMatrixValue(_gridValues, _startRow, _midRow, _topMargin)
            ' With one state per block, _midRow+1 equals _maxRows. So this entry is skipped, and
            ' the next branch fills (1,3) with _bottomMargin instead.
            If bufferSize > 0 Then
                SetMatrixValue(_gridValues, _startRow, _midRow + 1, _topMargin)
            End If
            If bufferSize = 0 Then
                SetMatrixValue(_gridValues, _startRow, _maxRows, _bottomMargin)
            End If
            If bufferSize > 0 Then
                ' The loop stops at bufferSize-1 because for the last state _midRow+i+1 would land
                ' on _maxRows, the start of block 2. For bufferSize 1 the loop runs zero times.
                For i = 1 To bufferSize - 1
                    SetMatrixValue(_gridValues, _startRow + i, _startRow + i, 1 - _leftMargin - _heightRatio)
                    SetMatrixValue(_gridValues, _startRow + i, _midRow + i + 1, _topMargin)
                    SetMatrixValue(_gridValues, _startRow + i, _maxRows + i - 1, _bottomMargin)
                Next
                ' The last row of block 0 reaches both its shifted and its unshifted block-2
                ' neighbour; with bufferSize 2, row 3 gets (3,3), (3,8) and (3,9).
                SetMatrixValue(_gridValues, _startRow + bufferSize, _startRow + bufferSize, 1 - _leftMargin - _heightRatio)
                SetMatrixValue(_gridValues, _startRow + bufferSize, _maxRows + bufferSize - 1, _bottomMargin)
                SetMatrixValue(_gridValues, _startRow + bufferSize, _maxRows + bufferSize, _bottomMargin)
            End If

            ' Block 1 rows go back to block 0 at the same offset, forward one index within block
            ' 1, and to block 3 at the same offset. With bufferSize 2, row 4 gets (4,1), (4,4),
            ' (4,5) and (4,10).
            SetMatrixValue(_gridValues, _midRow, _startRow, _leftMargin)
            SetMatrixValue(_gridValues, _midRow, _midRow, 1 - _topMargin)
            If bufferSize > 0 Then
                SetMatrixValue(_gridValues, _midRow, _midRow + 1, 1 - _topMargin - _heightRatio)
            End If
            SetMatrixValue(_gridValues, _midRow, _totalRows, _bottomMargin)
            If bufferSize > 0 Then
                For i = 1 To bufferSize - 1
                    SetMatrixValue(_gridValues, _midRow + i, _startRow + i, _leftMargin)
                    SetMatrixValue(_gridValues, _midRow + i, _midRow + i + 1, 1 - _topMargin - _heightRatio)
                    SetMatrixValue(_gridValues, _midRow + i, _totalRows + i, _bottomMargin)
                    ' Only the first state of block 1 keeps a nonzero diagonal (1 - _topMargin).
                    ' The rest are written as an explicit 0, for example cells (5,5) and (6,6)
                    ' when bufferSize is 2.
                    SetMatrixValue(_gridValues, _midRow + i, _midRow + i, 0)
                Next
                SetMatrixValue(_gridValues, _midRow + bufferSize, _startRow + bufferSize, _leftMargin)
                SetMatrixValue(_gridValues, _midRow + bufferSize, _totalRows + bufferSize, _bottomMargin)
                SetMatrixValue(_gridValues, _midRow + bufferSize, _midRow + bufferSize, 0)
            End If

            ' The first block-2 row goes back to _startRow and on to _totalRows. Its diagonal is 0
            ' when the block has more states and 1 - _bottomMargin when it is the only one.
            SetMatrixValue(_gridValues, _maxRows, _startRow, _heightRatio)
            SetMatrixValue(_gridValues, _maxRows, _totalRows, _topMargin)
            If bufferSize > 0 Then
                SetMatrixValue(_gridValues, _maxRows, _maxRows, 0)
            Else
                SetMatrixValue(_gridValues, _maxRows, _maxRows, 1 - _bottomMargin)
            End If
            If bufferSize > 0 Then
                ' Later block-2 rows step back one index within the block with 1 - _leftMargin -
                ' _bottomMargin. Only the last row keeps 1 - _bottomMargin on its diagonal, so
                ' with bufferSize 2 row 9 gets (9,3), (9,8), (9,9) and (9,12).
                For i = 1 To bufferSize - 1
                    SetMatrixValue(_gridValues, _maxRows + i, _startRow + i, _heightRatio)
                    SetMatrixValue(_gridValues, _maxRows + i, _maxRows + i - 1, 1 - _leftMargin - _bottomMargin)
                    SetMatrixValue(_gridValues, _maxRows + i, _totalRows + i, _topMargin)
                    SetMatrixValue(_gridValues, _maxRows + i, _maxRows + i, 0)
                Next
                SetMatrixValue(_gridValues, _maxRows + bufferSize, _startRow + bufferSize, _heightRatio)
                SetMatrixValue(_gridValues, _maxRows + bufferSize, _maxRows + bufferSize - 1, 1 - _leftMargin - _bottomMargin)
                SetMatrixValue(_gridValues, _maxRows + bufferSize, _maxRows + bufferSize, 1 - _bottomMargin)
                SetMatrixValue(_gridValues, _maxRows + bufferSize, _totalRows + bufferSize, _topMargin)
            End If

            ' Block 3 rows point into block 1 one index higher and into block 2 one index lower.
            ' The first row has no lower target, and the last has no higher one. With bufferSize
            ' 2: row 10 gets (10,5) and (10,10), row 11 gets (11,6), (11,7) and (11,11), and row
            ' 12 gets (12,8) and (12,12).
            If bufferSize > 0 Then
                SetMatrixValue(_gridValues, _totalRows, _midRow + 1, _heightRatio)
            End If
            SetMatrixValue(_gridValues, _totalRows, _totalRows, 1 - _topMargin - _bottomMargin)
            If bufferSize > 0 Then
                For i = 1 To bufferSize - 1
                    SetMatrixValue(_gridValues, _totalRows + i, _midRow + i + 1, _heightRatio)
                    SetMatrixValue(_gridValues, _totalRows + i, _maxRows + i - 1, _leftMargin)
                    SetMatrixValue(_gridValues, _totalRows + i, _totalRows + i, 1 - _topMargin - _bottomMargin)
                Next
                SetMatrixValue(_gridValues, _totalRows + bufferSize, _maxRows + bufferSize - 1, _leftMargin)
                SetMatrixValue(_gridValues, _totalRows + bufferSize, _totalRows + bufferSize, 1 - _topMargin - _bottomMargin)
            End If

        ElseIf GetRadioButtonChecked(GetCompleteRadio(Me)) Then

            ' This mode uses the same blocks and shifts but writes products. With _leftMargin 0.1
            ' and _heightRatio 0.2 the diagonal is 0.9 * 0.8 = 0.72, against 0.7 in the other
            ' mode. It also fills cells the other mode leaves unset.
            SetMatrixValue(_gridValues, _startRow, _startRow, (1 - _leftMargin) * (1 - _heightRatio))
            SetMatrixValue(_gridValues, _startRow, _midRow, _topMargin)
            If bufferSize > 0 Then
                SetMatrixValue(_gridValues, _startRow, _midRow + 1, _topMargin * (1 - _heightRatio))
            End If
            ' Row _startRow reaches _totalRows with _topMargin * _bottomMargin for every
            ' bufferSize. At bufferSize 0 row 1 also gets column 3 from the next branch.
            SetMatrixValue(_gridValues, _startRow, _totalRows, _topMargin * _bottomMargin)
            If bufferSize = 0 Then
                SetMatrixValue(_gridValues, _startRow, _maxRows, 1 * _bottomMargin)
            End If
            If bufferSize > 0 Then
                For i = 1 To bufferSize - 1
                    SetMatrixValue(_gridValues, _startRow + i, _startRow + i, (1 - _leftMargin) * (1 - _heightRatio))
                    SetMatrixValue(_gridValues, _startRow + i, _midRow + i + 1, _topMargin * (1 - _heightRatio))
                    SetMatrixValue(_gridValues, _startRow + i, _maxRows + i - 1, _bottomMargin * (1 - _leftMargin))
                    SetMatrixValue(_gridValues, _startRow + i, _totalRows + i, _topMargin * _bottomMargin)
                Next
                SetMatrixValue(_gridValues, _startRow + bufferSize, _startRow + bufferSize, (1 - _leftMargin) * (1 - _heightRatio))
                SetMatrixValue(_gridValues, _startRow + bufferSize, _maxRows + bufferSize - 1, _bottomMargin * (1 - _leftMargin))
                SetMatrixValue(_gridValues, _startRow + bufferSize, _maxRows + bufferSize, _bottomMargin)
                SetMatrixValue(_gridValues, _startRow + bufferSize, _totalRows + bufferSize, _topMargin * _bottomMargin)
            End If

            SetMatrixValue(_gridValues, _midRow, _startRow, _leftMargin * (1 - _heightRatio))
            SetMatrixValue(_gridValues, _midRow, _midRow, 1 - _topMargin)
            If bufferSize > 0 Then
                SetMatrixValue(_gridValues, _midRow, _midRow + 1, (1 - _topMargin) * (1 - _heightRatio))
            End If
            SetMatrixValue(_gridValues, _midRow, _totalRows, _bottomMargin * (1 - _topMargin))
            If bufferSize > 0 Then
                For i = 1 To bufferSize - 1
                    SetMatrixValue(_gridValues, _midRow + i, _startRow + i, _leftMargin * (1 - _heightRatio))
                    SetMatrixValue(_gridValues, _midRow + i, _midRow + i + 1, (1 - _topMargin) * (1 - _heightRatio))
                    SetMatrixValue(_gridValues, _midRow + i, _totalRows + i, _bottomMargin * (1 - _topMargin))
                    SetMatrixValue(_gridValues, _midRow + i, _midRow + i, 0)
                    ' Each block-1 row after the first also reaches block 2 one index lower with
                    ' _leftMargin * _bottomMargin. The first row is skipped because _maxRows-1
                    ' lies inside block 1.
                    SetMatrixValue(_gridValues, _midRow + i, _maxRows + i - 1, _leftMargin * _bottomMargin)
                Next
                SetMatrixValue(_gridValues, _midRow + bufferSize, _startRow + bufferSize, _leftMargin * (1 - _heightRatio))
                SetMatrixValue(_gridValues, _midRow + bufferSize, _totalRows + bufferSize, _bottomMargin * (1 - _topMargin))
                SetMatrixValue(_gridValues, _midRow + bufferSize, _midRow + bufferSize, 0)
                SetMatrixValue(_gridValues, _midRow + bufferSize, _maxRows + bufferSize - 1, _leftMargin * _bottomMargin)
            End If

            ' The first block-2 row gets (1 - _leftMargin) * _heightRatio back to _startRow and
            ' _topMargin * (1 - _bottomMargin) on to _totalRows.
            SetMatrixValue(_gridValues, _maxRows, _startRow, (1 - _leftMargin) * _heightRatio)
            SetMatrixValue(_gridValues, _maxRows, _totalRows, _topMargin * (1 - _bottomMargin))
            If bufferSize > 0 Then
                SetMatrixValue(_gridValues, _maxRows, _maxRows, 0)
            Else
                SetMatrixValue(_gridValues, _maxRows, _maxRows, 1 - _bottomMargin)
            End If
            If bufferSize > 0 Then
                ' Block-2 rows also reach block 1 one index higher with _topMargin * _heightRatio.
                ' The bufferSize guard and the separate last row both keep _midRow+i+1 from
                ' reaching _maxRows.
                SetMatrixValue(_gridValues, _maxRows, _midRow + 1, _topMargin * _heightRatio)
            End If
            If bufferSize > 0 Then
                For i = 1 To bufferSize - 1
                    SetMatrixValue(_gridValues, _maxRows + i, _startRow + i, _heightRatio * (1 - _leftMargin))
                    SetMatrixValue(_gridValues, _maxRows + i, _maxRows + i - 1, (1 - _leftMargin) * (1 - _bottomMargin))
                    SetMatrixValue(_gridValues, _maxRows + i, _totalRows + i, _topMargin * (1 - _bottomMargin))
                    SetMatrixValue(_gridValues, _maxRows + i, _maxRows + i, 0)
                    SetMatrixValue(_gridValues, _maxRows + i, _midRow + i + 1, _topMargin * _heightRatio)
                Next
                SetMatrixValue(_gridValues, _maxRows + bufferSize, _startRow + bufferSize, _heightRatio * (1 - _leftMargin))
                SetMatrixValue(_gridValues, _maxRows + bufferSize, _maxRows + bufferSize - 1, (1 - _leftMargin) * (1 - _bottomMargin))
                SetMatrixValue(_gridValues, _maxRows + bufferSize, _maxRows + bufferSize, 1 - _bottomMargin)
                SetMatrixValue(_gridValues, _maxRows + bufferSize, _totalRows + bufferSize, _topMargin * (1 - _bottomMargin))
            End If

            If bufferSize > 0 Then
                SetMatrixValue(_gridValues, _totalRows, _midRow + 1, (1 - _topMargin) * _heightRatio)
            End If
            SetMatrixValue(_gridValues, _totalRows, _totalRows, (1 - _topMargin) * (1 - _bottomMargin))
            ' Every block-3 row, including the single row at bufferSize 0, reaches block 0 at the
            ' same offset with _leftMargin * _heightRatio, so row 4 then holds (4,1) and (4,4).
            SetMatrixValue(_gridValues, _totalRows, _startRow, _leftMargin * _heightRatio)
            If bufferSize > 0 Then
                For i = 1 To bufferSize - 1
                    SetMatrixValue(_gridValues, _totalRows + i, _midRow + i + 1, _heightRatio * (1 - _topMargin))
                    SetMatrixValue(_gridValues, _totalRows + i, _maxRows + i - 1, _leftMargin * (1 - _bottomMargin))
                    SetMatrixValue(_gridValues, _totalRows + i, _totalRows + i, (1 - _topMargin) * (1 - _bottomMargin))
                    SetMatrixValue(_gridValues, _totalRows + i, _startRow + i, _leftMargin * _heightRatio)
                Next
                ' The last block-3 row has no block-1 target. With bufferSize 2, row 12 gets
                ' (12,8), (12,12) and (12,3).
                SetMatrixValue(_gridValues, _totalRows + bufferSize, _maxRows + bufferSize - 1, _leftMargin * (1 - _bottomMargin))
                SetMatrixValue(_gridValues, _totalRows + bufferSize, _totalRows + bufferSize, (1 - _topMargin) * (1 - _bottomMargin))
                SetMatrixValue(_gridValues, _totalRows + bufferSize, _startRow + bufferSize, _leftMargin * _heightRatio)
            End If

        End If

    End Sub

End Class
End Namespace
