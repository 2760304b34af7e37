' Draws a product-structure graph in AddFlow1. Each item 1..UiDefaults.MaxIndex becomes a node
' placed from its UiDefaults.Sizes coordinates, scaled to fit the control. Each parent is then
' linked to its children, with each link labelled by its UiDefaults.Slots value. When
' _isCalculated is set, nodes with a demand below 99 get an orange caption, curnode1 is filled
' yellow and curnode2 light green, and links ending at the yellow node are drawn red. Any
' exception is reported in a message box instead of being raised.
Imports Geometry
Imports Lassalle.Flow

Namespace PMT
Partial Public Class DISPOSTF
    Inherits System.Windows.Forms.Form


    Public Sub bild3(curnode1 As Integer, curnode2 As Integer)

        Try

            Dim i As Integer
            Dim j As Integer
            Dim nmax1 As Integer = UiDefaults.MaxIndex

            Dim node1, node00 As Node
            Dim nodeLink As Link

            Dim nodeX, nodeY, x, y, sc1, sc2, xMin, yMin As Single
            Dim scrollWidth, scrollHeight As Double

            Dim d As Single
            Dim dh As Integer
            d = 10.0
            node00 = New Node
            x = -1
            xMin = 99999.0
            y = -1
            yMin = 99999.0

            ' Finds the bounding box of all node coordinates, with x and y ending as the maxima
            ' and xMin and yMin as the minima.
            For i = 1 To nmax1
                If UiDefaults.Sizes(i, 1) < xMin Then xMin = UiDefaults.Sizes(i, 1)
                If UiDefaults.Sizes(i, 1) > x Then x = UiDefaults.Sizes(i, 1)
                If UiDefaults.Sizes(i, 2) < yMin Then yMin = UiDefaults.Sizes(i, 2)
                If UiDefaults.Sizes(i, 2) > y Then y = UiDefaults.Sizes(i, 2)
            Next
            scrollWidth = SystemInformation.VerticalScrollBarWidth
            scrollHeight = SystemInformation.HorizontalScrollBarHeight
            ' Stretches the coordinate range to the control width less an 8*d margin and the
            ' scrollbar width. For example, a width of 500, a scrollbar of 17 and coordinates
            ' 0..200 give sc1 = (500-80-17)/200 = 2.015. A zero range keeps the scale at 1 and
            ' avoids dividing by zero.
            If x - xMin > 0 Then
                AddFlow1.Refresh()
                sc1 = (AddFlow1.Width - 8 * d - scrollWidth) / (x - xMin)
            Else
                sc1 = 1.0
            End If
            If y - yMin > 0 Then
                AddFlow1.Refresh()
                sc2 = (AddFlow1.Height - 8 * d - scrollHeight) / (y - yMin)
            Else
                sc2 = 1.0
            End If


            ' Without fit-to-view, an axis whose largest coordinate already fits inside the
            ' control is drawn unscaled.
            If Not UiDefaults.FitToView Then
                If AddFlow1.Width > x Then
                    sc1 = 1.0
                End If
                If AddFlow1.Height > y Then
                    sc2 = 1.0
                End If
            End If

            ' Scrolling is turned off when _isCalculated2 is set.
            If _isCalculated2 Then
                AddFlow1.AutoScroll = False
            Else
                AddFlow1.AutoScroll = True
            End If
            ' Clears the control so repeated calls redraw from scratch rather than adding
            ' duplicate nodes.
            AddFlow1.Clear()
            With AddFlow1
                .GridStyle = GridStyle.Lines
                .BackColor = SystemColors.Window
            End With

            For i = 1 To nmax1
                With AddFlow1
                    ' Shifts coordinates by the minimum and adds a 2*d = 20 pixel margin, so the
                    ' leftmost node sits at x = 20.
                    nodeX = (UiDefaults.Sizes(i, 1) - xMin) * sc1 + 2 * d
                    nodeY = (UiDefaults.Sizes(i, 2) - yMin) * sc2 + 2 * d
                    node1 = New Node(nodeX, nodeY, _nodeMargin, _nodeMargin, CStr(UiDefaults.LabelTexts(i)), AddFlow1)
                    ' Node text is sized at a quarter of the square node's side.
                    node1.Font = New Font(.Font.Name, _nodeMargin / 4, .Font.Style, .Font.Unit)

                    AddFlow1.AddNode(node1)

                    ' Highlighting happens only inside this branch, so a current node whose demand
                    ' is 99 or more is neither coloured nor remembered in node00.
                    If _isCalculated And _demandQuantities(i) < 99 Then
                        Dim nodeCaption As Caption
                        nodeCaption = New Caption(nodeX + _nodeMargin, nodeY, _nodeMargin, _nodeMargin / 2, Format(_demandQuantities(i), ""), node1, AddFlow1)
                        If i = curnode1 Then
                            node1.FillColor = Color.Yellow
                            ' node00 starts as a new Node that is never added to the control, so
                            ' the check at the end does not depend on a node having been
                            ' highlighted.
                            node00 = node1
                        End If
                        If i = curnode2 Then
                            node1.FillColor = Color.LightGreen
                        End If
                        With nodeCaption
                            .ShapeFamily = ShapeFamily.Ellipse
                            .DrawColor = Color.Transparent
                            .DrawWidth = 0
                            .TextColor = Color.OrangeRed
                            .Font = New Font(.Font.Name, 16.0F, .Font.Style, .Font.Unit)
                            .Selectable = False
                        End With
                        AddFlow1.AddCaption(nodeCaption)
                    End If
                End With

                node1.XSizeable = False
                node1.YSizeable = False
                node1.Selectable = True
                ' Stores the item's 1-based index as text; the link pass reads it back to look up
                ' the item's children.
                node1.Properties("").Value = Format(i, "")
            Next


            Dim nodelist1 As List(Of Node) = AddFlow1.Items.OfType(Of Node)().ToList()

            With AddFlow1

                For Each node1 In nodelist1

                    dh = CInt(node1.Properties("").Value)
                    If UiDefaults.ChildCounts(dh) > 0 Then

                        For j = 1 To UiDefaults.ChildCounts(dh)

                            Dim node3 As Node
                            Dim k As Integer
                            For Each node3 In nodelist1
                                If node3.Properties("").Value = UiDefaults.Ranks(dh, j) Then
                                    ' Maps child rank r to list position r-1, which depends on the
                                    ' nodes being listed in the order they were added.
                                    k = UiDefaults.Ranks(dh, j) - 1
                                    Exit For
                                End If
                            Next
                            node3 = nodelist1(k)
                            nodeLink = New Link(node1, node3, "", AddFlow1)
                            AddFlow1.AddLink(nodeLink)
                            With nodeLink
                                ' Labels the link with the Slots entry for this parent and child
                                ' pair.
                                .Text = Format(UiDefaults.Slots(dh, UiDefaults.Ranks(dh, j)), "")
                                .Font = New Font(.Font.Name, _nodeMargin / 4, .Font.Style, .Font.Unit)
                                .Stretchable = True
                                .BackMode = BackMode.Opaque
                            End With
                        Next
                    End If

                Next

            End With

            ' Gathers the links whose destination is the yellow node and emphasises them in red at
            ' width 2.
            If _isCalculated AndAlso node00 IsNot Nothing Then
                Dim links As Object = New List(Of Link)
                For Each linkItem As Link In node00.Links
                    If linkItem.Destination.Equals(node00) Then
                        links.Add(linkItem)
                    End If
                Next
                For Each nodeLink In links
                    nodeLink.DrawColor = Color.Red
                    nodeLink.DrawWidth = 2
                Next
            End If

        Catch e As Exception
            ' Shows the error under the form's title; anything drawn before the failure stays on
            ' the control.
            MessageBox.Show(e.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
End Namespace
