' Fills label arrays from a shared text table and positions two columns of nodes on an AddFlow
' diagram. NamenFestlegen fills _labels and _columnLabels, ComputeLayout rebuilds all node
' positions and running extremes, and ResetMatrix clears _cellValues2.
Namespace PMT
Partial Public Class MainForm4
    Inherits Form



    Public Sub NamenFestlegen()
        Dim a As Integer
        Dim b As Integer

        For a = 1 To BaseOffset
            ' Arrays are filled from index 1, so index 0 is left untouched.
            _labels(a) = DirectCast(DirectCast(Geometry.UiDefaults.LabelTexts, Object())(a), String)
        Next

        For b = 1 To ItemCount
            ' Column texts follow the row texts in the same table, e.g. with BaseOffset 5 the
            ' first column label is entry 6.
            _columnLabels(b) = DirectCast(DirectCast(Geometry.UiDefaults.LabelTexts, Object())(BaseOffset + b), String)
        Next

    End Sub
    Private Sub ComputeLayout()
        Dim bT As Single
        Dim abstand As Single
        Dim links As Single
        Dim breite As Single
        Dim bounds As Rectangle

        ' The old items and positions are cleared first so that no stale values remain from an
        ' earlier layout.
        ClearItems(CType(GetAddFlow(Me), Lassalle.Flow.AddFlow).Items)
        ClearArrayRange(_lowerBounds, 0, _lowerBounds.Length)
        ClearArrayRange(_bottomEdges, 0, _bottomEdges.Length)
        ClearArrayRange(_angleValues, 0, _angleValues.Length)
        ClearArrayRange(_buffer, 0, _buffer.Length)

        _nodeSize = 35
        bT = 10 'Ränder
        abstand = 10
        links = 10

        ' A field is the loop counter, so after the loop it holds BaseOffset + 1.
        For _columnIndex2 = 1 To BaseOffset
            _lowerBounds(_columnIndex2) = links
            If _columnIndex2 = 1 Then
                _bottomEdges(_columnIndex2) = bT
            Else
                ' Each node sits 45 below the one before it: y = 10, 55, 100 and so on.
                _bottomEdges(_columnIndex2) = _bottomEdges(_columnIndex2 - 1) + _nodeSize + abstand
            End If
            ' These extremes are only ever narrowed here and are never reset, so they carry over
            ' from earlier calls.
            If _currentLevel > _lowerBounds(_columnIndex2) Then
                _currentLevel = _lowerBounds(_columnIndex2)
            End If
            If _minY > _bottomEdges(_columnIndex2) Then
                _minY = _bottomEdges(_columnIndex2)
            End If
            If _maxX < _lowerBounds(_columnIndex2) Then
                _maxX = _lowerBounds(_columnIndex2)
            End If
            If _maxY < _bottomEdges(_columnIndex2) Then
                _maxY = _bottomEdges(_columnIndex2)
            End If
        Next

        bounds = GetControlBounds(GetAddFlow(Me))
        ' For example, a width of 500 with _margin 20 gives 500 - 20 - 70 = 410 as the x of the
        ' right column.
        breite = bounds.Width - 1 * _margin - 2 * _nodeSize

        For _columnIndex2 = 1 To ItemCount
            _angleValues(_columnIndex2) = breite
            If _columnIndex2 = 1 Then
                _buffer(_columnIndex2) = bT
            Else
                _buffer(_columnIndex2) = _buffer(_columnIndex2 - 1) + _nodeSize + abstand
            End If
            If _currentLevel > _angleValues(_columnIndex2) Then
                _currentLevel = _angleValues(_columnIndex2)
            End If
            If _minY > _buffer(_columnIndex2) Then
                _minY = _buffer(_columnIndex2)
            End If
            If _maxX < _angleValues(_columnIndex2) Then
                _maxX = _angleValues(_columnIndex2)
            End If
            If _maxY < _buffer(_columnIndex2) Then
                _maxY = _buffer(_columnIndex2)
            End If
        Next

        _minDistance = 300
        ' _rowCount and _columnCount must be valid indices into _bottomEdges and _buffer.
        _baseScale = GetLargerValue(_bottomEdges(_rowCount), _buffer(_columnCount)) + 100

    End Sub
    Private Sub ResetMatrix()
        ClearArrayRange(_cellValues2, 0, GetArrayLength(_cellValues2))
    End Sub
End Class
End Namespace
