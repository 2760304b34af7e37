' Lets the user enter, paste, export and print the observation grid of a multiple regression form.
' The grid `Ergeb` keeps the row labels in column 0 and the dependent value in column 1. Predictor
' c sits in column c+1. Cell values are mirrored into `_yValues(row)` and `_xValues(row, col -
' 1)`. Pastes and validated edits write to these arrays, while the export reads the grid cells
' directly. A validated edit calls `bild0` and then clears the styling and contents of the result
' areas: the result columns, `List2`, `ComboBox1` and the button caption.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MultRegression
    Inherits Form

    ''' <summary>
    ''' Row index equals the grid row (1 to 2000). Column index is the grid column minus 1, so grid
    ''' column 2 maps to index 1.
    ''' </summary>
    Private _xValues(2000, 50) As Double
    ''' <summary>
    ''' A paste sets this to -1 and `_selectedCol` to 0.
    ''' </summary>
    Private _selectedRow As Integer
    Private _selectedCol As Integer

    Private Sub HandleLoadEvent(ByVal a As Object, ByVal b As EventArgs)

    End Sub

    ''' <summary>
    ''' Writes a header record of the row count and the predictor count, then one record per row
    ''' holding y and that row's predictor values. With 3 rows and 2 predictors this gives 4 records
    ''' of 2, then 3 values each. Resource 2424 follows the last value of every record, and the
    ''' delimiter follows every other value.
    ''' </summary>
    Private Sub ExportData(ByVal a As Object, ByVal b As EventArgs) Handles SpeichernToolStripMenuItem.Click
        Dim SD As SaveFileDialog
        Dim value As Double
        Dim row As Integer, col As Integer

        SD = SaveFileDialog1
        SD.DefaultExt = GetResourceObject(200716)
        SD.Filter = GetResourceObject(201224)
        SD.Title = Global.Localization.SharedState.XmlFilter
        If Global.Geometry.UiDefaults.LastFileName = "" Then
            SD.FileName = ""
        Else
            SD.FileName = Global.Geometry.UiDefaults.LastFileName
        End If
        ' Cancelling leaves `LastFileName` and the file untouched.
        If SD.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        If Len(SD.FileName) = 0 Then
            _isCalculating = False
            Exit Sub
        End If

        _fileName = SD.FileName
        ' Stored so the next save dialog proposes the same file.
        Global.Geometry.UiDefaults.LastFileName = _fileName
        _fileNumber = FreeFile()
        FileOpen(_fileNumber, _fileName, OpenMode.Output)
        ' The `Finally` block closes the handle even when `CInt` on the text box or `CDbl` on a
        ' cell throws. Records already printed stay in the file.
        Try

        PredictorCount = CInt(TbUnabVariablen.Text)
        Print(_fileNumber, CStr(_rowCount) & Global.Geometry.UiDefaults.delimiter)
        Print(_fileNumber, CStr(PredictorCount) & GetResourceObject(2424))

        value = 0.0
        For row = 1 To _rowCount
            Print(_fileNumber, CStr(_yValues(row)) & Global.Geometry.UiDefaults.delimiter)
            ' Writes all predictors but the last, each followed by the delimiter. The last is
            ' written after the loop with the record terminator. With 1 predictor this loop does
            ' not run.
            For col = 1 To PredictorCount - 1
                ' Reads the grid cell rather than `_xValues`, so what is exported is the displayed
                ' text converted to `Double`.
                value = CDbl(Ergeb(row, col + 1))
                Print(_fileNumber, CStr(value) & Global.Geometry.UiDefaults.delimiter)
            Next
            value = CDbl(Ergeb(row, PredictorCount + 1))
            Print(_fileNumber, CStr(value) & GetResourceObject(2424))
        Next

        Finally
        FileClose(_fileNumber)
        End Try
    End Sub

    ''' <summary>
    ''' The range is taken from the old column count before resizing. The new count is predictor
    ''' count + 6, for example 9 columns (0 to 8) for 3 predictors.
    ''' </summary>
    Private Sub ResetGrid(ByVal a As Object, ByVal b As EventArgs)
        Dim range1 As CellRange

        PredictorCount = CInt(TbUnabVariablen.Text)
        range1 = Ergeb.GetCellRange(1, PredictorCount + 2, _rowCount, Ergeb.Cols.Count - 1)
        range1.Clear(ClearFlags.Style)
        Ergeb.Cols.Count = 2 + CInt(TbUnabVariablen.Text) + 1 + 3
        FormatGridColumns()
    End Sub

    Private Sub HandleGridRangeEvent(ByVal a As Object, ByVal b As RangeEventArgs)

    End Sub

    Private Sub HandleGridMouseDown(ByVal a As Object, ByVal b As MouseEventArgs) Handles Ergeb.MouseDown
        Dim count As Integer, clipText As String
        Dim col As Integer, j As Integer
        Dim range1 As CellRange

        Try
            ' Shift-click pastes the clipboard into the clicked column. A cell that is not a
            ' number, or a row past the 2000 the value arrays hold, ends the paste with the form's
            ' message; the count box takes the new row count and the rows parsed before stay stored.
            If (ModifierKeys And Keys.Shift) <> 0 Then
                clipText = Clipboard.GetText()
                count = CInt(CompareValues(clipText, GetResourceObject(19238)))
                col = Ergeb.MouseCol
                _rowCount = count
                Ergeb.Rows.Count = _rowCount + 1
                ' Selecting rows 1 to count in the clicked column and assigning `Clip` fills those
                ' cells from the clipboard text.
                Ergeb.Select(1, col, count, col)
                Ergeb.Clip = clipText

                For j = 1 To _rowCount
                    Ergeb(j, 0) = Format(j, GetResourceObject(2254))
                    Ergeb(j, col) = CStr(CSng(Ergeb(j, col)))
                    ' Column 0, the row label column, matches neither case and stores no value.
                    Select Case col
                        Case 1
                            _yValues(j) = CDbl(Ergeb(j, col))
                        Case Is > 1
                            _xValues(j, col - 1) = CDbl(Ergeb(j, col))
                    End Select
                Next

                _selectedRow = -1
                _selectedCol = 0
                TbBeobachtungen.Text = CStr(_rowCount)
                ' Clears styling on the row just below the last data row.
                range1 = Ergeb.GetCellRange(_rowCount + 1, 0, _rowCount + 1, Ergeb.Cols.Count - 1)
                range1.Clear(ClearFlags.Style)
            End If
        Catch ex As Exception
            TbBeobachtungen.Text = CStr(_rowCount)
            MsgBox(CStr(GetResourceObject(200912)), MsgBoxStyle.Information, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' The header row is ignored. Cells in the value columns and data rows are parsed into the
    ''' arrays. The row right after the data may be edited freely, and any other cell has its editor
    ''' text blanked.
    ''' </summary>
    Private Sub ValidateGridEdit(ByVal a As Object, ByVal b As ValidateEditEventArgs) Handles Ergeb.ValidateEdit
        Dim range1 As CellRange
        Dim i As Integer

        If b.Row = 0 Then Exit Sub

        If b.Col <= PredictorCount + 1 And b.Row <= _rowCount Then
            ErrorProvider1.SetError(Ergeb, "")
            Try
                Dim val1 As Double = CDbl(Ergeb.Editor.Text)
                Select Case b.Col
                    Case 1
                        _yValues(b.Row) = val1
                    Case Else
                        _xValues(b.Row, b.Col - 1) = val1
                End Select

                ' A stored value makes earlier results stale. After `bild0`, the result columns,
                ' `List2` styling, combo items and button caption are reset.
                bild0()

                range1 = Ergeb.GetCellRange(1, PredictorCount + 2, _rowCount, Ergeb.Cols.Count - 1)
                range1.Clear(ClearFlags.Style)

                For i = 1 To PredictorCount
                    ' Rewrites every predictor header. For example, i = 2 labels grid column 3.
                    Ergeb(0, i + 1) = GetResourceObject(199790) & Format(i, GetResourceObject(2254)) & GetResourceObject(5740)
                Next

                range1 = List2.GetCellRange(0, 0, List2.Rows.Count - 1, List2.Cols.Count - 1)
                range1.Clear(ClearFlags.Style)
                ComboBox1.Items.Clear()
                Button1.Text = Global.Localization.SharedState.ButtonText
            Catch ex As Exception
                ' Cancelling keeps the editor open on text that `CDbl` rejected.
                b.Cancel = True
                Exit Sub
            End Try
        ElseIf b.Row = _rowCount + 1 Then
            Exit Sub
        Else
            Ergeb.Editor.Text = ""
        End If
    End Sub

    Private Sub OnPrintClick(ByVal a As Object, ByVal b As EventArgs) Handles DruckenToolStripMenuItem.Click
        ' Prints whichever grid the context menu was opened on.
        PrintGridReport(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetResourceObject(2540))
    End Sub

    Private Sub OnExcelSaveClick(ByVal a As Object, ByVal b As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ExportGridToFile(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetResourceObject(2540))
    End Sub

    Private Sub OnCopyClick(ByVal a As Object, ByVal b As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rows As Integer, cols As Integer

        ' The two checks are separate, so a control whose name matches neither resource name
        ' copies nothing. The row and column counts come from the matched grid itself.
        If ContextMenuStrip1.SourceControl.Name = GetResourceObject(4756) Then
            rows = Ergeb.Rows.Count
            cols = Ergeb.Cols.Count
            fgKopieren(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rows, cols)
        End If
        If ContextMenuStrip1.SourceControl.Name = GetResourceObject(32454) Then
            rows = List2.Rows.Count
            cols = List2.Cols.Count
            fgKopieren(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rows, cols)
        End If
    End Sub

    Private Sub OnTexCopyClick(ByVal a As Object, ByVal b As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rows As Integer, cols As Integer

        ' Same matching as plain copy, but the grid is passed to `fgKopierenTex`.
        If ContextMenuStrip1.SourceControl.Name = GetResourceObject(4756) Then
            rows = Ergeb.Rows.Count
            cols = Ergeb.Cols.Count
            fgKopierenTex(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rows, cols)
        End If
        If ContextMenuStrip1.SourceControl.Name = GetResourceObject(32454) Then
            rows = List2.Rows.Count
            cols = List2.Cols.Count
            fgKopierenTex(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rows, cols)
        End If
    End Sub

End Class
End Namespace
