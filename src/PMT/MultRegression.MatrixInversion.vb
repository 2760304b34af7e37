' Provides the matrix routines and several handlers for the multiple-regression form. determinant
' reduces _inverseMatrix to triangular form to get its determinant. ReduceMatrix inverts matR in
' place by Gauss-Jordan elimination with full pivoting, repeats each row operation on _bounds, and
' reports the outcome in _loadStage. Both routines index from 1 and overwrite their input
' matrices, so data must be loaded before each call. ApplyObservationCount resizes the result grid
' to the entered observation count and resets nColP1 and NcolVarX before calling bild0.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer

Namespace PMT
Partial Public Class MultRegression
    Inherits Form

    ''' <summary>
    ''' Square working matrix used from index 1 to j0, so j0 may be at most 50. ReduceMatrix
    ''' replaces its contents with the inverse.
    ''' </summary>
    Dim matR(50, 50) As Double
    Dim j0 As Integer
    Dim nColP1 As Integer
    Dim NcolVarX As Integer

    ''' <summary>
    ''' A click clears the coordinate label's text and hides the label.
    ''' </summary>
    Private Sub HandleMouseDown(sender As Object, e As MouseEventArgs)
        SetLabelText(GetCoordInfoLabel(Me), Nothing)
        SetControlVisible(GetCoordInfoLabel(Me), False)
    End Sub

#Region "Linear Algebra"

    ''' <summary>
    ''' Returns the determinant of the top-left Norder by Norder block of _inverseMatrix and
    ''' destroys that block by elimination. When a diagonal entry is zero, a later column with a
    ''' nonzero entry in that row is swapped in, and each swap flips the sign. Example:
    ''' [[0,2],[3,4]] becomes [[2,0],[4,3]] with sign -1, giving -2. The lower entry becomes
    ''' 3-4*0/2=3, so the result is -6.
    ''' </summary>
    Public Function determinant(ByVal Norder As Integer) As Double
        Dim sum As Double
        Dim i0, jVari, iEqua, iNext As Integer
        Dim swapValue As Double
        Dim joinCol As Boolean

        sum = 1
        For i0 = 1 To Norder
            If _inverseMatrix(i0, i0) = 0 Then
                ' joindre colonne (i0..Norder)
                jVari = i0
                ' Scans right along row i0. If every remaining entry is zero, the matrix is
                ' singular and 0 is returned at once.
                Do
                    joinCol = True
                    If _inverseMatrix(i0, jVari) = 0 Then
                        If jVari = Norder Then
                            sum = 0
                            Exit Function
                        End If
                        joinCol = False
                        jVari += 1
                    End If
                    If _inverseMatrix(i0, jVari) <> 0 Then
                        ' Only rows from i0 down are swapped, because entries above them are never
                        ' read again.
                        For iEqua = i0 To Norder
                            swapValue = _inverseMatrix(iEqua, jVari)
                            _inverseMatrix(iEqua, jVari) = _inverseMatrix(iEqua, i0)
                            _inverseMatrix(iEqua, i0) = swapValue
                        Next
                        sum = -sum
                        joinCol = True
                    End If
                Loop Until joinCol
            End If
            sum *= _inverseMatrix(i0, i0)
            If i0 < Norder Then
                iNext = i0 + 1
                For iEqua = iNext To Norder
                    For jVari = iNext To Norder
                        ' Subtracts a multiple of row i0 so that column i0 below the diagonal
                        ' becomes zero. Only the lower-right block is updated, since nothing else
                        ' is read later.
                        _inverseMatrix(iEqua, jVari) = _inverseMatrix(iEqua, jVari) - _inverseMatrix(iEqua, i0) * _inverseMatrix(i0, jVari) / _inverseMatrix(i0, i0)
                    Next
                Next
            End If
        Next i0
        Return sum

    End Function

    ''' <summary>
    ''' Inverts matR over 1..j0 in place and applies every row operation to columns 1.._order of
    ''' _bounds. _loadStage ends as 0 on success, 1 when a column would be pivoted twice, and 2 on a
    ''' zero pivot. In both failure cases the matrices are left partly reduced.
    ''' </summary>
    Private Sub ReduceMatrix()
        Static _pivotCount, _pivotRow, _pivotCol, _colIndex, _rowIndex, _stateInt6, _elimRow As Integer
        Static _colPermutation(50), _rowPermutation(50), _nonZeroCounts(50) As Integer
        Static _stateDouble1, _pivotValue, _pivotInverse As Double

        _loadStage = 0
        ' Each _nonZeroCounts entry records whether its column has already supplied a pivot.
        For _colIndex = 1 To j0
            _nonZeroCounts(_colIndex) = 0
        Next
        For _pivotCount = 1 To j0
            _stateDouble1 = 0
            ' Searches unused rows and columns for the largest absolute value, and a later tie
            ' wins. The first index is the row, so _pivotCol holds the pivot's row and _pivotRow
            ' holds its column.
            For _colIndex = 1 To j0
                If _nonZeroCounts(_colIndex) <> 1 Then
                    For _rowIndex = 1 To j0
                        If _nonZeroCounts(_rowIndex) = 0 Then
                            If Math.Abs(matR(_colIndex, _rowIndex)) >= _stateDouble1 Then
                                _stateDouble1 = Math.Abs(matR(_colIndex, _rowIndex))
                                _pivotCol = _colIndex
                                _pivotRow = _rowIndex
                            End If
                        ElseIf _nonZeroCounts(_rowIndex) > 1 Then
                            _loadStage = 1
                            Exit Sub
                        End If
                    Next
                End If
            Next
            _nonZeroCounts(_pivotRow) += 1
            ' Swapping the rows moves the pivot onto the diagonal. The swap is recorded so it can
            ' be undone as a column swap at the end.
            If _pivotCol <> _pivotRow Then
                For _stateInt6 = 1 To j0
                    _pivotValue = matR(_pivotCol, _stateInt6)
                    matR(_pivotCol, _stateInt6) = matR(_pivotRow, _stateInt6)
                    matR(_pivotRow, _stateInt6) = _pivotValue
                Next
                For _stateInt6 = 1 To _order
                    _pivotValue = _bounds(_pivotCol, _stateInt6)
                    _bounds(_pivotCol, _stateInt6) = _bounds(_pivotRow, _stateInt6)
                    _bounds(_pivotRow, _stateInt6) = _pivotValue
                Next
            End If
            _rowPermutation(_pivotCount) = _pivotCol
            _colPermutation(_pivotCount) = _pivotRow
            If matR(_pivotRow, _pivotRow) = 0 Then
                _loadStage = 2
                Exit Sub
            End If
            _pivotInverse = 1 / matR(_pivotRow, _pivotRow)
            ' Setting the diagonal to 1 before scaling leaves 1/pivot there. For example, a pivot
            ' of 4 ends as 0.25.
            matR(_pivotRow, _pivotRow) = 1
            For _stateInt6 = 1 To j0
                matR(_pivotRow, _stateInt6) *= _pivotInverse
            Next
            For _stateInt6 = 1 To _order
                _bounds(_pivotRow, _stateInt6) *= _pivotInverse
            Next
            For _elimRow = 1 To j0
                If _elimRow <> _pivotRow Then
                    _pivotValue = matR(_elimRow, _pivotRow)
                    ' Zeroing this entry first makes the subtraction leave -value/pivot in the
                    ' pivot column, which is that row's entry of the inverse.
                    matR(_elimRow, _pivotRow) = 0
                    For _stateInt6 = 1 To j0
                        matR(_elimRow, _stateInt6) -= matR(_pivotRow, _stateInt6) * _pivotValue
                    Next
                    For _stateInt6 = 1 To _order
                        _bounds(_elimRow, _stateInt6) -= _bounds(_pivotRow, _stateInt6) * _pivotValue
                    Next
                End If
            Next
        Next
        ' Undoes the row swaps as column swaps in reverse order to restore the inverse's column
        ' order.
        For _stateInt6 = j0 To 1 Step -1
            If _rowPermutation(_stateInt6) <> _colPermutation(_stateInt6) Then
                For _rowIndex = 1 To j0
                    _pivotValue = matR(_rowIndex, _rowPermutation(_stateInt6))
                    matR(_rowIndex, _rowPermutation(_stateInt6)) = matR(_rowIndex, _colPermutation(_stateInt6))
                    matR(_rowIndex, _colPermutation(_stateInt6)) = _pivotValue
                Next
            End If
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Refits the grid columns on every sizer resize.
    ''' </summary>
    Private Sub HandleSizerResize(sender As Object, e As C1SizerEventArgs)
        ResizeColumnsToFit(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Runs when focus leaves either text box, but it always reads the observations box.
    ''' </summary>
    Private Sub ApplyObservationCount(sender As Object, e As EventArgs) Handles TbBeobachtungen.Leave, TbUnabVariablen.Leave
        Dim minCount As Integer

        If ParseInteger(GetTextBoxText(GetObservationsTextBox(Me))) < minCount Then
            MsgBox(GetResourceObject(200600) & Format(minCount, GetResourceObject(2254)), MsgBoxStyle.OkOnly)
            SetTextBoxText(GetObservationsTextBox(Me), Format(minCount, GetResourceObject(2254)))
            FocusControl(GetObservationsTextBox(Me))
        End If
        ' A count above 2000 returns focus to the box and exits without changing the grid, leaving
        ' the text as entered.
        If ParseInteger(GetTextBoxText(GetObservationsTextBox(Me))) > 2000 Then
            MsgBox(GetResourceObject(200658) & Format(2000, GetResourceObject(2254)), MsgBoxStyle.OkOnly)
            FocusControl(GetObservationsTextBox(Me))
            Exit Sub
        End If
        _rowCount = ParseInteger(GetTextBoxText(GetObservationsTextBox(Me)))
        ' The grid is given one row more than the observation count.
        SetRowCount(GetGridRows(GetErgeb(Me)), _rowCount + 1)
        ApplyRangeOperation(GetErgeb(Me), _rowCount + 1, 0)
        ApplyRangeOperation(GetErgeb(Me), 0, 2)
        SetButtonText(GetButton1(Me), ResourceKeys.CellText.ButtonCaption)
        FormatGridColumns()
        ' Resets the column counters and re-enables the variable box before calling bild0.
        nColP1 = -1
        NcolVarX = 0
        SetControlEnabled(GetUnabVariableTextBox(Me), True)
        bild0()
    End Sub
End Class

End Namespace
