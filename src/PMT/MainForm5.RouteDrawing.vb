' Lays out vehicle routes on an AddFlow diagram. BuildSavingsRoutes scales the points in
' Geometry.UiDefaults.Sizes to fit the control and clears the diagram. It then adds one node per
' point, in index order, and links each route in _customers from the depot through its stops and
' back. Links look up their nodes by position in the flow's item list, so nodes must be added in
' index order into a freshly cleared flow. Moving the sizer splitter re-fits the grid columns.
Imports Lassalle.Flow

Namespace PMT
    Partial Public Class MainForm5
        Inherits Form

        ''' <summary>
        ''' Point i (from 1 to MaxIndex) becomes node i, and _customerCount names the depot point.
        ''' Every stop number in a route must lie within 1..MaxIndex, or the lookup into the node
        ''' list fails.
        ''' </summary>
        Public Sub BuildSavingsRoutes()
            Dim index As Integer
            Dim maxIndex As Integer
            Dim startNode As Node
            Dim endNode As Node
            Dim routeLink As Link
            Dim nodeLeft As Single
            Dim nodeTop As Single
            Dim nodeSize As Single
            Dim minX As Single
            Dim maxX As Single
            Dim minY As Single
            Dim maxY As Single
            Dim scaleX As Single
            Dim scaleY As Single
            Dim margin As Single
            Dim nodes As List(Of Node)
            Dim depotIndex As Integer
            Dim colorIndex As Integer
            Dim stops As List(Of Integer)
            Dim firstStop As Integer
            Dim lastStopIndex As Integer
            Dim flow As Object

            maxIndex = Geometry.UiDefaults.MaxIndex
            nodeSize = 36
            margin = 10
            ' The sentinels are replaced by the first point's coordinates. If MaxIndex is below 1
            ' the loop never runs, both spans stay negative and both scales fall back to 1.
            maxX = -1
            minX = 99999
            maxY = -1
            minY = 99999

            For index = 1 To maxIndex
                If Geometry.UiDefaults.Sizes(index, 1) < minX Then
                    minX = Geometry.UiDefaults.Sizes(index, 1)
                End If
                If Geometry.UiDefaults.Sizes(index, 1) > maxX Then
                    maxX = Geometry.UiDefaults.Sizes(index, 1)
                End If
                If Geometry.UiDefaults.Sizes(index, 2) < minY Then
                    minY = Geometry.UiDefaults.Sizes(index, 2)
                End If
                If Geometry.UiDefaults.Sizes(index, 2) > maxY Then
                    maxY = Geometry.UiDefaults.Sizes(index, 2)
                End If
            Next

            ' RefreshControl runs before the size is read so the measurement is current. For
            ' example, a width of 500 and an x span of 200 give (500 - 90) / 200 = 2.05. A zero
            ' span, where all points share an x, keeps scale 1 and avoids dividing by zero.
            If maxX - minX > 0 Then
                RefreshControl(GetAddFlow(Me))
                scaleX = (GetControlWidth(GetAddFlow(Me)) - 9 * margin) / (maxX - minX)
            Else
                scaleX = 1
            End If

            If maxY - minY > 0 Then
                RefreshControl(GetAddFlow(Me))
                scaleY = (GetControlHeight(GetAddFlow(Me)) - 8 * margin) / (maxY - minY)
            Else
                scaleY = 1
            End If

            ' With scale-to-fit off, an axis is drawn at its raw coordinates when the largest
            ' coordinate already fits inside the control. Otherwise that axis keeps the computed
            ' scale and shrinks to fit.
            If Not Geometry.UiDefaults.ScaleToFitFlag Then
                If GetControlWidth(GetAddFlow(Me)) > maxX Then
                    scaleX = 1
                End If
                If GetControlHeight(GetAddFlow(Me)) > maxY Then
                    scaleY = 1
                End If
            End If

            ' Clearing first means the node list built after placement holds only this call's
            ' nodes.
            ClearFlow(GetAddFlow(Me))

            flow = GetAddFlow(Me)
            SetNodeShapeFamily(GetFlowNodeModel(flow), CType(1, ShapeFamily))
            SetCanDrawNode(flow, False)
            SetCanDrawLink(flow, False)
            SetAutoScroll(flow, True)
            SetScrollbarsDisplayMode(flow, CType(1, ScrollbarsDisplayMode))
            SetCanMultiLink(flow, True)
            SetLinkLineStyle(GetFlowLinkModel(flow), CType(2, LineStyle))

            flow = GetAddFlow(Me)
            SetFlowGridStyle(flow, CType(2, GridStyle))
            SetControlBackColor(flow, GetWindowColor())

            ' If an exception occurs, node placement stops with no message. Nodes already added
            ' stay, and later route lookups by position may then fall out of range.
            Try
                For index = 1 To maxIndex
                    GetAddFlow(Me)
                    ' Points are shifted so the smallest coordinate sits at a 20-pixel inset. For
                    ' example, x = 150, minX = 50 and scaleX = 2.05 give 100 * 2.05 + 20 = 225.
                    nodeLeft = (Geometry.UiDefaults.Sizes(index, 1) - minX) * scaleX + 2 * margin
                    nodeTop = (Geometry.UiDefaults.Sizes(index, 2) - minY) * scaleY + 2 * margin
                    ' Nodes are 36 wide and 18 high, labelled from LabelTexts at the same index.
                    startNode = New Node(nodeLeft, nodeTop, nodeSize, nodeSize / 2, CStr(Geometry.UiDefaults.LabelTexts(index)), CType(GetAddFlow(Me), Lassalle.Flow.AddFlow))
                    AddFlowNode(GetAddFlow(Me), startNode)

                    SetContentItemXSizeable(startNode, False)
                    SetContentItemYSizeable(startNode, False)
                    SetPropertyValue(GetPropertyBagValue(GetItemProperties(startNode), ConvertIndexToValue(33074)), FormatValue(index, ConvertIndexToValue(2254)))
                    ' The depot check comes first, so if the depot index equals the current
                    ' iteration or end index, it stays yellow.
                    If index = _customerCount Then
                        SetItemFillColor(startNode, GetYellowColor())
                    ElseIf index = _currentIteration Or index = _endIndex Then
                        SetItemFillColor(startNode, GetLightGreenColor())
                    Else
                        SetItemFillColor(startNode, GetTransparentColor())
                    End If
                Next
            Catch ex As Exception
            End Try

            ' Node i sits at list position i - 1 because nodes were added in index order.
            nodes = CType(GetAddFlow(Me), Lassalle.Flow.AddFlow).Items.OfType(Of Node)().ToList()
            depotIndex = _customerCount
            colorIndex = 0

            ' An exception in any route stops the remaining routes from being drawn. Links already
            ' added stay.
            Try
                GetAddFlow(Me)
                For Each routeCustomer As VrpModel.Customer In _customers
                    colorIndex = routeCustomer.PaletteIndex
                    stops = New List(Of Integer)
                    stops = routeCustomer.Stops

                    ' A single-stop route is drawn as one dashed blue link from the depot to the
                    ' stop, with no return link.
                    If CountIntList(stops) = 1 Then
                        startNode = nodes(depotIndex - 1)
                        endNode = nodes(stops(0) - 1)
                        routeLink = New Link(startNode, endNode, "", CType(GetAddFlow(Me), Lassalle.Flow.AddFlow))
                        AddFlowLink(GetAddFlow(Me), routeLink)

                        ' The link keeps its default font family, style and unit, and only the
                        ' size is replaced with _fontSize.
                        routeLink.Font = New Font(CStr(GetFontName(GetItemFont2(routeLink))), _fontSize, GetFontStyle(GetItemFont2(routeLink)), GetFontUnit(GetItemFont2(routeLink)))
                        SetLinkStretchable(routeLink, False)
                        SetItemBackMode(routeLink, CType(1, BackMode))
                        SetItemDrawColor(routeLink, GetBlueColor())
                        SetItemThickness(routeLink, 2)
                        SetItemDashStyle(routeLink, Drawing2D.DashStyle.Dash)
                    Else
                        ' For stops {4, 7, 2}, the links are depot→4 in silver, then 4→7 and 7→2
                        ' in the route's palette colour, then 2→depot in silver.
                        startNode = nodes(depotIndex - 1)
                        endNode = nodes(stops(0) - 1)
                        routeLink = New Link(startNode, endNode, "", CType(GetAddFlow(Me), Lassalle.Flow.AddFlow))
                        AddFlowLink(GetAddFlow(Me), routeLink)

                        routeLink.Font = New Font(CStr(GetFontName(GetItemFont2(routeLink))), _fontSize, GetFontStyle(GetItemFont2(routeLink)), GetFontUnit(GetItemFont2(routeLink)))
                        SetLinkStretchable(routeLink, False)
                        SetItemBackMode(routeLink, CType(1, BackMode))
                        SetItemDrawColor(routeLink, GetSilverColor())
                        SetItemThickness(routeLink, 2)

                        firstStop = stops(0)
                        startNode = nodes(firstStop - 1)
                        lastStopIndex = CountIntList(stops) - 1
                        For index = 1 To lastStopIndex
                            endNode = nodes(stops(index) - 1)
                            routeLink = New Link(startNode, endNode, "", CType(GetAddFlow(Me), Lassalle.Flow.AddFlow))
                            AddFlowLink(GetAddFlow(Me), routeLink)

                            routeLink.Font = New Font(CStr(GetFontName(GetItemFont2(routeLink))), _fontSize, GetFontStyle(GetItemFont2(routeLink)), GetFontUnit(GetItemFont2(routeLink)))
                            SetLinkStretchable(routeLink, False)
                            SetItemBackMode(routeLink, CType(1, BackMode))
                            SetItemDrawColor(routeLink, Helpers.FlexGridHelpers.Palette(colorIndex))
                            SetItemThickness(routeLink, 2)

                            ' Advancing startNode makes each link begin where the previous one
                            ' ended.
                            startNode = nodes(stops(index) - 1)
                        Next

                        startNode = nodes(depotIndex - 1)
                        ' After the loop, endNode is the last stop, so this link runs from that
                        ' stop back to the depot.
                        routeLink = New Link(endNode, startNode, "", CType(GetAddFlow(Me), Lassalle.Flow.AddFlow))
                        AddFlowLink(GetAddFlow(Me), routeLink)

                        routeLink.Font = New Font(CStr(GetFontName(GetItemFont2(routeLink))), _fontSize, GetFontStyle(GetItemFont2(routeLink)), GetFontUnit(GetItemFont2(routeLink)))
                        SetLinkStretchable(routeLink, False)
                        SetItemBackMode(routeLink, CType(1, BackMode))
                        SetItemDrawColor(routeLink, GetSilverColor())
                        SetItemThickness(routeLink, 2)
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Both arguments are passed as Nothing, so the column sizing does not depend on an event
        ''' source.
        ''' </summary>
        Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As C1.Win.C1Sizer.C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
            SizeGridColumns(Nothing, Nothing)
        End Sub

        Private Sub OnGridRangeSelected(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs)
        End Sub

    End Class
End Namespace
