' Fills a shared two-dimensional grid with sixteen blocks of rows, each block holding one row per
' item from 1 to _maxAllowedValue, and then calls BildIsoliert. Each row has four numbers built
' from the item's entries in _meanValues, _gains, _baseValues and _columnWidths. Rows of the first
' block are chained, so each row starts where the previous row's column 3 ended. Each later block
' copies the matching row of the block before it, with column 1 shifted by that item's gain
' divided by its column width. _lineWidth keeps the largest column 4 seen in the first block.
Namespace PMT
Partial Public Class Mehrlos
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' With n = _maxAllowedValue, _grid needs at least 16n+1 rows and index 4 in its second
    ''' dimension, because columns 1 to 4 are used. The four input arrays are read at indices 1 to
    ''' n.
    ''' </summary>
    Sub Planisoliert()
        Dim z, i1, k As Integer

        ' Clearing the grid first means that rows beyond 16n, left over from an earlier call with
        ' a larger n, read as zero.
        Array.Clear(_grid, 0, _grid.Length)
        ' Starting from 0 means negative column-4 values never raise _lineWidth. If n < 2, the
        ' loop below does not run and only row 1 is compared.
        _lineWidth = 0

        '1. Zeile 1. Spalte
        _grid(1, 1) = 0.0

        '1.Zeile 2.Spalte
        _grid(1, 2) = _meanValues(1)

        '1. Zeile 3. Spalte
        _grid(1, 3) = _grid(1, 2) + _gains(1) / _baseValues(1)

        '1. Zeile 4. Spalte
        _grid(1, 4) = 0.0 + _gains(1) / _columnWidths(1)
        ' Only rows 1 to n ever update _lineWidth, so the later blocks do not affect it.
        If _grid(1, 4) > _lineWidth Then
            _lineWidth = _grid(1, 4)
        End If

        For i1 = 2 To _maxAllowedValue
            ' Chaining example with n=2, means (3,4), gains (6,8), bases (2,4) and widths (3,2).
            ' Row 1 is 0, 3, 6, 2. Row 2 is then 6, 10, 12, 4, and _lineWidth ends at 4.
            _grid(i1, 1) = _grid(i1 - 1, 3)
            _grid(i1, 2) = _grid(i1, 1) + _meanValues(i1)
            _grid(i1, 3) = _grid(i1, 2) + _gains(i1) / _baseValues(i1)
            _grid(i1, 4) = 0.0 + _gains(i1) / _columnWidths(i1)
            If _grid(i1, 4) > _lineWidth Then
                _lineWidth = _grid(i1, 4)
            End If
        Next

        For i1 = _maxAllowedValue + 1 To 2 * _maxAllowedValue
            k = i1 - _maxAllowedValue
            ' With the example numbers, row 3 (k=1) gets column 1 = 0+2 = 2, and its columns 2 and
            ' 3 become 5 and 8. Row 4 (k=2) gets column 1 = 6+4 = 10.
            _grid(i1, 1) = _grid(i1 - _maxAllowedValue, 1) + _gains(k) / _columnWidths(k)
            _grid(i1, 2) = _grid(i1, 1) + _meanValues(k)
            _grid(i1, 3) = _grid(i1, 2) + _gains(k) / _baseValues(k)
            ' i1-n equals k here, so column 4 becomes twice the first-block value: 2+2 = 4 for row
            ' 3 and 4+4 = 8 for row 4.
            _grid(i1, 4) = _grid(i1 - _maxAllowedValue, 4) + _gains(k) / _columnWidths(k)
        Next

        For i1 = 2 * _maxAllowedValue + 1 To 3 * _maxAllowedValue
            k = i1 - 2 * _maxAllowedValue
            _grid(i1, 1) = _grid(i1 - _maxAllowedValue, 1) + _gains(k) / _columnWidths(k)
            _grid(i1, 2) = _grid(i1, 1) + _meanValues(k)
            _grid(i1, 3) = _grid(i1, 2) + _gains(k) / _baseValues(k)
            ' i1 - 2n is k again. The same holds in every block below, so column 4 stays at twice
            ' the base value and does not grow further.
            _grid(i1, 4) = _grid(i1 - 2 * _maxAllowedValue, 4) + _gains(k) / _columnWidths(k)
        Next

        For i1 = 3 * _maxAllowedValue + 1 To 4 * _maxAllowedValue
            k = i1 - 3 * _maxAllowedValue
            _grid(i1, 1) = _grid(i1 - _maxAllowedValue, 1) + _gains(k) / _columnWidths(k)
            _grid(i1, 2) = _grid(i1, 1) + _meanValues(k)
            _grid(i1, 3) = _grid(i1, 2) + _gains(k) / _baseValues(k)
            _grid(i1, 4) = _grid(i1 - 3 * _maxAllowedValue, 4) + _gains(k) / _columnWidths(k)
        Next

        For i1 = 4 * _maxAllowedValue + 1 To 5 * _maxAllowedValue
            k = i1 - 4 * _maxAllowedValue
            _grid(i1, 1) = _grid(i1 - _maxAllowedValue, 1) + _gains(k) / _columnWidths(k)
            _grid(i1, 2) = _grid(i1, 1) + _meanValues(k)
            _grid(i1, 3) = _grid(i1, 2) + _gains(k) / _baseValues(k)
            _grid(i1, 4) = _grid(i1 - 4 * _maxAllowedValue, 4) + _gains(k) / _columnWidths(k)
        Next

        For i1 = 5 * _maxAllowedValue + 1 To 6 * _maxAllowedValue
            k = i1 - 5 * _maxAllowedValue
            _grid(i1, 1) = _grid(i1 - _maxAllowedValue, 1) + _gains(k) / _columnWidths(k)
            _grid(i1, 2) = _grid(i1, 1) + _meanValues(k)
            _grid(i1, 3) = _grid(i1, 2) + _gains(k) / _baseValues(k)
            _grid(i1, 4) = _grid(i1 - 5 * _maxAllowedValue, 4) + _gains(k) / _columnWidths(k)
        Next

        For i1 = 6 * _maxAllowedValue + 1 To 7 * _maxAllowedValue
            k = i1 - 6 * _maxAllowedValue
            _grid(i1, 1) = _grid(i1 - _maxAllowedValue, 1) + _gains(k) / _columnWidths(k)
            _grid(i1, 2) = _grid(i1, 1) + _meanValues(k)
            _grid(i1, 3) = _grid(i1, 2) + _gains(k) / _baseValues(k)
            _grid(i1, 4) = _grid(i1 - 6 * _maxAllowedValue, 4) + _gains(k) / _columnWidths(k)
        Next

        For i1 = 7 * _maxAllowedValue + 1 To 8 * _maxAllowedValue
            k = i1 - 7 * _maxAllowedValue
            _grid(i1, 1) = _grid(i1 - _maxAllowedValue, 1) + _gains(k) / _columnWidths(k)
            _grid(i1, 2) = _grid(i1, 1) + _meanValues(k)
            _grid(i1, 3) = _grid(i1, 2) + _gains(k) / _baseValues(k)
            _grid(i1, 4) = _grid(i1 - 7 * _maxAllowedValue, 4) + _gains(k) / _columnWidths(k)
        Next

        For i1 = 8 * _maxAllowedValue + 1 To 9 * _maxAllowedValue
            k = i1 - 8 * _maxAllowedValue
            _grid(i1, 1) = _grid(i1 - _maxAllowedValue, 1) + _gains(k) / _columnWidths(k)
            _grid(i1, 2) = _grid(i1, 1) + _meanValues(k)
            _grid(i1, 3) = _grid(i1, 2) + _gains(k) / _baseValues(k)
            _grid(i1, 4) = _grid(i1 - 8 * _maxAllowedValue, 4) + _gains(k) / _columnWidths(k)
        Next

        For i1 = 9 * _maxAllowedValue + 1 To 10 * _maxAllowedValue
            k = i1 - 9 * _maxAllowedValue
            _grid(i1, 1) = _grid(i1 - _maxAllowedValue, 1) + _gains(k) / _columnWidths(k)
            _grid(i1, 2) = _grid(i1, 1) + _meanValues(k)
            _grid(i1, 3) = _grid(i1, 2) + _gains(k) / _baseValues(k)
            _grid(i1, 4) = _grid(i1 - 9 * _maxAllowedValue, 4) + _gains(k) / _columnWidths(k)
        Next

        ' The rule continues up to row 16n. In block z, column 1 of item k equals _grid(k,1) plus
        ' z times gain/width.
        For z = 9 To 15
            For i1 = z * _maxAllowedValue + 1 To (z + 1) * _maxAllowedValue
                k = i1 - z * _maxAllowedValue
                _grid(i1, 1) = _grid(i1 - _maxAllowedValue, 1) + _gains(k) / _columnWidths(k)
                _grid(i1, 2) = _grid(i1, 1) + _meanValues(k)
                _grid(i1, 3) = _grid(i1, 2) + _gains(k) / _baseValues(k)
                _grid(i1, 4) = _grid(i1 - z * _maxAllowedValue, 4) + _gains(k) / _columnWidths(k)
            Next
        Next

        ' This call comes only after all rows are written and _lineWidth is final.
        BildIsoliert(1.0)
    End Sub


End Class
End Namespace
