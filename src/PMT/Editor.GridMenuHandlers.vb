' Event handlers for the editor form tie two numeric entry grids, a toolbar and a menu to the
' AddFlow diagram. A click on the buffer grid's value cell stores the number in CellSizes and
' writes it into the text of the links still marked with a pending tag. Both grids refuse text
' that does not parse as a Single and hide themselves when focus leaves. Other handlers export the
' diagram as PNG, shift all nodes toward the origin, open help, hand data back and close, and keep
' the insert-node menu item and its toolbar button in step.
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Imaging
Imports Lassalle.Flow

Namespace PMT
Partial Public Class Editor
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Acts only when the current cell is row 0, column 1. The value cell (1,1) is then stored for
    ''' the row in LastRowIndex and the grid is hidden.
    ''' </summary>
    Private Sub RefreshLinkLabels(ByVal sender As Object, ByVal e As System.EventArgs) Handles PufferGrid.Click
        Dim nodes As List(Of Lassalle.Flow.Node) = AddFlow1.Items.OfType(Of Lassalle.Flow.Node)().ToList()
        Dim links As List(Of Lassalle.Flow.Link) = AddFlow1.Items.OfType(Of Lassalle.Flow.Link)().ToList()
        Dim strText As String
        Dim strTyp As String
        With PufferGrid
            If .Row = 0 And .Col = 1 Then
                Dim row As Integer = LastRowIndex
                CellSizes(row, 1) = CSng(PufferGrid(1, 1))
                .Visible = False
                ' Only links whose Tag equals the pending marker are relabelled. Each branch sets
                ' the Tag to Nothing, so a later click leaves that link's text alone.
                For Each link As Lassalle.Flow.Link In links
                    If link.Tag = GetResourceByIndex(54474) Then
                        strTyp = Geometry.UiDefaults.EmptyText
                        ' Each branch builds the label as prefix, formatted value and suffix, all
                        ' taken from resources. The 54004 branch uses a different format pattern
                        ' from the others.
                        Select Case strTyp
                            Case GetResourceByIndex(53980)
                                strText = GetResourceByIndex(2248) & Format(CellSizes(row, 1), GetResourceByIndex(2440)) & GetResourceByIndex(2248)
                                link.Text = strText
                                link.Tag = Nothing
                            Case GetResourceByIndex(53954)
                                strText = GetResourceByIndex(54096) & Format(CellSizes(row, 1), GetResourceByIndex(2440)) & GetResourceByIndex(54104)
                                link.Text = strText
                                link.Tag = Nothing
                            Case GetResourceByIndex(54004)
                                strText = GetResourceByIndex(54096) & Format(CellSizes(row, 1), GetResourceByIndex(2254)) & GetResourceByIndex(54104)
                                link.Text = strText
                                link.Tag = Nothing
                            Case GetResourceByIndex(44668)
                                strText = GetResourceByIndex(2248) & Format(CellSizes(row, 1), GetResourceByIndex(2440)) & GetResourceByIndex(2248)
                                link.Text = strText
                                link.Tag = Nothing
                            Case GetResourceByIndex(45090)
                                strText = GetResourceByIndex(2248) & Format(CellSizes(row, 1), GetResourceByIndex(2440)) & GetResourceByIndex(2248)
                                link.Text = strText
                                link.Tag = Nothing
                            Case GetResourceByIndex(53942), GetResourceByIndex(33028)
                                strText = GetResourceByIndex(2248) & Format(CellSizes(row, 1), GetResourceByIndex(2440)) & GetResourceByIndex(2248)
                                link.Text = strText
                                link.Tag = Nothing
                        End Select
                    End If
                Next
            End If
        End With
    End Sub

    Private Sub HideBufferGrid(ByVal sender As Object, ByVal e As System.EventArgs) Handles PufferGrid.Leave
        PufferGrid.Visible = False
    End Sub

    Private Sub OnBufferGridValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles PufferGrid.ValidateEdit
        ' The old error is cleared first, so a message disappears once the user types a valid
        ' number.
        ErrorProvider1.SetError(PufferGrid, "")
        Try
            ' Single.Parse throws on empty or non-numeric text. The catch then shows the error,
            ' empties the editor and sets Cancel so the editor stays open.
            Single.Parse(PufferGrid.Editor.Text)
        Catch ex As Exception
            ErrorProvider1.SetError(PufferGrid, GetResourceByIndex(6796))
            PufferGrid.Editor.Text = ""
            e.Cancel = True
        End Try
    End Sub

    Private Sub HideStationGrid(ByVal sender As Object, ByVal e As System.EventArgs) Handles StationGrid.Leave
        StationGrid.Visible = False
    End Sub

    Private Sub OnStationGridValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles StationGrid.ValidateEdit
        ' The top-left cell is left out of validation and accepts any text.
        If e.Col = 0 And e.Row = 0 Then
            Exit Sub
        End If
        ErrorProvider1.SetError(StationGrid, "")
        Try
            Single.Parse(StationGrid.Editor.Text)
        Catch ex As Exception
            ErrorProvider1.SetError(StationGrid, GetResourceByIndex(6796))
            StationGrid.Editor.Text = ""
            e.Cancel = True
        End Try
    End Sub

    Private Sub SaveChartAsImage(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        Dim dialog As SaveFileDialog = SaveFileDialog1
        With dialog
            .DefaultExt = GetResourceByIndex(2622)
            .Filter = GetResourceByIndex(54904)
            .Title = GetResourceByIndex(54956)
            .FileName = GetResourceByIndex(54994)
        End With
        If dialog.ShowDialog(Me) = DialogResult.OK Then
            ' Guards against an OK result that comes with no file name, so Save is never called
            ' with an empty path.
            If dialog.FileName.Length = 0 Then Exit Sub
            ' The Using block disposes the exported image. It is always written as PNG, whatever
            ' extension the user typed.
            Using img As Image = AddFlow1.ExportMetafile(False, True, True)
                Dim format As ImageFormat = ImageFormat.Png
                img.Save(dialog.FileName, format)
            End Using
        End If
    End Sub

    Private Sub ArrangeNodes(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        Dim li As List(Of Lassalle.Flow.Node) = AddFlow1.Items.OfType(Of Lassalle.Flow.Node)().ToList()
        Dim li1 As List(Of Lassalle.Flow.Link) = AddFlow1.Items.OfType(Of Lassalle.Flow.Link)().ToList()

        Dim yMax As Single
        Dim xMax As Single
        Dim yMin As Single
        Dim xMin As Single
        ' The minimums start at the largest value, so the first node always sets them.
        yMin = Single.MaxValue
        xMin = Single.MaxValue
        ' One pass finds the smallest X and Y over all nodes. With no nodes, both loops do nothing
        ' and nothing moves.
        For Each nd As Lassalle.Flow.Node In li
            If nd.Location.X < xMin Then
                xMin = nd.Location.X
            End If
            If nd.Location.Y < yMin Then
                yMin = nd.Location.Y
            End If
            If nd.Location.X > xMax Then
                xMax = nd.Location.X
            End If
            If nd.Location.Y > yMax Then
                yMax = nd.Location.Y
            End If
        Next
        ' The selection is cleared before the nodes are moved.
        AddFlow1.SelectedItems.Clear()

        For Each nde As Lassalle.Flow.Node In li
            Dim NdeP As Lassalle.Flow.Node = nde
            ' Every node shifts by the same offset, so the layout keeps its shape and the
            ' top-left-most node lands one grid cell from the origin. For example, with xMin 150
            ' and a grid width of 10, a node at X 150 moves to 10 and one at X 300 moves to 160.
            nde.Location = New PointF(nde.Location.X - xMin + AddFlow1.GridSize.Width, nde.Location.Y - yMin + AddFlow1.GridSize.Height)
        Next
        Dim rec As New RectangleF(New PointF(0, 0), SizeF.Add(AddFlow1.Extent, AddFlow1.GridSize))
    End Sub

    Private Sub ShowHelp(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpMenuItem.Click
        Try
            ' Opens the "#Editor" topic by topic ID. Any exception is discarded, so a help failure
            ' leaves the form as it is.
            System.Windows.Forms.Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, "#Editor")

        Catch ex As Exception
        End Try
    End Sub

    Private Sub TransferData(ByVal sender As Object, ByVal e As System.EventArgs) Handles BackMenuItem.Click
        ' The hand-over runs before Close, so the data goes out while the form's state is still
        ' available.
        Datenuebergabe()
        Me.Close()
    End Sub

    Private Sub OnNewClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewMenuItem.Click
        ConfirmAndClearDiagram(Nothing, Nothing)
    End Sub

    Private Sub OnInsertNodeMenuClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertNodeMenuItem.Click
        ' The menu item and toolbar button 2 are always toggled together, so they show the same
        ' state.
        If InsertNodeMenuItem.Checked Then
            InsertNodeMenuItem.Checked = False
            ToolStripButton2.Checked = False
        Else
            InsertNodeMenuItem.Checked = True
            ToolStripButton2.Checked = True
        End If
        ' Whichever way the toggle goes, the arrow-insert item and toolbar buttons 3 and 4 are
        ' unchecked.
        InsertArrowMenuItem.Checked = False
        ToolStripButton4.Checked = False
        ToolStripButton3.Checked = False
    End Sub

    Private Sub OnDeleteNodeClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteNodeMenuItem.Click
        ' Deletion is delegated to the shared handler, with Nothing for sender and event args.
        DeleteSelectedItems(Nothing, Nothing)
    End Sub

End Class
End Namespace
