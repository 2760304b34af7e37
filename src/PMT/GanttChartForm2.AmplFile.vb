' Asks the user for a target path through a save dialog, then writes three text files that share
' the chosen directory and file stem, each with its own suffix. The first file is built from the
' form's row and column counts, its per-row and per-column arrays and its cell matrix, as lines
' padded to fixed widths. The second is fixed text that uses no form data. The third is fixed text
' with the stem inserted, in one of two variants chosen from the Version argument. All literal
' text, formats and suffixes come from ResolveLookupValue, and a closing message box shows the
' written paths.
Imports System.IO

Namespace PMT
Partial Public Class GanttChartForm2
    Inherits Form

    'Erstellt eine AMPL Datei
    Public Sub AMPLDateiSchreiben(ByVal Version As String)
        'Declaration
        Dim i, ii As Integer
        Dim Wert As String
        Dim Verzeichnis, Dateiname, Datum As String
        Dim SaveFileDialogAMPL As SaveFileDialog
        ' The dialog comes from GetModelSaveDialog with this form as its argument. Its extension,
        ' filter, title and suggested name are then replaced here before it is shown.
        SaveFileDialogAMPL = GetModelSaveDialog(Me)
        SaveFileDialogAMPL.DefaultExt = ResolveLookupValue(7204)
        SaveFileDialogAMPL.Filter = ResolveLookupValue(64466)
        SaveFileDialogAMPL.Title = ResolveLookupValue(10556)
        SaveFileDialogAMPL.FileName = ResolveLookupValue(211044)
        ' Any result other than OK, including Cancel, leaves the method before any file is
        ' created.
        If SaveFileDialogAMPL.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        ' An empty name also ends the method, so the path pieces below are never built from it.
        If Len(SaveFileDialogAMPL.FileName) = 0 Then
            Exit Sub
        End If
        Dateiname = GetFileNameStem(SaveFileDialogAMPL.FileName)
        Verzeichnis = GetFileDirectory(SaveFileDialogAMPL.FileName)
        ' Datum is the base path: the directory, a lookup separator and the stem without
        ' extension. Each of the three writers appends its own suffix, so the files land side by
        ' side. A StreamWriter opened with only a path replaces an existing file instead of
        ' appending to it.
        Datum = Verzeichnis & ResolveLookupValue(7380) & Dateiname

        ' Each data line in this file has the same shape: a label left-aligned by LSet to 18
        ' characters, then the values, then the terminator from lookup 6976. This keeps the labels
        ' in one column.
        Using SW As New StreamWriter(CStr(Datum & ResolveLookupValue(10600)))
            Dim TMP As String = ResolveLookupValue(216416)
            SW.WriteLine(TMP)

            Wert = Space(18)
            Wert = LSet(ResolveLookupValue(10636), 18)
            TMP = Wert
            ' One entry per row, each a lookup separator plus the formatted row number. When
            ' _rowCount is 0 the line holds only the label and the terminator.
            For i = 1 To _rowCount
                TMP = TMP & ResolveLookupValue(10664) & Format(i, ResolveLookupValue(2254))
            Next
            TMP = TMP & ResolveLookupValue(6976)
            SW.WriteLine(TMP)

            Wert = Space(18)
            Wert = LSet(ResolveLookupValue(10672), 18)
            TMP = Wert
            ' A single-value line that holds only the column count.
            TMP = TMP & ResolveLookupValue(10664) & Format(_columnCount, ResolveLookupValue(2254))
            TMP = TMP & ResolveLookupValue(6976)
            SW.WriteLine(TMP)

            Wert = Space(18)
            Wert = LSet(ResolveLookupValue(10696), 18)
            TMP = Wert
            ' Pairs of a row number right-aligned in 3 characters and a constant 0 right-aligned
            ' in 6. For example, a one-character index gains two leading spaces and the 0 gains
            ' five.
            For i = 1 To _rowCount
                Wert = Space(3)
                Wert = Format(i, ResolveLookupValue(2254))
                TMP = TMP & RSet(Wert, 3)
                Wert = Space(8)
                Wert = Format(0, ResolveLookupValue(2254))
                TMP = TMP & RSet(Wert, 6)
            Next
            TMP = TMP & ResolveLookupValue(6976)
            SW.WriteLine(TMP)

            Wert = Space(18)
            Wert = LSet(ResolveLookupValue(10722), 18)
            TMP = Wert
            ' This line runs over columns, not rows, and pairs each column number with
            ' _resultValues at that index.
            For i = 1 To _columnCount
                Wert = Space(3)
                Wert = Format(i, ResolveLookupValue(2254))
                TMP = TMP & RSet(Wert, 3)
                Wert = Space(8)
                ' Numbers use the lookup format together with FlexGridHelpers.Culture, so the
                ' number text depends on that shared culture object as well as on the format.
                Wert = _resultValues(i).ToString(ResolveLookupValue(2440), Helpers.FlexGridHelpers.Culture)
                ' RSet pads on the left to 6 characters. A longer text keeps only its leftmost 6
                ' characters, so the width per value never grows.
                Wert = RSet(Wert, 6)
                TMP = TMP & Wert
            Next
            TMP = TMP & ResolveLookupValue(6976)
            SW.WriteLine(TMP)

            Wert = Space(18)
            Wert = LSet(ResolveLookupValue(216476), 18)
            TMP = Wert
            ' This loop and the next three repeat the row pattern for Column2Values,
            ' Column1Values, Column3Values and _leadTimes, in that order. Each of these arrays
            ' must cover indices 1 through _rowCount.
            For i = 1 To _rowCount
                Wert = Space(3)
                Wert = RSet(Format(i, ResolveLookupValue(2254)), 3)
                TMP = TMP & Wert
                Wert = Space(8)
                Wert = Column2Values(i).ToString(ResolveLookupValue(2440), Helpers.FlexGridHelpers.Culture)
                Wert = RSet(Wert, 6)
                TMP = TMP & Wert
            Next
            TMP = TMP & ResolveLookupValue(6976)
            SW.WriteLine(TMP)

            Wert = Space(18)
            Wert = LSet(ResolveLookupValue(216502), 18)
            TMP = Wert
            For i = 1 To _rowCount
                Wert = Space(3)
                Wert = RSet(Format(i, ResolveLookupValue(2254)), 3)
                TMP = TMP & Wert
                Wert = Space(8)
                Wert = Column1Values(i).ToString(ResolveLookupValue(2440), Helpers.FlexGridHelpers.Culture)
                Wert = RSet(Wert, 6)
                TMP = TMP & Wert
            Next
            TMP = TMP & ResolveLookupValue(6976)
            SW.WriteLine(TMP)

            Wert = Space(18)
            Wert = LSet(ResolveLookupValue(10794), 18)
            TMP = Wert
            For i = 1 To _rowCount
                Wert = Space(3)
                Wert = RSet(Format(i, ResolveLookupValue(2254)), 3)
                TMP = TMP & Wert
                Wert = Space(8)
                Wert = Column3Values(i).ToString(ResolveLookupValue(2440), Helpers.FlexGridHelpers.Culture)
                Wert = RSet(Wert, 6)
                TMP = TMP & Wert
            Next
            TMP = TMP & ResolveLookupValue(6976)
            SW.WriteLine(TMP)

            Wert = Space(18)
            Wert = LSet(ResolveLookupValue(10820), 18)
            TMP = Wert
            For i = 1 To _rowCount
                Wert = Space(3)
                Wert = RSet(Format(i, ResolveLookupValue(2254)), 3)
                TMP = TMP & Wert
                Wert = Space(8)
                Wert = _leadTimes(i).ToString(ResolveLookupValue(2440), Helpers.FlexGridHelpers.Culture)
                Wert = RSet(Wert, 6)
                TMP = TMP & Wert
            Next
            TMP = TMP & ResolveLookupValue(6976)
            SW.WriteLine(TMP)

            Wert = Space(18)
            Wert = LSet(ResolveLookupValue(10846), 18)
            TMP = Wert
            Wert = Space(7)
            ' The matrix header puts each column number right-aligned in 7 characters. The line
            ' then ends with a different terminator (lookup 10868) from the one the other lines
            ' use.
            For i = 1 To _columnCount
                Wert = RSet(Format(i, ResolveLookupValue(2254)), 7)
                TMP = TMP & Wert
            Next
            TMP = TMP & ResolveLookupValue(10868)
            SW.WriteLine(TMP)

            ' Each matrix row starts with its row number right-aligned in the same 18 characters
            ' the labels use, followed by 7-character cells. This places each cell under its
            ' column number in the header. With 3 columns, a row is 18 + 3 × 7 = 39 characters.
            For i = 1 To _rowCount
                Wert = Space(18)
                Wert = RSet(Format(i, ResolveLookupValue(2254)), 18)
                TMP = Wert
                For ii = 1 To _columnCount
                    Wert = Space(7)
                    Wert = CellValues(i, ii).ToString(ResolveLookupValue(2440), Helpers.FlexGridHelpers.Culture)
                    Wert = RSet(Wert, 7)
                    TMP = TMP & Wert
                Next
                SW.WriteLine(TMP)
            Next
            ' A lone terminator line closes the matrix, because the row lines above carry none.
            TMP = ResolveLookupValue(6976)
            SW.WriteLine(TMP)
            SW.Close()
        End Using

        ' The second file is a fixed sequence of lookup lines that reads neither form data nor the
        ' Version argument.
        Using SW As New StreamWriter(CStr(Datum & ResolveLookupValue(10876)))
            SW.WriteLine(ResolveLookupValue(216534))
            SW.WriteLine(ResolveLookupValue(216550))
            SW.WriteLine(ResolveLookupValue(216662))
            SW.WriteLine(ResolveLookupValue(216792))
            SW.WriteLine(ResolveLookupValue(216948))
            SW.WriteLine(ResolveLookupValue(217112))
            SW.WriteLine(ResolveLookupValue(217212))
            SW.WriteLine(ResolveLookupValue(217328))
            SW.WriteLine(ResolveLookupValue(217434))
            SW.WriteLine(ResolveLookupValue(217552))
            SW.WriteLine(ResolveLookupValue(217644))
            SW.WriteLine(ResolveLookupValue(217796))
            SW.WriteLine(ResolveLookupValue(217942))
            SW.WriteLine(ResolveLookupValue(218058))
            SW.WriteLine(ResolveLookupValue(2248))
            SW.WriteLine(ResolveLookupValue(12498))
            SW.WriteLine(ResolveLookupValue(2248))
            SW.WriteLine(ResolveLookupValue(12520))
            SW.WriteLine(ResolveLookupValue(218168))
            SW.WriteLine(ResolveLookupValue(218268))
            SW.WriteLine(ResolveLookupValue(12758))
            SW.WriteLine(ResolveLookupValue(12854))
            SW.WriteLine(ResolveLookupValue(12938))
            SW.WriteLine(ResolveLookupValue(13018))
            SW.WriteLine(ResolveLookupValue(13058))
            SW.WriteLine(ResolveLookupValue(218390))
            SW.WriteLine(ResolveLookupValue(13266))
            SW.WriteLine(ResolveLookupValue(218526))
            SW.WriteLine(ResolveLookupValue(218630))
            SW.WriteLine(ResolveLookupValue(218692))
            SW.WriteLine(ResolveLookupValue(218766))
            SW.WriteLine(ResolveLookupValue(218850))
            SW.WriteLine(ResolveLookupValue(2248))
            SW.WriteLine(ResolveLookupValue(218944))
            SW.WriteLine(ResolveLookupValue(218984))
            SW.WriteLine(ResolveLookupValue(219044))
            SW.WriteLine(ResolveLookupValue(219084))
            SW.WriteLine(ResolveLookupValue(219144))
            SW.Close()
        End Using

        Using SW As New StreamWriter(CStr(Datum & ResolveLookupValue(13638)))
            ' ContainsText on Version chooses between two sets of lines. Both sets start with the
            ' same two lines that carry the stem, and the first set inserts Dateiname into more
            ' lines than the second.
            If ContainsText(Version, ResolveLookupValue(7058)) Then
                SW.WriteLine(ResolveLookupValue(13650) & Dateiname & ResolveLookupValue(13666))
                SW.WriteLine(ResolveLookupValue(13680) & Dateiname & ResolveLookupValue(13694))
                SW.WriteLine(ResolveLookupValue(13708))
                SW.WriteLine(ResolveLookupValue(13752))
                SW.WriteLine(ResolveLookupValue(13800))
                SW.WriteLine(ResolveLookupValue(13816) & Dateiname & ResolveLookupValue(13840))
                SW.WriteLine(ResolveLookupValue(219184) & Dateiname & ResolveLookupValue(13840))
                SW.WriteLine(ResolveLookupValue(219216) & Dateiname & ResolveLookupValue(13840))
                SW.WriteLine(ResolveLookupValue(219248) & Dateiname & ResolveLookupValue(13840))
                SW.WriteLine(ResolveLookupValue(219272) & Dateiname & ResolveLookupValue(13840))
                SW.WriteLine(ResolveLookupValue(219296))
                SW.WriteLine(ResolveLookupValue(218168))
                SW.WriteLine(ResolveLookupValue(219314) & Dateiname & ResolveLookupValue(13840))
            Else
                SW.WriteLine(ResolveLookupValue(13650) & Dateiname & ResolveLookupValue(13666))
                SW.WriteLine(ResolveLookupValue(13680) & Dateiname & ResolveLookupValue(13694))
                SW.WriteLine(ResolveLookupValue(13800))
                SW.WriteLine(ResolveLookupValue(13886))
                SW.WriteLine(ResolveLookupValue(219426))
                SW.WriteLine(ResolveLookupValue(219458))
                SW.WriteLine(ResolveLookupValue(219490))
                SW.WriteLine(ResolveLookupValue(219514))
            End If
            SW.Close()
        End Using

        ' The message joins Datum with three suffixes, the last being the third file's suffix from
        ' lookup 13638. The box title is the form's caption.
        MsgBox(ResolveLookupValue(13942) & Datum & ResolveLookupValue(14000) & Datum & ResolveLookupValue(14016) & Datum & ResolveLookupValue(13638), MsgBoxStyle.OkOnly, Me.Text)
    End Sub

End Class
End Namespace
