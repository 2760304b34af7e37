' Writes the chart's scheduling data to three text files in one folder. All three share a base
' name chosen in a save dialog, and each gets its own suffix from the resource table.
' AMPLDateiSchreiben first calls SEZBestimmen, then writes a data file built from the form's
' arrays and the UiDefaults tables, then a second file of fixed lines with one computed bound,
' then a third file whose lines depend on the Version argument. Each file is opened with
' File.CreateText, so same-named files are overwritten, and an I/O exception partway through
' leaves the files already written on disk.
Imports System.IO
Imports Geometry

Namespace PMT
    Partial Public Class GanttForm
        Inherits Form

        ' Output AMPL
        Public Sub AMPLDateiSchreiben(ByVal Version As String)
            Dim row As Integer
            Dim dataFile As String
            Dim cell As String
            Dim folder As String
            Dim baseName As String
            Dim basePath As String
            Dim dialog As SaveFileDialog
            Dim maxValue As Integer
            Dim maxText As String
            Dim col As Integer
            Dim linkIndex As Integer
            Dim level As Integer

            ' SEZBestimmen runs before the dialog opens, so its work is done even when the user
            ' then cancels.
            SEZBestimmen()
            dialog = GetSaveFileDialog(Me)
            dialog.DefaultExt = GetResourceObject(7204)
            dialog.Filter = GetResourceObject(64466)
            dialog.Title = GetResourceObject(10556)
            dialog.FileName = GetResourceObject(194784)
            ' Cancelling, or confirming with an empty name, leaves the method before any file is
            ' created.
            If dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            If Len(dialog.FileName) = 0 Then Exit Sub
            ' Only the bare name is kept, so for a chosen plan.xyz the extension is dropped.
            ' basePath joins the folder, the text of resource 7380 and that name, and each output
            ' file appends its own suffix to basePath.
            baseName = Path.GetFileNameWithoutExtension(dialog.FileName)
            folder = Path.GetDirectoryName(dialog.FileName)
            basePath = folder & GetResourceObject(7380) & baseName
            dataFile = basePath & GetResourceObject(10600)

            Using writer As StreamWriter = File.CreateText(dataFile)
                Dim line As String = GetResourceObject(184322)
                writer.WriteLine(line)
                writer.WriteLine(GetResourceObject(194798))
                ' Each section is a heading line followed by a key left-justified to 18 characters
                ' with LSet, which pads shorter keys and cuts longer ones, then the values. Here
                ' _selectedIndex is the only value.
                cell = Space(18)
                cell = LSet(GetResourceObject(194838), 18)
                line = cell & _selectedIndex.ToString()
                line = line & GetResourceObject(6976)
                writer.WriteLine(line)
                writer.WriteLine(GetResourceObject(194864))
                cell = Space(18)
                cell = LSet(GetResourceObject(194890), 18)
                line = cell
                ' The arrays are read from index 1, so element 0 of LabelTexts is never written.
                ' Every label is preceded by the same resource text.
                For row = 1 To RowCount
                    line = line & GetResourceObject(7834) & UiDefaults.LabelTexts(row)
                Next
                line = line & GetResourceObject(6976)
                writer.WriteLine(line)
                writer.WriteLine(GetResourceObject(184462))
                cell = Space(18)
                cell = LSet(GetResourceObject(194912), 18)
                line = cell
                ' Activity numbers 1 to _activityCount are formatted with the pattern from
                ' resource 2254.
                For row = 1 To _activityCount
                    line = line & GetResourceObject(190302) & Format(row, GetResourceObject(2254))
                Next
                line = line & GetResourceObject(6976)
                writer.WriteLine(line)
                writer.WriteLine(GetResourceObject(194936))
                cell = Space(18)
                cell = LSet(GetResourceObject(194966), 18)
                ' Only the first row's label is written here; the next section takes the label at
                ' RowCount.
                line = cell & UiDefaults.LabelTexts(1)
                line = line & GetResourceObject(6976)
                writer.WriteLine(line)
                writer.WriteLine(GetResourceObject(195002))
                cell = Space(18)
                cell = LSet(GetResourceObject(195030), 18)
                line = cell & UiDefaults.LabelTexts(RowCount)
                line = line & GetResourceObject(6976)
                writer.WriteLine(line)
                writer.WriteLine(GetResourceObject(195064))
                ' Writes one predecessor line per row. Durations(row) is used as the number of
                ' columns read from PredecessorTable, and rows where it is zero or negative
                ' produce no line at all.
                For row = 1 To RowCount
                    cell = Space(18)
                    cell = LSet(GetResourceObject(195124) & UiDefaults.LabelTexts(row) & GetResourceObject(64990), 18)
                    line = cell
                    If UiDefaults.Durations(row) > 0 Then
                        For col = 1 To UiDefaults.Durations(row)
                            ' Each PredecessorTable entry is an index into LabelTexts, and the
                            ' label it points to is right-aligned in six characters.
                            linkIndex = UiDefaults.PredecessorTable(row, col)
                            cell = UiDefaults.LabelTexts(linkIndex)
                            line = line & RSet(cell, 6)
                        Next
                        line = line & GetResourceObject(6976)
                        writer.WriteLine(line)
                    End If
                Next
                writer.WriteLine(GetResourceObject(195144))
                cell = Space(18)
                cell = LSet(GetResourceObject(195214), 18)
                line = cell
                ' Writes label/value pairs, with the label right-aligned in 6 characters and the
                ' earliest finish in 4. RSet keeps only the leftmost characters of wider text, so
                ' a finish of 12345 would be written as 1234.
                For row = 1 To RowCount
                    cell = Space(3)
                    cell = UiDefaults.LabelTexts(row)
                    line = line & RSet(cell, 6)
                    cell = Space(8)
                    cell = Format(_earliestFinishes(row), GetResourceObject(2254))
                    line = line & RSet(cell, 4)
                Next
                line = line & GetResourceObject(6976)
                writer.WriteLine(line)
                ' Same pair layout as above, filled from _latestFinishes.
                writer.WriteLine(GetResourceObject(195242))
                cell = Space(18)
                cell = LSet(GetResourceObject(195314), 18)
                line = cell
                For row = 1 To RowCount
                    cell = Space(3)
                    cell = UiDefaults.LabelTexts(row)
                    line = line & RSet(cell, 6)
                    cell = Space(8)
                    cell = Format(_latestFinishes(row), GetResourceObject(2254))
                    line = line & RSet(cell, 4)
                Next
                line = line & GetResourceObject(6976)
                writer.WriteLine(line)
                ' Same pair layout again, filled from UiDefaults.Factors.
                writer.WriteLine(GetResourceObject(195342))
                cell = Space(18)
                cell = LSet(GetResourceObject(195378), 18)
                line = cell
                For row = 1 To RowCount
                    cell = Space(3)
                    cell = UiDefaults.LabelTexts(row)
                    line = line & RSet(cell, 6)
                    cell = Space(8)
                    cell = Format(UiDefaults.Factors(row), GetResourceObject(2254))
                    line = line & RSet(cell, 4)
                Next
                line = line & GetResourceObject(6976)
                writer.WriteLine(line)
                writer.WriteLine(GetResourceObject(184730))
                cell = Space(18)
                cell = LSet(GetResourceObject(195402), 18)
                line = cell
                ' The header row of the level matrix lists every row label and ends with resource
                ' 195428 instead of the usual closing text.
                For row = 1 To RowCount
                    cell = UiDefaults.LabelTexts(row)
                    line = line & RSet(cell, 6)
                Next
                line = line & GetResourceObject(195428)
                writer.WriteLine(line)
                ' Writes one matrix line per level from 1 to _activityCount. A row's column holds
                ' RawValues(row) only on the line whose level equals Levels(row); on every other
                ' line it holds the resource 2254 text. A row whose level lies outside that range
                ' therefore shows its value on no line.
                For level = 1 To _activityCount
                    cell = Space(18)
                    cell = RSet(GetResourceObject(186940) & Format(level, GetResourceObject(2254)), 18)
                    line = cell
                    For row = 1 To RowCount
                        If Levels(row) = level Then
                            cell = CStr(RawValues(row))
                        Else
                            cell = GetResourceObject(2254)
                        End If
                        line = line & RSet(cell, 6)
                    Next
                    ' Only the final level line receives the closing text.
                    If level = _activityCount Then line = line & GetResourceObject(195442)
                    writer.WriteLine(line)
                Next
                writer.WriteLine(GetResourceObject(16712))
                cell = Space(18)
                cell = LSet(GetResourceObject(195454), 18)
                line = cell
                ' Each activity number, prefixed with resource 186940, is paired with its
                ' FillRatios entry using the same 6/4 widths.
                For row = 1 To _activityCount
                    cell = Space(3)
                    cell = GetResourceObject(186940) & Format(row, GetResourceObject(2254))
                    line = line & RSet(cell, 6)
                    cell = Space(8)
                    cell = Format(FillRatios(row), GetResourceObject(2254))
                    line = line & RSet(cell, 4)
                Next
                line = line & GetResourceObject(6976)
                writer.WriteLine(line)
                ' Close ends the stream before End Using; the Using block's dispose would also
                ' release it.
                writer.Close()
            End Using

            dataFile = basePath & GetResourceObject(10876)
            ' The bound is the largest Factors entry, rounded by CInt, plus the latest finish of
            ' the last row. For Factors 2, 5 and 3 with _latestFinishes(RowCount) = 20, it is 25.
            maxValue = -1
            For row = 1 To RowCount
                If UiDefaults.Factors(row) > maxValue Then maxValue = CInt(UiDefaults.Factors(row))
            Next
            maxValue = CInt(maxValue + _latestFinishes(RowCount))
            maxText = Format(maxValue, GetResourceObject(2254))

            Using writer As StreamWriter = File.CreateText(dataFile)
                writer.WriteLine(GetResourceObject(195478))
                writer.WriteLine(GetResourceObject(195564))
                writer.WriteLine(GetResourceObject(195664))
                writer.WriteLine(GetResourceObject(195766))
                writer.WriteLine(GetResourceObject(195890))
                writer.WriteLine(GetResourceObject(196020))
                writer.WriteLine(GetResourceObject(196148))
                writer.WriteLine(GetResourceObject(196292))
                writer.WriteLine(GetResourceObject(196438))
                writer.WriteLine(GetResourceObject(196548))
                writer.WriteLine(GetResourceObject(196684))
                writer.WriteLine(GetResourceObject(196818))
                ' This is the only line of the second file that depends on the data; all other
                ' lines come unchanged from resources.
                writer.WriteLine(GetResourceObject(196960) & maxText & GetResourceObject(196992))
                writer.WriteLine(GetResourceObject(2248))
                writer.WriteLine(GetResourceObject(12498))
                writer.WriteLine(GetResourceObject(2248))
                writer.WriteLine(GetResourceObject(197118))
                writer.WriteLine(GetResourceObject(197162))
                writer.WriteLine(GetResourceObject(197274))
                writer.WriteLine(GetResourceObject(197350))
                writer.WriteLine(GetResourceObject(197434))
                writer.WriteLine(GetResourceObject(197558))
                writer.WriteLine(GetResourceObject(197734))
                writer.WriteLine(GetResourceObject(197838))
                writer.Close()
            End Using

            dataFile = basePath & GetResourceObject(13638)
            Using writer As StreamWriter = File.CreateText(dataFile)
                ' The third file's content depends on whether Version contains the resource 7058
                ' text. That branch writes baseName into several lines, while the other branch
                ' writes three fixed lines.
                If Version.Contains(GetResourceObject(7058)) Then
                    writer.WriteLine(GetResourceObject(13650) & baseName & GetResourceObject(13666))
                    writer.WriteLine(GetResourceObject(13680) & baseName & GetResourceObject(13694))
                    writer.WriteLine(GetResourceObject(13708))
                    writer.WriteLine(GetResourceObject(13752))
                    writer.WriteLine(GetResourceObject(13800))
                    writer.WriteLine(GetResourceObject(197978) & baseName & GetResourceObject(13840))
                    writer.WriteLine(GetResourceObject(13816) & baseName & GetResourceObject(13840))
                Else
                    writer.WriteLine(GetResourceObject(13800))
                    writer.WriteLine(GetResourceObject(198020))
                    writer.WriteLine(GetResourceObject(13886))
                End If
                writer.Close()
            End Using

            ' The closing message shows basePath several times around resource texts and ends with
            ' basePath plus the third file's suffix.
            MsgBox(GetResourceObject(13942) & basePath & GetResourceObject(14000) & basePath & GetResourceObject(14016) & basePath & GetResourceObject(13638), MsgBoxStyle.OkOnly, Me.Text)
        End Sub
    End Class
End Namespace
