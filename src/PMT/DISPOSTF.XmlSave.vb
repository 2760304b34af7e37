' Writes the form's series data to a text file and prepares the list grid for input. SaveXMLFile
' opens a numbered file handle and writes fixed lines fetched by resource index. It then writes
' four sections in turn: one block per series, one block per child link, and the positive entries
' of two series-by-row matrices. Each value is framed by a prefix and a suffix resource. It reads
' SeriesCount, RowCount and several 1-based arrays, and rewrites the shared LinkCount as it goes,
' while DatenVorbereiten sets RowCount from the shared EntryCount that SaveXMLFile later uses as
' its row bound.
Imports C1.Win.C1FlexGrid


Namespace PMT
Partial Public Class DISPOSTF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every value record is built the same way: FormatValue applies a resource-supplied format,
    ''' and ConcatThreeStrings joins prefix + formatted value + suffix into one line. The handle is
    ''' closed in the Finally block even if a write throws, but the ShowWarnings2 reset after the
    ''' Try runs only when the whole write succeeds.
    ''' </summary>
    Sub SaveXMLFile(ByVal PfadDateiName As String)
        Dim fh As Integer
        Dim i, j As Integer
        Dim line As String
        CreateSpaces(1024)
        fh = GetFreeFileNumber()
        OpenFileHandle(fh, PfadDateiName, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
        Try
        ' Only this header line, the two count lines and the last line pass through
        ' TrimLeadingText; the other fixed lines are written exactly as fetched.
        line = CStr(TrimLeadingText(GetResourceByIndex(25404)))
        PrintToFile(fh, New Object() {line})
        PrintToFile(fh, New Object() {GetResourceByIndex(25450)})
        PrintToFile(fh, New Object() {GetResourceByIndex(25518)})
        PrintToFile(fh, New Object() {GetResourceByIndex(46014)})
        ' SeriesCount and RowCount are written before any section, so the counts precede the
        ' entries they bound.
        line = CStr(TrimLeadingText(ConcatThreeStrings(GetResourceByIndex(46038), FormatValue(SeriesCount, GetResourceByIndex(2254)), GetResourceByIndex(46086))))
        PrintToFile(fh, New Object() {line})
        line = CStr(TrimLeadingText(ConcatThreeStrings(GetResourceByIndex(46124), FormatValue(RowCount, GetResourceByIndex(2254)), GetResourceByIndex(46172))))
        PrintToFile(fh, New Object() {line})
        PrintToFile(fh, New Object() {GetResourceByIndex(46210)})
        'Series entries
        For i = 1 To SeriesCount
            ' Series arrays are read from index 1 to SeriesCount; with SeriesCount zero or less
            ' this loop writes nothing and only the section's surrounding lines appear.
            PrintToFile(fh, New Object() {GetResourceByIndex(46246)})
            PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(25766), FormatValue(i, GetResourceByIndex(2254)), GetResourceByIndex(25806))})
            PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(33960), ResolveDisplayValue(DirectCast(Geometry.UiDefaults.LabelTexts, Object())(i)), GetResourceByIndex(46280))})
            PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(46310), FormatValue(_initialRates(i), GetResourceByIndex(5492)), GetResourceByIndex(46362))})
            PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(46406), FormatValue(_baseRates(i), GetResourceByIndex(6982)), GetResourceByIndex(46458))})
            PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(46502), FormatValue(Weights(i), GetResourceByIndex(5492)), GetResourceByIndex(46550))})
            PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(46590), FormatValue(Scales(i), GetResourceByIndex(6982)), GetResourceByIndex(46652))})
            PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(46706), FormatValue(Marks(i), GetResourceByIndex(2254)), GetResourceByIndex(46754))})
            PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(46794), FormatValue(_balanceValues(i), GetResourceByIndex(6982)), GetResourceByIndex(46840))})
            PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(46878), FormatValue(_accountIds(i), GetResourceByIndex(2254)), GetResourceByIndex(46928))})
            PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(46970), FormatValue(_rowTotals(i), GetResourceByIndex(2254)), GetResourceByIndex(47028))})
            PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(47078), FormatValue(_columnTotals(i), GetResourceByIndex(2254)), GetResourceByIndex(47144))})
            PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(47202), FormatValue(DirectCast(Geometry.UiDefaults.Factors, Single())(i), GetResourceByIndex(2254)), GetResourceByIndex(47254))})
            ' Sizes holds two columns per series, and columns 1 and 2 are written as two separate
            ' records.
            PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(34016), FormatValue(GetElement2D(Geometry.UiDefaults.Sizes, i, 1), GetResourceByIndex(2254)), GetResourceByIndex(47298))})
            PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(34092), FormatValue(GetElement2D(Geometry.UiDefaults.Sizes, i, 2), GetResourceByIndex(2254)), GetResourceByIndex(47338))})
            PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(47378), FormatValue(_bonuses(i), GetResourceByIndex(2254)), GetResourceByIndex(47428))})
            PrintToFile(fh, New Object() {GetResourceByIndex(47470)})
        Next i
        PrintToFile(fh, New Object() {GetResourceByIndex(47506)})
        PrintToFile(fh, New Object() {GetResourceByIndex(34286)})
        'Link entries
        Geometry.UiDefaults.LinkCount = 0
        For i = 1 To SeriesCount
            ' A series whose ChildCounts entry is zero or negative writes no link block.
            If DirectCast(Geometry.UiDefaults.ChildCounts, Integer())(i) > 0 Then
                For j = 1 To DirectCast(Geometry.UiDefaults.ChildCounts, Integer())(i)
                    ' LinkCount is reset before the loop and grows across all series, so link
                    ' numbers run from 1 to the total without gaps. For example, ChildCounts(1)=2
                    ' and ChildCounts(2)=1 give links 1 and 2 for series 1 and link 3 for series
                    ' 2, and LinkCount ends at 3.
                    Geometry.UiDefaults.LinkCount += 1
                    PrintToFile(fh, New Object() {GetResourceByIndex(34318)})
                    PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(25766), FormatValue(Geometry.UiDefaults.LinkCount, GetResourceByIndex(2254)), GetResourceByIndex(33940))})
                    PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(34348), FormatValue(i, GetResourceByIndex(2254)), GetResourceByIndex(34388))})
                    PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(34408), FormatValue(GetElement2D(Geometry.UiDefaults.Ranks, i, j), GetResourceByIndex(2254)), GetResourceByIndex(34446))})
                    ' The rank at (i, j) serves as the column index into Slots, so each link's
                    ' slot value is looked up through its rank rather than through j.
                    PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(47544), FormatValue(GetValue2D(Geometry.UiDefaults.Slots, i, GetElement2D(Geometry.UiDefaults.Ranks, i, j)), GetResourceByIndex(34500)), GetResourceByIndex(47580))})
                    PrintToFile(fh, New Object() {GetResourceByIndex(34530)})
                Next j
            End If
        Next i
        PrintToFile(fh, New Object() {GetResourceByIndex(34562)})
        PrintToFile(fh, New Object() {GetResourceByIndex(47596)})
        'Cell values
        For i = 1 To SeriesCount
            For j = 1 To RowCount
                ' Only strictly positive cells are written, so the section is sparse. Each entry
                ' carries its series index i and row index j so it can be placed again; zero and
                ' negative cells are left out.
                If GetLongElement(_cellValues, i, j) > 0 Then
                    PrintToFile(fh, New Object() {GetResourceByIndex(47656)})
                    PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(47690), FormatValue(i, GetResourceByIndex(2254)), GetResourceByIndex(47736))})
                    PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(47760), FormatValue(j, GetResourceByIndex(2254)), GetResourceByIndex(47806))})
                    PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(47830), FormatValue(GetLongElement(_cellValues, i, j), GetResourceByIndex(2440)), GetResourceByIndex(47874))})
                    PrintToFile(fh, New Object() {GetResourceByIndex(47896)})
                End If
            Next j
        Next i
        PrintToFile(fh, New Object() {GetResourceByIndex(47932)})
        PrintToFile(fh, New Object() {GetResourceByIndex(47994)})
        'Amount values
        For i = 1 To SeriesCount
            For j = 1 To RowCount
                If GetLongElement(_amountMatrix, i, j) > 0 Then
                    ' Amount entries reuse the cell section's block and index framing. Only the
                    ' value's prefix and suffix differ, so the two sections are told apart by
                    ' their section lines and value prefix.
                    PrintToFile(fh, New Object() {GetResourceByIndex(47656)})
                    PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(47690), FormatValue(i, GetResourceByIndex(2254)), GetResourceByIndex(47736))})
                    PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(47760), FormatValue(j, GetResourceByIndex(2254)), GetResourceByIndex(47806))})
                    PrintToFile(fh, New Object() {ConcatThreeStrings(GetResourceByIndex(48040), FormatValue(GetLongElement(_amountMatrix, i, j), GetResourceByIndex(2440)), GetResourceByIndex(34208))})
                    PrintToFile(fh, New Object() {GetResourceByIndex(47896)})
                End If
            Next j
        Next i
        PrintToFile(fh, New Object() {GetResourceByIndex(48082)})
        PrintToFile(fh, New Object() {GetResourceByIndex(48130)})
        line = CStr(TrimLeadingText(GetResourceByIndex(26210)))
        PrintToFile(fh, New Object() {line})
        Finally
        ' Closing in Finally releases the handle even when a write fails partway, leaving only the
        ' lines written so far.
        CloseFileHandles(New Integer() {fh})
        End Try
        Geometry.UiDefaults.ShowWarnings2 = False
    End Sub
    Sub DatenVorbereiten()
        ' The list grid is cut back to one row and its top-left cell gets the shared header text,
        ' dropping rows from any earlier fill.
        SetRowCount(GetGridRows(GetList2Grid(Me)), 1)
        SetGridCellValue(GetList2Grid(Me), 0, 0, Localization.SharedState.HeaderText)
        ' When EntryCount is zero or less the box shows 10 but RowCount is left unchanged, so the
        ' shown number and the row bound used by SaveXMLFile can differ.
        If Geometry.UiDefaults.EntryCount > 0 Then
            SetTextBoxText(GetNpBox(Me), DoubleToString(GetNumericValue(Geometry.UiDefaults.EntryCount)))
            RowCount = Geometry.UiDefaults.EntryCount
        Else
            SetTextBoxText(GetNpBox(Me), IntegerToString(10))
        End If
        ' PopulateGrid runs after RowCount is set, so it sees the updated count; the action button
        ' is relabelled and enabled only after the grid is filled.
        PopulateGrid(0)
        SetButtonText(GetActionButton(Me), ConcatStrings(GetResourceByIndex(5418), Localization.SharedState.CalculateText))
        SetControlEnabled(GetActionButton(Me), True)
    End Sub
End Class
End Namespace
