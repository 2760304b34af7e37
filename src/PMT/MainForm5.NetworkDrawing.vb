' Loads node and link data kept in Geometry.UiDefaults into the form's grid and draws it as a
' network in the AddFlow control. DatenUebernahme rebuilds the 30 by 30 Slots matrix from the link
' table and then refreshes the grid. bild3 places one node for each row, scaled from the
' coordinates in Sizes, and then joins the nodes along ChildCounts and Ranks. Each link is
' labelled with the Slots value that DatenUebernahme wrote. The open-file handler loads an XML
' file and records its path in shared state and in the window title.
Imports Lassalle.Flow

Namespace PMT
    Partial Public Class MainForm5
        Inherits System.Windows.Forms.Form

        Public Sub DatenUebernahme()
            Dim x As Integer
            Dim y As Integer
            Dim k As Integer
            ' With fewer than two rows the user gets an error message, and MaxIndex is forced to
            ' 1, so the grid below is still built with one row.
            If Geometry.UiDefaults.MaxIndex < 2 Then
                MsgBox(ConvertIndexToValue(33038), MsgBoxStyle.Critical, Me.Text)
                Geometry.UiDefaults.MaxIndex = 1
            End If
            _rowCount = Geometry.UiDefaults.MaxIndex
            ' The whole matrix is cleared first, so cells of links that no longer exist drop back
            ' to 0 before the current links are written.
            For x = 1 To 30
                For y = 1 To 30
                    Geometry.UiDefaults.Slots(x, y) = 0
                Next
            Next
            ' Link k writes its first value into cell (from, to) only. The reverse cell stays 0
            ' unless another link sets it, and when a pair appears twice the later link's value
            ' wins.
            For k = 1 To Geometry.UiDefaults.LinkCount
                x = Geometry.UiDefaults.LinkTable(k, 1)
                y = Geometry.UiDefaults.LinkTable(k, 2)
                Geometry.UiDefaults.Slots(x, y) = Geometry.UiDefaults.LinkValues(k, 1)
            Next
            ' The row count is shown in the text box. The grid is rebuilt between Begin and End
            ' update calls so that it repaints once.
            SetTextBoxText(GetNpTextBox(Me), Format(_rowCount))
            If _rowCount > 0 Then
                BeginGridUpdate(GetSystemGrid(Me))
                Gridauf(_rowCount)
                EndGridUpdate(GetSystemGrid(Me))
            End If
        End Sub

        Public Sub bild3()
            Dim idx As Integer
            Dim maxIdx As Integer
            Dim found As Integer
            Dim srcNode As Lassalle.Flow.Node
            Dim dstNode As Lassalle.Flow.Node
            Dim lnk As Lassalle.Flow.Link
            Dim posX, posY, nodeSize, minX, maxX, minY, maxY, scaleX, scaleY, margin As Single
            Dim knoten As List(Of Node)

            BeginFlowUpdate(GetAddFlow(Me))
            maxIdx = Geometry.UiDefaults.MaxIndex
            nodeSize = 36
            margin = 10
            ' The minimum starts high and the maximum starts at -1, so the first coordinate read
            ' replaces both values.
            maxX = -1
            minX = 99999
            maxY = -1
            minY = 99999
            ' Calculation of the minimum, maximum and the scaling factor
            For idx = 1 To maxIdx
                If Geometry.UiDefaults.Sizes(idx, 1) < minX Then minX = Geometry.UiDefaults.Sizes(idx, 1)
                If Geometry.UiDefaults.Sizes(idx, 1) > maxX Then maxX = Geometry.UiDefaults.Sizes(idx, 1)
                If Geometry.UiDefaults.Sizes(idx, 2) < minY Then minY = Geometry.UiDefaults.Sizes(idx, 2)
                If Geometry.UiDefaults.Sizes(idx, 2) > maxY Then maxY = Geometry.UiDefaults.Sizes(idx, 2)
            Next
            ' The coordinate span is stretched to the control width less nine margins. Example:
            ' width 500, margin 10 and x from 0 to 205 give scaleX = (500-90)/205 = 2, so x = 205
            ' is drawn at 205*2+20 = 430. A zero span keeps scale 1 and avoids dividing by zero.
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
            ' Unless scale-to-fit is set, an axis falls back to scale 1 whenever the control is
            ' larger than the largest coordinate, so small layouts keep their raw spacing.
            If Not Geometry.UiDefaults.ScaleToFitFlag Then
                If GetControlWidth(GetAddFlow(Me)) > maxX Then
                    scaleX = 1
                End If
                If GetControlHeight(GetAddFlow(Me)) > maxY Then
                    scaleY = 1
                End If
            End If
            ' The previous drawing is removed and the default node and link styles are set before
            ' any item is added.
            ClearFlow(GetAddFlow(Me))
            SetNodeShapeFamily(GetFlowNodeModel(GetAddFlow(Me)), ShapeFamily.Polygon)
            SetLinkLineStyle(GetFlowLinkModel(GetAddFlow(Me)), LineStyle.Line)
            SetFlowGridStyle(GetAddFlow(Me), GridStyle.DottedLines)
            SetControlBackColor(GetAddFlow(Me), GetWindowColor())

            Try
                For idx = 1 To maxIdx
                    GetAddFlow(Me)
                    ' Each node is moved by the minimum, scaled, and shifted right and down by two
                    ' margins. It is 36 units wide and 18 high.
                    posX = (Geometry.UiDefaults.Sizes(idx, 1) - minX) * scaleX + 2 * margin
                    posY = (Geometry.UiDefaults.Sizes(idx, 2) - minY) * scaleY + 2 * margin
                    srcNode = New Lassalle.Flow.Node(posX, posY, nodeSize, nodeSize / 2, CStr(Geometry.UiDefaults.LabelTexts(idx)), CType(GetAddFlow(Me), Lassalle.Flow.AddFlow))
                    AddFlowNode(GetAddFlow(Me), srcNode)
                    SetContentItemXSizeable(srcNode, False)
                    SetContentItemYSizeable(srcNode, False)
                    ' DG ID from row idx to ident of the node
                    SetPropertyValue(GetPropertyBagValue(GetItemProperties(srcNode), ConvertIndexToValue(33074)), Format(idx, ConvertIndexToValue(2254)))
                    SetContentItemTextPosition(srcNode, TextPosition.CenterBottom)
                    SetItemFillColor(srcNode, GetTransparentColor())
                    ' Only the row equal to _customerCount is filled yellow; every other node
                    ' stays transparent.
                    If idx = _customerCount Then
                        SetItemFillColor(srcNode, GetYellowColor())
                    End If
                Next
            Catch ex As Exception
            End Try
            ' The node list is taken after every node has been added, so the inner search can find
            ' any target row.
            knoten = CType(GetAddFlow(Me), Lassalle.Flow.AddFlow).Items.OfType(Of Node)().ToList()

            Try
                GetAddFlow(Me)
                For Each srcNode In knoten
                    idx = CInt(GetPropertyValue(GetPropertyBagValue(GetItemProperties(srcNode), ConvertIndexToValue(33074))))
                    ' Each child entry Ranks(idx, child) names a target row, and the nodes are
                    ' searched for one whose identifier equals it.
                    If Geometry.UiDefaults.ChildCounts(idx) > 0 Then
                        For child As Integer = 1 To Geometry.UiDefaults.ChildCounts(idx)
                            found = -1
                            For Each dstNode In knoten
                                If GetPropertyValue(GetPropertyBagValue(GetItemProperties(dstNode), ConvertIndexToValue(33074))) = Geometry.UiDefaults.Ranks(idx, child) Then
                                    ' The position in knoten is taken as the matched rank minus
                                    ' one.
                                    found = Geometry.UiDefaults.Ranks(idx, child) - 1
                                    Exit For
                                End If
                            Next
                            ' A child rank with no matching node produces no link.
                            If found < 0 Then Continue For
                            dstNode = knoten(found)
                            Dim neu As Boolean = True
                            ' If the target node already has a link back to idx, the pair runs
                            ' both ways. That older link gets arrows at both ends, and the new
                            ' link is drawn without arrows, so the two show as one double-headed
                            ' line.
                            Dim links As Object = outlinks(dstNode, CType(GetAddFlow(Me), Lassalle.Flow.AddFlow))
                            ' The count of the outgoing-link collection is read by name; a count
                            ' of zero skips the back-link search.
                            If Not (CallByName(links, CStr(ConvertIndexToValue(33084)), CallType.Get) = 0) Then
                                For Each lnk In links
                                    If CInt(GetPropertyValue(GetPropertyBagValue(GetItemProperties(GetLinkDestination(lnk)), ConvertIndexToValue(33074)))) = idx Then
                                        SetLinkArrowDst(lnk, True)
                                        SetLinkArrowOrg(lnk, True)
                                        neu = False
                                    End If
                                Next
                            End If
                            lnk = New Lassalle.Flow.Link(srcNode, dstNode, CStr(ConvertIndexToValue(33098)), CType(GetAddFlow(Me), Lassalle.Flow.AddFlow))
                            AddFlowLink(GetAddFlow(Me), lnk)
                            ' The link text is the Slots value for this row and its target row,
                            ' formatted for display.
                            SetItemText(lnk, Format(Geometry.UiDefaults.Slots(idx, Geometry.UiDefaults.Ranks(idx, child)), ConvertIndexToValue(33018)))
                            lnk.Font = New Font(CStr(GetFontName(GetItemFont2(lnk))), _fontSize, GetFontStyle(GetItemFont2(lnk)), GetFontUnit(GetItemFont2(lnk)))
                            SetLinkStretchable(lnk, False)
                            SetItemBackMode(lnk, BackMode.Opaque)
                            If Not neu Then
                                SetLinkArrowOrg(lnk, False)
                                SetLinkArrowDst(lnk, False)
                            End If
                            ' Links are drawn thin and silver; links leaving the row held in
                            ' _currentNode are drawn red.
                            SetItemDrawColor(lnk, GetSilverColor())
                            SetItemTextColor(lnk, GetSilverColor())
                            SetItemThickness(lnk, 1.0F)
                            lnk.Font = New Font(CStr(GetFontName(GetItemFont2(lnk))), _fontSize, GetFontStyle(GetItemFont2(lnk)), GetFontUnit(GetItemFont2(lnk)))
                            If idx = _currentNode Then
                                SetItemDrawColor(lnk, GetRedColor())
                            End If
                        Next
                    End If
                Next
            Catch ex As Exception
            End Try
            EndFlowUpdate(GetAddFlow(Me))
        End Sub

        ''' <summary>
        ''' The dialog opens on the last path used, or on a default name if none exists yet.
        ''' Cancelling leaves the path, the shared state and the title unchanged.
        ''' </summary>
        Private Sub OnOpenFileClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÖffnenToolStripMenuItem.Click
            Dim ofd As System.Windows.Forms.OpenFileDialog
            ofd = CType(Me.OpenFileDialog1, System.Windows.Forms.OpenFileDialog)
            ofd.DefaultExt = ConvertIndexToValue(25320)
            ofd.Filter = ConvertIndexToValue(33110)
            ofd.Title = Localization.SharedState.FileFilter
            If _filePath = "" Then
                ofd.FileName = ConvertIndexToValue(33176)
            Else
                ofd.FileName = _filePath
            End If
            If ofd.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                Dim FileName As String = ofd.FileName
                _filePath = FileName
                ' After loading, the path is stored in shared CurrentFilePath and added to the
                ' title text.
                OpenXMLFile(FileName)
                Geometry.UiDefaults.CurrentFilePath = _filePath
                Me.Text = Geometry.UiDefaults.TitleText & ConvertIndexToValue(2414) & Geometry.UiDefaults.CurrentFilePath
            End If
        End Sub

    End Class
End Namespace
