' Draws a network diagram in AddFlow1, with one node for each index from 1 to UiDefaults.MaxIndex,
' placed at its coordinates in UiDefaults.Sizes and scaled so the coordinate range fills the
' control less its margins. Each node gets a caption offset below and to the right, showing either
' its index or a value from _flagBuffer, and fill colours taken from _cachedSizes, _columnWidths
' and _edgeCount. A second pass reads each node's index back from its properties and links the
' node to the successors listed in UiDefaults.Ranks. Those links are labelled from
' UiDefaults.Slots and coloured from _branchCounts, _columnWidths and _finalIndex. Each pass sits
' in a handler that discards exceptions, so a failure ends that pass with whatever was already
' drawn.
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports C1.Chart
Imports Geometry
Imports Localization
Namespace PMT
Partial Public Class shortrt
    Inherits System.Windows.Forms.Form


    Sub bild3()

        Dim i As Integer
        Dim j As Integer
        Dim count As Integer
        Dim kk As Integer

        Dim minx As Single
        Dim maxx As Single
        Dim miny As Single
        Dim maxy As Single

        Dim shapelength As Single
        Dim margin As Single
        Dim pixelsperday As Single
        Dim verticalscale As Single

        Dim x As Single
        Dim y As Single
        Dim dx As Single
        Dim dy As Single

        Dim src As Lassalle.Flow.Node
        Dim dst As Lassalle.Flow.Node
        Dim noshape As Lassalle.Flow.Caption
        Dim rel As Lassalle.Flow.Link
        Dim list As List(Of Lassalle.Flow.Node)

        ' UiDefaults arrays are read from index 1 upward, so row 0 is never used.
        count = UiDefaults.MaxIndex
        shapelength = 60
        margin = 20
        ' The min and max start at sentinels. With zero entries the ranges stay negative and both
        ' scales fall back to 1.
        maxx = -1
        minx = 99999
        maxy = -1
        miny = 99999

        For i = 1 To count
            If UiDefaults.Sizes(i, 1) < minx Then minx = UiDefaults.Sizes(i, 1)
            If UiDefaults.Sizes(i, 1) > maxx Then maxx = UiDefaults.Sizes(i, 1)
            If UiDefaults.Sizes(i, 2) < miny Then miny = UiDefaults.Sizes(i, 2)
            If UiDefaults.Sizes(i, 2) > maxy Then maxy = UiDefaults.Sizes(i, 2)
        Next i

        If maxx - minx > 0 Then
            AddFlow1.Refresh()
            ' The control is refreshed before its size is read. For example, a width of 800 gives
            ' 800 - 160 = 640, and a coordinate range of 0 to 32 then gives 20 pixels per unit.
            pixelsperday = (AddFlow1.Width - 8 * margin) / (maxx - minx)
        Else
            pixelsperday = 1
        End If

        If maxy - miny > 0 Then
            AddFlow1.Refresh()
            verticalscale = (AddFlow1.Height - 8 * margin) / (maxy - miny)
        Else
            verticalscale = 1
        End If

        ' When scale-to-fit is off, each scale reverts to 1 if the control is larger than the
        ' largest coordinate, so raw coordinates are used.
        If Not UiDefaults.ScaleToFitFlag Then
            If AddFlow1.Width > maxx Then pixelsperday = 1
            If AddFlow1.Height > maxy Then verticalscale = 1
        End If

        ' Clearing before adding anything means repeated calls replace the diagram instead of
        ' piling nodes onto it.
        AddFlow1.Clear()

        With AddFlow1
            .NodeModel.ShapeFamily = CType(1, Lassalle.Flow.ShapeFamily)
            .CanDrawNode = False
            .CanDrawLink = False
            .AutoScroll = True
            .ScrollbarsDisplayMode = CType(1, Lassalle.Flow.ScrollbarsDisplayMode)
            .CanMultiLink = True
            .LinkModel.LineStyle = CType(2, Lassalle.Flow.LineStyle)
        End With

        With AddFlow1
            .GridStyle = CType(2, Lassalle.Flow.GridStyle)
            .BackColor = SystemColors.Window
        End With

        Try
            For i = 1 To count
                ' For example, with Sizes(i,1) = 8, minx = 0 and 20 pixels per unit, x = 160 + 40
                ' = 200.
                x = (UiDefaults.Sizes(i, 1) - minx) * pixelsperday + 2 * margin     ' calc x pos of shape on page
                y = (UiDefaults.Sizes(i, 2) - miny) * verticalscale + 1 * margin   ' calc y pos of shape on page

                ' Each node is 60 wide and 30 high, labelled with LabelTexts(i).
                src = New Lassalle.Flow.Node(x, y, shapelength, shapelength / 2, UiDefaults.LabelTexts(i), AddFlow1)
                AddFlow1.AddNode(src)

                With src
                    .XSizeable = False
                    .YSizeable = False
                    ' The node's index is stored under this property key. The link pass converts
                    ' it back with CInt to find the node's row in the UiDefaults arrays.
                    .Properties("STR_33074").Value = Format(i, "STR_2254")
                    .FillColor = Color.Transparent
                    ' Later tests overwrite earlier ones, so LightBlue from _columnWidths or
                    ' _edgeCount takes precedence over yellow.
                    If _cachedSizes(i) > 0 Then
                        .FillColor = Color.Yellow
                    End If
                    If _columnWidths(i) = 1 Then
                        .FillColor = Color.LightBlue
                    End If
                    If i = _edgeCount Then
                        .FillColor = Color.LightBlue
                    End If
                End With

                ' The caption is offset by half the node size plus 5. For a 60 by 30 node that
                ' gives dx = 35 and dy = 20.
                dx = src.Size.Width / 2 + 5
                dy = src.Size.Height / 2 + 5

                noshape = New Lassalle.Flow.Caption(x + dx, y + dy, shapelength, shapelength / 2, Format(0, "STR_2254"), src, AddFlow1)

                With noshape
                    .ShapeFamily = CType(1, Lassalle.Flow.ShapeFamily)
                    .DrawColor = Color.Transparent
                    .TextColor = Color.Blue
                    .Font = New Font(.Font.Name, _labelFontSize, .Font.Style, .Font.Unit)
                    .Selectable = False

                    ' The caption shows the index when Button1's text matches this key plus the
                    ' language suffix. Otherwise the _edgeCount node gets fixed text, and every
                    ' other node shows _flagBuffer(i), in blue when _columnWidths(i) is 1.
                    If Button1.Text = "STR_5418" & SharedState.LanguageSuffix Then
                        .Text = i.ToString
                    ElseIf i = _edgeCount Then
                        .Text = "STR_2254"
                    Else
                        .Text = Format(_flagBuffer(i))
                        If _columnWidths(i) = 1 Then
                            .TextColor = Color.Blue
                        Else
                            .TextColor = Color.Black
                        End If
                    End If
                End With

                AddFlow1.AddCaption(noshape)
            Next i
        Catch ex As Exception
        End Try

        ' This snapshot keeps the nodes in the order they were added, so position k holds node k +
        ' 1 when every node was added.
        list = AddFlow1.Items.OfType(Of Lassalle.Flow.Node)().ToList()

        Try
            For Each src In list  ' draw links
                i = CInt(src.Properties("STR_33074").Value)

                If UiDefaults.ChildCounts(i) > 0 Then
                    For j = 1 To UiDefaults.ChildCounts(i)

                        For Each dst In list
                            ' The search finds the node whose stored index equals the successor's
                            ' rank. It is then fetched by position rank - 1, which relies on
                            ' insertion order.
                            If dst.Properties("STR_33074").Value = UiDefaults.Ranks(i, j) Then
                                kk = UiDefaults.Ranks(i, j) - 1
                                Exit For
                            End If
                        Next

                        dst = list(kk)
                        rel = New Lassalle.Flow.Link(src, dst, "", AddFlow1)
                        AddFlow1.AddLink(rel)

                        Dim links As Object

                        With rel
                            ' The label is indexed by the successor's rank, not by j.
                            .Text = Format(UiDefaults.Slots(i, UiDefaults.Ranks(i, j)), "STR_2440")
                            .Font = New Font(.Font.Name, _labelFontSize, .Font.Style, .Font.Unit)
                            .Stretchable = True
                            .BackMode = CType(1, Lassalle.Flow.BackMode)

                            ' color criticals
                            _isDirty = True

                            If _isDirty Then
                                ' A link is blue with width 2 only when _branchCounts of the
                                ' successor equals i and _columnWidths of the successor is 1.
                                ' Every other link is silver with width 1.
                                If _branchCounts(UiDefaults.Ranks(i, j)) = i Then
                                    If _columnWidths(UiDefaults.Ranks(i, j)) = 1 Then
                                        .DrawColor = Color.Blue
                                        .TextColor = Color.Blue
                                        .DrawWidth = 2
                                        .Font = New Font(.Font.Name, _labelFontSize, .Font.Style, .Font.Unit)
                                    Else
                                        .DrawColor = Color.Silver
                                        .TextColor = Color.Silver
                                        .DrawWidth = 1
                                        .Font = New Font(.Font.Name, _labelFontSize, .Font.Style, .Font.Unit)
                                    End If
                                Else
                                    .DrawColor = Color.Silver
                                    .TextColor = Color.Silver
                                    .DrawWidth = 1
                                    .Font = New Font(.Font.Name, _labelFontSize, .Font.Style, .Font.Unit)
                                End If
                            End If

                            ' This runs last, so it decides the final width. Links leaving
                            ' _finalIndex are red with width 2, and all other links get width 1.
                            If i = _finalIndex Then
                                .DrawColor = Color.Red
                                .DrawWidth = 2
                            Else
                                .DrawWidth = 1
                            End If
                        End With

                        Dim lnkkk As List(Of Lassalle.Flow.Link)
                        lnkkk = AddFlow1.Items.OfType(Of Lassalle.Flow.Link)().ToList()

                        ' Among the destination's outgoing links, any that point back to node i
                        ' get an extra point 20 right and 20 down of the midpoint of their first
                        ' two points. For example, (100,50) and (200,150) give (170,120).
                        links = outlinks(dst, AddFlow1)

                        If links IsNot Nothing Then
                            For Each rel In links
                                If CInt(rel.Dst.Properties("STR_33074").Value) = i Then
                                    Dim xnew As Single
                                    Dim ynew As Single
                                    xnew = (rel.Points(0).X + rel.Points(1).X) / 2 + 20
                                    ynew = (rel.Points(1).Y + rel.Points(0).Y) / 2 + 20
                                    rel.Points.Add(New Point(CInt(xnew), CInt(ynew)))
                                End If
                            Next
                        End If

                    Next j
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
