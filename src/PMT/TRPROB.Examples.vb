' Loads a preset cost matrix with its row and column totals, or restores saved totals, into the
' form's shared state, then rebuilds the grid and resets the search state. Each preset puts the
' row and column counts both in the two count text boxes and in _rowCount and _columnCount, and
' fills CostMatrix, _rowValues and _columnValues from index 1. Rebuilding is left to
' ForwardToGridSetup, FillTable and InitializeWeights, which run only after the data is in place.
Namespace PMT
Partial Public Class TRPROB
    Inherits Form

    ''' <summary>
    ''' Row and column counts in use; every branch keeps them equal to the numbers written into the
    ''' two count boxes.
    ''' </summary>
    Dim _rowCount As Integer
    Dim _columnCount As Integer
    ''' <summary>
    ''' A value of -1 in either limit makes the restore branch drop one row or column before
    ''' copying; every call to LoadExample ends by setting both back to zero.
    ''' </summary>
    Dim RowLimit As Integer
    Dim ColumnLimit As Integer
    Dim _columnIndex As Integer
    Dim _bestValue As Integer
    Dim _currentValue As Integer

    Private Sub LoadExample(ByVal problemNumber As Integer)
        ' Preset 1 is balanced: row totals 15+25+5 and column totals 5+15+15+10 both come to 45.
        If problemNumber = 1 Then
            SetTextBoxText(GetNABox(Me), ConvertIntToString(3))
            SetTextBoxText(GetNBBox(Me), ConvertIntToString(4))
            _rowCount = 3
            _columnCount = 4
            CostMatrix(1, 1) = 10
            CostMatrix(1, 2) = 0
            CostMatrix(1, 3) = 20
            CostMatrix(1, 4) = 11
            CostMatrix(2, 1) = 12
            CostMatrix(2, 2) = 7
            CostMatrix(2, 3) = 9
            CostMatrix(2, 4) = 20
            CostMatrix(3, 1) = 0
            CostMatrix(3, 2) = 14
            CostMatrix(3, 3) = 16
            CostMatrix(3, 4) = 18
            _rowValues(1) = 15
            _rowValues(2) = 25
            _rowValues(3) = 5
            _columnValues(1) = 5
            _columnValues(2) = 15
            _columnValues(3) = 15
            _columnValues(4) = 10
        End If
        ' Preset 2 also balances, with 10+8+7 and 6+5+8+6 both equal to 25.
        If problemNumber = 2 Then
            SetTextBoxText(GetNABox(Me), ConvertIntToString(3))
            SetTextBoxText(GetNBBox(Me), ConvertIntToString(4))
            _rowCount = 3
            _columnCount = 4
            CostMatrix(1, 1) = 7
            CostMatrix(1, 2) = 2
            CostMatrix(1, 3) = 4
            CostMatrix(1, 4) = 7
            CostMatrix(2, 1) = 9
            CostMatrix(2, 2) = 5
            CostMatrix(2, 3) = 3
            CostMatrix(2, 4) = 3
            CostMatrix(3, 1) = 7
            CostMatrix(3, 2) = 7
            CostMatrix(3, 3) = 6
            CostMatrix(3, 4) = 4
            _rowValues(1) = 10
            _rowValues(2) = 8
            _rowValues(3) = 7
            _columnValues(1) = 6
            _columnValues(2) = 5
            _columnValues(3) = 8
            _columnValues(4) = 6
        End If
        ' Preset 3 balances at 6900, since 1400+2600+2900 matches 900+1200+600+400+1700+1100+1000.
        If problemNumber = 3 Then
            SetTextBoxText(GetNABox(Me), ConvertIntToString(3))
            SetTextBoxText(GetNBBox(Me), ConvertIntToString(7))
            _rowCount = 3
            _columnCount = 7
            CostMatrix(1, 1) = 39
            CostMatrix(1, 2) = 14
            CostMatrix(1, 3) = 11
            CostMatrix(1, 4) = 14
            CostMatrix(1, 5) = 16
            CostMatrix(1, 6) = 82
            CostMatrix(1, 7) = 8
            CostMatrix(2, 1) = 27
            CostMatrix(2, 2) = 9
            CostMatrix(2, 3) = 12
            CostMatrix(2, 4) = 9
            CostMatrix(2, 5) = 26
            CostMatrix(2, 6) = 95
            CostMatrix(2, 7) = 17
            CostMatrix(3, 1) = 24
            CostMatrix(3, 2) = 14
            CostMatrix(3, 3) = 17
            CostMatrix(3, 4) = 13
            CostMatrix(3, 5) = 28
            CostMatrix(3, 6) = 99
            CostMatrix(3, 7) = 20
            _rowValues(1) = 1400
            _rowValues(2) = 2600
            _rowValues(3) = 2900
            _columnValues(1) = 900
            _columnValues(2) = 1200
            _columnValues(3) = 600
            _columnValues(4) = 400
            _columnValues(5) = 1700
            _columnValues(6) = 1100
            _columnValues(7) = 1000
        End If
        ' Preset 4 balances at 24, with 11+13 against 6+4+14.
        If problemNumber = 4 Then
            SetTextBoxText(GetNABox(Me), ConvertIntToString(2))
            SetTextBoxText(GetNBBox(Me), ConvertIntToString(3))
            _rowCount = 2
            _columnCount = 3
            CostMatrix(1, 1) = 60
            CostMatrix(1, 2) = 40
            CostMatrix(1, 3) = 30
            CostMatrix(2, 1) = 20
            CostMatrix(2, 2) = 30
            CostMatrix(2, 3) = 50
            _rowValues(1) = 11
            _rowValues(2) = 13
            _columnValues(1) = 6
            _columnValues(2) = 4
            _columnValues(3) = 14
        End If
        ' Restores row totals from _baseValues and column totals from _defaultValues, for the
        ' current counts less any row or column flagged by a -1 limit; for example, a _rowCount of
        ' 4 with RowLimit at -1 copies only rows 1 to 3.
        If problemNumber = 9 Then
            If RowLimit = -1 Then
                RowLimit = 0
                _rowCount -= 1
            End If
            If ColumnLimit = -1 Then
                ColumnLimit = 0
                _columnCount -= 1
            End If
            SetTextBoxText(GetNABox(Me), ConvertIntToString(_rowCount))
            SetTextBoxText(GetNBBox(Me), ConvertIntToString(_columnCount))
            ' problemNumber is reused as the loop counter and ends at _rowCount+1; no later test
            ' reads it.
            For problemNumber = 1 To _rowCount
                _rowValues(problemNumber) = _baseValues(problemNumber)
            Next
            For _columnIndex = 1 To _columnCount
                _columnValues(_columnIndex) = _defaultValues(_columnIndex)
            Next
        End If
        ' A number that matches no branch skips all the loading above and only rebuilds the grid
        ' from the data already held.
        ForwardToGridSetup(GetDataList(Me), 1, 0)
        FillTable()
        InitializeWeights()
        ' These are zeroed only after the rebuild, so a -1 limit set before this call still
        ' reaches the restore branch.
        RowLimit = 0
        ColumnLimit = 0
        _currentValue = 0
        _bestValue = 0
        SetButtonText(GetButton1(Me), ConcatStrings(GetResourceString(5418), Localization.SharedState.StartCaption))
    End Sub

End Class
End Namespace
