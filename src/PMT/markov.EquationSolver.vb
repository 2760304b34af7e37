' Part of the markov form: two key-press filters for text boxes, an in-place Gauss-Jordan solver
' with full pivoting, and a routine that writes results to List2. The solver works on the shared
' _transitionMatrix and EmissionMatrix, whose sizes come from ColumnSplitCount and zeilen1.
' PrintResults reports EmissionMatrix column 1, so SolveLinearSystem must finish first for the
' output to show a solution.
Namespace PMT
Partial Public Class markov
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zero-based copy filled by PrintResults: slot i-1 of column 1 gets EmissionMatrix(i, 1) for i
    ''' up to ColumnSplitCount-1, so the last state is never copied here.
    ''' </summary>
    Dim _shiftedColumn(14, 1) As Single

    ''' <summary>
    ''' Clears the error first, so a valid key removes an earlier warning; a rejected key is
    ''' swallowed by setting e.Handled.
    ''' </summary>
    Sub Numein(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ErrorProvider1.SetError(CType(sender, Control), "")
        ' VB's Or and And do not short-circuit, so the late-bound CallByName chain runs on every
        ' key press, digits included; the DefaultValue character passes only when that chain
        ' returns -1.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And CallByName(CallByName(sender, LookupItem(2510), CallType.Get), LookupItem(2522), CallType.Get, Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Integer variant of Numein: only digits and control keys such as backspace get through.
    ''' </summary>
    Sub NumeinInt(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ErrorProvider1.SetError(CType(sender, Control), "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.IntegerOnlyMessage)
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Solves in place by full pivoting. On exit _transitionMatrix holds its inverse and
    ''' EmissionMatrix columns 1 to zeilen1 hold the solutions. Indexing is 1-based and the pivot
    ''' arrays hold 14 entries, so ColumnSplitCount must be at most 14.
    ''' </summary>
    Private Sub SolveLinearSystem()
        ' Static locals keep their values between calls, which is why _counts is reset at the
        ' start of each call.
        Static _currentRow, _currentColumn, _pivotRow, _endIndex, _colIndex, _innerIndex, _maxIndex As Integer
        Static _pivotCols(14) As Integer
        Static _pivotRows(14) As Integer
        Static _counts(14) As Integer
        Static _pivotValue, _multiplier, _inverseScale As Single

        'gauss jordan avec pivot total iteratif

        For _endIndex = 1 To ColumnSplitCount
            _counts(_endIndex) = 0
        Next

        For _currentRow = 1 To ColumnSplitCount

            _pivotValue = 0

            ' Searches only rows and columns not yet used as pivots; >= lets a later equal value
            ' win, and an all-zero remainder still yields a pivot, which the zero check below
            ' catches.
            For _endIndex = 1 To ColumnSplitCount
                If _counts(_endIndex) <> 1 Then
                    For _colIndex = 1 To ColumnSplitCount
                        If _counts(_colIndex) = 0 Then
                            If Math.Abs(_transitionMatrix(_endIndex, _colIndex)) >= _pivotValue Then
                                _pivotValue = Math.Abs(_transitionMatrix(_endIndex, _colIndex))
                                _pivotRow = _endIndex
                                _currentColumn = _colIndex
                            End If
                        ElseIf _counts(_colIndex) > 1 Then
                            MsgBox(LookupItem(59536), MsgBoxStyle.OkOnly)
                            Exit Sub
                        End If
                    Next
                End If
            Next

            _counts(_currentColumn) = _counts(_currentColumn) + 1

            ' Swapping rows in both matrices together keeps each equation's right-hand side with
            ' its coefficients.
            If _pivotRow <> _currentColumn Then
                For _innerIndex = 1 To ColumnSplitCount
                    _multiplier = _transitionMatrix(_pivotRow, _innerIndex)
                    _transitionMatrix(_pivotRow, _innerIndex) = _transitionMatrix(_currentColumn, _innerIndex)
                    _transitionMatrix(_currentColumn, _innerIndex) = _multiplier
                Next

                For _innerIndex = 1 To zeilen1
                    _multiplier = EmissionMatrix(_pivotRow, _innerIndex)
                    EmissionMatrix(_pivotRow, _innerIndex) = EmissionMatrix(_currentColumn, _innerIndex)
                    EmissionMatrix(_currentColumn, _innerIndex) = _multiplier
                Next
            End If

            ' Recorded so the final loop can undo the row interchanges on the inverse.
            _pivotRows(_currentRow) = _pivotRow
            _pivotCols(_currentRow) = _currentColumn

            If _transitionMatrix(_currentColumn, _currentColumn) = 0 Then
                MsgBox(LookupItem(59594), MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            ' Setting the diagonal to 1 before scaling leaves it holding 1/pivot, building the
            ' inverse in place; a pivot of 4 leaves 0.25.
            _inverseScale = 1.0 / _transitionMatrix(_currentColumn, _currentColumn)
            _transitionMatrix(_currentColumn, _currentColumn) = 1

            For _innerIndex = 1 To ColumnSplitCount
                _transitionMatrix(_currentColumn, _innerIndex) = _transitionMatrix(_currentColumn, _innerIndex) * _inverseScale
            Next

            For _innerIndex = 1 To zeilen1
                EmissionMatrix(_currentColumn, _innerIndex) = EmissionMatrix(_currentColumn, _innerIndex) * _inverseScale
            Next

            For _maxIndex = 1 To ColumnSplitCount
                If _maxIndex <> _currentColumn Then
                    ' Zeroing before subtraction makes this entry end as -multiplier/pivot; with
                    ' multiplier 2 and pivot 4 it becomes -0.5.
                    _multiplier = _transitionMatrix(_maxIndex, _currentColumn)
                    _transitionMatrix(_maxIndex, _currentColumn) = 0

                    For _innerIndex = 1 To ColumnSplitCount
                        _transitionMatrix(_maxIndex, _innerIndex) = _transitionMatrix(_maxIndex, _innerIndex) - _transitionMatrix(_currentColumn, _innerIndex) * _multiplier
                    Next

                    For _innerIndex = 1 To zeilen1
                        EmissionMatrix(_maxIndex, _innerIndex) = EmissionMatrix(_maxIndex, _innerIndex) - EmissionMatrix(_currentColumn, _innerIndex) * _multiplier
                    Next
                End If
            Next

        Next

        ' Undoes the interchanges in reverse order as column swaps of the inverse; EmissionMatrix
        ' needs no such step.
        For _innerIndex = ColumnSplitCount To 1 Step -1
            If _pivotRows(_innerIndex) <> _pivotCols(_innerIndex) Then
                For _colIndex = 1 To ColumnSplitCount
                    _multiplier = _transitionMatrix(_colIndex, _pivotRows(_innerIndex))
                    _transitionMatrix(_colIndex, _pivotRows(_innerIndex)) = _transitionMatrix(_colIndex, _pivotCols(_innerIndex))
                    _transitionMatrix(_colIndex, _pivotCols(_innerIndex)) = _multiplier
                Next
            End If
        Next

    End Sub

    Private Sub PrintResults()
        Dim i As Integer
        Dim ratio, mean As Object

        List2.AddItem(LookupItem(70540) & Localization.SharedState.ResultsHeader & LookupItem(59340))

        ' One line per state: its label and its value from column 1.
        For i = 1 To ColumnSplitCount
            List2.AddItem(LookupItem(70540) & _stateLabels(i) & LookupItem(169958) & Format(EmissionMatrix(i, 1), LookupItem(6982)))
        Next

        mean = 0.0

        ' CInt throws if NPbox holds text that is not a number.
        RetryCount = CInt(NPbox.Text)

        ' mean is the sum of EmissionMatrix(i, 1) times (i-1); with three states holding 0.5, 0.3
        ' and 0.2 it is 0.3 + 0.4 = 0.7.
        For i = 1 To ColumnSplitCount - 1
            _shiftedColumn(i - 1, 1) = EmissionMatrix(i, 1)
            mean = mean + EmissionMatrix(i, 1) * (i - 1)
        Next

        mean = mean + EmissionMatrix(ColumnSplitCount, 1) * (ColumnSplitCount - 1)

        List2.AddItem(Localization.SharedState.MeanLabel & LookupItem(21766) & Format(mean, LookupItem(6982)))

        ' One minus the first state's value, scaled by TertiaryRatio; 0.5 with a TertiaryRatio of
        ' 2 gives 1.0.
        ratio = (1 - EmissionMatrix(1, 1)) * TertiaryRatio

        List2.AddItem(Localization.SharedState.RatioLabel & LookupItem(170108) & Format(ratio, LookupItem(6982)))

    End Sub

End Class
End Namespace
