' Writes the form's layout settings to the text file at the given path, one line per PrintToFile
' call, with every fixed fragment taken from GetLookupItem and every number passed through
' FormatValue. A header holds the overall index count, both margins and _threshold2. Then one
' block per index from 1 to _maxIndex holds its label, factor and two sizes. A second section
' lists each child link with a running number, its parent index and its rank. The file handle is
' always closed, and Geometry.UiDefaults.LinkCount is left holding the total number of links
' written.
Option Strict Off
Option Explicit On

Namespace PMT
Partial Public Class flabgl
	Inherits System.Windows.Forms.Form
    Public Sub SaveXMLFile(ByVal PfadDateiName As String)

        Dim tempStr As String
        Dim dP As Integer
        Dim i As Integer
        Dim yMax As Integer

        MakeSpaces(1024)
        ' The handle number from GetFreeFileNumber is used for every write and for the close in
        ' Finally.
        dP = GetFreeFileNumber()

        OpenFileHandle(dP, PfadDateiName, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
        Try

        tempStr = TrimLeading(GetLookupItem(25404))
        PrintToFile(dP, tempStr)
        PrintToFile(dP, GetLookupItem(25450))
        PrintToFile(dP, GetLookupItem(25518))
        PrintToFile(dP, GetLookupItem(59730))
        tempStr = TrimLeading(ConcatThreeStrings(GetLookupItem(59754), FormatValue(Geometry.UiDefaults.MaxIndex, GetLookupItem(2254)), GetLookupItem(59816)))
        PrintToFile(dP, tempStr)
        tempStr = TrimLeading(ConcatThreeStrings(GetLookupItem(59868), FormatValue(BottomMargin, GetLookupItem(2440)), GetLookupItem(59916)))
        PrintToFile(dP, tempStr)
        tempStr = TrimLeading(ConcatThreeStrings(GetLookupItem(59954), FormatValue(TopMargin, GetLookupItem(2440)), GetLookupItem(60006)))
        PrintToFile(dP, tempStr)
        tempStr = TrimLeading(ConcatThreeStrings(GetLookupItem(60048), FormatValue(_threshold2, GetLookupItem(60084)), GetLookupItem(60100)))
        PrintToFile(dP, tempStr)
        PrintToFile(dP, GetLookupItem(60126))

        ' Per-index blocks run from 1 to _maxIndex, so Sizes, Factors and LabelTexts must have
        ' entries for each of those indexes.
        For i = 1 To _maxIndex
            PrintToFile(dP, GetLookupItem(60176))
            PrintToFile(dP, ConcatThreeStrings(GetLookupItem(25766), FormatValue(i, GetLookupItem(2254)), GetLookupItem(25806)))
            PrintToFile(dP, ConcatThreeStrings(GetLookupItem(33960), ReadHelperValue(Geometry.UiDefaults.LabelTexts(i)), GetLookupItem(46280)))
            PrintToFile(dP, ConcatThreeStrings(GetLookupItem(60200), FormatValue(Geometry.UiDefaults.Factors(i), GetLookupItem(60084)), GetLookupItem(60252)))
            PrintToFile(dP, ConcatThreeStrings(GetLookupItem(34016), FormatValue(Geometry.UiDefaults.Sizes(i, 1), GetLookupItem(2440)), GetLookupItem(47298)))
            PrintToFile(dP, ConcatThreeStrings(GetLookupItem(34092), FormatValue(Geometry.UiDefaults.Sizes(i, 2), GetLookupItem(2440)), GetLookupItem(47338)))
            PrintToFile(dP, GetLookupItem(60296))
        Next i

        PrintToFile(dP, GetLookupItem(60322))
        PrintToFile(dP, GetLookupItem(34286))
        ' LinkCount is shared state, reset here and reused as the link number, so each save
        ' renumbers links from 1.
        Geometry.UiDefaults.LinkCount = 0
        For i = 1 To _maxIndex
            If Geometry.UiDefaults.ChildCounts(i) > 0 Then
                ' For example, ChildCounts of 2, 0 and 1 give links 1 and 2 under index 1 and link
                ' 3 under index 3. Index 2 writes nothing, and LinkCount ends at 3.
                For yMax = 1 To Geometry.UiDefaults.ChildCounts(i)
                    Geometry.UiDefaults.LinkCount += 1
                    PrintToFile(dP, GetLookupItem(34318))
                    PrintToFile(dP, ConcatThreeStrings(GetLookupItem(25766), FormatValue(Geometry.UiDefaults.LinkCount, GetLookupItem(2254)), GetLookupItem(33940)))
                    PrintToFile(dP, ConcatThreeStrings(GetLookupItem(34348), FormatValue(i, GetLookupItem(2254)), GetLookupItem(34388)))
                    PrintToFile(dP, ConcatThreeStrings(GetLookupItem(34408), FormatValue(Geometry.UiDefaults.Ranks(i, yMax), GetLookupItem(2254)), GetLookupItem(34446)))
                    PrintToFile(dP, GetLookupItem(34530))
                Next yMax
            End If
        Next i

        PrintToFile(dP, GetLookupItem(34562))
        PrintToFile(dP, GetLookupItem(60374))
        tempStr = TrimLeading(GetLookupItem(26210))
        PrintToFile(dP, tempStr)
        Finally
        ' The close runs even when a write throws, and the exception then passes through to the
        ' caller.
        CloseFileHandles(New Integer() {dP})
        End Try
        ' This line is reached only when every write succeeded, since an exception leaves the
        ' method after the Finally block.
        Geometry.UiDefaults.ShowWarnings2 = False
    End Sub
End Class
End Namespace
