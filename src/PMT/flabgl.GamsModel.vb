' Asks the user for a file location, then writes a text file whose lines come from a lookup table
' of fixed text pieces, combined with numbers and values taken from the form's state. The only
' inputs from that state are `_maxIndex`, `_threshold2` and `Geometry.UiDefaults` (`ChildCounts`,
' `Ranks`, `Factors`). They fill in enumerations of indices 1 to `_maxIndex`, one line of pairs
' per index, and one formatted value line per index. The order of the `WriteTextLine` calls is the
' order of lines in the file, so moving a call changes the output.
Imports C1.Win.C1FlexGrid
Imports System.IO
Namespace PMT
Partial Public Class flabgl
    Inherits System.Windows.Forms.Form


    Sub GAMSModellSchreiben(ByVal Version As String)
        Dim a As Integer
        Dim sWert As String
        Dim sPfad, sName As String
        Dim dlg As SaveFileDialog
        Dim o As Integer
        Dim sZkA As String
        Dim iZahl As Integer
        Dim sZkE As String

        ' The dialog's default extension, filter, title and suggested file name all come from
        ' lookup items. The suggested name is placed in the user's Personal folder.
        dlg = DirectCast(GetSaveFileDialog(Me), SaveFileDialog)
        SetFileDialogDefaultExt(dlg, GetLookupItem(7204))
        SetFileDialogFilter(dlg, GetLookupItem(7214))
        SetDialogTitle(dlg, GetLookupItem(7266))
        SetDialogFileName(dlg, ConcatStrings(GetFolderPath(Environment.SpecialFolder.Personal), GetLookupItem(61756)))
        ' A cancelled dialog or an empty file name returns before anything is created or written.
        If ShowDialogOwned(dlg, Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        If GetTextLength(GetDialogFileName(dlg)) = 0 Then Exit Sub
        ' Only the stem and parent directory of the chosen name are kept. The file actually
        ' written is the directory, then item 7380, then the stem, then item 7386, so the
        ' extension the user chose is not reused as it stands.
        sName = GetFileStem(GetDialogFileName(dlg))
        sPfad = GetParentDirectory(GetDialogFileName(dlg))

        ' The `Using` block disposes the writer when the block ends, including when an exception
        ' is thrown partway through.
        Using strSW As StreamWriter = DirectCast(CreateTextFile(ConcatStrings(ConcatThreeStrings(sPfad, GetLookupItem(7380), sName), GetLookupItem(7386))), StreamWriter)
            Dim sOef As String
            ' `BspC` chooses between alternative text lines further down, at each `If BspC` / `If
            ' Not BspC` test.
            Dim BspC As Boolean = True
            sOef = GetLookupItem(61816)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(7566)
            WriteTextLine(strSW, sOef)

            ' Builds one line that lists the indices 1 to `_maxIndex`. For example, with
            ' `_maxIndex` = 3 the line is item 61934, then item 6338 with 1, then item 62004 with
            ' 2, then item 62004 with 3, then item 7656. If `_maxIndex` is below 1, the line is
            ' just the opening and closing items.
            sOef = GetLookupItem(61934)
            For a = 1 To _maxIndex
                If a <= 1 Then
                    sOef = ConcatThreeStrings(sOef, GetLookupItem(6338), a.ToString())
                Else
                    sOef = ConcatThreeStrings(sOef, GetLookupItem(62004), a.ToString())
                End If
            Next
            sOef = ConcatStrings(sOef, GetLookupItem(7656))
            WriteTextLine(strSW, sOef)

            ' Same enumeration pattern as above, using item 62098 for the first index and item
            ' 62086 for the rest.
            sOef = GetLookupItem(62016)
            For a = 1 To _maxIndex
                If a <= 1 Then
                    sOef = ConcatThreeStrings(sOef, GetLookupItem(62098), a.ToString())
                Else
                    sOef = ConcatThreeStrings(sOef, GetLookupItem(62086), a.ToString())
                End If
            Next
            sOef = ConcatStrings(sOef, GetLookupItem(7656))
            WriteTextLine(strSW, sOef)

            If Not BspC Then
                sOef = ConcatThreeStrings(GetLookupItem(62106), _maxIndex.ToString(), GetLookupItem(7656))
                WriteTextLine(strSW, sOef)
            End If
            sOef = GetLookupItem(62180)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(7656)
            WriteTextLine(strSW, sOef)

            ' Writes one line per index from 1 to `_maxIndex - 1`, so `_maxIndex` itself gets no
            ' line. Each line pairs index `a` with every one of its `ChildCounts(a)` ranks. Item
            ' 5734 separates the pairs and is left out after the last one. For example, if a = 2
            ' with ranks 4 and 5, the line is item 62238, then 2-pair-4, item 5734, then 2-pair-5,
            ' where each index is written as item 6338 plus its number and item 7844 sits between
            ' the two. A zero child count writes item 62238 alone.
            For a = 1 To _maxIndex - 1
                sZkA = ConcatStrings(GetLookupItem(6338), a.ToString())
                sOef = GetLookupItem(62238)
                For o = 1 To Geometry.UiDefaults.ChildCounts(a)
                    ' `GetRankValue` supplies the o-th rank entry for index `a`; that number
                    ' becomes the second member of the pair.
                    iZahl = GetRankValue(Geometry.UiDefaults.Ranks, a, o)
                    sZkE = ConcatStrings(GetLookupItem(6338), iZahl.ToString())
                    If o <> Geometry.UiDefaults.ChildCounts(a) Then
                        sOef = ConcatStringArray(New String() {sOef, sZkA, GetLookupItem(7844), sZkE, GetLookupItem(5734)})
                    Else
                        sOef = ConcatFourStrings(sOef, sZkA, GetLookupItem(7844), sZkE)
                    End If
                Next
                WriteTextLine(strSW, sOef)
            Next

            sOef = GetLookupItem(7748)
            WriteTextLine(strSW, sOef)
            WriteTextLine(strSW, GetLookupItem(2248))
            sOef = GetLookupItem(7756)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(62252)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(7656)
            WriteTextLine(strSW, sOef)

            ' One line per index carries its factor. The factor is formatted with pattern item
            ' 5492 and right-justified to width 10. Then item 5734 is replaced by item 7844 inside
            ' the text, the same two items that serve as the pair separator and the pair joiner
            ' above.
            For a = 1 To _maxIndex
                sOef = ConcatThreeStrings(GetLookupItem(62324), a.ToString(), GetLookupItem(7834))
                sWert = MakeSpaces(12)
                sWert = RightJustify(FormatValue(Geometry.UiDefaults.Factors(a), GetLookupItem(5492)), 10)
                sWert = ReplaceText(sWert, GetLookupItem(5734), GetLookupItem(7844), 1, -1, CompareMethod.Binary)
                sOef = ConcatStrings(sOef, sWert)
                WriteTextLine(strSW, sOef)
            Next

            sOef = GetLookupItem(7656)
            WriteTextLine(strSW, sOef)
            ' `_threshold2` gets the same formatting, justification and replacement as the
            ' factors. It is written as a single line ending in item 7656.
            sOef = GetLookupItem(62342)
            sWert = MakeSpaces(12)
            sWert = RightJustify(FormatValue(_threshold2, GetLookupItem(5492)), 10)
            sWert = ReplaceText(sWert, GetLookupItem(5734), GetLookupItem(7844), 1, -1, CompareMethod.Binary)
            sOef = ConcatThreeStrings(sOef, sWert, GetLookupItem(7656))
            WriteTextLine(strSW, sOef)
            ' From here on, every line is a fixed lookup item, except for the two `BspC` choices
            ' and the empty strings, which produce blank lines.
            sOef = GetLookupItem(6976)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(62416)
            WriteTextLine(strSW, sOef)
            WriteTextLine(strSW, GetLookupItem(2248))
            sOef = GetLookupItem(8266)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(62444)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(6976)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(62520)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(62556)
            WriteTextLine(strSW, sOef)
            If Not BspC Then
                sOef = GetLookupItem(62648)
                WriteTextLine(strSW, sOef)
            End If
            sOef = GetLookupItem(6976)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(8634)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(62722)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(62810)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(62900)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(62976)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(6976)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(63096)
            WriteTextLine(strSW, sOef)
            ' With `BspC` true, item 63196 is written instead of item 63136.
            If BspC Then
                sOef = GetLookupItem(63196)
            Else
                sOef = GetLookupItem(63136)
            End If
            WriteTextLine(strSW, sOef)
            sOef = ""
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(63322)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(63344)
            WriteTextLine(strSW, sOef)
            sOef = ""
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(63410)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(63474)
            WriteTextLine(strSW, sOef)
            sOef = ""
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(63596)
            WriteTextLine(strSW, sOef)
            ' With `BspC` true, item 63714 is written instead of item 63626.
            If BspC Then
                sOef = GetLookupItem(63714)
            Else
                sOef = GetLookupItem(63626)
            End If
            WriteTextLine(strSW, sOef)
            sOef = ""
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(63788)
            WriteTextLine(strSW, sOef)
            sOef = ""
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(9718)
            WriteTextLine(strSW, sOef)
            sOef = ""
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(63918)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(63992)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(9942)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(64046)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(10140)
            WriteTextLine(strSW, sOef)
            sOef = GetLookupItem(10170)
            WriteTextLine(strSW, sOef)
            ' This is the last line written. The end of the `Using` block then disposes the
            ' writer, which closes the file.
            sOef = GetLookupItem(10238)
            WriteTextLine(strSW, sOef)
        End Using

    End Sub
End Class
End Namespace
