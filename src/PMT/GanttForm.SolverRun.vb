' Launches an external interpreter on a model file in the internet cache folder and waits for its
' entire standard output. It then classifies that output by marker strings into status lines in
' List2. Next it parses the result block into _values, _deviations and the Ergeb grid, picks
' _currentIndex, and calls gantt. Two click handlers delegate to the model-writing and
' result-reading routines.
Imports Geometry
Imports Helpers
Imports Localization

Namespace PMT
    Partial Public Class GanttForm
        Inherits Form

        ''' <summary>
        ''' Set only by RunModelAndLoadResults just before gantt(): to a non-zero user entry, or to
        ''' 1 when _activityCount is at most 1; otherwise left unchanged.
        ''' </summary>
        Private _currentIndex As Integer

        ''' <summary>
        ''' Runs the solver hidden, lists its status lines in List2, loads rows into Ergeb and draws
        ''' the chart. Any exception ends the method and shows its message.
        ''' </summary>
        Private Sub RunModelAndLoadResults()
            Dim startInfo As ProcessStartInfo
            Dim statusText As String
            Dim foundLine As String
            Dim replacement As String

            startInfo = New ProcessStartInfo()

            Try
                Dim solverPath As String
                Dim modelFile As String = CStr(GetResourceObject(186350))
                ' Plain concatenation adds no separator, so the resource string must begin with
                ' one.
                modelFile = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & CStr(GetResourceObject(186376))
                solverPath = CStr(FlexGridHelpers.InterpreterPath)
                startInfo.FileName = solverPath
                startInfo.WindowStyle = ProcessWindowStyle.Hidden
                startInfo.Arguments = String.Format(CStr(GetResourceObject(19612)), modelFile)
                ' Redirecting standard output requires UseShellExecute to be False.
                startInfo.UseShellExecute = False
                startInfo.RedirectStandardOutput = True
                startInfo.CreateNoWindow = True

                Using proc As Process = Process.Start(startInfo)
                    Dim output As String
                    Dim index As Integer
                    Dim value As Integer
                    Dim slot As Integer

                    Using reader As IO.StreamReader = proc.StandardOutput
                        ' ReadToEnd blocks until the process closes its output, so everything
                        ' below sees the complete text.
                        output = reader.ReadToEnd()
                    End Using

                    ' With no output, the method returns before the grid columns or List2 are
                    ' touched.
                    If output = "" Then
                        MsgBox(SharedState.NoOutputMessage, MsgBoxStyle.OkOnly)
                        Exit Sub
                    End If

                    Dim lines(10000) As String
                    lines = Split(output, CStr(GetResourceObject(10468)))
                    index = 0

                    ' Columns are reset before the status check, even on branches that exit
                    ' afterwards.
                    SetupGridColumns(CStr(SharedState.ResultColumns))

                    Try
                        foundLine = Array.Find(lines, AddressOf DelegateCache.SharedInstance.MatchesFirstPrefix)

                        ' Markers are tested in order and only the first match acts; the last two
                        ' branches return before any rows are loaded.
                        If output.Contains(CStr(GetResourceObject(19218))) Then
                            List2.AddItem(SharedState.StatusLabel & CStr(GetResourceObject(68588)))
                            ' A failure here is swallowed, leaving only the status label in List2.
                            Try
                                foundLine = Array.Find(lines, AddressOf DelegateCache.SharedInstance.MatchesSecondPrefix)
                                replacement = CStr(GetResourceObject(186398))
                                statusText = Replace(foundLine, CStr(GetResourceObject(19254)), replacement)
                                statusText = Replace(statusText, CStr(GetResourceObject(68618)), "")
                                List2.AddItem(statusText)
                            Catch ex As Exception
                            End Try
                        ElseIf output.Contains(CStr(GetResourceObject(19314))) Then
                            List2.AddItem(CStr(GetResourceObject(186432)))
                            ' Each line containing the marker is listed together with the line
                            ' after it.
                            For index = 1 To lines.Length - 1
                                If lines(index).Contains(CStr(GetResourceObject(19336))) Then
                                    List2.AddItem(lines(index))
                                    List2.AddItem(lines(index + 1))
                                End If
                            Next
                        ElseIf output.Contains(CStr(GetResourceObject(19344))) Then
                            List2.AddItem(SharedState.InfeasibleMessage)
                            Exit Sub
                        ElseIf output.Contains(CStr(GetResourceObject(186506))) Then
                            List2.AddItem(CStr(GetResourceObject(186546)))
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        foundLine = Array.Find(lines, AddressOf DelegateCache.SharedInstance.MatchesThirdPrefix)
                    Catch ex As Exception
                    End Try

                    ' Array.Find yields Nothing when no line matches, and IndexOf then gives -1,
                    ' so the method ends before Ergeb is cleared.
                    index = Array.IndexOf(lines, foundLine)
                    If index < 0 Then
                        Exit Sub
                    End If

                    ' Only the header row is kept, and its columns 3 to 5 are blanked before new
                    ' rows are added.
                    Ergeb.Rows.Count = 1
                    Ergeb(0, 3) = ""
                    Ergeb(0, 4) = ""
                    Ergeb(0, 5) = ""

                    ' The index advances before parsing, so the start line itself is skipped. The
                    ' line holding the end marker stops the loop and is not parsed.
                    Do While Not lines(index).Contains(CStr(GetResourceObject(27348)))
                        index = index + 1
                        Dim fields(10) As String
                        fields = Split(lines(index), CStr(GetResourceObject(6976)))
                        If Not lines(index).Contains(CStr(GetResourceObject(27348))) Then
                            ' The first field is shifted up by one; for example, "0" gives slot 1
                            ' and "4" gives slot 5.
                            slot = CInt(CDbl(fields(1)) + 1)
                            value = CInt(fields(2))
                            ' Rows whose fourth field converts to zero or less are neither stored
                            ' nor shown.
                            If CDbl(ConvertValue(fields(3))) > 0 Then
                                _values(slot) = value
                                ' Deviation is the result minus the factor at the same slot; value
                                ' 12 with factor 10 gives 2.
                                _deviations(slot) = _values(slot) - CType(UiDefaults.Factors, Single())(slot)
                                Ergeb.AddItem(slot.ToString() & CStr(GetResourceObject(5522)) & CStr(_deviations(slot)) & CStr(GetResourceObject(5522)) & _values(slot).ToString())
                            End If
                        End If
                    Loop

                    If _activityCount > 1 Then
                        If _isActive Then
                            Do
                                Try
                                    ' Val of non-numeric text or of a cancelled (empty) entry is
                                    ' 0, so the prompt repeats until a non-zero number is entered.
                                    _currentIndex = CInt(Val(InputBox(SharedState.ActivityPrompt & CStr(GetResourceObject(2432)), Me.Text, CStr(GetResourceObject(28086)), -1, -1)))
                                    If _currentIndex <> 0 Then
                                        Exit Do
                                    End If
                                Catch ex As Exception
                                End Try
                            Loop
                        End If
                    Else
                        _currentIndex = 1
                    End If

                    ' Runs only after Ergeb is filled and _currentIndex is chosen.
                    gantt()
                End Using
            Catch ex As Exception
                ' Any exception not swallowed by an inner block ends the run here, skipping
                ' gantt().
                MsgBox(ex.Message, MsgBoxStyle.OkOnly)
            End Try
        End Sub

        Private Sub OnWriteModelClick(sender As Object, e As EventArgs)
            ' SEZBestimmen runs before the model is written.
            SEZBestimmen()
            GAMSModellSchreiben(CStr(GetResourceObject(7058)))
        End Sub

        Private Sub OnReadResultsClick(sender As Object, e As EventArgs)
            GAMSErgebnisEinlesen()
        End Sub

    End Class
End Namespace
