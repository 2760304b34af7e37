' Rebuilds the form's AddFlow diagram from precomputed coordinate arrays: one node per row entry,
' one node per column entry, and red links between them labelled with matrix cell values. The
' single method configures the control, clears it, scans both coordinate sets for their extents
' and derives a grid cell size from them. It then adds row nodes before column nodes so that links
' can find them by list index. The row and column counts, the coordinate, flag and cell arrays,
' and FirstPassDone must be set before the call, and the arrays are read from index 1.
Imports Lassalle.Flow

Namespace PMT
    Partial Public Class MainForm4
        Inherits Form


        Public Sub BildMitEntfernungen() 'Zeichnet die Maschinenflussmatrix, mit der entsprechenden Rangfolge und den Entfernungen zueinander'
            Dim sourceNode, targetNode As Node
            Dim flowLink As Link
            Dim g As Integer
            Dim posX, posY, scaleX, scaleY As Single
            Dim nodes As List(Of Node)
            Dim currentNode As Node
            Dim flowControl As Object

            ' The minimum trackers start at a large sentinel and the maximum trackers at 0, so the
            ' first scanned value replaces them; _currentLevel serves as the minimum X.
            _currentLevel = 999999
            _minY = 999999
            _maxX = 0
            _maxY = 0
            _nodeSize = 30
            _margin = 30

            flowControl = GetAddFlow(Me)
            SetNodeShapeFamily(GetFlowNodeModel(flowControl), CType(1, ShapeFamily))
            SetCanDrawNode(flowControl, False)
            SetCanDrawLink(flowControl, False)
            SetPageScale(flowControl, 1.0F)
            SetPageUnit(flowControl, GraphicsUnit.Pixel)
            SetAutoScroll(flowControl, False)
            SetUserControlAutoSize(flowControl, False)
            SetScrollbarsDisplayMode(flowControl, CType(1, ScrollbarsDisplayMode))
            SetLinkLineStyle(GetFlowLinkModel(flowControl), CType(0, LineStyle))
            SetGridSize(flowControl, New Size(30, 30))
            SetGridColor(flowControl, GetRedColor())
            SetGridDraw(flowControl, True)
            SetPageUnit(flowControl, GraphicsUnit.Pixel)
            RefreshControl(flowControl)
            RedrawControl(flowControl)

            ' Clearing removes all earlier items, so the node list built later holds only the
            ' nodes added here, in insertion order.
            ClearAddFlow(GetAddFlow(Me))

            ' Extents span both node kinds: row nodes take X from _lowerBounds and Y from
            ' _bottomEdges, and column nodes (next loop) take X from _angleValues and Y from
            ' _buffer.
            For g = 1 To _rowCount
                If _lowerBounds(g) < _currentLevel Then
                    _currentLevel = _lowerBounds(g)
                End If
                If _bottomEdges(g) < _minY Then
                    _minY = _bottomEdges(g)
                End If
                If _lowerBounds(g) > _maxX Then
                    _maxX = _lowerBounds(g)
                End If
                If _bottomEdges(g) > _maxY Then
                    _maxY = _bottomEdges(g)
                End If
            Next

            For g = 1 To _columnCount
                If _angleValues(g) < _currentLevel Then
                    _currentLevel = _angleValues(g)
                End If
                If _buffer(g) < _minY Then
                    _minY = _buffer(g)
                End If
                If _angleValues(g) > _maxX Then
                    _maxX = _angleValues(g)
                End If
                If _buffer(g) > _maxY Then
                    _maxY = _buffer(g)
                End If
            Next

            Try
                ' The scale maps the coordinate span onto the control size minus eight margins;
                ' for example, width 1000, margin 30 and X span 380 give (1000 - 240) / 380 = 2,
                ' so the grid cell becomes 60 pixels wide. A zero span falls back to 1 to avoid
                ' dividing by zero.
                If _maxX - _currentLevel > 0 Then
                    RefreshControl(GetAddFlow(Me))
                    scaleX = (GetControlWidth(GetAddFlow(Me)) - 8 * _margin) / (_maxX - _currentLevel)
                Else
                    scaleX = 1
                End If

                If _maxY - _minY > 0 Then
                    RefreshControl(GetAddFlow(Me))
                    scaleY = (GetControlHeight(GetAddFlow(Me)) - 8 * _margin) / (_maxY - _minY)
                Else
                    scaleY = 1
                End If

                ' Only the grid spacing is scaled; the nodes below are placed at their raw
                ' coordinates. Any exception in this block is swallowed, and the 30 by 30 grid set
                ' earlier remains.
                SetGridSize(GetAddFlow(Me), New Size(CInt(_nodeSize * scaleX), CInt(_nodeSize * scaleY)))
            Catch ex As Exception
            End Try

            flowControl = GetAddFlow(Me)
            SetGridStyle(flowControl, CType(2, GridStyle))
            SetControlBackColor(flowControl, GetWindowColor())

            For g = 1 To _rowCount 'zeichnet die Maschinen'
                posX = _lowerBounds(g)
                posY = _bottomEdges(g)
                sourceNode = New Node(posX, posY, _nodeSize, _nodeSize, CStr(ConcatStrings(ResolveLocalizedText(5336), FormatValue(g, ResolveLocalizedText(2254)))), CType(GetAddFlow(Me), AddFlow))
                SetNodeShapeFamily(sourceNode, CType(1, ShapeFamily))
                AddFlowNode(GetAddFlow(Me), sourceNode)

                currentNode = sourceNode
                SetItemXSizeable(currentNode, False)
                SetItemYSizeable(currentNode, False)
                SetPropertyValue(GetPropertyValue(GetItemProperties(currentNode), ResolveLocalizedText(33074)), FormatValue(g, ResolveLocalizedText(2254)))

                ' Row nodes are filled light green when their flag is 1 and orange-red for any
                ' other value.
                If _flags(g) = 1 Then
                    SetItemFillColor(currentNode, GetLightGreenColor())
                Else
                    SetItemFillColor(currentNode, GetOrangeRedColor())
                End If

                currentNode = Nothing
            Next

            For g = 1 To _columnCount
                posX = _angleValues(g)
                posY = _buffer(g)
                sourceNode = New Node(posX, posY, _nodeSize, _nodeSize, CStr(ConcatStrings(ResolveLocalizedText(29246), FormatValue(g, ResolveLocalizedText(2254)))), CType(GetAddFlow(Me), AddFlow))
                AddFlowNode(GetAddFlow(Me), sourceNode)
                SetNodeShapeFamily(sourceNode, CType(0, ShapeFamily))
                SetItemXSizeable(sourceNode, False)
                SetItemYSizeable(sourceNode, False)
                SetPropertyValue(GetPropertyValue(GetItemProperties(sourceNode), ResolveLocalizedText(33074)), FormatValue(g, ResolveLocalizedText(2254)))
            Next

            ' Links address nodes by position: rows occupy indices 0 to _rowCount - 1 and columns
            ' follow; for example, with 3 rows, column 2 sits at index 3 + 2 - 1 = 4.
            nodes = CType(GetAddFlow(Me), AddFlow).Items.OfType(Of Node)().ToList()

            For g = 1 To _rowCount
                ' _columnIndex3 is a form field rather than a local, so its value after the loops
                ' is visible to other members of the form.
                For _columnIndex3 = 1 To _columnCount
                    ' While FirstPassDone is 0, every row-column pair is linked with a thin line
                    ' showing _cellValues. Otherwise only pairs whose _cellValues2 entry is
                    ' positive are linked, with a thicker 1.5 line showing that value.
                    If FirstPassDone = 0 Then
                        sourceNode = nodes(g - 1)
                        targetNode = nodes(_rowCount + _columnIndex3 - 1)

                        flowLink = New Link(sourceNode, targetNode, "", CType(GetAddFlow(Me), AddFlow))
                        AddFlowLink(GetAddFlow(Me), flowLink)
                        SetItemDrawColor(flowLink, GetRedColor())
                        SetItemText(flowLink, _cellValues(g, _columnIndex3).ToString(CStr(ResolveLocalizedText(199748))))
                        SetItemThickness(flowLink, 1.0F)
                    ElseIf _cellValues2(g, _columnIndex3) > 0 Then
                        sourceNode = nodes(g - 1)
                        targetNode = nodes(_rowCount + _columnIndex3 - 1)

                        flowLink = New Link(sourceNode, targetNode, "", CType(GetAddFlow(Me), AddFlow))
                        AddFlowLink(GetAddFlow(Me), flowLink)
                        SetItemDrawColor(flowLink, GetRedColor())
                        SetItemText(flowLink, _cellValues2(g, _columnIndex3).ToString(CStr(ResolveLocalizedText(199748))))
                        SetItemThickness(flowLink, 1.5F)
                    End If
                Next
            Next

            ' Zoom is reset to 1 and the control is redrawn so the new items appear at their
            ' stored coordinates.
            SetFlowZoom(GetAddFlow(Me), 1.0F)
            RedrawControl(GetAddFlow(Me))
            RefreshControl(GetAddFlow(Me))
        End Sub
    End Class
End Namespace
