' Event handlers for the SSSimul form that keep two probability grids, their sum boxes, the timer
' and the result chart in step with user input. The ML and MR boxes set _intValue4 and _intValue5,
' which bound how many rows SummeausgebenL and Summeausgeben add up. Editing a grid cell re-sums
' that grid. Changes to EvR, SvR, BNiveau or Bpunkt call ResetState and then ChartReset, so old
' chart series are dropped after each parameter change.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class SSSimul
        Inherits Form

        ''' <summary>
        ''' Row count kept in the low grid and summed by SummeausgebenL; 0 until a count is entered,
        ''' so its sum stays 0.
        ''' </summary>
        ''' <summary>
        ''' Row count kept in the main grid and summed by Summeausgeben; 0 until a count is entered,
        ''' so its sum stays 0.
        ''' </summary>

        Private Sub OnAutomaticCheckedChanged(sender As Object, e As EventArgs) Handles chkAutomatisch.CheckedChanged
            ' Each branch sets _intValue2 together with the timer, so the value is -1 while Timer1
            ' runs and 0 while it is stopped.
            If (IsCheckBoxChecked(GetAutomaticCheckBox(Me))) Then
                _intValue2 = -1
                SetTimerEnabled(GetTimer1(Me), True)
            Else
                _intValue2 = 0
                SetTimerEnabled(GetTimer1(Me), False)
            End If
        End Sub

        Private Sub OnGraphMenuClick(sender As Object, e As EventArgs) Handles GraphikToolStripMenuItem.Click
            ' Each click inverts the current checked state of the graph menu item.
            If (IsMenuItemChecked(GetGraphMenuItem(Me))) Then
                AssignMenuItemChecked(GetGraphMenuItem(Me), False)
            Else
                AssignMenuItemChecked(GetGraphMenuItem(Me), True)
            End If
        End Sub

        Private Sub OnFormResize(sender As Object, e As EventArgs) Handles MyBase.Resize
            Dim lowGrid As C1FlexGrid
            Dim grid As C1FlexGrid
            Dim size As Size

            ' Each column gets half the client width through CInt, which rounds halves to even: a
            ' width of 301 gives 150.5, which becomes 150 for both columns, so one pixel stays
            ' unused.
            lowGrid = CType(GetProbabilityGridLow(Me), C1FlexGrid)
            size = GetClientSize(lowGrid)
            SetColumnWidth(GetGridColumn(GetGridColumns(lowGrid), 0), CInt(size.Width / 2))
            size = GetClientSize(lowGrid)
            SetColumnWidth(GetGridColumn(GetGridColumns(lowGrid), 1), CInt(size.Width / 2))
            lowGrid = Nothing

            ' The main grid is split the same way as the low grid.
            grid = CType(GetProbabilityGrid(Me), C1FlexGrid)
            size = GetClientSize(grid)
            SetColumnWidth(GetGridColumn(GetGridColumns(grid), 0), CInt(size.Width / 2))
            size = GetClientSize(grid)
            SetColumnWidth(GetGridColumn(GetGridColumns(grid), 1), CInt(size.Width / 2))
            grid = Nothing
        End Sub

        '*************************************
        '*************************************
        ' Anzeige des Summenwertes
        '
        Private Sub OnFgProbAfterEdit(sender As Object, e As RowColEventArgs) Handles fgProb.AfterEdit
            ' Re-summing after every edit keeps the sum box in step with the cell just changed.
            Summeausgeben()
        End Sub

        Private Sub OnFgProbLAfterEdit(sender As Object, e As RowColEventArgs) Handles fgProbL.AfterEdit
            SummeausgebenL()
        End Sub

        ''' <summary>
        ''' Adds column 1 of rows 1 through _intValue5 as Single and writes the total, formatted
        ''' with localized resource 31726. If _intValue5 is 0, the loop does not run and the total
        ''' is 0. For example, cells 0.25, 0.5 and 0.25 give 1.
        ''' </summary>
        Public Sub Summeausgeben()
            Dim Summe As Single
            Dim i As Integer
            Summe = 0
            For i = 1 To _intValue5
                Summe = Summe + ConvertToFloat(ToStringValue(GetGridCellValue(GetProbabilityGrid(Me), i, 1)))
            Next
            SetTextBoxText(GetSumDTextBox(Me), FormatText(Summe, GetLocalizedResource(31726)))
        End Sub

        ''' <summary>
        ''' Works like Summeausgeben, but on the low grid with the _intValue4 row count.
        ''' </summary>
        Public Sub SummeausgebenL()
            Dim Summe As Single
            Dim i As Integer
            Summe = 0
            For i = 1 To _intValue4
                Summe = Summe + ConvertToFloat(ToStringValue(GetGridCellValue(GetProbabilityGridLow(Me), i, 1)))
            Next
            SetTextBoxText(GetSumLTextBox(Me), FormatText(Summe, GetLocalizedResource(31726)))
        End Sub

        Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
            CloseForm(Me)
        End Sub

        Private Sub OnMlLeave(sender As Object, e As EventArgs) Handles ML.Leave
            Dim range As CellRange
            ' Only counts of 1 or more are accepted. The parsed value passes through CInt, which
            ' rounds, so an entry of 0.6 counts as 1 for this check.
            If (CInt(ParseNumericValue(GetTextBoxText(GetMLControl(Me)))) >= 1) Then
                _intValue4 = ParseInteger(GetTextBoxText(GetMLControl(Me)))
                ' Clears both columns from row count + 1 to the last row. With ML = 3, rows 4 and
                ' beyond are emptied and only rows 1 to 3 keep their values.
                range = GetGridCellRange(GetProbabilityGridLow(Me), _intValue4 + 1, 0, GetRowCount(GetGridRows(GetProbabilityGridLow(Me))) - 1, 1)
                range.Clear(ClearFlags.Content)
                ' A single row is set to 1.0 so that its sum is complete without further input.
                If (_intValue4 = 1) Then
                    SetGridCell(GetProbabilityGridLow(Me), 1, 1, 1.0)
                End If
                SummeausgebenL()
                SetButtonText(GetFirstButton(Me), ConcatStrings(GetLocalizedResource(5418), ResourceKeys.CellText.StartText))
                ResetState()
            Else
                ' For an invalid count, the box is reset to localized resource 28086 and its text
                ' is selected so the user can type over it.
                ProcessHelperItem(GetMLControl(Me))
                SetTextBoxText(GetMLControl(Me), GetLocalizedResource(28086))
                SelectAllText(GetMLControl(Me))
            End If
        End Sub

        Private Sub OnMrLeave(sender As Object, e As EventArgs) Handles MR.Leave
            Dim range As CellRange
            If (CInt(ParseNumericValue(GetTextBoxText(GetMrValue(Me)))) >= 1) Then
                ' The main grid gets the same handling as the low grid, with _intValue5 as its row
                ' count.
                _intValue5 = ParseInteger(GetTextBoxText(GetMrValue(Me)))
                range = GetGridCellRange(GetProbabilityGrid(Me), _intValue5 + 1, 0, GetRowCount(GetGridRows(GetProbabilityGrid(Me))) - 1, 1)
                range.Clear(ClearFlags.Content)
                If (_intValue5 = 1) Then
                    SetGridCell(GetProbabilityGrid(Me), 1, 1, 1.0)
                End If
                Summeausgeben()
                SetButtonText(GetFirstButton(Me), ConcatStrings(GetLocalizedResource(5418), ResourceKeys.CellText.StartText))
                ResetState()
            Else
                ProcessHelperItem(GetMrValue(Me))
                SetTextBoxText(GetMrValue(Me), GetLocalizedResource(28086))
                SelectAllText(GetMrValue(Me))
            End If
        End Sub

        Private Sub OnEvrTextChanged(sender As Object, e As EventArgs) Handles EvR.TextChanged
            ' Because this runs on TextChanged, every keystroke stores the parsed value, resets
            ' state and clears the chart.
            AppResources.FontDefaults.Evr = ConvertToFloat(GetTextBoxText(GetEvrValue(Me)))
            ResetState()
            ChartReset()
        End Sub

        Private Sub OnSvrTextChanged(sender As Object, e As EventArgs) Handles SvR.TextChanged
            AppResources.FontDefaults.Svr = ConvertToFloat(GetTextBoxText(GetSvrValue(Me)))
            ResetState()
            ChartReset()
        End Sub

        Private Sub OnBNiveauLeave(sender As Object, e As EventArgs) Handles BNiveau.Leave
            ' BNiveau must stay above Bpunkt. Otherwise it is set to Bpunkt plus EvR: Bpunkt 10,
            ' EvR 2 and BNiveau 8 gives 12.
            If (ParseNumericValue(GetTextBoxText(GetBLevelControl(Me))) <= ParseNumericValue(GetTextBoxText(GetBPointControl(Me)))) Then
                SetTextBoxText(GetBLevelControl(Me), DoubleToString(ParseNumericValue(GetTextBoxText(GetBPointControl(Me))) + ParseDouble(GetTextBoxText(GetEvrValue(Me)))))
            End If
            ResetState()
            ChartReset()
        End Sub

        Private Sub OnBpunktLeave(sender As Object, e As EventArgs) Handles Bpunkt.Leave
            ' Bpunkt must stay below BNiveau. Otherwise it becomes BNiveau minus 1: BNiveau 12 and
            ' Bpunkt 15 gives 11.
            If (ParseNumericValue(GetTextBoxText(GetBPointControl(Me))) >= ParseNumericValue(GetTextBoxText(GetBLevelControl(Me)))) Then
                SetTextBoxText(GetBPointControl(Me), DoubleToString(ParseNumericValue(GetTextBoxText(GetBLevelControl(Me))) - 1.0))
            End If
            ResetState()
            ChartReset()
        End Sub

        Public Sub ChartReset()
            ' Empties the FlexChart's series collection. The parameter handlers above call it
            ' after ResetState.
            ClearSeries(CType(GetResultChart(Me), C1.Win.Chart.FlexChart).Series)
        End Sub
    End Class
End Namespace
