' Sets up the editor form when it loads: window size, cursor, status bar and menu styling, an
' AddFlow diagram whose nodes and links come from the arrays in UiDefaults, and two hidden
' C1FlexGrid grids. A mode string, UiDefaults.EmptyText, is compared against resource strings in
' several Select Case blocks. Those blocks choose the status text, the link drawing style, what
' each node and link shows, which ScoreTable columns are filled, and how many rows each grid gets.
' Nodes are built in a first pass and tagged with their number. A second pass reads those numbers
' back to connect the nodes, so the node pass must finish before any link is made.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization

Namespace PMT
    Partial Public Class Editor
        Inherits Form

        ''' <summary>
        ''' Runs once from the form's Load event, before the form is first shown. Every step writes
        ''' form, control or shared-array state and returns nothing. The later steps rely on the
        ''' earlier ones: the link pass reads node numbers stored by the node pass, and grid heights
        ''' are computed only after the row counts are set.
        ''' </summary>
        Private Sub InitializeDiagram(sender As Object, e As EventArgs) Handles Me.Load
            Dim newNode As Lassalle.Flow.Node
            Dim targetNode As Lassalle.Flow.Node
            Dim index As Integer
            Dim nodeLeft As Single
            Dim nodeTop As Single
            Dim targetIndex As Integer
            Dim rank As Integer
            Dim nodes As List(Of Lassalle.Flow.Node)
            Dim statusBar As StatusStrip
            Dim flow As Lassalle.Flow.AddFlow
            Dim newLink As Lassalle.Flow.Link
            Dim links As Object
            Dim midX As Single
            Dim midY As Single
            Dim offsetX As Single
            Dim offsetY As Single
            Dim stationGrid As C1FlexGrid
            Dim pufferGrid As C1FlexGrid
            Dim gridStyles As Object
            Dim mainMenu As MenuStrip

            SetFormStartPosition(Me, FormStartPosition.WindowsDefaultLocation)
            SetFormSize(Me, UiDefaults.LargeSize)
            SetFormLocation(Me, UiDefaults.OriginPoint)
            SetFormMinimumSize(Me, UiDefaults.SmallSize)
            SetFormIcon(Me, SharedState.EditorIcon)
            ' Replaces the form's cursor with a new Cursor object built from the handle of the
            ' cursor currently in use.
            SetControlCursor(Me, New Cursor(GetCursorHandle(GetCurrentCursor())))
            ' Moves the screen pointer 50 pixels left and 50 pixels up from where it is now. Each
            ' coordinate is read separately, so a pointer at (300, 200) ends at (250, 150).
            SetCursorPosition(New Point(GetCursorPosition().X - 50, GetCursorPosition().Y - 50))
            SetToolStripRenderer(GetMenuStrip(Me), New UiDefaults.CustomToolStripRenderer())

            statusBar = CType(GetStatusStrip(Me), StatusStrip)
            SetToolStripBackColor(statusBar, UiDefaults.LightBlueColor)
            SetToolStripForeColor(statusBar, GetWhiteColor())
            ' A Font's size cannot be changed in place, so a new Font is built that keeps the old
            ' name, style and unit but uses UiDefaults.Scale10 as its size.
            SetToolStripFont(statusBar, New Font(CStr(GetFontName(GetToolStripFont(statusBar))), UiDefaults.Scale10, GetFontStyle(GetToolStripFont(statusBar)), GetFontUnit(GetToolStripFont(statusBar))))

            ' With KeyPreview on, the form receives key events before the focused control does.
            SetFormKeyPreview(Me, True)
            If UiDefaults.StartMaximized Then
                SetFormWindowState(Me, FormWindowState.Maximized)
            End If

            ' Picks the status-label text for the current mode. Two pairs of modes share the same
            ' text resource, and an unknown mode leaves the label empty.
            Select Case UiDefaults.EmptyText
                Case GetResourceByIndex(45090)
                    SetToolStripItemText(GetToolStripStatusLabel(Me), GetResourceByIndex(54140))
                Case GetResourceByIndex(54004)
                    SetToolStripItemText(GetToolStripStatusLabel(Me), GetResourceByIndex(54272))
                Case GetResourceByIndex(53966)
                    SetToolStripItemText(GetToolStripStatusLabel(Me), GetResourceByIndex(54112))
                Case GetResourceByIndex(44668)
                    SetToolStripItemText(GetToolStripStatusLabel(Me), GetResourceByIndex(54140))
                Case GetResourceByIndex(53954)
                    SetToolStripItemText(GetToolStripStatusLabel(Me), GetResourceByIndex(54240))
                Case GetResourceByIndex(53992)
                    SetToolStripItemText(GetToolStripStatusLabel(Me), GetResourceByIndex(54240))
                Case GetResourceByIndex(53980)
                    SetToolStripItemText(GetToolStripStatusLabel(Me), GetResourceByIndex(54212))
                Case GetResourceByIndex(53942)
                    SetToolStripItemText(GetToolStripStatusLabel(Me), GetResourceByIndex(54170))
                Case GetResourceByIndex(33028)
                    SetToolStripItemText(GetToolStripStatusLabel(Me), GetResourceByIndex(54294))
                Case Else
                    SetToolStripItemText(GetToolStripStatusLabel(Me), "")
            End Select

            ' These fields are set before any node is built because _scale is used below as both
            ' the width and the height of every node. With the value 40, each node is a 40 by 40
            ' square.
            _selectedIndex = 30
            _scale = 40

            flow = CType(GetAddFlow1(Me), Lassalle.Flow.AddFlow)
            SetUserControlAutoSize(flow, False)
            SetScrollableAutoScroll(flow, True)
            SetNodeShapeFamily(GetAddFlowNodeModel(flow), CType(1, Lassalle.Flow.ShapeFamily))
            SetControlDock(flow, DockStyle.Fill)
            ' Turning off interactive drawing of nodes, links and self-links means the user cannot
            ' draw new items; the diagram contents come only from the loops below.
            SetFlowCanDrawNode(flow, False)
            SetFlowCanDrawLink(flow, False)
            SetFlowCanReflexLink(flow, False)

            ' Only some modes allow more than one link between the same pair of nodes. Those modes
            ' also pick the line style: one mode draws polylines, two other modes draw splines,
            ' and every remaining mode gets single polylines.
            Select Case UiDefaults.EmptyText
                Case GetResourceByIndex(33028)
                    SetFlowCanMultiLink(flow, True)
                    SetLinkLineStyle(GetFlowLinkModel(flow), Lassalle.Flow.LineStyle.Polyline)
                Case GetResourceByIndex(53942), GetResourceByIndex(53954)
                    SetFlowCanMultiLink(flow, True)
                    SetLinkLineStyle(GetFlowLinkModel(flow), Lassalle.Flow.LineStyle.Spline)
                Case Else
                    SetFlowCanMultiLink(flow, False)
                    SetLinkLineStyle(GetFlowLinkModel(flow), Lassalle.Flow.LineStyle.Polyline)
            End Select

            SetItemFillColor(GetAddFlowNodeModel(flow), GetAliceBlueColor())
            SetContentItemTextPosition(GetAddFlowNodeModel(flow), CType(0, Lassalle.Flow.TextPosition))
            ' Node text cannot be edited in place, so the captions set below can only change
            ' through code.
            SetContentItemEditable(GetAddFlowNodeModel(flow), False)
            SetFlowBackColor(flow, GetWindowColor())
            SetFlowGridDraw(flow, True)
            ' With snapping on, nodes dragged by the user land on grid points, which fits the
            ' grid-aligned starting positions computed in the loop.
            SetFlowGridSnap(flow, True)
            SetFlowGridStyle(flow, CType(2, Lassalle.Flow.GridStyle))
            SetFlowGridColor(flow, GetSilverColor())

            ' Builds one node for each entry from 1 to UiDefaults.MaxIndex. Labels(index) is set
            ' first because most mode branches use it in the node's caption.
            For index = 1 To UiDefaults.MaxIndex
                Labels(index) = UiDefaults.LabelTexts(index)
                GetAddFlow1(Me)
                ' Aligns the stored X position to the diagram grid by counting whole grid cells
                ' and multiplying back. For example, if TruncateValue drops the fraction, an X of
                ' 137 with a grid width of 20 gives 6 cells, so the node's left edge is 120. The Y
                ' position on the next line is handled the same way using the grid height.
                nodeLeft = CSng(TruncateValue(UiDefaults.Sizes(index, 1) / GetFlowGridSize(GetAddFlow1(Me)).Width) * GetFlowGridSize(GetAddFlow1(Me)).Width)
                nodeTop = CSng(TruncateValue(UiDefaults.Sizes(index, 2) / GetFlowGridSize(GetAddFlow1(Me)).Height) * GetFlowGridSize(GetAddFlow1(Me)).Height)
                ' The node starts with empty text; the Select Case below fills in its caption, or
                ' leaves it empty in the Else branch.
                newNode = New Lassalle.Flow.Node(nodeLeft, nodeTop, _scale, _scale, "", CType(GetAddFlow1(Me), Lassalle.Flow.AddFlow))
                AddFlowNode(GetAddFlow1(Me), newNode)

                SetContentItemXSizeable(newNode, False)
                SetContentItemYSizeable(newNode, False)
                ' Stores the node's number in the property named by resource 33074. The link pass
                ' reads it back with CInt, so the format used here must produce text that converts
                ' to an integer.
                SetPropertyValue(GetBagPropertyByName(GetItemProperties(newNode), GetResourceByIndex(33074)), Format(index, GetResourceByIndex(2254)))

                ' Each mode copies a different number of Offsets columns into ScoreTable, from one
                ' column up to six. Depending on the mode, the caption joins the label with a
                ' formatted Factors value, with ScoreTable columns 1 and 2, or with nothing.
                Select Case UiDefaults.EmptyText
                    Case GetResourceByIndex(45090)
                        ScoreTable(index, 1) = UiDefaults.Offsets(index, 1)
                        SetPropertyValue(GetBagPropertyByName(GetItemProperties(newNode), GetResourceByIndex(51016)), Labels(index))
                        SetPropertyValue(GetBagPropertyByName(GetItemProperties(newNode), GetResourceByIndex(54016)), Format(UiDefaults.Factors(index), GetResourceByIndex(2440)))
                        SetItemText(newNode, Labels(index) & GetResourceByIndex(54044) & Format(UiDefaults.Factors(index), GetResourceByIndex(2440)))
                    Case GetResourceByIndex(54004)
                        ScoreTable(index, 1) = UiDefaults.Offsets(index, 1)
                        ScoreTable(index, 2) = UiDefaults.Offsets(index, 2)
                        SetPropertyValue(GetBagPropertyByName(GetItemProperties(newNode), GetResourceByIndex(51016)), Labels(index))
                        SetPropertyValue(GetBagPropertyByName(GetItemProperties(newNode), GetResourceByIndex(54016)), Format(UiDefaults.Factors(index), GetResourceByIndex(2440)))
                        SetItemText(newNode, Labels(index) & GetResourceByIndex(54320) & Format(UiDefaults.Factors(index), GetResourceByIndex(2254)))
                    Case GetResourceByIndex(53966)
                        ScoreTable(index, 1) = UiDefaults.Offsets(index, 1)
                        SetPropertyValue(GetBagPropertyByName(GetItemProperties(newNode), GetResourceByIndex(51016)), Labels(index))
                        SetPropertyValue(GetBagPropertyByName(GetItemProperties(newNode), GetResourceByIndex(54016)), Format(UiDefaults.Factors(index), GetResourceByIndex(2440)))
                        SetItemText(newNode, Labels(index) & GetResourceByIndex(54032) & Format(UiDefaults.Factors(index), GetResourceByIndex(2440)))
                    Case GetResourceByIndex(44668)
                        ScoreTable(index, 1) = UiDefaults.Offsets(index, 1)
                        ScoreTable(index, 2) = UiDefaults.Offsets(index, 2)
                        ScoreTable(index, 3) = UiDefaults.Offsets(index, 3)
                        ScoreTable(index, 4) = UiDefaults.Offsets(index, 4)
                        ScoreTable(index, 5) = UiDefaults.Offsets(index, 5)
                        ScoreTable(index, 6) = UiDefaults.Offsets(index, 6)
                        SetPropertyValue(GetBagPropertyByName(GetItemProperties(newNode), GetResourceByIndex(51016)), Labels(index))
                        SetItemText(newNode, Labels(index) & CStr(GetResourceByIndex(54056)) & CStr(Format(ScoreTable(index, 1), GetResourceByIndex(2440))) & CStr(GetResourceByIndex(54068)) & CStr(Format(ScoreTable(index, 2), GetResourceByIndex(2440))))
                    Case GetResourceByIndex(53954)
                        ScoreTable(index, 1) = UiDefaults.Offsets(index, 1)
                        SetPropertyValue(GetBagPropertyByName(GetItemProperties(newNode), GetResourceByIndex(51016)), Labels(index))
                        SetPropertyValue(GetBagPropertyByName(GetItemProperties(newNode), GetResourceByIndex(54016)), Format(UiDefaults.Factors(index), GetResourceByIndex(2440)))
                        SetItemText(newNode, Labels(index) & GetResourceByIndex(54032) & Format(UiDefaults.Factors(index), GetResourceByIndex(2440)))
                    Case GetResourceByIndex(53992)
                        ScoreTable(index, 1) = UiDefaults.Offsets(index, 1)
                        ScoreTable(index, 2) = UiDefaults.Offsets(index, 2)
                        ScoreTable(index, 3) = UiDefaults.Offsets(index, 3)
                        SetPropertyValue(GetBagPropertyByName(GetItemProperties(newNode), GetResourceByIndex(51016)), Labels(index))
                        SetPropertyValue(GetBagPropertyByName(GetItemProperties(newNode), GetResourceByIndex(54016)), Format(UiDefaults.Factors(index), GetResourceByIndex(2440)))
                        SetItemText(newNode, Labels(index) & GetResourceByIndex(54032) & Format(UiDefaults.Factors(index), GetResourceByIndex(2440)))
                    Case GetResourceByIndex(53980)
                        ScoreTable(index, 1) = UiDefaults.Offsets(index, 1)
                        SetPropertyValue(GetBagPropertyByName(GetItemProperties(newNode), GetResourceByIndex(51016)), Labels(index))
                        SetPropertyValue(GetBagPropertyByName(GetItemProperties(newNode), GetResourceByIndex(54016)), Format(UiDefaults.Factors(index), GetResourceByIndex(2440)))
                        SetItemText(newNode, Labels(index) & GetResourceByIndex(54032) & Format(UiDefaults.Factors(index), GetResourceByIndex(2440)))
                    Case GetResourceByIndex(53942), GetResourceByIndex(33028)
                        ScoreTable(index, 1) = UiDefaults.Offsets(index, 1)
                        SetPropertyValue(GetBagPropertyByName(GetItemProperties(newNode), GetResourceByIndex(51016)), Labels(index))
                        SetItemText(newNode, Labels(index))
                    Case Else
                        ' For an unrecognised mode, only Labels(index) is rewritten, to a resource
                        ' prefix followed by the node number. The node keeps the empty text it was
                        ' created with.
                        Labels(index) = GetResourceByIndex(32988) & Format(index, GetResourceByIndex(2254))
                End Select
            Next

            nodes = CType(GetAddFlow1(Me), Lassalle.Flow.AddFlow).Items.OfType(Of Lassalle.Flow.Node)().ToList()
            ' Resets the link counter so link numbers start at 1. Each number is used as a row
            ' index in LinkTable and CellSizes.
            UiDefaults.LinkCount = 0
            GetAddFlow1(Me)

            For Each newNode In nodes
                index = CInt(GetPropertyValue(GetBagPropertyByName(GetItemProperties(newNode), GetResourceByIndex(33074))))
                ' Nodes whose ChildCounts entry is zero get no outgoing links. Each child rank
                ' from 1 to the count creates exactly one link.
                If UiDefaults.ChildCounts(index) > 0 Then
                    For rank = 1 To UiDefaults.ChildCounts(index)
                        For Each targetNode In nodes
                            If GetPropertyValue(GetBagPropertyByName(GetItemProperties(targetNode), GetResourceByIndex(33074))) = UiDefaults.Ranks(index, rank) Then
                                ' The position in the list is taken from the target's number, not
                                ' from where the search loop stopped. For example, a target number
                                ' of 5 gives position 4, because node n was added n-th and the
                                ' list is zero-based.
                                targetIndex = UiDefaults.Ranks(index, rank) - 1
                                Exit For
                            End If
                        Next

                        targetNode = nodes(targetIndex)
                        ' Creates the link with the current node as its source and the ranked
                        ' child as its destination.
                        newLink = New Lassalle.Flow.Link(newNode, targetNode, "", CType(GetAddFlow1(Me), Lassalle.Flow.AddFlow))
                        AddFlowLink(GetAddFlow1(Me), newLink)
                        UiDefaults.LinkCount = UiDefaults.LinkCount + 1

                        ' Gives the link its running number under the same property name the nodes
                        ' use. LinkTable then records the link's source and target node numbers,
                        ' and CellSizes records the Slots value for that pair.
                        SetPropertyValue(GetBagPropertyByName(GetItemProperties(newLink), GetResourceByIndex(33074)), Format(UiDefaults.LinkCount, GetResourceByIndex(2254)))
                        UiDefaults.LinkTable(UiDefaults.LinkCount, 1) = index
                        UiDefaults.LinkTable(UiDefaults.LinkCount, 2) = UiDefaults.Ranks(index, rank)
                        CellSizes(UiDefaults.LinkCount, 1) = UiDefaults.Slots(index, UiDefaults.Ranks(index, rank))
                        If UiDefaults.EmptyText = CStr(GetResourceByIndex(53954)) Then
                            CellSizes(UiDefaults.LinkCount, 1) = UiDefaults.Slots(index, UiDefaults.Ranks(index, rank))
                        End If

                        ' Sets the text shown on the link for each mode. Two modes leave it empty,
                        ' most show the CellSizes value, and one mode wraps the value between two
                        ' resource strings.
                        Select Case UiDefaults.EmptyText
                            Case GetResourceByIndex(53966)
                            Case GetResourceByIndex(45090)
                                SetItemText(newLink, Format(CellSizes(UiDefaults.LinkCount, 1), GetResourceByIndex(2440)))
                            Case GetResourceByIndex(53942), GetResourceByIndex(33028)
                                SetItemText(newLink, Format(CellSizes(UiDefaults.LinkCount, 1), GetResourceByIndex(2440)))
                            Case GetResourceByIndex(44668)
                                SetItemText(newLink, Format(CellSizes(UiDefaults.LinkCount, 1), GetResourceByIndex(2440)))
                            Case GetResourceByIndex(53980)
                                SetItemText(newLink, Format(CellSizes(UiDefaults.LinkCount, 1), GetResourceByIndex(2440)))
                            Case GetResourceByIndex(53954)
                                SetItemText(newLink, GetResourceByIndex(54096) & Format(CellSizes(UiDefaults.LinkCount, 1), GetResourceByIndex(2440)) & GetResourceByIndex(54104))
                                ' In this mode, the code looks for a link already leaving the
                                ' target that points back to the current node, found by comparing
                                ' its destination's number with index. When found, that return
                                ' link gets an extra point appended so it can be drawn apart from
                                ' the new link.
                                links = outlinks(targetNode, CType(GetAddFlow1(Me), Lassalle.Flow.AddFlow))
                                If links IsNot Nothing Then
                                    For Each outLink As Lassalle.Flow.Link In links
                                        If CInt(GetPropertyValue(GetBagPropertyByName(GetItemProperties(GetLinkDestination(outLink)), GetResourceByIndex(33074)))) = index Then
                                            ' If both nodes are at the same height, the added
                                            ' point sits 20 pixels below the midpoint of the
                                            ' return link's first two points. For example, points
                                            ' (100, 40) and (200, 80) give the point (150, 80). If
                                            ' the heights differ, the point is also shifted 20
                                            ' pixels right, giving (170, 80) for the same points.
                                            If GetNodeLocation(newNode).Y = GetNodeLocation(targetNode).Y Then
                                                midX = (outLink.Points(0).X + outLink.Points(1).X) / 2
                                                midY = (outLink.Points(1).Y + outLink.Points(0).Y) / 2 + 20
                                                outLink.Points.Add(ConvertPointToPointF(New Point(CInt(midX), CInt(midY))))
                                            Else
                                                offsetX = (outLink.Points(0).X + outLink.Points(1).X) / 2 + 20
                                                offsetY = (outLink.Points(1).Y + outLink.Points(0).Y) / 2 + 20
                                                outLink.Points.Add(ConvertPointToPointF(New Point(CInt(offsetX), CInt(offsetY))))
                                            End If
                                        End If
                                    Next
                                End If
                            Case GetResourceByIndex(54004)
                        End Select

                        ' Lets the user reshape and select each new link; the back mode value is
                        ' applied as a cast number.
                        SetLinkStretchable(newLink, True)
                        SetItemSelectable(newLink, True)
                        SetItemBackMode(newLink, CType(1, Lassalle.Flow.BackMode))
                    Next
                End If
            Next

            ' The station grid starts hidden with no fixed rows or columns, so every cell holds
            ' data. It has 2 columns and a starting size of 140 by 36 pixels, which later steps
            ' adjust.
            stationGrid = CType(GetStationGrid(Me), C1FlexGrid)
            SetScrollableBorderStyle(stationGrid, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle)
            SetControlVisible(stationGrid, False)
            SetRowCollectionFixed(GetGridRows(stationGrid), 0)
            SetColumnCollectionFixed(GetGridColumnsCollection(stationGrid), 0)
            SetColumnCollectionCount(GetGridColumnsCollection(stationGrid), 2)
            SetColumnWidth(GetColumnAt(GetGridColumnsCollection(stationGrid), 1), 40)
            SetControlWidth(stationGrid, 140)
            SetControlHeight(stationGrid, 36)

            ' The row count depends on the mode: most modes get 2 rows, one gets 3, one gets 4,
            ' and two share 1.
            Select Case UiDefaults.EmptyText
                Case GetResourceByIndex(45090)
                    SetRowCount(GetGridRows(stationGrid), 2)
                Case GetResourceByIndex(54004)
                    SetRowCount(GetGridRows(stationGrid), 2)
                Case GetResourceByIndex(53966)
                    SetRowCount(GetGridRows(stationGrid), 2)
                Case GetResourceByIndex(44668)
                    SetRowCount(GetGridRows(stationGrid), 3)
                Case GetResourceByIndex(53954)
                    SetRowCount(GetGridRows(stationGrid), 2)
                Case GetResourceByIndex(53992)
                    SetRowCount(GetGridRows(stationGrid), 4)
                Case GetResourceByIndex(53980)
                    SetRowCount(GetGridRows(stationGrid), 2)
                Case GetResourceByIndex(53942), GetResourceByIndex(33028)
                    SetRowCount(GetGridRows(stationGrid), 1)
                Case Else
                    SetRowCount(GetGridRows(stationGrid), 2)
            End Select

            SetScrollBars(stationGrid, ScrollBars.None)
            ' Divides the client width into two thirds and one third. For example, a client width
            ' of 138 gives columns of 92 and 46, which replaces the width of 40 set earlier for
            ' column 1.
            SetColumnWidth(GetColumnAt(GetGridColumnsCollection(stationGrid), 0), CInt(GetClientSize(stationGrid).Width / 3 * 2))
            SetColumnWidth(GetColumnAt(GetGridColumnsCollection(stationGrid), 1), CInt(GetClientSize(stationGrid).Width / 3 * 1))
            gridStyles = GetGridStyles(stationGrid)
            SetBorderStyle(GetCellBorder(GetEmptyAreaStyle(gridStyles)), BorderStyleEnum.None)
            SetBorderStyle(GetCellBorder(GetFixedStyle(gridStyles)), BorderStyleEnum.Flat)
            SetCellBackColor(GetEmptyAreaStyle(gridStyles), GetWindowColor())
            SetCellBackColor(GetEditorStyle(gridStyles), GetHighlightColor())
            SetHighLight(stationGrid, HighLightEnum.Never)
            ' Fits the grid's height to its rows plus 3 pixels. For example, 3 rows with a default
            ' row size of 17 give a height of 54.
            SetControlHeight(stationGrid, GetDefaultSize(GetGridRows(stationGrid)) * GetRowCount(GetGridRows(stationGrid)) + 3)

            ' The pufferGrid is set up the same way as the station grid. The differences are its
            ' row counts and that it only gets the empty-area colour, not the border or editor
            ' styles.
            pufferGrid = CType(GetPufferGrid(Me), C1FlexGrid)
            SetScrollableBorderStyle(pufferGrid, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle)
            SetControlVisible(pufferGrid, False)
            SetRowCollectionFixed(GetGridRows(pufferGrid), 0)
            SetColumnCollectionFixed(GetGridColumnsCollection(pufferGrid), 0)
            SetColumnCollectionCount(GetGridColumnsCollection(pufferGrid), 2)
            SetColumnWidth(GetColumnAt(GetGridColumnsCollection(pufferGrid), 1), 40)
            SetControlWidth(pufferGrid, 140)
            SetControlHeight(pufferGrid, 36)

            Select Case UiDefaults.EmptyText
                Case GetResourceByIndex(45090)
                    SetRowCount(GetGridRows(pufferGrid), 2)
                Case GetResourceByIndex(53966)
                    SetRowCount(GetGridRows(pufferGrid), 2)
                Case GetResourceByIndex(44668)
                    SetRowCount(GetGridRows(pufferGrid), 2)
                Case GetResourceByIndex(53954)
                    SetRowCount(GetGridRows(pufferGrid), 2)
                ' This mode gives the pufferGrid no rows, so the height step below makes it only 3
                ' pixels tall.
                Case GetResourceByIndex(53992)
                    SetRowCount(GetGridRows(pufferGrid), 0)
                Case GetResourceByIndex(53980)
                    SetRowCount(GetGridRows(pufferGrid), 2)
                Case GetResourceByIndex(53942), GetResourceByIndex(33028)
                    SetRowCount(GetGridRows(pufferGrid), 2)
                Case Else
                    SetRowCount(GetGridRows(pufferGrid), 2)
            End Select

            SetScrollBars(pufferGrid, ScrollBars.None)
            SetColumnWidth(GetColumnAt(GetGridColumnsCollection(pufferGrid), 0), CInt(GetClientSize(pufferGrid).Width / 3 * 2))
            SetColumnWidth(GetColumnAt(GetGridColumnsCollection(pufferGrid), 1), CInt(GetClientSize(pufferGrid).Width / 3 * 1))
            SetCellBackColor(GetEmptyAreaStyle(GetGridStyles(pufferGrid)), GetWindowColor())
            SetHighLight(pufferGrid, HighLightEnum.Never)
            SetControlHeight(pufferGrid, GetDefaultSize(GetGridRows(pufferGrid)) * GetRowCount(GetGridRows(pufferGrid)) + 3)

            mainMenu = CType(GetMenuStrip(Me), MenuStrip)
            ' Rebuilds the menu font with size UiDefaults.Scale10 while keeping the name, style
            ' and unit, matching how the status bar font was rebuilt.
            SetToolStripFont(mainMenu, New Font(CStr(GetFontName(GetToolStripFont(mainMenu))), UiDefaults.Scale10, GetFontStyle(GetToolStripFont(mainMenu)), GetFontUnit(GetToolStripFont(mainMenu))))
            SetToolStripAutoSize(mainMenu, True)

            ' The key-press edit handlers are attached last, after both grids are configured. Each
            ' grid gets its own handler, NumeinFG for the station grid and NumeinFGE for the
            ' pufferGrid.
            AddKeyPressEditHandler(GetStationGrid(Me), New KeyPressEditEventHandler(AddressOf NumeinFG))
            AddKeyPressEditHandler(GetPufferGrid(Me), New KeyPressEditEventHandler(AddressOf NumeinFGE))
        End Sub

    End Class
End Namespace
