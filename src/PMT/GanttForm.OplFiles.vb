' Writes two text files from the form's schedule data after the user picks a target name in a save
' dialog. The first file is built line by line from resource-held text fragments and the form's
' arrays: cleaned row labels, the selected index, predecessor links, earliest and latest finish
' values, factors, raw values, fill ratios and a square value matrix. The second file consists
' only of fixed resource lines and blank lines. Both files share the chosen folder and base name
' and differ only in the appended suffix, and once both are closed a message naming that base is
' shown. The arrays are read from index 1, bounded by RowCount or _activityCount.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Management

Namespace PMT
    Partial Public Class GanttForm
        Inherits Form

        ' Prozeduren für OPL-Files
        Public Sub OPLDateienSchreiben()
            Dim zae As Integer
            Dim spalte As Integer
            Dim Dateipfad As String
            Dim Teil As String
            Dim Pfad As String
            Dim Datei As String
            Dim DateiName As String
            Dim lo As SaveFileDialog
            ' Holds the cleaned label of each row at the row's own index; slot 0 stays unused.
            Dim sf() As String
            Dim auswahl As Integer
            Dim maxwertbc As Integer
            Dim ersterIndex As Integer
            Dim weitererIndex As Integer

            ' Runs before the dialog opens, so it executes even when the user later cancels and
            ' nothing is written.
            SEZBestimmen()

            '-> Dateiname ermitteln
            lo = DirectCast(GetSaveFileDialog(Me), SaveFileDialog)
            ' The start folder, filter, title and suggested name of the dialog all come from
            ' resource entries.
            SetInitialDirectory(lo, GetResourceObject(7204))
            SetFilter(lo, GetResourceObject(189888))
            SetTitle(lo, GetResourceObject(14074))
            SetDialogFileName(lo, GetResourceObject(189938))
            ' Any result other than OK leaves the procedure before a file is created.
            If ShowDialog4(lo, Me) <> DialogResult.OK Then
                Exit Sub                            'Falls Cancel-Button angeklickt wurde, Prozedur abbrechen.
            End If
            ' An OK with an empty name also stops here, so the path parts below are never taken
            ' from an empty string.
            If GetTextLength(GetDialogFileName(lo)) = 0 Then
                Exit Sub
            End If
            ' The extension typed by the user is dropped; only the bare name and its parent folder
            ' are kept, because each output file gets its own fixed suffix appended later.
            Datei = CStr(GetFileNameWithoutExtension(GetDialogFileName(lo)))
            Pfad = CStr(GetParentDirectory(GetDialogFileName(lo)))

            '-> Bezeichnungen aufbereiten
            ReDim sf(30)
            ' sf is sized for indexes 0 to 30, so a RowCount above 30 throws
            ' IndexOutOfRangeException at the first label past slot 30.
            For zae = 1 To RowCount
                ' Each label passes through eleven successive replacements, and each step works on
                ' the output of the previous one. Reordering them can change the result whenever
                ' one replacement text contains a later search text. LabelTexts must really be an
                ' Object array, or the DirectCast throws InvalidCastException.
                sf(zae) = CStr(ReplaceText(DirectCast(Geometry.UiDefaults.LabelTexts, Object())(zae), GetResourceObject(33012), GetResourceObject(29422)))
                sf(zae) = CStr(ReplaceText(sf(zae), GetResourceObject(28086), GetResourceObject(21796)))
                sf(zae) = CStr(ReplaceText(sf(zae), GetResourceObject(5342), GetResourceObject(189958)))
                sf(zae) = CStr(ReplaceText(sf(zae), GetResourceObject(41182), GetResourceObject(30260)))
                sf(zae) = CStr(ReplaceText(sf(zae), GetResourceObject(5348), GetResourceObject(29292)))
                sf(zae) = CStr(ReplaceText(sf(zae), GetResourceObject(21934), GetResourceObject(189964)))
                sf(zae) = CStr(ReplaceText(sf(zae), GetResourceObject(31782), GetResourceObject(88058)))
                sf(zae) = CStr(ReplaceText(sf(zae), GetResourceObject(21928), GetResourceObject(189970)))
                sf(zae) = CStr(ReplaceText(sf(zae), GetResourceObject(2194), GetResourceObject(189976)))
                sf(zae) = CStr(ReplaceText(sf(zae), GetResourceObject(42272), GetResourceObject(28530)))
                sf(zae) = CStr(ReplaceText(sf(zae), GetResourceObject(2254), GetResourceObject(21760)))
            Next zae

            ' Folder, a fixed separator fragment and the bare name form the common stem; both file
            ' paths below only add a suffix to it.
            DateiName = CStr(ConcatThree(Pfad, GetResourceObject(7380), Datei))
            auswahl = 0

            '-> Erste Datei schreiben
            Dateipfad = CStr(ConcatStrings(DateiName, GetResourceObject(10600)))
            ' The Using block disposes the writer even if a later write throws, so a failed export
            ' does not leave the file handle open.
            Using sw As StreamWriter = DirectCast(CreateTextFile(Dateipfad), StreamWriter)
                Dim Zeile As String = CStr(GetResourceObject(189982))
                WriteLineToWriter(sw, Zeile)
                WriteLineToWriter(sw, GetResourceObject(190156))
                Teil = CStr(MakeSpaces(18))
                Teil = CStr(GetResourceObject(190198))
                ' The current selection is written as the decimal text of the integer, between a
                ' resource prefix and a closing fragment.
                auswahl = _selectedIndex
                Zeile = CStr(ConcatStrings(Teil, auswahl.ToString()))
                Zeile = CStr(ConcatStrings(Zeile, GetResourceObject(6976)))
                WriteLineToWriter(sw, Zeile)
                WriteLineToWriter(sw, GetResourceObject(190210))
                Teil = CStr(GetResourceObject(190238))
                ' Labels are joined with the separator placed only between entries; with three
                ' rows the line reads prefix, label 1, separator, label 2, separator, label 3,
                ' closing.
                Zeile = CStr(ConcatStrings(Teil, sf(1)))
                For zae = 2 To RowCount
                    Zeile = CStr(ConcatThree(Zeile, GetResourceObject(7648), sf(zae)))
                Next zae
                Zeile = CStr(ConcatStrings(Zeile, GetResourceObject(14200)))
                WriteLineToWriter(sw, Zeile)
                WriteLineToWriter(sw, GetResourceObject(190254))
                Teil = CStr(MakeSpaces(18))
                Teil = CStr(GetResourceObject(190284))
                Zeile = Teil
                ' Activity numbers 1 to _activityCount are formatted with the same format resource
                ' used for every numeric value in this file; the first number gets its own lead-in
                ' fragment and each later one a different separator.
                Zeile = CStr(ConcatThree(Zeile, GetResourceObject(190302), FormatValue(1, GetResourceObject(2254))))
                For zae = 2 To _activityCount
                    Zeile = CStr(ConcatThree(Zeile, GetResourceObject(186926), FormatValue(zae, GetResourceObject(2254))))
                Next zae
                Zeile = CStr(ConcatStrings(Zeile, GetResourceObject(14200)))
                WriteLineToWriter(sw, Zeile)
                WriteLineToWriter(sw, GetResourceObject(190316))
                Teil = CStr(MakeSpaces(18))
                Teil = CStr(GetResourceObject(190348))
                ' Only the first row's label is written here, and the next block writes only the
                ' last row's label, sf(RowCount).
                Zeile = CStr(ConcatStrings(Teil, sf(1)))
                Zeile = CStr(ConcatStrings(Zeile, GetResourceObject(6976)))
                WriteLineToWriter(sw, Zeile)
                WriteLineToWriter(sw, GetResourceObject(190370))
                Teil = CStr(MakeSpaces(18))
                Teil = CStr(GetResourceObject(190400))
                Zeile = CStr(ConcatStrings(Teil, sf(RowCount)))
                Zeile = CStr(ConcatStrings(Zeile, GetResourceObject(6976)))
                WriteLineToWriter(sw, Zeile)
                WriteLineToWriter(sw, GetResourceObject(190420))
                WriteLineToWriter(sw, GetResourceObject(190482))

                '-> Verknüpfungen
                For zae = 1 To RowCount
                    Teil = CStr(MakeSpaces(18))
                    Teil = CStr(GetResourceObject(59334))
                    Zeile = Teil
                    ' The entry Durations(zae) is used as the number of link entries read for row
                    ' zae. When it is zero or negative, no lookup happens and the line holds only
                    ' the prefix and the closing fragment, just like the Else branch.
                    If DirectCast(Geometry.UiDefaults.Durations, Integer())(zae) > 0 Then
                        For spalte = 1 To DirectCast(Geometry.UiDefaults.Durations, Integer())(zae)
                            If spalte = 1 Then
                                ' The index returned by GetLinkIndex selects a label from sf, so
                                ' it must lie within sf's bounds; index 0 or an unfilled slot
                                ' yields an empty label.
                                ersterIndex = GetLinkIndex(Geometry.UiDefaults.PredecessorTable, zae, spalte)
                                Teil = sf(ersterIndex)
                                ' Each entry goes through PadStringLeft with width 6; for the
                                ' second and later entries the separator is joined to the label
                                ' before padding, so the separator counts toward those six
                                ' characters.
                                Zeile = CStr(ConcatStrings(Zeile, PadStringLeft(Teil, 6)))
                            Else
                                weitererIndex = GetLinkIndex(Geometry.UiDefaults.PredecessorTable, zae, spalte)
                                Teil = CStr(ConcatStrings(GetResourceObject(7648), sf(weitererIndex)))
                                Zeile = CStr(ConcatStrings(Zeile, PadStringLeft(Teil, 6)))
                            End If
                        Next spalte
                        Zeile = CStr(ConcatStrings(Zeile, GetResourceObject(59340)))
                        WriteLineToWriter(sw, Zeile)
                    Else
                        Zeile = CStr(ConcatStrings(Zeile, GetResourceObject(59340)))
                        WriteLineToWriter(sw, Zeile)
                    End If
                Next zae
                WriteLineToWriter(sw, GetResourceObject(14234))
                WriteLineToWriter(sw, GetResourceObject(190500))

                '-> Früheste Endzeitpunkte
                Teil = CStr(MakeSpaces(18))
                Teil = CStr(GetResourceObject(190572))
                Zeile = Teil
                ' The first finish value is written without a separator and each later one gets
                ' the separator fragment first; the latest-finish and factor lines below follow
                ' the same pattern with the same separator.
                For zae = 1 To RowCount
                    If zae = 1 Then
                        Teil = CStr(FormatValue(_earliestFinishes(zae), GetResourceObject(2254)))
                        Zeile = CStr(ConcatStrings(Zeile, Teil))
                    Else
                        Teil = CStr(ConcatStrings(GetResourceObject(190588), FormatValue(_earliestFinishes(zae), GetResourceObject(2254))))
                        Zeile = CStr(ConcatStrings(Zeile, Teil))
                    End If
                Next zae
                Zeile = CStr(ConcatStrings(Zeile, GetResourceObject(14234)))
                WriteLineToWriter(sw, Zeile)
                WriteLineToWriter(sw, GetResourceObject(190598))

                '-> Späteste Endzeitpunkte
                Teil = CStr(MakeSpaces(18))
                Teil = CStr(GetResourceObject(190672))
                Zeile = Teil
                For zae = 1 To RowCount
                    If zae = 1 Then
                        Teil = CStr(FormatValue(_latestFinishes(zae), GetResourceObject(2254)))
                        Zeile = CStr(ConcatStrings(Zeile, Teil))
                    Else
                        Teil = CStr(ConcatStrings(GetResourceObject(190588), FormatValue(_latestFinishes(zae), GetResourceObject(2254))))
                        Zeile = CStr(ConcatStrings(Zeile, Teil))
                    End If
                Next zae
                Zeile = CStr(ConcatStrings(Zeile, GetResourceObject(14234)))
                WriteLineToWriter(sw, Zeile)
                WriteLineToWriter(sw, GetResourceObject(190688))

                '-> Faktoren
                Zeile = CStr(GetResourceObject(14326))
                For zae = 1 To RowCount
                    If zae = 1 Then
                        ' Factors must be a Single array here and again in the second file's
                        ' maximum search; any other element type makes the DirectCast throw.
                        Zeile = CStr(ConcatStrings(Zeile, FormatValue(DirectCast(Geometry.UiDefaults.Factors, Single())(zae), GetResourceObject(2254))))
                    Else
                        Zeile = CStr(ConcatThree(Zeile, GetResourceObject(190588), FormatValue(DirectCast(Geometry.UiDefaults.Factors, Single())(zae), GetResourceObject(2254))))
                    End If
                Next zae
                Zeile = CStr(ConcatStrings(Zeile, GetResourceObject(14234)))
                WriteLineToWriter(sw, Zeile)
                WriteLineToWriter(sw, GetResourceObject(190726))

                '-> Rohwerte
                Zeile = CStr(GetResourceObject(184774))
                WriteLineToWriter(sw, Zeile)
                ' Raw values go one per line, and the closing fragment depends on position. The
                ' last row gets a different ending from all earlier rows, so the list stays
                ' correctly terminated for any RowCount.
                For zae = 1 To RowCount
                    Zeile = CStr(GetResourceObject(14340))
                    Zeile = CStr(ConcatStrings(Zeile, RawValues(zae).ToString()))
                    If zae >= RowCount Then
                        Zeile = CStr(ConcatStrings(Zeile, GetResourceObject(14346)))
                    Else
                        Zeile = CStr(ConcatStrings(Zeile, GetResourceObject(16906)))
                    End If
                    WriteLineToWriter(sw, Zeile)
                Next zae
                Zeile = CStr(GetResourceObject(14234))
                WriteLineToWriter(sw, Zeile)
                WriteLineToWriter(sw, GetResourceObject(190772))

                '-> Füllgrade
                For zae = 1 To _activityCount
                    If zae = 1 Then
                        Zeile = CStr(ConcatStrings(GetResourceObject(184716), FormatValue(FillRatios(zae), GetResourceObject(2254))))
                    Else
                        Zeile = CStr(ConcatThree(Zeile, GetResourceObject(190588), FormatValue(FillRatios(zae), GetResourceObject(2254))))
                    End If
                Next zae
                Zeile = CStr(ConcatStrings(Zeile, GetResourceObject(14234)))
                WriteLineToWriter(sw, Zeile)
                WriteLineToWriter(sw, GetResourceObject(190836))

                '-> Matrix
                Zeile = CStr(GetResourceObject(190878))
                WriteLineToWriter(sw, Zeile)
                ' The matrix is written as RowCount lines of RowCount values. _gridValues is read
                ' as (row, column), so each output line is one row of the array, and the last line
                ' again takes the distinct closing fragment.
                For zae = 1 To RowCount
                    Zeile = CStr(GetResourceObject(14340))
                    For spalte = 1 To RowCount
                        If spalte = 1 Then
                            ' The first column starts the line anew from the row prefix, so each
                            ' line starts with the row prefix however the loop began.
                            Zeile = CStr(ConcatStrings(GetResourceObject(14340), _gridValues(zae, spalte).ToString()))
                        Else
                            Zeile = CStr(ConcatThree(Zeile, GetResourceObject(7648), _gridValues(zae, spalte).ToString()))
                        End If
                    Next spalte
                    If zae >= RowCount Then
                        Zeile = CStr(ConcatStrings(Zeile, GetResourceObject(14346)))
                    Else
                        Zeile = CStr(ConcatStrings(Zeile, GetResourceObject(16906)))
                    End If
                    WriteLineToWriter(sw, Zeile)
                Next zae
                Zeile = CStr(GetResourceObject(14234))
                WriteLineToWriter(sw, Zeile)
                ' The writer is closed before the second file is opened, so the first file is
                ' complete on disk before the next one starts.
                CloseStreamWriter(sw)
            End Using

            '-> Zweite Datei schreiben
            Dateipfad = CStr(ConcatStrings(DateiName, GetResourceObject(10876)))
            ' Starting at -1 lets any factor above -1 replace the initial value on the first
            ' comparison.
            maxwertbc = -1
            For zae = 1 To RowCount
                ' Each factor is compared with the already rounded running maximum, and CInt
                ' rounds to the nearest integer with ties going to the even value. For factors
                ' 2.4, 3.6 and 1.0 the value goes from -1 to 2, then to 4, and stays 4.
                If DirectCast(Geometry.UiDefaults.Factors, Single())(zae) > maxwertbc Then
                    maxwertbc = CInt(DirectCast(Geometry.UiDefaults.Factors, Single())(zae))
                End If
            Next zae
            ' The latest finish of the last row is added to that maximum; with the example above
            ' and a latest finish of 10 the result is 14.
            maxwertbc = CInt(maxwertbc + _latestFinishes(RowCount))
            FormatValue(maxwertbc, GetResourceObject(2254))
            ' Nothing written into this file comes from the schedule arrays; every line is a fixed
            ' resource entry or an empty string, which gives a blank line.
            Using veb As StreamWriter = DirectCast(CreateTextFile(Dateipfad), StreamWriter)
                WriteLineToWriter(veb, GetResourceObject(190896))
                WriteLineToWriter(veb, GetResourceObject(191022))
                WriteLineToWriter(veb, GetResourceObject(191118))
                WriteLineToWriter(veb, GetResourceObject(191156))
                WriteLineToWriter(veb, GetResourceObject(191252))
                WriteLineToWriter(veb, GetResourceObject(191292))
                WriteLineToWriter(veb, GetResourceObject(191392))
                WriteLineToWriter(veb, GetResourceObject(191492))
                WriteLineToWriter(veb, GetResourceObject(191588))
                WriteLineToWriter(veb, GetResourceObject(191688))
                WriteLineToWriter(veb, GetResourceObject(191782))
                WriteLineToWriter(veb, GetResourceObject(191902))
                WriteLineToWriter(veb, GetResourceObject(192042))
                WriteLineToWriter(veb, GetResourceObject(192184))
                WriteLineToWriter(veb, GetResourceObject(192298))
                WriteLineToWriter(veb, GetResourceObject(192436))
                WriteLineToWriter(veb, GetResourceObject(192542))
                WriteLineToWriter(veb, GetResourceObject(192674))
                WriteLineToWriter(veb, GetResourceObject(192800))
                WriteLineToWriter(veb, GetResourceObject(192954))
                WriteLineToWriter(veb, GetResourceObject(193106))
                WriteLineToWriter(veb, GetResourceObject(2248))
                WriteLineToWriter(veb, GetResourceObject(193150))
                WriteLineToWriter(veb, GetResourceObject(59334))
                WriteLineToWriter(veb, GetResourceObject(193174))
                WriteLineToWriter(veb, GetResourceObject(193210))
                WriteLineToWriter(veb, GetResourceObject(193244))
                ' The empty strings separate the resource blocks with blank lines; their positions
                ' are part of the file's layout.
                WriteLineToWriter(veb, "")
                WriteLineToWriter(veb, GetResourceObject(193324))
                WriteLineToWriter(veb, GetResourceObject(193434))
                WriteLineToWriter(veb, GetResourceObject(193462))
                WriteLineToWriter(veb, "")
                WriteLineToWriter(veb, GetResourceObject(193660))
                WriteLineToWriter(veb, GetResourceObject(193720))
                WriteLineToWriter(veb, GetResourceObject(193758))
                WriteLineToWriter(veb, "")
                WriteLineToWriter(veb, "")
                WriteLineToWriter(veb, GetResourceObject(193174))
                WriteLineToWriter(veb, GetResourceObject(193926))
                WriteLineToWriter(veb, GetResourceObject(193958))
                WriteLineToWriter(veb, GetResourceObject(59340))
                WriteLineToWriter(veb, GetResourceObject(194084))
                WriteLineToWriter(veb, GetResourceObject(194104))
                WriteLineToWriter(veb, GetResourceObject(194188))
                WriteLineToWriter(veb, GetResourceObject(194290))
                WriteLineToWriter(veb, GetResourceObject(194394))
                WriteLineToWriter(veb, GetResourceObject(194420))
                WriteLineToWriter(veb, GetResourceObject(194484))
                WriteLineToWriter(veb, GetResourceObject(194510))
                WriteLineToWriter(veb, GetResourceObject(194612))
                WriteLineToWriter(veb, GetResourceObject(59340))
                WriteLineToWriter(veb, GetResourceObject(194752))
                WriteLineToWriter(veb, GetResourceObject(59340))
                ' Closing here finishes the second file before the confirmation is shown, so the
                ' message appears only after both files are written.
                CloseStreamWriter(veb)
            End Using

            '-> Speicherung der Dateien melden
            ShowMessage(JoinStrings(New String() {CStr(GetResourceObject(16264)), DateiName, CStr(GetResourceObject(14000)), DateiName, CStr(GetResourceObject(14016))}), MsgBoxStyle.OkOnly, GetFormText(Me))
        End Sub
    End Class
End Namespace
