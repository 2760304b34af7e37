' Checks keystrokes typed into numeric text boxes, and solves linear systems in place by
' Gauss-Jordan elimination with full pivoting on the form's shared arrays. The key handlers block
' a character by setting e.Handled and report it through ErrorProvider1. SolveLinearSystem works
' on a 1-based square matrix _gridValues of order _columnCount2 and on right-hand sides _augmented
' with _columnCount columns. When elimination completes, _gridValues holds the inverse and
' _augmented holds the solutions. Its static bookkeeping arrays limit the order to 110.
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports PMT
Namespace PMT
Partial Public Class Trasub1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Accepts digits, control keys and at most one Geometry.UiDefaults.DefaultValue character,
    ''' checked against the text already in the box.
    ''' </summary>
    Sub Numein(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Clearing first means that any accepted key removes an earlier error message.
        ErrorProvider1.SetError(sender, "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(sender, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Control keys stay allowed so that editing keys such as backspace still work.
    ''' </summary>
    Sub NumeinInt(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ErrorProvider1.SetError(sender, "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            ErrorProvider1.SetError(sender, Localization.SharedState.InvalidIntegerMessage)
            e.Handled = True
        End If
    End Sub


    Private Sub SolveLinearSystem()
        'Gauss-Jordan elimination with full pivoting
        '   <!>  Independent terms are in _augmented, one column for each system
        Static _entryIndex As Integer, _columnOffset As Integer, _pageOffset As Integer, _pageWidth As Integer
        Static _pageHeight As Integer, _cellWidth As Integer, _cellHeight As Integer
        Static _cellWidths As Integer() = New Integer(110) {}
        Static _cellHeights As Integer() = New Integer(110) {}
        Static _columnCounts As Integer() = New Integer(110) {}
        Static _scaleX As Single, _factor As Single, _scale As Single

        ' _columnCounts counts how often each column has served as pivot, and each column must be
        ' used exactly once.
        For _pageWidth = 1 To _columnCount2
            _columnCounts(_pageWidth) = 0
        Next

        For _entryIndex = 1 To _columnCount2

            'Searching for pivot
            _scaleX = 0
            ' Only rows and columns not yet pivoted are searched, which is what makes the pivoting
            ' full. A column counted twice means the matrix is singular.
            For _pageWidth = 1 To _columnCount2
                If _columnCounts(_pageWidth) <> 1 Then
                    For _pageHeight = 1 To _columnCount2
                        If _columnCounts(_pageHeight) = 0 Then
                            ' Because of >=, a later candidate wins a tie. An all-zero candidate
                            ' set still selects a position, and the zero test below rejects it.
                            If Abs(_gridValues(_pageWidth, _pageHeight)) >= _scaleX Then
                                _scaleX = Abs(_gridValues(_pageWidth, _pageHeight))
                                _pageOffset = _pageWidth
                                _columnOffset = _pageHeight
                            End If
                        ElseIf _columnCounts(_pageHeight) > 1 Then
                            MsgBox(GetResourceText(59536))
                            Exit Sub
                        End If
                    Next
                End If
            Next
            ' The pivot's column is marked as used before the swap, so the following searches skip
            ' it.
            _columnCounts(_columnOffset) = _columnCounts(_columnOffset) + 1

            'pivot row goes on the diagonal
            If _pageOffset <> _columnOffset Then
                ' The pivot row is swapped into row _columnOffset in both arrays, so the system
                ' keeps its solutions and the pivot lands on the diagonal.
                For _cellWidth = 1 To _columnCount2
                    _factor = _gridValues(_pageOffset, _cellWidth)
                    _gridValues(_pageOffset, _cellWidth) = _gridValues(_columnOffset, _cellWidth)
                    _gridValues(_columnOffset, _cellWidth) = _factor
                Next
                For _cellWidth = 1 To _columnCount
                    _factor = _augmented(_pageOffset, _cellWidth)
                    _augmented(_pageOffset, _cellWidth) = _augmented(_columnOffset, _cellWidth)
                    _augmented(_columnOffset, _cellWidth) = _factor
                Next
            End If
            ' The pivot's original row and column are stored so the swaps can be undone at the
            ' end.
            _cellHeights(_entryIndex) = _pageOffset
            _cellWidths(_entryIndex) = _columnOffset
            If _gridValues(_columnOffset, _columnOffset) = 0 Then
                MsgBox(GetResourceText(59594))
                Exit Sub
            End If

            'pivot row multiplication
            _scale = 1.0 / _gridValues(_columnOffset, _columnOffset)
            ' Storing 1 before scaling leaves 1/pivot in that slot, which is an entry of the
            ' inverse. For example, a pivot of 4 becomes 0.25.
            _gridValues(_columnOffset, _columnOffset) = 1
            For _cellWidth = 1 To _columnCount2
                _gridValues(_columnOffset, _cellWidth) = _gridValues(_columnOffset, _cellWidth) * _scale
            Next
            For _cellWidth = 1 To _columnCount
                _augmented(_columnOffset, _cellWidth) = _augmented(_columnOffset, _cellWidth) * _scale
            Next

            'for every other line
            For _cellHeight = 1 To _columnCount2
                If _cellHeight <> _columnOffset Then
                    _factor = _gridValues(_cellHeight, _columnOffset)
                    ' The same trick applies here: the zeroed slot ends up as -factor times the
                    ' scaled pivot-row entry, which builds the inverse in place.
                    _gridValues(_cellHeight, _columnOffset) = 0
                    For _cellWidth = 1 To _columnCount2
                        _gridValues(_cellHeight, _cellWidth) = _gridValues(_cellHeight, _cellWidth) - _gridValues(_columnOffset, _cellWidth) * _factor
                    Next
                    For _cellWidth = 1 To _columnCount
                        _augmented(_cellHeight, _cellWidth) = _augmented(_cellHeight, _cellWidth) - _augmented(_columnOffset, _cellWidth) * _factor
                    Next
                End If
            Next

        Next

        'columns back in their original order
        For _cellWidth = _columnCount2 To 1 Step -1
            ' The swaps are undone from last to first, and columns are exchanged, because swapping
            ' rows of the input permutes the columns of its inverse. The solutions in _augmented
            ' need no reordering.
            If _cellHeights(_cellWidth) <> _cellWidths(_cellWidth) Then
                For _pageHeight = 1 To _columnCount2
                    _factor = _gridValues(_pageHeight, _cellHeights(_cellWidth))
                    _gridValues(_pageHeight, _cellHeights(_cellWidth)) = _gridValues(_pageHeight, _cellWidths(_cellWidth))
                    _gridValues(_pageHeight, _cellWidths(_cellWidth)) = _factor
                Next
            End If
        Next

    End Sub


End Class
End Namespace
