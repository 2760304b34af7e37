' Code-behind for the Gantt chart form covering grid layout, rebuilding the grid from the order
' count, and context-menu actions. FillGridCells reads the column count from Orders into
' _fixedRows, rebuilds Glsys and ListGrid, resets the Gantt chart, then calls FitGridColumns so
' the widths match the new column count. FitGridColumns also runs on every form resize. The menu
' handlers act on whichever grid ContextMenuStrip1 was opened over, or on _ganttChart.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class GanttChartForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The sizer row height is the Glsys header height times (_rowCount + 2) when LoadSucceeded,
    ''' otherwise times (_rowCount + 1); with height 20 and _rowCount 5 that gives 140 or 120.
    ''' Exceptions here are swallowed, so column fitting still runs.
    ''' </summary>
    Private Sub FitGridColumns(sender As Object, e As EventArgs) Handles MyBase.Resize
        Dim visibleColumns, col As Integer
        Try
            If LoadSucceeded Then
                C1Sizer1.Grid.Rows(1).Size = Glsys.Rows(0).HeightDisplay * (_rowCount + 2)
            Else
                C1Sizer1.Grid.Rows(1).Size = Glsys.Rows(0).HeightDisplay * (_rowCount + 1)
            End If
        Catch ex As Exception
        End Try
        ' A zero count, as before any entry, is treated as 10 columns, and the divisor is capped
        ' at 20.
        If _fixedRows = 0 Then
            _fixedRows = 10
        End If
        visibleColumns = Math.Min(_fixedRows, 20)
        With Glsys
            .Cols(0).Width = 150
            ' Column 0 stays 150 pixels and the rest share the remaining width; a client width of
            ' 950 and _fixedRows 4 gives (950 - 150) / 4 = 200 each.
            For col = 1 To .Cols.Count - 1
                .Cols(col).Width = CInt((.ClientSize.Width - 150) / visibleColumns)
            Next
        End With
        ' The same divisor is used so ListGrid columns line up with Glsys columns.
        With ListGrid
            .Cols(0).Width = 150
            For col = 1 To .Cols.Count - 1
                .Cols(col).Width = CInt((.ClientSize.Width - 150) / visibleColumns)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Counts of 1 to 20 rebuild the grids, counts above 20 go to ResetGridCell with limit 20, and
    ''' zero or negative counts fall back to 3.
    ''' </summary>
    Private Sub FillGridCells(sender As Object, e As EventArgs) Handles _orderCountTextBox.LostFocus
        Dim i, j As Integer
        Dim cellRange As CellRange
        ' Val reads leading digits, so "7x" gives 7 and non-numeric text gives 0.
        _fixedRows = CInt(Val(Orders.Text))
        If _fixedRows > 0 Then
            If _fixedRows <= 20 Then
                Button1.Enabled = True
                Button1.Text = GetLookupItem(32438)
                ' Rows are header row 0, data rows 1 to _rowCount, and row _rowCount + 1 for the
                ' footer.
                Glsys.Rows.Count = _rowCount + 2
                Glsys(0, 0) = Localization.SharedState.HeaderText
                For i = 1 To _rowCount
                    Glsys(i, 0) = Localization.SharedState.RowPrefix & GetLookupItem(2248) & Format(i, "")
                Next
                ' Column 0 holds the row labels and columns 1 to _fixedRows get numbered headers.
                Glsys.Cols.Count = _fixedRows + 1
                For i = 1 To _fixedRows
                    Glsys(0, i) = i.ToString()
                Next
                For i = _fixedRows + 1 To Glsys.Cols.Count - 1
                    Glsys(0, i) = ""
                    For j = 1 To _rowCount
                        Glsys(j, i) = ""
                    Next
                Next
                ' The footer row always exists, but it holds ColumnFactors only when LoadSucceeded
                ' and is blanked otherwise.
                If LoadSucceeded Then
                    Glsys(_rowCount + 1, 0) = Localization.SharedState.FooterText
                    For i = 1 To _fixedRows
                        Glsys(_rowCount + 1, i) = ColumnFactors(i)
                    Next
                Else
                    Glsys(_rowCount + 1, 0) = ""
                    For i = 1 To _fixedRows
                        Glsys(_rowCount + 1, i) = ""
                    Next
                End If
                With Glsys
                    .Cols(0).TextAlign = TextAlignEnum.LeftCenter
                    .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                    For i = 1 To .Cols.Count - 1
                        .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                        .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
                    Next
                End With
                With Glsys
                    ' The header row and the label column get the accent back color and blue text.
                    cellRange = Glsys.GetCellRange(0, 0, 0, .Cols.Count - 1)
                    cellRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                    cellRange.StyleNew.ForeColor = Color.Blue
                    cellRange = Glsys.GetCellRange(0, 0, .Rows.Count - 1, 0)
                    cellRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                    cellRange.StyleNew.ForeColor = Color.Blue
                End With
                ToolStripStatusLabel1.Text = ""
                ' ListGrid is emptied and given the same column count before the Gantt chart is
                ' reset and redrawn. The selection is then cleared and the widths are refitted.
                ListGrid.Rows.Count = 0
                ListGrid.Cols.Count = _fixedRows + 1
                ResetGantt(_ganttChart)
                RefreshGantt(_ganttChart)
                ListGrid.Rows.Count = 0
                SelectedIndex = -1
                FitGridColumns(Nothing, Nothing)
            Else
                ResetGridCell(Orders, 20, GetLookupItem(21940))
            End If
        Else
            ' For non-positive input, 3 is written back into Orders so the box matches _fixedRows.
            _fixedRows = 3
            SetGridCellValue(Orders, 3, GetLookupItem(21940))
            Orders.Text = Format(3, "")
        End If
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles _excelSaveMenuItem.Click
        ' SourceControl is the grid the context menu was opened on.
        SaveGridAsExcel(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetLookupItem(2540))
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles _printMenuItem.Click
        PrintGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetLookupItem(2540))
    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles _copyMenuItem.Click
        Dim rows, cols As Integer
        ' The size comes from comparing the source control's Name with two lookup strings; if
        ' neither matches, rows and cols stay 0.
        If ContextMenuStrip1.SourceControl.Name = GetLookupItem(32502) Then
            rows = ListGrid.Rows.Count
            cols = ListGrid.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = GetLookupItem(1318) Then
            rows = Glsys.Rows.Count
            cols = Glsys.Cols.Count
        End If
        CopyGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rows, cols)
    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles _texFormatInsClipboardMenuItem.Click
        Dim rows, cols As Integer
        If ContextMenuStrip1.SourceControl.Name = GetLookupItem(32502) Then
            rows = ListGrid.Rows.Count
            cols = ListGrid.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = GetLookupItem(1318) Then
            rows = Glsys.Rows.Count
            cols = Glsys.Cols.Count
        End If
        CopyGridAsTex(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rows, cols)
    End Sub

    Private Sub OnPrintImageClick(sender As Object, e As EventArgs) Handles _ganttPrintMenuItem.Click
        Dim reportPath As Object
        ' _exportRequested is set before writing, and the SVG goes under the user's Personal
        ' folder with a lookup-string suffix.
        _exportRequested = True
        reportPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & GetLookupItem(120372)
        WriteSvgGantt(CStr(reportPath))
    End Sub

    Private Sub OnSaveImageClick(sender As Object, e As EventArgs) Handles _ganttSaveMenuItem.Click
        POMGanttSpeichern()
    End Sub

    Private Sub OnCopyImageClick(sender As Object, e As EventArgs) Handles _copyGanttMenuItem.Click
        POMGanttKopieren()
    End Sub

    ''' <summary>
    ''' This is public, so callers outside the menu can copy _ganttChart to the clipboard.
    ''' </summary>
    Public Sub POMGanttKopieren()
        CopyGanttToClipboard(_ganttChart)
    End Sub
End Class
End Namespace
