' Handles mouse-down on the AddFlow diagram of the editor form and works in one of three ways:
' adding a step node, linking two steps, or opening a small editing grid. The string in
' UiDefaults.EmptyText selects the mode, and each mode decides which ScoreTable and CellSizes
' columns are seeded and how labels and link texts are built. Linking takes two clicks. The first
' click stores the source node in _currentNode and its index in _currentRow, and sets _isModified.
' The second click reads _currentRow back, so those fields must survive between events.
' Right-click fills PufferGrid for a link or StationGrid for a node from the same tables, keyed by
' the index each item stores under property key 33074.
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports Geometry
Imports Localization

Namespace PMT

    Partial Public Class Editor
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' The diagram's nodes are captured once, on entry, before anything is added. The 30-step
        ''' limit, the two-node check and the same-position check all read this snapshot, so a node
        ''' added during this call is never counted by those checks.
        ''' </summary>
        Private Sub HandleFlowMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AddFlow1.MouseDown
            ' Declared at method scope so that the later For Each loops can reuse it as their loop
            ' variable and the link-creation step can reassign it.
            Dim currentLink As Link = Nothing
            Dim midX, midY, sideX, sideY As Single

            Dim nodes As List(Of Node) = CType(GetAddFlow1(Me), AddFlow).Items.OfType(Of Node)().ToList()
            Dim flowLinks As List(Of Link) = CType(GetAddFlow1(Me), AddFlow).Items.OfType(Of Link)().ToList()

            Try
                Dim targetNode As Node
                Dim posX, posY As Single

                ' Only the left and right buttons are handled; any other button leaves the diagram
                ' and all fields untouched.
                Select Case GetMouseButton(e)
                    Case MouseButtons.Left
                        ' Add-step mode. A node is only created after the limit check, the hit
                        ' test and the duplicate-position test have all passed.
                        If IsToolStripButtonChecked(GetToolStripButtonTwo(Me)) Then
                            'si se llega a 30 pasos ya no se puede colocar mas
                            If GetFlowNodeCount(nodes) >= 30 Then
                                ' The limit is counted on the entry snapshot, so the 31st click is
                                ' the first one refused; the message is shown and nothing is
                                ' added.
                                ShowMessageBox(GetResourceByIndex(54332), MsgBoxStyle.Critical, ConcatStrings(GetFormTitle(Me), GetResourceByIndex(54400)))
                                Exit Sub
                            End If

                            'obtener coordenadas del cursor
                            Dim flow As AddFlow = CType(GetAddFlow1(Me), AddFlow)
                            ' Client coordinates become diagram coordinates by dividing by the
                            ' zoom and then adding the scroll offset. For example, mouse X 150 at
                            ' zoom 1.5 with scroll X 40 gives 150 / 1.5 + 40 = 140.
                            posX = GetMouseX(e) / GetFlowZoom(flow) + GetFlowScrollPosition(flow).X
                            posY = GetMouseY(e) / GetFlowZoom(flow) + GetFlowScrollPosition(flow).Y

                            ' Snaps the point to the diagram grid. If TruncateToWhole drops the
                            ' fraction, then 140 with a grid width of 16 gives 8.75, then 8, then
                            ' 128, so any click inside one grid cell lands on that cell's top-left
                            ' corner.
                            posX = TruncateToWhole(posX / GetFlowGridSize(GetAddFlow1(Me)).Width) * GetFlowGridSize(GetAddFlow1(Me)).Width
                            posY = TruncateToWhole(posY / GetFlowGridSize(GetAddFlow1(Me)).Height) * GetFlowGridSize(GetAddFlow1(Me)).Height

                            ' A click on an existing node only deselects that node and adds
                            ' nothing. A click on a link deselects the link, but a new node is
                            ' still placed at the snapped point.
                            If GetHitItem(flow) IsNot Nothing Then
                                If TypeOf GetHitItem(flow) Is Node Then
                                    SetItemSelected(GetHitItem(flow), False)
                                    Exit Sub
                                End If
                                If TypeOf GetHitItem(flow) Is Link Then
                                    SetItemSelected(GetHitItem(flow), False)
                                End If
                            End If

                            ' Uses the _currentNode field as the loop variable. A step whose
                            ' bounds already start at the snapped corner blocks the add, so
                            ' clicking twice in the same grid cell creates only one node.
                            For Each _currentNode In nodes
                                If GetItemBounds(_currentNode).Left = posX And GetItemBounds(_currentNode).Top = posY Then
                                    Exit Sub
                                End If
                            Next

                            ' The new node is square, _scale on each side, with empty text. Its
                            ' real text is copied further down from the control text.
                            _currentNode = New Node(posX, posY, _scale, _scale, "", CType(GetAddFlow1(Me), AddFlow))
                            AddFlowNode(GetAddFlow1(Me), _currentNode)
                            ' MaxIndex becomes this step's 1-based index. It is stored on the node
                            ' under property key 33074 and serves as the row in Labels and
                            ' ScoreTable, and all later handlers read the index back from that
                            ' property.
                            UiDefaults.MaxIndex += 1
                            SetPropertyValue(GetBagPropertyByName(GetItemProperties(_currentNode), GetResourceByIndex(33074)), FormatValue(UiDefaults.MaxIndex, GetResourceByIndex(2254)))

                            ' Each mode builds the label from a mode-specific prefix plus the
                            ' index, seeds its own ScoreTable columns for the new row, and
                            ' composes the control text. Column counts differ between modes: one
                            ' column, three, five set to 1, or 100/1/10/1/1.
                            Select Case CStr(UiDefaults.EmptyText)
                                Case GetResourceByIndex(53966)
                                    ' Label prefix 54442 followed by the index; column 1 starts at
                                    ' 1 and is shown after the label in format 2440.
                                    Labels(UiDefaults.MaxIndex) = CStr(ConcatStrings(GetResourceByIndex(54442), FormatValue(UiDefaults.MaxIndex, GetResourceByIndex(2254))))
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 1, 1)
                                    SetControlText(GetAddFlow1(Me), ConcatThreeStrings(Labels(UiDefaults.MaxIndex), GetResourceByIndex(54032), FormatValue(GetTableValue(ScoreTable, UiDefaults.MaxIndex, 1), GetResourceByIndex(2440))))
                                Case GetResourceByIndex(45090)
                                    ' All five ScoreTable columns start at 1, but the displayed
                                    ' text includes only column 1.
                                    Labels(UiDefaults.MaxIndex) = CStr(ConcatStrings(GetResourceByIndex(5564), FormatValue(UiDefaults.MaxIndex, GetResourceByIndex(2254))))
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 1, 1)
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 2, 1)
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 3, 1)
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 4, 1)
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 5, 1)
                                    SetControlText(GetAddFlow1(Me), ConcatThreeStrings(Labels(UiDefaults.MaxIndex), GetResourceByIndex(54044), FormatValue(GetTableValue(ScoreTable, UiDefaults.MaxIndex, 1), GetResourceByIndex(2440))))
                                Case GetResourceByIndex(53942), GetResourceByIndex(33028)
                                    ' Column 1 starts at 0 and the text is the bare label, so no
                                    ' value is shown on the node in these two modes.
                                    Labels(UiDefaults.MaxIndex) = CStr(ConcatStrings(GetResourceByIndex(5564), FormatValue(UiDefaults.MaxIndex, GetResourceByIndex(2254))))
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 1, 0)
                                    SetControlText(GetAddFlow1(Me), Labels(UiDefaults.MaxIndex))
                                Case GetResourceByIndex(44668)
                                    Labels(UiDefaults.MaxIndex) = CStr(ConcatStrings(GetResourceByIndex(5564), FormatValue(UiDefaults.MaxIndex, GetResourceByIndex(2254))))
                                    ' Columns 1 to 5 start at 100, 1, 10, 1 and 1. The node text
                                    ' shows columns 1 and 2, each after its own caption resource.
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 1, 100)
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 2, 1)
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 3, 10)
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 4, 1)
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 5, 1)
                                    ' A five-part string: label, caption 54056, column 1, caption
                                    ' 54068, column 2.
                                    SetControlText(GetAddFlow1(Me), ConcatStringArray(New String() {Labels(UiDefaults.MaxIndex), CStr(GetResourceByIndex(54056)), CStr(FormatValue(GetTableValue(ScoreTable, UiDefaults.MaxIndex, 1), GetResourceByIndex(2440))), CStr(GetResourceByIndex(54068)), CStr(FormatValue(GetTableValue(ScoreTable, UiDefaults.MaxIndex, 2), GetResourceByIndex(2440)))}))
                                Case GetResourceByIndex(53980)
                                    ' This mode and the next two share the label prefix 54452 and
                                    ' the column-1 display. They differ only in how many
                                    ' ScoreTable columns are seeded: one, three or two.
                                    Labels(UiDefaults.MaxIndex) = CStr(ConcatStrings(GetResourceByIndex(54452), FormatValue(UiDefaults.MaxIndex, GetResourceByIndex(2254))))
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 1, 1)
                                    SetControlText(GetAddFlow1(Me), ConcatThreeStrings(Labels(UiDefaults.MaxIndex), GetResourceByIndex(54032), FormatValue(GetTableValue(ScoreTable, UiDefaults.MaxIndex, 1), GetResourceByIndex(2440))))
                                Case GetResourceByIndex(53992)
                                    Labels(UiDefaults.MaxIndex) = CStr(ConcatStrings(GetResourceByIndex(54452), FormatValue(UiDefaults.MaxIndex, GetResourceByIndex(2254))))
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 1, 1)
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 2, 1)
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 3, 1)
                                    SetControlText(GetAddFlow1(Me), ConcatThreeStrings(Labels(UiDefaults.MaxIndex), GetResourceByIndex(54032), FormatValue(GetTableValue(ScoreTable, UiDefaults.MaxIndex, 1), GetResourceByIndex(2440))))
                                Case GetResourceByIndex(53954)
                                    Labels(UiDefaults.MaxIndex) = CStr(ConcatStrings(GetResourceByIndex(54452), FormatValue(UiDefaults.MaxIndex, GetResourceByIndex(2254))))
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 1, 1)
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 2, 1)
                                    SetControlText(GetAddFlow1(Me), ConcatThreeStrings(Labels(UiDefaults.MaxIndex), GetResourceByIndex(54032), FormatValue(GetTableValue(ScoreTable, UiDefaults.MaxIndex, 1), GetResourceByIndex(2440))))
                                Case GetResourceByIndex(54004)
                                    ' Column 1 starts at 10. Unlike the other modes, the value is
                                    ' formatted with 2254, the same pattern used for the index,
                                    ' and follows separator 2424.
                                    Labels(UiDefaults.MaxIndex) = CStr(ConcatStrings(GetResourceByIndex(54460), FormatValue(UiDefaults.MaxIndex, GetResourceByIndex(2254))))
                                    SetTableValue(ScoreTable, UiDefaults.MaxIndex, 1, 10)
                                    SetControlText(GetAddFlow1(Me), ConcatThreeStrings(Labels(UiDefaults.MaxIndex), GetResourceByIndex(2424), FormatValue(GetTableValue(ScoreTable, UiDefaults.MaxIndex, 1), GetResourceByIndex(2254))))
                                ' Any other mode writes no ScoreTable value for the new row, so
                                ' that row keeps whatever it already held.
                                Case Else
                                    Labels(UiDefaults.MaxIndex) = CStr(ConcatStrings(GetResourceByIndex(32988), FormatValue(UiDefaults.MaxIndex, GetResourceByIndex(2254))))
                                    SetControlText(GetAddFlow1(Me), Labels(UiDefaults.MaxIndex))
                            End Select

                            Dim nodeLabel As String = Labels(UiDefaults.MaxIndex)
                            ' The step text is copied from the flow control's text, which the
                            ' Select above has just set, so this line must stay after that block.
                            ' The Case Else branch sets the control text to the step's label.
                            SetItemText(_currentNode, GetUserControlText(GetAddFlow1(Me)))
                            ' Locks the node's size in both directions so the step keeps its
                            ' _scale dimensions.
                            SetContentItemXSizeable(_currentNode, False)
                            SetContentItemYSizeable(_currentNode, False)
                            ' Set after a step is added, as it is after each editing grid opens
                            ' below.
                            UiDefaults.ShowWarnings2 = True
                        End If

                        ' Link mode. _isModified = False means no source is picked yet; True means
                        ' the next node click picks the target.
                        If IsToolStripButtonChecked(GetToolStripButtonFour(Me)) Then
                            Dim hitFlow As AddFlow = CType(GetAddFlow1(Me), AddFlow)
                            ' Fewer than two steps in the entry snapshot means no link is
                            ' possible, and the click is ignored without touching the pending
                            ' state.
                            If GetFlowNodeCount(nodes) < 2 Then
                                Exit Sub
                            End If

                            ' Only clicks on a node continue; a click on empty space or on a link
                            ' goes to the Else branch below, which cancels any pending source.
                            If GetHitItem(hitFlow) IsNot Nothing And TypeOf GetHitItem(hitFlow) Is Node Then
                                ' First click: the clicked node becomes the pending source.
                                If Not _isModified Then
                                    If TypeOf GetHitItem(hitFlow) Is Node Then
                                        _currentNode = CType(GetHitItem(hitFlow), Node)
                                        ' In mode 54004, a node that is already the destination of
                                        ' any of its links cannot be a source. The click deselects
                                        ' it and leaves the pending state off.
                                        If CompareTextValues(UiDefaults.EmptyText, GetResourceByIndex(54004), False) = 0 Then
                                            For Each currentLink In _currentNode.Links
                                                If GetLinkDestination(currentLink).Equals(_currentNode) Then
                                                    SetItemSelected(_currentNode, False)
                                                    _isModified = False
                                                    Exit Sub
                                                End If
                                            Next
                                        End If
                                    Else
                                        Exit Sub
                                    End If

                                    ' The source's index is kept in _currentRow until the second
                                    ' click.
                                    _currentRow = ToIntegerValue(GetPropertyValue(GetBagPropertyByName(GetItemProperties(_currentNode), GetResourceByIndex(33074))))
                                    If _currentNode Is Nothing Then
                                        Exit Sub
                                    End If
                                    ' The light-yellow fill marks the pending source. Every exit
                                    ' from the second click restores black and AliceBlue on
                                    ' _currentNode.
                                    SetItemFillColor(_currentNode, GetLightYellowColor())
                                    SetItemSelected(_currentNode, False)
                                    _isModified = True
                                Else
                                    ' Second click: the clicked node is the target.
                                    If TypeOf GetHitItem(hitFlow) Is Node Then
                                        targetNode = CType(GetHitItem(hitFlow), Node)
                                    Else
                                        Exit Sub
                                    End If

                                    ' The target's index goes to _currentColumn. Together with
                                    ' _currentRow, it identifies the pair for the duplicate checks
                                    ' and for linkKey.
                                    _currentColumn = ToIntegerValue(GetPropertyValue(GetBagPropertyByName(GetItemProperties(targetNode), GetResourceByIndex(33074))))
                                    ' Clicking the pending source again cancels the link and
                                    ' restores its colours.
                                    If _currentRow = _currentColumn Then
                                        _isModified = False
                                        SetItemDrawColor(_currentNode, GetBlackColor())
                                        SetItemFillColor(_currentNode, GetAliceBlueColor())
                                        Exit Sub
                                    End If

                                    ' Held as Object so that branch 54004 can read a member of the
                                    ' list late-bound through LateGetValue.
                                    Dim outLinks As Object = New List(Of Link)
                                    Dim linkKey As Integer

                                    ' Looks for a reverse link, from the target back to the
                                    ' source, and acts according to the mode. Three modes keep the
                                    ' pair and bend the reverse link, mode 54004 refuses a target
                                    ' that already has any outgoing link, and the rest refuse a
                                    ' reverse link.
                                    Select Case CStr(UiDefaults.EmptyText)
                                        Case GetResourceByIndex(53942), GetResourceByIndex(53954), GetResourceByIndex(33028)
                                            outLinks = CollectOutgoingLinks(targetNode)
                                            If outLinks IsNot Nothing Then
                                                For Each currentLink In outLinks
                                                    If ToIntegerValue(GetPropertyValue(GetBagPropertyByName(GetItemProperties(GetLinkDestination(currentLink)), GetResourceByIndex(33074)))) = _currentRow Then
                                                        ' The bend point is added to the existing reverse
                                                        ' link, not the new one, so the two arrows do not
                                                        ' overlap. If both nodes share a Y, the midpoint of
                                                        ' the first two points moves down 20:
                                                        ' (100,50)-(200,50) gives (150,70). Otherwise it
                                                        ' also moves right 20.
                                                        If GetNodeLocation(_currentNode).Y = GetNodeLocation(targetNode).Y Then
                                                            midX = (currentLink.Points(0).X + currentLink.Points(1).X) / 2
                                                            midY = (currentLink.Points(1).Y + currentLink.Points(0).Y) / 2 + 20
                                                            ' CInt rounds the Single midpoint to the nearest
                                                            ' whole number, with halves going to the even
                                                            ' neighbour, before it is turned back into a PointF.
                                                            currentLink.Points.Add(ConvertPointToPointF(New Point(CInt(midX), CInt(midY))))
                                                        Else
                                                            sideX = (currentLink.Points(0).X + currentLink.Points(1).X) / 2 + 20
                                                            sideY = (currentLink.Points(1).Y + currentLink.Points(0).Y) / 2 + 20
                                                            currentLink.Points.Add(ConvertPointToPointF(New Point(CInt(sideX), CInt(sideY))))
                                                        End If
                                                    End If
                                                Next
                                            End If

                                        Case GetResourceByIndex(54004)
                                            outLinks = CollectOutgoingLinks(targetNode)
                                            ' The value of the member named by resource 33084 on
                                            ' the target's outgoing list is compared with 0. When
                                            ' it is greater, both nodes are deselected, the source
                                            ' colours are reset and the link is refused.
                                            If IsObjectGreater(LateGetValue(outLinks, Nothing, GetResourceByIndex(33084), New Object() {}, Nothing, Nothing, Nothing), 0, False) Then
                                                SetItemDrawColor(_currentNode, GetBlackColor())
                                                SetItemFillColor(_currentNode, GetAliceBlueColor())
                                                SetItemSelected(_currentNode, False)
                                                SetItemSelected(targetNode, False)
                                                _isModified = False
                                                Exit Sub
                                            End If

                                        Case Else
                                            outLinks = CollectOutgoingLinks(targetNode)
                                            If outLinks IsNot Nothing Then
                                                For Each currentLink In outLinks
                                                    ' A link from the target back to the source exists,
                                                    ' so in these modes the pair is refused and the
                                                    ' pending source is cleared.
                                                    If ToIntegerValue(GetPropertyValue(GetBagPropertyByName(GetItemProperties(GetLinkDestination(currentLink)), GetResourceByIndex(33074)))) = _currentRow Then
                                                        _isModified = False
                                                        SetItemDrawColor(_currentNode, GetBlackColor())
                                                        SetItemFillColor(_currentNode, GetAliceBlueColor())
                                                        SetItemSelected(targetNode, False)
                                                        Exit Sub
                                                    End If
                                                Next
                                            End If
                                    End Select

                                    ' Refuses a duplicate: if the source already links to a node
                                    ' whose index equals _currentColumn, no second link is made.
                                    outLinks = CollectOutgoingLinks(_currentNode)
                                    If outLinks IsNot Nothing Then
                                        For Each currentLink In outLinks
                                            If ToIntegerValue(GetPropertyValue(GetBagPropertyByName(GetItemProperties(GetLinkDestination(currentLink)), GetResourceByIndex(33074)))) = _currentColumn Then
                                                _isModified = False
                                                SetItemDrawColor(_currentNode, GetBlackColor())
                                                SetItemFillColor(_currentNode, GetAliceBlueColor())
                                                SetItemSelected(targetNode, False)
                                                Exit Sub
                                            End If
                                        Next
                                    End If

                                    'crear link
                                    currentLink = New Link(_currentNode, targetNode, "", CType(GetAddFlow1(Me), AddFlow))
                                    ' Creates the link from the pending source to the clicked
                                    ' target and adds it to the diagram.
                                    AddFlowLink(GetAddFlow1(Me), currentLink)
                                    ' LinkCount rises by two for each link, so the first link uses
                                    ' 2, the next 4, and so on. That value is both the link's
                                    ' CellSizes row and its stored index.
                                    UiDefaults.LinkCount += 1
                                    UiDefaults.LinkCount += 1
                                    ' Encodes the pair as ten times the source index plus the
                                    ' target index. A link from step 3 to step 5 gives 35.
                                    linkKey = 10 * _currentRow + _currentColumn

                                    ' Per-mode initial CellSizes value for the new link's row, and
                                    ' the text shown on the link. Mode 53966 and Else store 0 and
                                    ' leave the link text empty.
                                    Select Case CStr(UiDefaults.EmptyText)
                                        Case GetResourceByIndex(53966)
                                            SetTableValue(CellSizes, UiDefaults.LinkCount, 1, 0)
                                        Case GetResourceByIndex(45090)
                                            SetTableValue(CellSizes, UiDefaults.LinkCount, 1, linkKey)
                                            SetItemText(currentLink, FormatValue(GetTableValue(CellSizes, UiDefaults.LinkCount, 1), ""))
                                        Case GetResourceByIndex(53942), GetResourceByIndex(33028)
                                            SetTableValue(CellSizes, UiDefaults.LinkCount, 1, linkKey)
                                            SetItemText(currentLink, FormatValue(GetTableValue(CellSizes, UiDefaults.LinkCount, 1), ""))
                                        Case GetResourceByIndex(44668)
                                            SetTableValue(CellSizes, UiDefaults.LinkCount, 1, linkKey)
                                            SetItemText(currentLink, FormatValue(GetTableValue(CellSizes, UiDefaults.LinkCount, 1), ""))
                                        Case GetResourceByIndex(53980)
                                            ' These three modes store the Single parsed from
                                            ' resource 2254 rather than linkKey; 53954 also fills
                                            ' column 2 with it.
                                            SetTableValue(CellSizes, UiDefaults.LinkCount, 1, ParseSingleText(GetResourceByIndex(2254)))
                                            SetItemText(currentLink, FormatValue(GetTableValue(CellSizes, UiDefaults.LinkCount, 1), ""))
                                        Case GetResourceByIndex(53992)
                                            SetTableValue(CellSizes, UiDefaults.LinkCount, 1, ParseSingleText(GetResourceByIndex(2254)))
                                            SetItemText(currentLink, FormatValue(GetTableValue(CellSizes, UiDefaults.LinkCount, 1), ""))
                                        Case GetResourceByIndex(53954)
                                            SetTableValue(CellSizes, UiDefaults.LinkCount, 1, ParseSingleText(GetResourceByIndex(2254)))
                                            SetTableValue(CellSizes, UiDefaults.LinkCount, 2, ParseSingleText(GetResourceByIndex(2254)))
                                            SetItemText(currentLink, ConcatThreeStrings(GetResourceByIndex(54468), FormatValue(GetTableValue(CellSizes, UiDefaults.LinkCount, 1), ""), GetResourceByIndex(54104)))
                                        ' Mode 54004 stores 1 and wraps the value between captions
                                        ' 54468 and 54104, as mode 53954 does.
                                        Case GetResourceByIndex(54004)
                                            SetTableValue(CellSizes, UiDefaults.LinkCount, 1, 1)
                                            SetItemText(currentLink, ConcatThreeStrings(GetResourceByIndex(54468), FormatValue(GetTableValue(CellSizes, UiDefaults.LinkCount, 1), ""), GetResourceByIndex(54104)))
                                        Case Else
                                            SetTableValue(CellSizes, UiDefaults.LinkCount, 1, 0)
                                    End Select

                                    ' The link stores its CellSizes row under the same property
                                    ' key that nodes use for their index; right-click reads it
                                    ' back from there.
                                    SetPropertyValue(GetBagPropertyByName(GetItemProperties(currentLink), GetResourceByIndex(33074)), FormatValue(UiDefaults.LinkCount, GetResourceByIndex(2254)))
                                    ' A successful link ends the two-click cycle and restores the
                                    ' source's normal colours, so the next click starts a new
                                    ' pair.
                                    _isModified = False
                                    SetItemDrawColor(_currentNode, GetBlackColor())
                                    SetItemFillColor(_currentNode, GetAliceBlueColor())
                                    SetItemSelected(_currentNode, False)
                                    SetItemSelected(targetNode, False)
                                End If
                            Else
                                ' A click off any node in link mode cancels a pending source. It
                                ' clears the selection and repaints every node in the snapshot
                                ' with the normal colours.
                                ClearItemList(CType(GetAddFlow1(Me), AddFlow).SelectedItems)
                                _isModified = False
                                For Each _currentNode In nodes
                                    SetItemDrawColor(_currentNode, GetBlackColor())
                                    SetItemFillColor(_currentNode, GetAliceBlueColor())
                                    SetItemSelected(_currentNode, False)
                                Next
                            End If
                        End If

                    ' Right-click: a hit link is handled first and always exits, so the node grid
                    ' below is reached only for other hit items.
                    Case MouseButtons.Right
                        If TypeOf GetHitItem(GetAddFlow1(Me)) Is Link Then
                            Dim actionName As String = CStr(UiDefaults.EmptyText)
                            ' Right-click on a link is ignored in modes 53966, 53992 and 54004,
                            ' and no grid opens.
                            If CompareTextValues(actionName, GetResourceByIndex(53966), False) = 0 OrElse CompareTextValues(actionName, GetResourceByIndex(53992), False) = 0 OrElse CompareTextValues(actionName, GetResourceByIndex(54004), False) = 0 Then
                                Exit Sub
                            End If

                            currentLink = CType(GetHitItem(GetAddFlow1(Me)), Link)
                            ' The grid is placed at the raw client mouse position, without the
                            ' zoom and scroll conversion used when adding steps.
                            posX = GetMouseX(e)
                            posY = GetMouseY(e)
                            SetControlLeft(GetPufferGrid(Me), CInt(posX))
                            SetControlTop(GetPufferGrid(Me), CInt(posY))
                            ' Reads the leading number of the link's stored index, which is its
                            ' CellSizes row. The value is kept in _currentRow and copied to
                            ' LastRowIndex.
                            _currentRow = CInt(ParseLeadingNumber(GetPropertyValue(GetBagPropertyByName(GetItemProperties(currentLink), GetResourceByIndex(33074)))))
                            LastRowIndex = _currentRow
                            _currentNode = CType(GetLinkOrigin(currentLink), Node)
                            ' Zero-based indices of the link's two ends. A link from step 3 to
                            ' step 5 gives _dragStartX 2 and _dragStartY 4.
                            _dragStartX = CInt(ParseLeadingNumber(GetPropertyValue(GetBagPropertyByName(GetItemProperties(_currentNode), GetResourceByIndex(33074)))) - 1)
                            targetNode = CType(GetLinkDestination(currentLink), Node)
                            _dragStartY = CInt(ParseLeadingNumber(GetPropertyValue(GetBagPropertyByName(GetItemProperties(targetNode), GetResourceByIndex(33074)))) - 1)
                            ' Marks the link with tag resource 54474.
                            SetItemTag(currentLink, GetResourceByIndex(54474))

                            Dim linkGrid As C1FlexGrid = CType(GetPufferGrid(Me), C1FlexGrid)
                            SetControlVisible(linkGrid, True)

                            ' Row 0 holds the caption and row 1 holds a label and the link's
                            ' current CellSizes column-1 value. Selecting (1,1) puts the cursor on
                            ' the value, and modes with no case leave the cells as they were.
                            Select Case CStr(UiDefaults.EmptyText)
                                Case GetResourceByIndex(45090)
                                    SetGridCellValue(GetPufferGrid(Me), 0, 0, SharedState.LinkCaption)
                                    SetGridCellValue(GetPufferGrid(Me), 1, 0, GetResourceByIndex(54490))
                                    SetGridCellValue(GetPufferGrid(Me), 1, 1, FormatValue(GetTableValue(CellSizes, _currentRow, 1), GetResourceByIndex(2254)))
                                    SelectGridRange(linkGrid, 1, 1)
                                Case GetResourceByIndex(53942), GetResourceByIndex(33028)
                                    SetGridCellValue(GetPufferGrid(Me), 0, 0, SharedState.ConnectorCaption)
                                    SetGridCellValue(GetPufferGrid(Me), 1, 0, GetResourceByIndex(34800))
                                    SetGridCellValue(GetPufferGrid(Me), 1, 1, FormatValue(GetTableValue(CellSizes, _currentRow, 1), GetResourceByIndex(2254)))
                                    SelectGridRange(linkGrid, 1, 1)
                                Case GetResourceByIndex(53980)
                                    SetGridCellValue(GetPufferGrid(Me), 0, 0, SharedState.BranchCaption)
                                    SetGridCellValue(GetPufferGrid(Me), 1, 0, GetResourceByIndex(34800))
                                    SetGridCellValue(GetPufferGrid(Me), 1, 1, FormatValue(GetTableValue(CellSizes, _currentRow, 1), GetResourceByIndex(2254)))
                                    SelectGridRange(linkGrid, 1, 1)
                                Case GetResourceByIndex(53954)
                                    SetGridCellValue(GetPufferGrid(Me), 0, 0, SharedState.BranchCaption)
                                    SetGridCellValue(GetPufferGrid(Me), 1, 0, GetResourceByIndex(54506))
                                    SetGridCellValue(GetPufferGrid(Me), 1, 1, FormatValue(GetTableValue(CellSizes, _currentRow, 1), GetResourceByIndex(2254)))
                                    SelectGridRange(linkGrid, 1, 1)
                                Case GetResourceByIndex(44668)
                                    SetGridCellValue(GetPufferGrid(Me), 0, 0, SharedState.LinkCaption)
                                    SetGridCellValue(GetPufferGrid(Me), 1, 0, GetResourceByIndex(54490))
                                    SetGridCellValue(GetPufferGrid(Me), 1, 1, FormatValue(GetTableValue(CellSizes, _currentRow, 1), GetResourceByIndex(2254)))
                                    SelectGridRange(linkGrid, 1, 1)
                                Case GetResourceByIndex(54004)
                                    SetGridCellValue(GetPufferGrid(Me), 0, 0, SharedState.LinkCaption)
                                    SetGridCellValue(GetPufferGrid(Me), 1, 0, GetResourceByIndex(32996))
                                    SetGridCellValue(GetPufferGrid(Me), 1, 1, FormatValue(GetTableValue(CellSizes, _currentRow, 1), GetResourceByIndex(2254)))
                                    SelectGridRange(linkGrid, 1, 1)
                            End Select

                            ' Shared layout: both columns left-aligned, the picture box image in
                            ' cell (0,1), column 1 as wide as the picture box, the grid as wide as
                            ' both columns together, and sorting off so rows stay in place.
                            SetRowColTextAlign(GetColumnAt(GetGridColumnsCollection(linkGrid), 0), TextAlignEnum.LeftCenter)
                            SetRowColTextAlign(GetColumnAt(GetGridColumnsCollection(linkGrid), 1), TextAlignEnum.LeftCenter)
                            ApplyGridCellImage(linkGrid, 0, 1, GetPictureImage(GetPictureBox(Me)))
                            SetColumnWidth(GetColumnAt(GetGridColumnsCollection(linkGrid), 1), GetControlWidth(GetPictureBox(Me)))
                            SetControlWidth(linkGrid, GetColumnWidth(GetColumnAt(GetGridColumnsCollection(linkGrid), 0)) + GetColumnWidth(GetColumnAt(GetGridColumnsCollection(linkGrid), 1)))
                            SetAllowSorting(linkGrid, AllowSortingEnum.None)
                            UiDefaults.ShowWarnings2 = True
                            ' The warning flag is set on both sides of the focus call, so it is
                            ' True whatever the focus handling did.
                            TryFocusControl(linkGrid)
                            UiDefaults.ShowWarnings2 = True
                            Exit Sub
                        End If

                        ' Right-click on empty space does nothing. A hit item that is neither a
                        ' link nor a node makes CType throw, and the Catch below absorbs the
                        ' exception.
                        If GetHitItem(GetAddFlow1(Me)) Is Nothing Then
                            Exit Sub
                        End If
                        _currentNode = CType(GetHitItem(GetAddFlow1(Me)), Node)
                        If _currentNode Is Nothing Then
                            Exit Sub
                        End If

                        posX = GetMouseX(e)
                        posY = GetMouseY(e)
                        SetControlLeft(GetStationGrid(Me), CInt(posX))
                        SetControlTop(GetStationGrid(Me), CInt(posY))
                        ' The node's index is the ScoreTable row; _arrowCount gets the zero-based
                        ' form, so step 4 gives 3.
                        _currentRow = CInt(ParseLeadingNumber(GetPropertyValue(GetBagPropertyByName(GetItemProperties(_currentNode), GetResourceByIndex(33074)))))
                        _arrowCount = _currentRow - 1
                        LastRowIndex = _currentRow

                        Dim nodeGrid As C1FlexGrid = CType(GetStationGrid(Me), C1FlexGrid)
                        SetControlVisible(nodeGrid, True)
                        ' The header cell shows the step's label with surrounding spaces trimmed.
                        SetGridCellValue(GetStationGrid(Me), 0, 0, TrimText(Labels(_currentRow)))

                        ' Each mode fills one row per editable ScoreTable column and sizes the
                        ' grid to that many rows plus the header: two rows for one value, three
                        ' for two, four for three. Modes 53942 and 33028 show only the header and
                        ' select (0,0).
                        Select Case CStr(UiDefaults.EmptyText)
                            Case GetResourceByIndex(53966)
                                SetGridCellValue(GetStationGrid(Me), 1, 0, ConcatStrings(SharedState.ValueCaption, GetResourceByIndex(54530)))
                                SetGridCellValue(GetStationGrid(Me), 1, 1, FormatValue(GetTableValue(ScoreTable, _currentRow, 1), GetResourceByIndex(2440)))
                                SetControlHeight(nodeGrid, GetDefaultSize(GetGridRows(nodeGrid)) * 2)
                                SelectGridRange(nodeGrid, 1, 1)
                            Case GetResourceByIndex(53942), GetResourceByIndex(33028)
                                SetControlHeight(nodeGrid, GetDefaultSize(GetGridRows(nodeGrid)) * 1)
                                SelectGridRange(nodeGrid, 0, 0)
                            Case GetResourceByIndex(45090)
                                SetGridCellValue(GetStationGrid(Me), 1, 0, ConcatStrings(SharedState.WeightCaption, GetResourceByIndex(54544)))
                                SetGridCellValue(GetStationGrid(Me), 1, 1, FormatValue(GetTableValue(ScoreTable, _currentRow, 1), GetResourceByIndex(2440)))
                                SetControlHeight(nodeGrid, GetDefaultSize(GetGridRows(nodeGrid)) * 2)
                                SelectGridRange(nodeGrid, 1, 1)
                            Case GetResourceByIndex(44668)
                                SetGridCellValue(GetStationGrid(Me), 1, 0, ConcatStrings(SharedState.FirstFieldCaption, GetResourceByIndex(54558)))
                                SetGridCellValue(GetStationGrid(Me), 1, 1, FormatValue(GetTableValue(ScoreTable, _currentRow, 1), GetResourceByIndex(2440)))
                                SetGridCellValue(GetStationGrid(Me), 2, 0, ConcatStrings(SharedState.SecondFieldCaption, GetResourceByIndex(54572)))
                                SetGridCellValue(GetStationGrid(Me), 2, 1, FormatValue(GetTableValue(ScoreTable, _currentRow, 2), GetResourceByIndex(2440)))
                                SetControlHeight(nodeGrid, GetDefaultSize(GetGridRows(nodeGrid)) * 3)
                                SelectGridRange(nodeGrid, 1, 1)
                            Case GetResourceByIndex(53980)
                                SetGridCellValue(GetStationGrid(Me), 1, 0, ConcatStrings(SharedState.ValueCaption, GetResourceByIndex(54530)))
                                SetGridCellValue(GetStationGrid(Me), 1, 1, FormatValue(GetTableValue(ScoreTable, _currentRow, 1), GetResourceByIndex(2440)))
                                SetControlHeight(nodeGrid, GetDefaultSize(GetGridRows(nodeGrid)) * 2)
                                SelectGridRange(nodeGrid, 1, 1)
                            Case GetResourceByIndex(53992)
                                SetGridCellValue(GetStationGrid(Me), 1, 0, ConcatStrings(SharedState.ValueCaption, GetResourceByIndex(54530)))
                                SetGridCellValue(GetStationGrid(Me), 1, 1, FormatValue(GetTableValue(ScoreTable, _currentRow, 1), GetResourceByIndex(2440)))
                                SetGridCellValue(GetStationGrid(Me), 2, 0, ConcatStrings(SharedState.SecondParamCaption, GetResourceByIndex(54586)))
                                SetGridCellValue(GetStationGrid(Me), 2, 1, FormatValue(GetTableValue(ScoreTable, _currentRow, 2), GetResourceByIndex(2440)))
                                SetGridCellValue(GetStationGrid(Me), 3, 0, SharedState.ThirdParamCaption)
                                SetGridCellValue(GetStationGrid(Me), 3, 1, FormatValue(GetTableValue(ScoreTable, _currentRow, 3), GetResourceByIndex(2440)))
                                ' Three parameter rows show ScoreTable columns 1 to 3, so the
                                ' height is four default row sizes.
                                SetControlHeight(nodeGrid, GetDefaultSize(GetGridRows(nodeGrid)) * 4)
                                SelectGridRange(nodeGrid, 1, 1)
                            Case GetResourceByIndex(53954)
                                SetGridCellValue(GetStationGrid(Me), 1, 0, ConcatStrings(SharedState.ValueCaption, GetResourceByIndex(54530)))
                                SetGridCellValue(GetStationGrid(Me), 1, 1, FormatValue(GetTableValue(ScoreTable, _currentRow, 1), GetResourceByIndex(2440)))
                                SetControlHeight(nodeGrid, GetDefaultSize(GetGridRows(nodeGrid)) * 2)
                                SelectGridRange(nodeGrid, 1, 1)
                            Case GetResourceByIndex(54004)
                                SetGridCellValue(GetStationGrid(Me), 1, 0, ConcatStrings(SharedState.ParamCaption, GetResourceByIndex(44742)))
                                ' Formats with 2254, matching the way this mode shows its value on
                                ' the node text.
                                SetGridCellValue(GetStationGrid(Me), 1, 1, FormatValue(GetTableValue(ScoreTable, _currentRow, 1), GetResourceByIndex(2254)))
                                SetControlHeight(nodeGrid, GetDefaultSize(GetGridRows(nodeGrid)) * 2)
                                SelectGridRange(nodeGrid, 1, 1)
                        End Select

                        ' Same column layout as the link grid above, so both editors look alike.
                        SetRowColTextAlign(GetColumnAt(GetGridColumnsCollection(nodeGrid), 0), TextAlignEnum.LeftCenter)
                        SetRowColTextAlign(GetColumnAt(GetGridColumnsCollection(nodeGrid), 1), TextAlignEnum.LeftCenter)
                        ApplyGridCellImage(nodeGrid, 0, 1, GetPictureImage(GetPictureBox(Me)))
                        SetColumnWidth(GetColumnAt(GetGridColumnsCollection(nodeGrid), 1), GetControlWidth(GetPictureBox(Me)))
                        SetControlWidth(nodeGrid, GetColumnWidth(GetColumnAt(GetGridColumnsCollection(nodeGrid), 0)) + GetColumnWidth(GetColumnAt(GetGridColumnsCollection(nodeGrid), 1)))
                        SetAllowSorting(nodeGrid, AllowSortingEnum.None)
                        TryFocusControl(nodeGrid)
                        UiDefaults.ShowWarnings2 = True
                End Select

            Catch ex As Exception
                ' Any exception in the handler is caught here and passed to GetExceptionMessage,
                ' and the event returns normally.
                GetExceptionMessage(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Keeps only the links whose origin is this exact node instance, dropping incoming links.
        ''' ToList always returns a list, which is empty when the node has no outgoing links.
        ''' </summary>
        Private Function CollectOutgoingLinks(ByVal source As Node) As List(Of Link)
            Return source.Links.OfType(Of Link)().Where(Function(l) GetLinkOrigin(l) Is source).ToList()
        End Function

    End Class

End Namespace
