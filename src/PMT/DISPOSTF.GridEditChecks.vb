' Checks each edit of ErgebGrid against the current _editMode, stores accepted numbers in the
' matching backing array, and refits grid column widths when the tab changes. The validate handler
' parses the editor text and picks the target array by mode, and in mode 5 also by column. It
' resets _bestPeriod to -1 after each stored value. A failed parse shows the shared invalid-number
' text on the editor, rewrites the text and cancels the edit. Cells outside a mode's range have
' their editor text cleared.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class DISPOSTF
        Inherits Form

        ''' <summary>
        ''' Modes 1 to 5 share one pattern: clear the editor's error, parse, skip negatives, store.
        ''' Any _editMode outside 1 to 5 leaves the edit untouched.
        ''' </summary>
        Private Sub OnErgebGridValidateEdit(ByVal sender As Object, ByVal e As ValidateEditEventArgs) Handles ErgebGrid.ValidateEdit
            Dim row As Integer
            Dim col As Integer
            Dim cellValue As Long
            Dim rowTotal As Long
            Dim columnTotal As Long
            Dim amount As Long
            Dim value As Single

            If _editMode = 1 Then
                row = e.Row
                col = e.Col
                ' Modes 1 and 4 accept grid rows 1 to SeriesCount and columns 1 to RowCount, and
                ' use the grid row and column directly as array indices.
                If e.Row > 0 And e.Row <= SeriesCount And e.Col > 0 And e.Col <= RowCount Then
                    SetControlError(GetErrorProvider(Me), GetErgebGrid(Me).Editor, "")
                    Try
                        ' CLng throws on empty or non-numeric text, which lands in the Catch. Text
                        ' with a fraction is rounded, so "2.5" becomes 2 and "3.5" becomes 4.
                        cellValue = CLng(GetErgebGrid(Me).Editor.Text)
                        ' A negative number is neither stored nor rejected. The edit is not
                        ' cancelled and no error is shown.
                        If Not cellValue < 0 Then
                            _cellValues(row, col) = cellValue
                            _bestPeriod = -1
                        End If
                    Catch ex As Exception
                        SetControlError(GetErrorProvider(Me), GetErgebGrid(Me).Editor, Localization.SharedState.InvalidNumberText)
                        ' The editor text is replaced with the ParseLong2 result of the same text
                        ' before the cancel, so the editor keeps that text.
                        GetErgebGrid(Me).Editor.Text = CStr(ParseLong2(GetErgebGrid(Me).Editor.Text))
                        e.Cancel = True
                    End Try
                Else
                    ' A cell outside the accepted range has its editor text cleared and nothing
                    ' stored. The edit is not cancelled.
                    GetErgebGrid(Me).Editor.Text = ""
                End If
            ElseIf _editMode = 2 Then
                row = e.Row
                col = e.Col
                ' Modes 2 and 3 accept only grid row 1 and columns 1 to SeriesCount. The column
                ' alone indexes _rowTotals or _columnTotals.
                If e.Row = 1 And e.Col > 0 And e.Col <= SeriesCount Then
                    SetControlError(GetErrorProvider(Me), GetErgebGrid(Me).Editor, "")
                    Try
                        rowTotal = CLng(GetErgebGrid(Me).Editor.Text)
                        If Not rowTotal < 0 Then
                            _rowTotals(col) = rowTotal
                            _bestPeriod = -1
                        End If
                    Catch ex As Exception
                        SetControlError(GetErrorProvider(Me), GetErgebGrid(Me).Editor, Localization.SharedState.InvalidNumberText)
                        GetErgebGrid(Me).Editor.Text = CStr(ParseLong2(GetErgebGrid(Me).Editor.Text))
                        e.Cancel = True
                    End Try
                Else
                    GetErgebGrid(Me).Editor.Text = ""
                End If
            ElseIf _editMode = 3 Then
                row = e.Row
                col = e.Col
                If e.Row = 1 And e.Col > 0 And e.Col <= SeriesCount Then
                    SetControlError(GetErrorProvider(Me), GetErgebGrid(Me).Editor, "")
                    Try
                        columnTotal = CLng(GetErgebGrid(Me).Editor.Text)
                        If Not columnTotal < 0 Then
                            _columnTotals(col) = columnTotal
                            _bestPeriod = -1
                        End If
                    Catch ex As Exception
                        SetControlError(GetErrorProvider(Me), GetErgebGrid(Me).Editor, Localization.SharedState.InvalidNumberText)
                        GetErgebGrid(Me).Editor.Text = CStr(ParseLong2(GetErgebGrid(Me).Editor.Text))
                        e.Cancel = True
                    End Try
                Else
                    GetErgebGrid(Me).Editor.Text = ""
                End If
            ElseIf _editMode = 4 Then
                row = e.Row
                col = e.Col
                If e.Row > 0 And e.Row <= SeriesCount And e.Col > 0 And e.Col <= RowCount Then
                    SetControlError(GetErrorProvider(Me), GetErgebGrid(Me).Editor, "")
                    Try
                        amount = CLng(GetErgebGrid(Me).Editor.Text)
                        If Not amount < 0 Then
                            _amountMatrix(row, col) = amount
                            _bestPeriod = -1
                        End If
                    Catch ex As Exception
                        SetControlError(GetErrorProvider(Me), GetErgebGrid(Me).Editor, Localization.SharedState.InvalidNumberText)
                        GetErgebGrid(Me).Editor.Text = CStr(ParseLong2(GetErgebGrid(Me).Editor.Text))
                        e.Cancel = True
                    End Try
                Else
                    GetErgebGrid(Me).Editor.Text = ""
                End If
            ElseIf _editMode = 5 Then
                row = e.Row
                col = e.Col
                ' Mode 5 has eight fixed columns, one per per-row parameter. Each value is parsed
                ' as Single, so fractions are kept for the columns that store it directly.
                If e.Row > 0 And e.Row <= SeriesCount And e.Col > 0 And e.Col <= 8 Then
                    SetControlError(GetErrorProvider(Me), GetErgebGrid(Me).Editor, "")
                    Try
                        value = CSng(GetErgebGrid(Me).Editor.Text)
                        If value >= 0 Then
                            Select Case col
                                Case 1
                                    _initialRates(row) = value
                                Case 2
                                    _baseRates(row) = value
                                Case 3
                                    Weights(row) = value
                                Case 4
                                    Scales(row) = value
                                Case 5
                                    ' CInt rounds before the check. So 0.4 and 0.5 both become 0
                                    ' and raise the message, while 0.6 becomes 1 and is stored.
                                    If CInt(value) > 0 Then
                                        Marks(row) = CInt(value)
                                    Else
                                        ' Str puts a leading space before a non-negative row
                                        ' number, so it stays apart from the resource text.
                                        MsgBox(GetResourceByIndex(48166) & Str(row), MsgBoxStyle.Critical, Me.Text)
                                    End If
                                Case 6
                                    ' The value is rounded by CInt before it goes into the Single
                                    ' array, so 2.5 is stored as 2 and 3.5 as 4.
                                    DirectCast(Geometry.UiDefaults.Factors, Single())(row) = CInt(value)
                                Case 7
                                    _balanceValues(row) = value
                                    ' Rewrites the editor text with the resource format, so the shown
                                    ' text matches the stored balance.
                                    GetErgebGrid(Me).Editor.Text = Format(value, GetResourceByIndex(44656))
                                Case 8
                                    ' Column 8 writes to _accountIds when _currentPeriod is 2 and
                                    ' to _bonuses when it is 4. In any other period the value is
                                    ' dropped without a message.
                                    If _currentPeriod = 2 Then
                                        If CInt(value) > 0 Then
                                            _accountIds(row) = CInt(value)
                                        Else
                                            MsgBox(GetResourceByIndex(48252) & Str(row), MsgBoxStyle.Critical, Me.Text)
                                        End If
                                    ElseIf _currentPeriod = 4 Then
                                        If CInt(value) > 0 Then
                                            _bonuses(row) = CInt(value)
                                        Else
                                            MsgBox(GetResourceByIndex(48326) & Str(row), MsgBoxStyle.Critical, Me.Text)
                                        End If
                                    End If
                            End Select
                        End If
                    Catch ex As Exception
                        SetControlError(GetErrorProvider(Me), GetErgebGrid(Me).Editor, Localization.SharedState.InvalidNumberText)
                        GetErgebGrid(Me).Editor.Text = CStr(ParseLong2(GetErgebGrid(Me).Editor.Text))
                        e.Cancel = True
                    End Try
                Else
                    GetErgebGrid(Me).Editor.Text = ""
                End If
            End If
        End Sub

        Private Sub OnPlaceholderEvent(ByVal sender As Object, ByVal e As EventArgs)
        End Sub

        Private Sub FitColumnWidths(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged
            Dim grid As C1FlexGrid
            Dim j As Integer

            ' The single column of the list grid is stretched to the grid's full client width.
            GetList2Grid(Me).Cols(0).Width = GetList2Grid(Me).ClientSize.Width
            grid = CType(GetGlsysGrid(Me), C1FlexGrid)
            For j = 1 To grid.Cols.Count - 1
                ' The width left after column 0 is split evenly over the other columns, with CInt
                ' rounding. For example, a width of 500 with column 0 at 100 and five columns
                ' gives four columns of 100. A remainder of 401 gives 100.25 each, rounded to 100.
                grid.Cols(j).Width = CInt((grid.Width - grid.Cols(0).Width) / (grid.Cols.Count - 1))
            Next
            grid = Nothing
            ' bild3(0, 0) runs only after both grids' widths have been set.
            bild3(0, 0)
        End Sub

    End Class
End Namespace
