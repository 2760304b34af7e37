' Draws a diagram of two groups of nodes and the links between them in the AddFlow control. Bild
' clears the control and scans both groups' coordinate arrays for their bounds. It places each
' node relative to the smallest X and Y, each with a small caption. It then links first-group
' nodes to second-group nodes from the two cell matrices. Links are found by looking nodes up by
' position, so they depend on the order in which the nodes were added.
Imports Lassalle.Flow

Namespace PMT
Partial Public Class MainForm4
    Inherits Form

    ''' <summary>
    ''' Rebuilds the whole diagram on each call. It reads BaseOffset, ItemCount, the coordinate
    ''' arrays, _flags and the cell matrices, all 1-based. It also overwrites the shared fields
    ''' _margin, _maxX, _currentLevel, _minY, _maxY and _columnIndex3.
    ''' </summary>
    Public Sub Bild()

        Dim KnotenName As Node
        Dim VorhKnotenName As Node
        Dim Linkname As Link
        Dim Infotext As Caption
        Dim i As Integer
        Dim XB As Single
        Dim YB As Single
        Dim XFaktor As Single
        Dim YFaktor As Single
        Dim Breite As Single
        Dim Knotenliste As List(Of Node)

        ' Caption width is 80% of the node size, for example a node size of 40 gives 32.
        Breite = CSng(_nodeSize * 0.8)

        ' Turns off interactive node and link drawing and empties the control, so only the nodes
        ' added below exist when the links are looked up later.
        SetCanDrawNode(GetAddFlow(Me), False)
        SetCanDrawLink(GetAddFlow(Me), False)
        SetScrollbarsDisplayMode(GetAddFlow(Me), CType(1, ScrollbarsDisplayMode))
        SetLinkLineStyle(GetFlowLinkModel(GetAddFlow(Me)), LineStyle.Polyline)
        ClearAddFlow(GetAddFlow(Me))

        ' Maxima start at -1 and minima at 99999, so the first scanned coordinate replaces them
        ' when it lies between those values. _currentLevel serves as the minimum X.
        _margin = 10
        _maxX = -1
        _currentLevel = 99999
        _maxY = -1
        _minY = 99999

        ' Grenzen ermitteln
        For i = 1 To BaseOffset
            If _lowerBounds(i) < _currentLevel Then
                _currentLevel = _lowerBounds(i)
            End If
            If _lowerBounds(i) > _maxX Then
                _maxX = _lowerBounds(i)
            End If
            If _bottomEdges(i) < _minY Then
                _minY = _bottomEdges(i)
            End If
            If _bottomEdges(i) > _maxY Then
                _maxY = _bottomEdges(i)
            End If
        Next

        For i = 1 To ItemCount
            If _angleValues(i) < _currentLevel Then
                _currentLevel = _angleValues(i)
            End If
            If _angleValues(i) > _maxX Then
                _maxX = _angleValues(i)
            End If
            If _buffer(i) < _minY Then
                _minY = _buffer(i)
            End If
            If _buffer(i) > _maxY Then
                _maxY = _buffer(i)
            End If
        Next

        ' A fitted scale is only computed when the range is non-zero, which avoids dividing by
        ' zero. The control is refreshed before its width or height is read.
        If _maxX - _currentLevel > 0 Then
            RefreshControl(GetAddFlow(Me))
            XFaktor = (GetControlWidth(GetAddFlow(Me)) - 9 * _margin) / (_maxX - _currentLevel)
        Else
            XFaktor = 1
        End If

        If _maxY - _minY > 0 Then
            RefreshControl(GetAddFlow(Me))
            YFaktor = (GetControlHeight(GetAddFlow(Me)) - 8 * _margin) / (_maxY - _minY)
        Else
            YFaktor = 1
        End If

        ' Both factors are then fixed at 1, so one coordinate unit maps to one pixel.
        XFaktor = 1
        YFaktor = 1

        SetGridStyle(GetAddFlow(Me), CType(2, GridStyle))
        SetControlBackColor(GetAddFlow(Me), SystemColors.Window)

        ' Erste Knotengruppe zeichnen
        For i = 1 To BaseOffset
            ' Example: X=50 with minimum X 30 gives (50-30)*1+2*10 = 40.
            XB = (_lowerBounds(i) - _currentLevel) * XFaktor + 2 * _margin
            YB = (_bottomEdges(i) - _minY) * YFaktor + 2 * _margin
            KnotenName = New Node(XB, YB, _nodeSize, _nodeSize, CStr(Geometry.UiDefaults.LabelTexts(i)), CType(GetAddFlow(Me), Lassalle.Flow.AddFlow))
            SetNodeShapeFamily(KnotenName, CType(1, ShapeFamily))
            AddFlowNode(GetAddFlow(Me), KnotenName)

            SetItemXSizeable(KnotenName, False)
            SetItemYSizeable(KnotenName, False)
            ' The "X" property holds the node's 1-based number across both groups. First-group
            ' nodes get 1 to BaseOffset.
            SetPropertyValue(GetPropertyValue(GetItemProperties(KnotenName), "X"), FormatValue(i, ""))
            ' A flag of exactly 1 gives green, and any other value gives orange-red.
            If _flags(i) = 1 Then
                SetItemFillColor(KnotenName, Color.LightGreen)
            Else
                SetItemFillColor(KnotenName, Color.OrangeRed)
            End If
            SetItemFont(KnotenName, New System.Drawing.Font(CStr(ResolveLocalizedText(20818)), 10, GetFontStyle(GetItemFont(KnotenName)), GetFontUnit(GetItemFont(KnotenName))))

            ' The caption sits to the right of the node at half its height and shows
            ' ColumnValues(i). The font family name comes from a localized text.
            Infotext = New Caption(XB + _nodeSize, YB + _nodeSize / 2, Breite, _nodeSize / 2, CStr(FormatValue(ColumnValues(i), "")), KnotenName, CType(GetAddFlow(Me), Lassalle.Flow.AddFlow))
            SetCaptionShapeFamily(Infotext, CType(1, ShapeFamily))
            SetItemFont(Infotext, New System.Drawing.Font(CStr(ResolveLocalizedText(20818)), 6, GetFontStyle(GetItemFont(Infotext)), GetFontUnit(GetItemFont(Infotext))))
            AddFlowCaption(GetAddFlow(Me), Infotext)
        Next

        ' Zweite Knotengruppe zeichnen
        For i = 1 To ItemCount
            XB = (_angleValues(i) - _currentLevel) * XFaktor + 2 * _margin
            YB = (_buffer(i) - _minY) * YFaktor + 2 * _margin
            ' Labels and numbers continue after the first group, at BaseOffset+i.
            KnotenName = New Node(XB, YB, _nodeSize, _nodeSize, CStr(Geometry.UiDefaults.LabelTexts(BaseOffset + i)), CType(GetAddFlow(Me), Lassalle.Flow.AddFlow))
            SetNodeShapeFamily(KnotenName, CType(0, ShapeFamily))
            SetItemFont(KnotenName, New System.Drawing.Font(CStr(ResolveLocalizedText(20818)), 10, GetFontStyle(GetControlFont(GetAddFlow(Me))), GetFontUnit(GetControlFont(GetAddFlow(Me)))))
            AddFlowNode(GetAddFlow(Me), KnotenName)

            ' This caption is placed a quarter of the node height down and shows ColumnIndices(i).
            Infotext = New Caption(XB + _nodeSize, YB + _nodeSize / 4, Breite, _nodeSize / 2, CStr(FormatValue(ColumnIndices(i), "")), KnotenName, CType(GetAddFlow(Me), Lassalle.Flow.AddFlow))
            AddFlowCaption(GetAddFlow(Me), Infotext)
            SetCaptionShapeFamily(Infotext, CType(1, ShapeFamily))
            SetItemFont(Infotext, New System.Drawing.Font(CStr(ResolveLocalizedText(20818)), 6, GetFontStyle(GetItemFont(Infotext)), GetFontUnit(GetItemFont(Infotext))))

            SetItemXSizeable(KnotenName, False)
            SetItemYSizeable(KnotenName, False)
            SetPropertyValue(GetPropertyValue(GetItemProperties(KnotenName), "X"), FormatValue(BaseOffset + i, ""))
            SetItemFillColor(KnotenName, Color.AliceBlue)
        Next

        ' Verbindungen zeichnen
        Knotenliste = CType(GetAddFlow(Me), Lassalle.Flow.AddFlow).Items.OfType(Of Node)().ToList()

        ' Nodes are listed in insertion order, so first-group node i is at index i-1 and
        ' second-group node j is at BaseOffset+j-1. The field _columnIndex3 serves as the loop
        ' counter and is left at ItemCount+1 afterwards.
        For i = 1 To BaseOffset
            For _columnIndex3 = 1 To ItemCount

                ' A positive entry in _cellValues2 draws a thicker red link labelled with that
                ' value. Otherwise, only when IsLoaded is false, a thin gray link is drawn for
                ' each entry in _cellValues other than 99999.
                If _cellValues2(i, _columnIndex3) > 0 Then
                    KnotenName = Knotenliste(i - 1)
                    VorhKnotenName = Knotenliste(BaseOffset + _columnIndex3 - 1)
                    Linkname = New Link(KnotenName, VorhKnotenName, "", CType(GetAddFlow(Me), Lassalle.Flow.AddFlow))
                    AddFlowLink(GetAddFlow(Me), Linkname)

                    SetItemDrawColor(Linkname, Color.Red)
                    SetItemText(Linkname, _cellValues2(i, _columnIndex3).ToString())
                    SetItemThickness(Linkname, 1.5F)
                    SetItemZOrder(Linkname, 0)

                ElseIf Not IsLoaded Then
                    ' If creating a gray link throws, that pair is left unlinked and the loops go
                    ' on with the next pair.
                    Try
                        If _cellValues(i, _columnIndex3) <> 99999 Then
                            KnotenName = Knotenliste(i - 1)
                            VorhKnotenName = Knotenliste(BaseOffset + _columnIndex3 - 1)
                            Linkname = New Link(KnotenName, VorhKnotenName, "", CType(GetAddFlow(Me), Lassalle.Flow.AddFlow))
                            AddFlowLink(GetAddFlow(Me), Linkname)

                            SetItemDrawColor(Linkname, Color.LightGray)
                            SetItemThickness(Linkname, 0.5F)
                        End If

                    Catch ex As Exception

                    End Try
                End If

            Next
        Next

    End Sub

    Public Sub bild3obsolet()
    End Sub
End Class
End Namespace
