' Builds the data for a two-group graph in which each of the BaseOffset first-group nodes is
' linked to each of the ItemCount second-group nodes. GraphDatenErzeugen clears the flow control,
' calls NamenAktualisieren to refresh labels and cached values, and then fills node flags,
' positions, ranks and the link table in UiDefaults. PositionVerschiebenSup places one first-group
' node from its cell in _grid.
Imports Lassalle.Flow
Imports Geometry

Namespace PMT
Partial Public Class MainForm4
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rows above _maxIndex get a generated label made of a localized text plus the row number,
    ''' which is also written to column 0 of the supply grid. Rows within the limit take back their
    ''' cached caption and value.
    ''' </summary>
    Public Sub NamenAktualisieren()
        Dim z, s As Integer

        For z = 1 To BaseOffset
            If z > _maxIndex Then
                UiDefaults.LabelTexts(z) = ConcatStrings(ResolveLocalizedText(5336), z.ToString())
                _labels(z) = UiDefaults.LabelTexts(z)
                SetCellValue(GetSupplyGrid(Me), z, 0, _labels(z))
            Else
                UiDefaults.LabelTexts(z) = _captionTexts(z)
                ColumnValues(z) = _backupValues(z)
            End If
        Next z

        ' Column labels are stored in LabelTexts after the BaseOffset row labels and are written
        ' to row 0 of the grid. _limitY sets the limit here in the same way that _maxIndex does
        ' for rows.
        For s = 1 To ItemCount
            If s > _limitY Then
                UiDefaults.LabelTexts(BaseOffset + s) = ConcatStrings(ResolveLocalizedText(29246), s.ToString())
                _columnLabels(s) = ConcatStrings(ResolveLocalizedText(29246), s.ToString())
                SetCellValue(GetSupplyGrid(Me), 0, s, _columnLabels(s))
            Else
                UiDefaults.LabelTexts(BaseOffset + s) = _columnLabels2(s)
                ColumnIndices(s) = _columnValues(s)
            End If
        Next s

        ' Copying the results back into the caches lets a later call restore these labels and
        ' values.
        For z = 1 To BaseOffset
            _captionTexts(z) = UiDefaults.LabelTexts(z)
            _backupValues(z) = ColumnValues(z)
        Next z

        For s = 1 To ItemCount
            _columnLabels2(s) = UiDefaults.LabelTexts(BaseOffset + s)
            _columnValues(s) = ColumnIndices(s)
        Next s
    End Sub

    Public Sub GraphDatenErzeugen()
        Dim i, j, z As Integer
        Dim Rand As Single
        Dim Größe As System.Drawing.SizeF
        Dim Breite As Single
        Dim AnzMax As Integer

        ClearItems(DirectCast(GetAddFlow(Me), AddFlow).Items)
        Größe = GetFlowExtent(GetAddFlow(Me))
        Breite = Größe.Width
        ' This has to run before the loops below, because Categories is copied from ColumnValues
        ' and ColumnIndices, which this call restores.
        NamenAktualisieren()
        _nodeSize = 40.0F
        ' Nodes 1..BaseOffset form the first group and BaseOffset+1..BaseOffset+ItemCount form the
        ' second. LinkCount is set again from the real count at the end.
        UiDefaults.MaxIndex = BaseOffset + ItemCount
        UiDefaults.LinkCount = BaseOffset * ItemCount
        Rand = 1.5F
        ' Fewer nodes give wider spacing. With AnzMax = 4, Rand is 2.5, so node 2 sits at y =
        ' _margin + 2*2.5*40 = _margin + 200.
        AnzMax = GetLarger(BaseOffset, ItemCount)
        If AnzMax < 3 Then
            Rand = 3.5F
        ElseIf AnzMax < 5 Then
            Rand = 2.5F
        Else
            Rand = 1.5F
        End If

        ' First-group nodes share x = _margin, and y steps down by Rand node sizes. The four
        ' extremes only ever widen, because they are not reset here.
        For i = 1 To BaseOffset
            UiDefaults.NodeFlags(i) = 0
            _lowerBounds(i) = _margin
            _bottomEdges(i) = _margin + i * Rand * _nodeSize
            If _currentLevel > _lowerBounds(i) Then _currentLevel = _lowerBounds(i)
            If _minY > _bottomEdges(i) Then _minY = _bottomEdges(i)
            If _maxX < _lowerBounds(i) Then _maxX = _lowerBounds(i)
            If _maxY < _bottomEdges(i) Then _maxY = _bottomEdges(i)
            SetArrayItem(UiDefaults.Sizes, i, 1, CInt(RoundValue(_lowerBounds(i))))
            SetArrayItem(UiDefaults.Sizes, i, 2, CInt(RoundValue(_bottomEdges(i))))
            UiDefaults.ChildCounts(i) = ItemCount
            For j = 1 To UiDefaults.ChildCounts(i)
                SetArrayItem(UiDefaults.Ranks, i, j, BaseOffset + j)
            Next j
            _flags(i) = 1
            Categories(i) = ColumnValues(i)
        Next i

        ' A second-group node takes the same y as first-group row i, and its x is (i+2)*_nodeSize.
        ' For example, i = 1 gives x = 120.
        For i = 1 To ItemCount
            z = BaseOffset + i
            UiDefaults.NodeFlags(z) = 1
            _angleValues(i) = (i + 2) * _nodeSize
            _buffer(i) = _margin + i * Rand * _nodeSize
            If _currentLevel > _angleValues(i) Then _currentLevel = _angleValues(i)
            If _minY > _buffer(i) Then _minY = _buffer(i)
            If _maxX < _angleValues(i) Then _maxX = _angleValues(i)
            If _maxY < _buffer(i) Then _maxY = _buffer(i)
            SetArrayItem(UiDefaults.Sizes, z, 1, CInt(RoundValue(_angleValues(i))))
            SetArrayItem(UiDefaults.Sizes, z, 2, CInt(RoundValue(_buffer(i))))
            Categories(z) = ColumnIndices(i)
        Next i

        ' Link rows are numbered from 1 in row-major order. With BaseOffset 2 and ItemCount 3, row
        ' 4 holds the pair (2, 4).
        ClearArrayRange(UiDefaults.LinkTable, 0, GetArrayLength(UiDefaults.LinkTable))
        z = 0
        For i = 1 To BaseOffset
            For j = 1 To ItemCount
                z = z + 1
                SetArrayItem(UiDefaults.LinkTable, z, 1, i)
                SetArrayItem(UiDefaults.LinkTable, z, 2, BaseOffset + j)
            Next j
        Next i
        UiDefaults.LinkCount = z
    End Sub

    Public Sub KoordinatenSetzen()
    End Sub

    Public Sub PositionVerschiebenSup(ByVal ort As Integer, ByVal dx As Integer, ByVal dy As Integer)
        Dim XFaktor As Integer
        Dim YFaktor As Integer
        Dim Gr As Rectangle
        Dim AnzX, AnzY, MaxZeile, MaxSpalte As Integer
        XFaktor = CInt(RoundValue(_nodeSize))
        YFaktor = CInt(RoundValue(_nodeSize))

        Gr = GetClientRectangle(GetAddFlow(Me))
        AnzX = CInt(RoundValue(RoundUp(Gr.Width / _nodeSize) - 1))
        Gr = GetClientRectangle(GetAddFlow(Me))
        AnzY = CInt(RoundValue(RoundUp(Gr.Height / _nodeSize) - 1))
        MaxZeile = CInt(RoundUp(AnzY / _rowCount))
        MaxSpalte = CInt(RoundUp(AnzY / _columnCount))

        ' The pixel position is the _grid cell coordinate times the rounded node size, so cell 3
        ' with a size of 40 gives 120.
        _lowerBounds(ort) = GetArrayValue(_grid, ort, 1) * XFaktor

        _bottomEdges(ort) = GetArrayValue(_grid, ort, 2) * YFaktor
    End Sub

End Class
End Namespace
