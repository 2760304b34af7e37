' Handles a form where a cost grid plus one extra row and column of totals is read, balanced and
' passed to a step solver. The row and column counts are clamped to fixed ranges when their boxes
' lose focus. The button caption works as a state machine: the Start caption reads the grid, the
' Result caption shows the weights, and the Reset caption reloads an example. RowLimit and
' ColumnLimit stay at -1 after a filler row or column is added, so that the next Start can drop it
' first.
Imports C1.Win.C1FlexGrid
Imports Localization

Namespace PMT
Partial Public Class TRPROB
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rejects any key that is neither a digit nor a control key by setting Handled, so the grid
    ''' editor accepts only unsigned digits. The error is cleared first so that it shows only for
    ''' the latest key.
    ''' </summary>
    Public Sub NumeinFG(sender As Object, e As KeyPressEditEventArgs)
        ErrorProvider1.SetError(glsys.Editor, "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            ErrorProvider1.SetError(glsys.Editor, SharedState.DigitsOnlyMessage)
            e.Handled = True
        End If
    End Sub

    Private Sub UpdateRowCount(sender As Object, e As EventArgs) Handles NABox.Leave
        Button1.Enabled = True
        ' Val returns 0 for text that is not a number, so "abc" becomes 0 and is then clamped to 2
        ' with a warning.
        _rowCount = CInt(Val(NABox.Text))
        If _rowCount < 2 Then
            _rowCount = 2
            WarnBelowMinimum(NABox, 2, SharedState.RowCountCaption)
            ' After clamping, the method exits before FillTable, so the stored count changes but
            ' the table is not rebuilt.
            Exit Sub
        End If
        If _rowCount > 12 Then
            _rowCount = 12
            WarnAboveMaximum(NABox, 12, SharedState.RowCountCaption)
            Exit Sub
        End If
        ' A count the user typed cannot include a filler row, so the filler marker is cleared.
        RowLimit = 0
        FillTable()
        InitializeWeights()
        Button1.Text = GetResourceString(5418) & SharedState.StartCaption
    End Sub

    Private Sub UpdateColumnCount(sender As Object, e As EventArgs) Handles NBBox.Leave
        Button1.Enabled = True
        _columnCount = CInt(Val(NBBox.Text))
        If _columnCount < 2 Then
            _columnCount = 2
            WarnBelowMinimum(NBBox, 2, SharedState.ColumnCountCaption)
            Exit Sub
        End If
        If _columnCount > 15 Then
            _columnCount = 15
            WarnAboveMaximum(NBBox, 15, SharedState.ColumnCountCaption)
            Exit Sub
        End If
        ' Counts above 10 raise DefaultLimit to two more than the count, so 13 gives 15. Counts of
        ' 10 or less leave DefaultLimit unchanged.
        If _columnCount > 10 Then
            DefaultLimit = _columnCount + 2
        End If
        ColumnLimit = 0
        FillTable()
        InitializeWeights()
        Button1.Text = GetResourceString(5418) & SharedState.StartCaption
    End Sub

    Private Sub Giai_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim stepIndex As Integer
        Dim columnTotal As Integer
        Dim rowTotal As Integer
        Dim caption As String

        If Button1.Text = GetResourceString(5418) & SharedState.StartCaption Then
            For _rowIndex = 1 To _rowCount
                For _columnIndex = 1 To _columnCount
                    CostMatrix(_rowIndex, _columnIndex) = CInt(Val(glsys(_rowIndex, _columnIndex)))
                Next
            Next

            For _columnIndex = 1 To _columnCount
                ' The values after the last cost row are the column totals, and the values after
                ' the last cost column are the row totals.
                _columnValues(_columnIndex) = CInt(Val(glsys(_rowCount + 1, _columnIndex)))
                _defaultValues(_columnIndex) = _columnValues(_columnIndex)
            Next

            For _rowIndex = 1 To _rowCount
                _rowValues(_rowIndex) = CInt(Val(glsys(_rowIndex, _columnCount + 1)))
                _baseValues(_rowIndex) = _rowValues(_rowIndex)
            Next

            ' A filler row or column from an earlier run is excluded from the totals, so it is not
            ' counted twice.
            If RowLimit = -1 Then
                _rowCount = _rowCount - 1
            End If
            If ColumnLimit = -1 Then
                _columnCount = _columnCount - 1
            End If

            columnTotal = 0
            For _columnIndex = 1 To _columnCount
                columnTotal = columnTotal + _columnValues(_columnIndex)
            Next

            rowTotal = 0
            For _rowIndex = 1 To _rowCount
                rowTotal = rowTotal + _rowValues(_rowIndex)
            Next

            ' Only one branch can fire because both comparisons are strict. For example, row
            ' totals of 30 against column totals of 25 add a column with value 5 and cost 9999 in
            ' each cell. Equal totals clear both markers.
            If rowTotal > columnTotal Then
                _columnCount = _columnCount + 1
                _columnValues(_columnCount) = rowTotal - columnTotal
                For _rowIndex = 1 To _rowCount
                    CostMatrix(_rowIndex, _columnCount) = 9999
                Next
                NBBox.Text = Format(_columnCount, "")
                ColumnLimit = -1
                MsgBox(GetResourceString(299922) & SharedState.ColumnCountCaption & GetResourceString(2248) & SharedState.SharedSlot057, MsgBoxStyle.Information, Me.Text)
            Else
                ColumnLimit = 0
            End If

            If rowTotal < columnTotal Then
                ' The new row uses the current _columnCount, which already includes any filler
                ' column added above.
                _rowCount = _rowCount + 1
                _rowValues(_rowCount) = columnTotal - rowTotal
                For _columnIndex = 1 To _columnCount
                    CostMatrix(_rowCount, _columnIndex) = 9999
                Next
                NABox.Text = Format(_rowCount, "")
                RowLimit = -1
                MsgBox(GetResourceString(299922) & SharedState.RowCountCaption & GetResourceString(2248) & SharedState.SharedSlot057, MsgBoxStyle.Information, Me.Text)
            Else
                RowLimit = 0
            End If

            FillTable()
            SetupGrid(glsys, _rowCount + 2, 0)
            SetupGrid(glsys, 0, _columnCount + 2)
            InitializeWeights()
            list2.Rows.Count = 1
            list2.AddItem(GetResourceString(299938))
            caption = SharedState.InputCaption & GetResourceString(299986)
            Button1.Text = GetResourceString(5418) & caption
        End If

        ' This runs on every click. On a Start click it runs after setup, and the caption it
        ' leaves decides which branch below runs.
        RunSolverStep()

        If Button1.Text = GetResourceString(5418) & SharedState.ResultCaption Then
            For _rowIndex = 1 To _rowCount
                For _columnIndex = 1 To _columnCount
                    ' Weights equal to 9999 are shown as a resource string instead of a number.
                    If WeightMatrix(_rowIndex, _columnIndex) <> 9999 Then
                        ergeb(_rowIndex, _columnIndex) = Format(WeightMatrix(_rowIndex, _columnIndex), GetResourceString(2254))
                    Else
                        ergeb(_rowIndex, _columnIndex) = GetResourceString(33012)
                    End If
                Next
            Next
            list2.AddItem(SharedState.ResultHeader & GetResourceString(2656))
            list2.AddItem(SharedState.Caption2 & GetResourceString(2432) & Format(SumProducts(stepIndex), GetResourceString(2254)))
            Button1.Text = GetResourceString(5418) & SharedState.ResetCaption
        ElseIf Button1.Text = GetResourceString(5418) & SharedState.NextCaption Then
            Button1.Text = GetResourceString(5418) & SharedState.ResetCaption
        ElseIf Button1.Text = GetResourceString(5418) & SharedState.ResetCaption Then
            ' Resetting reloads example 9 and returns the button to its Start caption.
            LoadExample(9)
            Button1.Text = GetResourceString(5418) & SharedState.StartCaption
            list2.Rows.Count = 1
        End If
    End Sub
End Class
End Namespace
