' Exports the form's schedule data to a text file chosen through a save dialog, building every
' line from resource strings and from the row and activity arrays held on the form. The method
' runs top to bottom in one pass. It asks for a file name and opens a StreamWriter. It then writes
' framing lines, delimited lists of row labels and activity identifiers, predecessor pairs,
' per-row and per-activity value listings, a fixed-width matrix, and a closing block of constant
' lines. Row data is read at indices 1 to RowCount and activity data at 1 to _activityCount, so
' those arrays must be filled up to those bounds before the call.
Imports System.IO

Namespace PMT
    Partial Public Class GanttForm
        Inherits Form

        ''' <summary>
        ''' Works only from state already on the form and returns nothing; the file is the only
        ''' result. Cancelling the dialog or accepting an empty file name writes nothing. An
        ''' exception during writing propagates to the caller after the writer is closed.
        ''' </summary>
        Public Sub GAMSModellSchreiben(ByVal Version As String)

            Dim sZeile As String
            Dim sFeld As String
            Dim sVon As String
            Dim sNach As String
            Dim nZiel As Integer
            Dim dialog As SaveFileDialog
            Dim sw As StreamWriter

            Dim dateiname As String
            Dim pfad As String

            Dim i As Integer
            Dim j As Integer
            Dim k As Integer

            dialog = CType(GetSaveFileDialog(Me), SaveFileDialog)
            SetDialogOption(dialog, GetResourceObject(7204))
            dialog.Filter = CStr(GetResourceObject(7214))
            dialog.Title = CStr(GetResourceObject(7266))
            ' The default name is the documents folder path concatenated directly with a resource
            ' string, so any path separator must come from that resource.
            dialog.FileName = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & CStr(GetResourceObject(186592))
            If dialog.ShowDialog(Me) = DialogResult.OK Then
                If Len(dialog.FileName) = 0 Then
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            ' Only the base name and directory of the chosen file are kept. The output path is
            ' rebuilt from them with resource strings, so whatever extension the user typed is
            ' replaced.
            dateiname = Path.GetFileNameWithoutExtension(dialog.FileName)

            pfad = Path.GetDirectoryName(dialog.FileName)

            ' Opened before the Try, so a failure to create the file throws without reaching the
            ' Finally. Once it succeeds, the Finally disposes the writer, which flushes and closes
            ' the file even if a later write throws.
            sw = New StreamWriter(pfad & CStr(GetResourceObject(7380)) & dateiname & CStr(GetResourceObject(7386)))

            Try

                sZeile = CStr(GetResourceObject(186652))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(7566))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(186784))
                ' Joins labels 1..RowCount with resource 7648 placed only before items after the
                ' first. For RowCount 3 the line is prefix, L1, sep, L2, sep, L3, then the closing
                ' string. With RowCount 0 only the prefix and the closing string are written.
                For i = 1 To RowCount
                    If i <= 1 Then
                        sZeile &= Geometry.UiDefaults.LabelTexts(i)
                    Else
                        sZeile &= CStr(GetResourceObject(7648)) & Geometry.UiDefaults.LabelTexts(i)
                    End If
                Next
                sZeile &= CStr(GetResourceObject(7656))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(186854))
                ' Same join pattern for activities, but the first identifier starts with resource
                ' 186940 and later ones with 186926. Any separator between identifiers must
                ' therefore come from 186926. Each identifier ends with its 1-based number.
                For i = 1 To _activityCount
                    If i <= 1 Then
                        sZeile &= CStr(GetResourceObject(186940)) & i.ToString()
                    Else
                        sZeile &= CStr(GetResourceObject(186926)) & i.ToString()
                    End If
                Next
                sZeile &= CStr(GetResourceObject(7656))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(186950)) & _selectedIndex.ToString() & CStr(GetResourceObject(7656))
                sw.WriteLine(sZeile)

                ' Label 1 and label RowCount are each written on their own line, so these lines
                ' assume RowCount is at least 1.
                sZeile = CStr(GetResourceObject(187030)) & Geometry.UiDefaults.LabelTexts(1) & CStr(GetResourceObject(7656))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(187100)) & Geometry.UiDefaults.LabelTexts(RowCount) & CStr(GetResourceObject(7656))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(187170))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(7656))
                sw.WriteLine(sZeile)

                ' Row 1 is skipped. For every other row, Durations(i) is used as the count of
                ' entries in row i of PredecessorTable, and each entry is an index into
                ' LabelTexts. Example: Durations(3) = 2 with PredecessorTable(3,1) = 1 and (3,2) =
                ' 2 gives prefix, L3 link L1, sep, L3 link L2, with no separator after the last
                ' pair. A count of 0 writes the prefix alone.
                For i = 2 To RowCount
                    sVon = CStr(Geometry.UiDefaults.LabelTexts(i))
                    sZeile = CStr(GetResourceObject(62238))
                    For k = 1 To Geometry.UiDefaults.Durations(i)
                        nZiel = Geometry.UiDefaults.PredecessorTable(i, k)
                        sNach = CStr(Geometry.UiDefaults.LabelTexts(nZiel))
                        If k = Geometry.UiDefaults.Durations(i) Then
                            sZeile = sZeile & sVon & CStr(GetResourceObject(7844)) & sNach
                        Else
                            sZeile = sZeile & sVon & CStr(GetResourceObject(7844)) & sNach & CStr(GetResourceObject(5734))
                        End If
                    Next k
                    sw.WriteLine(sZeile)
                Next i

                sZeile = CStr(GetResourceObject(7748))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(7756))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(187234))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(7656))
                sw.WriteLine(sZeile)

                ' The three blocks from here share one layout: header line, opening line, one
                ' label–7834–value line per row, a closing line and a resource 2248 line. Only the
                ' value array differs: _values, then Weights, then Factors. Labels pass through
                ' StringToText here, unlike the raw labels in the lists above.
                For i = 1 To RowCount
                    sZeile = StringToText(Geometry.UiDefaults.LabelTexts(i)) & CStr(GetResourceObject(7834)) & _values(i).ToString()
                    sw.WriteLine(sZeile)
                Next

                sZeile = CStr(GetResourceObject(7656))
                sw.WriteLine(sZeile)
                sw.WriteLine(CStr(GetResourceObject(2248)))

                sZeile = CStr(GetResourceObject(187320))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(7656))
                sw.WriteLine(sZeile)

                For i = 1 To RowCount
                    sZeile = StringToText(Geometry.UiDefaults.LabelTexts(i)) & CStr(GetResourceObject(7834)) & Weights(i).ToString()
                    sw.WriteLine(sZeile)
                Next

                sZeile = CStr(GetResourceObject(7656))
                sw.WriteLine(sZeile)
                sw.WriteLine(CStr(GetResourceObject(2248)))

                sZeile = CStr(GetResourceObject(187402))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(7656))
                sw.WriteLine(sZeile)

                For i = 1 To RowCount
                    sZeile = StringToText(Geometry.UiDefaults.LabelTexts(i)) & CStr(GetResourceObject(7834)) & Geometry.UiDefaults.Factors(i).ToString()
                    sw.WriteLine(sZeile)
                Next

                sZeile = CStr(GetResourceObject(7656))
                sw.WriteLine(sZeile)
                sw.WriteLine(CStr(GetResourceObject(2248)))

                sZeile = CStr(GetResourceObject(187480))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(7656))
                sw.WriteLine(sZeile)

                ' Each activity is written with the same identifier form used for the first
                ' activity in the list at 64, paired with FillRatios(i).
                For i = 1 To _activityCount
                    sZeile = CStr(GetResourceObject(186940)) & i.ToString() & CStr(GetResourceObject(7834)) & FillRatios(i).ToString()
                    sw.WriteLine(sZeile)
                Next

                sZeile = CStr(GetResourceObject(7748))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(187564))
                sw.WriteLine(sZeile)

                sFeld = Space(8)
                ' The matrix header starts with an 8-character blank cell that lines up with the
                ' activity column below, followed by each label passed to PadLeftText with width
                ' 8.
                sZeile = Space(8)
                For j = 1 To RowCount
                    sFeld = StringToText(Geometry.UiDefaults.LabelTexts(j))
                    sFeld = PadLeftText(sFeld, 8)
                    sZeile &= sFeld
                Next j
                sw.WriteLine(sZeile)

                ' One matrix line is written per activity. Row j's cell holds RawValues(j) only
                ' where Levels(j) equals that activity number, otherwise placeholder 2254. With
                ' Levels = (1, 2), activity 1 shows RawValues(1) then the placeholder, and
                ' activity 2 shows the placeholder then RawValues(2). Each row's value therefore
                ' appears under at most one activity.
                For i = 1 To _activityCount
                    sFeld = CStr(GetResourceObject(186940)) & i.ToString()
                    sFeld = PadLeftText(sFeld, 8)
                    sZeile = sFeld
                    For j = 1 To RowCount
                        If Levels(j) = i Then
                            sFeld = RawValues(j).ToString()
                        Else
                            sFeld = CStr(GetResourceObject(2254))
                        End If
                        sFeld = PadLeftText(sFeld, 8)
                        sZeile &= sFeld
                    Next j
                    sw.WriteLine(sZeile)
                Next i

                ' From here to the end every line is a constant resource string or an empty line,
                ' so this tail's content depends only on the resources, not on form data.
                sZeile = CStr(GetResourceObject(6976))
                sw.WriteLine(sZeile)
                sw.WriteLine(CStr(GetResourceObject(2248)))

                sZeile = CStr(GetResourceObject(8266))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(187656))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(6976))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(8524))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(187734))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(6976))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(187832))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(187912))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(188030))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(188066))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(8634))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(188094))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(188170))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(188232))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(188296))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(6976))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(188384))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(188412))
                sw.WriteLine(sZeile)

                ' Empty strings write blank lines that separate the groups of constant lines.
                sZeile = ""
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(188526))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(188570))
                sw.WriteLine(sZeile)

                sZeile = ""
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(188652))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(188774))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(188954))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(189008))
                sw.WriteLine(sZeile)

                sZeile = ""
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(189222))
                sw.WriteLine(sZeile)

                sZeile = ""
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(9718))
                sw.WriteLine(sZeile)

                sZeile = ""
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(189364))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(189438))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(9942))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(189492))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(10140))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(10170))
                sw.WriteLine(sZeile)

                sZeile = CStr(GetResourceObject(10238))
                sw.WriteLine(sZeile)
            Finally
                If sw IsNot Nothing Then
                    sw.Dispose()
                End If
            End Try

        End Sub

    End Class
End Namespace
