' Draws a node-and-link graph into the form's AddFlow control from the arrays held in
' Geometry.UiDefaults, and redraws it whenever the sizer splitter moves. bild3 finds the bounding
' box of the node coordinates, derives per-axis scale factors from the control's current size,
' clears the control, then creates one node per index and afterwards the links for each node's
' child entries. Each node carries its own index in a property bag so the linking pass can map
' nodes back to their UiDefaults rows.
Imports Lassalle.Flow

Namespace PMT
    Partial Public Class NIPPA
        Inherits System.Windows.Forms.Form


        ''' <summary>
        ''' Column widths and the drawing area change together, so the graph is rebuilt afterwards
        ''' to rescale node positions to the new size.
        ''' </summary>
        Private Sub OnSplitterMoved(sender As Object, e As C1.Win.C1Sizer.C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
            AutoSizeColumns(Nothing, Nothing)
            bild3()
        End Sub

        Public Sub bild3()
            Dim i As Integer
            Dim nodecount As Integer
            Dim live As Integer
            Dim nodus As Node
            Dim minx As Single
            Dim maxx As Single
            Dim miny As Single
            Dim maxy As Single
            Dim widthfactor As Single
            Dim heightfactor As Single
            Dim xadd As Single

            nodecount = Geometry.UiDefaults.MaxIndex
            ' Graphs with more than ten nodes get 30-unit boxes and, further down, 10-point link
            ' labels; smaller graphs get 40-unit boxes and 12-point labels.
            If nodecount > 10 Then
                _nodeSize = 30
            Else
                _nodeSize = 40
            End If

            xadd = 10
            ' Bounding-box sentinels: coordinates are expected between -1 and 99999, and with zero
            ' nodes both ranges stay negative so both factors fall back to 1.
            maxx = -1
            minx = 99999
            maxy = -1
            miny = 99999

            ' Rows are 1-based; column 1 is x and column 2 is y.
            For i = 1 To nodecount
                If Geometry.UiDefaults.Sizes(i, 1) < minx Then minx = Geometry.UiDefaults.Sizes(i, 1)
                If Geometry.UiDefaults.Sizes(i, 1) > maxx Then maxx = Geometry.UiDefaults.Sizes(i, 1)
                If Geometry.UiDefaults.Sizes(i, 2) < miny Then miny = Geometry.UiDefaults.Sizes(i, 2)
                If Geometry.UiDefaults.Sizes(i, 2) > maxy Then maxy = Geometry.UiDefaults.Sizes(i, 2)
            Next

            If maxx - minx > 0 Then
                RefreshControl(GetAddFlowControl(Me))
                ' Leaves a margin of 8*xadd. Example: width 500 and x from 0 to 210 give
                ' (500-80)/210 = 2, so a node at x=105 lands at 105*2+20 = 230.
                widthfactor = (GetControlWidth(GetAddFlowControl(Me)) - 8 * xadd) / (maxx - minx)
            Else
                widthfactor = 1
            End If

            If maxy - miny > 0 Then
                RefreshControl(GetAddFlowControl(Me))
                heightfactor = (GetControlHeight(GetAddFlowControl(Me)) - 8 * xadd) / (maxy - miny)
            Else
                heightfactor = 1
            End If

            ' Without FitToView, an axis keeps factor 1 whenever the control is wider or taller
            ' than the largest coordinate on that axis.
            If Not Geometry.UiDefaults.FitToView Then
                If GetControlWidth(GetAddFlowControl(Me)) > maxx Then widthfactor = 1
                If GetControlHeight(GetAddFlowControl(Me)) > maxy Then heightfactor = 1
            End If

            ' Removes the previous drawing so repeated redraws do not stack nodes.
            ClearFlow(GetAddFlowControl(Me))

            Try
                Dim flow As Object = GetAddFlowControl(Me)
                SetFlowGridStyle(flow, CType(2, GridStyle))
                SetControlBackColor(flow, ReturnWindowColor())

                Dim currentnode As Node
                Dim link88 As Link
                Dim posx, posy As Single
                Dim list1 As List(Of Node)
                Dim zyj As Integer

                For i = 1 To nodecount
                    GetAddFlowControl(Me)
                    ' Shifts by the minimum, scales, then offsets by 2*xadd = 20 from the edge.
                    posx = (Geometry.UiDefaults.Sizes(i, 1) - minx) * widthfactor + 2 * xadd
                    posy = (Geometry.UiDefaults.Sizes(i, 2) - miny) * heightfactor + 2 * xadd

                    currentnode = New Node(posx, posy, _nodeSize, _nodeSize, CStr(Geometry.UiDefaults.LabelTexts(i)), CType(GetAddFlowControl(Me), AddFlow))
                    AddFlowNode(GetAddFlowControl(Me), currentnode)
                    SetContentItemXSizeable(currentnode, False)
                    SetContentItemYSizeable(currentnode, False)
                    ' Stores the 1-based index i on the node; the linking pass reads it back to
                    ' find the node's UiDefaults row.
                    SetPropertyValue(GetPropertyBagValue(GetItemProperties(currentnode), GetResourceByIndex(33074)), FormatValue(i, GetResourceByIndex(2254)))
                Next

                ' The lookup below indexes this list with rank-1, which relies on node i sitting
                ' at position i-1, as it does in creation order.
                list1 = CType(GetAddFlowControl(Me), AddFlow).Items.OfType(Of Node)().ToList()

                GetAddFlowControl(Me)
                For Each currentnode In list1
                    i = CInt(GetPropertyValue(GetPropertyBagValue(GetItemProperties(currentnode), GetResourceByIndex(33074))))
                    If Geometry.UiDefaults.ChildCounts(i) > 0 Then
                        ' Ranks(i, zyj) is the index of the zyj-th target node for node i.
                        For zyj = 1 To Geometry.UiDefaults.ChildCounts(i)
                            For Each nodus In list1
                                If GetPropertyValue(GetPropertyBagValue(GetItemProperties(nodus), GetResourceByIndex(33074))) = Geometry.UiDefaults.Ranks(i, zyj) Then
                                    ' When a node carries that target index, live becomes its
                                    ' zero-based list position.
                                    live = Geometry.UiDefaults.Ranks(i, zyj) - 1
                                    Exit For
                                End If
                            Next

                            nodus = list1(live)
                            link88 = New Link(currentnode, nodus, "", CType(GetAddFlowControl(Me), AddFlow))
                            AddFlowLink(GetAddFlowControl(Me), link88)

                            ' The label comes from Slots for the pair (i, target index), formatted
                            ' with a resource-supplied format.
                            SetItemText(link88, FormatValue(Geometry.UiDefaults.Slots(i, Geometry.UiDefaults.Ranks(i, zyj)), GetResourceByIndex(2440)))
                            If nodecount > 10 Then
                                ' Rebuilds the font with the same family, style and unit, changing
                                ' only the size.
                                SetItemFont(link88, New Font(CStr(GetFontName(GetItemFont(link88))), 10, GetFontStyle(GetItemFont(link88)), GetFontUnit(GetItemFont(link88))))
                            Else
                                SetItemFont(link88, New Font(CStr(GetFontName(GetItemFont(link88))), 12, GetFontStyle(GetItemFont(link88)), GetFontUnit(GetItemFont(link88))))
                            End If
                            SetLinkStretchable(link88, True)
                            SetItemBackMode(link88, CType(1, BackMode))
                        Next
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub
    End Class
End Namespace
