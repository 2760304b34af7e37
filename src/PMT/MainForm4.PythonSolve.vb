' Builds a text model from the form's grid data, streams it into an external process, and loads
' the results that process prints back into the grids. The solve routine first reads the supply
' grid, then writes headers, index lists, per-row and per-column values and the cell matrix to the
' process's standard input. It then closes that input and reads all standard output. That output
' is split into lines, checked for three status conditions, and the lines between two markers are
' parsed into _cellValues2 and _flags, which then drive the drawing and the location grid.
Imports System.Text.RegularExpressions
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports Microsoft.VisualBasic.CompareMethod

Imports System.Math

Imports Helpers
Imports Localization

Namespace PMT
Partial Public Class MainForm4
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Any exception from model generation ends the action and its message is shown.
    ''' </summary>
    Private Sub OnGenerateClicked(ByVal a As System.Object, ByVal b As System.EventArgs) Handles PythonModellToolStripMenuItem.Click

        ' FormatGrid runs outside the Try, so only exceptions from the generation call are turned
        ' into a message box.
        FormatGrid(CStr(SharedState.GridFormatText))
        Try
            PythonModellerzeugen()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    Public Sub PythonModellerzeugenUndLoesen()

        ' ReadSupplyGrid is outside the Try, so its exceptions reach the caller instead of the
        ' demand list.
        ReadSupplyGrid()

        Try

            Dim PSI As New System.Diagnostics.ProcessStartInfo

            Dim Zeile As String
            Dim i As Integer
            Dim d As Integer
            Dim Kopie As String
            Dim Prozess1 As New System.Diagnostics.Process


            With Prozess1
                .StartInfo.FileName = FlexGridHelpers.Label
                ' Redirecting standard input and output with Process requires UseShellExecute to
                ' be False.
                .StartInfo.UseShellExecute = False
                .StartInfo.RedirectStandardInput = True
                .StartInfo.RedirectStandardOutput = True
                .StartInfo.CreateNoWindow = True
            End With

            Prozess1.Start()
            ' Every model line goes through this writer; nothing is read back until the writer is
            ' closed.
            Dim sw As StreamWriter = Prozess1.StandardInput

            Zeile = ResolveLocalizedText(270796)
            sw.WriteLine(Zeile)

            Zeile = ResolveLocalizedText(16410)
            sw.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(16472)
            sw.WriteLine(Zeile)

            sw.WriteLine(ResolveLocalizedText(273014))

            Zeile = ResolveLocalizedText(67024) & _rowCount.ToString(ResolveLocalizedText(2254)) & ResolveLocalizedText(5740)
            sw.WriteLine(Zeile)

            sw.WriteLine(ResolveLocalizedText(273040))

            Zeile = ResolveLocalizedText(66942) & _columnCount.ToString(ResolveLocalizedText(2254)) & ResolveLocalizedText(5740)
            sw.WriteLine(Zeile)

            sw.WriteLine(ResolveLocalizedText(273068))

            Kopie = Space(18)
            ' LSet pads or cuts the label to exactly 13 characters, so the index list that follows
            ' starts at a fixed column.
            Kopie = LSet(ResolveLocalizedText(273116), 13)
            Zeile = Kopie
            For i = 1 To _rowCount
                Kopie = Space(12)
                ' Each index is formatted and followed by the separator text, then RSet
                ' right-aligns it in 4 characters, cutting anything longer to its first 4.
                Kopie = Microsoft.VisualBasic.Format(i, ResolveLocalizedText(2254)) & ResolveLocalizedText(5734)
                Zeile = Zeile & RSet(Kopie, 4)
            Next
            Zeile = Zeile & ResolveLocalizedText(14346)
            ' The same append-then-Replace pair closes each of the list lines below.
            Zeile = Zeile.Replace(ResolveLocalizedText(16768), ResolveLocalizedText(14346))
            sw.WriteLine(Zeile)

            sw.WriteLine(ResolveLocalizedText(271038))

            Kopie = Space(18)
            Kopie = LSet(ResolveLocalizedText(273144), 13)
            Zeile = Kopie
            For i = 1 To _columnCount
                Kopie = Space(12)
                Kopie = Microsoft.VisualBasic.Format(i, ResolveLocalizedText(2254)) & ResolveLocalizedText(5734)
                Zeile = Zeile & RSet(Kopie, 4)
            Next
            Zeile = Zeile & ResolveLocalizedText(14346)
            Zeile = Zeile.Replace(ResolveLocalizedText(16768), ResolveLocalizedText(14346))
            sw.WriteLine(Zeile)

            sw.WriteLine(ResolveLocalizedText(273172))

            Kopie = Space(6)
            Kopie = LSet(ResolveLocalizedText(14252), 6)
            Zeile = Kopie
            For i = 1 To _rowCount
                Kopie = Space(12)
                ' ColumnValues, like ColumnWidths2 below, is indexed from 1 to _rowCount, while
                ' ColumnIndices is indexed from 1 to _columnCount, so each array must reach that
                ' upper bound.
                Kopie = Microsoft.VisualBasic.Format(ColumnValues(i), ResolveLocalizedText(2254)) & ResolveLocalizedText(5734)
                Zeile = Zeile & RSet(Kopie, 8)
            Next
            Zeile = Zeile & ResolveLocalizedText(14346)
            Zeile = Zeile.Replace(ResolveLocalizedText(16768), ResolveLocalizedText(14346))
            sw.WriteLine(Zeile)

            sw.WriteLine(ResolveLocalizedText(271122))

            Kopie = Space(12)
            Kopie = LSet(ResolveLocalizedText(14326), 6)
            Zeile = Kopie
            For i = 1 To _columnCount
                Kopie = Space(12)
                Kopie = RSet(Microsoft.VisualBasic.Format(ColumnIndices(i), ResolveLocalizedText(2254)), 6) & ResolveLocalizedText(5734)
                Zeile = Zeile & Kopie
            Next
            Zeile = Zeile & ResolveLocalizedText(14346)
            Zeile = Zeile.Replace(ResolveLocalizedText(16768), ResolveLocalizedText(14346))
            sw.WriteLine(Zeile)

            sw.WriteLine(ResolveLocalizedText(271160))

            Kopie = Space(12)
            Kopie = LSet(ResolveLocalizedText(273204), 6)
            Zeile = Kopie
            For i = 1 To _rowCount
                Kopie = Space(12)
                Kopie = RSet(Microsoft.VisualBasic.Format(ColumnWidths2(i), ResolveLocalizedText(2254)), 8) & ResolveLocalizedText(5734)
                Zeile = Zeile & Kopie
            Next
            Zeile = Zeile & ResolveLocalizedText(14346)
            Zeile = Zeile.Replace(ResolveLocalizedText(16768), ResolveLocalizedText(14346))
            sw.WriteLine(Zeile)

            Kopie = Space(18)
            Kopie = LSet(ResolveLocalizedText(273220), 18)
            Zeile = Kopie
            sw.WriteLine(Zeile)

            ' Writes one matrix line per row, each cell prefixed by the separator and
            ' right-aligned in 7 characters; every row but the last ends with one text and the
            ' last ends with the closing text.
            For i = 1 To _rowCount
                Kopie = Space(18)
                Zeile = Kopie & ResolveLocalizedText(14340)
                For d = 1 To _columnCount
                    Kopie = Space(7)
                    Kopie = RSet(ResolveLocalizedText(5734) & Microsoft.VisualBasic.Format(_cellValues(i, d), ResolveLocalizedText(2254)), 7)
                    Zeile = Zeile & Kopie
                Next
                If i < _rowCount Then
                    Zeile = Zeile & ResolveLocalizedText(16906)
                Else
                    Zeile = Zeile & ResolveLocalizedText(14346)
                End If
                Zeile = Regex.Replace(Zeile, ResolveLocalizedText(14242), "")
                ' With start 1 and count 1, only the first occurrence of the separator text is
                ' removed.
                Zeile = Replace(Zeile, ResolveLocalizedText(5734), "", 1, 1)
                Zeile = Regex.Replace(Zeile, ResolveLocalizedText(14242), "")
                sw.WriteLine(Zeile)
            Next

            Zeile = ResolveLocalizedText(14346)
            sw.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(273238)
            sw.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(16996)
            sw.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(273320)
            sw.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(273470)
            sw.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(273616)
            sw.WriteLine(Zeile)

            sw.WriteLine("")

            Zeile = ResolveLocalizedText(68258)
            sw.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(273818)
            sw.WriteLine(Zeile)

            sw.WriteLine("")

            Zeile = ResolveLocalizedText(273946)
            sw.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(273972)
            sw.WriteLine(Zeile)

            Zeile = ResolveLocalizedText(68182) & FlexGridHelpers.BatchSize.ToString() & ResolveLocalizedText(5740)
            sw.WriteLine(Zeile)

            Zeile = ResolveLocalizedText(18474)
            sw.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(18540)
            sw.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(18590)
            sw.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(18702)
            sw.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(18814)
            sw.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(68258)
            sw.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(68284)
            sw.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(68318)
            sw.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(274084)
            sw.WriteLine(Zeile)
            Zeile = ResolveLocalizedText(186320)
            sw.WriteLine(Zeile)

            ' Closing standard input signals the end of the model; WaitForExit(100) waits at most
            ' 100 ms, and ReadToEnd then blocks until the output stream ends.
            sw.Close()
            Prozess1.WaitForExit(100)

            ' Typed as Object so the CallByName checks below make late-bound calls on the output
            ' string, each with one looked-up argument.
            Dim QEM As Object = Prozess1.StandardOutput.ReadToEnd()
            Prozess1.StandardOutput.Close()

            Dim Fout(1000) As String

            Fout = Split(CStr(QEM), ResolveLocalizedText(10468))

            i = 0

            Dim txt6 As String

            Try

                Dim Fehlerstelle As String

                Fehlerstelle = Array.Find(Fout, AddressOf StartsWithKeyOne)
                ' The three status checks are exclusive and tested in order; any exception inside
                ' them is swallowed by the empty Catch, and parsing continues.
                If CBool(CallByName(QEM, ResolveLocalizedText(19198), CallType.Get, ResolveLocalizedText(19218))) Then
                    AddGridItem(GetDemandList(Me), SharedState.ErrorHeader & ResolveLocalizedText(68588))

                    ' If no line matches, Fehlerzeile is Nothing and the Replace throws, which the
                    ' empty Catch turns into just the header being shown.
                    Try
                        Dim Fehlerzeile As String = Array.Find(Fout, AddressOf StartsWithKeyTwo)
                        txt6 = SharedState.ErrorLocationText & ResolveLocalizedText(19244)
                        Zeile = Fehlerzeile.Replace(ResolveLocalizedText(19254), txt6)
                        Zeile = Zeile.Replace(ResolveLocalizedText(68618), "")
                        AddGridItem(GetDemandList(Me), Zeile)
                    Catch ex As Exception

                    End Try

                ElseIf CBool(CallByName(QEM, ResolveLocalizedText(19198), CallType.Get, ResolveLocalizedText(19314))) Then
                    AddGridItem(GetDemandList(Me), SharedState.IntegerErrorText)

                    ' Each matching line is listed together with the line after it; a match on the
                    ' last line makes Fout(i + 1) throw, ending the loop through the outer empty
                    ' Catch.
                    For i = 1 To Fout.Length - 1
                        If Fout(i).Contains(ResolveLocalizedText(19336)) Then
                            AddGridItem(GetDemandList(Me), Fout(i))
                            AddGridItem(GetDemandList(Me), Fout(i + 1))
                        End If
                    Next

                ElseIf CBool(CallByName(QEM, ResolveLocalizedText(19198), CallType.Get, ResolveLocalizedText(19344))) Then
                    AddGridItem(GetDemandList(Me), SharedState.SolverFailedText)

                    ' Leaving here also skips the PopulateGrid call at the end of the method.
                    Exit Sub

                End If

            Catch ex As Exception

            End Try

            Dim Trenner As String
            Dim Stopp As Integer

            ' The scan starts from whatever i the status checks left: 0 normally, or Fout.Length
            ' after the second branch's loop. If no line matches, the index runs past the array
            ' and the outer Catch reports it.
            While Not Fout(i).Contains(ResolveLocalizedText(19370))
                i = i + 1
            End While
            Trenner = Fout(i)
            Stopp = Trenner.IndexOf(ResolveLocalizedText(68626))
            ' Takes the text from five characters after the found position; if the text is absent,
            ' IndexOf gives -1 and the substring starts at index 4.
            Dim Nummer = Trenner.Substring(Stopp + 5)

            Dim py As Double
            Dim Nr_P, Nr_Q As Integer

            ' Clearing both arrays makes every cell and row absent from the output read as 0.
            Array.Clear(_cellValues2, 0, _cellValues2.Length)

            Array.Clear(_flags, 0, _flags.Length)

            ' i is advanced before each line is read, so the start marker line is skipped, and the
            ' end marker line is checked again below so that it is not parsed.
            While Not Fout(i).Contains(ResolveLocalizedText(27348))
                i = i + 1
                Dim z() As String
                ReDim z(10)
                z = Split(Fout(i), ResolveLocalizedText(6976))
                If Not Fout(i).Contains(ResolveLocalizedText(27348)) Then

                    ' Fields 1 and 2 are zero-based row and column indices shifted to the 1-based
                    ' arrays; for example, fields "0" and "2" fill _cellValues2(1, 3) and set
                    ' _flags(1).
                    Nr_P = CInt(CDbl(z(1)) + 1)
                    Nr_Q = CInt(CDbl(z(2)) + 1)
                    py = CDbl(GetHelperResult(z(3)))
                    ' CInt rounds to the nearest integer, with halves going to the even value.
                    _cellValues2(Nr_P, Nr_Q) = CInt(py)
                    _flags(Nr_P) = 1

                End If
            End While

            For i = 1 To _rowCount
                ' Each row's flag is stored in column _maxColumn + 3 of the supply grid.
                SetCellValue(GetSupplyGrid(Me), i, _maxColumn + 3, _flags(i))
            Next

            FirstPassDone = 1

            If FlexGridHelpers.ShowNetwork Then

                IsLoaded = True
                NetzBild()
            Else
                ComputeLayout()
                Bild()

            End If

            For i = 1 To _rowCount
                ' The loop variable is the field _columnIndex3, so the field holds _maxColumn + 1
                ' afterwards and its value is visible to other members.
                For _columnIndex3 = 1 To _maxColumn
                    SetActiveRow(GetLocationGrid(Me), i)
                    SetActiveColumn(GetLocationGrid(Me), _columnIndex3)

                    ' Zero cells get a fixed looked-up text rather than a formatted number.
                    If _cellValues2(i, _columnIndex3) = 0 Then

                        SetCellValue(GetLocationGrid(Me), i, _columnIndex3, ResolveLocalizedText(33012))

                    Else
                        SetCellValue(GetLocationGrid(Me), i, _columnIndex3, Microsoft.VisualBasic.Format(_cellValues2(i, _columnIndex3), ResolveLocalizedText(2254)))

                    End If
                Next
                ' Resetting the active column after each row leaves the selection on column 0 once
                ' the loop ends.
                SetActiveColumn(GetLocationGrid(Me), 0)
            Next

            Try

                ' The red range spans _columnCount columns, while the fill loop above used
                ' _maxColumn; any exception from building or styling the range is ignored.
                SetCellForeColor(FindCellRange(GetLocationGrid(Me), 1, 1, _rowCount, _columnCount).StyleNew, GetRedColor())
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' ex.ToString includes the stack trace, so the demand list shows the full exception,
            ' not just its message.
            Dim txt8No As String = SharedState.ModelErrorText & ResolveLocalizedText(2248) & ex.ToString()
            AddGridItem(GetDemandList(Me), txt8No)
        End Try


        ' Runs after success or after any caught exception, but not after the solver-failure exit
        ' above.
        Call PopulateGrid(Nothing, Nothing)

    End Sub

End Class
End Namespace
