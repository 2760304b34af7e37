' Prepares the form's matrices and grids for a new calculation and keeps the system grid's edits
' in step with them. DatenVorbereiten builds a matrix from Geometry.UiDefaults.Slots and runs
' SolveSystem on it. It then tidies the result and clears the inputs of linked rows. Next it
' repaints both grids through PopulateGrid and calls AutoSizeColumns, which sizes columns from
' _columnLimit and _fileLoaded. ValidateCellEdit writes accepted edits back into LabelTexts and
' _cellValues, sharing _fileLoaded, _currentValue and _columnLimit with DatenVorbereiten.
Imports C1.Win.C1FlexGrid
Imports System.Math

Namespace PMT
Partial Public Class NIPPA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 1 by DatenVorbereiten just before SolveSystem; nothing else in this file reads it.
    ''' </summary>
    Private _modeFlag As Integer

    Public Sub DatenVorbereiten()

        Dim row, col, other As Integer
        Dim isolated As Boolean

        Dim range As C1.Win.C1FlexGrid.CellRange

        Dim systemGrid, resultGrid As C1.Win.C1FlexGrid.C1FlexGrid

        ' The list grid is cut back to its header row, so items from an earlier run are dropped
        ' before the new count is added at the end.
        SetRowCount(GetGridRows(GetListGrid(Me)), 1)
        SetGridCell(GetListGrid(Me), 0, 0, Localization.SharedState.ListHeader)
        _fileLoaded = False

        ' With no positive column count in the defaults, the box shows 10 but _columnLimit keeps
        ' its previous value; AutoSizeColumns later turns a zero limit into 10.
        If Geometry.UiDefaults.ColumnCount <= 0 Then
            SetTextBoxText(GetNPbox(Me), IntToString(10))
        Else
            SetTextBoxText(GetNPbox(Me), DoubleToString(ToDoubleValue(Geometry.UiDefaults.ColumnCount)))
            _columnLimit = Geometry.UiDefaults.ColumnCount
        End If

        For row = 1 To _currentValue
            For col = 1 To _currentValue
                SetMatrixValue(_valueMatrix, row, col, GetMatrixValue(Geometry.UiDefaults.Slots, row, col))
            Next
        Next

        ' Builds the matrix handed to SolveSystem: the diagonal is 1 and each off-diagonal entry
        ' is the negated Slots value, so a Slots entry of 0.4 becomes -0.4; column 1 of
        ' _columnScores starts at 1 for every row.
        For row = 1 To _currentValue
            SetMatrixValue(_columnScores, row, 1, 1.0F)
            For col = 1 To _currentValue
                If col <> row Then
                    SetMatrixValue(_valueMatrix, row, col, -GetMatrixValue(Geometry.UiDefaults.Slots, row, col))
                Else
                    SetMatrixValue(_valueMatrix, row, col, 1.0F)
                End If
            Next
        Next

        ' These three settings are fixed before SolveSystem is called.
        _hasChanges = 1
        _rowLimit = 20
        _modeFlag = 1
        SolveSystem()

        ' Any entry below 0.000001, negatives included, becomes exactly 0 (for example -0.2 or
        ' 0.0000004); the rest go through RoundValueToDigits with 2 digits.
        For row = 1 To _currentValue
            For col = 1 To _currentValue
                If GetMatrixValue(_valueMatrix, row, col) < 0.000001 Then
                    SetMatrixValue(_valueMatrix, row, col, 0.0F)
                Else
                    SetMatrixValue(_valueMatrix, row, col, CSng(RoundValueToDigits(GetMatrixValue(_valueMatrix, row, col), 2)))
                End If
            Next
        Next

        ' A row counts as isolated when no other column of its Slots row is above zero; only such
        ' rows keep their _cellValues, and every other row has columns 1 to _columnLimit set to 0.
        For row = 1 To _currentValue
            isolated = True
            For other = 1 To _currentValue
                If (other <> row) And GetMatrixValue(Geometry.UiDefaults.Slots, row, other) > 0.0F Then isolated = False
            Next
            If Not isolated Then
                For other = 1 To _columnLimit
                    SetMatrixValue(_cellValues, row, other, 0.0F)
                Next
            End If
        Next

        ' Styles are cleared before PopulateGrid(0) refills the grids, then row 0 of each grid
        ' gets blue text on the accent color across all its columns.
        ClearGrid(GetSystemGrid(Me), ClearFlags.Style)
        ClearGrid(GetResultGrid(Me), ClearFlags.Style)
        PopulateGrid(0)

        systemGrid = CType(GetSystemGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        range = GetGridCellRange(systemGrid, 0, 0, 0, GetColumnCount(GetGridColumns(systemGrid)) - 1)
        SetCellForeColor(range.StyleNew, BlueColor())
        SetCellBackColor(range.StyleNew, Helpers.FlexGridHelpers.AccentColor)
        systemGrid = Nothing

        resultGrid = CType(GetResultGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        range = GetGridCellRange(resultGrid, 0, 0, 0, GetColumnCount(GetGridColumns(resultGrid)) - 1)
        SetCellForeColor(range.StyleNew, BlueColor())
        SetCellBackColor(range.StyleNew, Helpers.FlexGridHelpers.AccentColor)
        resultGrid = Nothing

        ' Adds the current _currentValue count to the list grid after a resource text and
        ' re-enables the first button.
        AddGridItem(GetListGrid(Me), ConcatStrings(GetResourceByIndex(207620), FormatValue(_currentValue, "")))
        SetButtonText(GetFirstButton(Me), ConcatStrings(GetResourceByIndex(5418), Localization.SharedState.ButtonCaption))
        SetControlEnabled(GetFirstButton(Me), True)
        SetToolItemText(GetStatusLabel(Me), Nothing)

        ' Passed Nothing because sender and e are ignored; _fileLoaded is False here, so the
        ' result grid gets the split by 2.
        AutoSizeColumns(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Sizes the system and result grids from their client width: column 0 is fixed at 50 and every
    ''' other column gets an equal share of the rest.
    ''' </summary>
    Private Sub AutoSizeColumns(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim col As Integer
        Dim divisor As Integer
        Dim column As Object
        Dim gridSize As System.Drawing.Size
        Dim systemGrid, resultGrid, listGrid, secondGrid As C1.Win.C1FlexGrid.C1FlexGrid

        If _columnLimit = 0 Then
            _columnLimit = 10
        End If

        BeginGridUpdate(GetSystemGrid(Me))
        ' The divisor is MinimumValue of _columnLimit and 10; for a client 550 wide and a divisor
        ' of 4, each data column is round(500 / 4) = 125.
        divisor = MinimumValue(_columnLimit, 10)
        systemGrid = CType(GetSystemGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)

        SetColumnWidth(GetColumnAt(GetGridColumns(systemGrid), 0), 50)

        For col = 1 To GetColumnCount(GetGridColumns(systemGrid)) - 1
            column = GetColumnAt(GetGridColumns(systemGrid), col)
            gridSize = GetClientSize(systemGrid)
            SetColumnWidth(column, CInt(RoundValue((gridSize.Width - 50) / divisor)))
        Next

        For col = 0 To GetColumnCount(GetGridColumns(systemGrid)) - 1
            SetTextAlign(GetColumnAt(GetGridColumns(systemGrid), col), TextAlignEnum.CenterCenter)
            SetTextAlignFixed(GetColumnAt(GetGridColumns(systemGrid), col), TextAlignEnum.CenterCenter)
        Next

        SetScrollBars(systemGrid, ScrollBars.Both)
        systemGrid = Nothing
        EndGridUpdate(GetSystemGrid(Me))

        BeginGridUpdate(GetResultGrid(Me))

        ' Until a file is loaded, the result grid divides its width by 2, giving each data column
        ' half of the width left after column 0.
        If _fileLoaded Then
            divisor = MinimumValue(_columnLimit, 10)
        Else
            divisor = 2
        End If

        resultGrid = CType(GetResultGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        SetColumnWidth(GetColumnAt(GetGridColumns(resultGrid), 0), 50)

        For col = 1 To GetColumnCount(GetGridColumns(resultGrid)) - 1
            column = GetColumnAt(GetGridColumns(resultGrid), col)
            gridSize = GetClientSize(resultGrid)
            SetColumnWidth(column, CInt(RoundValue((gridSize.Width - 50) / divisor)))
        Next

        SetScrollBars(resultGrid, ScrollBars.Both)
        resultGrid = Nothing
        EndGridUpdate(GetResultGrid(Me))

        ' The list grid and the second grid are each reduced to one column as wide as the grid.
        listGrid = CType(GetListGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        SetColumnCount2(GetGridColumns(listGrid), 1)
        column = GetColumnAt(GetGridColumns(listGrid), 0)
        gridSize = GetClientSize(listGrid)
        SetColumnWidth(column, gridSize.Width)
        listGrid = Nothing

        secondGrid = CType(GetSecondGrid(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        SetColumnCount2(GetGridColumns(secondGrid), 1)
        column = GetColumnAt(GetGridColumns(secondGrid), 0)
        gridSize = GetClientSize(secondGrid)
        SetColumnWidth(column, gridSize.Width)
        secondGrid = Nothing

        bild3()

    End Sub

    ''' <summary>
    ''' Zeros _baseGrid over rows and columns 1 to _gridColumnIndex; row and column 0 are left
    ''' untouched.
    ''' </summary>
    Public Sub AllesReset()

        Dim row, col As Integer

        For row = 1 To _gridColumnIndex
            For col = 1 To _gridColumnIndex
                SetMatrixValue(_baseGrid, row, col, 0.0F)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Runs for every edit in glsys and does nothing while a file is loaded.
    ''' </summary>
    Private Sub ValidateCellEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles glsys.ValidateEdit

        Dim row, col, i As Integer
        Dim isolated As Boolean
        Dim value As Single

        If _fileLoaded Then Exit Sub

        row = GetValidateEditRow(e)
        col = GetValidateEditCol(e)

        ' An edit in column 0 renames the row: the editor text is stored in LabelTexts at that row
        ' index.
        If col = 0 And row <= _currentValue Then
            CType(Geometry.UiDefaults.LabelTexts, Object())(row) = GetControlText(GetGridEditor(GetSystemGrid(Me)))
            Exit Sub
        End If

        isolated = True

        ' A row with any nonzero off-diagonal entry in _valueMatrix, after rounding, leaves
        ' without storing the edit; only rows found isolated take direct values.
        For i = 1 To _currentValue
            If (row <> i) And (CLng(RoundValue(GetMatrixValue(_valueMatrix, row, i))) <> 0) Then isolated = False
        Next

        If Not isolated Then Exit Sub

        If row > _currentValue Then Exit Sub

        If col > _columnLimit Then Exit Sub

        ' A value of zero or more is stored in _cellValues; a negative value is not stored, and
        ' text that fails to parse shows the error message, blanks the editor and cancels the
        ' edit.
        If col > 0 And col <= _columnLimit Then

            SetControlError(GetErrorProvider1(Me), GetSystemGrid(Me), "")

            Try
                value = ParseFloat(GetControlText(GetGridEditor(GetSystemGrid(Me))))

                If value >= 0.0F Then
                    SetMatrixValue(_cellValues, row, col, value)
                    Exit Sub
                End If

            Catch ex As Exception

                SetControlError(GetErrorProvider1(Me), GetSystemGrid(Me), Localization.SharedState.OkOnly2)
                SetControlText(GetGridEditor(GetSystemGrid(Me)), "")
                SetValidateEditCancel(e, True)

            End Try

        Else

            SetControlText(GetGridEditor(GetSystemGrid(Me)), "")

        End If

        ' Reached after negative or unparsable input and resets _gridRowIndex to -1.
        _gridRowIndex = -1

    End Sub

    ''' <summary>
    ''' Refills the grids via PopulateGrid(0) and clears _fileLoaded so later edits are validated
    ''' again.
    ''' </summary>
    Private Sub ClearEditState(ByVal sender As System.Object, ByVal e As System.EventArgs)

        PopulateGrid(0)

        _fileLoaded = False

    End Sub

    End Class

End Namespace
