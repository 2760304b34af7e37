' Exports the form's label lists, per-item numbers and a two-dimensional cell table as a text file
' at a location the user picks. It shows a save dialog and takes the folder and bare file name
' from the chosen path. It then writes line after line, mixing fixed text looked up by resource
' number with data read from the form's arrays. The arrays are walked from index 1: _labels,
' ColumnValues and ColumnWidths2 up to BaseOffset, and _columnLabels and ColumnIndices up to
' ItemCount. _cellValues is read by label index and then column index, so its bounds must cover
' both counts.
Namespace PMT
Partial Public Class MainForm4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes nothing unless the dialog returns OK with a non-empty file name. The output file is
    ''' named from the chosen path, but its suffix and inner separator come from resource text.
    ''' </summary>
    Public Sub GAMSModellSchreiben(ByVal Version As String)

        Dim index As Integer
        Dim arbeitsverzeichnis As String
        Dim modellname As String
        Dim asav As SaveFileDialog
        Dim sw2 As System.IO.StreamWriter
        Dim zelle As String

        ' The dialog's extension, filter, title and starting file name all come from resource
        ' text, so the dialog is fully set before it is shown.
        asav = GetSaveFileDialog(Me)
        SetDialogDefaultExt(asav, ResolveLocalizedText(7204))
        SetDialogFilter(asav, ResolveLocalizedText(7214))
        SetDialogTitle(asav, ResolveLocalizedText(7266))
        SetFileDialogFileName(asav, ResolveLocalizedText(54004))
        SetFileDialogFileName(asav, ConcatStrings(GetFolderPath(Environment.SpecialFolder.Personal), ResolveLocalizedText(268858)))

        If ShowDialogWithOwner(asav, Me) = DialogResult.OK Then

            If GetStringLength(GetDialogFileName(asav)) <> 0 Then

                ' The chosen name is split into a folder and a bare name. For "C:\Work\plan.xyz"
                ' this gives "C:\Work" and "plan".
                modellname = GetFileNameWithoutExtension(GetDialogFileName(asav))
                arbeitsverzeichnis = GetDirectoryPath(GetDialogFileName(asav))

                ' The path is the folder, resource text 7380, the bare name, then resource text
                ' 7386. The user's own extension is dropped. The writer is opened before the Try,
                ' so if opening fails there is nothing to dispose.
                sw2 = CreateTextFile(ConcatStrings(ConcatThreeStrings(arbeitsverzeichnis, ResolveLocalizedText(7380), modellname), ResolveLocalizedText(7386)))

                Try
                    Dim zeile As String = ResolveLocalizedText(268916)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(7566)
                    WriteLineToWriter(sw2, zeile)

                    ' Builds one line listing every label: opening text, then the labels joined by
                    ' separator 7648, then closing text 7656. The index<=1 test keeps a separator
                    ' from coming before the first item. For labels A, B, C this gives
                    ' opening+"A"+sep+"B"+sep+"C"+closing. With BaseOffset 0 only the opening and
                    ' closing texts are written.
                    zeile = ResolveLocalizedText(269008)
                    For index = 1 To BaseOffset
                        If index <= 1 Then
                            zeile = ConcatStrings(zeile, _labels(index))
                        Else
                            zeile = ConcatThreeStrings(zeile, ResolveLocalizedText(7648), _labels(index))
                        End If
                    Next
                    zeile = ConcatStrings(zeile, ResolveLocalizedText(7656))
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(269088)
                    ' Same join for the column labels up to ItemCount, but the closing text here
                    ' is 7748, not 7656.
                    For index = 1 To ItemCount
                        If index <= 1 Then
                            zeile = ConcatStrings(zeile, _columnLabels(index))
                        Else
                            zeile = ConcatThreeStrings(zeile, ResolveLocalizedText(7648), _columnLabels(index))
                        End If
                    Next
                    zeile = ConcatStrings(zeile, ResolveLocalizedText(7748))
                    WriteLineToWriter(sw2, zeile)

                    ' Three fixed lines come before the first name/value block. The last is 7656,
                    ' the same text used as a delimiter around each block below.
                    zeile = ResolveLocalizedText(7756)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(269176)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(7656)
                    WriteLineToWriter(sw2, zeile)

                    ' Writes one line per column: its label, text 7834, then its ColumnIndices
                    ' value.
                    For index = 1 To ItemCount
                        zeile = ConcatThreeStrings(_columnLabels(index), ResolveLocalizedText(7834), ColumnIndices(index).ToString())
                        WriteLineToWriter(sw2, zeile)
                    Next

                    zeile = ResolveLocalizedText(7656)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(269228)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(7656)
                    WriteLineToWriter(sw2, zeile)

                    ' The same name/value layout per label, with ColumnValues as the value. The
                    ' block is framed by text 7656 on both sides.
                    For index = 1 To BaseOffset
                        zeile = ConcatThreeStrings(CopyString(_labels(index)), ResolveLocalizedText(7834), ColumnValues(index).ToString())
                        WriteLineToWriter(sw2, zeile)
                    Next

                    zeile = ResolveLocalizedText(7656)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(269284)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(7656)
                    WriteLineToWriter(sw2, zeile)

                    ' A third block pairs each label with its ColumnWidths2 entry. It ends with
                    ' text 7748 rather than 7656.
                    For index = 1 To BaseOffset
                        zeile = ConcatThreeStrings(CopyString(_labels(index)), ResolveLocalizedText(7834), ColumnWidths2(index).ToString())
                        WriteLineToWriter(sw2, zeile)
                    Next

                    zeile = ResolveLocalizedText(7748)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(269346)
                    WriteLineToWriter(sw2, zeile)

                    ' The table's header row starts with eight spaces so the column labels sit
                    ' over the data cells and clear the row-label column. Each column label is
                    ' padded by PadLeftText to 8. The loop runs on the field _columnIndex3, not a
                    ' local, so that field is left at ItemCount+1 afterwards.
                    zelle = SpaceString(8)
                    zeile = SpaceString(8)
                    For _columnIndex3 = 1 To ItemCount
                        zelle = _columnLabels(_columnIndex3)
                        zelle = PadLeftText(zelle, 8)
                        zeile = ConcatStrings(zeile, zelle)
                    Next
                    WriteLineToWriter(sw2, zeile)

                    ' One row per label: the label padded to 8, then every _cellValues(index,
                    ' column) padded to 8. With two columns a row is 24 characters before any
                    ' wider values.
                    For index = 1 To BaseOffset
                        zelle = _labels(index)
                        zelle = PadLeftText(zelle, 8)
                        zeile = zelle
                        For _columnIndex3 = 1 To ItemCount
                            zelle = _cellValues(index, _columnIndex3).ToString()
                            zelle = PadLeftText(zelle, 8)
                            zeile = ConcatStrings(zeile, zelle)
                        Next
                        WriteLineToWriter(sw2, zeile)
                    Next

                    ' From here on the lines are fixed resource text and empty strings only. None
                    ' of this part depends on the form's data, so its content and order change
                    ' only through the resource entries.
                    zeile = ResolveLocalizedText(6976)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(8266)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(269426)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(269490)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ""
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(269578)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ""
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(8524)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(269622)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ""
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(8634)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(269734)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(269804)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(269866)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(269920)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ""
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(8972)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(270000)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ""
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(270136)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(270164)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ""
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(270252)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(270284)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ""
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(270354)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ""
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(9718)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ""
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(270438)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(9828)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(270510)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(270548)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(9942)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(270600)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(10140)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(10170)
                    WriteLineToWriter(sw2, zeile)

                    zeile = ResolveLocalizedText(10238)
                    WriteLineToWriter(sw2, zeile)

                    ' Text 10238 is written twice in a row, so the file ends with the same line
                    ' repeated.
                    zeile = ResolveLocalizedText(10238)
                    WriteLineToWriter(sw2, zeile)

                Finally
                    ' The writer is disposed in Finally, so the file is closed even when a write
                    ' throws partway. In that case the partly written file is left on disk.
                    If sw2 IsNot Nothing Then
                        DisposeObject(sw2)
                    End If
                End Try

            End If

        End If

    End Sub

End Class
End Namespace
