' Draws a node-and-link graph on the AddFlow1 chart from the point, label and connection tables in
' UiDefaults, and handles the context-menu and chart export actions around it. bild2 first scales
' every point into the control's area and adds one node per point, each with a caption and a fill
' colour. Only after all nodes exist does it add the links, because links find their endpoints in
' the finished node list. The menu handlers pass the control that opened ContextMenuStrip1 on to
' the Forward helpers, either with a fixed cell range or with a grid's row and column counts.
Imports System.Drawing.Imaging
Imports Lassalle.Flow
Imports Geometry

Namespace PMT
Partial Public Class NIPPA
    Inherits System.Windows.Forms.Form


    Public Sub bild2()

        ' Points are indexed from 1 to anzahl. With zero points, the min and max values keep their
        ' start values, both scale factors become 1 and no node is drawn.
        Dim anzahl As Integer = UiDefaults.MaxIndex

        ' _nodeSize is a field, so later code on the form sees the size chosen here.
        If anzahl > 10 Then
            _nodeSize = 30
        Else
            _nodeSize = 40
        End If

        Dim abmessungy As Single = 10

        Dim maxx As Single = -1
        Dim minx As Single = 99999
        Dim ymax As Single = -1
        Dim ymin As Single = 99999

        'Minimum- und Maximum finden
        Dim i As Integer
        For i = 1 To anzahl
            If UiDefaults.Sizes(i, 1) < minx Then minx = UiDefaults.Sizes(i, 1)
            If UiDefaults.Sizes(i, 1) > maxx Then maxx = UiDefaults.Sizes(i, 1)
            If UiDefaults.Sizes(i, 2) < ymin Then ymin = UiDefaults.Sizes(i, 2)
            If UiDefaults.Sizes(i, 2) > ymax Then ymax = UiDefaults.Sizes(i, 2)
        Next

        Dim xch As Single
        Dim ych As Single

        'Multiplikationsfaktoren bestimmen
        If maxx - minx > 0 Then
            AddFlow1.Refresh()
            ' The factor stretches the x span to the control width less a margin of 80. For
            ' example, width 500 with minx 0 and maxx 100 gives (500-80)/100 = 4.2, so x = 100
            ' maps to 100*4.2+10 = 430.
            xch = (AddFlow1.Width - 8 * abmessungy) / (maxx - minx)
        Else
            xch = 1
        End If
        If ymax - ymin > 0 Then
            AddFlow1.Refresh()
            ych = (AddFlow1.Height - 8 * abmessungy) / (ymax - ymin)
        Else
            ych = 1
        End If

        If Not UiDefaults.FitToView Then
            ' Without fit-to-view, raw coordinates are used, only shifted by the minimum, whenever
            ' the control is wider or taller than the largest coordinate.
            If AddFlow1.Width > maxx Then xch = 1
            If AddFlow1.Height > ymax Then ych = 1
        End If

        Dim node2 As Node
        Dim ziel As Integer

        ' Removes all nodes, captions and links, so each call redraws the whole graph.
        AddFlow1.Items.Clear()

        ' Any exception ends drawing with a message, and the items added so far stay on the
        ' chart.
        Try
            AddFlow1.Grid.Style = GridStyle.Lines
            AddFlow1.BackColor = SystemColors.Window

            Dim node As Node
            Dim link1 As Link
            Dim xcap As Caption
            Dim x1 As Single
            Dim y1 As Single
            Dim neueliste As List(Of Node)
            Dim iog As Integer
            Dim iln As Integer

            For i = 1 To anzahl
                x1 = (UiDefaults.Sizes(i, 1) - minx) * xch + 1 * abmessungy
                y1 = (UiDefaults.Sizes(i, 2) - ymin) * ych + 2 * abmessungy
                node = New Node(x1, y1, _nodeSize, _nodeSize, UiDefaults.LabelTexts(i), AddFlow1)

                AddFlow1.AddNode(node)

                If anzahl > 10 Then
                    ' The caption sits below and to the right of its node. The offsets are smaller
                    ' when more than 10 nodes make the nodes 30 instead of 40 units wide.
                    xcap = New Caption(x1 + 33, y1 + 25, _nodeSize, _nodeSize / 2, Format(_labelXValues(i), "") & "; " & Format(_columnOffsets(i), ""), node, AddFlow1)
                Else
                    xcap = New Caption(x1 + 38, y1 + 30, _nodeSize, _nodeSize / 2, Format(_labelXValues(i), "") & "; " & Format(_columnOffsets(i), ""), node, AddFlow1)
                End If

                AddFlow1.AddCaption(xcap)

                With node
                    .XSizeable = False
                    .YSizeable = False
                    ' Stores the point index as text on the node. The link loop reads it back to
                    ' find a node's row in the UiDefaults tables.
                    .Properties("").Value = Format(i, "")

                    ' Values other than 1 or 2 leave the default fill colour.
                    If _columnOrder(i) = 1 Then
                        .FillColor = Color.GreenYellow
                    End If
                    If _columnOrder(i) = 2 Then
                        .FillColor = Color.Yellow
                    End If
                End With

                With xcap
                    .ShapeFamily = ShapeFamily.Rectangle
                    .DrawWidth = 0
                    .DrawColor = Color.Transparent
                    .TextColor = Color.Blue

                    ' Only the size changes to 8. Family, style and unit come from the caption's
                    ' current font.
                    .Font = New Font(.Font.Name, 8, .Font.Style, .Font.Unit)

                    .Selectable = False
                End With

            Next

            ' Verbindungslinien des Polygons zeichnen
            neueliste = AddFlow1.Items.OfType(Of Node)().ToList()

            ' The list holds only nodes, in the order they were added, so the node for index k
            ' sits at position k-1.
            For Each node In neueliste

                'Ausgangspunkt einer vorgegebenen Anzahl an Linien
                iln = CInt(node.Properties("").Value)
                If UiDefaults.ChildCounts(iln) > 0 Then
                    For iog = 1 To UiDefaults.ChildCounts(iln)
                        'Eingangspunkt einer vorgegebenen Linie
                        For Each node2 In neueliste
                            ' Looks for the node whose stored index equals the target rank. If
                            ' none matches, ziel keeps its value from the last match, or 0 before
                            ' any match.
                            If node2.Properties("").Value = UiDefaults.Ranks(iln, iog) Then
                                ziel = UiDefaults.Ranks(iln, iog) - 1
                                Exit For
                            End If
                        Next

                        ' The node is taken by position, which relies on the index-to-position
                        ' order noted above.
                        node2 = neueliste(ziel)

                        link1 = New Link(node, node2, "", AddFlow1)
                        AddFlow1.AddLink(link1)
                        With link1
                            ' The label is the Slots entry for this source index and target rank.
                            .Text = Format(UiDefaults.Slots(iln, UiDefaults.Ranks(iln, iog)), "")

                            If anzahl > 10 Then
                                ' Fewer nodes give a larger label font, 12 instead of 10.
                                .Font = New Font(.Font.Name, 10, .Font.Style, .Font.Unit)
                            Else
                                .Font = New Font(.Font.Name, 12, .Font.Style, .Font.Unit)
                            End If

                            .Stretchable = True
                            .BackMode = BackMode.Opaque
                        End With

                    Next iog
                End If

            Next node
        Catch ex As Exception
            ' The message shows only the exception text, and the chart keeps everything drawn
            ' before the failure.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub OnNoOpEvent(sender As System.Object, e As System.EventArgs)


    End Sub

    Private Sub OnExcelSaveClick(sender As System.Object, e As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' Saves a fixed sheet range for whichever control opened the context menu.
        ForwardPairOperation(ContextMenuStrip1.SourceControl, "A4:I125")

    End Sub

    Private Sub OnPrintClick(sender As System.Object, e As System.EventArgs) Handles DruckenToolStripMenuItem.Click

        ForwardPairUpdate(ContextMenuStrip1.SourceControl, "A4:I125")

    End Sub

    Private Sub OnCopyClick(sender As System.Object, e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim zeilind As Integer
        Dim colind As Integer

        ' The source control's name picks the grid whose row and column counts are passed on. If
        ' no branch matches, both counts stay 0.
        If ContextMenuStrip1.SourceControl.Name = "" Then
            zeilind = ListGrid.Rows.Count
            colind = ListGrid.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            zeilind = SystemGrid.Rows.Count
            colind = SystemGrid.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            zeilind = ResultGrid.Rows.Count
            colind = ResultGrid.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name.ToLower() = "" Then
            zeilind = SecondGrid.Rows.Count
            colind = SecondGrid.Cols.Count
        End If

        ForwardRangeUpdate(ContextMenuStrip1.SourceControl, zeilind, colind)

    End Sub

    Private Sub OnTexCopyClick(sender As System.Object, e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click

        Dim zeilind As Integer
        Dim colind As Integer

        If ContextMenuStrip1.SourceControl.Name = "" Then
            zeilind = ListGrid.Rows.Count
            colind = ListGrid.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            zeilind = SystemGrid.Rows.Count
            colind = SystemGrid.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            zeilind = ResultGrid.Rows.Count
            colind = ResultGrid.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name.ToLower() = "" Then
            zeilind = SecondGrid.Rows.Count
            colind = SecondGrid.Cols.Count
        End If

        ' Passes the same values as the copy handler, but to ForwardRangeChange.
        ForwardRangeChange(ContextMenuStrip1.SourceControl, zeilind, colind)

    End Sub

    Public Sub ChartSpeichern()

        saveImageAs()

    End Sub
    Public Sub ChartClipboard()

        Dim root As Metafile

        ' Every item is selected for the export. The loop after the copy clears the selection on
        ' every item, including any item that was selected before.
        For Each itemInFlow As Item In AddFlow1.Items
            itemInFlow.Selected = True
        Next
        root = AddFlow1.ExportMetafile(True, True, False)

        ' The form's window handle goes with the metafile to the clipboard copy.
        CopyMetafileToClipboard(Me.Handle, root)
        For Each itemInFlow As Item In AddFlow1.Items
            itemInFlow.Selected = False
        Next
    End Sub
End Class
End Namespace
