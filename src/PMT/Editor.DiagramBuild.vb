' Rebuilds the editor's flow diagram from the data held in UiDefaults: the AddFlow1 control is
' cleared and configured, then one node is created for each index from 1 to UiDefaults.MaxIndex,
' and then links are drawn between those nodes. The mode string UiDefaults.EmptyText is compared
' against resource strings in three places: control setup, node filling and link text. It decides
' the line style, which ScoreTable columns are copied and how node and link captions are composed.
' The method writes shared form state (Labels, ScoreTable, CellSizes, _selectedIndex, _scale) and
' UiDefaults.LinkCount and LinkTable. Nodes must all exist before the link pass, because link
' targets are found among the nodes read back from the control.
Option Strict Off

Imports Microsoft.VisualBasic.ControlChars
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports Geometry


Namespace PMT

Partial Public Class Editor
    Inherits Form

    ''' <summary>
    ''' Runs in two passes. The first pass creates nodes and tags each one with its index as a
    ''' property. The second pass reads that tag back to find each node's children in
    ''' UiDefaults.Ranks. Because AddFlow1.Clear runs first, calling it again replaces the diagram
    ''' rather than adding to it.
    ''' </summary>
    Sub Bildaufbau()

        Dim VermoegenShape As Node
        Dim EigenkapitalShape As Node

        'Zählervariable
        Dim Index As Integer

        Dim PosX As Single
        Dim PosY As Single

        'Gruppe an Shapes in Flow
        Dim Shapes As List(Of Node)

        ' Zero-based position in Shapes of the current link target, derived from the target's
        ' rank.
        Dim stopAdd As Integer

        Dim newlink As Link

        Dim j As Integer

        'Mittelpunkte der Links
        Dim MitteX1 As Single
        Dim MitteY1 As Single
        Dim MitteX2 As Single
        Dim MitteY2 As Single
        Dim MitteX3 As Single
        Dim MitteY3 As Single
        Dim MitteX4 As Single
        Dim MitteY4 As Single

        'Flussdiagramm leeren
        AddFlow1.Clear()

        ' The scale value is reused below as both the width and the height of every node, so all
        ' nodes are 40 by 40 squares.
        _selectedIndex = 30
        _scale = 40

        'Eigenschaften von Flow festlegen
        With AddFlow1
            .AutoSize = False
            .AutoScroll = True
            ' Option Strict Off lets these integer-to-enum conversions compile.
            .NodeModel.ShapeFamily = CType(1, ShapeFamily)
            .Dock = DockStyle.Fill
            .CanDrawNode = False
            .CanDrawLink = False
            .CanEditContentItem = False
            .CanMoveItems = True
            .CanReflexLink = False

            'Linkart festlegen
            Select Case UiDefaults.EmptyText
                ' Only these mode strings allow several links between the same pair of nodes. The
                ' second group also uses a different line style. Every other mode forbids
                ' multi-links and keeps the default style.
                Case GetResourceByIndex(33028)
                    .CanMultiLink = True
                    .LinkModel.LineStyle = CType(0, LineStyle)
                Case GetResourceByIndex(53942), GetResourceByIndex(53954)
                    .CanMultiLink = True
                    .LinkModel.LineStyle = CType(2, LineStyle)
                Case Else
                    .CanMultiLink = False
                    .LinkModel.LineStyle = CType(0, LineStyle)
            End Select

            ' The node and link models set here become defaults for items created afterwards, so
            ' this block must run before the loops below.
            .TaskManager.CanUndoRedo = True
            .SelectionHandleDisplayed = True
            .LinkModel.AdjustDst = True

            'Shape-Farbe festlegen
            .NodeModel.FillColor = Color.AliceBlue
            .NodeModel.TextPosition = CType(0, TextPosition)
            .BackColor = SystemColors.Window

            'Raster festlegen
            .GridDraw = True
            .GridSnap = True
            .GridStyle = CType(2, GridStyle)
            .GridColor = Color.Silver
        End With

        'Loop: Generieren der Shapes
        For Index = 1 To UiDefaults.MaxIndex

            ' Labels is filled per index so that the node captions and properties below can reuse
            ' it. The Case Else branch overwrites it later.
            Labels(Index) = UiDefaults.LabelTexts(Index)

            'Position von Shape am Raster einrasten
            PosX = CSng(Fix(UiDefaults.Sizes(Index, 1) / AddFlow1.GridSize.Width) * AddFlow1.GridSize.Width)
            ' Snapping truncates to the grid. For example, a stored X of 137 with a grid width of
            ' 16 gives Fix(8.5625) = 8, so the node is placed at 128. Values below one grid cell
            ' snap to 0.
            PosY = CSng(Fix(UiDefaults.Sizes(Index, 2) / AddFlow1.GridSize.Height) * AddFlow1.GridSize.Height)

            'Shape zu Flow hinzufügen
            VermoegenShape = New Node(PosX, PosY, _scale, _scale, "", AddFlow1)
            ' Nodes are added in index order, so the node with ID k sits at position k-1 in the
            ' list read back later. The link pass depends on this.
            AddFlow1.AddNode(VermoegenShape)

            With VermoegenShape
                .XSizeable = False
                .YSizeable = False
                ' This ID property is the only link between a node and its row in the UiDefaults
                ' tables. The link pass parses it back with CInt.
                .Properties(GetResourceByIndex(33074)).Value = Format(Index, GetResourceByIndex(2254))

                'Typabhängige Eigenschaften festlegen
                Select Case UiDefaults.EmptyText

                    ' Each mode copies a different number of Offsets columns into ScoreTable: one
                    ' here, three in one mode and six in another. Most modes also append a
                    ' separator resource and Factors(Index), formatted, to the caption.
                    Case GetResourceByIndex(33028), GetResourceByIndex(53942)
                        ScoreTable(Index, 1) = UiDefaults.Offsets(Index, 1)
                        .Properties(GetResourceByIndex(51016)).Value = Labels(Index)
                        .Text = Labels(Index)

                    Case GetResourceByIndex(53954)
                        ScoreTable(Index, 1) = UiDefaults.Offsets(Index, 1)
                        .Properties(GetResourceByIndex(51016)).Value = Labels(Index)
                        .Properties(GetResourceByIndex(54016)).Value = Format(UiDefaults.Factors(Index), GetResourceByIndex(2440))
                        .Text = Labels(Index) & GetResourceByIndex(54032) & Format(UiDefaults.Factors(Index), GetResourceByIndex(2440))

                    Case GetResourceByIndex(53966)
                        ScoreTable(Index, 1) = UiDefaults.Offsets(Index, 1)
                        .Properties(GetResourceByIndex(51016)).Value = Labels(Index)
                        .Properties(GetResourceByIndex(54016)).Value = Format(UiDefaults.Factors(Index), GetResourceByIndex(2440))
                        .Text = Labels(Index) & GetResourceByIndex(54032) & Format(UiDefaults.Factors(Index), GetResourceByIndex(2440))

                    Case GetResourceByIndex(53980)
                        ScoreTable(Index, 1) = UiDefaults.Offsets(Index, 1)
                        .Properties(GetResourceByIndex(51016)).Value = Labels(Index)
                        .Properties(GetResourceByIndex(54016)).Value = Format(UiDefaults.Factors(Index), GetResourceByIndex(2440))
                        .Text = Labels(Index) & GetResourceByIndex(54032) & Format(UiDefaults.Factors(Index), GetResourceByIndex(2440))

                    Case GetResourceByIndex(53992)
                        ScoreTable(Index, 1) = UiDefaults.Offsets(Index, 1)
                        ScoreTable(Index, 2) = UiDefaults.Offsets(Index, 2)
                        ScoreTable(Index, 3) = UiDefaults.Offsets(Index, 3)
                        .Properties(GetResourceByIndex(51016)).Value = Labels(Index)
                        .Properties(GetResourceByIndex(54016)).Value = Format(UiDefaults.Factors(Index), GetResourceByIndex(2440))
                        .Text = Labels(Index) & GetResourceByIndex(54032) & Format(UiDefaults.Factors(Index), GetResourceByIndex(2440))

                    Case GetResourceByIndex(44668)
                        ScoreTable(Index, 1) = UiDefaults.Offsets(Index, 1)
                        ScoreTable(Index, 2) = UiDefaults.Offsets(Index, 2)
                        ScoreTable(Index, 3) = UiDefaults.Offsets(Index, 3)
                        ScoreTable(Index, 4) = UiDefaults.Offsets(Index, 4)
                        ScoreTable(Index, 5) = UiDefaults.Offsets(Index, 5)
                        ScoreTable(Index, 6) = UiDefaults.Offsets(Index, 6)
                        .Properties(GetResourceByIndex(51016)).Value = Labels(Index)
                        ' In this mode the caption shows the first two ScoreTable values instead
                        ' of a factor.
                        .Text = Labels(Index) & GetResourceByIndex(54056) & Format(ScoreTable(Index, 1), GetResourceByIndex(2440)) & GetResourceByIndex(54068) & Format(ScoreTable(Index, 2), GetResourceByIndex(2440))

                    Case GetResourceByIndex(45090)
                        ScoreTable(Index, 1) = UiDefaults.Offsets(Index, 1)
                        .Properties(GetResourceByIndex(51016)).Value = Labels(Index)
                        .Properties(GetResourceByIndex(54016)).Value = Format(UiDefaults.Factors(Index), GetResourceByIndex(2440))
                        .Text = Labels(Index) & GetResourceByIndex(54044) & Format(UiDefaults.Factors(Index), GetResourceByIndex(2440))

                    Case GetResourceByIndex(54004)
                        ScoreTable(Index, 1) = UiDefaults.Offsets(Index, 1)
                        .Properties(GetResourceByIndex(51016)).Value = Labels(Index)
                        .Properties(GetResourceByIndex(54016)).Value = Format(UiDefaults.Factors(Index), GetResourceByIndex(2440))
                        .Text = Labels(Index) & GetResourceByIndex(54080) & Format(UiDefaults.Factors(Index), GetResourceByIndex(2440))

                    Case Else
                        ' Unrecognised modes leave the node with no text or label property. Only
                        ' Labels(Index) gets a generated name.
                        Labels(Index) = GetResourceByIndex(32988) & Format(Index, GetResourceByIndex(2254))

                End Select
            End With

        Next

        'Alle Shapes aus Flow lesen
        Shapes = AddFlow1.Items.OfType(Of Node)().ToList()

        'Zählervariable Links
        UiDefaults.LinkCount = 0

        'Loop: Generieren der Links
        For Each VermoegenShape In Shapes

            'Shape-ID von Shape lesen
            Index = CInt(VermoegenShape.Properties(GetResourceByIndex(33074)).Value)

            ' ChildCounts(Index) gives the number of outgoing links. Ranks(Index, j) gives the ID
            ' of the j-th child, for j from 1.
            If UiDefaults.ChildCounts(Index) > 0 Then

                For j = 1 To UiDefaults.ChildCounts(Index)

                    'Ziel-Shape suchen
                    For Each EigenkapitalShape In Shapes
                        ' The comparison runs under Option Strict Off, so the string property
                        ' value is converted to compare with the numeric rank.
                        If EigenkapitalShape.Properties(GetResourceByIndex(33074)).Value = UiDefaults.Ranks(Index, j) Then
                            stopAdd = UiDefaults.Ranks(Index, j) - 1
                            Exit For
                        End If
                    Next

                    'Link
                    EigenkapitalShape = Shapes(stopAdd)
                    ' The target is taken by list position, not by the loop variable. Rank r maps
                    ' to Shapes(r - 1) only because of the creation order noted above.
                    newlink = New Link(VermoegenShape, EigenkapitalShape, "", AddFlow1)
                    AddFlow1.AddLink(newlink)

                    'Zählervariable Links
                    UiDefaults.LinkCount += 1

                    ' With evaluates newlink once, so the property settings at the end still apply
                    ' to the link created here, even though the loop below reuses the newlink
                    ' variable.
                    With newlink
                        'Link Eigenschaften festlegen (LinkID)
                        .Properties(GetResourceByIndex(33074)).Value = Format(UiDefaults.LinkCount, GetResourceByIndex(2254))

                        'Link-Shapes in Array hinzufügen
                        UiDefaults.LinkTable(UiDefaults.LinkCount, 1) = Index
                        ' LinkTable records each link as source ID and target ID, indexed by the
                        ' running LinkCount starting at 1.
                        UiDefaults.LinkTable(UiDefaults.LinkCount, 2) = UiDefaults.Ranks(Index, j)

                        ' CellSizes holds the Slots value for the source-target pair. The link
                        ' caption is formatted from this value.
                        CellSizes(UiDefaults.LinkCount, 1) = UiDefaults.Slots(Index, UiDefaults.Ranks(Index, j))

                        If UiDefaults.EmptyText = GetResourceByIndex(53954) Then
                            CellSizes(UiDefaults.LinkCount, 1) = UiDefaults.Slots(Index, UiDefaults.Ranks(Index, j))
                        End If

                        'Linktext festlegen
                        Select Case UiDefaults.EmptyText

                            Case GetResourceByIndex(53966)

                            Case GetResourceByIndex(45090)
                                .Text = Format(CellSizes(UiDefaults.LinkCount, 1), GetResourceByIndex(2440))

                            Case GetResourceByIndex(53942), GetResourceByIndex(33028)
                                .Text = Format(CellSizes(UiDefaults.LinkCount, 1), GetResourceByIndex(2440))

                                ' outlinks is called with the target node, and the loop keeps only
                                ' those links whose destination is the current source node. In
                                ' other words, it finds an existing link running the opposite way,
                                ' so that the pair can be drawn apart.
                                Dim ausgehendeLinks As Object = outlinks(EigenkapitalShape, AddFlow1)
                                If ausgehendeLinks IsNot Nothing Then
                                    For Each newlink In ausgehendeLinks
                                        If CInt(newlink.Dst.Properties(GetResourceByIndex(33074)).Value) = Index Then
                                            ' When both nodes sit at the same height, the added
                                            ' point is shifted down by 20 only. Otherwise it is
                                            ' shifted both right and down by 20. For example,
                                            ' points (100,50) and (200,50) give the added point
                                            ' (150,70).
                                            If VermoegenShape.Location.Y = EigenkapitalShape.Location.Y Then
                                                MitteX1 = (newlink.Points(0).X + newlink.Points(1).X) / 2
                                                MitteY1 = (newlink.Points(1).Y + newlink.Points(0).Y) / 2 + 20
                                                newlink.Points.Add(New Point(CInt(MitteX1), CInt(MitteY1)))
                                            Else
                                                MitteX2 = (newlink.Points(0).X + newlink.Points(1).X) / 2 + 20
                                                MitteY2 = (newlink.Points(1).Y + newlink.Points(0).Y) / 2 + 20
                                                newlink.Points.Add(New Point(CInt(MitteX2), CInt(MitteY2)))
                                            End If
                                        End If
                                    Next
                                End If

                            Case GetResourceByIndex(44668)
                                .Text = Format(CellSizes(UiDefaults.LinkCount, 1), GetResourceByIndex(2440))

                            Case GetResourceByIndex(53980)
                                .Text = Format(CellSizes(UiDefaults.LinkCount, 1), GetResourceByIndex(2440))

                            Case GetResourceByIndex(53954)
                                ' In this mode the caption wraps the formatted cell value between
                                ' two resource strings.
                                .Text = GetResourceByIndex(54096) & Format(CellSizes(UiDefaults.LinkCount, 1), GetResourceByIndex(2440)) & GetResourceByIndex(54104)

                                Dim ausgehendeLinks As Object = outlinks(EigenkapitalShape, AddFlow1)
                                If ausgehendeLinks IsNot Nothing Then
                                    For Each newlink In ausgehendeLinks
                                        If CInt(newlink.Dst.Properties(GetResourceByIndex(33074)).Value) = Index Then
                                            If VermoegenShape.Location.Y = EigenkapitalShape.Location.Y Then
                                                MitteX3 = (newlink.Points(0).X + newlink.Points(1).X) / 2
                                                MitteY3 = (newlink.Points(1).Y + newlink.Points(0).Y) / 2 + 20
                                                newlink.Points.Add(New Point(CInt(MitteX3), CInt(MitteY3)))
                                            Else
                                                MitteX4 = (newlink.Points(0).X + newlink.Points(1).X) / 2 + 20
                                                MitteY4 = (newlink.Points(1).Y + newlink.Points(0).Y) / 2 + 20
                                                newlink.Points.Add(New Point(CInt(MitteX4), CInt(MitteY4)))
                                            End If
                                        End If
                                    Next
                                End If

                            Case GetResourceByIndex(54004)

                        End Select

                        ' These settings run in every mode, including the two whose Case branches
                        ' set no text.
                        .Stretchable = True
                        .Selectable = True
                        .BackMode = CType(1, BackMode)
                    End With

                Next

            End If

        Next

    End Sub

End Class

End Namespace
