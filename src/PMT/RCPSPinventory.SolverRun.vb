' Runs an external solver program hidden, captures its whole console output and splits it into
' lines. Markers in that output decide which status lines go into the list grid, or whether to
' stop early. Lines from a results section are parsed into activity start and finish times, which
' are written into _startTimes and _finishTimes and shown in the result grid. The resource-load
' and Gantt charts are then redrawn from those times. The file also resets the status grid to a
' single styled message and saves the inventory to XML.
Imports C1.Win.FlexChart
Imports C1.Win.C1FlexGrid
Imports System.IO
Namespace PMT
Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form


    Private Sub RunSolverAndLoadResults()
        Dim startinfo As New ProcessStartInfo()
        Dim Exe As String
        Dim path As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & CStr(GetResourceByIndex(186376))
        Exe = CStr(Helpers.FlexGridHelpers.Label)
        startinfo.FileName = Exe
        startinfo.WindowStyle = ProcessWindowStyle.Hidden
        startinfo.Arguments = String.Format(CStr(GetResourceByIndex(19612)), path)
        ' Output can only be redirected when UseShellExecute is False.
        startinfo.UseShellExecute = False
        startinfo.RedirectStandardOutput = True
        startinfo.CreateNoWindow = True
        Using DosProcess As Process = Process.Start(startinfo)
            Dim rv As String
            Using DosProcHandler As StreamReader = DosProcess.StandardOutput
                ' ReadToEnd blocks until the solver closes its output, so all parsing below sees
                ' the complete text.
                rv = DosProcHandler.ReadToEnd()
                DosProcHandler.Close()
            End Using

            Dim DatavonExcel(200) As String
            ' A limit of -1 keeps every piece. Split returns a new array, so the 200-element size
            ' declared above is never used.
            DatavonExcel = Split(rv, CStr(GetResourceByIndex(10468)), -1, CompareMethod.Binary)
            Dim temp As String = Nothing

            Dim counter As Integer = 0

            Try
                temp = Array.Find(DatavonExcel, AddressOf PredicateCache.Instance.HasFirstPrefix)
                ' The markers are tested in order and the first match wins. The last two branches
                ' exit before any results are loaded.
                If rv.Contains(CStr(GetResourceByIndex(19218))) Then
                    GetList2Grid(Me).AddItem(Localization.SharedState.StartPath & CStr(GetResourceByIndex(68588)))
                    Try
                        temp = Array.Find(DatavonExcel, AddressOf PredicateCache.Instance.HasSecondPrefix)
                        Dim txt As String
                        txt = CStr(GetResourceByIndex(186398))
                        Dim Pos As String = temp.Replace(CStr(GetResourceByIndex(19254)), txt)
                        GetList2Grid(Me).AddItem(Pos)
                    Catch ex As Exception
                    End Try
                ElseIf rv.Contains(CStr(GetResourceByIndex(19314))) Then
                    GetList2Grid(Me).AddItem(CStr(GetResourceByIndex(186432)))
                    ' Each line holding the marker is added to the grid together with the line
                    ' after it. Any exception here is caught below, so control still reaches the
                    ' result search.
                    For counter = 1 To DatavonExcel.Length - 1
                        If DatavonExcel(counter).Contains(CStr(GetResourceByIndex(19336))) Then
                            GetList2Grid(Me).AddItem(DatavonExcel(counter))
                            GetList2Grid(Me).AddItem(DatavonExcel(counter + 1))
                        End If
                    Next
                ElseIf rv.Contains(CStr(GetResourceByIndex(19344))) Then
                    GetList2Grid(Me).AddItem(Localization.SharedState.CalculationNotice)
                    Exit Sub
                Else
                    MsgBox(GetResourceByIndex(28842), MsgBoxStyle.OkOnly)
                    Exit Sub
                End If

            Catch ex As Exception
            End Try


            Try
                temp = Array.Find(DatavonExcel, AddressOf PredicateCache.Instance.HasThirdPrefix)

            Catch ex As Exception

            End Try
            ' If no line matches, Find gives Nothing. Split produces no Nothing elements, so
            ' IndexOf returns -1 and loading stops.
            counter = Array.IndexOf(DatavonExcel, temp)
            If counter < 0 Then Exit Sub

            ' Setting the row count to 1 keeps only the header row and drops results from an
            ' earlier run.
            GetResultGrid(Me).Rows.Count = 1
            GetResultGrid(Me)(0, 3) = ""
            GetResultGrid(Me)(0, 4) = ""
            GetResultGrid(Me)(0, 5) = ""

            Try
                ' The counter advances before each parse, so the section's first line is skipped.
                ' The loop ends at the line holding the closing marker.
                Do While DatavonExcel(counter) IsNot Nothing AndAlso Not DatavonExcel(counter).Contains(CStr(GetResourceByIndex(27348)))
                    counter += 1
                    Dim test(10) As String
                    test = Split(DatavonExcel(counter), CStr(GetResourceByIndex(6976)), -1, CompareMethod.Binary)
                    If Not DatavonExcel(counter).Contains(CStr(GetResourceByIndex(27348))) Then
                        ' Field 1 is shifted by one, so "4" becomes activity 5. Only rows whose
                        ' field 3 converts to a positive value are stored. The start is the finish
                        ' minus that activity's factor: finish 12 with factor 5 gives start 7.
                        Dim nleer As Integer = CInt(CDbl(test(1)) + 1)
                        Dim endzeit As Integer = CInt(test(2))
                        If CDbl(ConvertWithConverter(test(3))) > 0 Then
                            _finishTimes(nleer) = endzeit
                            _startTimes(nleer) = _finishTimes(nleer) - Geometry.UiDefaults.Factors(nleer)
                            GetResultGrid(Me).AddItem(nleer.ToString() & CStr(GetResourceByIndex(5522)) & CStr(FormatFloat(_startTimes(nleer))) & CStr(GetResourceByIndex(5522)) & _finishTimes(nleer).ToString())
                        End If
                    End If
                Loop
            Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException
                MsgBox(ex.Message, MsgBoxStyle.OkOnly)
            Catch ex As Exception
            End Try

            ' With one resource or fewer the step is 1. With the Gantt chart disabled the step
            ' keeps its old value. Otherwise the user is asked again until the input parses to a
            ' nonzero number.
            Do
                If _resourceCount <= 1 Then
                    _currentStep = 1
                    Exit Do
                End If
                If Not _ganttEnabled Then Exit Do
                Try
                    _currentStep = CInt(ParseNumber(InputBox(Localization.SharedState.StepPrompt & CStr(GetResourceByIndex(2432)), Me.Text, CStr(GetResourceByIndex(28086)))))
                    If _currentStep <> 0 Then Exit Do
                Catch ex As Exception
                End Try
            Loop

            ' The charts read the start and finish times filled in above, so they must be drawn
            ' after parsing.
            RessourcenBelastung()
            gantt()
            MaschinenGantt()
        End Using
    End Sub

    ''' <summary>
    ''' Clears the list grid to one unfixed column holding only the message, with an accent
    ''' background and blue text. Spill merging lets long text run across the row.
    ''' </summary>
    Private Sub FormatResultGrid(message As String)
        Dim grid As C1FlexGrid
        Dim range As CellRange
        grid = CType(GetList2Grid(Me), C1FlexGrid)
        grid.Rows.Count = 0
        grid.Rows.Fixed = 0
        grid.Cols.Count = 1
        grid.Cols.Fixed = 0
        GetList2Grid(Me).AddItem(message)
        range = GetList2Grid(Me).GetCellRange(0, grid.Rows.Count - 1, 0, grid.Cols.Count - 1)
        range.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
        range.StyleNew.ForeColor = Color.Blue
        grid.Cols(0).TextAlign = TextAlignEnum.LeftCenter
        grid.Cols(0).Width = CInt(grid.ClientSize.Width / 1)
        grid.AllowMerging = AllowMergingEnum.Spill
        grid = Nothing
    End Sub

    ''' <summary>
    ''' Suggests the current inventory path, or a default name when none is set. On OK it records
    ''' the activity count before writing the XML, then stores the chosen path and rebuilds the
    ''' window title from it.
    ''' </summary>
    Private Sub OnSaveClicked(sender As Object, e As EventArgs)
        Dim fileName As String
        Dim dialog As SaveFileDialog
        dialog = CType(GetSaveFileDialog(Me), SaveFileDialog)
        dialog.DefaultExt = CStr(GetResourceByIndex(25320))
        dialog.Filter = CStr(GetResourceByIndex(263100))
        dialog.Title = Localization.SharedState.XmlFilter
        If _inventoryFilePath = "" Then
            dialog.FileName = CStr(GetResourceByIndex(263170))
        Else
            dialog.FileName = _inventoryFilePath
        End If
        If dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            fileName = dialog.FileName
            Geometry.UiDefaults.MaxIndex = _activityCount
            SaveXMLFile(fileName)
            Geometry.UiDefaults.NullValue = fileName
            Me.Text = Geometry.UiDefaults.EmptyValue & CStr(GetResourceByIndex(2414)) & Geometry.UiDefaults.NullValue
        End If
    End Sub
End Class
End Namespace
