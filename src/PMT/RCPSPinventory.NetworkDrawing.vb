' Draws the activity network into the AddFlow control from the precomputed coordinates, factors,
' labels and child lists in Geometry.UiDefaults, together with the form's _precedenceMatrix and
' _timestamps values. Coordinates are first scanned for their bounding box and scaled into the
' control. Then each activity becomes a node with a header caption above it and three caption rows
' inside it, and is tagged with its activity number. A second pass over the finished node list
' reads those tags back to draw links to each activity's children, and the view is finally zoomed
' to the drawing's extent.
Imports Lassalle.Flow

Namespace PMT
    Partial Public Class RCPSPinventory
        Inherits Form

        ''' <summary>
        ''' Rebuilds the whole diagram from scratch, because ClearFlow runs before any node is
        ''' added. Activities are numbered 1 to _activityCount, and every per-activity array is
        ''' indexed from 1.
        ''' </summary>
        Public Sub bild3(ByVal AG As Integer)

            Dim act As Integer
            Dim actCount As Integer
            Dim targetIndex As Integer
            Dim VKterminkn As Node
            Dim targetNode As Node
            Dim VKkopfknoten As Caption
            Dim nodeX As Single
            Dim nodeY As Single
            Dim b_kopf As Single
            Dim h_kopf As Single
            Dim kopf_y As Single
            Dim minkoox As Single
            Dim maxxx As Single
            Dim minkooy As Single
            Dim maxyy As Single
            Dim ZoomU As Single
            Dim ZoomV As Single
            Dim edge As Single
            Dim Anzeige As String
            Dim amountText As String
            Dim vScrollWidth As Double
            Dim hScrollHeight As Double
            Dim listOfNodes As List(Of Node)
            Dim extentRect As RectangleF
            Dim factorCaption As Caption
            Dim resourceCaption As Caption
            Dim resourcesCaption As Caption
            Dim amountCaption As Caption
            Dim amountsCaption As Caption
            Dim labelCaption As Caption
            Dim timeCaption As Caption
            Dim precedenceLink As Link

            RefreshControl(GetAddFlowControl(Me))
            actCount = _activityCount
            ' Node geometry: each node is 40 wide and 48 high, holding three 16-high rows at
            ' nodeY, nodeY+16 and nodeY+32. The header caption sits 17 above nodeY. The margin
            ' edge is also 16.
            b_kopf = 40
            kopf_y = 16
            h_kopf = 3 * kopf_y
            edge = kopf_y
            ' The min and max start on opposite sentinels so the first activity sets both. With no
            ' activities the max stays -1 and the min stays 99999, so the spans below are negative
            ' and both zooms fall back to 1.
            maxxx = -1
            minkoox = 99999
            maxyy = -1
            minkooy = 99999

            For act = 1 To actCount
                If Geometry.UiDefaults.Sizes(act, 1) < minkoox Then
                    minkoox = Geometry.UiDefaults.Sizes(act, 1)
                End If
                If Geometry.UiDefaults.Sizes(act, 1) > maxxx Then
                    maxxx = Geometry.UiDefaults.Sizes(act, 1)
                End If
                If Geometry.UiDefaults.Sizes(act, 2) < minkooy Then
                    minkooy = Geometry.UiDefaults.Sizes(act, 2)
                End If
                If Geometry.UiDefaults.Sizes(act, 2) > maxyy Then
                    maxyy = Geometry.UiDefaults.Sizes(act, 2)
                End If
            Next

            ' The vertical span is widened by one margin before the zoom is computed, which leaves
            ' room below the lowest node.
            maxyy += edge
            vScrollWidth = GetVerticalScrollBarWidth()
            hScrollHeight = GetHorizontalScrollBarHeight()

            ' The zoom fits the coordinate span into the control width less two margins and the
            ' vertical scrollbar. Example: width 800, scrollbar 17, x from 100 to 500 gives
            ' (800-32-17)/400 = 1.8775. A zero span, such as a single activity, keeps a scale of 1
            ' and avoids dividing by zero.
            If maxxx - minkoox > 0 Then
                ZoomU = (GetControlWidth(GetAddFlowControl(Me)) - 2 * edge - vScrollWidth) / (maxxx - minkoox)
            Else
                ZoomU = 1
            End If

            If maxyy - minkooy > 0 Then
                ZoomV = (GetControlHeight(GetAddFlowControl(Me)) - 1 * edge - hScrollHeight) / (maxyy - minkooy)
            Else
                ZoomV = 1
            End If

            ' Without FitToView, an axis is left unscaled whenever the control is already larger
            ' than the largest raw coordinate on that axis. A control that is too small still
            ' shrinks the drawing on that axis.
            If Not Geometry.UiDefaults.FitToView Then
                If GetControlWidth(GetAddFlowControl(Me)) > maxxx Then
                    ZoomU = 1
                End If
                If GetControlHeight(GetAddFlowControl(Me)) > maxyy Then
                    ZoomV = 1
                End If
            End If

            ClearFlow(GetAddFlowControl(Me))
            Dim flowView As Object = GetAddFlowControl(Me)
            SetFlowGridStyle(flowView, GridStyle.Dots)
            SetControlBackColor(flowView, GetWindowColor())
            SetNodeShapeFamily(GetAddFlowNodeModel(flowView), ShapeFamily.Rectangle)

            For act = 1 To actCount
                ' Coordinates are shifted so the smallest sits at zero, then scaled and offset by
                ' two margins. In the example above, x = 500 maps to 400*1.8775+32 = 783.
                nodeX = (Geometry.UiDefaults.Sizes(act, 1) - minkoox) * ZoomU + 2 * edge
                nodeY = (Geometry.UiDefaults.Sizes(act, 2) - minkooy) * ZoomV + 2 * edge

                VKterminkn = New Node(nodeX, nodeY, b_kopf, h_kopf, "", DirectCast(GetAddFlowControl(Me), AddFlow))
                AddFlowNode(GetAddFlowControl(Me), VKterminkn)

                ' The header caption sits just above the node box. Its label and timestamp styling
                ' are applied further down, after the node rows are built.
                VKkopfknoten = New Caption(nodeX, nodeY - kopf_y - 1, b_kopf, kopf_y, "", VKterminkn, DirectCast(GetAddFlowControl(Me), AddFlow))
                AddFlowCaption(GetAddFlowControl(Me), VKkopfknoten)

                factorCaption = New Caption(nodeX, nodeY, b_kopf, kopf_y, CStr(FormatFloat(Geometry.UiDefaults.Factors(act))), VKterminkn, DirectCast(GetAddFlowControl(Me), AddFlow))
                SetCaptionShapeFamily(factorCaption, ShapeFamily.Rectangle)
                SetItemDrawColor(factorCaption, GetBlackColor())
                SetItemFillColor(factorCaption, GetWhiteColor())
                SetItemSelectable(factorCaption, False)
                AddFlowCaption(GetAddFlowControl(Me), factorCaption)

                ' With three or more resources, the row is a single full-width caption. It lists
                ' the indices of resources with a positive _precedenceMatrix entry, joined by the
                ' separator text from resource 5734. For example, entries 0,2,0,5 give "2", the
                ' separator, then "4". An activity with no positive entry gets an empty caption.
                If _resourceCount >= 3 Then
                    Anzeige = ""
                    For resIndex As Integer = 1 To _resourceCount
                        If _precedenceMatrix(act, resIndex) > 0 Then
                            If Anzeige <> "" Then
                                Anzeige = Anzeige & CStr(GetResourceByIndex(5734)) & resIndex.ToString()
                            Else
                                Anzeige = resIndex.ToString()
                            End If
                        End If
                    Next

                    resourcesCaption = New Caption(nodeX, nodeY + kopf_y, b_kopf, kopf_y, Anzeige, VKterminkn, DirectCast(GetAddFlowControl(Me), AddFlow))
                    SetCaptionShapeFamily(resourcesCaption, ShapeFamily.Rectangle)
                    SetItemDrawColor(resourcesCaption, GetBlackColor())
                    SetItemFillColor(resourcesCaption, GetWhiteColor())
                    SetItemSelectable(resourcesCaption, False)
                    AddFlowCaption(GetAddFlowControl(Me), resourcesCaption)
                Else
                    ' With fewer than three resources, the row is split into one cell per
                    ' resource, each b_kopf/_resourceCount wide. With two resources, the cells are
                    ' 20 wide at nodeX and nodeX+20. Unused resources show the placeholder text
                    ' from resource 33012.
                    For resIndex As Integer = 1 To _resourceCount
                        Anzeige = CStr(GetResourceByIndex(33012))
                        If _precedenceMatrix(act, resIndex) > 0 Then
                            Anzeige = resIndex.ToString()
                        End If

                        resourceCaption = New Caption(nodeX + (resIndex - 1) * (b_kopf / _resourceCount), nodeY + kopf_y, b_kopf / _resourceCount, kopf_y, Anzeige, VKterminkn, DirectCast(GetAddFlowControl(Me), AddFlow))
                        SetCaptionShapeFamily(resourceCaption, ShapeFamily.Rectangle)
                        ' When the grid helper is visible, only used resources are colored, using
                        ' that resource's palette entry. Placeholder cells keep the caption's
                        ' default colors.
                        If Helpers.FlexGridHelpers.IsVisible Then
                            If Anzeige <> CStr(GetResourceByIndex(33012)) Then
                                SetItemDrawColor(resourceCaption, GetBlackColor())
                                SetItemFillColor(resourceCaption, Helpers.FlexGridHelpers.Palette(resIndex))
                            End If
                        Else
                            SetItemDrawColor(resourceCaption, GetBlackColor())
                            SetItemFillColor(resourceCaption, GetWhiteColor())
                        End If
                        SetItemSelectable(resourceCaption, False)
                        AddFlowCaption(GetAddFlowControl(Me), resourceCaption)
                    Next
                End If

                ' The third row mirrors the resource row but shows the _precedenceMatrix values
                ' themselves. With three or more resources they appear in one caption, for example
                ' "2" and "5" joined by the separator. Otherwise each value gets its own cell,
                ' with the placeholder where the entry is not positive.
                If _resourceCount >= 3 Then
                    amountText = ""
                    For resIndex As Integer = 1 To _resourceCount
                        If _precedenceMatrix(act, resIndex) > 0 Then
                            If amountText <> "" Then
                                amountText = amountText & CStr(GetResourceByIndex(5734)) & _precedenceMatrix(act, resIndex).ToString()
                            Else
                                amountText = _precedenceMatrix(act, resIndex).ToString()
                            End If
                        End If
                    Next

                    amountsCaption = New Caption(nodeX, nodeY + 2 * kopf_y, b_kopf, kopf_y, amountText, VKterminkn, DirectCast(GetAddFlowControl(Me), AddFlow))
                    SetCaptionShapeFamily(amountsCaption, ShapeFamily.Rectangle)
                    SetItemDrawColor(amountsCaption, GetBlackColor())
                    SetItemFillColor(amountsCaption, GetWhiteColor())
                    SetItemSelectable(amountsCaption, False)
                    AddFlowCaption(GetAddFlowControl(Me), amountsCaption)
                Else
                    For resIndex As Integer = 1 To _resourceCount
                        amountText = CStr(GetResourceByIndex(33012))
                        If _precedenceMatrix(act, resIndex) > 0 Then
                            amountText = _precedenceMatrix(act, resIndex).ToString()
                        End If

                        amountCaption = New Caption(nodeX + (resIndex - 1) * (b_kopf / _resourceCount), nodeY + 2 * kopf_y, b_kopf / _resourceCount, kopf_y, amountText, VKterminkn, DirectCast(GetAddFlowControl(Me), AddFlow))
                        SetCaptionShapeFamily(amountCaption, ShapeFamily.Rectangle)
                        SetItemDrawColor(amountCaption, GetBlackColor())
                        SetItemFillColor(amountCaption, GetWhiteColor())
                        SetItemSelectable(amountCaption, False)
                        AddFlowCaption(GetAddFlowControl(Me), amountCaption)
                    Next
                End If

                SetContentXSizeable(VKterminkn, False)
                SetContentYSizeable(VKterminkn, False)
                SetItemSelectable(VKterminkn, True)
                ' The activity number is stored as a node property under the key from resource
                ' 33074. The link pass relies on it to tell which activity a node belongs to.
                SetPropertyValue(GetItemProperty(GetItemProperties(VKterminkn), GetResourceByIndex(33074)), FormatValue(act, GetResourceByIndex(2254)))

                ' labelCaption and timeCaption are the same header caption object, so the
                ' timestamp styling below adds to the label text rather than replacing it.
                labelCaption = VKkopfknoten
                SetCaptionShapeFamily(labelCaption, ShapeFamily.Rectangle)
                SetItemDrawColor(labelCaption, GetTransparentColor())
                SetItemTextColor(labelCaption, GetBlueColor())
                SetItemThickness(labelCaption, 0)
                ' Only the size changes to 8. The font name, style and unit are copied from the
                ' caption's current font.
                SetItemFont(labelCaption, New Font(CStr(GetFontName(GetItemFont(labelCaption))), 8.0F, GetFontStyle(GetItemFont(labelCaption)), GetFontUnit(GetItemFont(labelCaption))))
                SetItemSelectable(labelCaption, False)
                SetItemText(labelCaption, Geometry.UiDefaults.LabelTexts(act))
                labelCaption = Nothing

                timeCaption = VKkopfknoten
                ' Timestamp values 1, 2 and 3 each give the header a fill color and a suffix text,
                ' and lift it 2 units. Any other value leaves the header as a plain blue label.
                Select Case _timestamps(act)
                    Case 1
                        SetItemFillColor(timeCaption, GetYellowColor())
                        SetItemText(timeCaption, GetItemText(timeCaption) & CStr(GetResourceByIndex(262112)))
                        SetCaptionLocation(timeCaption, New PointF(GetCaptionLocation(timeCaption).X, GetCaptionLocation(timeCaption).Y - 2))
                    Case 2
                        SetItemFillColor(timeCaption, GetOrangeRed())
                        SetItemText(timeCaption, GetItemText(timeCaption) & CStr(GetResourceByIndex(262126)))
                        SetCaptionLocation(timeCaption, New PointF(GetCaptionLocation(timeCaption).X, GetCaptionLocation(timeCaption).Y - 2))
                    Case 3
                        SetItemFillColor(timeCaption, GetSpringGreen())
                        SetItemText(timeCaption, GetItemText(timeCaption) & CStr(GetResourceByIndex(262140)))
                        SetCaptionLocation(timeCaption, New PointF(GetCaptionLocation(timeCaption).X, GetCaptionLocation(timeCaption).Y - 2))
                End Select
                timeCaption = Nothing
            Next

            ' The nodes are collected only after every activity is drawn, so any child can be
            ' found as a link target regardless of its number.
            listOfNodes = DirectCast(GetAddFlowControl(Me), AddFlow).Items.OfType(Of Node)().ToList()

            'Anordnungsbeziehungen zeichnen
            For Each VKterminkn In listOfNodes
                ' This reads back the activity number stored on the node, which indexes
                ' ChildCounts and Ranks.
                act = CInt(GetPropertyValue(GetItemProperty(GetItemProperties(VKterminkn), GetResourceByIndex(33074))))
                If Geometry.UiDefaults.ChildCounts(act) > 0 Then
                    For rank As Integer = 1 To Geometry.UiDefaults.ChildCounts(act)
                        For Each targetNode In listOfNodes
                            ' The search only confirms that a node with the child's number exists.
                            ' The target itself is then taken by position Ranks-1 in listOfNodes,
                            ' which matches the creation order of activities 1 to _activityCount.
                            If GetPropertyValue(GetItemProperty(GetItemProperties(targetNode), GetResourceByIndex(33074))) = Geometry.UiDefaults.Ranks(act, rank) Then
                                targetIndex = Geometry.UiDefaults.Ranks(act, rank) - 1
                                Exit For
                            End If
                        Next

                        targetNode = listOfNodes(targetIndex)
                        precedenceLink = New Link(VKterminkn, targetNode, "", DirectCast(GetAddFlowControl(Me), AddFlow))
                        AddLinkToFlow(GetAddFlowControl(Me), precedenceLink)
                        SetLinkStretchable(precedenceLink, True)
                        SetItemBackMode(precedenceLink, BackMode.Transparent)
                    Next
                End If
            Next

            ' The zoom rectangle runs from the origin to the flow's extent, so the whole drawing,
            ' including the top margin, is brought into view before the final refresh.
            extentRect = New RectangleF(New PointF(0, 0), GetFlowExtent(GetAddFlowControl(Me)))
            ZoomFlowRectangle(GetAddFlowControl(Me), extentRect)
            RefreshControl(GetAddFlowControl(Me))
        End Sub
    End Class
End Namespace
