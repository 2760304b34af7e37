' Draws a precedence graph of numbered elements on the flow control and handles four mutually
' exclusive menu options. bild3 scales each element's stored coordinates to the control's size and
' adds one node per element, storing the element's number in the node's properties. It colours
' each node, then links every node to the nodes listed as its children. A sizer event re-runs
' layout, drawing and scroll-bar adjustment in that order, and each menu handler checks one
' option, unchecks the other three and resets the primary button caption.
Imports C1.Win.C1Sizer
Imports Lassalle.Flow
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class flabgl
    Inherits Form

    Public Sub bild3()
        Dim index As Integer
        Dim index2 As Integer
        Dim linkIndex As Integer
        Dim mikPer As Integer
        Dim nod As Node
        Dim node2 As Node
        Dim rx As Single
        Dim ry As Single
        Dim xmax As Single
        Dim ymax As Single
        Dim xmin As Single
        Dim ymin As Single
        Dim Wprn As Single
        ' Elements are numbered 1 to _maxIndex; if it is zero or less, no nodes or links are
        ' drawn.
        mikPer = _maxIndex
        ' Wprn is the margin unit in pixels; the offsets and reserved space below are multiples of
        ' it.
        Wprn = 10.0!
        'определеяем начало координат
        xmax = -1.0!
        ' The first element replaces these starting values, provided its coordinates lie between
        ' -1 and 99999.
        xmin = 99999.0!
        ymax = -1.0!
        ymin = 99999.0!
        For index = 1 To mikPer
            If UiDefaults.Sizes(index, 1) < xmin Then
                xmin = UiDefaults.Sizes(index, 1)
            End If
            If UiDefaults.Sizes(index, 1) > xmax Then
                xmax = UiDefaults.Sizes(index, 1)
            End If
            If UiDefaults.Sizes(index, 2) < ymin Then
                ymin = UiDefaults.Sizes(index, 2)
            End If
            If UiDefaults.Sizes(index, 2) > ymax Then
                ymax = UiDefaults.Sizes(index, 2)
            End If
        Next

        ' Fits the coordinate span into the control width minus 9 margin units, e.g. width 500,
        ' xmin 0, xmax 100 gives rx = (500 - 90) / 100 = 4.1.
        If xmax - xmin > 0.0! Then
            RefreshControl(GetAddFlow(Me))
            rx = (GetControlWidth(GetAddFlow(Me)) - 9.0! * Wprn) / (xmax - xmin)
        Else
            ' A single element, or all elements on one column, gives a zero span; a scale of 1
            ' avoids dividing by zero.
            rx = 1.0!
        End If
        If ymax - ymin > 0.0! Then
            RefreshControl(GetAddFlow(Me))
            ry = (GetControlHeight(GetAddFlow(Me)) - 8.0! * Wprn) / (ymax - ymin)
        Else
            ry = 1.0!
        End If
        ' With fitting turned off, raw coordinates are used, shifted only by the margin.
        If Not UiDefaults.ScaleToFitFlag Then
            rx = 1.0!
            ry = 1.0!
        End If
        ' The flow is emptied first so that repeated redraws do not duplicate nodes or links.
        ClearFlow(GetAddFlow(Me))

        ' Any exception stops drawing and is discarded without a message, leaving whatever nodes
        ' and links were already added.
        Try
            Dim flow As Object = GetAddFlow(Me)
            SetGridStyle(flow, CType(2, GridStyle))
            SetControlBackColor(flow, WindowColor())

            For index = 1 To mikPer
                Dim AddNode As AddFlow = CType(GetAddFlow(Me), AddFlow)
                ' Example: x = 50 with xmin 0 and rx 4.1 gives 50 * 4.1 + 20 = 225 pixels from the
                ' left.
                Dim imx As Single = (UiDefaults.Sizes(index, 1) - xmin) * rx + 2.0! * Wprn
                Dim imy As Single = (UiDefaults.Sizes(index, 2) - ymin) * ry + 2.0! * Wprn
                nod = New Node(imx, imy, NodeSize, NodeSize, UiDefaults.LabelTexts(index), CType(GetAddFlow(Me), AddFlow))
                ' The label font keeps the control font's name, style and unit at a quarter of the
                ' node size, e.g. NodeSize 40 gives size 10.
                SetItemFont(nod, New System.Drawing.Font(CStr(GetFontName(GetControlFont(AddNode))), NodeSize / 4.0!, GetFontStyle(GetControlFont(AddNode)), GetFontUnit(GetControlFont(AddNode))))
                AddFlowNode(GetAddFlow(Me), nod)
                Dim mas2 As String = GetLookupItem(59500) & FormatValue(UiDefaults.Factors(index), GetLookupItem(59508))
                If ShowValues = 0 Then
                    mas2 = mas2 & GetLookupItem(59526) & LabelValues(index).ToString()
                End If
                AddNode = Nothing
                SetIsXSizeable(nod, False)
                SetIsYSizeable(nod, False)
                SetIsSelectable(nod, True)
                ' The element number is stored in the node so the linking pass can map each node
                ' back to its element.
                SetPropertyValue(GetPropertyBagValue(GetItemProperties(nod), GetLookupItem(33074)), FormatValue(index, GetLookupItem(2254)))

                ' An explicit colour index from 1 to 15 takes precedence; otherwise a node with
                ' zero priority, not hidden, and a factor at or below the current threshold turns
                ' light green.
                If ColorIndices(index) > 0 And ColorIndices(index) <= 15 Then
                    SetItemFillColor(nod, _rowColors(ColorIndices(index)))
                ElseIf Priorities(index) = 0 And HiddenFlags(index) = 0 And Thresholds(ThresholdIndex) >= UiDefaults.Factors(index) Then
                    SetItemFillColor(nod, LightGreenColor())
                End If
            Next
            'связываем графики работ
            Dim colPrt2 As List(Of Node) = CType(GetAddFlow(Me), AddFlow).Items.OfType(Of Node)().ToList()
            With GetAddFlow(Me)
                For Each nod In colPrt2
                    index = CInt(GetPropertyValue(GetPropertyBagValue(GetItemProperties(nod), GetLookupItem(33074))))
                    If UiDefaults.ChildCounts(index) > 0 Then
                        For index2 = 1 To UiDefaults.ChildCounts(index)
                            For Each node2 In colPrt2
                                ' Searches for the node whose stored number equals the child's
                                ' number from Ranks.
                                If GetPropertyValue(GetPropertyBagValue(GetItemProperties(node2), GetLookupItem(33074))) = UiDefaults.Ranks(index, index2) Then
                                    linkIndex = UiDefaults.Ranks(index, index2) - 1
                                    Exit For
                                End If
                            Next

                            ' The child is fetched by position rank - 1, which matches the search
                            ' hit because the nodes were added in element order.
                            node2 = colPrt2(linkIndex)
                            ' Each link runs from the parent node to its child node.
                            Dim link1 As New Link(nod, node2, "", CType(GetAddFlow(Me), AddFlow))
                            AddFlowLink(GetAddFlow(Me), link1)
                            SetIsStretchable(link1, True)
                            SetItemBackMode(link1, CType(1, BackMode))
                        Next
                    End If
                Next
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid layout, redraws the graph against the control's current size, then adjusts
    ''' the scroll bars.
    ''' </summary>
    Private Sub OnSizerEvent(sender As Object, e As C1SizerEventArgs)
        BuildGridLayout(Nothing, Nothing)
        bild3()
        AdjustScrollBars()
    End Sub

    ''' <summary>
    ''' The four options act as a radio group; each handler checks its own item and clears the other
    ''' three.
    ''' </summary>
    Private Sub OnSuccessorCountClick(sender As Object, e As EventArgs) Handles AnzahlNachfolgerToolStripMenuItem.Click
        SetMenuItemChecked(GetAnzahlNachfolgerMenuItem(Me), True)
        SetMenuItemChecked(GetRangwertMenuItem(Me), False)
        SetMenuItemChecked(GetElementzeitMenuItem(Me), False)
        SetMenuItemChecked(GetPositionswertMenuItem(Me), False)
        ' Every option sets the same caption: lookup text 5418 followed by the shared calculate
        ' caption.
        SetButtonText(GetPrimaryButton(Me), GetLookupItem(5418) & SharedState.CalculateCaption)
    End Sub

    Private Sub OnRankValueClick(sender As Object, e As EventArgs) Handles RangwertToolStripMenuItem.Click
        SetMenuItemChecked(GetRangwertMenuItem(Me), True)
        SetMenuItemChecked(GetAnzahlNachfolgerMenuItem(Me), False)
        SetMenuItemChecked(GetElementzeitMenuItem(Me), False)
        SetMenuItemChecked(GetPositionswertMenuItem(Me), False)
        SetButtonText(GetPrimaryButton(Me), GetLookupItem(5418) & SharedState.CalculateCaption)
    End Sub

    Private Sub OnElementTimeClick(sender As Object, e As EventArgs) Handles ElementzeitToolStripMenuItem.Click
        SetMenuItemChecked(GetElementzeitMenuItem(Me), True)
        SetMenuItemChecked(GetRangwertMenuItem(Me), False)
        SetMenuItemChecked(GetPositionswertMenuItem(Me), False)
        SetMenuItemChecked(GetAnzahlNachfolgerMenuItem(Me), False)
        SetButtonText(GetPrimaryButton(Me), GetLookupItem(5418) & SharedState.CalculateCaption)
    End Sub

    Private Sub OnPositionValueClick(sender As Object, e As EventArgs) Handles PositionswertToolStripMenuItem.Click
        SetMenuItemChecked(GetPositionswertMenuItem(Me), True)
        SetMenuItemChecked(GetRangwertMenuItem(Me), False)
        SetMenuItemChecked(GetElementzeitMenuItem(Me), False)
        SetMenuItemChecked(GetAnzahlNachfolgerMenuItem(Me), False)
        SetButtonText(GetPrimaryButton(Me), GetLookupItem(5418) & SharedState.CalculateCaption)
    End Sub
End Class
End Namespace
