' Serves the form's grid context menu and its Gantt chart SVG export. Both copy items find which
' of three grids opened the menu by comparing its name with resource strings, read that grid's row
' and column counts, and pass the grid and counts to a dispatch routine. The save item asks for a
' file name and writes the Gantt chart as SVG.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class Ablauf
    Inherits System.Windows.Forms.Form

#Region "instance declarations"
#End Region

#Region "Context menu"
    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click
        ' Both counts stay 0 when the source control's name matches none of the three resource
        ' strings, so the dispatch still runs, with zero counts.
        Dim zeile As Integer
        Dim spalte As Integer
        If ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(20636)) Then
            zeile = List2.Rows.Count
            spalte = List2.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(4756)) Then
            zeile = Ergeb.Rows.Count
            spalte = Ergeb.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(1318)) Then
            zeile = Glsys.Rows.Count
            spalte = Glsys.Cols.Count
        End If
        ' The source control itself is cast to C1FlexGrid; Rows.Count and Cols.Count include fixed
        ' rows and columns.
        DispatchIntPairEventOne(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), zeile, spalte)
    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        ' Same name-to-grid selection as the copy handler; only the dispatch routine differs.
        Dim zeile As Integer
        Dim spalte As Integer
        If ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(20636)) Then
            zeile = List2.Rows.Count
            spalte = List2.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(4756)) Then
            zeile = Ergeb.Rows.Count
            spalte = Ergeb.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(1318)) Then
            zeile = Glsys.Rows.Count
            spalte = Glsys.Cols.Count
        End If
        DispatchIntPairEventTwo(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), zeile, spalte)
    End Sub
#End Region

#Region "Export"
    Private Sub OnSaveSvgClick(sender As Object, e As EventArgs) Handles GanttChartSpeichernToolStripMenuItemSVG.Click
        Dim dialog As SaveFileDialog
        dialog = New SaveFileDialog()
        ' The flag is cleared before the dialog opens, whether or not the user then saves.
        _exportInProgress = False
        dialog.Filter = CStr(GetResourceObject(21960))
        dialog.DefaultExt = CStr(GetResourceObject(22030))
        dialog.FileName = CStr(GetResourceObject(22040))
        dialog.OverwritePrompt = True
        dialog.CheckPathExists = True
        dialog.RestoreDirectory = False
        dialog.ValidateNames = True
        ' Nothing is written when the dialog is cancelled or the Gantt control is hidden;
        ' OverwritePrompt makes the dialog confirm replacing an existing file.
        If dialog.ShowDialog(Me) = DialogResult.OK Then
            If PomGantt1.Visible Then
                WriteSvgGantt(dialog.FileName)
            End If
        End If
    End Sub
#End Region

End Class
End Namespace
