' Runs an external solver as a hidden process, reads all of its standard output and sets a
' status-bar message according to which status text the output contains. Unless a status ends the
' run early, it then reads the cost-matrix lines into _costMatrix, appends one ergeb row per
' product plus a total-cost row, colours the product rows and calls BuildChart. A help request on
' the form is forwarded to HilfeAufrufen.
Imports System.IO
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class ABCLOT
    Inherits Form


    Private Sub RunSolverAndLoadResults()

        Dim runMode As Integer
        Dim startInfo As ProcessStartInfo
        Dim message As String
        Dim costValue As Single
        Dim captionText As String

        runMode = 0
        If runMode = 0 Then
            startInfo = New ProcessStartInfo()
            Try
                Dim fileName As String
                Dim modelPath As String = LoadResourceString(19568)
                ' The path built here replaces the value read on the previous line and is passed
                ' to the solver as its formatted argument.
                modelPath = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & LoadResourceString(19592)
                fileName = Helpers.FlexGridHelpers.Label
                startInfo.FileName = fileName
                startInfo.WindowStyle = ProcessWindowStyle.Hidden
                startInfo.Arguments = String.Format(LoadResourceString(19612), modelPath)
                ' .NET requires UseShellExecute to be False for RedirectStandardOutput to work.
                startInfo.UseShellExecute = False
                startInfo.RedirectStandardOutput = True
                startInfo.CreateNoWindow = True
                Using proc As Process = Process.Start(startInfo)
                    Dim output As String
                    Dim lines() As String
                    Dim lineIndex, row, col As Integer
                    Dim cost As Double
                    Dim foundLine As String
                    Using reader As StreamReader = proc.StandardOutput
                        ' ReadToEnd blocks until the solver closes its output, so all parsing
                        ' below sees the complete result.
                        output = reader.ReadToEnd()
                    End Using
                    Dim lines2(200) As String
                    lines = lines2
                    ' The -1 limit splits at every separator, giving one array entry per output
                    ' line.
                    lines = Split(output, LoadResourceString(10468), -1, CompareMethod.Binary)
                    lineIndex = 0
                    Try
                        foundLine = Array.Find(lines, AddressOf StartsWithFourthLabel)
                        ' The three status texts are tested in order, so only the first one
                        ' present in the output selects a branch.
                        If output.Contains(LoadResourceString(19218)) Then
                            Try
                                foundLine = Array.Find(lines, AddressOf StartsWithFifthLabel)
                                foundLine = foundLine.Replace(LoadResourceString(19238), "")
                                captionText = Localization.SharedState.Caption2 & LoadResourceString(19244)
                                message = foundLine.Replace(LoadResourceString(19254), captionText)
                                ' The first three characters of the found line are skipped before
                                ' GetBridgeValue and ParseSingle. The result is kept in
                                ' _totalCost2, which the total row below also shows.
                                costValue = ParseSingle(GetBridgeValue(foundLine.Substring(3).ToString()))
                                _totalCost2 = costValue
                                message = Localization.SharedState.Caption1 & LoadResourceString(19264) & Localization.SharedState.Caption2 & LoadResourceString(19244) & Format(_totalCost2, LoadResourceString(5492))
                                message = message & LoadResourceString(19298) & foundLine & LoadResourceString(19306)
                                foundLine = Array.Find(lines, AddressOf StartsWithSixthLabel)
                                foundLine = foundLine.Replace(LoadResourceString(19238), "")
                                message = message & foundLine & LoadResourceString(5740)
                                ToolStripStatusLabel1.Text = message
                            Catch ex As Exception
                                ToolStripStatusLabel1.Text = CStr(GetExceptionMessage(ex))
                                Return
                            End Try
                        ElseIf output.Contains(LoadResourceString(19314)) Then
                            message = Localization.SharedState.Caption3
                            ' Each line with the marker is appended together with the line after
                            ' it.
                            For lineIndex = 1 To lines.Length - 1
                                If lines(lineIndex).Contains(LoadResourceString(19336)) Then
                                    message = message & lines(lineIndex) & LoadResourceString(19306) & lines(lineIndex + 1)
                                    ToolStripStatusLabel1.Text = message
                                End If
                            Next
                            ' Resets the index so the matrix header search starts from the first
                            ' line.
                            lineIndex = 0
                        ElseIf output.Contains(LoadResourceString(19344)) Then
                            message = Localization.SharedState.Caption4
                            ToolStripStatusLabel1.Text = message
                            ' This status, and a parsing error in the first status, return before
                            ' the cost matrix is read. After the other two statuses the matrix is
                            ' still read.
                            Return
                        End If
                    Catch ex As Exception
                    End Try

                    ' Scans forward to the matrix header line. If no line contains it, indexing
                    ' past the array end is caught by the outer handler, which ends the method.
                    Do Until lines(lineIndex).Contains(LoadResourceString(19370))
                        lineIndex = lineIndex + 1
                    Loop

                    'Nullmatix schreiben
                    Array.Clear(_costMatrix, 0, _costMatrix.Length)

                    ' The index advances before each parse, so the header line itself is skipped.
                    ' The closing line is only detected, never parsed.
                    Do Until lines(lineIndex).Contains(LoadResourceString(10496))
                        lineIndex = lineIndex + 1
                        Dim parts(10) As String
                        parts = Split(lines(lineIndex), LoadResourceString(6976), -1, CompareMethod.Binary)
                        If Not lines(lineIndex).Contains(LoadResourceString(10496)) Then
                            ' Solver indices are zero-based and field 0 is ignored. For example,
                            ' fields 1 and 2 holding 0 and 2 store the cost in _costMatrix(1, 3).
                            row = CInt(ParseDouble(parts(1)) + 1)
                            col = CInt(ParseDouble(parts(2)) + 1)
                            cost = ParseDouble(GetBridgeValue(parts(3)))
                            _costMatrix(row, col) = CSng(cost)
                        End If
                    Loop

                    ' The grid is prepared with PopulateGrid(2) only when it is not yet
                    ' initialized.
                    If Not _isInitialized Then
                        PopulateGrid(2)
                    End If

                    ' Builds one row per product: a prefix with the row number, then _columnCount
                    ' values, each preceded by a separator.
                    For row = 1 To _productCount
                        message = LoadResourceString(5564) & Format(row, "")
                        For col = 1 To _columnCount
                            message = message & LoadResourceString(5522) & Format(_costMatrix(row, col), "")
                        Next
                        ergeb.AddItem(message)
                    Next

                    ' The range covers the product rows just added. For example, with 10 grid rows
                    ' and _productCount 3, rows 7 to 9 are coloured.
                    _costRange = ergeb.GetCellRange(ergeb.Rows.Count - _productCount, 1, ergeb.Rows.Count - 1, ergeb.Cols.Count - 1)
                    _costRange.StyleNew.BackColor = Color.LightGreen
                    ' The total row is added after the range is taken, so it is not coloured
                    ' green.
                    message = LoadResourceString(19382) & Format(_totalCost2, "")
                    ergeb.AddItem(message)
                End Using
                BuildChart()
            Catch ex As Exception
                ' An error here is passed to GetExceptionMessage, but the status label is not
                ' updated and BuildChart is skipped.
                GetExceptionMessage(ex)
            End Try
        End If

    End Sub

    Private Sub OnHelpRequested(sender As Object, e As EventArgs) Handles Me.HelpRequested
        HilfeAufrufen()
    End Sub


End Class
End Namespace
