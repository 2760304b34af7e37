Imports System.IO

Namespace PMT
    Partial Public Class MainForm3
        Inherits System.Windows.Forms.Form


        Private Sub ImportScheduleData()

            Dim StatusTemp As Integer
            Dim processInfo As ProcessStartInfo
            Dim statusText As String
            Dim worker2 As String
            Dim statusFlag As Integer = 0

            VAMHeuristikToolStripMenuItem.Checked = False

            _hasPendingChanges = False

            StatusTemp = 0

            If StatusTemp = 0 Then

                processInfo = New ProcessStartInfo

                Try
                    Dim exePath As String
                    Dim InternetCache As String = ""
                    InternetCache = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\Temporary Internet Files"

                    exePath = Helpers.FlexGridHelpers.Label

                    processInfo.FileName = exePath
                    processInfo.WindowStyle = ProcessWindowStyle.Hidden
                    processInfo.Arguments = String.Format("", InternetCache)
                    ' Redirecting standard output requires UseShellExecute to be False.
                    processInfo.UseShellExecute = False
                    processInfo.RedirectStandardOutput = True
                    processInfo.CreateNoWindow = True

                    Dim proc As Process
                    proc = System.Diagnostics.Process.Start(processInfo)

                    Dim result As String
                    Dim ss() As String
                    Dim LP0 As Integer
                    Dim L1int As Integer
                    Dim C1int As Integer
                    Dim s As String
                    Dim ss2() As String

                    Using proc
                        Using reader As StreamReader = proc.StandardOutput
                            ' The whole output is read before parsing, so this waits until the
                            ' tool closes its output.
                            result = reader.ReadToEnd()
                        End Using

                        ReDim ss(200)
                        ' Lines are split on line feeds only, so lines ending in CR+LF keep the
                        ' carriage return.
                        ss = Split(result, vbLf)

                        LP0 = 0

                        Try

                            s = Array.Find(ss, Function(element) element = "Top - Usage Report:")
                            If result.Contains("...") Then
                                Try

                                    s = Array.Find(ss, Function(element) element = "total pid cpu%...............")

                                    s = Replace(s, "...", "")

                                    worker2 = Localization.SharedState.Caption2 & "\Temp\fetterestemp.tmp"

                                    statusText = Replace(s, "", worker2)

                                    Dim usage As Single = CSng(s.Substring(3))

                                    statusText = statusText & "" & s & ""

                                    s = Array.Find(ss, Function(element) element = "")

                                    s = Replace(s, "...", "")

                                    statusText = statusText & s & ""
                                Catch ex As Exception
                                End Try

                            ElseIf result.Contains("") Then
                                statusText = Localization.SharedState.HeaderText
                                For LP0 = 1 To ss.Length - 1
                                    If ss(LP0).Contains("") Then
                                        statusText = statusText & ss(LP0) & "" & ss(LP0 + 1)
                                    End If
                                Next LP0
                            ElseIf result.Contains("") Then
                                statusText = Localization.SharedState.IdleText
                                ' This exit skips the grid update and the chart refresh; the Using
                                ' blocks still dispose the process.
                                Return
                            End If

                        Catch ex As Exception
                        End Try

                        Do Until ss(LP0).Contains("")
                            LP0 = LP0 + 1
                        Loop

                        ' The line containing "--command" ends the scan and is never parsed as
                        ' data.
                        Do Until ss(LP0).Contains("--command")
                            LP0 = LP0 + 1
                            ReDim ss2(10)
                            ' Splitting on single spaces makes each extra space an empty field, so
                            ' the field positions assume one space between values.
                            ss2 = Split(ss(LP0), " ")

                            If Not ss(LP0).Contains("--command") Then
                                ' Field 1 without "%" is the station and field 2 without "." is
                                ' the column, both shifted up by one; e.g. "0%" and "7." store
                                ' column 8 for row 1.
                                L1int = CInt(Replace(ss2(1), "%", ""))
                                L1int = L1int + 1
                                C1int = CInt(Replace(ss2(2), ".", ""))
                                C1int = C1int + 1
                                ' Only a third field equal to 1 records the mapping; other rows
                                ' keep their earlier value in _columnIndices.
                                If CDbl(ss2(3)) = 1 Then
                                    _columnIndices(L1int) = C1int
                                End If
                            End If

                        Loop

                    End Using

                    ' Rows 1 to _rowCount are written into the column right after the last
                    ' configured one, so _columnIndices needs at least _rowCount + 1 entries.
                    For _currentRow = 1 To _rowCount
                        glsys(_columnCount2 + 1, _currentRow) = _columnIndices(_currentRow).ToString
                    Next

                    _hasPendingChanges = False
                    RunChartReport(Nothing, Nothing)

                Catch ex As Exception
                    ' Any failure here also skips the chart refresh, and rows already written stay
                    ' in the grid.
                    Dim errorMessage As String = ex.Message
                End Try

            End If

        End Sub

        Private Sub OnHelpClick(sender As Object, e As EventArgs)
            HilfeAufrufen()
        End Sub

    End Class
End Namespace
