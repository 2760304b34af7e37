' Handles input for a per-period table shown in a C1FlexGrid and computes a shortest-path over the
' periods. Leaving the period-count box sets _periodCount, sizes the grid and fills one row per
' period from the value arrays. The other handlers loop over or bound their rows by that count, so
' it must be set first. Cell edits and the scale box write back into the same arrays. Dijkstra
' walks _adjacency over nodes 1 to _periodCount + 1 and leaves costs in _deviations and
' predecessors in _bestIndices.
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class StaticWarte
    Inherits Form


    Private Sub LoadGridData(ByVal sender As Object, ByVal e As System.EventArgs) Handles NPbox.Leave
        Dim iRow As Int32
        ' Val gives 0 for text that is not numeric, so such input takes the lower-limit branch
        ' below.
        _periodCount = CInt(Val(Me.NPbox.Text))
        If _periodCount >= 2 Then
            If _periodCount <= 30 Then
                Me.Grid3.Cols.Count = 11
                ' Row p holds period p, as in Reset: column 0 the period number, column 1 the first
                ' values and column 2 the second values. The arrays are read from index 1.
                Me.Grid3.Rows.Count = _periodCount + 1
                AutoSizeGridColumns(Nothing, Nothing)
                iRow = 0
                ' The grid indexer takes row then column, so each loop fills a column: 5 periods
                ' give rows 1 to 5, with numbers 1 to 5 in column 0.
                Me.Grid3(0, iRow) = ""
                For iCol As Int32 = 1 To _periodCount Step 1
                    Me.Grid3(iCol, iRow) = Format(iCol, "")
                Next
                iRow = iRow + 1
                Me.Grid3(0, iRow) = ""
                For iCol As Int32 = 1 To _periodCount Step 1
                    Me.Grid3(iCol, iRow) = Format(FirstColumnValues(iCol), "")
                Next
                iRow = iRow + 1
                Me.Grid3(0, iRow) = ""
                For iCol As Int32 = 1 To _periodCount Step 1
                    Me.Grid3(iCol, iRow) = Format(SecondColumnValues(iCol), "")
                Next
                Me.ToolStripStatusLabel1.Text = Nothing
            Else
                ' Counts above 30 are handed to the helper with 30, and those below 2 with 2; the
                ' grid is left as it was.
                ApplyHelperItem(Me.NPbox, 30, "")
            End If
        Else
            ApplyHelperValue(Me.NPbox, 2, "")
        End If

    End Sub


    Private Sub ApplyScaleToWeights(sender As Object, e As EventArgs) Handles CVBox.Leave
        _bestCost = Val(Me.CVBox.Text)
        Try
            ' A zero or negative factor changes nothing. Otherwise each second value is the first
            ' value times the factor, so 4 with a factor of 2.5 gives 10, written to row p, column
            ' 2.
            If _bestCost > 0 Then
                For iPF As Int32 = 1 To _periodCount Step 1
                    SecondColumnValues(iPF) = FirstColumnValues(iPF) * _bestCost
                    Me.Grid3(iPF, 2) = Format(SecondColumnValues(iPF), "")
                Next
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ReadBetaTarget(sender As Object, e As EventArgs) Handles Betaziel.Leave

        Threshold = Val(Me.Betaziel.Text)
        Me.Grid3.Rows.Count = _periodCount + 1

    End Sub
    Private Sub OnGridRowColChanged(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs)



    End Sub


    Private Sub OnGridMouseDown(sender As Object, e As MouseEventArgs) Handles MainGrid.MouseDown
        ' Only a click in column 6 on a period row copies the row number into the period selection
        ' box.
        If Me.Grid3.MouseCol > 0 And Me.Grid3.MouseRow <= _periodCount And Me.Grid3.MouseCol = 6 Then
            Me.PeriodenAuswahl.Text = CStr(Me.Grid3.MouseRow)
        End If
    End Sub

    Private Sub OnGridValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles MainGrid.ValidateEdit
        Dim crCell As CellRange
        Dim _sngWert As Single
        ' Header cells and rows past the current period count are left unchecked and unstored.
        If e.Col <= 0 Or e.Row <= 0 Or e.Row > _periodCount Then
            Exit Sub
        End If
        If IsNumeric(Me.Grid3.Editor.Text) Then
            _sngWert = CSng(Me.Grid3.Editor.Text)
            If _sngWert >= 0 Then
                ' A value in any other column passes validation but is kept in no array.
                Select Case e.Col
                    Case 1
                        FirstColumnValues(e.Row) = _sngWert
                    Case 2
                        SecondColumnValues(e.Row) = _sngWert
                    Case 3
                        ' Column 3 holds only 0 or 1: any positive entry, such as 0.4, is stored
                        ' and shown as 1.
                        If _sngWert > 0 Then
                            _sngWert = 1
                            Me.Grid3.Editor.Text = CStr(1)
                        End If
                        ThirdColumnCodes(e.Row) = CInt(_sngWert)
                    Case 6
                        ' A positive value in column 6 also forces the code in column 3 to 1 and
                        ' marks the cell blue. A zero clears the value and the code and turns the
                        ' cell white again.
                        If _sngWert > 0 Then
                            LastColumnValues(e.Row) = _sngWert
                            ThirdColumnCodes(e.Row) = 1
                            Me.Grid3(e.Row, 3) = Format(1, "")
                            crCell = Me.Grid3.GetCellRange(e.Row, 6, e.Row, 6)
                            crCell.StyleNew.BackColor = Color.LightSkyBlue
                        Else
                            LastColumnValues(e.Row) = 0
                            ThirdColumnCodes(e.Row) = 0
                            Me.Grid3(e.Row, 3) = Format(0, "")
                            Me.Grid3(e.Row, 6) = ""
                            crCell = Me.Grid3.GetCellRange(e.Row, 6, e.Row, 6)
                            crCell.StyleNew.BackColor = Color.White
                        End If
                End Select
                Exit Sub
            End If
        End If
        ' Negative or non-numeric input gets a message, the editor text is cleared, and Cancel
        ' keeps the edit open.
        MsgBox("", MsgBoxStyle.Critical, Me.Text)
        Me.Grid3.Editor.Text = ""
        e.Cancel = True
    End Sub

    Public Sub Dijkstra(start As Integer)
        ' Index 31 is the highest node, which is reached when there are 30 periods.
        Dim iArrOpen(31) As Integer
        Dim iArrDone(31) As Integer
        Dim iPos As Int32
        Dim iNext As Int32
        Dim iCurrent As Int32
        Dim iLast As Int32
        Dim iFound As Int32
        Dim sngMin As Single

        iLast = _periodCount + 1
        For iPos = 1 To iLast Step 1
            iArrOpen(iPos) = 0
            ' 100000000 serves as infinity. Nodes that stay unreachable keep it, with predecessor
            ' 0.
            _deviations(iPos) = 100000000.0F
            _bestIndices(iPos) = 0
            iArrDone(iPos) = 0
        Next
        iArrOpen(start) = start
        _deviations(start) = 0
        Do
            For iPos = 1 To iLast Step 1
                If iArrOpen(iPos) > 0 Then
                    iFound = 1
                    Exit For
                Else
                    iFound = 0
                End If
            Next
            If iFound = 0 Then
                Exit Do
            End If
            sngMin = 100000000.0F
            ' Strict less-than picks the first open node among equal costs.
            For iPos = 1 To iLast Step 1
                If iArrOpen(iPos) > 0 Then
                    If _deviations(iPos) < sngMin Then
                        sngMin = _deviations(iPos)
                        iCurrent = iPos
                    End If
                End If
            Next
            iArrDone(iCurrent) = 1
            For iNext = 1 To iLast Step 1
                ' Only positive weights count as edges. With edges 1→2 of 5, 1→3 of 12 and 2→3 of
                ' 4, starting at 1 gives node 3 a cost of 9 through predecessor 2.
                If _adjacency(iCurrent, iNext) > 0 Then
                    If _deviations(iNext) > _deviations(iCurrent) + _adjacency(iCurrent, iNext) Then
                        _deviations(iNext) = _deviations(iCurrent) + _adjacency(iCurrent, iNext)
                        _bestIndices(iNext) = iCurrent
                        ' A node is reopened whenever its cost drops, even if it was already taken
                        ' as current.
                        iArrOpen(iNext) = iNext
                    End If
                End If
            Next
            iArrOpen(iCurrent) = 0
        Loop
    End Sub

    Private Sub OnSaveClick(sender As Object, e As EventArgs) Handles SpeichernToolStripMenuItem.Click
        Dim sFileName As String
        Dim dlgSave As SaveFileDialog = CType(GetSaveFileDialog(Me), SaveFileDialog)
        dlgSave.DefaultExt = ""
        dlgSave.Filter = ""
        dlgSave.Title = Global.Localization.SharedState.XmlFilter
        ' The dialog is prefilled with the last file path when one exists; otherwise the name is
        ' left empty.
        If _currentFilePath = "" Then
            dlgSave.FileName = ""
        Else
            dlgSave.FileName = _currentFilePath
        End If
        If dlgSave.ShowDialog(Me) = DialogResult.OK Then
            sFileName = dlgSave.FileName
            SaveXMLFile(sFileName)
        End If
    End Sub
End Class
End Namespace
