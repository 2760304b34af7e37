' Implements a step-by-step allocation over a square grid. Row 2 (from column 3) holds per-period
' top values, column 1 (from row 3) holds per-period side values, column 2 accumulates what each
' row has supplied, and row 1 accumulates carried amounts per column. The size box and the
' button's start state both rebuild the grid and set `_currentPeriod` back to zero. Each later
' button press fills the diagonal cell for one period and covers any shortfall from earlier rows.
' The button's own caption tells the click handler whether to reset or to advance.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class COLMINPR
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Advances the allocation by one period per click. `_currentPeriod` is the 1-based period, and
    ''' both its row and its column in the grid are period + 2.
    ''' </summary>
    Private Sub RunNextStep(sender As Object, e As EventArgs) Handles Button1.Click
        Dim idx As Integer
        Dim colIndex As Integer
        Dim rowIndex As Integer
        Dim col As Integer
        Dim remaining As Single
        Dim amount As Single
        Dim current As Single
        Dim topValue As Single
        Dim sideValue As Single

        ' The caption is the only reset signal. It equals the start text after a size change has
        ' not yet stepped, or after the last period has finished.
        If CompareText(GetButtonText(GetButton1(Me)), JoinStrings(GetString(5418), Localization.SharedState.StartText), False) = 0 Then
            FormatGridCells()
            SetControlEnabled(GetButton1(Me), True)
            SetButtonText(GetButton1(Me), JoinThreeStrings(GetString(5418), Localization.SharedState.StepText, GetString(30856)))
            _currentPeriod = 0
            Return
        End If

        ' Clicks after the final period do nothing until the caption is switched back to start.
        _currentPeriod = _currentPeriod + 1
        If _currentPeriod > _columnCount Then
            Return
        End If

        ' On the first step only, the inputs are checked for feasibility. Running sums of top
        ' values and side values are compared period by period, and the first prefix whose top
        ' total exceeds its side total aborts the run.
        If _currentPeriod = 1 Then
            _interestRate = 0
            _presentValue = 0
            For idx = 1 To _columnCount
                _presentValue = CSng(_presentValue + ParseNumber(GetObjectCopy(GetCellValue(GetPmatGrid(Me), 2, idx + 2))))
                _interestRate = CSng(_interestRate + ParseNumber(GetObjectCopy(GetCellValue(GetPmatGrid(Me), idx + 2, 1))))
                If _presentValue > _interestRate Then
                    ShowMessageBox(JoinStringArray(New String() {GetString(30864), FormatValue(idx, GetString(2254)), GetString(2432), FormatValue(_presentValue, ""), GetString(30930), FormatValue(_interestRate, "")}), MsgBoxStyle.Critical, GetFormText(Me))
                    ' Zeroing here leaves the caption unchanged, so the next click starts again
                    ' from period 1 and repeats the check.
                    _currentPeriod = 0
                    Return
                End If
            Next
        End If

        ' The diagonal cell (p+2, p+2) receives the amount the period supplies for itself.
        colIndex = _currentPeriod + 2
        rowIndex = _currentPeriod + 2
        topValue = CSng(ParseNumber(GetObjectCopy(GetCellValue(GetPmatGrid(Me), 2, colIndex))))
        sideValue = CSng(ParseNumber(GetObjectCopy(GetCellValue(GetPmatGrid(Me), colIndex, 1))))

        ' The combo box is rebuilt on every step as a log of this period's decisions, and index 0
        ' is then selected.
        ClearComboItems(GetComboItems(GetComboBox1(Me)))
        AddComboItem(GetComboItems(GetComboBox1(Me)), JoinThreeStrings(Localization.SharedState.PeriodText, GetString(2248), FormatValue(colIndex - 2, "")))
        AddComboItem(GetComboItems(GetComboBox1(Me)), JoinStringArray(New String() {Localization.SharedState.TopValueText, GetString(2248), FormatValue(topValue, ""), GetString(7648), Localization.SharedState.SideValueText, GetString(2248), FormatValue(sideValue, "")}))
        If topValue > sideValue Then
            AddComboItem(GetComboItems(GetComboBox1(Me)), JoinThreeStrings(FormatValue(topValue - sideValue, ""), GetString(2248), Localization.SharedState.SharedSlot004))
        End If
        SetComboSelectedIndex(GetComboBox1(Me), 0)

        ' When the period's own side value covers its top value, the whole top value is booked on
        ' the diagonal and added to the row's running total in column 2.
        If sideValue >= topValue Then
            SetCellValue(GetPmatGrid(Me), rowIndex, colIndex, FormatValue(topValue, ""))
            current = CSng(ParseNumber(GetObjectCopy(GetCellValue(GetPmatGrid(Me), rowIndex, 2))))
            SetCellValue(GetPmatGrid(Me), rowIndex, 2, FormatValue(current + topValue, ""))
        Else
            ' Otherwise the row supplies its entire side value, and the shortfall (top - side) is
            ' taken from earlier rows.
            SetCellValue(GetPmatGrid(Me), rowIndex, colIndex, FormatValue(sideValue, ""))
            SetCellValue(GetPmatGrid(Me), rowIndex, 2, FormatValue(ParseNumber(GetObjectCopy(GetCellValue(GetPmatGrid(Me), rowIndex, 2))) + sideValue, ""))
            remaining = topValue - sideValue
            ' The search starts at the row just above the current one (p+1) and walks up to row 3,
            ' so the nearest earlier period is drawn on first.
            idx = _currentPeriod - 1 + 2
            While idx >= 3
                If remaining <= 0 Then
                    Exit While
                End If
                ' Spare capacity of an earlier row is its side value minus what column 2 says it
                ' has already supplied. Rows with no spare are skipped.
                amount = CSng(ParseNumber(GetObjectCopy(GetCellValue(GetPmatGrid(Me), idx, 1))))
                amount = CSng(amount - ParseNumber(GetObjectCopy(GetCellValue(GetPmatGrid(Me), idx, 2))))
                If amount > 0 Then
                    ' Example: period 3 has top 10 and side 6, so 4 remains. Row 4 has side 5 and
                    ' used 3, so spare is 2; it supplies 2 in column 5 and 2 remains. Row 3 has
                    ' spare 5, so it supplies the last 2 and the loop ends.
                    If remaining <= amount Then
                        SetCellValue(GetPmatGrid(Me), idx, colIndex, FormatValue(remaining, GetString(2440)))
                        SetCellValue(GetPmatGrid(Me), idx, 2, FormatValue(ParseNumber(AddObjects(GetCellValue(GetPmatGrid(Me), idx, 2), remaining)), GetString(2440)))
                        amount -= remaining
                        AddComboItem(GetComboItems(GetComboBox1(Me)), JoinStringArray(New String() {FormatValue(remaining, ""), GetString(2248), Localization.SharedState.SharedSlot005, GetString(2248), FormatValue(idx - 2, "")}))
                        ' The carried amount is added to row 1 for every column from the supplying
                        ' period up to the one before the current period. This records what is
                        ' held over through each intermediate period.
                        For col = idx To colIndex - 1
                            SetCellValue(GetPmatGrid(Me), 1, col, FormatValue(ParseNumber(AddObjects(GetCellValue(GetPmatGrid(Me), 1, col), remaining)), GetString(2440)))
                        Next
                        ' Setting `remaining` to zero makes the next pass leave the loop. If the
                        ' loop reaches row 3 first, any leftover shortfall is simply not
                        ' allocated.
                        remaining = 0
                    Else
                        ' The earlier row gives all its spare, which is then added to its used
                        ' total, so it has nothing left for later periods.
                        SetCellValue(GetPmatGrid(Me), idx, colIndex, FormatValue(amount, GetString(2440)))
                        SetCellValue(GetPmatGrid(Me), idx, 2, FormatValue(ParseNumber(GetObjectCopy(GetCellValue(GetPmatGrid(Me), idx, 2))) + amount, GetString(2440)))
                        remaining -= amount
                        AddComboItem(GetComboItems(GetComboBox1(Me)), JoinStringArray(New String() {FormatValue(amount, ""), GetString(2248), Localization.SharedState.SharedSlot005, GetString(2248), FormatValue(idx - 2, "")}))
                        SetGridRow(GetPmatGrid(Me), 1)
                        For col = idx To colIndex - 1
                            SetGridCol(GetPmatGrid(Me), col)
                            SetCellValue(GetPmatGrid(Me), 1, col, FormatValue(ParseNumber(GetObjectCopy(GetCellValue(GetPmatGrid(Me), 1, col))) + amount, GetString(2440)))
                        Next
                        amount = 0
                    End If
                End If
                idx = idx - 1
            End While
        End If

        ' After the last period the caption goes back to start, so the next click resets the grid
        ' instead of stepping.
        If _currentPeriod >= _columnCount Then
            SetButtonText(GetButton1(Me), JoinStrings(GetString(5418), Localization.SharedState.StartText))
        Else
            SetButtonText(GetButton1(Me), JoinFourStrings(GetString(5418), Localization.SharedState.StepText, GetString(2248), FormatValue(_currentPeriod + 1, "")))
        End If
    End Sub

    ''' <summary>
    ''' Edits are allowed only in the input cells: column 1 below row 2 (side values) and row 2
    ''' right of column 2 (top values). Every other cell is read-only.
    ''' </summary>
    Private Sub ValidateCellEdit(sender As Object, e As ValidateEditEventArgs) Handles Pmat.ValidateEdit
        If GetValidateCol(e) = 1 And GetValidateRow(e) > 2 Then
            Return
        End If
        If GetValidateRow(e) = 2 And GetValidateCol(e) > 2 Then
            Return
        End If
        SetEditCancel(e, True)
    End Sub

    ''' <summary>
    ''' The size entry must lie between 2 and 50. Out-of-range text is handed to the limit helpers,
    ''' and the grid is rebuilt only for an accepted value.
    ''' </summary>
    Private Sub ValidateSizeBox(sender As Object, e As EventArgs) Handles NTbox.LostFocus
        Dim range As CellRange

        If ParseInteger(GetTextBoxText(GetInputTextBox(Me))) > 50 Then
            LimitInputToMaximum(GetInputTextBox(Me), 50, GetString(6828))
        ElseIf ParseInteger(GetTextBoxText(GetInputTextBox(Me))) < 2 Then
            LimitInputToMinimum(GetInputTextBox(Me), 2, GetString(6828))
        Else
            FormatGridCells()
            SetControlEnabled(GetButton1(Me), True)
            SetButtonText(GetButton1(Me), JoinThreeStrings(GetString(5418), Localization.SharedState.StepText, GetString(30856)))
            _currentPeriod = 0
            ' The two editable input ranges are shaded with the info colour so they stand out from
            ' the computed cells.
            range = GetCellRangeOf(GetPmatGrid(Me), 2, 3, 2, _columnCount + 2)
            SetCellBackColor(range.StyleNew, GetInfoColor())
            range = GetCellRangeOf(GetPmatGrid(Me), 3, 1, _columnCount + 2, 1)
            SetCellBackColor(range.StyleNew, GetInfoColor())
        End If
    End Sub

    ''' <summary>
    ''' Acts on whichever grid opened the context menu, not necessarily `Pmat`.
    ''' </summary>
    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        ApplyGridConfiguration(CType(GetContextMenuSource(GetContextMenuStrip1(Me)), C1FlexGrid), GetString(2540))
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ResetGridConfiguration(CType(GetContextMenuSource(GetContextMenuStrip1(Me)), C1FlexGrid), GetString(2540))
    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer

        ' Full row and column counts are passed only when the menu's source control name matches
        ' the stored resource string. Otherwise both counts stay at their default of zero.
        If CompareText(GetControlName(GetContextMenuSource(GetContextMenuStrip1(Me))), GetString(30590), False) = 0 Then
            rowCount = GetRowCount(GetRows(GetPmatGrid(Me)))
            colCount = GetColumnCount(GetColumns(GetPmatGrid(Me)))
        End If
        UpdateGridSelection(CType(GetContextMenuSource(GetContextMenuStrip1(Me)), C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer

        ' Same source-name test as the plain copy. Zero counts are passed for any other source
        ' control.
        If CompareText(GetControlName(GetContextMenuSource(GetContextMenuStrip1(Me))), GetString(30590), False) = 0 Then
            rowCount = GetRowCount(GetRows(GetPmatGrid(Me)))
            colCount = GetColumnCount(GetColumns(GetPmatGrid(Me)))
        End If
        UpdateGridLayout(CType(GetContextMenuSource(GetContextMenuStrip1(Me)), C1FlexGrid), rowCount, colCount)
    End Sub

    ''' <summary>
    ''' Nested search for the first Label inside a TableLayoutPanel inside a C1Sizer on the form. It
    ''' stops at the first match, and any exception during the walk is swallowed, leaving focus
    ''' unchanged.
    ''' </summary>
    Private Sub SelectFirstLayoutLabel(sender As Object, e As EventArgs)
        Dim child As Control = Nothing
        Try
            For Each container As Control In GetFormControls(Me)
                If TypeOf container Is C1.Win.C1Sizer.C1Sizer Then
                    For Each panel As Control In GetControlControls(container)
                        If TypeOf panel Is TableLayoutPanel Then
                            For Each child In GetControlControls(panel)
                                If TypeOf child Is Label Then
                                    SelectControl(child)
                                    Return
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ShowHelpDialog(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub

    Friend Shared Sub DisposeObject(a As Object)
        CType(a, IDisposable).Dispose()
    End Sub

    ''' <summary>
    ''' Reaches the protected base `Dispose` through the private wrapper, since a shared method has
    ''' no `MyBase`.
    ''' </summary>
    Friend Shared Sub DisposeForm(a As Object, b As Boolean)
        CType(a, COLMINPR).DisposeFormBase(b)
    End Sub

    Private Sub DisposeFormBase(disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend Shared Function AlwaysTrue() As Boolean
        Return True
    End Function

    Friend Shared Function AlwaysFalse() As Boolean
        Return False
    End Function
End Class
End Namespace
