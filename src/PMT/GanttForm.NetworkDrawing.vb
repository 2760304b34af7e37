' Lays out a network diagram in an AddFlow control and resizes the form's grids. bild3 rebuilds
' the diagram from scratch on each call: it fits the positions in UiDefaults.Sizes to the control,
' adds one node per row with three stacked captions, and then links each node to its children
' listed in UiDefaults.ChildCounts and UiDefaults.Ranks. ResizeGridColumns is an event handler: it
' spreads the columns of two grids and one list across their client widths and then calls bild3,
' so the diagram is rescaled whenever the grids are resized.
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports Geometry
Imports Helpers

Namespace PMT
    Partial Public Class GanttForm
        Inherits Form

        ''' <summary>
        ''' Rows are numbered from 1 to RowCount, and every per-row array below (Sizes, Factors,
        ''' Levels, RawValues, ChildCounts, Ranks) is read with that index.
        ''' </summary>
        Public Sub bild3(AG As Integer)
            Dim idx As Integer
            Dim count As Integer
            Dim targetIndex As Integer
            Dim currentNode As Node
            Dim otherNode As Node
            Dim nodeLeft, nodeTop, nodeWidth, nodeHeight, captionHeight As Single
            Dim minX, maxX, minY, maxY, scaleX, scaleY, margin As Single
            Dim scrollBarWidth, scrollBarHeight As Double
            Dim nodes As List(Of Node)
            Dim factorCaption, levelCaption, valueCaption As Caption
            Dim flow As Object

            RefreshControl(GetAddFlowControl(Me))
            count = RowCount
            nodeWidth = 40.0F
            nodeHeight = 48.0F
            captionHeight = 16.0F
            margin = 10.0F
            ' The sentinels make the first row set both ends of each range. With no rows, maxX -
            ' minX stays negative and both scales fall back to 1.
            maxX = -1.0F
            minX = 99999.0F
            maxY = -1.0F
            minY = 99999.0F

            For idx = 1 To count
                If UiDefaults.Sizes(idx, 1) < minX Then
                    minX = UiDefaults.Sizes(idx, 1)
                End If
                If UiDefaults.Sizes(idx, 1) > maxX Then
                    maxX = UiDefaults.Sizes(idx, 1)
                End If
                If UiDefaults.Sizes(idx, 2) < minY Then
                    minY = UiDefaults.Sizes(idx, 2)
                End If
                If UiDefaults.Sizes(idx, 2) > maxY Then
                    maxY = UiDefaults.Sizes(idx, 2)
                End If
            Next

            scrollBarWidth = GetVerticalScrollBarWidth()
            scrollBarHeight = GetHorizontalScrollBarHeight()

            ' The scale maps the coordinate range onto the control width, less eight margins and
            ' the scrollbar. For example, x values from 100 to 500 with width 900 and a 17-pixel
            ' scrollbar give (900 - 80 - 17) / 400 = 2.0075. A single distinct x value gives a
            ' zero range, which would divide by zero, so the scale becomes 1 instead.
            If maxX - minX > 0.0F Then
                scaleX = CSng((GetControlWidth(GetAddFlowControl(Me)) - 8.0F * margin - scrollBarWidth) / (maxX - minX))
            Else
                scaleX = 1.0F
            End If

            If maxY - minY > 0.0F Then
                scaleY = CSng((GetControlHeight(GetAddFlowControl(Me)) - 8.0F * margin - scrollBarHeight) / (maxY - minY))
            Else
                scaleY = 1.0F
            End If

            ' When FitToView is off, an axis keeps its raw coordinates if the control is already
            ' larger than that axis's largest coordinate, so small diagrams are not stretched.
            ' Larger diagrams keep the fitted scale.
            If Not UiDefaults.FitToView Then
                If GetControlWidth(GetAddFlowControl(Me)) > maxX Then
                    scaleX = 1.0F
                End If
                If GetControlHeight(GetAddFlowControl(Me)) > maxY Then
                    scaleY = 1.0F
                End If
            End If

            ' Removing all items first keeps repeated calls from resize events from drawing the
            ' nodes twice.
            ClearFlow(GetAddFlowControl(Me))
            flow = GetAddFlowControl(Me)
            SetFlowGridStyle(flow, CType(2, GridStyle))
            SetControlBackColor(flow, GetWindowSystemColor())
            SetNodeShapeFamily(GetAddFlowNodeModel(flow), CType(1, ShapeFamily))

            For idx = 1 To count
                ' Positions are shifted so the smallest coordinate sits two margins in from the
                ' edge. Continuing the example, x = 300 gives (300 - 100) * 2.0075 + 20 = 421.5.
                nodeLeft = CSng(UiDefaults.Sizes(idx, 1) - minX) * scaleX + 2.0F * margin
                nodeTop = CSng(UiDefaults.Sizes(idx, 2) - minY) * scaleY + 2.0F * margin
                currentNode = New Node(nodeLeft, nodeTop, nodeWidth, nodeHeight, CStr(GetResourceObject(33012)), CType(GetAddFlowControl(Me), AddFlow))
                AddNode2(GetAddFlowControl(Me), currentNode)

                ' The three captions fill the 48-unit node in 16-unit bands: factor at the top,
                ' level in the middle, raw value at the bottom. They are not selectable, so clicks
                ' go to the node itself.
                factorCaption = New Caption(nodeLeft, nodeTop, nodeWidth, captionHeight, UiDefaults.Factors(idx).ToString(), currentNode, CType(GetAddFlowControl(Me), AddFlow))
                SetCaptionShapeFamily(factorCaption, CType(1, ShapeFamily))
                SetItemDrawColor(factorCaption, GetBlackColor())
                SetItemFillColor(factorCaption, GetWhiteColor())
                SetItemIsSelectable(factorCaption, False)
                AddCaption2(GetAddFlowControl(Me), factorCaption)

                levelCaption = New Caption(nodeLeft, nodeTop + captionHeight, nodeWidth, captionHeight, Levels(idx).ToString(), currentNode, CType(GetAddFlowControl(Me), AddFlow))
                SetCaptionShapeFamily(levelCaption, CType(1, ShapeFamily))
                ' When FlexGridHelpers.IsVisible is set, the level band is coloured from
                ' FlexGridHelpers.Palette, indexed by the row's level, and has no outline.
                ' Otherwise it is drawn black on white like the other two bands.
                If FlexGridHelpers.IsVisible Then
                    SetItemDrawColor(levelCaption, GetTransparentColor())
                    SetItemFillColor(levelCaption, FlexGridHelpers.Palette(Levels(idx)))
                Else
                    SetItemDrawColor(levelCaption, GetBlackColor())
                    SetItemFillColor(levelCaption, GetWhiteColor())
                End If
                SetItemIsSelectable(levelCaption, False)
                AddCaption2(GetAddFlowControl(Me), levelCaption)

                valueCaption = New Caption(nodeLeft, nodeTop + 2.0F * captionHeight, nodeWidth, captionHeight, RawValues(idx).ToString(), currentNode, CType(GetAddFlowControl(Me), AddFlow))
                SetCaptionShapeFamily(valueCaption, CType(1, ShapeFamily))
                SetItemDrawColor(valueCaption, GetBlackColor())
                SetItemFillColor(valueCaption, GetWhiteColor())
                SetItemIsSelectable(valueCaption, False)
                AddCaption2(GetAddFlowControl(Me), valueCaption)

                SetContentIsXSizeable(currentNode, False)
                SetContentIsYSizeable(currentNode, False)
                SetItemIsSelectable(currentNode, True)
                ' The row index is stored in the node's property bag under a resource key. The
                ' linking pass below reads it back to find each node's row.
                SetBagPropertyValue(GetBagItem(GetItemProperties(currentNode), GetResourceObject(33074)), FormatValue(idx, GetResourceObject(2254)))
            Next

            ' The links are made in a second pass because a child may come after its parent, so
            ' every node has to exist before any link is drawn.
            nodes = CType(GetAddFlowControl(Me), AddFlow).Items.OfType(Of Node)().ToList()

            For Each currentNode In nodes
                idx = ToInt(GetBagPropertyValue(GetBagItem(GetItemProperties(currentNode), GetResourceObject(33074))))
                If UiDefaults.ChildCounts(idx) > 0 Then
                    Dim newLink As Link
                    Dim child As Integer
                    For child = 1 To UiDefaults.ChildCounts(idx)
                        For Each otherNode In nodes
                            ' A child is matched by comparing its stored row index with the rank.
                            ' The node is then taken by position rank - 1, which relies on the
                            ' node list keeping the order in which the nodes were added, starting
                            ' at row 1.
                            If ObjectsEqual(GetBagPropertyValue(GetBagItem(GetItemProperties(otherNode), GetResourceObject(33074))), UiDefaults.Ranks(idx, child), False) Then
                                targetIndex = UiDefaults.Ranks(idx, child) - 1
                                Exit For
                            End If
                        Next
                        otherNode = nodes(targetIndex)
                        newLink = New Link(currentNode, otherNode, "", CType(GetAddFlowControl(Me), AddFlow))
                        AddLink2(GetAddFlowControl(Me), newLink)
                        SetLinkIsStretchable(newLink, True)
                        ' Links are stretchable, so they follow the nodes if the nodes are moved.
                        SetItemBackMode(newLink, CType(1, BackMode))
                    Next
                End If
            Next

            RefreshControl(GetAddFlowControl(Me))
        End Sub

        ''' <summary>
        ''' The (sender, EventArgs) signature lets this run as an event handler. The column widths
        ''' are recomputed from the current client sizes on each call.
        ''' </summary>
        Private Sub ResizeGridColumns(a As Object, b As EventArgs)
            Dim fg As C1FlexGrid
            Dim col As Integer
            Dim CF As C1FlexGrid

            fg = CType(GetGlsys(Me), C1FlexGrid)

            ' The fixed shares of 15, 15, 20, 20, 15 and 15 percent add up to the full client
            ' width. This assumes the grid has at least six columns.
            For col = 0 To GetColumnCount(GetColumns(fg)) - 1
                SetTextAlign(GetColumnAt(GetColumns(fg), col), TextAlignEnum.CenterCenter)
                SetTextAlignFixed(GetColumnAt(GetColumns(fg), col), TextAlignEnum.CenterCenter)
                SetColumnWidth(GetColumnAt(GetColumns(fg), 0), CInt(RoundValue(GetClientSize(fg).Width * 0.15)))
                SetColumnWidth(GetColumnAt(GetColumns(fg), 1), CInt(RoundValue(GetClientSize(fg).Width * 0.15)))
                SetColumnWidth(GetColumnAt(GetColumns(fg), 2), CInt(RoundValue(GetClientSize(fg).Width * 0.2)))
                SetColumnWidth(GetColumnAt(GetColumns(fg), 3), CInt(RoundValue(GetClientSize(fg).Width * 0.2)))
                SetColumnWidth(GetColumnAt(GetColumns(fg), 4), CInt(RoundValue(GetClientSize(fg).Width * 0.15)))
                SetColumnWidth(GetColumnAt(GetColumns(fg), 5), CInt(RoundValue(GetClientSize(fg).Width * 0.15)))
            Next
            RefreshControl(fg)
            fg = Nothing

            CF = CType(GetErgeb(Me), C1FlexGrid)

            For col = 0 To GetColumnCount(GetColumns(CF)) - 1
                SetTextAlign(GetColumnAt(GetColumns(CF), col), TextAlignEnum.CenterCenter)
                SetTextAlignFixed(GetColumnAt(GetColumns(CF), col), TextAlignEnum.CenterCenter)
                ' Every column gets an equal share. For example, a client width of 600 with 4
                ' columns gives 150 each. A grid with no columns skips the loop, so no division by
                ' zero occurs.
                SetColumnWidth(GetColumnAt(GetColumns(CF), col), CInt(RoundValue(GetClientSize(CF).Width / GetColumnCount(GetColumns(CF)))))
            Next
            CF = Nothing

            SetColumnWidth(GetColumnAt(GetColumns(GetList2(Me)), 0), GetClientSize(GetList2(Me)).Width)

            ' The diagram is redrawn last, so its scaling uses the control size after the layout
            ' change.
            bild3(0)
        End Sub

    End Class
End Namespace
