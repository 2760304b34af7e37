' Runs a rolling-plan form's two edit grids and a shortest-path search over planning periods. The
' range handlers keep selection on rows 1 to _periodCount. The edit validators write non-negative
' numbers into the Demand, Deviation, ChangeFlags and Availability arrays, using the grid row as
' the period index. Dijkstra prices each candidate edge by rebuilding ChangeFlags, Capacity and
' LinkIndex, then calling FindeProduktionsPlan. The menu handlers run OptimierenRollend or save to
' XML.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class StaticUncertaintyRollend
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Cancels any range that would include header row 0 or a row past _periodCount. Each row is
    ''' tested separately and any hit sets Cancel; nothing resets it to False.
    ''' </summary>
    Private Sub ProcessGridRangeRows(a As Object, b As RangeEventArgs)
        Dim cellRange As CellRange
        cellRange = b.NewRange
        If cellRange.ContainsRow(0) Then
            b.Cancel = True
        End If
        For i As Integer = _periodCount + 1 To C1FlexGridStaticDispositiveEntscheidungRollend.Rows.Count - 1
            cellRange = b.NewRange
            If cellRange.ContainsRow(i) Then
                b.Cancel = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only data columns on period rows are checked. A non-numeric or negative entry shows an
    ''' error, empties the editor and cancels the edit.
    ''' </summary>
    Private Sub C1FlexGrid_ValidateEdit(a As Object, b As ValidateEditEventArgs)
        Dim cellRange As CellRange
        Dim cellVal As Single
        If b.Col > 0 And b.Row > 0 And b.Row <= _periodCount Then
            If IsNumeric(C1FlexGridStaticDispositiveEntscheidungRollend.Editor.Text) Then
                cellVal = CSng(C1FlexGridStaticDispositiveEntscheidungRollend.Editor.Text)
                If cellVal >= 0 Then
                    Select Case b.Col
                        Case 1
                            Demand(b.Row) = cellVal
                        Case 2
                            Deviation(b.Row) = cellVal
                        Case 3
                            ' Column 3 is a 0/1 change flag: any positive value, e.g. 0.3, is
                            ' stored and shown as 1, while 0 stays 0.
                            If cellVal > 0 Then
                                cellVal = 1
                                C1FlexGridStaticDispositiveEntscheidungRollend.Editor.Text = CStr(1)
                            End If
                            ChangeFlags(b.Row) = CInt(cellVal)
                        ' Columns 4 and 5 accept any non-negative number but store nothing.
                        Case 4, 5
                        Case 6
                            Availability(b.Row) = cellVal
                            ' A positive availability sets ChangeFlags and column 3 to 1 and tints
                            ' the cell light sky blue. Zero resets both to 0, blanks column 6 and
                            ' restores white.
                            If cellVal > 0 Then
                                ChangeFlags(b.Row) = 1
                                C1FlexGridStaticDispositiveEntscheidungRollend(b.Row, 3) = Format(1, "")
                                cellRange = C1FlexGridStaticDispositiveEntscheidungRollend.GetCellRange(b.Row, 6, b.Row, 6)
                                cellRange.StyleNew.BackColor = Color.LightSkyBlue
                            Else
                                ChangeFlags(b.Row) = 0
                                C1FlexGridStaticDispositiveEntscheidungRollend(b.Row, 3) = Format(0, "")
                                C1FlexGridStaticDispositiveEntscheidungRollend(b.Row, 6) = ""
                                cellRange = C1FlexGridStaticDispositiveEntscheidungRollend.GetCellRange(b.Row, 6, b.Row, 6)
                                cellRange.StyleNew.BackColor = Color.White
                            End If
                    End Select
                    Return
                End If
            End If
            MsgBox("Keine gültige Eingabe", MsgBoxStyle.Critical, Me.Text)
            C1FlexGridStaticDispositiveEntscheidungRollend.Editor.Text = ""
            b.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the same row restriction to C1FlexGrid1.
    ''' </summary>
    Private Sub RestrictGridSelectionToPeriods(a As Object, b As RangeEventArgs)
        Dim cellRange As CellRange
        cellRange = b.NewRange
        If cellRange.ContainsRow(0) Then
            b.Cancel = True
        End If
        For i As Integer = _periodCount + 1 To C1FlexGrid1.Rows.Count - 1
            cellRange = b.NewRange
            If cellRange.ContainsRow(i) Then
                b.Cancel = True
            End If
        Next
    End Sub

    Private Sub ValidateGridEntry(a As Object, b As ValidateEditEventArgs)
        Dim cellVal As Single
        ' Only column 3 passes this test, so the Select always takes the Availability branch.
        ' Edits in other columns go through unchecked.
        If b.Col > 0 And b.Col = 3 And b.Row > 0 And b.Row <= _periodCount Then
            If IsNumeric(C1FlexGrid1.Editor.Text) Then
                cellVal = CSng(C1FlexGrid1.Editor.Text)
                If cellVal >= 0 Then
                    Select Case b.Col
                        Case 1
                            Demand(b.Row) = cellVal
                        Case 2
                            Deviation(b.Row) = cellVal
                        Case 3
                            Availability(b.Row) = CSng(CStr(cellVal))
                    End Select
                    Return
                End If
            End If
            MsgBox("Keine gültige Eingabe", MsgBoxStyle.Critical, Me.Text)
            C1FlexGrid1.Editor.Text = ""
            b.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' length is EndPeriod - _startIndex + 2 and must not exceed 51, the upper bound of prev.
    ''' Schedule(b) holds the cheapest known cost to b, with 100000000 meaning unreached.
    ''' PeriodIndex(b) is b's predecessor, and prev(b) &gt; 0 marks b as open.
    ''' </summary>
    Public Sub Dijkstra(start As Integer)
        Dim prev(51) As Integer
        Dim min, cost As Single
        Dim i, b, e, g, found As Integer
        Dim length As Integer = _periodCount + 1
        length = EndPeriod - _startIndex + 1 + 1
        For b = 1 To length
            prev(b) = 0
            Schedule(b) = 100000000.0F
            PeriodIndex(b) = 0
        Next
        prev(start) = start
        Schedule(start) = 0
        ' ChangeFlags is rebuilt for every edge, so afterwards it holds only the last edge's
        ' flags, not the edited input.
        Array.Clear(ChangeFlags, 0, ChangeFlags.Length)
        ' Each pass expands the open period with the lowest Schedule; the loop ends when none is
        ' open.
        Do
            For b = 1 To length
                If prev(b) > 0 Then
                    found = 1
                    Exit For
                Else
                    found = 0
                End If
            Next
            If found = 0 Then
                Exit Do
            End If

            min = 100000000.0F
            For b = 1 To length
                If prev(b) > 0 Then
                    If Schedule(b) < min Then
                        min = Schedule(b)
                        i = b
                    End If
                End If
            Next

            ' Edges run only forward, so every predecessor chain descends to start, whose
            ' PeriodIndex stays 0.
            For g = i + 1 To length
                Array.Clear(ChangeFlags, 0, ChangeFlags.Length)
                ' Flags i and its predecessor chain: with PeriodIndex(4)=2, PeriodIndex(2)=1 and
                ' PeriodIndex(1)=0, i=4 flags periods 4, 2 and 1.
                e = PeriodIndex(i)
                While e <> 0
                    ChangeFlags(e) = 1
                    e = PeriodIndex(e)
                End While
                ChangeFlags(i) = 1

                Array.Clear(Capacity, 0, Capacity.Length)
                ' Capacity accumulates demand since the latest flagged period. With Demand 10, 20,
                ' 30 and flags at 1 and 3, it becomes 10, 30, 30.
                For b = 1 To g - 1
                    If ChangeFlags(b) = 0 Then
                        Capacity(b) = Capacity(b - 1) + Demand(b)
                    Else
                        Capacity(b) = Demand(b)
                    End If
                Next

                ' LinkIndex lists the flagged periods up to i, counted in Horizon, then g as an
                ' uncounted closing entry.
                b = 0
                Horizon = 0
                For e = 1 To i
                    If ChangeFlags(e) = 1 Then
                        b += 1
                        LinkIndex(b) = e
                        Horizon += 1
                    End If
                Next
                b += 1
                LinkIndex(b) = g
                FindeProduktionsPlan()

                ' Charges Budget for each flagged period before g plus MaxCapacity times Deficit,
                ' read after FindeProduktionsPlan. Example: flags 1 and 3, g=5, Budget 100,
                ' MaxCapacity 2 and Deficit 5 in period 2 give 200 + 10 = 210.
                cost = 0
                For e = 1 To g - 1
                    If ChangeFlags(e) = 1 Then
                        cost += Budget
                    End If
                    cost += MaxCapacity * Deficit(e)
                Next
                _costMatrix(i, g) = cost

                ' Zero cost never relaxes; a cheaper positive cost updates g's cost and
                ' predecessor and reopens g.
                If _costMatrix(i, g) > 0 Then
                    If Schedule(g) > _costMatrix(i, g) Then
                        Schedule(g) = _costMatrix(i, g)
                        PeriodIndex(g) = i
                        prev(g) = g
                    End If
                End If
            Next
            ' Closes i; a later cheaper relaxation can reopen it.
            prev(i) = 0
        Loop
    End Sub

    Private Sub OnOptimizeClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptimierenToolStripMenuItem.Click
        TabControl1.SelectedIndex = 0
        Call OptimierenRollend()

    End Sub

    Private Sub OnSaveClick(sender As Object, e As EventArgs) Handles SpeichernToolStripMenuItem.Click
        Dim tfilename As String
        DialogSaveXML.DefaultExt = ""
        DialogSaveXML.Filter = ""
        DialogSaveXML.Title = Localization.SharedState.XmlFilter
        ' A stored export path is offered as the default name; saving happens only on OK.
        If _exportFilePath = "" Then
            DialogSaveXML.FileName = ""
        Else
            DialogSaveXML.FileName = _exportFilePath
        End If
        If DialogSaveXML.ShowDialog(Me) = DialogResult.OK Then
            tfilename = CType(DialogSaveXML.FileName, String)
            SaveXMLFile(tfilename)
        End If
    End Sub
End Class
End Namespace
