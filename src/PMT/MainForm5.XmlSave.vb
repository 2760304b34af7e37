' Writes the form's row and link data to a text file line by line, building each line from
' looked-up fixed text pieces placed around formatted values. The output runs in order: header
' lines, three count lines, one block per row from 1 to _rowCount, then one block per child link
' of each row. Link numbers are counted in Geometry.UiDefaults.LinkCount, which is reset before
' the link pass and so ends holding the total written. The file is closed in Finally, and
' ShowWarnings2 is cleared only after a save that raised no exception.
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class MainForm5
    Inherits Form

    Sub SaveXMLFile(ByVal PfadDateiName As String)
        Dim FileNum As Integer
        Dim stmp As String
        Dim j As Integer
        Dim i As Integer

        MakeSpaces(1024)
        FileNum = NextFreeFileNumber() ' Nächste freie Filenummer besorgen

        ' This call sits before Try, so if opening fails, Finally is never entered and no close is
        ' attempted on the unopened number.
        OpenFileForAccess(FileNum, PfadDateiName, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
        Try

        stmp = TrimLeading(ConvertIndexToValue(25404))
        PrintToFile(FileNum, New Object() {stmp})

        PrintToFile(FileNum, New Object() {ConvertIndexToValue(25450)})
        PrintToFile(FileNum, New Object() {ConvertIndexToValue(25518)})
        PrintToFile(FileNum, New Object() {ConvertIndexToValue(33676)})

        ' Each count line joins a prefix piece, the value formatted with a format piece and a
        ' suffix piece, then has its leading whitespace trimmed.
        stmp = TrimLeading(JoinThreeStrings(ConvertIndexToValue(33696), FormatValue(_rowCount, ConvertIndexToValue(2254)), ConvertIndexToValue(33736)))
        PrintToFile(FileNum, New Object() {stmp})
        stmp = TrimLeading(JoinThreeStrings(ConvertIndexToValue(33766), FormatValue(_exportLevel, ConvertIndexToValue(5492)), ConvertIndexToValue(33806)))
        PrintToFile(FileNum, New Object() {stmp})
        stmp = TrimLeading(JoinThreeStrings(ConvertIndexToValue(33836), FormatValue(_customerCount, ConvertIndexToValue(2254)), ConvertIndexToValue(33866)))
        PrintToFile(FileNum, New Object() {stmp})

        PrintToFile(FileNum, New Object() {ConvertIndexToValue(33886)})

        ' Rows are 1-based; with _rowCount at 0 this section holds only its opening and closing
        ' lines.
        For i = 1 To _rowCount
            PrintToFile(FileNum, New Object() {ConvertIndexToValue(33914)})
            ' Row blocks and link blocks use the same prefix and suffix pieces here, so both carry
            ' their number in the same form: the row index here, the running link number below.
            PrintToFile(FileNum, New Object() {JoinThreeStrings(ConvertIndexToValue(25766), FormatValue(i, ConvertIndexToValue(2254)), ConvertIndexToValue(33940))})
            PrintToFile(FileNum, New Object() {JoinThreeStrings(ConvertIndexToValue(33960), ConvertViaHelper(Geometry.UiDefaults.LabelTexts(i)), ConvertIndexToValue(33998))})
            ' Columns 1 and 2 of row i in Sizes give the two size lines, both formatted with the
            ' same format piece.
            PrintToFile(FileNum, New Object() {JoinThreeStrings(ConvertIndexToValue(34016), FormatValue(GetIntCell(Geometry.UiDefaults.Sizes, i, 1), ConvertIndexToValue(2440)), ConvertIndexToValue(34064))})
            PrintToFile(FileNum, New Object() {JoinThreeStrings(ConvertIndexToValue(34092), FormatValue(GetIntCell(Geometry.UiDefaults.Sizes, i, 2), ConvertIndexToValue(2440)), ConvertIndexToValue(34140))})
            PrintToFile(FileNum, New Object() {JoinThreeStrings(ConvertIndexToValue(34168), FormatValue(_costs(i), ConvertIndexToValue(2254)), ConvertIndexToValue(34208))})
            PrintToFile(FileNum, New Object() {ConvertIndexToValue(34228)})
        Next i

        PrintToFile(FileNum, New Object() {ConvertIndexToValue(34256)})
        PrintToFile(FileNum, New Object() {ConvertIndexToValue(34286)})

        ' Resetting makes link numbering start at 1 on every save; without it a second save would
        ' continue from the previous total.
        Geometry.UiDefaults.LinkCount = 0
        For i = 1 To _rowCount
            If Geometry.UiDefaults.ChildCounts(i) > 0 Then
                For j = 1 To Geometry.UiDefaults.ChildCounts(i)
                    ' Example: if row 1 has two children and row 3 has one, the links are numbered
                    ' 1, 2 and 3, with source rows 1, 1 and 3.
                    Geometry.UiDefaults.LinkCount = Geometry.UiDefaults.LinkCount + 1
                    PrintToFile(FileNum, New Object() {ConvertIndexToValue(34318)})
                    PrintToFile(FileNum, New Object() {JoinThreeStrings(ConvertIndexToValue(25766), FormatValue(Geometry.UiDefaults.LinkCount, ConvertIndexToValue(2254)), ConvertIndexToValue(33940))})
                    PrintToFile(FileNum, New Object() {JoinThreeStrings(ConvertIndexToValue(34348), FormatValue(i, ConvertIndexToValue(2254)), ConvertIndexToValue(34388))})
                    PrintToFile(FileNum, New Object() {JoinThreeStrings(ConvertIndexToValue(34408), FormatValue(GetIntCell(Geometry.UiDefaults.Ranks, i, j), ConvertIndexToValue(2254)), ConvertIndexToValue(34446))})
                    ' The rank read for child j is reused as the column into Slots row i, so the
                    ' slot written is the one at that rank.
                    PrintToFile(FileNum, New Object() {JoinThreeStrings(ConvertIndexToValue(34464), FormatValue(GetCell(Geometry.UiDefaults.Slots, i, GetIntCell(Geometry.UiDefaults.Ranks, i, j)), ConvertIndexToValue(34500)), ConvertIndexToValue(34514))})
                    PrintToFile(FileNum, New Object() {ConvertIndexToValue(34530)})
                Next j
            End If
        Next i

        PrintToFile(FileNum, New Object() {ConvertIndexToValue(34562)})
        PrintToFile(FileNum, New Object() {ConvertIndexToValue(34596)})

        stmp = TrimLeading(ConvertIndexToValue(26210))
        PrintToFile(FileNum, New Object() {stmp})

        Finally
        ' Finally closes the file even when a write throws partway, leaving the file with only the
        ' lines written before the error.
        CloseFiles(New Integer() {FileNum})
        End Try
        ' Because this line follows End Try, it runs only when no exception escaped the writes.
        Geometry.UiDefaults.ShowWarnings2 = False
    End Sub

End Class
End Namespace
