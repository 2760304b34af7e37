' Lays out the form's three FlexGrid controls on resize, limits and checks what is typed into the
' main grid, and serves the shared context menu. Edits are allowed only from column ColumnCount
' rightwards. Valid non-negative numbers go into _valueMatrix, and a number typed into the next
' column first calls AddSampleColumn. When the cursor lands on either of the two rows below the
' CurrentIndex data rows in column ColumnCount, and every data cell there is filled, that column's
' mean and range are written into those rows. CalculateTable and CheckColumns then run. The copy,
' TeX, print and Excel items act on whichever grid opened the menu.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class prozkon
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every resize; the main grid's widths stay fixed at 100, while the two lists follow
    ''' their current client width.
    ''' </summary>
    Private Sub ApplyGridLayout(sender As Object, e As EventArgs) Handles MyBase.Resize
        Dim j As Integer
        GetGlobalSystem(Me).Cols(0).Width = 100
        GetGlobalSystem(Me).Cols(0).TextAlign = TextAlignEnum.CenterCenter
        GetGlobalSystem(Me).Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        GetGlobalSystem(Me).Cols(1).Width = 100
        GetGlobalSystem(Me).Cols(1).TextAlign = TextAlignEnum.CenterCenter
        GetGlobalSystem(Me).Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        ' Each later column copies the previous one's width, so every column ends up 100 wide;
        ' with two columns or fewer the loop does not run.
        For j = 2 To GetGlobalSystem(Me).Cols.Count - 1
            GetGlobalSystem(Me).Cols(j).Width = GetGlobalSystem(Me).Cols(j - 1).Width
            GetGlobalSystem(Me).Cols(j).TextAlign = TextAlignEnum.CenterCenter
            GetGlobalSystem(Me).Cols(j).TextAlignFixed = TextAlignEnum.CenterCenter
        Next j
        With GetSecondList(Me)
            ' CInt rounds each half to even, so an odd client width of 301 gives 150 per column,
            ' one pixel short of the total.
            .Cols(0).Width = CInt(.ClientSize.Width / 2)
            .Cols(1).Width = CInt(.ClientSize.Width / 2)
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        End With
        With GetFirstList(Me)
            .Cols(0).Width = .ClientSize.Width
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.LeftCenter
        End With
    End Sub

    ''' <summary>
    ''' This handles BeforeEdit: only cells below the header and from column ColumnCount onward may
    ''' be edited.
    ''' </summary>
    Private Sub GuardRowColChange(sender As Object, e As RowColEventArgs) Handles glsys.BeforeEdit
        If e.Col < ColumnCount Or e.Row < 1 Then
            e.Cancel = True
        End If
        ' The two rows just below the data rows in column ColumnCount hold computed results, so
        ' typing there is refused too.
        If e.Row > CurrentIndex And e.Row <= CurrentIndex + 2 And e.Col = ColumnCount Then
            e.Cancel = True
        End If
    End Sub

    Private Sub ComputeRangeStatistics(sender As Object, e As RangeEventArgs) Handles glsys.AfterRowColChange
        Dim row As Integer, col As Integer, i As Integer
        Dim minValue As Single, maxValue As Single
        Dim filled As Integer
        row = GetGlobalSystem(Me).Row
        col = GetGlobalSystem(Me).Col
        Try
            If row > CurrentIndex And row <= CurrentIndex + 2 And col = ColumnCount Then
                ' Starts at -1 and drops to 0 if any data cell in the column is blank, so an
                ' incomplete column gets no statistics.
                filled = -1
                For i = 1 To CurrentIndex
                    If GetGlobalSystem(Me)(i, col) = "" Then
                        filled = 0
                    End If
                Next i
                If filled <> 0 Then
                    ColumnTotals(ColumnCount) = 0
                    _resultValues(ColumnCount) = 0
                    ' These are seeds for the running min and max at the ends of the Single
                    ' range, so the first row replaces both.
                    minValue = Single.MaxValue
                    maxValue = Single.MinValue
                    ' Reuses row as the loop counter; the writes below use CurrentIndex and col,
                    ' not the grid position read above.
                    For row = 1 To CurrentIndex
                        If _valueMatrix(row, ColumnCount) < minValue Then
                            minValue = _valueMatrix(row, ColumnCount)
                        End If
                        If _valueMatrix(row, ColumnCount) > maxValue Then
                            maxValue = _valueMatrix(row, ColumnCount)
                        End If
                        ColumnTotals(ColumnCount) = ColumnTotals(ColumnCount) + _valueMatrix(row, ColumnCount)
                    Next row
                    ' For values 2, 4 and 9 with CurrentIndex 3, the total 15 gives a mean of 5,
                    ' and the range below is 9 - 2 = 7.
                    ColumnTotals(ColumnCount) = ColumnTotals(ColumnCount) / CSng(CStr(CurrentIndex))
                    GetGlobalSystem(Me)(CurrentIndex + 1, col) = ColumnTotals(ColumnCount)
                    _resultValues(ColumnCount) = maxValue - minValue
                    ' The range is formatted with a resource format string, while the mean above
                    ' is written unformatted.
                    GetGlobalSystem(Me)(CurrentIndex + 2, col) = Format(_resultValues(ColumnCount), GetResourceObject(31726))
                    CalculateTable()
                    CheckColumns(Nothing, Nothing)
                End If
            End If
        Catch ex As Exception
            ' A failure here or in the two calls above is reported, and the grid keeps whatever
            ' was already written.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ValidateCellEdit(sender As Object, e As ValidateEditEventArgs) Handles glsys.ValidateEdit
        Dim row As Integer
        row = e.Row
        ' Header-row cells and cells left of column ColumnCount are ignored here; BeforeEdit
        ' already blocks them.
        If e.Col < ColumnCount Or row < 1 Then Exit Sub
        If e.Col = ColumnCount And e.Row <= CurrentIndex Then
            GetErrorProvider1(Me).SetError(GetGlobalSystem(Me), "")
            Try
                Dim value As Single = CSng(GetGlobalSystem(Me).Editor.Text)
                ' A negative number is neither stored nor refused, so the grid shows it while
                ' _valueMatrix keeps its old value.
                If value >= 0 Then
                    _valueMatrix(row, ColumnCount) = value
                End If
            Catch ex As Exception
                ' Text that CSng cannot parse is refused: the error icon shows, the editor is
                ' emptied and the edit is cancelled.
                GetErrorProvider1(Me).SetError(GetGlobalSystem(Me), Localization.SharedState.OkOnly2)
                GetGlobalSystem(Me).Editor.Text = ""
                e.Cancel = True
            End Try
        ElseIf e.Col = ColumnCount + 1 And e.Row <= CurrentIndex Then
            GetErrorProvider1(Me).SetError(GetGlobalSystem(Me), "")
            Try
                Dim value As Single = CSng(GetGlobalSystem(Me).Editor.Text)
                If value >= 0 Then
                    ' A number typed into the first column past ColumnCount opens a new sample
                    ' column before it is stored.
                    AddSampleColumn(Nothing, Nothing)
                    ' Stored in the column typed in; past the 20th that index fails and the entry
                    ' is refused below.
                    _valueMatrix(row, e.Col) = value
                End If
            Catch ex As Exception
                GetErrorProvider1(Me).SetError(GetGlobalSystem(Me), Localization.SharedState.OkOnly2)
                GetGlobalSystem(Me).Editor.Text = ""
                e.Cancel = True
            End Try
        Else
            ' Rows below the data rows in the editable columns, and any column further right, take
            ' no input, so the editor is blanked.
            GetGlobalSystem(Me).Editor.Text = ""
        End If
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        ' Acts on the grid the context menu was opened from.
        PrintGrid(GetContextMenu(Me).SourceControl, GetResourceObject(2540))
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        SaveGridToFile(GetContextMenu(Me).SourceControl, GetResourceObject(2540))
    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rows As Integer, cols As Integer
        ' Picks the grid's size by matching the menu's source control name against three resource
        ' strings; if none matches, rows and cols stay 0.
        If GetContextMenu(Me).SourceControl.Name = GetResourceObject(32454) Then
            rows = GetSecondList(Me).Rows.Count
            cols = GetSecondList(Me).Cols.Count
        ElseIf GetContextMenu(Me).SourceControl.Name = GetResourceObject(32502) Then
            rows = GetFirstList(Me).Rows.Count
            cols = GetFirstList(Me).Cols.Count
        ElseIf GetContextMenu(Me).SourceControl.Name = GetResourceObject(1318) Then
            rows = GetGlobalSystem(Me).Rows.Count
            cols = GetGlobalSystem(Me).Cols.Count
        End If
        CopyGridAsTex(GetContextMenu(Me).SourceControl, rows, cols)
    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rows As Integer, cols As Integer
        ' Chooses the grid the same way as the TeX copy, then does a plain copy.
        If GetContextMenu(Me).SourceControl.Name = GetResourceObject(32454) Then
            rows = GetSecondList(Me).Rows.Count
            cols = GetSecondList(Me).Cols.Count
        ElseIf GetContextMenu(Me).SourceControl.Name = GetResourceObject(32502) Then
            rows = GetFirstList(Me).Rows.Count
            cols = GetFirstList(Me).Cols.Count
        ElseIf GetContextMenu(Me).SourceControl.Name = GetResourceObject(1318) Then
            rows = GetGlobalSystem(Me).Rows.Count
            cols = GetGlobalSystem(Me).Cols.Count
        End If
        CopyGrid(GetContextMenu(Me).SourceControl, rows, cols)
    End Sub

End Class
End Namespace
