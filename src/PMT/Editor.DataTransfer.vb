' Copies the nodes and links of the AddFlow1 diagram into the shared UiDefaults tables, giving
' each node a row number by its position in the item list. A first pass maps each node's stored
' number to its row through Adresse, a second pass writes every outgoing link as a pair of rows,
' and two scans turn that link list into per-row outgoing and incoming tables.
' UiDefaults.EmptyText then picks which checks run on those tables: a row-order test that can stop
' early, calls to ZyklenSuche with a message, or resetting Offsets column 2.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports Geometry

Namespace PMT

    Partial Public Class Editor
        Inherits System.Windows.Forms.Form

        Public Sub Datenuebergabe()
            Dim index, j, zeile, vnr, i As Integer
            Dim obj As Node
            ' Adresse has bounds 0 to 30 and maps a node's stored number to its row, so a stored
            ' number above 30 raises IndexOutOfRangeException.
            Dim Adresse(30) As Integer
            Dim nodesList As List(Of Node)
            Dim linksList As List(Of Link)

            ' The order of nodes in these lists sets the row numbers used by every table filled
            ' below.
            nodesList = AddFlow1.Items.OfType(Of Node)().ToList()
            linksList = AddFlow1.Items.OfType(Of Link)().ToList()

            ' Only 30 rows are reset. The inner bound is still the MaxIndex from the previous
            ' call, because the new count is not assigned until later.
            For index = 1 To 30
                UiDefaults.Factors(index) = 0
                UiDefaults.Durations(index) = 0
                UiDefaults.ChildCounts(index) = 0
                UiDefaults.Sizes(index, 1) = 0
                UiDefaults.Sizes(index, 2) = 0
                For j = 1 To UiDefaults.MaxIndex
                    UiDefaults.Ranks(index, j) = 0
                    UiDefaults.IncomingLinkTable(index, j) = 0
                Next
            Next

            For index = 1 To 900
                UiDefaults.LinkTable(index, 1) = 0
                UiDefaults.LinkTable(index, 2) = 0
            Next

            ' This count is replaced, since LinkCount is reset and counted again from outgoing
            ' links in the link pass.
            UiDefaults.LinkCount = linksList.Count
            UiDefaults.MaxIndex = nodesList.Count

            zeile = 0
            For Each obj In nodesList
                ' Labels, ScoreTable, NodeNumbers and ItemIndexTable are keyed by this stored
                ' number, while Sizes, LabelTexts and Offsets are keyed by the row. For example,
                ' stored numbers 5, 2 and 9 in list order become rows 1, 2 and 3.
                index = CInt(obj.Properties(GetResourceByIndex(33074)).Value)
                zeile = zeile + 1
                Adresse(index) = zeile
                UiDefaults.NodeNumbers(index) = index
                UiDefaults.ItemIndexTable(index) = zeile
                UiDefaults.Sizes(zeile, 1) = CInt(obj.Bounds.Left)
                UiDefaults.Sizes(zeile, 2) = CInt(obj.Bounds.Top)
                UiDefaults.LabelTexts(zeile) = Labels(index)
                UiDefaults.Offsets(zeile, 1) = ScoreTable(index, 1)
                UiDefaults.Offsets(zeile, 2) = ScoreTable(index, 2)
                UiDefaults.Offsets(zeile, 3) = ScoreTable(index, 3)
                UiDefaults.Offsets(zeile, 4) = ScoreTable(index, 4)
                UiDefaults.Offsets(zeile, 5) = ScoreTable(index, 5)
                UiDefaults.Offsets(zeile, 6) = ScoreTable(index, 6)
            Next

            UiDefaults.LinkCount = 0
            For Each obj In nodesList
                ' Here ChildCounts is keyed by the stored number. The row pass below then
                ' overwrites entries 1 to MaxIndex by row.
                index = CInt(obj.Properties(GetResourceByIndex(33074)).Value)
                UiDefaults.ChildCounts(index) = 0
                ' Each link is written as source row and destination row. With the example above,
                ' a link from 5 to 9 becomes LinkTable(k,1)=1 and LinkTable(k,2)=3.
                For Each outLink As Link In outlinks(obj, AddFlow1)
                    ' j is the link's own stored number and selects the CellSizes row copied into
                    ' LinkValues.
                    j = CInt(outLink.Properties(GetResourceByIndex(33074)).Value)
                    UiDefaults.ChildCounts(index) = UiDefaults.ChildCounts(index) + 1
                    UiDefaults.LinkCount = UiDefaults.LinkCount + 1
                    UiDefaults.LinkTable(UiDefaults.LinkCount, 1) = Adresse(index)
                    vnr = CInt(outLink.Dst.Properties(GetResourceByIndex(33074)).Value)
                    UiDefaults.LinkTable(UiDefaults.LinkCount, 2) = Adresse(vnr)
                    UiDefaults.LinkValues(UiDefaults.LinkCount, 1) = CellSizes(j, 1)
                    UiDefaults.LinkValues(UiDefaults.LinkCount, 2) = CellSizes(j, 2)
                    UiDefaults.LinkValues(UiDefaults.LinkCount, 3) = CellSizes(j, 3)
                    UiDefaults.LinkValues(UiDefaults.LinkCount, 4) = CellSizes(j, 4)
                    UiDefaults.LinkValues(UiDefaults.LinkCount, 5) = CellSizes(j, 5)
                    UiDefaults.LinkValues(UiDefaults.LinkCount, 6) = CellSizes(j, 6)
                Next
            Next

            ' For each row, this collects its destination rows into Ranks in LinkTable order and
            ' sets ChildCounts to their number.
            For index = 1 To UiDefaults.MaxIndex
                i = 0
                For j = 1 To UiDefaults.LinkCount
                    If UiDefaults.LinkTable(j, 1) = index Then
                        i = i + 1
                        UiDefaults.Ranks(index, i) = UiDefaults.LinkTable(j, 2)
                    End If
                Next
                UiDefaults.ChildCounts(index) = i
            Next

            ' Durations ends up as the count of incoming links for each row, and IncomingLinkTable
            ' lists their source rows.
            For index = 1 To UiDefaults.MaxIndex
                i = 0
                For j = 1 To UiDefaults.LinkCount
                    If UiDefaults.LinkTable(j, 2) = index Then
                        UiDefaults.Durations(index) = UiDefaults.Durations(index) + 1
                        i = i + 1
                        UiDefaults.IncomingLinkTable(index, i) = UiDefaults.LinkTable(j, 1)
                    End If
                Next
                UiDefaults.Durations(index) = i
            Next

            ' _isDragging stays True only if every link runs from a lower row to a higher one. A
            ' link from row 3 to row 1 gives IncomingLinkTable(1,1)=3>1, which shows the message,
            ' calls TopologischeSortierung and leaves without running any later branch.
            If UiDefaults.EmptyText = GetResourceByIndex(53966) Then
                _isDragging = True
                For index = 1 To UiDefaults.MaxIndex
                    For j = 1 To UiDefaults.Durations(index)
                        If UiDefaults.IncomingLinkTable(index, j) > index Then
                            _isDragging = False
                            MsgBox(GetResourceByIndex(54594), MsgBoxStyle.Critical, Me.Text)
                            TopologischeSortierung()
                            Exit Sub
                        End If
                    Next
                Next
            End If

            If UiDefaults.EmptyText = GetResourceByIndex(53980) Then
                ' Counters and _isLoaded are reset before ZyklenSuche runs on each row. If
                ' _isLoaded comes back True, a message appears, but the row-order test below still
                ' runs.
                For index = 0 To UiDefaults.MaxIndex
                    Counters(index) = 0
                Next
                _isLoaded = False
                For index = 1 To UiDefaults.MaxIndex
                    ZyklenSuche(index)
                Next
                If _isLoaded Then
                    MsgBox(GetResourceByIndex(54750), MsgBoxStyle.Critical, Me.Text)
                End If
                _isDragging = True
                For index = 1 To UiDefaults.MaxIndex
                    For j = 1 To UiDefaults.Durations(index)
                        If UiDefaults.IncomingLinkTable(index, j) > index Then
                            _isDragging = False
                            MsgBox(GetResourceByIndex(54594), MsgBoxStyle.Critical, Me.Text)
                            TopologischeSortierung()
                            Exit Sub
                        End If
                    Next
                Next
            End If

            ' This If chain is separate from the two blocks above, so one EmptyText value could
            ' match more than one block. The first three branches run the same Counters reset,
            ' ZyklenSuche calls and message.
            If UiDefaults.EmptyText = GetResourceByIndex(53992) Then
                For index = 0 To UiDefaults.MaxIndex
                    Counters(index) = 0
                Next
                _isLoaded = False
                For index = 1 To UiDefaults.MaxIndex
                    ZyklenSuche(index)
                Next
                If _isLoaded Then
                    MsgBox(GetResourceByIndex(54750), MsgBoxStyle.Critical, Me.Text)
                End If
            ElseIf UiDefaults.EmptyText = GetResourceByIndex(45090) Then
                For index = 0 To UiDefaults.MaxIndex
                    Counters(index) = 0
                Next
                _isLoaded = False
                For index = 1 To UiDefaults.MaxIndex
                    ZyklenSuche(index)
                Next
                If _isLoaded Then
                    MsgBox(GetResourceByIndex(54750), MsgBoxStyle.Critical, Me.Text)
                End If
            ElseIf UiDefaults.EmptyText = GetResourceByIndex(44668) Then
                For index = 0 To UiDefaults.MaxIndex
                    Counters(index) = 0
                Next
                _isLoaded = False
                For index = 1 To UiDefaults.MaxIndex
                    ZyklenSuche(index)
                Next
                If _isLoaded Then
                    MsgBox(GetResourceByIndex(54750), MsgBoxStyle.Critical, Me.Text)
                End If
            ElseIf UiDefaults.EmptyText = GetResourceByIndex(54004) Then
                ' Rows above the node count, up to 30, have Offsets columns 1 and 2 and their
                ' label text cleared.
                For index = UiDefaults.MaxIndex + 1 To 30
                    UiDefaults.Offsets(index, 1) = 0
                    UiDefaults.Offsets(index, 2) = 0
                    UiDefaults.LabelTexts(index) = ""
                Next
                For Each flowNode As Node In nodesList
                    index = Adresse(CInt(flowNode.Properties(GetResourceByIndex(33074)).Value))
                    ' Nodes without outgoing links get 1 and all others get 0. This is keyed by
                    ' row.
                    If CallByName(outlinks(flowNode, AddFlow1), GetResourceByIndex(33084), CallType.Get) > 0 Then
                        UiDefaults.Offsets(index, 2) = 0
                    Else
                        UiDefaults.Offsets(index, 2) = 1
                    End If
                Next
            End If

        End Sub

    End Class
End Namespace
