' Handles the form's tab switching and the grid context menu. Switching tabs swaps Button1's
' caption, shows the replication box and label only on the third tab, and re-fits the grid
' columns. Each menu command acts on whichever grid opened ContextMenuStrip1, read from its
' SourceControl. The two copy commands first work out a row and column count, then pass the grid
' and that range to a helper.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class StochLosHeuristiken
    Inherits System.Windows.Forms.Form

    Private Sub OnTabSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Tabs 0 and 1 share one caption, made of a resolved text followed by the shared button
        ' caption; any other index leaves the controls unchanged.
        Select Case TabControl1.SelectedIndex
            Case 0, 1
                Button1.Text = ResolveIndexedValue(5418) & Localization.SharedState.ButtonCaption
                RepBox.Visible = False
                ReplikationenLabel.Visible = False
            Case 2
                Button1.Text = ResolveIndexedValue(294796)
                RepBox.Visible = True
                ReplikationenLabel.Visible = True
        End Select

        ' The column re-fit is called directly, with Nothing for both sender and event arguments.
        AutoSizeGridColumns(Nothing, Nothing)
    End Sub

    Private Sub OnExcelSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' The cast throws if the menu was opened from a control other than a C1FlexGrid.
        AssignHelperValues(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnPrintClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
        ApplyHelperPair(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim zeilen As Integer
        Dim spalten As Integer

        ' The first two branches size the range from fg3 or fgProt, chosen by the source control's
        ' name; any other source is sized from fg1.
        If ContextMenuStrip1.SourceControl.Name = "" Then
            zeilen = fg3.Rows.Count
            spalten = fg3.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            zeilen = fgProt.Rows.Count
            spalten = fgProt.Cols.Count
        Else
            ' With details shown, every fg1 row is used; otherwise the row count is NPbox's number
            ' plus one.
            If ShowDetails Then
                zeilen = fg1.Rows.Count
            Else
                ' Nothing is copied unless NPbox holds a number; for example, "12" gives 13 rows.
                Try
                    zeilen = CInt(NPbox.Text) + 1
                Catch ex As InvalidCastException
                    Exit Sub
                End Try
            End If
            spalten = fg1.Cols.Count
        End If

        ClearHelperRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), zeilen, spalten)
    End Sub

    Private Sub OnTexCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim zeilen As Integer
        Dim spalten As Integer

        If ContextMenuStrip1.SourceControl.Name = "" Then
            zeilen = fg3.Rows.Count
            spalten = fg3.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            zeilen = fgProt.Rows.Count
            spalten = fgProt.Cols.Count
        Else
            If ShowDetails Then
                zeilen = fg1.Rows.Count
            Else
                ' Keep this sizing in step with the copying handler so both act on the same
                ' range.
                Try
                    zeilen = CInt(NPbox.Text) + 1
                Catch ex As InvalidCastException
                    Exit Sub
                End Try
            End If
            spalten = fg1.Cols.Count
        End If

        ' The range is passed to FillHelperRange here, where the copy handler passes it to
        ' ClearHelperRange.
        FillHelperRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), zeilen, spalten)
    End Sub

End Class
End Namespace
