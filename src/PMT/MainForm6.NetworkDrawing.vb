' Validates key presses in a grid editor, fills the header row and label column of two grids, and
' draws a network diagram on a flow control. bild3 scales the stored item coordinates to the
' control, adds one node per item, then adds links from each node to its children. Each node
' stores its item number in a property, and the link pass reads that number back to find the
' node's row in the UiDefaults tables. ItemCount, _cellWidth, _fontScale and _colorPalette are
' read here and must be set before drawing. An exception ends bild3 at the point it occurred, and
' the items added so far stay on the control.
Option Explicit On

Imports System
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization


Namespace PMT
Partial Public Class MainForm6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only column 1 is checked. It accepts digits, control keys such as backspace, and the
    ''' UiDefaults.DefaultValue character, but that character only while the editor text does not
    ''' yet hold it, so the entry has at most one.
    ''' </summary>
    Sub NumeinFGKont(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        Dim FG As C1.Win.C1FlexGrid.C1FlexGrid
        FG = sender

        ' Clearing the error first means a message from a previously rejected key disappears as
        ' soon as a valid key is typed.
        ErrorProvider1.SetError(FG.Editor, "")

        If e.Col = 1 Then

            ' VB Or and And evaluate both sides. The character test matches only if DefaultValue
            ' is exactly one character long.
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar.ToString() = UiDefaults.DefaultValue And FG.Editor.Text.IndexOf(UiDefaults.DefaultValue) = -1)) Then

                ErrorProvider1.SetError(FG.Editor, SharedState.OkOnly2)
                ' Marking the event handled discards the rejected character, so it never reaches
                ' the editor.
                e.Handled = True

            End If

        End If

    End Sub


    ''' <summary>
    ''' Row 0 holds the headers and items fill rows 1 through ItemCount, so each grid needs
    ''' ItemCount + 1 rows and LabelTexts is indexed from 1.
    ''' </summary>
    Private Sub FillGridCells()

        SystemPanel.SetData(0, 1, LookupString(125976))
        SystemPanel.SetData(0, 0, SharedState.FirstColumnTitle)
        SystemPanel.SetData(0, 2, SharedState.SystemValueTitle)

        SystemPanel.Rows.Count = ItemCount + 1

        For jh1 = 1 To ItemCount
            SystemPanel.SetData(jh1, 0, UiDefaults.LabelTexts(jh1))
        Next

        ResultPanel.Rows.Count = ItemCount + 1

        ResultPanel.SetData(0, 0, SharedState.FirstColumnTitle)
        ' The same looked-up suffix is appended to all five result column titles.
        ResultPanel.SetData(0, 1, SharedState.ResultTitle1 & LookupString(175842))
        ResultPanel.SetData(0, 2, SharedState.ResultTitle2 & LookupString(175842))
        ResultPanel.SetData(0, 3, SharedState.ResultTitle3 & LookupString(175842))
        ResultPanel.SetData(0, 4, SharedState.ResultTitle4 & LookupString(175842))
        ResultPanel.SetData(0, 5, SharedState.ResultTitle5 & LookupString(175842))

        For jh1 = 1 To ItemCount
            ResultPanel.SetData(jh1, 0, UiDefaults.LabelTexts(jh1))
        Next

    End Sub

    ''' <summary>
    ''' AG is the item number to highlight. A value outside 1 to ItemCount highlights nothing, and
    ''' the highlight appears only in caption mode.
    ''' </summary>
    Sub bild3(ByVal AG As Integer)

        '----------------------------------------------------------------------------------------
        Dim linknr, i As Integer
        Dim targetIndex As Integer
        Dim D1Node, D2Node As Node
        Dim D1Caption1, D1Caption2, D1Caption3, D1Caption4, D1Caption5 As Caption
        Dim D1Link As Link

        Try

            Dim NoN As Integer = ItemCount

            ' A zero cell width would make every node and caption size zero.
            If _cellWidth = 0 Then _cellWidth = 1

            ' With a cell width of 1, a node is 50 wide and 48 tall (wi + hn). Its four 25 by 16
            ' captions tile the top 50 by 32 area, and the fifth caption fills the 16-high strip
            ' below at PosY + wi.
            Dim hb As Single = (50 * _cellWidth)
            Dim wi As Single = (32 * _cellWidth)


            Dim l As Single = (25 * _cellWidth)
            Dim h As Single = (16 * _cellWidth)
            Dim hn As Single = (16 * _cellWidth)


            Dim margin As Single = 10
            Dim faktL As Single
            Dim faktB As Single
            Dim PosX, PosY As Single

            ' Any scale of 0.5 or below is replaced by 1. For example, 0.4 gives 10-point node
            ' text rather than 4-point.
            If _fontScale <= 0.5 Then _fontScale = 1

            ' These start values assume every coordinate lies between -1 and 99999.
            Dim BreiM As Single = -1
            Dim BreiMin As Single = 99999
            Dim HoeM As Single = -1
            Dim HoeMin As Single = 99999

            For j = 1 To NoN
                If UiDefaults.Sizes(j, 1) < BreiMin Then BreiMin = UiDefaults.Sizes(j, 1)
                If UiDefaults.Sizes(j, 1) > BreiM Then BreiM = UiDefaults.Sizes(j, 1)
                If UiDefaults.Sizes(j, 2) < HoeMin Then HoeMin = UiDefaults.Sizes(j, 2)
                If UiDefaults.Sizes(j, 2) > HoeM Then HoeM = UiDefaults.Sizes(j, 2)
            Next

            Dim KBzH As Double = SystemInformation.VerticalScrollBarWidth
            Dim Fakt As Double = SystemInformation.HorizontalScrollBarHeight

            ' The factor maps the coordinate span onto the control width minus eight margins and
            ' the scrollbar width. Example: a width of 900, a scrollbar of 17 and a span of 200
            ' give (900 - 80 - 17) / 200 = 4.015. When all coordinates are equal, the factor stays
            ' 1, which avoids dividing by zero.
            If (BreiM - BreiMin) > 0 Then
                AddFlow1.Refresh()
                faktB = ((AddFlow1.Width - (8 * margin) - KBzH) / (BreiM - BreiMin))
            Else
                faktB = 1
            End If

            If (HoeM - HoeMin) > 0 Then
                AddFlow1.Refresh()
                faktL = ((AddFlow1.Height - (8 * margin) - Fakt) / (HoeM - HoeMin))
            Else
                faktL = 1
            End If


            ' Without fit-to-view, raw coordinates are used whenever the control is larger than
            ' the largest coordinate. The computed factor is kept only when the control is
            ' smaller.
            If UiDefaults.FitToView = False Then

                If AddFlow1.Width > BreiM Then faktB = 1
                If AddFlow1.Height > HoeM Then faktL = 1
            End If

            ' Clearing first removes the nodes and links of an earlier call, so repeated redraws
            ' do not stack up.
            AddFlow1.Clear()

            With AddFlow1
                .GridStyle = CType(2, GridStyle)
                .BackColor = SystemColors.Window
                .DefNodeProp.ShapeFamily = CType(1, ShapeFamily)
            End With

            For j = 1 To NoN

                With AddFlow1

                    ' Subtracting the minimum puts the leftmost and topmost nodes at 2 * margin,
                    ' which is 20.
                    PosX = (UiDefaults.Sizes(j, 1) - BreiMin) * faktB + (2 * margin)
                    PosY = ((UiDefaults.Sizes(j, 2) - HoeMin) * faktL) + (2 * margin)

                    If Button1.Text = LookupString(5418) & SharedState.ToggleCaption Then

                        D1Node = New Node(PosX, PosY, hb, (wi + hn), Format(UiDefaults.Factors(j), LookupString(175906)), AddFlow1)
                        D1Node.Font = New Font(.Font.Name, 10 * _fontScale, .Font.Style, .Font.Unit)
                        D1Node.FillColor = Color.White
                        AddFlow1.AddNode(D1Node)

                    Else

                        D1Node = New Node(PosX, PosY, hb, (wi + hn), "", AddFlow1)
                        AddFlow1.AddNode(D1Node)

                    End If

                End With

                If Button1.Text <> LookupString(5418) & SharedState.ToggleCaption Then

                    'Kopfcaption

                    D1Caption1 = New Caption(PosX, PosY, l, h, ColumnStarts(j).ToString, D1Node, AddFlow1)
                    With D1Caption1
                        .ShapeFamily = CType(1, ShapeFamily)
                        .DrawColor = Color.Transparent
                        .FillColor = _colorPalette(1)
                        .Font = New Font(.Font.Name, 8 * _fontScale, .Font.Style, .Font.Unit)
                        .Selectable = False
                        AddFlow1.AddCaption(D1Caption1)
                    End With

                    'Caption2
                    D1Caption2 = New Caption(PosX, PosY + h, l, h, BottomLeftValues(j).ToString, D1Node, AddFlow1)
                    With D1Caption2
                        .ShapeFamily = CType(1, ShapeFamily)
                        .DrawColor = Color.Transparent
                        .FillColor = _colorPalette(2)
                        .Font = New Font(.Font.Name, 8 * _fontScale, .Font.Style, .Font.Unit)
                        .Selectable = False
                        AddFlow1.AddCaption(D1Caption2)
                    End With

                    'Caption3
                    D1Caption3 = New Caption(PosX + l, PosY, l, h, LateStart(j).ToString, D1Node, AddFlow1)
                    With D1Caption3
                        .ShapeFamily = CType(1, ShapeFamily)
                        .DrawColor = Color.Transparent
                        .FillColor = _colorPalette(3)
                        .Font = New Font(.Font.Name, 8 * _fontScale, .Font.Style, .Font.Unit)
                        .Selectable = False
                        AddFlow1.AddCaption(D1Caption3)
                    End With

                    'Caption4
                    D1Caption4 = New Caption(PosX + l, PosY + h, l, h, BottomRightValues(j).ToString, D1Node, AddFlow1)
                    With D1Caption4
                        .ShapeFamily = CType(1, ShapeFamily)
                        .DrawColor = Color.Transparent
                        .FillColor = _colorPalette(4)
                        .Font = New Font(.Font.Name, 8 * _fontScale, .Font.Style, .Font.Unit)
                        .Selectable = False
                        AddFlow1.AddCaption(D1Caption4)
                    End With

                    'Caption5

                    D1Caption5 = New Caption(PosX, PosY + wi, hb, hn, UiDefaults.Factors(j).ToString, D1Node, AddFlow1)
                    With D1Caption5
                        .ShapeFamily = CType(1, ShapeFamily)
                        .DrawColor = Color.Transparent
                        .FillColor = _colorPalette(5)
                        .Font = New Font(.Font.Name, 8 * _fontScale, .Font.Style, .Font.Unit)
                        .Selectable = False
                        AddFlow1.AddCaption(D1Caption5)
                    End With

                    ' For the highlighted item, either the two left captions or the two right
                    ' captions turn orange, depending on _highlightLeftColumn.
                    If j = AG Then

                        If _highlightLeftColumn = True Then

                            D1Caption1.FillColor = Color.Orange

                            D1Caption2.FillColor = Color.Orange

                        Else


                            D1Caption3.FillColor = Color.Orange

                            D1Caption4.FillColor = Color.Orange

                        End If

                    End If

                End If

                D1Node.XSizeable = False
                D1Node.YSizeable = False
                D1Node.Selectable = True
                ' The item number is stored as text and read back with CInt in the link pass, so
                ' the looked-up format must yield text that CInt can parse.
                D1Node.Properties(LookupString(33074)).Value = Format(j, LookupString(2254))

            Next



            Dim NodeL As List(Of Node)
            ' Nodes come back in the order they were added, so the node for item j sits at index j
            ' - 1.
            NodeL = AddFlow1.Items.OfType(Of Node).ToList

            With AddFlow1

                For Each nOD As Node In NodeL

                    linknr = CInt(nOD.Properties(LookupString(33074)).Value)

                    If UiDefaults.ChildCounts(linknr) > 0 Then

                        For i = 1 To UiDefaults.ChildCounts(linknr)

                            For Each D2Node In NodeL

                                ' This compares the stored text with a numeric rank.
                                If D2Node.Properties(LookupString(33074)).Value = UiDefaults.Ranks(linknr, i) Then
                                    targetIndex = UiDefaults.Ranks(linknr, i) - 1
                                    Exit For
                                End If

                            Next

                            ' The target is taken by position, Ranks(linknr, i) - 1, which relies
                            ' on the ordering noted above. If no node matched in the search,
                            ' targetIndex keeps its value from the previous link.
                            D2Node = NodeL.Item(targetIndex)

                            D1Link = New Link(nOD, D2Node, "", AddFlow1)

                            AddFlow1.AddLink(D1Link)

                            With D1Link


                                ' Slots is indexed by parent item and child rank. A nonzero value
                                ' labels the link, and a zero value leaves the link without text.
                                If UiDefaults.Slots(linknr, UiDefaults.Ranks(linknr, i)) <> 0 Then

                                    .Text = Format(UiDefaults.Slots(linknr, UiDefaults.Ranks(linknr, i)), LookupString(2440))
                                    .Font = New Font(.Font.Name, 8 * _fontScale, .Font.Style, .Font.Unit)

                                Else

                                    .Text = Nothing

                                End If

                                .Stretchable = True
                                .BackMode = CType(1, BackMode)
                            End With

                        Next

                    End If

                Next

            End With

        Catch exe As Exception

        End Try

    End Sub


End Class


End Namespace
