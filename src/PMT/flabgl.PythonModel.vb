' Writes a text file assembled from lookup-table strings and this form's model values: a count
' header from _maxIndex, a threshold, one row of factors, one row per level of zero-based ranks,
' and a batch size. A save dialog is configured only to build the target path, to which a lookup
' suffix is appended. The file is written and closed first, and only then is RunSolverProcess
' called. If any write fails, the writer is still disposed, but the exception propagates and
' RunSolverProcess is skipped.
Imports System.Management
Imports System.Security.Cryptography
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow

Namespace PMT
Partial Public Class flabgl
    Inherits Form

#Region "Formatierungen Laborwerte"
    Public Sub PythonModellerzeugen()

        Dim i As Integer
        Dim j As Integer
        Dim strwer As String
        Dim sfd As SaveFileDialog
        Dim sw As System.IO.StreamWriter

        sfd = GetSaveFileDialog(Me)
        SetFileDialogDefaultExt(sfd, GetLookupItem(19402))
        SetFileDialogFilter(sfd, GetLookupItem(19410))
        SetDialogTitle(sfd, GetLookupItem(19470))
        SetDialogFileName(sfd, GetLookupItem(66744))
        ' This second SetDialogFileName call comes after the first, so the path read back below
        ' starts from the InternetCache folder.
        SetDialogFileName(sfd, ConcatStrings(GetFolderPath(Environment.SpecialFolder.InternetCache), GetLookupItem(66764)))
        SetCheckFileExists(sfd, False)

        ' The suffix is appended to whatever name the dialog holds. If CreateTextFile throws, it
        ' does so before the Try, so the Finally does not run.
        Dim strFileName As String = ConcatStrings(GetDialogFileName(sfd), GetLookupItem(19558))
        sw = CreateTextFile(strFileName)
        Try
            Dim strline As String
            strline = GetLookupItem(66780)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(16410)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(16472)
            WriteTextLine(sw, strline)
            WriteTextLine(sw, GetLookupItem(66890))
            ' _maxIndex is written here and below with the same lookup format, and the next header
            ' uses _maxIndex - 1, the number of rank rows written later.
            strline = ConcatThreeStrings(GetLookupItem(66942), _maxIndex.ToString(CStr(GetLookupItem(2254))), GetLookupItem(5740))
            WriteTextLine(sw, strline)
            WriteTextLine(sw, GetLookupItem(66966))
            strline = ConcatThreeStrings(GetLookupItem(67024), _maxIndex.ToString(CStr(GetLookupItem(2254))), GetLookupItem(5740))
            WriteTextLine(sw, strline)
            strline = ConcatThreeStrings(GetLookupItem(67048), (_maxIndex - 1).ToString(CStr(GetLookupItem(2254))), GetLookupItem(5740))
            WriteTextLine(sw, strline)

            strwer = FormatValue(_threshold2, GetLookupItem(5492))
            ' Start 1 and count -1 make this replace every occurrence in the formatted threshold
            ' before it is right-justified to width 10.
            strwer = ReplaceText(strwer, GetLookupItem(5734), GetLookupItem(7844), 1, -1, CompareMethod.Binary)
            strline = ConcatStrings(GetLookupItem(67076), RightJustify(strwer, 10))
            WriteTextLine(sw, strline)
            WriteTextLine(sw, GetLookupItem(64870))

            strwer = MakeSpaces(18)
            strwer = LeftJustify(GetLookupItem(67102), 10)
            strline = strwer
            ' Factors are read from index 1 through _maxIndex inclusive. Each is cast to Single,
            ' formatted with the grid helpers' culture and padded to width 6. So if _maxIndex is
            ' 3, three padded fields follow the label.
            For i = 1 To _maxIndex
                strwer = MakeSpaces(10)
                strwer = CSng(Geometry.UiDefaults.Factors(i)).ToString(CStr(GetLookupItem(2440)), Helpers.FlexGridHelpers.Culture)
                strwer = RightJustify(strwer, 6)
                strline = ConcatThreeStrings(strline, strwer, GetLookupItem(5734))
            Next
            strline = ConcatStrings(strline, GetLookupItem(14346))
            ' A single replace pass runs over the whole assembled row after the closing text is
            ' appended.
            strline = ReplaceText(strline, GetLookupItem(16768), GetLookupItem(14346), 1, -1, CompareMethod.Binary)
            WriteTextLine(sw, strline)
            WriteTextLine(sw, GetLookupItem(67116))

            strwer = MakeSpaces(18)
            strwer = LeftJustify(GetLookupItem(67148), 18)
            WriteTextLine(sw, strwer)

            ' There is one row for each of levels 1 through _maxIndex - 1. If _maxIndex is 1, no
            ' rank rows are written.
            For i = 1 To _maxIndex - 1
                strline = GetLookupItem(14340)
                For j = 1 To Geometry.UiDefaults.ChildCounts(i)
                    ' Subtracting 1 turns each stored rank into a zero-based index, so a rank of 3
                    ' is written as 2.
                    strline = ConcatThreeStrings(strline, (GetRankValue(Geometry.UiDefaults.Ranks, i, j) - 1).ToString(), GetLookupItem(5734))
                Next
                strline = ConcatStrings(strline, GetLookupItem(16906))
                strline = ReplaceText(strline, GetLookupItem(16768), GetLookupItem(14346), 1, -1, CompareMethod.Binary)
                ' After a VB For loop, j is one past its limit: with ChildCounts(i) = 2, j is 3.
                ' With a count of 0 the body never runs and j stays 1. So this test holds for the
                ' last row whatever its count, and only that row gets its trailing text replaced.
                If i = _maxIndex - 1 AndAlso j > Geometry.UiDefaults.ChildCounts(i) Then
                    strline = ReplaceText(strline, GetLookupItem(16906), GetLookupItem(14346), 1, -1, CompareMethod.Binary)
                End If
                WriteTextLine(sw, strline)
            Next
            WriteTextLine(sw, GetLookupItem(14346))

            strline = GetLookupItem(67168)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(16996)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(67252)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(67436)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(67584)
            WriteTextLine(sw, strline)
            WriteTextLine(sw, "")
            strline = GetLookupItem(67670)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(67696)
            WriteTextLine(sw, strline)
            WriteTextLine(sw, "")
            strline = GetLookupItem(67784)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(67810)
            WriteTextLine(sw, strline)
            WriteTextLine(sw, "")
            strline = GetLookupItem(67940)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(67970)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(68016)
            WriteTextLine(sw, strline)
            WriteTextLine(sw, "")
            strline = ConcatThreeStrings(GetLookupItem(68182), Helpers.FlexGridHelpers.BatchSize.ToString(), GetLookupItem(5740))
            WriteTextLine(sw, strline)
            strline = GetLookupItem(18474)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(18540)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(18590)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(18702)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(18814)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(68258)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(68284)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(68318)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(68380)
            WriteTextLine(sw, strline)
            strline = GetLookupItem(68502)
            WriteTextLine(sw, strline)
            ' The writer is closed inside the Try so that the file is complete on disk before the
            ' solver is started. The Finally then only disposes it.
            CloseWriter(sw)
        Finally
            If sw IsNot Nothing Then
                DisposeObject(sw)
            End If
        End Try

        ' This is reached only when every write and the close have succeeded.
        RunSolverProcess()

    End Sub
#End Region

End Class
End Namespace
