' Loads a saved layout from an XML file into the form's shared arrays and then refreshes the
' display. The name of the root's second child picks one of two formats. The first format carries
' full per-row values, links, cell values and amounts. The second carries only labels, sizes and
' links. Each record is parsed inside its own Try, so a bad record is skipped and the rest still
' load. After parsing, the link list is turned into outgoing and incoming lists per index, and
' only then are the grid, drawing and list redrawn from the filled arrays.
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports Geometry

Namespace PMT
Partial Public Class DISPOSTF
    Inherits Form

    Sub OpenXMLFile(ByVal Pfaddateiname As String)
        Dim xmlcardlayout As Xml.XmlDocument
        Dim xmlrecord As Xml.XmlNode
        Dim row As Integer
        Dim column As Integer
        Dim i As Integer
        Dim key As String
        Dim wert As String

        xmlcardlayout = New Xml.XmlDocument
        ' With no resolver, Load does not fetch external DTDs or entities named in the file.
        xmlcardlayout.XmlResolver = Nothing
        xmlrecord = Nothing
        ' The reset runs before the file is read, so if Load throws, the exception leaves the
        ' method with the old values already reset.
        Call ResetValues()
        Call xmlcardlayout.Load(Pfaddateiname)

        ' The root element is checked whether or not an XML declaration comes before it.
        If xmlcardlayout.DocumentElement.Name <> GetResourceByIndex(26306) Then
            MsgBox(GetResourceByIndex(26370), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        ' XmlNodeList returns Nothing for an index past the end, so a root with fewer than two
        ' children makes .Name throw here, outside any Try.
        key = xmlcardlayout.DocumentElement.ChildNodes(1).Name
        If key = GetResourceByIndex(45076) Then
            ' In the first format both MaxIndex and RowCount come from the file. In the second
            ' format RowCount is left as it was before this call. A missing node gives Nothing and
            ' CInt then throws uncaught.
            xmlrecord = xmlcardlayout.DocumentElement.SelectSingleNode(GetResourceByIndex(45100))
            UiDefaults.MaxIndex = CInt(xmlrecord.InnerText)
            SeriesCount = UiDefaults.MaxIndex
            xmlrecord = xmlcardlayout.DocumentElement.SelectSingleNode(GetResourceByIndex(45208))
            RowCount = CInt(xmlrecord.InnerText)
            UiDefaults.RowCount = RowCount
        ElseIf key = GetResourceByIndex(45090) Then
            xmlrecord = xmlcardlayout.DocumentElement.SelectSingleNode(GetResourceByIndex(45316))
            UiDefaults.MaxIndex = CInt(xmlrecord.InnerText)
            SeriesCount = UiDefaults.MaxIndex
        Else
            MsgBox(GetResourceByIndex(26370), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        ' Array.Clear with the full Length zeroes every element, including all cells of
        ' two-dimensional arrays such as Sizes and _amountMatrix. These arrays must already be
        ' allocated.
        Array.Clear(UiDefaults.LabelTexts, 0, UiDefaults.LabelTexts.Length)
        Array.Clear(_initialRates, 0, _initialRates.Length)
        Array.Clear(_baseRates, 0, _baseRates.Length)
        Array.Clear(Weights, 0, Weights.Length)
        Array.Clear(Scales, 0, Scales.Length)
        Array.Clear(Marks, 0, Marks.Length)
        Array.Clear(_balanceValues, 0, _balanceValues.Length)
        Array.Clear(_accountIds, 0, _accountIds.Length)
        Array.Clear(_rowTotals, 0, _rowTotals.Length)
        Array.Clear(_columnTotals, 0, _columnTotals.Length)
        Array.Clear(UiDefaults.Factors, 0, UiDefaults.Factors.Length)
        Array.Clear(UiDefaults.Sizes, 0, UiDefaults.Sizes.Length)
        Array.Clear(_bonuses, 0, _bonuses.Length)
        Array.Clear(_amountMatrix, 0, _amountMatrix.Length)
        wert = ""
        Ergeb.Rows.Fixed = 0

        If key = GetResourceByIndex(45076) Then
            ' For Each over the selected node walks its child nodes, one per row record. Fields
            ' are read by position (0 index, 1 label, 2 to 14 values), so reordering children in
            ' the file shifts every field. If, say, child 6 is not an integer, the fields before
            ' it stay set and the rest stay zero.
            For Each xmlrecord In xmlcardlayout.DocumentElement.SelectSingleNode(GetResourceByIndex(45420))
                Try
                    row = CInt(xmlrecord.ChildNodes(0).InnerText)
                    UiDefaults.LabelTexts(row) = Trim(xmlrecord.ChildNodes(1).InnerText)
                    wert = xmlrecord.ChildNodes(2).InnerText
                    wert = ResolveHelperValue(wert)
                    _initialRates(row) = CSng(wert)
                    wert = xmlrecord.ChildNodes(3).InnerText
                    wert = ResolveHelperValue(wert)
                    _baseRates(row) = CSng(wert)
                    wert = xmlrecord.ChildNodes(4).InnerText
                    wert = ResolveHelperValue(wert)
                    Weights(row) = CSng(wert)
                    wert = xmlrecord.ChildNodes(5).InnerText
                    wert = ResolveHelperValue(wert)
                    Scales(row) = CSng(wert)
                    Marks(row) = CInt(xmlrecord.ChildNodes(6).InnerText)
                    wert = xmlrecord.ChildNodes(7).InnerText
                    wert = ResolveHelperValue(wert)
                    _balanceValues(row) = CSng(wert)
                    _accountIds(row) = CInt(xmlrecord.ChildNodes(8).InnerText)
                    _rowTotals(row) = CLng(xmlrecord.ChildNodes(9).InnerText)
                    _columnTotals(row) = CLng(xmlrecord.ChildNodes(10).InnerText)
                    wert = xmlrecord.ChildNodes(11).InnerText
                    wert = ResolveHelperValue(wert)
                    UiDefaults.Factors(row) = CSng(wert)
                    UiDefaults.Sizes(row, 1) = CInt(xmlrecord.ChildNodes(12).InnerText)
                    UiDefaults.Sizes(row, 2) = CInt(xmlrecord.ChildNodes(13).InnerText)
                    wert = xmlrecord.ChildNodes(14).InnerText
                    wert = ResolveHelperValue(wert)
                    _bonuses(row) = CSng(wert)
                Catch ex As Exception
                End Try
            Next
        ElseIf key = GetResourceByIndex(45090) Then
            ' The second format reads only the index, the label and the two sizes at positions 3
            ' and 4, and skips position 2.
            For Each xmlrecord In xmlcardlayout.DocumentElement.SelectSingleNode(GetResourceByIndex(45516))
                Try
                    row = CInt(xmlrecord.ChildNodes(0).InnerText)
                    UiDefaults.LabelTexts(row) = Trim(xmlrecord.ChildNodes(1).InnerText)
                    UiDefaults.Sizes(row, 1) = CInt(xmlrecord.ChildNodes(3).InnerText)
                    UiDefaults.Sizes(row, 2) = CInt(xmlrecord.ChildNodes(4).InnerText)
                Catch ex As Exception
                End Try
            Next
        End If

        ' LinkTable rows run from 1 to LinkCount. Column 1 holds the source index and column 2 the
        ' target. Slots is filled per pair but is not cleared here.
        Array.Clear(UiDefaults.LinkTable, 0, UiDefaults.LinkTable.Length)
        UiDefaults.LinkCount = 0
        If key = GetResourceByIndex(45076) Then
            For Each xmlrecord In xmlcardlayout.DocumentElement.SelectSingleNode(GetResourceByIndex(45608))
                Try
                    ' The count goes up before the fields are parsed. A record that fails still
                    ' takes a LinkTable row, and that row keeps the zero it was cleared to.
                    UiDefaults.LinkCount = UiDefaults.LinkCount + 1
                    UiDefaults.LinkTable(UiDefaults.LinkCount, 1) = CInt(xmlrecord.ChildNodes(1).InnerText)
                    UiDefaults.LinkTable(UiDefaults.LinkCount, 2) = CInt(xmlrecord.ChildNodes(2).InnerText)
                    wert = xmlrecord.ChildNodes(3).InnerText
                    wert = ResolveHelperValue(wert)
                    UiDefaults.Slots(UiDefaults.LinkTable(UiDefaults.LinkCount, 1), UiDefaults.LinkTable(UiDefaults.LinkCount, 2)) = CSng(wert)
                Catch ex As Exception
                End Try
            Next
        ElseIf key = GetResourceByIndex(45090) Then
            For Each xmlrecord In xmlcardlayout.DocumentElement.SelectSingleNode(GetResourceByIndex(45700))
                Try
                    UiDefaults.LinkCount = UiDefaults.LinkCount + 1
                    UiDefaults.LinkTable(UiDefaults.LinkCount, 1) = CInt(xmlrecord.ChildNodes(1).InnerText)
                    UiDefaults.LinkTable(UiDefaults.LinkCount, 2) = CInt(xmlrecord.ChildNodes(2).InnerText)
                    wert = xmlrecord.ChildNodes(3).InnerText
                    wert = ResolveHelperValue(wert)
                    UiDefaults.Slots(UiDefaults.LinkTable(UiDefaults.LinkCount, 1), UiDefaults.LinkTable(UiDefaults.LinkCount, 2)) = CSng(wert)
                Catch ex As Exception
                End Try
            Next
        End If

        If key = GetResourceByIndex(45076) Then
            i = 0
            For Each xmlrecord In xmlcardlayout.DocumentElement.SelectSingleNode(GetResourceByIndex(45788))
                Try
                    i = i + 1
                    row = CInt(xmlrecord.ChildNodes(0).InnerText)
                    column = CInt(xmlrecord.ChildNodes(1).InnerText)
                    ' Text is parsed as Double first and then rounded by CLng to the nearest whole
                    ' number, with ties going to even. For example, "12.6" gives 13 and "2.5"
                    ' gives 2. An index outside the array bounds throws, and that record is
                    ' skipped.
                    _cellValues(row, column) = CLng(CDbl(xmlrecord.ChildNodes(2).InnerText))
                Catch ex As Exception
                End Try
            Next
            i = 0
            For Each xmlrecord In xmlcardlayout.DocumentElement.SelectSingleNode(GetResourceByIndex(45908))
                Try
                    i = i + 1
                    row = CInt(xmlrecord.ChildNodes(0).InnerText)
                    column = CInt(xmlrecord.ChildNodes(1).InnerText)
                    _amountMatrix(row, column) = CLng(CDbl(xmlrecord.ChildNodes(2).InnerText))
                Catch ex As Exception
                End Try
            Next
        End If

        ' Builds outgoing lists in LinkTable order. With links (1,2), (1,3) and (2,3),
        ' ChildCounts(1)=2, Ranks(1,1)=2, Ranks(1,2)=3 and ChildCounts(2)=1. Failed link rows keep
        ' source 0 and never match, because row starts at 1.
        For row = 1 To UiDefaults.MaxIndex
            UiDefaults.ChildCounts(row) = 0
            i = 0
            For column = 1 To UiDefaults.LinkCount
                If UiDefaults.LinkTable(column, 1) = row Then
                    UiDefaults.ChildCounts(row) = UiDefaults.ChildCounts(row) + 1
                    i = i + 1
                    UiDefaults.Ranks(row, i) = UiDefaults.LinkTable(column, 2)
                End If
            Next column
        Next row

        ' This is the mirror pass, keyed on the target. With the same links, Durations(3)=2,
        ' IncomingLinkTable(3,1)=1 and IncomingLinkTable(3,2)=2. Both passes scan every link for
        ' each index.
        For row = 1 To UiDefaults.MaxIndex
            UiDefaults.Durations(row) = 0
            i = 0
            For column = 1 To UiDefaults.LinkCount
                If UiDefaults.LinkTable(column, 2) = row Then
                    UiDefaults.Durations(row) = UiDefaults.Durations(row) + 1
                    i = i + 1
                    UiDefaults.IncomingLinkTable(row, i) = UiDefaults.LinkTable(column, 1)
                End If
            Next column
        Next row

        ' Concatenating with "" turns RowCount into its text form.
        NpBox.Text = RowCount & ""
        ' The redraw calls come last, so they see the arrays and link lists already rebuilt above.
        Call PopulateGrid(0)
        Call bild3(0, 0)
        List1.Clear(ClearFlags.Content)
        Call OnSilverMealClick(Nothing, Nothing)

    End Sub
End Class
End Namespace
