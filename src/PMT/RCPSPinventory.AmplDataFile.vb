' Exports the current project to three text files picked through one save dialog, all in one
' folder with one base name and differing only in a resource-supplied suffix. The method first
' calls SEZBestimmen, then builds a table of activity labels that every later section reuses. The
' data file gets fixed-width rows: activity and resource lists, first and last activity, successor
' lists, three per-activity value rows, a resource-by-activity matrix and per-resource values. A
' parameter file, then a third file shaped by Version, follow, and a message box names the base
' path.
Imports System.IO

Namespace PMT
    Partial Public Class RCPSPinventory
        Inherits System.Windows.Forms.Form

        Public Sub DatDateiSchreiben(ByVal Version As String)
            Dim i, j As Integer
            Dim Zeile, Feld As String
            Dim fileName As String
            Dim DFile, DName, Basis As String
            Dim SFileDialog As SaveFileDialog
            Dim Spalte() As String
            Dim MaxFaktor As Integer
            Dim ModusText As String
            Dim Nachfolger As Integer

            ' Runs before the dialog opens, so it takes effect even when the user cancels the
            ' export.
            Call SEZBestimmen()

            ' Datei auswählen
            SFileDialog = SaveFileDialog1
            SFileDialog.DefaultExt = GetResourceByIndex(7204)
            SFileDialog.Filter = GetResourceByIndex(64466)
            SFileDialog.Title = GetResourceByIndex(10556)
            SFileDialog.FileName = GetResourceByIndex(194784)
            ' Any result other than OK, such as cancelling or closing the dialog, leaves before
            ' any file is created.
            If SFileDialog.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            ' An OK result with an empty name also exits, so nothing is written.
            If Len(SFileDialog.FileName) = 0 Then
                Exit Sub
            End If

            ' DFile is the bare name without folder or extension; it becomes part of Basis and is
            ' also written into the third file.
            DFile = Path.GetFileNameWithoutExtension(SFileDialog.FileName)

            ' Namen des Arbeitsverzeichnisses ermitteln
            DName = Path.GetDirectoryName(SFileDialog.FileName)

            ' Labels live at indexes 1 to _activityCount (at least 30), and index 0 stays unused.
            ' A successor number outside that range raises an index error partway through
            ' writing.
            ReDim Spalte(Math.Max(30, _activityCount))
            For i = 1 To _activityCount
                ' Every occurrence of the resource-33012 text is removed from each label, so the
                ' written names differ from the labels held in UiDefaults wherever that text
                ' appears.
                Spalte(i) = Replace(Geometry.UiDefaults.LabelTexts(i), GetResourceByIndex(33012), "")
            Next

            ' Each of the three files appends its own suffix to Basis, and File.CreateText
            ' replaces any existing file of that name.
            Basis = DName & GetResourceByIndex(7380) & DFile
            fileName = Basis & GetResourceByIndex(10600)

            ' Datendatei erzeugen und schreiben
            Using sw As StreamWriter = File.CreateText(fileName)
                Zeile = GetResourceByIndex(184322)
                sw.WriteLine(Zeile)
                sw.WriteLine(GetResourceByIndex(194798))

                Feld = Space(18)
                ' LSet pads the key text with spaces to 18 characters, or cuts it to 18, so each
                ' section keyword fills a column of equal width and the value follows directly.
                Feld = LSet(GetResourceByIndex(194838), 18)
                Zeile = Feld & _currentMode.ToString()
                Zeile = Zeile & GetResourceByIndex(6976)
                sw.WriteLine(Zeile)
                sw.WriteLine(GetResourceByIndex(194864))

                ' Anzahl der Vorgänge
                Feld = Space(18)
                Feld = LSet(GetResourceByIndex(194890), 18)
                Zeile = Feld
                For i = 1 To _activityCount
                    ' Each label is preceded by the same separator text; with no activities the
                    ' row holds only the key and the closing text.
                    Zeile = Zeile & GetResourceByIndex(7834) & Spalte(i)
                Next
                Zeile = Zeile & GetResourceByIndex(6976)
                sw.WriteLine(Zeile)
                sw.WriteLine(GetResourceByIndex(184462))

                ' Anzahl der Ressourcen
                Feld = Space(18)
                Feld = LSet(GetResourceByIndex(194912), 18)
                Zeile = Feld
                For i = 1 To _resourceCount
                    ' Resources have no labels of their own, so their names are built from a
                    ' prefix text and the number i, formatted with the integer pattern from
                    ' resource 2254 that is used throughout.
                    Zeile = Zeile & GetResourceByIndex(190302) & Format(i, GetResourceByIndex(2254))
                Next
                Zeile = Zeile & GetResourceByIndex(6976)
                sw.WriteLine(Zeile)
                sw.WriteLine(GetResourceByIndex(194936))

                Feld = Space(18)
                Feld = LSet(GetResourceByIndex(194966), 18)
                ' Only the first and last labels are written here; with zero activities both refer
                ' to index 0, which is never filled, and Nothing concatenates as an empty string.
                Zeile = Feld & Spalte(1)
                Zeile = Zeile & GetResourceByIndex(6976)
                sw.WriteLine(Zeile)
                sw.WriteLine(GetResourceByIndex(195002))

                Feld = Space(18)
                Feld = LSet(GetResourceByIndex(195030), 18)
                Zeile = Feld & Spalte(_activityCount)
                Zeile = Zeile & GetResourceByIndex(6976)
                sw.WriteLine(Zeile)
                sw.WriteLine(GetResourceByIndex(195064))

                ' Nachfolger je Vorgang
                For i = 1 To _activityCount
                    Feld = Space(18)
                    ' The key embeds the activity's own label between two texts and is then padded
                    ' or cut to 18 characters, so a long label can lose the closing text.
                    Feld = LSet(GetResourceByIndex(195124) & Spalte(i) & GetResourceByIndex(64990), 18)
                    Zeile = Feld
                    ' Durations(i) serves as the count of successor entries in row i of
                    ' PredecessorTable; an activity whose count is zero or less gets no row at
                    ' all.
                    If Geometry.UiDefaults.Durations(i) > 0 Then
                        For j = 1 To Geometry.UiDefaults.Durations(i)
                            Nachfolger = CInt(Geometry.UiDefaults.PredecessorTable(i, j))
                            Feld = Spalte(Nachfolger)
                            ' Each successor label is right-aligned in six characters; a label 12
                            ' becomes four spaces then 12, and a label longer than six is cut.
                            Zeile = Zeile & RSet(Feld, 6)
                        Next
                        Zeile = Zeile & GetResourceByIndex(6976)
                        sw.WriteLine(Zeile)
                    End If
                Next
                sw.WriteLine(GetResourceByIndex(195144))

                Feld = Space(18)
                Feld = LSet(GetResourceByIndex(195214), 18)
                Zeile = Feld
                For i = 1 To _activityCount
                    Feld = Space(3)
                    Feld = Spalte(i)
                    ' Each pair is the label right-aligned in six characters followed by the value
                    ' right-aligned in four; label 3 with a value formatted as 15 gives five
                    ' spaces, 3, two spaces, 15.
                    Zeile = Zeile & RSet(Feld, 6)
                    Feld = Space(8)
                    Feld = Format(_backupFinishTimes(i), GetResourceByIndex(2254))
                    Zeile = Zeile & RSet(Feld, 4)
                Next
                Zeile = Zeile & GetResourceByIndex(6976)
                sw.WriteLine(Zeile)
                sw.WriteLine(GetResourceByIndex(195242))

                Feld = Space(18)
                Feld = LSet(GetResourceByIndex(195314), 18)
                Zeile = Feld
                For i = 1 To _activityCount
                    Feld = Space(3)
                    Feld = Spalte(i)
                    Zeile = Zeile & RSet(Feld, 6)
                    Feld = Space(8)
                    Feld = Format(_floats(i), GetResourceByIndex(2254))
                    Zeile = Zeile & RSet(Feld, 4)
                Next
                Zeile = Zeile & GetResourceByIndex(6976)
                sw.WriteLine(Zeile)
                sw.WriteLine(GetResourceByIndex(195342))

                Feld = Space(18)
                Feld = LSet(GetResourceByIndex(195378), 18)
                Zeile = Feld
                For i = 1 To _activityCount
                    Feld = Space(3)
                    Feld = Spalte(i)
                    Zeile = Zeile & RSet(Feld, 6)
                    Feld = Space(8)
                    ' These are the same factor values that are scanned further down for
                    ' MaxFaktor.
                    Feld = Format(Geometry.UiDefaults.Factors(i), GetResourceByIndex(2254))
                    Zeile = Zeile & RSet(Feld, 4)
                Next
                Zeile = Zeile & GetResourceByIndex(6976)
                sw.WriteLine(Zeile)
                sw.WriteLine(GetResourceByIndex(184730))

                ' Ressourcenbedarf je Vorgang
                Feld = Space(18)
                Feld = LSet(GetResourceByIndex(195402), 18)
                Zeile = Feld
                For i = 1 To _activityCount
                    Feld = Spalte(i)
                    Zeile = Zeile & RSet(Feld, 6)
                Next
                ' This header row lists every label as a column heading and ends with its own text
                ' rather than the usual closing text.
                Zeile = Zeile & GetResourceByIndex(195428)
                sw.WriteLine(Zeile)

                For j = 1 To _resourceCount
                    Feld = Space(18)
                    ' Row keys are right-aligned in 18 characters, unlike the left-aligned keys
                    ' elsewhere, and each row holds one entry per activity from
                    ' _precedenceMatrix(i, j), where j is the resource number.
                    Feld = RSet(GetResourceByIndex(186940) & Format(j, GetResourceByIndex(2254)), 18)
                    Zeile = Feld
                    For i = 1 To _activityCount
                        Feld = _precedenceMatrix(i, j).ToString()
                        Zeile = Zeile & RSet(Feld, 6)
                    Next
                    ' Only the last resource row gets the closing text, so with zero resources the
                    ' matrix has a header and no terminator.
                    If j = _resourceCount Then
                        Zeile = Zeile & GetResourceByIndex(195442)
                    End If
                    sw.WriteLine(Zeile)
                Next
                sw.WriteLine(GetResourceByIndex(16712))

                ' Ressourcenverfügbarkeit
                Feld = Space(18)
                Feld = LSet(GetResourceByIndex(195454), 18)
                Zeile = Feld
                For i = 1 To _resourceCount
                    Feld = Space(3)
                    Feld = GetResourceByIndex(186940) & Format(i, GetResourceByIndex(2254))
                    Zeile = Zeile & RSet(Feld, 6)
                    Feld = Space(8)
                    ' For resource i the value is read from ActivityStarts(i), so ActivityStarts
                    ' needs at least _resourceCount entries starting at index 1.
                    Feld = Format(ActivityStarts(i), GetResourceByIndex(2254))
                    Zeile = Zeile & RSet(Feld, 4)
                Next
                Zeile = Zeile & GetResourceByIndex(6976)
                sw.WriteLine(Zeile)
                sw.Close()
            End Using

            fileName = Basis & GetResourceByIndex(10876)

            ' Starting at -1 means that with no activities MaxFaktor stays -1 and the mode text is
            ' one less than _currentMode.
            MaxFaktor = -1
            For i = 1 To _activityCount
                If Geometry.UiDefaults.Factors(i) > MaxFaktor Then
                    ' The comparison uses the raw factor, while the stored maximum is rounded by
                    ' CInt; factors 1, 3 and 2 give 3, and with mode 2 the text below is built
                    ' from 5.
                    MaxFaktor = CInt(Geometry.UiDefaults.Factors(i))
                End If
            Next
            ModusText = Format(_currentMode + MaxFaktor, GetResourceByIndex(2254))

            ' Parameterdatei schreiben
            Using srDat As StreamWriter = File.CreateText(fileName)
                ' All lines of this file are fixed resource texts except the one carrying
                ' ModusText.
                srDat.WriteLine(GetResourceByIndex(195478))
                srDat.WriteLine(GetResourceByIndex(195564))
                srDat.WriteLine(GetResourceByIndex(195664))
                srDat.WriteLine(GetResourceByIndex(195766))
                srDat.WriteLine(GetResourceByIndex(195890))
                srDat.WriteLine(GetResourceByIndex(196020))
                srDat.WriteLine(GetResourceByIndex(196148))
                srDat.WriteLine(GetResourceByIndex(196292))
                srDat.WriteLine(GetResourceByIndex(196438))
                srDat.WriteLine(GetResourceByIndex(196548))
                srDat.WriteLine(GetResourceByIndex(196684))
                srDat.WriteLine(GetResourceByIndex(196818))
                srDat.WriteLine(GetResourceByIndex(196960) & ModusText & GetResourceByIndex(196992))
                srDat.WriteLine(GetResourceByIndex(2248))
                srDat.WriteLine(GetResourceByIndex(12498))
                srDat.WriteLine(GetResourceByIndex(2248))
                srDat.WriteLine(GetResourceByIndex(197118))
                srDat.WriteLine(GetResourceByIndex(197162))
                srDat.WriteLine(GetResourceByIndex(197274))
                srDat.WriteLine(GetResourceByIndex(197350))
                srDat.WriteLine(GetResourceByIndex(197434))
                srDat.WriteLine(GetResourceByIndex(197558))
                srDat.WriteLine(GetResourceByIndex(197734))
                srDat.WriteLine(GetResourceByIndex(197838))
                srDat.Close()
            End Using

            fileName = Basis & GetResourceByIndex(13638)

            Using srSm As StreamWriter = File.CreateText(fileName)
                ' When Version contains the resource-7058 text, seven lines are written, four of
                ' them embedding DFile; otherwise three fixed lines are written, sharing only the
                ' resource-13800 line with the first branch.
                If Version.Contains(GetResourceByIndex(7058)) Then
                    srSm.WriteLine(GetResourceByIndex(13650) & DFile & GetResourceByIndex(13666))
                    srSm.WriteLine(GetResourceByIndex(13680) & DFile & GetResourceByIndex(13694))
                    srSm.WriteLine(GetResourceByIndex(13708))
                    srSm.WriteLine(GetResourceByIndex(13752))
                    srSm.WriteLine(GetResourceByIndex(13800))
                    srSm.WriteLine(GetResourceByIndex(197978) & DFile & GetResourceByIndex(13840))
                    srSm.WriteLine(GetResourceByIndex(13816) & DFile & GetResourceByIndex(13840))
                Else
                    srSm.WriteLine(GetResourceByIndex(13800))
                    srSm.WriteLine(GetResourceByIndex(198020))
                    srSm.WriteLine(GetResourceByIndex(13886))
                End If
                srSm.Close()
            End Using

            ' Reached only after all three files were written; an exception in any write leaves
            ' the earlier files in place and skips this message.
            MsgBox(GetResourceByIndex(13942) & Basis & GetResourceByIndex(14000) & Basis & GetResourceByIndex(14016) & Basis & GetResourceByIndex(13638), MsgBoxStyle.OkOnly, Me.Text)
        End Sub

    End Class
End Namespace
