' Runs an external program on an HTML file in the internet cache folder, reads its standard output
' and turns it into rows of the list2 grid, then redraws through LastBild and bild3.
' RunSolverProcess parses the output in stages: a status block, a 0/1 matrix read from
' tab-separated lines, a left-packing of that matrix, and a list of thresholds with one coloured
' row per threshold. ArraySpaltensumme supports the packing step, and ResetGrid prepares list2
' before any row is added. The remaining handlers zoom the AddFlow1 diagram from the keyboard,
' forward a menu click, and switch between TableLayoutPanel1 and a menu item depending on
' available width.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow

Namespace PMT
Partial Public Class flabgl
    Inherits Form

    ''' <summary>
    ''' Any exception in the parsing stops the remaining stages without a message, but ShowValues
    ''' and bild3 still run at the end.
    ''' </summary>
    Private Sub RunSolverProcess()
        Dim psi As New ProcessStartInfo
        Try
            Dim m, k1, ik As Integer
            Dim sFileHTML As String
            sFileHTML = "opti.html"

            sFileHTML = System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\opti.html"

            Dim filecont As String
            filecont = Helpers.FlexGridHelpers.Label
            psi.FileName = filecont
            psi.WindowStyle = ProcessWindowStyle.Hidden
            ' Quoting the path keeps a cache folder that contains spaces together as one argument.
            psi.Arguments = Chr(34) + sFileHTML + Chr(34)
            ' UseShellExecute must be False, or .NET refuses RedirectStandardOutput.
            psi.UseShellExecute = False
            psi.RedirectStandardOutput = True
            psi.CreateNoWindow = True

            Dim myProcess As System.Diagnostics.Process = System.Diagnostics.Process.Start(psi)

            Using myProcess
                Using rde As StreamReader = myProcess.StandardOutput
                    ' ReadToEnd blocks until the program closes its output, so the form waits for
                    ' the whole run.
                    Dim output As String = rde.ReadToEnd()
                    Dim lines(200) As String
                    lines = Split(output, vbCrLf)
                    Dim s As String
                    Dim i As Integer = 0
                    ResetGrid(CStr(Localization.SharedState.ResultTitle))
                    Dim j, k, ix As Integer

                    Try
                        Array.Find(lines, Function(d) d Like "OBJ.FUKTION*")
                        ' A Like pattern with a trailing * tests only the start of the whole
                        ' output. The status word must therefore come first, and output starting
                        ' with none of the three words adds no status row.
                        If output Like "INFEASIBLE*" Then
                            list2.AddItem(Localization.SharedState.Fehler1 & "")
                            Try
                                ' The inner Try keeps a failure in building the slack row from
                                ' skipping the outer status handling.
                                Dim ml As String = Array.Find(lines, Function(d) d Like "MAX IMI. SLACK*")
                                Dim slackText As String = Localization.SharedState.SlackLabel & ""
                                s = Replace(ml, "", slackText)
                                s = Replace(s, "", "")
                                list2.AddItem(s)
                            Catch ex As Exception
                            End Try
                        ElseIf output Like "VOTCESBUS*" Then
                            list2.AddItem(Localization.SharedState.OutputLEER1)
                            Dim XY As Integer = lines.Length - 1

                            ' Each line starting with "X(" is added together with the line after
                            ' it, and the scan starts at index 1.
                            For j = 1 To XY
                                If lines(j) Like "X(*" Then
                                    list2.AddItem(lines(j))
                                    list2.AddItem(lines(j + 1))
                                End If
                            Next j
                        ElseIf output Like "OPTIMAL*" Then
                            list2.AddItem(Localization.SharedState.OutputOPT1)
                        End If
                    Catch ex As Exception
                    End Try

                    While Not lines(i) Like ""
                        i = i + 1
                    End While
                    Dim zeile As String = lines(i)
                    Dim pos As Integer = zeile.IndexOf("")
                    Dim rest As String = zeile.Substring(pos + 5)
                    pos = rest.IndexOf("")
                    rest.Substring(0, 3)

                    Dim SV1(_maxIndex) As Integer
                    Dim Zge(_maxIndex, _maxIndex) As Integer
                    Array.Clear(Zge, 0, Zge.Length)

                    ' Each tab-separated row gives a row index in flds(1), a column index in
                    ' flds(2) and a value in flds(3), with the indexes converted implicitly to
                    ' Integer. Reading stops at the "OBJ.FUKTION" line or after the row whose
                    ' index equals _maxIndex.
                    While Not lines(i) Like "OBJ.FUKTION*"
                        i = i + 1
                        Dim flds(10) As String
                        flds = Split(lines(i), Chr(9))
                        If Not lines(i) Like "SCHLUSS*" Then
                            Dim moi, noi As Integer

                            moi = (flds(1))
                            noi = (flds(2))
                            If DFF1(flds(3)) > 0 Then
                                Zge(moi, noi) = 1
                            End If
                            If moi = _maxIndex Then Exit While
                        End If
                    End While

                    Dim Zge1(_maxIndex, _maxIndex) As Integer   'Reduzierter Array
                    m = 0
                    ' Columns of Zge that hold at least one 1 are moved left into Zge1 in their
                    ' original order. For example, with _maxIndex 4 and ones only in columns 2 and
                    ' 4, they become columns 1 and 2.
                    For k1 = 1 To _maxIndex

                        If ArraySpaltensumme(Zge, k1, _maxIndex, _maxIndex) > 0 Then
                            m = m + 1
                            For ik = 1 To _maxIndex
                                Zge1(ik, m) = Zge(ik, k1)
                            Next ik
                        End If
                    Next k1
                    ' Array.Copy treats both 2-D arrays as one flat row-major sequence; because
                    ' they have the same shape, each element lands at the same index.
                    Array.Copy(Zge1, Zge, Zge1.Length)  'Zurück in ursprüngliches Array
                    ' SV1(ix) receives the packed column of row ix; if a row has several ones the
                    ' highest column wins, and a row with none keeps 0.
                    For ix = 1 To _maxIndex
                        For j = 1 To _maxIndex
                            If Zge(ix, j) = 1 Then
                                SV1(ix) = j
                            End If
                        Next j
                    Next ix

                    'Bestimmung 'Untere Schranken' beim 'VAR'
                    Dim BU(_maxIndex) As Double
                    Array.Clear(BU, 0, BU.Length)
                    For i = 1 To _maxIndex
                        BU(i) = _threshold2
                    Next i

                    'Sprungzielsuche
                    For k = 1 To _maxIndex
                        For i = 1 To _maxIndex
                            If Zge(i, k) = 1 Then
                                BU(k) = BU(k) - CType(Geometry.UiDefaults.Factors, Single())(i)
                            End If
                        Next i
                    Next k

                    ' Only BU values that fell below _threshold2 are packed into Thresholds from
                    ' index 1, and ThresholdIndex holds their count.
                    m = 0
                    For i = 1 To _maxIndex
                        If BU(i) < _threshold2 Then
                            m = m + 1
                            Thresholds(m) = CSng(BU(i))

                        End If
                    Next i
                    ThresholdIndex = m
                    Dim SV2(ThresholdIndex) As Integer
                    ' ColorIndices takes over SV1 so that the display loop can find the rows
                    ' belonging to each threshold j.
                    For i = 1 To _maxIndex
                        j = SV1(i)
                        ColorIndices(i) = j
                    Next i


                    ''''''''''''''''''''BilanzierTabelle Start1.1 Anzeige Sprungziele '''''''''''''''''''''''''
                    For j = 1 To ThresholdIndex
                        s = "" + j.ToString
                        s = s + "" + Localization.SharedState.GapLabel + "" + (_threshold2 - Thresholds(j)).ToString("0.00")
                        s = s + "" + Localization.SharedState.PriceLabel + "" + Thresholds(j).ToString("0.00")
                        list2.AddItem(s)

                        s = ""

                        For i = 1 To _maxIndex
                            If ColorIndices(i) = j Then
                                If s = "" Then
                                    s = "" + s + CStr(CType(Geometry.UiDefaults.LabelTexts, Object())(i))
                                Else
                                    s = s + "" + CStr(CType(Geometry.UiDefaults.LabelTexts, Object())(i))
                                End If
                            End If
                        Next i
                        s = s + ""

                        With list2
                            .AddItem(s)
                            list2.EndUpdate()
                            ' The range spans every column of the row just added, so _rowColors(j)
                            ' colours the whole label row.
                            _highlightRange = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
                            _highlightRange.StyleNew.BackColor = _rowColors(j)
                        End With

                    Next j

                    LastBild()

                End Using
            End Using

        Catch ex As Exception
            ' The message is kept only in a local variable; nothing is shown to the user.
            Dim meldung As String = ex.Message
        End Try
        ShowValues = -1
        bild3()
    End Sub

    ''' <summary>
    ''' Sums rows 1 to numr of column spalte, skipping index 0; RunSolverProcess uses a positive sum
    ''' to decide whether a column is kept.
    ''' </summary>
    Public Function ArraySpaltensumme(ByVal matrix As Array, ByVal spalte As Integer, ByVal numr As Integer, ByVal numc As Integer) As Integer
        Dim summe As Integer = 0
        For zeile As Integer = 1 To numr
            summe = CInt(summe + matrix(zeile, spalte))
        Next zeile
        Return summe
    End Function

    Public Function IntegerInBuchstabe(ByVal zahl As Integer) As String
        ' Maps 1 to "A" and 26 to "Z" by offsetting the character code by 64.
        Return CStr(Chr(zahl + 64))
    End Function

    ''' <summary>
    ''' Clears list2 down to one unfixed column and adds header as the first row, in the accent
    ''' colour with blue text. Spill merging lets long text run into empty cells to its right.
    ''' </summary>
    Private Sub ResetGrid(ByVal header As String)
        Dim bereich As CellRange
        Try
            With list2
                .Rows.Count = 0
                .Rows.Fixed = 0
                .Cols.Count = 1
                .Cols.Fixed = 0
                .AddItem(header)
                bereich = .GetCellRange(0, .Rows.Count - 1, 0, .Cols.Count - 1)
                bereich.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                bereich.StyleNew.ForeColor = Color.Blue
                .Cols(0).TextAlign = TextAlignEnum.LeftCenter
                .Cols(0).Width = CInt(.ClientSize.Width / 1)
                .AllowMerging = AllowMergingEnum.Spill
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnBeforeAddNode(sender As Object, e As BeforeAddNodeEventArgs)

    End Sub

    Private Sub FlowKeyDown(sender As Object, e As KeyEventArgs) Handles AddFlow1.KeyDown

        ' KeyData includes modifier keys, so only the plain letters match. N fits the whole
        ' diagram extent, L resets to zoom 1, A multiplies the zoom by 1.1 and B divides it by
        ' 1.1, so A followed by B restores the zoom up to Single rounding.
        Select Case e.KeyData
            Case Keys.N
                Dim rp As RectangleF
                rp = New RectangleF(New PointF(0, 0), AddFlow1.Extent)
                AddFlow1.ZoomRectangle(rp)
                Return
            Case Keys.L
                With AddFlow1
                    .Zoom = 1.0F
                    .Refresh()
                    .Focus()
                End With
                Return
            Case Keys.A
                With AddFlow1
                    .Zoom = CSng(.Zoom * 1.1)
                    .Refresh()
                    .AutoScroll = True
                    .Focus()
                End With
                Return
            Case Keys.B
                With AddFlow1
                    .Zoom = CSng(.Zoom / 1.1)
                    .Refresh()
                    .AutoScroll = True
                    .Focus()
                End With
                Return

        End Select

    End Sub

    Private Sub OnCalculateClick(sender As Object, e As EventArgs) Handles BerechnenToolStripMenuItem.Click
        ' Both arguments are Nothing, so CalculateClick must not depend on sender or e.
        CalculateClick(Nothing, Nothing)
    End Sub

    Private Sub AdjustScrollBars()
        Dim spalte As Rectangle = C1Sizer1.Grid.Columns(0).Bounds
        Dim ort As Point = TableLayoutPanel1.Location
        Dim rechterRand As Double = ort.X + TableLayoutPanel1.Width
        ' When the first sizer column ends left of the panel's right edge, the panel is hidden,
        ' the menu item is shown and the panel is shrunk to end at that column edge. Otherwise the
        ' reverse holds, so exactly one of the two is visible after each call.
        If spalte.Width < rechterRand Then
            TableLayoutPanel1.Visible = False
            BerechnenToolStripMenuItem.Visible = True
            TableLayoutPanel1.Width = C1Sizer1.Grid.Columns(0).Bounds.Right - TableLayoutPanel1.Left
        Else
            TableLayoutPanel1.Visible = True
            BerechnenToolStripMenuItem.Visible = False
        End If
    End Sub

End Class
End Namespace
