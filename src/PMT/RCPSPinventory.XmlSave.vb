' Writes the form's project data to a text file, one line per PrintToFile call, with every fixed
' piece of text taken from the resource table by index and values formatted with format strings
' from the same table. SaveXMLFile writes a header, the item and _resourceCount totals, a block
' per resource, a schedule horizon read from the form's grid, a block per item with its
' per-resource matrix row and sizes, and a numbered block per child link. The file number is
' claimed and opened first and closed in Finally, so every write must stay inside the Try.
Namespace PMT
    Partial Public Class RCPSPinventory
        Inherits Form

        ''' <summary>
        ''' Read by index 1 through Geometry.UiDefaults.MaxIndex when items are written, so it must
        ''' reach past MaxIndex before a save.
        ''' </summary>
        Private ActivityFinishes() As Integer

        Public Sub SaveXMLFile(ByVal PfadDateiName As String)
            Dim a As Integer
            Dim b As Integer
            Dim e As Integer
            Dim g As Integer
            Dim i As String

            SpaceString(1024)
            ' The number is taken and the file opened before Try, so a failure to open leaves
            ' nothing for Finally to close.
            a = GetFreeFileNumber()
            OpenFile(a, PfadDateiName, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
            Try
            i = CStr(LeftTrimString(GetResourceByIndex(25404)))
            PrintToFile(a, New Object() {i})
            PrintToFile(a, New Object() {GetResourceByIndex(25450)})
            PrintToFile(a, New Object() {GetResourceByIndex(25518)})
            PrintToFile(a, New Object() {GetResourceByIndex(263312)})
            i = CStr(LeftTrimString(ConcatThreeStrings(GetResourceByIndex(25590), FormatValue(Geometry.UiDefaults.MaxIndex, GetResourceByIndex(2254)), GetResourceByIndex(25648))))
            PrintToFile(a, New Object() {i})
            i = CStr(LeftTrimString(ConcatThreeStrings(GetResourceByIndex(181472), FormatValue(_resourceCount, GetResourceByIndex(2254)), GetResourceByIndex(181524))))
            PrintToFile(a, New Object() {i})
            PrintToFile(a, New Object() {GetResourceByIndex(181566)})

            ' One block per resource b from 1 to _resourceCount, each pairing b with
            ' ActivityStarts(b), so ActivityStarts must reach index _resourceCount; with zero
            ' resources only the enclosing lines are written.
            For b = 1 To _resourceCount
                PrintToFile(a, New Object() {GetResourceByIndex(181606)})
                PrintToFile(a, New Object() {ConcatThreeStrings(GetResourceByIndex(25766), FormatValue(b, GetResourceByIndex(2254)), GetResourceByIndex(25806))})
                PrintToFile(a, New Object() {ConcatThreeStrings(GetResourceByIndex(181644), FormatValue(ActivityStarts(b), GetResourceByIndex(2254)), GetResourceByIndex(181694))})
                PrintToFile(a, New Object() {GetResourceByIndex(46754)})
            Next b
            PrintToFile(a, New Object() {GetResourceByIndex(181736)})

            ' The horizon comes from the grid row just below the _resourceCount resource rows,
            ' column 3: the cell text is parsed as a float and rounded, so "12.6" becomes 13, and
            ' the field ScheduleHorizon is overwritten with it.
            ScheduleHorizon = CInt(RoundValue(ReadFloat(ConvertToString2(GetGridCell(GetSystemGrid(Me), _resourceCount + 1, 3)))))
            i = CStr(LeftTrimString(ConcatThreeStrings(GetResourceByIndex(263334), FormatValue(ScheduleHorizon, GetResourceByIndex(2254)), GetResourceByIndex(263398))))
            PrintToFile(a, New Object() {i})
            PrintToFile(a, New Object() {GetResourceByIndex(25696)})

            ' Runs after the horizon is stored and before the item loop reads durations, finishes
            ' and matrices.
            ReadInputData()

            ' One block per item b: index, label, factor, duration, finish, then an entry for
            ' every resource g holding _precedenceMatrix(b, g), then both Sizes columns; with 3
            ' items and 2 resources the nested part writes 6 entries.
            For b = 1 To Geometry.UiDefaults.MaxIndex
                PrintToFile(a, New Object() {GetResourceByIndex(25742)})
                PrintToFile(a, New Object() {ConcatThreeStrings(GetResourceByIndex(25766), FormatValue(b, GetResourceByIndex(2254)), GetResourceByIndex(25806))})
                PrintToFile(a, New Object() {ConcatThreeStrings(GetResourceByIndex(33960), ConvertWithConverterAlt(DirectCast(Geometry.UiDefaults.LabelTexts, Object())(b)), GetResourceByIndex(46280))})
                PrintToFile(a, New Object() {ConcatThreeStrings(GetResourceByIndex(25838), FormatValue(DirectCast(Geometry.UiDefaults.Factors, Single())(b), GetResourceByIndex(2440)), GetResourceByIndex(25898))})
                PrintToFile(a, New Object() {ConcatThreeStrings(GetResourceByIndex(263452), FormatValue(ActivityDurations(b), GetResourceByIndex(2254)), GetResourceByIndex(263510))})
                PrintToFile(a, New Object() {ConcatThreeStrings(GetResourceByIndex(263560), FormatValue(ActivityFinishes(b), GetResourceByIndex(2254)), GetResourceByIndex(263618))})
                PrintToFile(a, New Object() {GetResourceByIndex(263668)})
                For g = 1 To _resourceCount
                    PrintToFile(a, New Object() {GetResourceByIndex(263718)})
                    PrintToFile(a, New Object() {ConcatThreeStrings(GetResourceByIndex(263776), FormatValue(g, GetResourceByIndex(2440)), GetResourceByIndex(25806))})
                    PrintToFile(a, New Object() {ConcatThreeStrings(GetResourceByIndex(263834), FormatValue(GetMatrixValue(_precedenceMatrix, b, g), GetResourceByIndex(2440)), GetResourceByIndex(263900))})
                    PrintToFile(a, New Object() {GetResourceByIndex(263940)})
                Next g
                PrintToFile(a, New Object() {GetResourceByIndex(264000)})
                PrintToFile(a, New Object() {ConcatThreeStrings(GetResourceByIndex(34016), FormatValue(GetMatrixValue(Geometry.UiDefaults.Sizes, b, 1), GetResourceByIndex(2440)), GetResourceByIndex(47298))})
                PrintToFile(a, New Object() {ConcatThreeStrings(GetResourceByIndex(34092), FormatValue(GetMatrixValue(Geometry.UiDefaults.Sizes, b, 2), GetResourceByIndex(2440)), GetResourceByIndex(47338))})
                PrintToFile(a, New Object() {GetResourceByIndex(26110)})
            Next b
            PrintToFile(a, New Object() {GetResourceByIndex(26136)})
            PrintToFile(a, New Object() {GetResourceByIndex(34286)})

            ' LinkCount is zeroed here and counts up across all items, so link numbers never
            ' restart per item: ChildCounts of 2, 0 and 1 for items 1 to 3 gives links 1 and 2
            ' from item 1 and link 3 from item 3 with Ranks(3, 1).
            Geometry.UiDefaults.LinkCount = 0
            For b = 1 To Geometry.UiDefaults.MaxIndex
                If DirectCast(Geometry.UiDefaults.ChildCounts, Integer())(b) > 0 Then
                    For e = 1 To DirectCast(Geometry.UiDefaults.ChildCounts, Integer())(b)
                        Geometry.UiDefaults.LinkCount = Geometry.UiDefaults.LinkCount + 1
                        PrintToFile(a, New Object() {GetResourceByIndex(34318)})
                        PrintToFile(a, New Object() {ConcatThreeStrings(GetResourceByIndex(25766), FormatValue(Geometry.UiDefaults.LinkCount, GetResourceByIndex(2254)), GetResourceByIndex(33940))})
                        PrintToFile(a, New Object() {ConcatThreeStrings(GetResourceByIndex(34348), FormatValue(b, GetResourceByIndex(2254)), GetResourceByIndex(34388))})
                        PrintToFile(a, New Object() {ConcatThreeStrings(GetResourceByIndex(34408), FormatValue(GetMatrixValue(Geometry.UiDefaults.Ranks, b, e), GetResourceByIndex(2254)), GetResourceByIndex(34446))})
                        PrintToFile(a, New Object() {GetResourceByIndex(34530)})
                    Next e
                End If
            Next b
            PrintToFile(a, New Object() {GetResourceByIndex(34562)})
            PrintToFile(a, New Object() {GetResourceByIndex(264052)})
            i = CStr(LeftTrimString(GetResourceByIndex(26210)))
            PrintToFile(a, New Object() {i})
            Finally
            CloseFiles(New Integer() {a})
            End Try

            ' Reached only when the whole write finished, since an exception leaves the method
            ' after Finally and skips this reset.
            Geometry.UiDefaults.ShowWarnings2 = False
        End Sub

    End Class
End Namespace
