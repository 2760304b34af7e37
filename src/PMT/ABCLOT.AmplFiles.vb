' Exports the form's numeric data to three text files that share one base path chosen in a save
' dialog: a data file, a model file and a run file. The data file is built from _productCount,
' _columnCount, VectorC, Values, Thresholds, VectorB, WeightsC and _cellValues as fixed-width text
' rows padded with LSet and RSet. The model file is a fixed sequence of resource lines. The run
' file's lines depend on the Version argument. The files are written in the order data, model,
' run, and a message box then reports the path.
Namespace PMT
    Partial Public Class ABCLOT
        Inherits Form

        ''' <summary>
        ''' Version only decides which set of lines goes into the run file; the data and model files
        ''' do not depend on it. If the dialog is cancelled or returns an empty name, no file is
        ''' written. An I/O exception leaves the sub, and any file already written stays on disk.
        ''' </summary>
        Public Sub AMPLDateienSchreiben(ByVal Version As String)

            Dim i As Integer
            Dim sDatei, sEineZeile, sAbschnitt As String
            Dim j As Integer
            Dim sPfad, sName, sPfadMitName As String

            ' Every label, suffix, format string and row terminator below comes from
            ' LoadResourceString, so the exact file text is set by the resource table and not by
            ' this code.
            With SaveFileDialog
                .DefaultExt = ""
                .Filter = LoadResourceString(10512)
                .Title = LoadResourceString(10556)
                .FileName = LoadResourceString(7310)
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    If .FileName.Length <> 0 Then

                        ' The extension the user typed is dropped and only the base name is kept.
                        ' The three output files therefore differ only by the suffix appended to
                        ' sPfadMitName.
                        sName = System.IO.Path.GetFileNameWithoutExtension(.FileName)
                        sPfad = System.IO.Path.GetDirectoryName(.FileName)
                        System.IO.Path.GetFileNameWithoutExtension(.FileName)
                        ' The resource string goes between the directory and the base name.
                        ' sPfadMitName is the common prefix for all three files and for the
                        ' message at the end.
                        sPfadMitName = sPfad & LoadResourceString(7380) & sName

                        sDatei = sPfadMitName & LoadResourceString(10600)

                        ' The StreamWriter(path) constructor overwrites an existing file rather
                        ' than appending to it, so repeating the export with the same name
                        ' replaces the earlier data.
                        Using swDaten As New System.IO.StreamWriter(sDatei)

                            sEineZeile = LoadResourceString(10612)
                            swDaten.WriteLine(sEineZeile)

                            sAbschnitt = Space(18)
                            ' Each data row starts with a label that LSet pads, or truncates, to
                            ' exactly 18 characters, so the values always begin in column 19.
                            sAbschnitt = LSet(LoadResourceString(10636), 18)
                            sEineZeile = sAbschnitt
                            ' This row lists the product indices from 1 to _productCount, each
                            ' preceded by the same separator resource. When _productCount is 0,
                            ' the row holds only the label and the terminator.
                            For i = 1 To _productCount
                                sEineZeile = sEineZeile & LoadResourceString(10664) & Format(i, LoadResourceString(2254))
                            Next
                            sEineZeile = sEineZeile & LoadResourceString(6976)
                            swDaten.WriteLine(sEineZeile)

                            sAbschnitt = Space(18)
                            sAbschnitt = LSet(LoadResourceString(10672), 18)
                            sEineZeile = sAbschnitt
                            ' This row carries the single count _columnCount, in the same
                            ' separator-plus-number form as the index row above.
                            sEineZeile = sEineZeile & LoadResourceString(10664) & Format(_columnCount, LoadResourceString(2254))
                            sEineZeile = sEineZeile & LoadResourceString(6976)
                            swDaten.WriteLine(sEineZeile)

                            sAbschnitt = Space(18)
                            ' Each product gets a pair made of its index, right-aligned in 3
                            ' characters, and a constant 0 right-aligned in 8. For example, i = 2
                            ' adds "  2" followed by seven spaces and "0", assuming the 2254
                            ' format renders them plainly.
                            sAbschnitt = LSet(LoadResourceString(10696), 18)
                            sEineZeile = sAbschnitt
                            For i = 1 To _productCount
                                sAbschnitt = Space(3)
                                sAbschnitt = Format(i, LoadResourceString(2254))
                                sEineZeile = sEineZeile & RSet(sAbschnitt, 3)
                                sAbschnitt = Space(8)
                                sAbschnitt = Format(0, LoadResourceString(2254))
                                sEineZeile = sEineZeile & RSet(sAbschnitt, 8)
                            Next
                            sEineZeile = sEineZeile & LoadResourceString(6976)
                            swDaten.WriteLine(sEineZeile)

                            sAbschnitt = Space(18)
                            sAbschnitt = LSet(LoadResourceString(10722), 18)
                            sEineZeile = sAbschnitt
                            For i = 1 To _columnCount
                                sAbschnitt = Space(3)
                                sAbschnitt = Format(i, LoadResourceString(2254))
                                sEineZeile = sEineZeile & RSet(sAbschnitt, 3)
                                sAbschnitt = Space(8)
                                ' Same pair layout as the row above, but indexed over the columns
                                ' from 1 to _columnCount, with VectorC(i) as the value. VectorC is
                                ' read from index 1, so element 0 is never written.
                                sAbschnitt = Format(VectorC(i), LoadResourceString(2254))
                                sEineZeile = sEineZeile & RSet(sAbschnitt, 8)
                            Next
                            sEineZeile = sEineZeile & LoadResourceString(6976)
                            swDaten.WriteLine(sEineZeile)

                            sAbschnitt = Space(18)
                            sAbschnitt = LSet(LoadResourceString(10746), 18)
                            sEineZeile = sAbschnitt
                            For i = 1 To _productCount
                                sAbschnitt = Space(3)
                                sAbschnitt = RSet(Format(i, LoadResourceString(2254)), 3)
                                sEineZeile = sEineZeile & sAbschnitt
                                sAbschnitt = Space(8)
                                ' Numeric values use the Helpers.FlexGridHelpers.Culture culture
                                ' rather than the thread's current one, so the decimal separator
                                ' follows that setting. RSet keeps only the leftmost 8 characters
                                ' of a longer rendering.
                                sAbschnitt = Values(i).ToString(LoadResourceString(2440), Helpers.FlexGridHelpers.Culture)
                                sAbschnitt = RSet(sAbschnitt, 8)
                                sEineZeile = sEineZeile & sAbschnitt
                            Next
                            sEineZeile = sEineZeile & LoadResourceString(6976)
                            swDaten.WriteLine(sEineZeile)

                            sAbschnitt = Space(18)
                            sAbschnitt = LSet(LoadResourceString(10770), 18)
                            sEineZeile = sAbschnitt
                            For i = 1 To _productCount
                                sAbschnitt = Space(3)
                                sAbschnitt = RSet(Format(i, LoadResourceString(2254)), 3)
                                sEineZeile = sEineZeile & sAbschnitt
                                ' Thresholds use the same 3+8 index/value layout as Values.
                                sAbschnitt = Thresholds(i).ToString(LoadResourceString(2440), Helpers.FlexGridHelpers.Culture)
                                sAbschnitt = RSet(sAbschnitt, 8)
                                sEineZeile = sEineZeile & sAbschnitt
                            Next
                            sEineZeile = sEineZeile & LoadResourceString(6976)
                            swDaten.WriteLine(sEineZeile)

                            sAbschnitt = Space(18)
                            sAbschnitt = LSet(LoadResourceString(10794), 18)
                            sEineZeile = sAbschnitt
                            For i = 1 To _productCount
                                sAbschnitt = Space(3)
                                sAbschnitt = RSet(Format(i, LoadResourceString(2254)), 3)
                                sEineZeile = sEineZeile & sAbschnitt
                                sAbschnitt = VectorB(i).ToString(LoadResourceString(2440), Helpers.FlexGridHelpers.Culture)
                                ' The value field narrows to 6 characters here and for WeightsC. A
                                ' rendering longer than 6 characters keeps only its first 6.
                                sAbschnitt = RSet(sAbschnitt, 6)
                                sEineZeile = sEineZeile & sAbschnitt
                            Next
                            sEineZeile = sEineZeile & LoadResourceString(6976)
                            swDaten.WriteLine(sEineZeile)

                            sAbschnitt = Space(18)
                            sAbschnitt = LSet(LoadResourceString(10820), 18)
                            sEineZeile = sAbschnitt
                            For i = 1 To _productCount
                                sAbschnitt = Space(3)
                                sAbschnitt = RSet(Format(i, LoadResourceString(2254)), 3)
                                sEineZeile = sEineZeile & sAbschnitt
                                sAbschnitt = WeightsC(i).ToString(LoadResourceString(2440), Helpers.FlexGridHelpers.Culture)
                                sAbschnitt = RSet(sAbschnitt, 6)
                                sEineZeile = sEineZeile & sAbschnitt
                            Next
                            sEineZeile = sEineZeile & LoadResourceString(6976)
                            swDaten.WriteLine(sEineZeile)

                            sAbschnitt = Space(18)
                            ' This header row for the matrix lists the column numbers, each
                            ' right-aligned in 7 characters. It ends with its own terminator
                            ' resource (10868) instead of 6976.
                            sAbschnitt = LSet(LoadResourceString(10846), 18)
                            sEineZeile = sAbschnitt
                            sAbschnitt = Space(7)
                            For i = 1 To _columnCount
                                sAbschnitt = RSet(Format(i, LoadResourceString(2254)), 7)
                                sEineZeile = sEineZeile & sAbschnitt
                            Next
                            sEineZeile = sEineZeile & LoadResourceString(10868)
                            swDaten.WriteLine(sEineZeile)

                            ' Writes one line per product: its index right-aligned in the
                            ' 18-character label field, then _cellValues(i, j) for each column in
                            ' 6-character fields. The matrix lines add no terminator; the whole
                            ' block is closed by the line written after the loop.
                            For i = 1 To _productCount
                                sAbschnitt = Space(18)
                                sAbschnitt = RSet(Format(i, LoadResourceString(2254)), 18)
                                sEineZeile = sAbschnitt
                                For j = 1 To _columnCount
                                    ' With _columnCount = 3, each line is 18 + 3 × 6 = 36
                                    ' characters, provided that no value renders longer than 6.
                                    sAbschnitt = _cellValues(i, j).ToString(LoadResourceString(2440), Helpers.FlexGridHelpers.Culture)
                                    sAbschnitt = RSet(sAbschnitt, 6)
                                    sEineZeile = sEineZeile & sAbschnitt
                                Next
                                swDaten.WriteLine(sEineZeile)
                            Next

                            ' sEineZeile now holds only the terminator resource. It keeps that
                            ' value until the model file reuses it at the end.
                            sEineZeile = LoadResourceString(6976)
                            swDaten.WriteLine(sEineZeile)
                            swDaten.Close()

                        End Using

                        ' The model file goes next to the data file with its own suffix. Its
                        ' content is independent of the form's data.
                        sDatei = sPfadMitName & LoadResourceString(10876)

                        Using swModell As New System.IO.StreamWriter(sDatei)

                            ' These lines are written verbatim, in this order, from consecutive
                            ' resource entries. Changing the model means editing the resource
                            ' table.
                            swModell.WriteLine(LoadResourceString(10888))
                            swModell.WriteLine(LoadResourceString(2248))
                            swModell.WriteLine(LoadResourceString(10984))
                            swModell.WriteLine(LoadResourceString(11098))
                            swModell.WriteLine(LoadResourceString(11232))
                            swModell.WriteLine(LoadResourceString(11388))
                            swModell.WriteLine(LoadResourceString(11554))
                            swModell.WriteLine(LoadResourceString(11658))
                            swModell.WriteLine(LoadResourceString(11766))
                            swModell.WriteLine(LoadResourceString(11888))
                            swModell.WriteLine(LoadResourceString(11984))
                            swModell.WriteLine(LoadResourceString(12136))
                            swModell.WriteLine(LoadResourceString(12284))
                            swModell.WriteLine(LoadResourceString(12384))
                            swModell.WriteLine(LoadResourceString(12498))
                            swModell.WriteLine(LoadResourceString(12520))
                            swModell.WriteLine(LoadResourceString(12556))
                            swModell.WriteLine(LoadResourceString(12654))
                            swModell.WriteLine(LoadResourceString(12758))
                            swModell.WriteLine(LoadResourceString(12854))
                            swModell.WriteLine(LoadResourceString(12938))
                            swModell.WriteLine(LoadResourceString(13018))
                            swModell.WriteLine(LoadResourceString(13058))
                            swModell.WriteLine(LoadResourceString(13130))
                            swModell.WriteLine(LoadResourceString(13266))
                            swModell.WriteLine(LoadResourceString(13354))
                            swModell.WriteLine(LoadResourceString(13424))
                            swModell.WriteLine(LoadResourceString(13470))
                            swModell.WriteLine(LoadResourceString(13558))
                            ' Writes sEineZeile, which still holds the 6976 terminator set before
                            ' the data file was closed. Moving or removing that assignment changes
                            ' this line too.
                            swModell.WriteLine(sEineZeile)
                            swModell.Close()

                        End Using

                        sDatei = sPfadMitName & LoadResourceString(13638)

                        ' File.CreateText also replaces an existing file of the same name.
                        Using swLauf As System.IO.StreamWriter = System.IO.File.CreateText(sDatei)

                            ' If Version contains the 7058 resource string, the longer run script
                            ' is written, and it embeds the base name sName (without directory) in
                            ' four lines. Any other Version value gets the three-line variant,
                            ' which does not mention the file name.
                            If Version.Contains(LoadResourceString(7058)) Then
                                swLauf.WriteLine(LoadResourceString(13650) & sName & LoadResourceString(13666))
                                swLauf.WriteLine(LoadResourceString(13680) & sName & LoadResourceString(13694))
                                swLauf.WriteLine(LoadResourceString(13708))
                                swLauf.WriteLine(LoadResourceString(13752))
                                swLauf.WriteLine(LoadResourceString(13800))
                                swLauf.WriteLine(LoadResourceString(13816) & sName & LoadResourceString(13840))
                                swLauf.WriteLine(LoadResourceString(13854) & sName & LoadResourceString(13840))
                                ' Entries 12556 and 12654 are also written into the model file, so
                                ' this run script repeats those two lines.
                                swLauf.WriteLine(LoadResourceString(12556))
                                swLauf.WriteLine(LoadResourceString(12654))
                            Else
                                swLauf.WriteLine(LoadResourceString(13800))
                                swLauf.WriteLine(LoadResourceString(13886))
                                swLauf.WriteLine(LoadResourceString(13910))
                            End If
                            swLauf.Close()

                        End Using

                        ' The message repeats sPfadMitName three times between fixed resource
                        ' texts; only the last occurrence is followed by a file suffix, the run
                        ' file's 13638. The dialog uses the form's caption as its title.
                        MsgBox(LoadResourceString(13942) & sPfadMitName & LoadResourceString(14000) & sPfadMitName _
                            & LoadResourceString(14016) & sPfadMitName & LoadResourceString(13638), MsgBoxStyle.OkOnly, Me.Text)

                    End If
                End If

            End With

        End Sub

    End Class
End Namespace
