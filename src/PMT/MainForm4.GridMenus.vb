' Handles the grid context menu's two copy commands and the help menu. Each copy handler reads the
' row and column counts of the grid selected by the name of the menu's source control. It then
' passes the source control, cast to a C1FlexGrid, and those counts to a helper.
Namespace PMT
Partial Class MainForm4
    Inherits System.Windows.Forms.Form

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer
        ' The branches are tested in order and the first matching name wins. If none matches, both
        ' counts keep their Integer default of 0, but the helper is still called.
        If FlexgridContextMenuStrip.SourceControl.Name = "" Then
            rowCount = ergeb.Rows.Count
            colCount = ergeb.Cols.Count
        ElseIf FlexgridContextMenuStrip.SourceControl.Name = "" Then
            rowCount = list2.Rows.Count
            colCount = list2.Cols.Count
        ElseIf FlexgridContextMenuStrip.SourceControl.Name = "" Then
            rowCount = glsys.Rows.Count
            colCount = glsys.Cols.Count
        End If
        ' The cast throws InvalidCastException when the menu was opened over a control that is not
        ' a C1FlexGrid.
        MoveItem(CType(FlexgridContextMenuStrip.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

    ''' <summary>
    ''' Same lookup as OnCopyClick, but passes the grid and its counts to ResizeItem.
    ''' </summary>
    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer
        If FlexgridContextMenuStrip.SourceControl.Name = "" Then
            rowCount = ergeb.Rows.Count
            colCount = ergeb.Cols.Count
        ElseIf FlexgridContextMenuStrip.SourceControl.Name = "" Then
            rowCount = list2.Rows.Count
            colCount = list2.Cols.Count
        ElseIf FlexgridContextMenuStrip.SourceControl.Name = "" Then
            rowCount = glsys.Rows.Count
            colCount = glsys.Cols.Count
        End If
        ResizeItem(CType(FlexgridContextMenuStrip.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub GridRowColChanged(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs)
    End Sub

    Private Sub FormKeyDown(sender As Object, e As KeyEventArgs)
        ' Key handling applies only while AddFlow1 has focus.
        If AddFlow1.Focused Then
            Dim keyData As Keys = e.KeyData
        End If
    End Sub

    Private Sub HelpMenuClick(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub
End Class
End Namespace
