Imports System.Text
Imports System.IO
Imports System.Drawing.Imaging
Imports Lassalle.Flow

Namespace PMT
Partial Public Class MainForm4
    Inherits System.Windows.Forms.Form


#Region "Flussdiagramm"


    Private Sub RunExternalProcess()
        Dim input As String

        Dim psi As New System.Diagnostics.ProcessStartInfo
        Try

            Dim ffmpeg As String
            Dim userManualPath As String = ""

            userManualPath = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\pmt.pdf"
            ffmpeg = Helpers.FlexGridHelpers.Label
            psi.FileName = ffmpeg
            psi.WindowStyle = ProcessWindowStyle.Hidden
            psi.Arguments = String.Format("/K ""{0}""", userManualPath)
            ' Redirecting standard output requires UseShellExecute to be False.
            psi.UseShellExecute = False
            psi.RedirectStandardOutput = True
            psi.CreateNoWindow = True
            Geometry.UiDefaults.IsReadOnlyFlag = False

            _outputBuffer = New System.Text.StringBuilder()

            Using p As Process = Process.Start(psi)

                Using sr As StreamReader = p.StandardOutput
                    ' ReadToEnd blocks until the tool closes its standard output, so all parsing
                    ' runs on the complete output.
                    input = sr.ReadToEnd()

                    Dim result As String
                    Dim erg(1000) As String

                    ' Splitting on carriage return alone leaves any following line feed at the
                    ' start of the next piece, so the checks below use Contains rather than
                    ' StartsWith.
                    erg = Split(input, Chr(13))

                    Dim k As Integer = 0
                    Dim knotenA, knotenZ As Integer
                    Dim kmAwandeln As Double
                    Dim aendAnfang As Integer
                    Dim mapName As String

                    Try
                        ' Array.Find is used only to call Auswerten on each line, stopping at the
                        ' first one for which it returns True; the found line is discarded.
                        Array.Find(erg, AddressOf Auswerten)

                        If input.Contains("digraph") Then

                            list2.AddItem(Localization.SharedState.FLUSS_NULL & "")

                            ' Any failure while adding the map name is swallowed so the node parse
                            ' below still runs.
                            Try
                                result = Array.Find(erg, Function(x) (x.Contains("node create mapname")))
                                mapName = Localization.SharedState.FLUSS_NAME & ""
                                result = Replace(result, "", mapName)
                                result = Replace(result, Chr(34), "")
                                list2.AddItem(result)
                            Catch ex As Exception
                            End Try
                        Else
                            If input.Contains("node show mapmatrix") Then

                                list2.AddItem(Localization.SharedState.FLUSS_MAP_MATRIX)

                                ' k is reused below as the starting index of the search for the
                                ' first node line.
                                For k = 1 To erg.Length - 1
                                    If erg(k).Contains("#Settings") Then
                                        list2.AddItem(erg(k))
                                        list2.AddItem(erg(k + 1))
                                    End If
                                Next

                            Else

                                If input.Contains("node show errormatrix") Then
                                    list2.AddItem(Localization.SharedState.FLUSS_ERR_MATRIX)
                                    ' Leaving here still disposes the reader and the process, but
                                    ' skips the grid fill and the final PopulateGrid call.
                                    Exit Sub
                                End If

                            End If
                        End If

                    Catch ex As Exception
                    End Try

                    ' If no line contains "Node  1", the index runs past the array and the outer
                    ' handler adds the exception text to list2.
                    Do While erg(k).Contains("Node  1") = False
                        k = k + 1
                    Loop
                    Dim zeile As String = erg(k)
                    aendAnfang = zeile.IndexOf(">> Settings:")
                    zeile.Substring(aendAnfang + 5)
                    ' Both arrays are cleared so nodes missing from this run show as empty instead
                    ' of keeping earlier values.
                    Array.Clear(_cellValues2, 0, _cellValues2.Length)
                    Array.Clear(_flags, 0, _flags.Length)


                    ' k is advanced before parsing, so the "Node  1" line itself is never read as
                    ' data, and the summary line is skipped by the check below.
                    Do While erg(k).Contains(">> Summary.") = False
                        k = k + 1
                        Dim teilerg(10) As String
                        teilerg = Split(erg(k), Chr(44))
                        If erg(k).Contains(">> Summary.") = False Then
                            ' Node numbers in the output are zero based and the grids start at 1.
                            ' For example, a line "x, 0, 2, 12.6" sets _cellValues2(1, 3) to 13
                            ' and _flags(1) to 1.
                            knotenA = CDbl(teilerg(1)) + 1
                            knotenZ = CDbl(teilerg(2)) + 1
                            kmAwandeln = CDbl(Trim(teilerg(3)))
                            ' When the same node pair appears twice, the later line wins.
                            _cellValues2(knotenA, knotenZ) = CInt(kmAwandeln)
                            _flags(knotenA) = 1
                        End If

                    Loop

                    For k = 1 To _rowCount

                        ' The flag column sits three columns after the last matrix column.
                        glsys(k, _maxColumn + 3) = _flags(k)

                    Next
                    FirstPassDone = 1
                    If Helpers.FlexGridHelpers.ShowNetwork = True Then
                        IsLoaded = True
                        NetzBild()
                    Else
                        ComputeLayout()
                        Bild()

                    End If

                    For k = 1 To _rowCount
                        For _columnIndex3 = 1 To _maxColumn
                            ergeb.Row = k
                            ergeb.Col = _columnIndex3
                            ' A zero value and a missing pair both show as an empty cell.
                            If _cellValues2(k, _columnIndex3) = 0 Then
                                ergeb(k, _columnIndex3) = ""
                            Else
                                ergeb(k, _columnIndex3) = Format(_cellValues2(k, _columnIndex3), "")
                            End If
                        Next
                        ergeb.Col = 0
                    Next

                    Try
                        ergeb.GetCellRange(1, 1, _rowCount, _columnCount).StyleNew.ForeColor = Color.Red
                    Catch ex As Exception
                    End Try

                End Using
            End Using
        Catch ex As Exception
            Dim s As String
            s = Localization.SharedState.TEXT_63 & "" & ex.ToString()
            list2.AddItem(s)
        End Try

        ' PopulateGrid also runs after a failed run, so the grid is refreshed either way.
        PopulateGrid(Nothing, Nothing)

    End Sub

    Private Sub OnProcessExited(ByVal obj As Object, ByVal args As EventArgs)
        Dim input As String
        Using sr As StreamReader = CType(obj, Process).StandardError
            Try
                input = sr.ReadToEnd()
                If input <> "" Then
                    list2.AddItem(input)
                End If
            Catch ex As Exception
            End Try
        End Using
    End Sub

    Public Sub OutputHandler(ByVal sender As Object, ByVal e As DataReceivedEventArgs)
        If Not String.IsNullOrEmpty(e.Data) Then
            ' Empty lines are dropped, and each kept line gets its own line break.
            _outputBuffer.Append(e.Data & Environment.NewLine)
        End If
    End Sub

    Public Sub ChartSpeichern()
        saveImageAs()
    End Sub

    Public Sub ChartClipboard()
        Dim tmpMetafile As Metafile
        ' Every item is selected only for the export and deselected afterwards.
        For Each flowItem As Item In AddFlow1.Items
            flowItem.Selected = True
        Next
        tmpMetafile = AddFlow1.ExportMetafile(True, True, False)
        PutMetafileOnClipboard(Me.Handle, tmpMetafile)
        For Each flowItem As Item In AddFlow1.Items
            flowItem.Selected = False
        Next
    End Sub

    Public Sub ChartDrucken()
        Dim prn As New Lassalle.PrnFlow.PrnFlow()
        prn.FitToPage = True
        Dim pageSize As SizeF = getSize()
        prn.PageSetup()
        prn.Print(AddFlow1)
        AddFlow1.Refresh()
    End Sub

    Public Function getSize() As Size
        Dim rt As Size = Size.Empty
        Try
            rt.Width = Geometry.UiDefaults.LevelCount
            rt.Height = Geometry.UiDefaults.SlotCount
        Catch ex As Exception
            ' An empty size is returned if the stored defaults cannot be read.
            rt = Size.Empty
        End Try

        Return rt
    End Function
    Public Function getRect() As Rectangle
        Dim rt As Rectangle = Rectangle.Empty
        Try
            rt.X = Geometry.UiDefaults.ColumnCount
            rt.Y = Geometry.UiDefaults.BatchSize
            rt.Width = Geometry.UiDefaults.LevelCount
            rt.Height = Geometry.UiDefaults.SlotCount
        Catch ex As Exception
            rt.X = 0
            rt.Y = 0
            If AddFlow1.Visible = True Then
                rt.Width = AddFlow1.Width
                rt.Height = AddFlow1.Height

            Else
                rt.Width = AddFlow1.Width

                rt.Height = AddFlow1.Height

            End If
        End Try
        Return rt
    End Function

    ''' <summary>
    ''' Turning the network view off rebuilds the standard layout at once; turning it on regenerates
    ''' the graph data before drawing.
    ''' </summary>
    Private Sub UpdateChartOptions(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MitLandkarteToolStripMenuItem.Click
        If MitLandkarteToolStripMenuItem.Checked = True Then
            Helpers.FlexGridHelpers.ShowNetwork = False
            MitLandkarteToolStripMenuItem.Checked = False
            ComputeLayout()
            Bild()
        Else
            Helpers.FlexGridHelpers.ShowNetwork = True
            MitLandkarteToolStripMenuItem.Checked = True
        End If

        If Helpers.FlexGridHelpers.ShowNetwork = True Then
            EditorToolStripMenuItem.Visible = True
            GraphDatenErzeugen()
            NetzBild()
        Else
            EditorToolStripMenuItem.Visible = False
        End If
    End Sub


    Private Sub OnEditorClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EditorToolStripMenuItem.Click
        IsLoaded = False
        DatenUebergabe()
        Geometry.UiDefaults.EmptyText = ""
        ' ShowDialog blocks until the editor closes, so the chart and glsys are cleared and
        ' rebuilt only after editing ends.
        Editor.ShowDialog(Me)
        AddFlow1.Items.Clear()
        glsys.BeginUpdate()
        glsys.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        glsys.EndUpdate()
        NetzBild()
        DatenUebernahme()
        Button1.Text = Localization.SharedState.CalculateCaption
        PopulateGrid(Nothing, Nothing)
    End Sub


#End Region

#Region "Eigenschaften"

#End Region

End Class
End Namespace
