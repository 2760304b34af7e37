' RunSolver starts an external program hidden, with arguments built around a path in the user's
' Internet cache folder, reads its whole standard output and splits it into lines. It first builds
' a status summary from whichever report marker it finds, then reads semicolon-separated records
' after a start line into the shared arrays _lowerBounds, CostGrid, _assignmentMatrix and
' ValueGrid. Next it rebuilds Grid with header rows, one row of CostGrid values per _rowCount and
' a total row, and finally calls FillGrid. The parsed indices address those arrays directly, so
' the arrays must already be large enough for them.
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports System.IO.Ports
Imports System.Drawing.Printing

Namespace PMT
Partial Public Class GanttChartForm2
    Inherits System.Windows.Forms.Form

    Private Sub RunSolver()
        Dim _ProcessStartInfo As ProcessStartInfo
        Dim completeoutput As String
        Dim dteFind As Single
        Dim strReplace As String
        _ProcessStartInfo = New ProcessStartInfo()
        Try
            Dim ExePath As String
            Dim path As String = "AMPL007.txt"
            ' The resulting path is passed to the program through String.Format at the Arguments
            ' step.
            path = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & ResolveLookupValue(222956)
            ExePath = Helpers.FlexGridHelpers.Label
            _ProcessStartInfo.FileName = ExePath
            _ProcessStartInfo.WindowStyle = ProcessWindowStyle.Hidden
            _ProcessStartInfo.Arguments = String.Format(CStr(ResolveLookupValue(19612)), path)
            ' Redirecting standard output in .NET requires UseShellExecute to be False.
            _ProcessStartInfo.UseShellExecute = False
            _ProcessStartInfo.RedirectStandardOutput = True
            _ProcessStartInfo.CreateNoWindow = True
            Using _Process As Process = Process.Start(_ProcessStartInfo)
                ' The wait lasts at most 100 ms. ReadToEnd below still blocks until the program
                ' closes its output, so the full report is read.
                _Process.WaitForExit(100)
                Dim strResult As String
                Dim outputlines() As String
                Dim i, m, s As Integer
                Dim u, v, w As Single
                Dim strOBJ, strFind As String
                Dim CellRg As CellRange
                Using objFile As StreamReader = _Process.StandardOutput
                    strResult = objFile.ReadToEnd()
                End Using
                ' In VB a string compared with "" treats Nothing as empty, so both cases show the
                ' message. Exit Sub also skips the FillGrid call at the end.
                If strResult Is Nothing Or strResult = "" Then
                    MsgBox("Leeres Resultfile", MsgBoxStyle.Critical)
                    Exit Sub
                End If

                ReDim outputlines(200)
                ' Splitting on CR LF means a report that uses bare LF line ends stays one element.
                outputlines = Split(strResult, vbNewLine)
                i = 0
                strOBJ = ""   ' optimale Zielfunktionswert

                ' Values left over from an earlier run would otherwise remain wherever the new
                ' report has no record.
                Array.Clear(_lowerBounds, 0, _lowerBounds.Length)
                Array.Clear(ValueGrid, 0, ValueGrid.Length)
                Array.Clear(CostGrid, 0, CostGrid.Length)

                Dim fg As Object
                Try
                    strFind = Array.Find(outputlines, Function(line) line.StartsWith("objective function value:"))
                    ' The dual-bound branch is checked first, so it wins when the report also
                    ' contains an objective value. Any failure inside it is shown in a message box,
                    ' and TotalCost keeps its old value if it was not yet read.
                    If strResult.Contains("First LP dual bound:") Then
                        Try
                            strFind = Array.Find(outputlines, Function(line) line.StartsWith("First LP dual bound:"))
                            ' Contains matched anywhere in the text, but Find needs the prefix at
                            ' a line start. When no line starts with it, strFind is Nothing and
                            ' Replace throws into the handler.
                            strFind = strFind.Replace("First LP dual bound:", "")
                            strReplace = ResolveLookupValue(212506)
                            completeoutput = strFind.Replace(CStr(ResolveLookupValue(19254)), strReplace)
                            ' Substring(3) drops the first three characters after the prefix. Text
                            ' shorter than three characters throws into the handler below.
                            dteFind = CSng(ResolveValue(ConvertObjectToText(strFind.Substring(3))))
                            ' TotalCost is also written into the total row at the end of the grid.
                            TotalCost = dteFind
                            completeoutput = Localization.SharedState.Caption1 & ResolveLookupValue(19264) & Localization.SharedState.Caption2 & ResolveLookupValue(19244) & Format(TotalCost, ResolveLookupValue(5492))
                            completeoutput = completeoutput & ResolveLookupValue(19298) & strFind & ResolveLookupValue(19306)
                            ' If no line satisfies MatchesPrefixThree, Find returns Nothing and
                            ' the Replace below throws into the handler.
                            strFind = Array.Find(outputlines, AddressOf PrefixChecks.Instance.MatchesPrefixThree)
                            strFind = strFind.Replace("First LP dual bound:", "")
                            completeoutput = completeoutput & strFind & ResolveLookupValue(5740)
                            strOBJ = completeoutput
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
                        End Try
                    ElseIf strResult.Contains("objective function value:") = True Then
                        completeoutput = Localization.SharedState.Caption3
                        ' The loop starts at index 1, so the first line is never checked. Each
                        ' match appends that line plus the following one, or nothing when it is
                        ' the last line.
                        For i = 1 To outputlines.Length - 1
                            If outputlines(i).Contains(ResolveLookupValue(19336)) Then
                                completeoutput = completeoutput & outputlines(i) & ResolveLookupValue(19306) & If(i + 1 < outputlines.Length, outputlines(i + 1), "")
                                completeoutput = completeoutput.Replace("First LP dual bound:", "")
                                ' If the lookup text is absent, LastIndexOf gives -1 and Substring
                                ' keeps 2 characters. A cut past the end throws into the outer
                                ' handler.
                                fg = completeoutput.LastIndexOf(CStr(ResolveLookupValue(7844)))
                                strOBJ = completeoutput.Substring(0, CInt(fg + 3))
                            End If
                        Next
                    ElseIf strResult.Contains(ResolveLookupValue(19344)) Then
                        ' This branch clears the grid and returns early, so no records are parsed
                        ' and FillGrid is not called.
                        Me.Grid.Rows.Count = 0
                        completeoutput = Localization.SharedState.Caption4
                        strOBJ = completeoutput
                        Me.ToolStripStatusLabel1.Text = completeoutput
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly)
                End Try

                ' With no matching line, IndexOf gives -1 and the first loop test throws. The
                ' outer handler reports it, and FillGrid still runs.
                strFind = Array.Find(outputlines, AddressOf PrefixChecks.Instance.MatchesPrefixFour)
                i = Array.IndexOf(outputlines, strFind)
                Array.Clear(CostGrid, 0, CostGrid.Length)
                Array.Clear(_assignmentMatrix, 0, _assignmentMatrix.Length)
                Array.Clear(ValueGrid, 0, ValueGrid.Length)

                Dim JobsString() As String
                ' The end test runs before advancing, so the end-marker line itself is parsed once
                ' before the loop stops. With no end marker, i runs past the array and throws.
                Do Until outputlines(i).Contains(ResolveLookupValue(10496))
                    i = i + 1
                    ReDim JobsString(10)
                    JobsString = Split(outputlines(i), ";")

                    ' Contains, not equality, picks the kind, and the first matching test wins. A
                    ' line with fewer than four fields throws.
                    If JobsString(0).Contains("BA") Then
                        ' Field 1 is shifted by one. Example: "BA;2;3;4.5" stores 4.5 in
                        ' _lowerBounds(3,3) and CostGrid(3,3).
                        m = CInt(ConvertTextToDouble(JobsString(1)) + 1)
                        s = CInt(JobsString(2))
                        u = CSng(ResolveValue(JobsString(3)))
                        _lowerBounds(m, s) = u
                        CostGrid(m, s) = u
                    ElseIf JobsString(0).Contains("BL") Then
                        m = CInt(ConvertTextToDouble(JobsString(1)) + 1)
                        s = CInt(JobsString(2))
                        w = CSng(ResolveValue(JobsString(3)))
                        ' CInt uses banker's rounding, so 2.5 becomes 2 and 3.5 becomes 4.
                        _assignmentMatrix(m, s) = CInt(w)
                    ElseIf JobsString(0).Contains("PerKu") Then
                        m = CInt(ConvertTextToDouble(JobsString(1)) + 1)
                        s = CInt(JobsString(2))
                        v = CSng(ResolveValue(JobsString(3)))
                        ValueGrid(m, s) = v
                    End If
                Loop

                Me.Grid.Rows.Count = 0
                ' Column 0 holds the row label, and columns 1 to _columnCount hold one value each.
                Me.Grid.Cols.Count = _columnCount + 1
                Me.Grid.Rows.Count = 0
                Me.Grid.Cols.Count = _columnCount + 1
                Me.Grid.AddItem(CStr(ResolveLookupValue(216360)))

                With Me.Grid
                    ' This colours the whole row just added, across every column.
                    CellRg = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
                    CellRg.StyleNew.BackColor = Color.AliceBlue
                End With

                _objectiveValue = _resultValues(1)
                BerechneKostenundZeiten()

                ' Kopfzeile 1 - Köpfe der Daten eintragen
                completeoutput = "Titel;Kosten;minütlich"
                Me.Grid.AddItem(completeoutput)

                ' Kopfzeile 2 - 
                completeoutput = "Produktions Chronologie"
                ' This header row numbers the value columns from 1 to _columnCount.
                For i = 1 To _columnCount
                    completeoutput = completeoutput & ";" & Format(i, ResolveLookupValue(2254))
                Next
                Me.Grid.AddItem(completeoutput)

                ' Kopfzeile formatieren
                With Me.Grid
                    ' The range starts at column 1, so the label cell keeps its style.
                    CellRg = .GetCellRange(.Rows.Count - 1, 1, .Rows.Count - 1, .Cols.Count - 1)
                    CellRg.StyleNew.BackColor = Color.LightYellow
                End With

                ' alle Projektdaten übertragen
                For m = 1 To _rowCount
                    ' This sets the widths of those columns 1 to _rowCount that exist in the grid.
                    ' Example: a width of 800 over 9 columns gives 89 each.
                    If m < Me.Grid.Cols.Count Then Me.Grid.Cols(m).Width = CInt(Me.Grid.ClientSize.Width / Me.Grid.Cols.Count)

                    completeoutput = Format(m, "")
                    For s = 1 To _columnCount
                        ' Each data row holds m, then CostGrid(m,1) through
                        ' CostGrid(m,_columnCount).
                        completeoutput = completeoutput & ";" & CostGrid(m, s)
                    Next
                    Me.Grid.AddItem(completeoutput)
                Next
                ' Werte formatieren
                With Me.Grid
                    ' The range covers the last _rowCount rows, which are the data rows just
                    ' added.
                    CellRg = .GetCellRange(.Rows.Count - _rowCount, 1, .Rows.Count - 1, .Cols.Count - 1)
                    CellRg.StyleNew.BackColor = Color.LightGreen
                End With

                ' Within this method only the dual-bound branch sets TotalCost, so other report
                ' kinds show its earlier value.
                completeoutput = "Gesamt;" & Format(TotalCost, "")
                Me.Grid.AddItem(completeoutput)

                Me.ToolStripStatusLabel1.Text = strOBJ
            End Using

        Catch ex As Exception
            ' Any failure in launching, reading or building the grid ends up here, and the code
            ' then continues to FillGrid.
            GetExceptionMessage(ex)
        End Try
        ' This runs after success or a caught exception, but not after either early Exit Sub.
        FillGrid(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The input is returned unchanged unless it equals lookup value 2254, which is replaced by
    ''' lookup value 33012.
    ''' </summary>
    Public Function FormatNull(str As String) As String
        If str <> CStr(ResolveLookupValue(2254)) Then
            Return str
        End If
        Return ResolveLookupValue(33012)
    End Function

    ''' <summary>
    ''' Menu handler that only forwards to HilfeAufrufen.
    ''' </summary>
    Private Sub HelpMenuClick(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub
End Class
End Namespace
