' Reads a text result file of row-to-column assignments into a matrix and packs its used columns
' to the left. For each column it works out what remains of _threshold2 after subtracting the
' factors of its assigned rows, then lists each group with its labels as a colored row in list2.
' The reader fills ColorIndices, Thresholds and ThresholdIndex before calling LastBild and bild3.
' A separate routine shows or hides the optimization menu entries from four UiDefaults flags, and
' two handlers write the AMPL file.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Geometry
Imports Localization

Namespace PMT
    Partial Public Class flabgl
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Prepares the grid with its caption and header row before the file is read.
        ''' </summary>
        Private Sub OnReadGamsResultsClick(sender As Object, e As EventArgs) Handles GAMSResultEinlesenToolStripMenuItem2.Click
            ResetGrid(CStr(SharedState.GridCaption))
            list2.AddItem(SharedState.ResultHeader & "")
            GAMSErgebnisEinlesen()
        End Sub

        Public Sub GAMSErgebnisEinlesen()
            Dim i As Integer
            Dim j As Integer
            Dim txt As String
            Dim neueSpalte As Integer
            Dim Verzeichnis As String
            Dim Dateiname As String
            Dim Basisname As String
            Dim dlg As OpenFileDialog
            Dim Namensindex As Dictionary(Of String, Integer)
            Dim Zuordnung() As Integer
            Dim Belegung(,) As Integer
            Dim Inhalt As String
            Dim Zeilen() As String
            Dim m As Integer
            Dim Verdichtet(,) As Integer
            Dim Rest() As Double
            Dim Anzahl As Integer
            Dim k As Integer
            Dim Teile() As String
            Dim flexG As C1.Win.C1FlexGrid.C1FlexGrid

            dlg = Me.OpenFileDialog1
            dlg.DefaultExt = ""
            dlg.Filter = ""
            dlg.Title = ""
            dlg.FileName = ""
            dlg.FileName = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GAMSMaschAuftraege.txt"
            ' Cancelling the dialog or confirming an empty name leaves the grid, ColorIndices and
            ' Thresholds unchanged.
            If dlg.ShowDialog(Me) <> DialogResult.OK Then
                Exit Sub
            End If
            If Len(dlg.FileName) = 0 Then
                Exit Sub
            End If

            Dateiname = Path.GetFileNameWithoutExtension(dlg.FileName)
            Verzeichnis = Path.GetDirectoryName(dlg.FileName)
            Basisname = Verzeichnis & "" & Dateiname

            Namensindex = New Dictionary(Of String, Integer)
            For i = 1 To _maxIndex
                Namensindex.Add(CStr(UiDefaults.LabelTexts(i)), i)
            Next i

            ' Both arrays are sized 0 to _maxIndex, and the loops below use only indices 1 to
            ' _maxIndex.
            ReDim Zuordnung(_maxIndex)
            ReDim Belegung(_maxIndex, _maxIndex)
            Array.Clear(Belegung, 0, Belegung.Length)

            Using sr As New StreamReader(dlg.FileName)
                Inhalt = sr.ReadToEnd()
            End Using
            ResetGrid(CStr(SharedState.GridCaption))

            ReDim Zeilen(200)
            Zeilen = Split(Inhalt, "")
            i = 0
            ' Lines are consumed until the first one containing the end marker, and the file must
            ' contain that line or the index into Zeilen fails. Each earlier line whose first
            ' field matches gives a row m and a column j from fields 1 and 2 after the regex
            ' replacement. Both values must lie within 0 to _maxIndex.
            Do Until Zeilen(i).Contains("")
                ReDim Teile(10)
                Teile = Split(Zeilen(i), "")
                i = i + 1
                If Teile(0).Contains("") Then
                    txt = Teile(1).Replace("", "")
                    m = CInt(Regex.Replace(Teile(1), "", ""))
                    txt = Teile(2).Replace("", "")
                    j = CInt(Regex.Replace(Teile(2), "", ""))
                    Belegung(m, j) = CInt(ResolveHelperValue(Teile(3)))
                End If
            Loop
            ' At loop exit i points at the marker line, so one more step reaches the line after
            ' it, whose second field goes to ComputeLayoutScale.
            i = i + 1
            ComputeLayoutScale(CStr(Split(Zeilen(i), "")(1)))

            ' Every column for which ArraySpaltensumme returns more than zero is copied, in order,
            ' into the next free column of the fresh zero-filled Verdichtet. If only columns 2 and
            ' 5 pass, they become columns 1 and 2 and the rest stay zero. Both arrays share a
            ' shape, so Array.Copy replaces all of Belegung.
            ReDim Verdichtet(_maxIndex, _maxIndex)
            neueSpalte = 0
            For j = 1 To _maxIndex
                If ArraySpaltensumme(Belegung, j, _maxIndex, _maxIndex) > 0 Then
                    neueSpalte = neueSpalte + 1
                    For i = 1 To _maxIndex
                        Verdichtet(i, neueSpalte) = Belegung(i, j)
                    Next i
                End If
            Next j
            Array.Copy(Verdichtet, Belegung, Verdichtet.Length)

            ' Zuordnung(i) takes the packed column of row i's entry equal to 1; if there are
            ' several, the highest column wins, and a row with none keeps 0.
            For i = 1 To _maxIndex
                For j = 1 To _maxIndex
                    If Belegung(i, j) = 1 Then
                        Zuordnung(i) = j
                    End If
                Next j
            Next i

            ' Rest(k) starts at _threshold2 and loses UiDefaults.Factors(i) for each row i marked
            ' 1 in column k; with _threshold2 = 100 and rows of factor 30 and 45 in column 1,
            ' Rest(1) = 25.
            ReDim Rest(_maxIndex)
            Array.Clear(Rest, 0, Rest.Length)
            For i = 1 To _maxIndex
                Rest(i) = _threshold2
            Next i
            For k = 1 To _maxIndex
                For i = 1 To _maxIndex
                    If Belegung(i, k) = 1 Then
                        Rest(k) = Rest(k) - UiDefaults.Factors(i)
                    End If
                Next i
            Next k

            ' Only columns whose Rest fell below _threshold2 are counted and packed in column
            ' order into Thresholds(1 to Anzahl).
            Anzahl = 0
            For i = 1 To _maxIndex
                If Rest(i) < _threshold2 Then
                    Anzahl = Anzahl + 1
                    Thresholds(Anzahl) = CSng(Rest(i))
                End If
            Next i
            ThresholdIndex = Anzahl

            list2.AddItem("" & Format(ThresholdIndex, ""))
            ' Unassigned rows get 0 here, so they match no group in the listing below.
            For i = 1 To _maxIndex
                ColorIndices(i) = Zuordnung(i)
            Next i

            ' Each group i adds a row showing the difference _threshold2 - Thresholds(i), which is
            ' 75 in the example above, and the remaining value. It then adds a row joining the
            ' labels of every row whose ColorIndices equals i.
            For i = 1 To ThresholdIndex
                txt = "" & i.ToString()
                txt = txt & "" & SharedState.DifferenceLabel & "" & (_threshold2 - Thresholds(i)).ToString("")
                txt = txt & "" & SharedState.ValueLabel & "" & Thresholds(i).ToString("")
                list2.AddItem(txt)
                txt = ""
                For m = 1 To _maxIndex
                    If ColorIndices(m) = i Then
                        If txt = "" Then
                            txt = "" & txt & CStr(UiDefaults.LabelTexts(m))
                        Else
                            txt = txt & "" & CStr(UiDefaults.LabelTexts(m))
                        End If
                    End If
                Next m
                txt = txt & ""
                flexG = list2
                flexG.AddItem(txt)
                ' The range spans every column of the row just added, so the whole row takes
                ' _rowColors(i), which needs an entry for each group up to ThresholdIndex.
                _highlightRange = flexG.GetCellRange(flexG.Rows.Count - 1, 0, flexG.Rows.Count - 1, flexG.Cols.Count - 1)
                _highlightRange.StyleNew.BackColor = _rowColors(i)
                flexG = Nothing
            Next i

            list2.EndUpdate()
            LastBild()
            bild3()
        End Sub

        ''' <summary>
        ''' IsLockedFlag shows the AMPL and online entries, IsActiveFlag the GAMS entries, and
        ''' IsDirtyFlag the Python model entry. The Optimization menu is hidden only when all four
        ''' flags are False, and the separator only when neither IsLockedFlag nor IsActiveFlag is
        ''' set. Neither is made visible here, so otherwise they keep their current state.
        ''' </summary>
        Public Sub MIPanschalten()
            If Not UiDefaults.IsLockedFlag And Not UiDefaults.IsActiveFlag And Not UiDefaults.IsVisibleFlag And Not UiDefaults.IsDirtyFlag Then
                OptimierungToolStripMenuItem.Visible = False
            End If

            If UiDefaults.IsLockedFlag Then
                AMPLDateilokalErzeugenToolStripMenuItem.Visible = True
                AMPLDateiNeosErzeugenToolStripMenuItem.Visible = True
                OnlineOptimierenToolStripMenuItem.Visible = True
            Else
                AMPLDateilokalErzeugenToolStripMenuItem.Visible = False
                AMPLDateiNeosErzeugenToolStripMenuItem.Visible = False
                OnlineOptimierenToolStripMenuItem.Visible = False
            End If

            If UiDefaults.IsActiveFlag Then
                GAMSDateiErzeugenToolStripMenuItem.Visible = True
                GAMSResultEinlesenToolStripMenuItem2.Visible = True
            Else
                GAMSDateiErzeugenToolStripMenuItem.Visible = False
                GAMSResultEinlesenToolStripMenuItem2.Visible = False
            End If

            If Not UiDefaults.IsLockedFlag And Not UiDefaults.IsActiveFlag Then
                PythonToolStripSeparator.Visible = False
            End If

            If UiDefaults.IsDirtyFlag Then
                PythonModellToolStripMenuItem.Visible = True
            Else
                PythonModellToolStripMenuItem.Visible = False
            End If
        End Sub

        ''' <summary>
        ''' Both AMPL handlers call AMPLDateiSchreiben with a fixed file in My Documents and differ
        ''' only in its name.
        ''' </summary>
        Private Sub OnSaveAmplClick(sender As Object, e As EventArgs) Handles AMPLDateilokalErzeugenToolStripMenuItem.Click
            AMPLDateiSchreiben(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Maschinenauftraege.txt")
        End Sub

        Private Sub OnExportAmplClick(sender As Object, e As EventArgs) Handles AMPLDateiNeosErzeugenToolStripMenuItem.Click
            AMPLDateiSchreiben(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\ml.txt")
        End Sub

    End Class
End Namespace
