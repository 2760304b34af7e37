' Handles edits and view events for a grid and diagram that describe a network of numbered nodes,
' and loads a fixed seven-node example into the shared UiDefaults arrays. The glsys grid is a
' square matrix in which row i and column i stand for the same node. Header cells hold node
' labels, and body cells hold the UiDefaults.Slots value for that ordered pair. Cell edits update
' ChildCounts, Ranks, LinkTable and Slots and then call bild3, while splitter moves call
' FormatGridsAndDrawNetwork to lay everything out again.
Imports System.IO.Ports
Imports Lassalle.Flow
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class shortrt
    Inherits Form


    ''' <summary>
    ''' Finds the control that opened the form's context menu and passes it, with the boxed integer
    ''' 2540, to ApplyHelperPair; the CType cast throws if that control is not a C1FlexGrid.
    ''' </summary>
    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        ApplyHelperPair(CType(GetContextMenuSourceControl(GetContextMenuStrip(Me)), C1FlexGrid), BoxInt(2540))
    End Sub

    ''' <summary>
    ''' Any resize of the sizer panes reformats the grids and redraws the network, passing null for
    ''' both sender and arguments.
    ''' </summary>
    Private Sub OnSplitterMoved(sender As Object, e As C1.Win.C1Sizer.C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        FormatGridsAndDrawNetwork(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Cancels a pending cursor or selection move when the target range covers any diagonal cell
    ''' (i, i) for i from 1 to _columnCount; for example, a range from (2,1) to (3,4) covers (2,2)
    ''' and (3,3), so it is refused.
    ''' </summary>
    Private Sub PreventDiagonalSelection(sender As Object, e As RangeEventArgs) Handles glsys.BeforeRowColChange
        For row As Integer = 1 To _columnCount
            Dim newRange As CellRange = GetRangeEventNewRange(e)
            If newRange.Contains(row, row) Then
                SetRangeEventCancel(e, True)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Row and column indices double as node numbers, so a header edit renames a node and a body
    ''' edit sets the value for the pair (row, col).
    ''' </summary>
    Private Sub OnValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles glsys.ValidateEdit
        Dim grid As C1FlexGrid = GetGridSys(Me)
        Dim row As Integer = GetValidateEditRow(e)
        Dim col As Integer = GetValidateEditCol(e)

        ' A label typed in column 0 is copied to row 0 at the same index, so both headers for that
        ' node show one name; the cell (0,0) is also handled here.
        If GetValidateEditCol(e) = 0 Then
            UiDefaults.LabelTexts(row) = GetControlText(GetGridEditor(grid))
            SetFlexGridCell(GetGridSys(Me), row, 0, UiDefaults.LabelTexts(row))
            SetFlexGridCell(GetGridSys(Me), 0, row, UiDefaults.LabelTexts(row))
            bild3()
            Exit Sub
        End If

        If GetValidateEditRow(e) = 0 Then
            UiDefaults.LabelTexts(col) = GetControlText(GetGridEditor(grid))
            SetFlexGridCell(GetGridSys(Me), 0, col, UiDefaults.LabelTexts(col))
            SetFlexGridCell(GetGridSys(Me), col, 0, UiDefaults.LabelTexts(col))
            bild3()
            Exit Sub
        End If

        SetControlError(GetErrorProvider(Me), GetGridSys(Me), "")

        ' Cells beyond _columnCount belong to no node, so the editor is blanked but the edit is
        ' not canceled.
        If Not (GetValidateEditCol(e) <= _columnCount And GetValidateEditRow(e) <= _columnCount) Then
            'Textbox anpassen
            SetControlText(GetGridEditor(GetGridSys(Me)), "")
            Exit Sub
        End If

        SetControlError(GetErrorProvider(Me), GetGridSys(Me), "")

        Try
            Dim val As Single = ParseStringAsFloat(GetControlText(GetGridEditor(GetGridSys(Me))))
            If val >= 0 Then
                ' The pair has no link until col is in row's child list. The first nonnegative entry appends
                ' col to row's child list and adds a new LinkTable entry; later edits only
                ' overwrite the distance. Negative values are dropped without an error.
                Dim linked As Boolean = False
                For k As Integer = 1 To UiDefaults.ChildCounts(row)
                    If UiDefaults.Ranks(row, k) = col Then linked = True
                Next
                If Not linked Then
                    UiDefaults.ChildCounts(row) += 1
                    UiDefaults.Ranks(row, UiDefaults.ChildCounts(row)) = col
                    UiDefaults.LinkCount += 1
                    UiDefaults.LinkTable(UiDefaults.LinkCount, 1) = row
                    UiDefaults.LinkTable(UiDefaults.LinkCount, 2) = col
                End If
                ' Slots is indexed by (row, col) as given, so (1,3) and (3,1) are separate
                ' entries.
                UiDefaults.Slots(GetValidateEditRow(e), GetValidateEditCol(e)) = val
                bild3()
            End If

        Catch ex As Exception
            ' Reached when parsing throws: the error provider shows SharedState.OkOnly2, the
            ' editor is blanked and the edit is canceled.
            SetControlError(GetErrorProvider(Me), GetGridSys(Me), SharedState.OkOnly2)
            SetControlText(GetGridEditor(GetGridSys(Me)), "")
            SetValidateEditCancel(e, True)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the diagram with a seven-node example in which each node i lists every node j &gt;
    ''' i as a child. The child count is 7 - i, so node 1 has six children and node 6 has one; node
    ''' 7 gets no ChildCounts entry here.
    ''' </summary>
    Public Sub beispiel(ByVal index As Integer)
        ClearFlowDiagram(GetAddFlowControl(Me))
        RefreshControl(GetAddFlowControl(Me))
        UiDefaults.MaxIndex = 7
        _columnCount = 7

        UiDefaults.ChildCounts(1) = 6
        UiDefaults.ChildCounts(2) = 5
        UiDefaults.ChildCounts(3) = 4
        UiDefaults.ChildCounts(4) = 3
        UiDefaults.ChildCounts(5) = 2
        UiDefaults.ChildCounts(6) = 1

        ' Ranks(i, k) = i + k, which lists each node's children in ascending order; for example,
        ' Ranks(3, 2) = 5.
        UiDefaults.Ranks(1, 1) = 2
        UiDefaults.Ranks(1, 2) = 3
        UiDefaults.Ranks(1, 3) = 4
        UiDefaults.Ranks(1, 4) = 5
        UiDefaults.Ranks(1, 5) = 6
        UiDefaults.Ranks(1, 6) = 7
        UiDefaults.Ranks(2, 1) = 3
        UiDefaults.Ranks(2, 2) = 4
        UiDefaults.Ranks(2, 3) = 5
        UiDefaults.Ranks(2, 4) = 6
        UiDefaults.Ranks(2, 5) = 7
        UiDefaults.Ranks(3, 1) = 4
        UiDefaults.Ranks(3, 2) = 5
        UiDefaults.Ranks(3, 3) = 6
        UiDefaults.Ranks(3, 4) = 7
        UiDefaults.Ranks(4, 1) = 5
        UiDefaults.Ranks(4, 2) = 6
        UiDefaults.Ranks(4, 3) = 7
        UiDefaults.Ranks(5, 1) = 6
        UiDefaults.Ranks(5, 2) = 7
        UiDefaults.Ranks(6, 1) = 7

        ' Each node gets two Sizes values, one in column 1 and one in column 2.
        UiDefaults.Sizes(1, 1) = 112
        UiDefaults.Sizes(2, 1) = 48
        UiDefaults.Sizes(3, 1) = 128
        UiDefaults.Sizes(4, 1) = 288
        UiDefaults.Sizes(5, 1) = 464
        UiDefaults.Sizes(6, 1) = 592
        UiDefaults.Sizes(7, 1) = 512
        UiDefaults.Sizes(1, 2) = 0
        UiDefaults.Sizes(2, 2) = 144
        UiDefaults.Sizes(3, 2) = 304
        UiDefaults.Sizes(4, 2) = 400
        UiDefaults.Sizes(5, 2) = 336
        UiDefaults.Sizes(6, 2) = 160
        UiDefaults.Sizes(7, 2) = 0

        ' Only pairs with i < j receive a Slots value, matching the child lists. Every adjacent
        ' pair is 500, and each row increases with j; for example, row 1 rises from 500 at node 2
        ' to 2135 at node 7.
        UiDefaults.Slots(1, 2) = 500
        UiDefaults.Slots(1, 3) = 580
        UiDefaults.Slots(1, 4) = 900
        UiDefaults.Slots(1, 5) = 1155
        UiDefaults.Slots(1, 6) = 1635
        UiDefaults.Slots(1, 7) = 2135
        UiDefaults.Slots(2, 3) = 500
        UiDefaults.Slots(2, 4) = 660
        UiDefaults.Slots(2, 5) = 830
        UiDefaults.Slots(2, 6) = 1190
        UiDefaults.Slots(2, 7) = 1590
        UiDefaults.Slots(3, 4) = 500
        UiDefaults.Slots(3, 5) = 585
        UiDefaults.Slots(3, 6) = 825
        UiDefaults.Slots(3, 7) = 1125
        UiDefaults.Slots(4, 5) = 500
        UiDefaults.Slots(4, 6) = 620
        UiDefaults.Slots(4, 7) = 820
        UiDefaults.Slots(5, 6) = 500
        UiDefaults.Slots(5, 7) = 600
        UiDefaults.Slots(6, 7) = 500
    End Sub
End Class
End Namespace
