' Writes the grid data loaded by ReadSupplyGrid to a text file as a fixed sequence of lines, and
' then starts RunExternalProcess. Most of the fixed text comes from ResolveLocalizedText; only the
' counts, the one-based arrays, the cell matrix and BatchSize are data. The output path comes from
' SaveFileDialog1's properties in the cache folder. The file is fully written and closed before
' the external process is started.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text.RegularExpressions

Namespace PMT
Partial Public Class MainForm4
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Nothing is returned. The only outputs are the file written under the cache folder and the
    ''' call to RunExternalProcess.
    ''' </summary>
    Public Sub PythonModellerzeugen()
        Dim Sili As String
        Dim Zeile As String
        Dim ii, iii As Integer
        Dim SFD As SaveFileDialog
        Dim alt As String

        SFD = SaveFileDialog1
        SFD.DefaultExt = ResolveLocalizedText(19402)
        SFD.Filter = "Table Files|*.csv|All Files|*.*"
        SFD.Title = ResolveLocalizedText(19470)
        SFD.FileName = ResolveLocalizedText(274198)
        ' This replaces the FileName set just above, so the path always starts with the
        ' InternetCache folder.
        SFD.FileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & ResolveLocalizedText(274216)
        SFD.CheckFileExists = False

        ' Sili is the file actually opened below: the dialog's FileName with one more resolved
        ' text appended.
        Sili = SFD.FileName & ResolveLocalizedText(19558)

        ' The flag is set before ReadSupplyGrid runs. Every count and array below is read only
        ' after it returns.
        FirstPassDone = 1
        ReadSupplyGrid()

        ' File.CreateText overwrites any existing file at Sili.
        Using sCSV As StreamWriter = File.CreateText(Sili)

            Zeile = ResolveLocalizedText(270796)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(16410)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(16472)
            sCSV.WriteLine(Zeile)
            sCSV.WriteLine(ResolveLocalizedText(273014))
            ' The row count is formatted with the same format text (2254) that is used for every
            ' number below, and sits between two resolved texts.
            Zeile = ResolveLocalizedText(67024) & _rowCount.ToString(CStr(ResolveLocalizedText(2254))) & ResolveLocalizedText(5740)
            sCSV.WriteLine(Zeile)
            sCSV.WriteLine(ResolveLocalizedText(273040))
            Zeile = ResolveLocalizedText(66942) & _columnCount.ToString(CStr(ResolveLocalizedText(2254))) & ResolveLocalizedText(5740)
            sCSV.WriteLine(Zeile)
            sCSV.WriteLine(ResolveLocalizedText(273068))

            alt = Space(18)
            ' LSet pads the label with spaces to 13 characters, or keeps only its first 13, so the
            ' numbers start at a fixed column.
            alt = LSet(ResolveLocalizedText(273116), 13)
            Zeile = alt
            ' With a zero count this loop is skipped, and the line is just the label plus the
            ' closing text.
            For ii = 1 To _rowCount
                alt = Space(12)
                alt = Format(ii, ResolveLocalizedText(2254)) & ResolveLocalizedText(5734)
                ' RSet right-aligns each number-plus-separator piece in 4 characters. A
                ' 3-character piece gets one leading space, and a 5-character piece keeps only its
                ' leftmost 4.
                Zeile = Zeile & RSet(alt, 4)
            Next ii
            Zeile = Zeile & ResolveLocalizedText(14346)
            ' The closing text is appended before this replacement, so any occurrence of text
            ' 16768, including one at the end, becomes that closing text.
            Zeile = Replace(Zeile, ResolveLocalizedText(16768), ResolveLocalizedText(14346))
            sCSV.WriteLine(Zeile)

            sCSV.WriteLine(ResolveLocalizedText(271038))
            alt = Space(18)
            alt = LSet(ResolveLocalizedText(273144), 13)
            Zeile = alt
            For ii = 1 To _columnCount
                alt = Space(12)
                alt = Format(ii, ResolveLocalizedText(2254)) & ResolveLocalizedText(5734)
                Zeile = Zeile & RSet(alt, 4)
            Next ii
            Zeile = Zeile & ResolveLocalizedText(14346)
            Zeile = Replace(Zeile, ResolveLocalizedText(16768), ResolveLocalizedText(14346))
            sCSV.WriteLine(Zeile)

            sCSV.WriteLine(ResolveLocalizedText(273172))
            alt = Space(6)
            alt = LSet(ResolveLocalizedText(14252), 6)
            Zeile = alt
            ' ColumnValues is read for indices 1 to _rowCount, not _columnCount, so it needs at
            ' least _rowCount entries after index 0.
            For ii = 1 To _rowCount
                alt = Space(12)
                alt = Format(ColumnValues(ii), ResolveLocalizedText(2254)) & ResolveLocalizedText(5734)
                Zeile = Zeile & RSet(alt, 8)
            Next ii
            Zeile = Zeile & ResolveLocalizedText(14346)
            Zeile = Replace(Zeile, ResolveLocalizedText(16768), ResolveLocalizedText(14346))
            sCSV.WriteLine(Zeile)

            sCSV.WriteLine(ResolveLocalizedText(271122))
            alt = Space(12)
            alt = LSet(ResolveLocalizedText(14326), 6)
            Zeile = alt
            For ii = 1 To _columnCount
                alt = Space(12)
                ' Here the number alone is right-aligned in 6 characters and the separator comes
                ' after it, so a long number is cut before the separator is added.
                alt = RSet(Format(ColumnIndices(ii), ResolveLocalizedText(2254)), 6) & ResolveLocalizedText(5734)
                Zeile = Zeile & alt
            Next ii
            Zeile = Zeile & ResolveLocalizedText(14346)
            Zeile = Replace(Zeile, ResolveLocalizedText(16768), ResolveLocalizedText(14346))
            sCSV.WriteLine(Zeile)

            sCSV.WriteLine(ResolveLocalizedText(271160))
            alt = Space(12)
            alt = LSet(ResolveLocalizedText(273204), 6)
            Zeile = alt
            For ii = 1 To _rowCount
                alt = Space(12)
                ' ColumnWidths2 is also indexed by row, from 1 to _rowCount.
                alt = RSet(Format(ColumnWidths2(ii), ResolveLocalizedText(2254)), 8) & ResolveLocalizedText(5734)
                Zeile = Zeile & alt
            Next ii
            Zeile = Zeile & ResolveLocalizedText(14346)
            Zeile = Replace(Zeile, ResolveLocalizedText(16768), ResolveLocalizedText(14346))
            sCSV.WriteLine(Zeile)

            alt = Space(18)
            alt = LSet(ResolveLocalizedText(273220), 18)
            Zeile = alt
            sCSV.WriteLine(Zeile)

            ' Each matrix row starts with 18 spaces and an opening text. Each cell is the
            ' separator plus the value, right-aligned in 7 characters.
            For ii = 1 To _rowCount
                alt = Space(18)
                Zeile = alt & ResolveLocalizedText(14340)
                For iii = 1 To _columnCount
                    alt = Space(7)
                    alt = RSet(ResolveLocalizedText(5734) & Format(_cellValues(ii, iii), ResolveLocalizedText(2254)), 7)
                    Zeile = Zeile & alt
                Next iii
                ' Every row but the last ends with text 16906, and the last row ends with the
                ' closing text 14346.
                If ii < _rowCount Then
                    Zeile = Zeile & ResolveLocalizedText(16906)
                Else
                    Zeile = Zeile & ResolveLocalizedText(14346)
                End If
                ' The pattern from text 14242 is removed both before and after the first-separator
                ' removal, so matches that appear only after that removal are also stripped.
                Zeile = Regex.Replace(Zeile, CStr(ResolveLocalizedText(14242)), "")
                ' Only the first separator is removed (start 1, count 1, case-sensitive). That is
                ' the one in front of the first cell, so the row does not begin with a separator.
                Zeile = Replace(Zeile, ResolveLocalizedText(5734), "", 1, 1, CompareMethod.Binary)
                Zeile = Regex.Replace(Zeile, CStr(ResolveLocalizedText(14242)), "")
                sCSV.WriteLine(Zeile)
            Next ii

            Zeile = ResolveLocalizedText(14346)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(273238)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(16996)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(273320)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(273470)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(273616)
            sCSV.WriteLine(Zeile)
            sCSV.WriteLine("")
            Zeile = ResolveLocalizedText(68258)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(273818)
            sCSV.WriteLine(Zeile)
            sCSV.WriteLine("")
            Zeile = ResolveLocalizedText(273946)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(273972)
            sCSV.WriteLine(Zeile)
            ' BatchSize is read from Helpers.FlexGridHelpers when this line is written, not from
            ' the grid.
            Zeile = ResolveLocalizedText(68182) & Helpers.FlexGridHelpers.BatchSize.ToString() & ResolveLocalizedText(5740)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(18474)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(18540)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(18590)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(18702)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(18814)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(68258)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(68284)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(68318)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(274084)
            sCSV.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(186320)
            sCSV.WriteLine(Zeile)

            ' Closing here flushes the writer, and End Using disposes it. Both happen before
            ' RunExternalProcess is called.
            sCSV.Close()
        End Using

        RunExternalProcess()
    End Sub
End Class
End Namespace
