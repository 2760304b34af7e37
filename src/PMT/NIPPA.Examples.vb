' Loads a built-in example into the form's shared arrays, then builds and solves a matrix from it.
' Beispiel clears the value matrix, the slot grid and the cell values. For k = 1 it fills five
' items with slot links, sizes, child ranks, a link table, label positions, column offsets and a
' two-by-eight block of cell values. It then writes the identity minus the slot grid into
' _valueMatrix, sets a column of ones and the mode fields, and calls SolveSystem. The result is
' cleaned in place, and the column limit is shown in PictureBox1.
Namespace PMT
Partial Public Class NIPPA
    Inherits Form

    Private _calculationMode As Integer

    ''' <summary>
    ''' k selects the example, and only 1 is defined. Any other value leaves the cleared arrays
    ''' empty, so the later loops build a plain identity over whatever _currentValue already holds.
    ''' </summary>
    Public Sub Beispiel(ByVal k As Integer)
        Dim a, b As Integer

        Array.Clear(_valueMatrix, 0, _valueMatrix.Length)
        Array.Clear(Geometry.UiDefaults.Slots, 0, Geometry.UiDefaults.Slots.Length)
        Array.Clear(_cellValues, 0, _cellValues.Length)

        Select Case k
            Case 1
                _columnLimit = 8
                _currentValue = 5
                PictureBox1.Text = ""

                Array.Clear(Geometry.UiDefaults.Slots, 0, Geometry.UiDefaults.Slots.Length)
                ' Row 3 depends on items 1 and 2, and rows 4 and 5 depend on item 2. The child
                ' ranks and the four-entry link table below repeat these same pairs.
                Geometry.UiDefaults.Slots(3, 1) = 1
                Geometry.UiDefaults.Slots(3, 2) = 1
                Geometry.UiDefaults.Slots(4, 2) = 1
                Geometry.UiDefaults.Slots(5, 2) = 1

                Geometry.UiDefaults.Sizes(1, 1) = 48
                Geometry.UiDefaults.Sizes(1, 2) = 48
                Geometry.UiDefaults.Sizes(2, 1) = 176
                Geometry.UiDefaults.Sizes(2, 2) = 48
                Geometry.UiDefaults.Sizes(3, 1) = 48
                Geometry.UiDefaults.Sizes(3, 2) = 240
                Geometry.UiDefaults.Sizes(4, 1) = 160
                Geometry.UiDefaults.Sizes(4, 2) = 240
                Geometry.UiDefaults.Sizes(5, 1) = 256
                Geometry.UiDefaults.Sizes(5, 2) = 240

                Geometry.UiDefaults.ChildCounts(1) = 0
                Geometry.UiDefaults.ChildCounts(2) = 0
                Geometry.UiDefaults.ChildCounts(3) = 2
                Geometry.UiDefaults.Ranks(3, 1) = 1
                Geometry.UiDefaults.Ranks(3, 2) = 2
                Geometry.UiDefaults.ChildCounts(4) = 1
                Geometry.UiDefaults.Ranks(4, 1) = 2
                Geometry.UiDefaults.ChildCounts(5) = 1
                Geometry.UiDefaults.Ranks(5, 1) = 2

                Geometry.UiDefaults.LinkCount = 4
                Geometry.UiDefaults.LinkTable(1, 1) = 3
                Geometry.UiDefaults.LinkTable(1, 2) = 1
                Geometry.UiDefaults.LinkTable(2, 1) = 3
                Geometry.UiDefaults.LinkTable(2, 2) = 2
                Geometry.UiDefaults.LinkTable(3, 1) = 4
                Geometry.UiDefaults.LinkTable(3, 2) = 2
                Geometry.UiDefaults.LinkTable(4, 1) = 5
                Geometry.UiDefaults.LinkTable(4, 2) = 2
                Geometry.UiDefaults.MaxIndex = _currentValue

                _labelXValues(1) = 400
                _labelXValues(2) = 200
                _labelXValues(3) = 50
                _labelXValues(4) = 100
                _labelXValues(5) = 100

                _columnOffsets(1) = 1
                _columnOffsets(2) = 1
                _columnOffsets(3) = 1
                _columnOffsets(4) = 4
                _columnOffsets(5) = 3

                ' Rows 1 and 2 each hold eight values, matching _columnLimit = 8.
                _cellValues(1, 1) = 5
                _cellValues(1, 2) = 12
                _cellValues(1, 3) = 8
                _cellValues(1, 4) = 9
                _cellValues(1, 5) = 7
                _cellValues(1, 6) = 19
                _cellValues(1, 7) = 11
                _cellValues(1, 8) = 9
                _cellValues(2, 1) = 38
                _cellValues(2, 2) = 45
                _cellValues(2, 3) = 34
                _cellValues(2, 4) = 40
                _cellValues(2, 5) = 42
                _cellValues(2, 6) = 48
                _cellValues(2, 7) = 35
                _cellValues(2, 8) = 38
        End Select

        For a = 1 To _currentValue
            _columnScores(a, 1) = 1
            For b = 1 To _currentValue
                If b = a Then
                    _valueMatrix(a, b) = 1
                Else
                    ' Off-diagonal entries are the negated slot flags. In this example
                    ' _valueMatrix(3,1) and _valueMatrix(3,2) become -1, while row 1 keeps only
                    ' its diagonal 1.
                    _valueMatrix(a, b) = -Geometry.UiDefaults.Slots(a, b)
                End If
            Next
        Next

        ' These fields are set before SolveSystem runs, so they are in place for this example.
        _hasChanges = 1
        _rowLimit = 20
        _calculationMode = 1
        SolveSystem()

        For a = 1 To _currentValue
            For b = 1 To _currentValue
                ' Anything below 0.000001, negatives included, is set to zero. Every other entry
                ' is rounded to two places, so 0.4567 becomes 0.46.
                If _valueMatrix(a, b) < 0.000001 Then
                    _valueMatrix(a, b) = 0
                Else
                    _valueMatrix(a, b) = CSng(Math.Round(_valueMatrix(a, b), 2))
                End If
            Next
        Next

        ' Shows 8 for the example, the value of _columnLimit.
        PictureBox1.Text = CStr(_columnLimit)
    End Sub

End Class
End Namespace
