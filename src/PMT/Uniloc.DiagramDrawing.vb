' Draws a scaled diagram of coordinate data on AddFlow1 and sets up that control. BuildLayout
' finds the bounding box of _baseline and every _gridValues row, then maps each point into the
' control's client area. It adds one node per column, a rounded baseline node and a smaller result
' node placed at _resultGrid column 0. It then links the result node to every other node and
' chains numLagerpunkte small markers taken from the later _resultGrid columns. initAddflow
' switches off interactive editing and sets grid drawing on the same control.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports Lassalle.Flow

Namespace PMT
Partial Public Class Uniloc
    Inherits System.Windows.Forms.Form

#Region "flow"

    ''' <summary>
    ''' The bounding box starts at _baseline, so the baseline always lies inside it. All grid,
    ''' baseline, result and marker positions share one scale, so their relative placement matches
    ''' the data.
    ''' </summary>
    Public Sub BuildLayout(ByVal numLagerpunkte As Integer)

        Dim minY As Single
        Dim minX As Single

        Dim maxY As Single
        Dim maxX As Single

        Dim scaleY As Single
        Dim scaleX As Single

        Dim hoehe As Single
        Dim breite As Single
        Dim originY As Single
        Dim originX As Single
        Dim marginBottom As Single
        Dim marginRight As Single
        Dim nodeSize As Single
        Dim zoom As Integer

        Dim flowNode As Node
        Dim prevNode As Node
        Dim flowLink As Link
        Dim nodes As List(Of Node)

        Dim icolumn As Integer
        Dim row As Integer

        Dim pos_x As Single
        Dim pos_y As Single

        nodeSize = 30
        originY = nodeSize
        originX = nodeSize
        ' When FlexGridHelpers.IsLocked is set, the margins shrink from 90/120 to 75/90 pixels
        ' with nodeSize 30, which leaves a larger drawing area.
        marginBottom = 3 * nodeSize
        marginRight = 4 * nodeSize
        If Helpers.FlexGridHelpers.IsLocked Then
            marginBottom = 2.5 * nodeSize
            marginRight = 3 * nodeSize
        End If

        maxX = _baseline(1)
        maxY = _baseline(2)
        minX = _baseline(1)
        minY = _baseline(2)

        ' The drawable area is the control size minus the 30-pixel origin and the right or bottom
        ' margin. The scale factors below divide this area by the data range.
        breite = AddFlow1.Width - originX - marginRight
        hoehe = AddFlow1.Height - originY - marginBottom

        For icolumn = 1 To _columnCount
            If _gridValues(icolumn, 1) > maxX Then
                maxX = _gridValues(icolumn, 1)
            End If
            If _gridValues(icolumn, 2) > maxY Then
                maxY = _gridValues(icolumn, 2)
            End If
            If _gridValues(icolumn, 1) < minX Then
                minX = _gridValues(icolumn, 1)
            End If
            If _gridValues(icolumn, 2) < minY Then
                minY = _gridValues(icolumn, 2)
            End If
        Next

        ' Adding 0.001 keeps the divisor nonzero when every X (or Y) value is equal. For example,
        ' a width of 400 and a range of 10 give a scale of 400/10.001 ≈ 39.996 pixels per unit.
        ' Larger data Y values are placed lower, because control Y grows downward.
        scaleX = breite / (maxX - minX + 0.001)
        scaleY = hoehe / (maxY - minY + 0.001)
        zoom = 1

        ClearFlow(AddFlow1)

        For row = 1 To _columnCount
            With AddFlow1
                ' Grid nodes are 50x40, and they are shifted 17.5 pixels left and 12.5 pixels up
                ' relative to the baseline and result nodes.
                pos_x = (_gridValues(row, 1) - minX) * scaleX * zoom + originX - 17.5
                pos_y = (_gridValues(row, 2) - minY) * scaleY * zoom + originY - 12.5

                flowNode = New Node(pos_x, pos_y, nodeSize + 20, nodeSize + 10, "", AddFlow1)
                ' Each node stores its index in the property named by resource 254814: rows
                ' 1.._columnCount, the baseline node _columnCount+1, and the result node
                ' _columnCount+2. The link pass below depends on these stored values.
                SetPropertyValue(GetPropertyValue(GetItemProperties(flowNode), GetResourceObject(254814)), Format(row, GetResourceObject(2254)))
                SetItemDrawColor(flowNode, GetNodeDrawColor())
                SetItemFillColor(flowNode, Color.White)
                SetItemText(flowNode, GetResourceObject(189976))
                SetItemFont(flowNode, New Font("Arial", 20, .Font.Style, .Font.Unit))
            End With
            AddFlowNode(AddFlow1, flowNode)
        Next

        With AddFlow1
            pos_x = (_baseline(1) - minX) * scaleX * zoom + originX
            pos_y = (_baseline(2) - minY) * scaleY * zoom + originY

            flowNode = New Node(pos_x, pos_y, nodeSize + 20, nodeSize + 10, "", AddFlow1)
            SetPropertyValue(GetPropertyValue(GetItemProperties(flowNode), GetResourceObject(254814)), Format(_columnCount + 1, GetResourceObject(2254)))
            SetItemDrawColor(flowNode, GetNodeDrawColor())
            SetItemFillColor(flowNode, Color.White)
            SetNodeShapeFamily(flowNode, ShapeFamily.RoundedRectangle)
            SetItemText(flowNode, GetResourceObject(88058))
            SetItemTextColor(flowNode, Color.Green)
            SetItemFont(flowNode, New Font("Arial", 20, .Font.Style, .Font.Unit))
            AddFlowNode(AddFlow1, flowNode)
        End With

        ' The result node is a 30x30 square at _resultGrid column 0. It becomes the hub of the
        ' star links and the first point of the marker chain.
        pos_x = (_resultGrid(1, 0) - minX) * scaleX * zoom + originX
        pos_y = (_resultGrid(2, 0) - minY) * scaleY * zoom + originY

        flowNode = New Node(pos_x, pos_y, nodeSize, nodeSize, "", AddFlow1)
        SetNodeShapeFamily(flowNode, ShapeFamily.RoundedRectangle)
        SetItemFillColor(flowNode, Color.White)
        SetItemText(flowNode, GetResourceObject(2650))
        SetPropertyValue(GetPropertyValue(GetItemProperties(flowNode), GetResourceObject(254814)), Format(_columnCount + 2, GetResourceObject(2254)))
        AddFlowNode(AddFlow1, flowNode)

        nodes = AddFlow1.Items.OfType(Of Node)().ToList()

        ' This loop matches on the property named by resource 33074, not on 254814. If no node
        ' matches, flowNode keeps the last element enumerated.
        For Each flowNode In nodes
            If GetBagPropertyValue(GetPropertyValue(GetItemProperties(flowNode), GetResourceObject(33074))) = Format(_columnCount + 2, GetResourceObject(2254)) Then
                Exit For
            End If
        Next

        For Each target As Node In nodes
            ' The hub node itself is skipped by comparing stored indices. The baseline node links
            ' into the hub in green, labelled with _accumulator. Every other node gets a link from
            ' the hub.
            If GetBagPropertyValue(GetPropertyValue(GetItemProperties(target), GetResourceObject(254814))) <> GetBagPropertyValue(GetPropertyValue(GetItemProperties(flowNode), GetResourceObject(254814))) Then
                If GetBagPropertyValue(GetPropertyValue(GetItemProperties(target), GetResourceObject(254814))) = Format(_columnCount + 1, GetResourceObject(2254)) Then
                    flowLink = New Link(target, flowNode, "", AddFlow1)
                    AddFlowLink(AddFlow1, flowLink)
                    SetItemThickness(flowLink, 2)
                    SetItemDrawColor(flowLink, Color.Green)
                    SetItemText(flowLink, Format(_accumulator, GetResourceObject(2254)))
                Else
                    flowLink = New Link(flowNode, target, "", AddFlow1)
                    AddFlowLink(AddFlow1, flowLink)
                    SetItemDrawColor(flowLink, GetNodeDrawColor())
                    ' If the stored index cannot be converted or falls outside _weights, the
                    ' exception is swallowed and the link keeps no label.
                    Try
                        row = CInt(GetBagPropertyValue(GetPropertyValue(GetItemProperties(target), GetResourceObject(254814))))
                        SetItemText(flowLink, Format(row, GetResourceObject(2254)) & GetResourceObject(2432) & Format(_weights(row), GetResourceObject(2254)))
                    Catch ex As Exception
                    End Try
                End If
            End If
        Next

        ' The marker chain starts from the hub, so the first marker's predecessor is _resultGrid
        ' column 0.
        prevNode = flowNode

        If numLagerpunkte > 0 Then
            For row = 1 To numLagerpunkte
                pos_x = (_resultGrid(1, row) - minX) * scaleX * zoom + originX
                pos_y = (_resultGrid(2, row) - minY) * scaleY * zoom + originY

                flowNode = New Node(pos_x, pos_y, 5, 5, "", AddFlow1)
                SetNodeShapeFamily(flowNode, ShapeFamily.Rectangle)
                SetItemFillColor(flowNode, Color.OrangeRed)
                SetItemDrawColor(flowNode, Color.OrangeRed)
                AddFlowNode(AddFlow1, flowNode)

                ' A dotted link is added only when the point moves right by more than 0.1 and down
                ' by more than 0.11 pixels from the previous column. prevNode still advances on
                ' every row, so a skipped step is never bridged by a later link.
                If pos_x - ((_resultGrid(1, row - 1) - minX) * scaleX * zoom + originX) > 0.1 And pos_y - ((_resultGrid(2, row - 1) - minY) * scaleY * zoom + originY) > 0.11 Then
                    flowLink = New Link(prevNode, flowNode, "", AddFlow1)
                    AddFlowLink(AddFlow1, flowLink)
                    SetLinkArrowOrigin(flowLink, False)
                    SetLinkArrowDestination(flowLink, False)
                    SetItemDrawColor(flowLink, Color.OrangeRed)
                    SetItemDashStyle(flowLink, DashStyle.Dot)
                    SetItemThickness(flowLink, 1)
                End If

                prevNode = flowNode
            Next
        End If

    End Sub

#End Region

#Region "flow Events"

    Private Sub HandleKeyDown(ByVal a As Object, ByVal b As KeyEventArgs)
    End Sub

    Private Sub HandleKeyPress(ByVal a As Object, ByVal b As KeyPressEventArgs)
    End Sub

    ''' <summary>
    ''' Turns off link and node drawing, resizing, multi-link and multi-select, so the diagram is
    ''' display-only. It also sets the default node fill and a snapping line grid, and places
    ''' AddFlow1 inside C1Sizer1.
    ''' </summary>
    Public Sub initAddflow()

        SetFlowCanMultiLink(AddFlow1, False)
        SetFlowCanDrawLink(AddFlow1, False)
        SetFlowCanDrawNode(AddFlow1, False)
        SetFlowCanSizeItems(AddFlow1, False)
        SetContentItemEditable(GetAddFlowNodeModel(AddFlow1), False)
        SetItemFillColor(GetAddFlowNodeModel(AddFlow1), Color.AliceBlue)
        SetFlowGridStyle(AddFlow1, GridStyle.Lines)
        SetFlowGridColor(AddFlow1, Color.Green)
        SetFlowCanMultiSelect(AddFlow1, False)
        SetFlowGridSnap(AddFlow1, True)
        AddFlow1.AutoScroll = True
        AddFlow1.Parent = C1Sizer1
        AddFlow1.Visible = True

        SetContextMenu(Me, GetAddFlowHost(Me))

    End Sub

    Private Sub HandleFormClosing(ByVal a As Object, ByVal b As CancelEventArgs)

    End Sub
#End Region
End Class
End Namespace
