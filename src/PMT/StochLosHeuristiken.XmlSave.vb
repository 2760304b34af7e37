' Saves the form's run settings and per-index arrays to a text file line by line, and loads such a
' file through an open-file dialog before rebuilding the grids from the loaded values. Both
' methods rely on shared form state: IterationCount, BaseValues, MaxStocks, OrderIntervals,
' FileName and IsDirty. The arrays are read at indices 1 through IterationCount, so each must be
' sized to at least IterationCount before either method runs. Element 0 is never read by this
' code.
Namespace PMT
Partial Public Class StochLosHeuristiken
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read at indices 1..IterationCount by both the save loop and the grid fill, alongside
    ''' BaseValues and MaxStocks.
    ''' </summary>
    Private OrderIntervals() As Integer

    Public Sub SaveXMLFile(PfadDateiName As String)
        Dim fileNumber As Integer
        Dim i As Integer
        Dim line As String

        CreateSpaces(1024)
        ' Output mode replaces any existing contents of the target file rather than appending.
        fileNumber = GetFreeFileNumber()
        OpenFileStream(fileNumber, PfadDateiName, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
        ' The Finally block closes the file even if a format or write call throws. The exception
        ' still propagates, so the flag reset after End Try runs only on a successful save.
        Try

        ' Four fixed opening lines come first; only the first has leading spaces trimmed.
        line = CStr(TrimLeadingSpaces(ResolveIndexedValue(25404)))
        PrintToFile(fileNumber, New Object() {line})
        PrintToFile(fileNumber, New Object() {ResolveIndexedValue(25450)})
        PrintToFile(fileNumber, New Object() {ResolveIndexedValue(25518)})
        PrintToFile(fileNumber, New Object() {ResolveIndexedValue(289336)})

        line = CStr(TrimLeadingSpaces(ConcatThree(ResolveIndexedValue(46124), FormatValue(IterationCount, ResolveIndexedValue(2254)), ResolveIndexedValue(46172))))
        PrintToFile(fileNumber, New Object() {line})
        line = CStr(TrimLeadingSpaces(ConcatThree(ResolveIndexedValue(289366), FormatValue(Increment, ResolveIndexedValue(5492)), ResolveIndexedValue(289408))))
        PrintToFile(fileNumber, New Object() {line})
        line = CStr(TrimLeadingSpaces(ConcatThree(ResolveIndexedValue(282278), FormatValue(AverageValue, ResolveIndexedValue(6982)), ResolveIndexedValue(282320))))
        PrintToFile(fileNumber, New Object() {line})
        line = CStr(TrimLeadingSpaces(ConcatThree(ResolveIndexedValue(289440), FormatValue(InitialTemperature, ResolveIndexedValue(6982)), ResolveIndexedValue(289482))))
        PrintToFile(fileNumber, New Object() {line})

        PrintToFile(fileNumber, New Object() {ResolveIndexedValue(289514)})
        ' Writes one six-line block per index. With IterationCount 2 that is 12 lines, and with 0
        ' or less no blocks are written, so only the fixed lines surround the empty section.
        For i = 1 To IterationCount
            PrintToFile(fileNumber, New Object() {ResolveIndexedValue(25742)})
            ' The index itself is written into each block, next to the three array values for that
            ' index.
            PrintToFile(fileNumber, New Object() {ConcatThree(ResolveIndexedValue(25766), FormatValue(i, ResolveIndexedValue(2254)), ResolveIndexedValue(25806))})
            PrintToFile(fileNumber, New Object() {ConcatThree(ResolveIndexedValue(289544), FormatValue(BaseValues(i), ResolveIndexedValue(2440)), ResolveIndexedValue(289584))})
            PrintToFile(fileNumber, New Object() {ConcatThree(ResolveIndexedValue(289616), FormatValue(MaxStocks(i), ResolveIndexedValue(2440)), ResolveIndexedValue(289658))})
            PrintToFile(fileNumber, New Object() {ConcatThree(ResolveIndexedValue(289692), FormatValue(OrderIntervals(i), ResolveIndexedValue(2440)), ResolveIndexedValue(289742))})
            PrintToFile(fileNumber, New Object() {ResolveIndexedValue(26110)})
        Next
        ' Two fixed lines close the repeated section, then a trimmed final line ends the file.
        PrintToFile(fileNumber, New Object() {ResolveIndexedValue(289784)})
        PrintToFile(fileNumber, New Object() {ResolveIndexedValue(289816)})

        line = CStr(TrimLeadingSpaces(ResolveIndexedValue(26210)))
        PrintToFile(fileNumber, New Object() {line})
        Finally
        CloseFiles(New Integer() {fileNumber})
        End Try
        Geometry.UiDefaults.ShowWarnings2 = False
    End Sub

    Private Sub OnOpenFileClick(sender As Object, e As System.EventArgs) Handles ÖffnenToolStripMenuItem.Click
        Dim selectedFile As String
        Dim dialog As System.Windows.Forms.OpenFileDialog
        Dim i As Integer
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim cellRange As C1.Win.C1FlexGrid.CellRange

        dialog = CType(GetOpenFileDialog(Me), System.Windows.Forms.OpenFileDialog)
        SetDialogDefaultExt(dialog, ResolveIndexedValue(25320))
        SetDialogFilter(dialog, ResolveIndexedValue(289250))
        SetDialogTitle(dialog, Localization.SharedState.FileFilter)
        ' With no current file name the dialog proposes a fixed default name; otherwise it starts
        ' at the last used file.
        If CompareStrings(FileName, "", False) = 0 Then
            SetDialogFileName(dialog, ResolveIndexedValue(289848))
        Else
            SetDialogFileName(dialog, FileName)
        End If

        If ShowCommonDialog(dialog, Me) = System.Windows.Forms.DialogResult.OK Then
            selectedFile = CStr(GetDialogFileName(dialog))
            ' FileName is assigned before loading, so it holds the new path even if OpenXMLFile
            ' throws.
            FileName = selectedFile
            OpenXMLFile(selectedFile)
            Geometry.UiDefaults.CurrentFilePath = FileName
            SetFormText(Me, ConcatThree(Geometry.UiDefaults.TitleText, ResolveIndexedValue(2414), Geometry.UiDefaults.CurrentFilePath))
        End If

        ' This rebuild runs whether or not the dialog was confirmed, and only while IsDirty is
        ' False. Fg3 gets a header row plus one row per index, so IterationCount 5 gives 6 rows.
        ' Fg1 is cleared and resized to IterationCount + 11 rows but not filled here.
        If Not IsDirty Then
            ClearGrid(GetFg3(Me))
            SetColumnCount(GetGridColumns(GetFg3(Me)), 11)
            SetRowCount(GetGridRows(GetFg3(Me)), IterationCount + 1)
            ClearGrid(GetFg1(Me))
            SetColumnCount(GetGridColumns(GetFg1(Me)), 8)
            SetRowCount(GetGridRows(GetFg1(Me)), IterationCount + 11)
            SetToolStripItemText(GetStatusLabel(Me), "")
            AutoSizeGridColumns(Nothing, Nothing)

            ' Row 0 receives the captions. The third argument of each call is a column position,
            ' including fields whose names end in Row.
            SetGridCell(GetFg3(Me), 0, DataColumn, ResolveIndexedValue(7742))
            SetGridCell(GetFg3(Me), 0, LastRow, ResolveIndexedValue(288750))
            SetGridCell(GetFg3(Me), 0, SummaryRow, ConcatTwo(Localization.SharedState.ErrorText, ResolveIndexedValue(292498)))
            SetGridCell(GetFg3(Me), 0, SummaryColumn, Localization.SharedState.EmptyGridMessage)
            SetGridCell(GetFg3(Me), 0, TitleRow, ResolveIndexedValue(288784))
            SetGridCell(GetFg3(Me), 0, FooterRow, ConcatTwo(Localization.SharedState.ErrorText, ResolveIndexedValue(292514)))
            SetGridCell(GetFg3(Me), 0, CodeColumn, ResolveIndexedValue(291420))
            SetGridCell(GetFg3(Me), 0, DescriptionColumn, ResolveIndexedValue(288830))
            SetGridCell(GetFg3(Me), 0, ShareColumn, ResolveIndexedValue(288850))
            SetGridCell(GetFg3(Me), 0, NoteRow, ResolveIndexedValue(292530))
            SetGridCell(GetFg3(Me), 0, AmountColumn, Localization.SharedState.Caption2)

            ' Rows 1..IterationCount show the same three arrays the save writes. Only four columns
            ' are filled, so the rest of the 11 stay empty.
            For i = 1 To IterationCount
                SetGridCell(GetFg3(Me), i, DataColumn, FormatValue(i, ResolveIndexedValue(2254)))
                SetGridCell(GetFg3(Me), i, LastRow, FormatValue(BaseValues(i), ResolveIndexedValue(2254)))
                SetGridCell(GetFg3(Me), i, SummaryRow, FormatValue(MaxStocks(i), ResolveIndexedValue(288880)))
                SetGridCell(GetFg3(Me), i, SummaryColumn, FormatValue(OrderIntervals(i), ResolveIndexedValue(2254)))
            Next

            grid = CType(GetFg3(Me), C1.Win.C1FlexGrid.C1FlexGrid)
            ' The range spans row 0 from the first to the last column, so only the header row gets
            ' the accent background and blue text.
            cellRange = GetCellRange11(grid, 0, 0, 0, GetColumnCount(GetGridColumns(grid)) - 1)
            SetCellStyleBackColor(cellRange.StyleNew, Helpers.FlexGridHelpers.AccentColor)
            SetCellForeColor(cellRange.StyleNew, GetBlueColor())
            EndGridUpdate(GetFg3(Me))
        End If
    End Sub

End Class
End Namespace
