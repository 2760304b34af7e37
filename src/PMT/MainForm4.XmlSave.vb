' Builds a category table from column values and indices and, in DatenUebergabe, copies it
' together with supply grid cells into the shared UiDefaults arrays. SaveXMLFile writes a text
' file line by line, with one block per index and one per child link, taking its fixed text from
' ResolveLocalizedText. Datenholen refreshes Categories by itself, and SaveXMLFile calls it before
' the column blocks.
Imports Geometry

Namespace PMT
Partial Public Class MainForm4
    Inherits Form

    Sub DatenUebergabe()

        Dim iZ, [iS], iSpalte As Integer

        ' The flow view is cleared before any array is refilled.
        ClearAddFlow(GetAddFlow(Me))

        For iZ = 1 To BaseOffset
            ' Categories holds the BaseOffset column values first and the ItemCount column indices
            ' after them.
            Categories(iZ) = ColumnValues(iZ)
        Next
        For [iS] = 1 To ItemCount
            Categories(BaseOffset + [iS]) = ColumnIndices([iS])
        Next

        For iZ = 1 To UiDefaults.MaxIndex
            UiDefaults.Offsets(iZ, 1) = Categories(iZ)
            UiDefaults.Factors(iZ) = Categories(iZ)
        Next

        For iZ = 1 To BaseOffset
            For [iS] = 1 To ItemCount
                ' Grid columns are shifted past the base entries: with BaseOffset 3, grid column 2
                ' lands in Slots column 5.
                iSpalte = BaseOffset + [iS]
                UiDefaults.Slots(iZ, iSpalte) = CSng(GetCellValue(GetSupplyGrid(Me), iZ, [iS]))
            Next
        Next

        For iZ = 1 To UiDefaults.LinkCount
            ' Each LinkTable row gives a row and a column into Slots, so this loop must run after
            ' Slots has been filled above.
            UiDefaults.LinkValues(iZ, 1) = UiDefaults.Slots(UiDefaults.LinkTable(iZ, 1), UiDefaults.LinkTable(iZ, 2))
        Next

        For iZ = 1 To UiDefaults.MaxIndex
            ' SortOrder is reset to the identity order, 1 through MaxIndex.
            UiDefaults.SortOrder(iZ) = iZ
        Next

    End Sub

    Public Sub SaveXMLFile(PfadDateiName As String)
        Dim i, j As Integer
        Dim s As String

        Space(1024)

        Dim FNr As Int32

        FNr = FreeFile()

        ' Output mode replaces any existing file, and Finally closes the handle even if a write
        ' throws.
        FileOpen(FNr, PfadDateiName, OpenMode.Output)
        Try
        s = LTrim(ResolveLocalizedText(25404))
        PrintLine(FNr, s)
        PrintLine(FNr, ResolveLocalizedText(25450))
        PrintLine(FNr, ResolveLocalizedText(25518))
        PrintLine(FNr, ResolveLocalizedText(274274))
        s = LTrim(ResolveLocalizedText(33696) & Format(UiDefaults.MaxIndex, ResolveLocalizedText(2254)) & ResolveLocalizedText(33736))
        PrintLine(FNr, s)

        ' Runs before the column blocks so that the Categories values written below are current.
        Datenholen()

        '   Column uebergeben
        PrintLine(FNr, ResolveLocalizedText(33886))
        For i = 1 To UiDefaults.MaxIndex
            PrintLine(FNr, ResolveLocalizedText(33914))
            PrintLine(FNr, ResolveLocalizedText(25766) & Format(i, ResolveLocalizedText(2254)) & ResolveLocalizedText(25806))
            PrintLine(FNr, ResolveLocalizedText(33960) & UiDefaults.LabelTexts(i) & ResolveLocalizedText(46280))
            PrintLine(FNr, ResolveLocalizedText(34016) & Format(UiDefaults.Sizes(i, 1), ResolveLocalizedText(2440)) & ResolveLocalizedText(47298))
            PrintLine(FNr, ResolveLocalizedText(34092) & Format(UiDefaults.Sizes(i, 2), ResolveLocalizedText(2440)) & ResolveLocalizedText(47338))
            PrintLine(FNr, ResolveLocalizedText(274296) & Format(UiDefaults.Kinds(i), ResolveLocalizedText(2254)) & ResolveLocalizedText(274332))
            PrintLine(FNr, ResolveLocalizedText(34168) & Format(Categories(i), ResolveLocalizedText(2254)) & ResolveLocalizedText(274362))
            PrintLine(FNr, ResolveLocalizedText(274396) & Format(ColumnWidths2(i), ResolveLocalizedText(2254)) & ResolveLocalizedText(274444))
            PrintLine(FNr, ResolveLocalizedText(34228))
        Next
        PrintLine(FNr, ResolveLocalizedText(34256))

        PrintLine(FNr, ResolveLocalizedText(34286))
        ' LinkCount is recounted while writing, so afterwards it equals the sum of ChildCounts;
        ' with ChildCounts 2 and 1 the links are numbered 1, 2 and 3.
        UiDefaults.LinkCount = 0
        For i = 1 To UiDefaults.MaxIndex
            If UiDefaults.ChildCounts(i) > 0 Then
                For j = 1 To UiDefaults.ChildCounts(i)
                    UiDefaults.LinkCount = UiDefaults.LinkCount + 1
                    PrintLine(FNr, ResolveLocalizedText(34318))
                    PrintLine(FNr, ResolveLocalizedText(25766) & Format(UiDefaults.LinkCount, ResolveLocalizedText(2254)) & ResolveLocalizedText(33940))
                    PrintLine(FNr, ResolveLocalizedText(34348) & Format(i, ResolveLocalizedText(2254)) & ResolveLocalizedText(34388))
                    PrintLine(FNr, ResolveLocalizedText(34408) & Format(UiDefaults.Ranks(i, j), ResolveLocalizedText(2254)) & ResolveLocalizedText(34446))
                    ' The value written comes from row i of Slots, at the column named by Ranks(i,
                    ' j).
                    PrintLine(FNr, ResolveLocalizedText(34464) & Format(UiDefaults.Slots(i, UiDefaults.Ranks(i, j)), ResolveLocalizedText(34500)) & ResolveLocalizedText(34514))
                    PrintLine(FNr, ResolveLocalizedText(34530))
                Next
            End If
        Next
        PrintLine(FNr, ResolveLocalizedText(34562))

        PrintLine(FNr, ResolveLocalizedText(274486))
        s = LTrim(ResolveLocalizedText(26210))
        PrintLine(FNr, s)
        Finally
        FileClose(FNr)
        End Try

        ' Reached only when every write succeeded, because an exception leaves the Finally block
        ' and skips this line.
        UiDefaults.ShowWarnings2 = False
    End Sub

    ''' <summary>
    ''' Repeats the first two loops of DatenUebergabe without clearing the flow view or reading the
    ''' grid.
    ''' </summary>
    Sub Datenholen()
        '	Daten von der Variable holen
        Dim iZ, [iS] As Integer
        For iZ = 1 To BaseOffset
            Categories(iZ) = ColumnValues(iZ)
        Next

        For [iS] = 1 To ItemCount
            Categories(BaseOffset + [iS]) = ColumnIndices([iS])
        Next
    End Sub

End Class
End Namespace
