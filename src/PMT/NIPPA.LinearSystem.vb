' Validates keystrokes typed into two grid editors and solves a linear system in place with
' Gauss-Jordan elimination and full pivoting. SolveSystem reads the square matrix _valueMatrix
' (size _currentValue) and _solutionColumnCount right-hand-side columns in _columnScores. When it
' finishes, _valueMatrix holds the inverse and _columnScores holds the solutions. The menu handler
' hands data to an external editor form, takes it back afterwards, then rebuilds the grid and
' status display.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer
Imports Lassalle.Flow
Imports C1.Win.C1Tile

Namespace PMT
Partial Public Class NIPPA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Number of right-hand-side columns in _columnScores; SolveSystem applies every row swap,
    ''' scaling and elimination step to them as well.
    ''' </summary>
    Private _solutionColumnCount As Integer

    ''' <summary>
    ''' Allows column 0 unchecked. In other columns it accepts digits, control keys, or the
    ''' UiDefaults.DefaultValue character if the editor text does not already contain it; any other
    ''' key is flagged on the editor and swallowed.
    ''' </summary>
    Public Sub NumeinFG(ByVal sender As Object, ByVal e As KeyPressEditEventArgs)
        SetControlError(GetErrorProvider1(Me), GetGridEditor(GetSystemGrid(Me)), "")
        If e.Col = 0 Then Exit Sub
        ' And binds tighter than Or, so the DefaultValue check applies only to that character,
        ' never to digits or control keys.
        If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And IndexOfText(GetControlText(GetGridEditor(GetSystemGrid(Me))), Geometry.UiDefaults.DefaultValue) = -1 Then Exit Sub
        SetControlError(GetErrorProvider1(Me), GetGridEditor(GetSystemGrid(Me)), Localization.SharedState.OkOnly2)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter as NumeinFG, but for the result grid's editor, with no column exempt.
    ''' </summary>
    Public Sub NumeinFGE(ByVal sender As Object, ByVal e As KeyPressEditEventArgs)
        SetControlError(GetErrorProvider1(Me), GetGridEditor(GetResultGrid(Me)), "")
        If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And IndexOfText(GetControlText(GetGridEditor(GetResultGrid(Me))), Geometry.UiDefaults.DefaultValue) = -1 Then Exit Sub
        SetControlError(GetErrorProvider1(Me), GetGridEditor(GetResultGrid(Me)), Localization.SharedState.OkOnly2)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Example with matrix [[1,2],[3,4]] and right side [5,6]: the first pivot is 4 at (2,2), the
    ''' second is -0.5 at (1,1). The result is x=-4, y=4.5, with the inverse [[-2,1],[1.5,-0.5]]
    ''' left in _valueMatrix.
    ''' </summary>
    Private Sub SolveSystem()
        Static _periodLoopIndex As Integer
        Static _flowLoopIndex As Integer
        Static _nodeLoopIndex As Integer
        Static _edgeLoopIndex As Integer
        Static _columnIndex As Integer
        Static _currentColumn As Integer
        Static _iterationCount As Integer
        ' Static locals are initialised once, so these arrays keep the size _gridColumnIndex had
        ' on the first call. They are indexed 1.._currentValue, which must not exceed it.
        Static _cachedRowIndices(_gridColumnIndex) As Integer
        Static _cachedColumnIndices(_gridColumnIndex) As Integer
        Static _cachedPeriodIndices(_gridColumnIndex) As Integer
        Static _cachedMinValue As Single
        Static _cachedMaxValue As Single
        Static _cachedScale As Single

        ' Resets the per-column pivot counters; 0 means the column has not yet been used as a
        ' pivot.
        For _edgeLoopIndex = 1 To _currentValue
            _cachedPeriodIndices(_edgeLoopIndex) = 0
        Next

        For _periodLoopIndex = 1 To _currentValue
            _cachedMinValue = 0
            ' Scans rows and columns not yet pivoted for the largest absolute value. Because of
            ' >=, a tie goes to the later element, and an all-zero block still picks a pivot,
            ' which the zero-pivot check then rejects.
            For _edgeLoopIndex = 1 To _currentValue
                If _cachedPeriodIndices(_edgeLoopIndex) <> 1 Then
                    For _columnIndex = 1 To _currentValue
                        If _cachedPeriodIndices(_columnIndex) = 0 Then
                            If Math.Abs(_valueMatrix(_edgeLoopIndex, _columnIndex)) >= _cachedMinValue Then
                                _cachedMinValue = Math.Abs(_valueMatrix(_edgeLoopIndex, _columnIndex))
                                _nodeLoopIndex = _edgeLoopIndex
                                _flowLoopIndex = _columnIndex
                            End If
                        ElseIf _cachedPeriodIndices(_columnIndex) > 1 Then
                            ' A column chosen as pivot twice means the matrix is singular, so
                            ' solving stops with the matrices partly reduced.
                            MsgBox("", MsgBoxStyle.OkOnly)
                            Exit Sub
                        End If
                    Next
                End If
            Next

            _cachedPeriodIndices(_flowLoopIndex) = _cachedPeriodIndices(_flowLoopIndex) + 1

            ' Swaps rows so the pivot lands on the diagonal at (_flowLoopIndex, _flowLoopIndex),
            ' in the matrix and the right-hand sides alike.
            If _nodeLoopIndex <> _flowLoopIndex Then
                For _currentColumn = 1 To _currentValue
                    _cachedMaxValue = _valueMatrix(_nodeLoopIndex, _currentColumn)
                    _valueMatrix(_nodeLoopIndex, _currentColumn) = _valueMatrix(_flowLoopIndex, _currentColumn)
                    _valueMatrix(_flowLoopIndex, _currentColumn) = _cachedMaxValue
                Next
                For _currentColumn = 1 To _solutionColumnCount
                    _cachedMaxValue = _columnScores(_nodeLoopIndex, _currentColumn)
                    _columnScores(_nodeLoopIndex, _currentColumn) = _columnScores(_flowLoopIndex, _currentColumn)
                    _columnScores(_flowLoopIndex, _currentColumn) = _cachedMaxValue
                Next
            End If

            ' Records the swapped row pair so the column order can be restored after elimination.
            _cachedColumnIndices(_periodLoopIndex) = _nodeLoopIndex
            _cachedRowIndices(_periodLoopIndex) = _flowLoopIndex

            ' A zero pivot means the matrix is singular; solving stops without the final
            ' unscrambling.
            If _valueMatrix(_flowLoopIndex, _flowLoopIndex) = 0 Then
                MsgBox("", MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            _cachedScale = CSng(1.0 / _valueMatrix(_flowLoopIndex, _flowLoopIndex))
            ' Setting the pivot to 1 before scaling leaves 1/pivot in its place, which builds the
            ' inverse in the same storage.
            _valueMatrix(_flowLoopIndex, _flowLoopIndex) = 1

            For _currentColumn = 1 To _currentValue
                _valueMatrix(_flowLoopIndex, _currentColumn) = _valueMatrix(_flowLoopIndex, _currentColumn) * _cachedScale
            Next
            For _currentColumn = 1 To _solutionColumnCount
                _columnScores(_flowLoopIndex, _currentColumn) = _columnScores(_flowLoopIndex, _currentColumn) * _cachedScale
            Next

            ' Eliminates the pivot column from every other row; zeroing the entry first again
            ' stores the inverse's column in place.
            For _iterationCount = 1 To _currentValue
                If _iterationCount <> _flowLoopIndex Then
                    _cachedMaxValue = _valueMatrix(_iterationCount, _flowLoopIndex)
                    _valueMatrix(_iterationCount, _flowLoopIndex) = 0
                    For _currentColumn = 1 To _currentValue
                        _valueMatrix(_iterationCount, _currentColumn) = _valueMatrix(_iterationCount, _currentColumn) - _valueMatrix(_flowLoopIndex, _currentColumn) * _cachedMaxValue
                    Next
                    For _currentColumn = 1 To _solutionColumnCount
                        _columnScores(_iterationCount, _currentColumn) = _columnScores(_iterationCount, _currentColumn) - _columnScores(_flowLoopIndex, _currentColumn) * _cachedMaxValue
                    Next
                End If
            Next
        Next

        ' Undoes the recorded row swaps as column swaps in reverse order, so the inverse columns
        ' match the original variable order.
        For _currentColumn = _currentValue To 1 Step -1
            If _cachedColumnIndices(_currentColumn) <> _cachedRowIndices(_currentColumn) Then
                For _columnIndex = 1 To _currentValue
                    _cachedMaxValue = _valueMatrix(_columnIndex, _cachedColumnIndices(_currentColumn))
                    _valueMatrix(_columnIndex, _cachedColumnIndices(_currentColumn)) = _valueMatrix(_columnIndex, _cachedRowIndices(_currentColumn))
                    _valueMatrix(_columnIndex, _cachedRowIndices(_currentColumn)) = _cachedMaxValue
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs in a fixed order: DatenUebergabe before the editor form is shown, DatenUebernahme after
    ''' it returns, then grid 0 is repopulated, _fileLoaded is cleared, the status label is emptied
    ''' and bild3 is called.
    ''' </summary>
    Private Sub TransferData(ByVal a As Object, ByVal b As EventArgs) Handles GozintographToolStripMenuItem.Click
        DatenUebergabe()
        Geometry.UiDefaults.EmptyText = "31.12"
        ShowFormDialog(GetExternalEditor(GetDefaultSource()), Me)
        DatenUebernahme()
        PopulateGrid(0)
        _fileLoaded = False
        SetToolItemText(GetStatusLabel(Me), Nothing)
        bild3()
    End Sub

End Class
End Namespace
