' Rebuilds the machine grid when the machine count box loses focus, and writes the grid's values
' and column factors to a text file whose lines are built from lookup strings. PopulateGrid reads
' and range-checks the count in `_rowCount`. It then sizes and labels the grid from `_rowCount`
' and `_fixedRows` and clears the list and Gantt views. SaveXMLFile calls FillGrid and then writes
' the header lines, one block per cell of `Values`, one block per entry of `ColumnFactors`, and
' the closing lines. OnSaveClick asks for a path, starting from `FilePath`, and passes it to
' SaveXMLFile.
Option Strict Off
Option Explicit On
Namespace PMT
Partial Public Class GanttChartForm
    Inherits System.Windows.Forms.Form

#Region "Berechnen"

    Private Sub PopulateGrid(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _machineCountBox.LostFocus
        Dim i As Integer
        Dim Z As Integer
        Dim J As Integer
        Dim RangeC As C1.Win.C1FlexGrid.CellRange
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid

        ' The old count is kept so that a value above the limit can be rolled back instead of
        ' replacing the current layout.
        Dim previousCount As Integer = _rowCount
        _rowCount = CInt(ParseNumber(GetTextBoxText(GetMachinesControl(Me))))
        ' Only counts from 1 to 10 rebuild the grid; for example, 12 restores the previous count,
        ' writes 10 into a cell with a lookup message and exits with the grid untouched.
        If _rowCount > 0 Then
            If _rowCount > 10 Then
                _rowCount = previousCount
                J = 10
                ResetGridCell(GetMachinesControl(Me), CInt(J.ToString()), GetLookupItem(100302))
                Exit Sub
            End If
        Else
            ' A count of zero or less falls back to 2, and the box is rewritten to show 2, but the
            ' grid is not rebuilt in this call.
            _rowCount = 2
            SetGridCellValue(GetMachinesControl(Me), 2, GetLookupItem(100302))
            SetTextBoxText(GetMachinesControl(Me), FormatValue(2, ""))
            Exit Sub
        End If

        SetControlEnabled(GetFirstButton(Me), True)
        SetButtonText(GetFirstButton(Me), GetLookupItem(32438))
        ' Two extra rows hold the header (row 0) and the factor row (row `_rowCount + 1`); for
        ' example, 3 machines give 5 rows, with the factors in row 4.
        SetRowCount(GetGridRows(GetGlsys(Me)), _rowCount + 2)
        SetGridCell(GetGlsys(Me), 0, 0, Localization.SharedState.CornerLabel)

        J = _rowCount
        For i = 1 To J
            SetGridCell(GetGlsys(Me), i, 0, Localization.SharedState.RowPrefix & GetLookupItem(2248) & i.ToString())
        Next

        ' Column 0 holds the row labels, and columns 1 to `_fixedRows` are numbered in the header
        ' row.
        SetColumnCount(GetGridColumns(GetGlsys(Me)), _fixedRows + 1)
        For i = 1 To _fixedRows
            SetGridCell(GetGlsys(Me), 0, i, i.ToString())
        Next

        'Alle Spalten aufraeumen
        For i = _fixedRows + 1 To GetColumnCount(GetGridColumns(GetGlsys(Me))) - 1
            SetGridCell(GetGlsys(Me), 0, i, "")
            For Z = 1 To _rowCount
                SetGridCell(GetGlsys(Me), Z, i, "")
            Next
        Next

        ' The factor row shows `ColumnFactors` only when `LoadSucceeded` is set; otherwise it is
        ' blanked so that values from an earlier layout are not left behind.
        If LoadSucceeded Then
            SetGridCell(GetGlsys(Me), _rowCount + 1, 0, Localization.SharedState.FactorRowLabel)
            For i = 1 To _fixedRows
                SetGridCell(GetGlsys(Me), _rowCount + 1, i, ColumnFactors(i))
            Next
        Else
            SetGridCell(GetGlsys(Me), _rowCount + 1, 0, "")
            For i = 1 To _fixedRows
                SetGridCell(GetGlsys(Me), _rowCount + 1, i, "")
            Next
        End If

        grid = CType(GetGlsys(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        SetTextAlign(GetColumn(GetGridColumns(grid), 0), C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        SetTextAlign(GetColumn(GetGridColumns(grid), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        SetTextAlignFixed(GetColumn(GetGridColumns(grid), 0), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        For i = 1 To GetColumnCount(GetGridColumns(grid)) - 1
            SetTextAlign(GetColumn(GetGridColumns(grid), i), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            SetTextAlignFixed(GetColumn(GetGridColumns(grid), i), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        Next

        grid = CType(GetGlsys(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        ' Row 0 across every column and column 0 down every row get the accent background and blue
        ' text, which marks them as header cells.
        RangeC = GetCellRangeBox(GetGlsys(Me), 0, 0, 0, GetColumnCount(GetGridColumns(grid)) - 1)
        SetCellBackColor(RangeC.StyleNew, Helpers.FlexGridHelpers.AccentColor)
        SetCellForeColor(RangeC.StyleNew, BlueColor())
        RangeC = GetCellRangeBox(GetGlsys(Me), 0, 0, GetRowCount(GetGridRows(grid)) - 1, 0)
        SetCellBackColor(RangeC.StyleNew, Helpers.FlexGridHelpers.AccentColor)
        SetCellForeColor(RangeC.StyleNew, BlueColor())

        SetToolStripItemText(GetToolStripStatusLabel1(Me), "")
        ' The list rows, the Gantt chart and the selection are reset, so nothing computed for the
        ' old machine count stays on screen.
        SetRowCount(GetGridRows(GetListControl(Me)), 0)
        SetColumnCount(GetGridColumns(GetListControl(Me)), _fixedRows + 1)
        ResetGantt(GetPomGantt(Me))
        RefreshGantt(GetPomGantt(Me))
        SelectedIndex = -1
        FitGridColumns(Nothing, Nothing)
    End Sub
#End Region

#Region "Speichern"
    Public Sub SaveXMLFile(ByVal PfadDateiName As String)
        Dim DateiNr As Integer
        Dim COL As Integer
        Dim ROW As Integer
        Dim Zeile As String

        MakeSpaces(1024)
        DateiNr = FreeFile()
        ' Output mode creates or truncates the file, and the Finally block closes the handle even
        ' when FillGrid or a write throws, which can leave a partial file.
        FileOpen(DateiNr, PfadDateiName, OpenMode.Output)
        Try
        FillGrid()

        Zeile = CStr(TrimLeadingSpaces(GetLookupItem(25404)))
        PrintLine(DateiNr, Zeile)
        PrintLine(DateiNr, GetLookupItem(25450))
        PrintLine(DateiNr, GetLookupItem(25518))
        PrintLine(DateiNr, GetLookupItem(203122))
        ' The two header lines embed the column count and the row count, each formatted with the
        ' same lookup format string.
        Zeile = CStr(TrimLeadingSpaces(GetLookupItem(46038) & FormatValue(_fixedRows, GetLookupItem(2254)) & GetLookupItem(46086)))
        PrintLine(DateiNr, Zeile)
        Zeile = CStr(TrimLeadingSpaces(GetLookupItem(203142) & FormatValue(_rowCount, GetLookupItem(2254)) & GetLookupItem(203192)))
        PrintLine(DateiNr, Zeile)
        PrintLine(DateiNr, GetLookupItem(25696))

        ' Cells are written row by row, five lines each; for example, 2 rows × 3 columns give 6
        ' blocks, or 30 lines.
        For ROW = 1 To _rowCount
            For COL = 1 To _fixedRows
                PrintLine(DateiNr, GetLookupItem(25742))
                PrintLine(DateiNr, GetLookupItem(203232) & FormatValue(ROW, GetLookupItem(2254)) & GetLookupItem(203278))
                PrintLine(DateiNr, GetLookupItem(100576) & FormatValue(COL, GetLookupItem(2254)) & GetLookupItem(47470))
                PrintLine(DateiNr, GetLookupItem(25838) & FormatValue(Values(ROW, COL), GetLookupItem(2440)) & GetLookupItem(25898))
                PrintLine(DateiNr, GetLookupItem(26110))
            Next
        Next

        PrintLine(DateiNr, GetLookupItem(26136))
        PrintLine(DateiNr, GetLookupItem(203316))
        ' Each column factor gets a four-line block that repeats the column index and the factor
        ' value.
        For COL = 1 To _fixedRows
            PrintLine(DateiNr, GetLookupItem(203354))
            PrintLine(DateiNr, GetLookupItem(100576) & FormatValue(COL, GetLookupItem(2254)) & GetLookupItem(47470))
            PrintLine(DateiNr, GetLookupItem(203388) & FormatValue(ColumnFactors(COL), GetLookupItem(2440)) & GetLookupItem(203432))
            PrintLine(DateiNr, GetLookupItem(26074))
        Next

        PrintLine(DateiNr, GetLookupItem(203468))
        PrintLine(DateiNr, GetLookupItem(203508))
        Zeile = CStr(TrimLeadingSpaces(GetLookupItem(26210)))
        PrintLine(DateiNr, Zeile)

        Finally
            FileClose(DateiNr)
        End Try
        ' The flag is cleared only after a save that finishes; if an exception leaves the method,
        ' this line is not reached.
        Geometry.UiDefaults.ShowWarnings2 = False
    End Sub

    Private Sub OnSaveClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _saveMenuItem.Click
        Dim Pfaddateiname As String
        Dim SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
        SaveFileDialog1 = CType(GetSaveFileDialog(Me), System.Windows.Forms.SaveFileDialog)
        'Dialog veranlassen, um den Pfad einzugeben
        SetFileDialogDefaultExt(SaveFileDialog1, GetLookupItem(25320))
        SetFileDialogFilter(SaveFileDialog1, GetLookupItem(203056))
        SetFileDialogTitle(SaveFileDialog1, Localization.SharedState.XmlFilter)
        ' The dialog is prefilled with the last known `FilePath`, or left empty if there is none.
        If FilePath = "" Then
            SetFileDialogFileName(SaveFileDialog1, "")
        Else
            SetFileDialogFileName(SaveFileDialog1, FilePath)
        End If
        ' Only OK triggers a write; cancelling leaves the file system untouched.
        If ShowDialogWithOwner(SaveFileDialog1, Me) = System.Windows.Forms.DialogResult.OK Then
            Pfaddateiname = CStr(GetFileDialogFileName(SaveFileDialog1))
            SaveXMLFile((Pfaddateiname))
        End If
    End Sub
#End Region

End Class
End Namespace
