' Keeps the form's grids and input boxes consistent with each other. It sizes and centers the grid
' columns whenever the form is resized or the tab changes. It also validates the two count boxes,
' ML and MR, which set the data-row counts of the two probability grids, and resets the
' probability grid when phase 2 or 3 is chosen. Every input handler first calls Allesinit, which
' clears earlier run state and shrinks the primary and secondary grids to one row. Successful
' validations and cell edits then end in Summeausgeben, which recomputes the displayed sum.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Class SampleSizeForm
    Inherits Form


    ''' <summary>
    ''' Also called directly with Nothing arguments on tab change; the arguments are unused. Widths
    ''' use floating division rounded by CInt, so a 301-pixel client gives three columns of 100 and
    ''' leaves 1 pixel unused; the secondary grid splits 70/30, e.g. 200 gives 140 and 60.
    ''' </summary>
    Private Sub ApplyGridLayout(sender As Object, e As EventArgs) Handles MyBase.Resize
        Dim primaryGrid As C1FlexGrid
        Dim secondaryGrid As C1FlexGrid
        Dim probabilityGrid As C1FlexGrid
        Dim probabilityGridLeft As C1FlexGrid

        primaryGrid = CType(GetPrimaryGrid(Me), C1FlexGrid)
        SetColumnWidth(GetColumnAt(GetGridColumns(primaryGrid), 0), CInt(GetClientSize(primaryGrid).Width / 3))
        SetColumnWidth(GetColumnAt(GetGridColumns(primaryGrid), 1), CInt(GetClientSize(primaryGrid).Width / 3))
        SetColumnWidth(GetColumnAt(GetGridColumns(primaryGrid), 2), CInt(GetClientSize(primaryGrid).Width / 3))
        ' Both normal and fixed cells are centered, so headers and data line up.
        SetRowColTextAlign(GetColumnAt(GetGridColumns(primaryGrid), 0), TextAlignEnum.CenterCenter)
        SetRowColTextAlign(GetColumnAt(GetGridColumns(primaryGrid), 1), TextAlignEnum.CenterCenter)
        SetRowColTextAlign(GetColumnAt(GetGridColumns(primaryGrid), 2), TextAlignEnum.CenterCenter)
        SetRowColTextAlignFixed(GetColumnAt(GetGridColumns(primaryGrid), 0), TextAlignEnum.CenterCenter)
        SetRowColTextAlignFixed(GetColumnAt(GetGridColumns(primaryGrid), 1), TextAlignEnum.CenterCenter)
        SetRowColTextAlignFixed(GetColumnAt(GetGridColumns(primaryGrid), 2), TextAlignEnum.CenterCenter)
        primaryGrid = Nothing

        secondaryGrid = CType(GetSecondaryGrid(Me), C1FlexGrid)
        SetColumnWidth(GetColumnAt(GetGridColumns(secondaryGrid), 0), CInt(GetClientSize(secondaryGrid).Width * 0.7))
        SetColumnWidth(GetColumnAt(GetGridColumns(secondaryGrid), 1), CInt(GetClientSize(secondaryGrid).Width * 0.3))
        secondaryGrid = Nothing

        probabilityGrid = CType(GetProbabilityGrid(Me), C1FlexGrid)
        SetColumnWidth(GetColumnAt(GetGridColumns(probabilityGrid), 0), CInt(GetClientSize(probabilityGrid).Width / 2))
        SetColumnWidth(GetColumnAt(GetGridColumns(probabilityGrid), 1), CInt(GetClientSize(probabilityGrid).Width / 2))
        SetRowColTextAlign(GetColumnAt(GetGridColumns(probabilityGrid), 0), TextAlignEnum.CenterCenter)
        SetRowColTextAlign(GetColumnAt(GetGridColumns(probabilityGrid), 1), TextAlignEnum.CenterCenter)
        SetRowColTextAlignFixed(GetColumnAt(GetGridColumns(probabilityGrid), 0), TextAlignEnum.CenterCenter)
        SetRowColTextAlignFixed(GetColumnAt(GetGridColumns(probabilityGrid), 1), TextAlignEnum.CenterCenter)
        probabilityGrid = Nothing

        probabilityGridLeft = CType(GetProbabilityGridLeft(Me), C1FlexGrid)
        SetColumnWidth(GetColumnAt(GetGridColumns(probabilityGridLeft), 0), CInt(GetClientSize(probabilityGridLeft).Width / 2))
        SetColumnWidth(GetColumnAt(GetGridColumns(probabilityGridLeft), 1), CInt(GetClientSize(probabilityGridLeft).Width / 2))
        SetRowColTextAlign(GetColumnAt(GetGridColumns(probabilityGridLeft), 0), TextAlignEnum.CenterCenter)
        SetRowColTextAlign(GetColumnAt(GetGridColumns(probabilityGridLeft), 1), TextAlignEnum.CenterCenter)
        SetRowColTextAlignFixed(GetColumnAt(GetGridColumns(probabilityGridLeft), 0), TextAlignEnum.CenterCenter)
        SetRowColTextAlignFixed(GetColumnAt(GetGridColumns(probabilityGridLeft), 1), TextAlignEnum.CenterCenter)
        probabilityGridLeft = Nothing
    End Sub

    ''' <summary>
    ''' Accepted counts run from 1 to 8. Allesinit runs first, so leaving the box discards earlier
    ''' results even when the value is unchanged.
    ''' </summary>
    Private Sub ValidateMlBox(sender As Object, e As EventArgs) Handles ML.Leave
        Allesinit()

        ' Non-numeric text is replaced by a fixed value before conversion, so
        ' ConvertStringToInteger only sees that value or the user's numeric text.
        If Not IsNumericValue(GetTextBoxText(GetMLControl(Me))) Then
            SetTextBoxText(GetMLControl(Me), BoxInteger(28086))
        End If

        SampleCount = ConvertStringToInteger(GetTextBoxText(GetMLControl(Me)))

        ' Out-of-range input is clamped, refocused and returned from early. The grid's row count
        ' is not changed here; it is updated on the next Leave, when the clamped value passes. For
        ' example, entering 12 shows 8, and the next exit resizes the grid to 9 rows.
        If SampleCount <= 0 Then
            ShowMessageBox(ConcatTwoStrings(ResourceKeys.CellText.NotNumericText, BoxInteger(41212)), MsgBoxStyle.Exclamation, GetFormText(Me))
            SampleCount = 1
            SetTextBoxText(GetMLControl(Me), ToStr(1))
            FocusControl(GetMLControl(Me))
            SetControlEnabled(GetMLControl(Me), True)
            SetControlEnabled(GetMRControl(Me), True)
            Return
        End If

        If SampleCount > 8 Then
            ShowMessageBox(ConcatFourStrings(ResourceKeys.CellText.TooManyText, BoxInteger(19244), FormatValue(8, BoxInteger(2254)), BoxInteger(28152)), MsgBoxStyle.Exclamation, GetFormText(Me))
            SampleCount = 8
            SetTextBoxText(GetMLControl(Me), ToStr(8))
            FocusControl(GetMLControl(Me))
            SetControlEnabled(GetMLControl(Me), True)
            SetControlEnabled(GetMRControl(Me), True)
            Return
        End If

        ' One row beyond the count keeps row 0 apart from the data rows, e.g. 3 gives 4 rows.
        SetRowCount(GetGridRows(GetProbabilityGridLeft(Me)), SampleCount + 1)

        ' With a single data row, its second column is set to 1.0.
        If SampleCount = 1 Then
            SetGridCell(GetProbabilityGridLeft(Me), 1, 1, FormatValue(1.0R, BoxInteger(5492)))
        End If

        Summeausgeben()
    End Sub

    ''' <summary>
    ''' This differs from ResetToPhaseThree only in the Phase value. Both set the count box to 1 and
    ''' write row 1 from BaseValue and Spread.
    ''' </summary>
    Private Sub ResetToPhaseTwo(sender As Object, e As EventArgs) Handles RadioButton2.Click
        Allesinit()
        Phase = 2
        ' Only the MR box text is set here; GridLimit and the grid's row count stay as they were
        ' until ValidateMrBox runs on Leave.
        SetTextBoxText(GetMRControl(Me), IntToString(1))
        ' Clears cell content only, then rewrites row 0 and row 1 of both columns.
        ClearGrid(GetProbabilityGrid(Me), ClearFlags.Content)
        SetControlVisible(GetSumDTextBox(Me), False)
        SetControlVisible(GetSumPDLabel(Me), False)

        SetGridCell(GetProbabilityGrid(Me), 0, 0, BoxInteger(41188))
        SetGridCell(GetProbabilityGrid(Me), 1, 0, BaseValue.ToString())
        SetGridCell(GetProbabilityGrid(Me), 0, 1, BoxInteger(41200))
        ' The second value is ComputePower applied to Spread and 2.0; the exponent passes through
        ' a string round-trip before ParseDouble.
        SetGridCell(GetProbabilityGrid(Me), 1, 1, ComputePower(Spread, ParseDouble((2).ToString())))
    End Sub

    Private Sub ResetToPhaseThree(sender As Object, e As EventArgs) Handles RadioButton3.Click
        Allesinit()
        Phase = 3
        SetTextBoxText(GetMRControl(Me), IntToString(1))
        ClearGrid(GetProbabilityGrid(Me), ClearFlags.Content)
        SetControlVisible(GetSumDTextBox(Me), False)
        SetControlVisible(GetSumPDLabel(Me), False)

        SetGridCell(GetProbabilityGrid(Me), 0, 0, BoxInteger(41188))
        SetGridCell(GetProbabilityGrid(Me), 1, 0, BaseValue.ToString())
        SetGridCell(GetProbabilityGrid(Me), 0, 1, BoxInteger(41200))
        SetGridCell(GetProbabilityGrid(Me), 1, 1, ComputePower(Spread, ParseDouble((2).ToString())))
    End Sub

    ''' <summary>
    ''' Same checks and clamping as ValidateMlBox, but it drives GridLimit and ProbabilityGrid
    ''' instead of SampleCount and ProbabilityGridLeft.
    ''' </summary>
    Private Sub ValidateMrBox(sender As Object, e As EventArgs) Handles MR.Leave
        Allesinit()

        If Not IsNumericValue(GetTextBoxText(GetMRControl(Me))) Then
            SetTextBoxText(GetMRControl(Me), BoxInteger(28086))
        End If

        GridLimit = ConvertStringToInteger(GetTextBoxText(GetMRControl(Me)))

        If GridLimit <= 0 Then
            ShowMessageBox(ConcatTwoStrings(ResourceKeys.CellText.NotNumericText, BoxInteger(41212)), MsgBoxStyle.Exclamation, GetFormText(Me))
            GridLimit = 1
            SetTextBoxText(GetMRControl(Me), ToStr(1))
            FocusControl(GetMRControl(Me))
            SetControlEnabled(GetMLControl(Me), True)
            SetControlEnabled(GetMRControl(Me), True)
            Return
        End If

        If GridLimit > 8 Then
            ShowMessageBox(ConcatFourStrings(ResourceKeys.CellText.TooManyText, BoxInteger(19244), FormatValue(8, BoxInteger(2254)), BoxInteger(28152)), MsgBoxStyle.Exclamation, GetFormText(Me))
            GridLimit = 8
            SetTextBoxText(GetMRControl(Me), ToStr(8))
            FocusControl(GetMRControl(Me))
            SetControlEnabled(GetMLControl(Me), True)
            SetControlEnabled(GetMRControl(Me), True)
            Return
        End If

        ' Data rows equal GridLimit, plus row 0.
        SetRowCount(GetGridRows(GetProbabilityGrid(Me)), GridLimit + 1)

        If GridLimit = 1 Then
            SetGridCell(GetProbabilityGrid(Me), 1, 1, FormatValue(1.0R, BoxInteger(5492)))
        End If

        Summeausgeben()
    End Sub

    ''' <summary>
    ''' Recomputes the sum after each committed edit in either probability grid.
    ''' </summary>
    Private Sub OnProbabilityGridLeftAfterEdit(sender As Object, e As RowColEventArgs) Handles ProbabilityGridLeft.AfterEdit
        Summeausgeben()
    End Sub

    Private Sub OnProbabilityGridAfterEdit(sender As Object, e As RowColEventArgs) Handles ProbabilityGrid.AfterEdit
        Summeausgeben()
    End Sub

    ''' <summary>
    ''' Public reset shared by every input handler. It restores Button1's caption and enablement,
    ''' sets State, _selectedRow and _chartState to -1, and zeroes the elapsed tick count.
    ''' </summary>
    Public Sub Allesinit()
        SetButtonText(GetButton1(Me), ConcatTwoStrings(BoxInteger(5418), ResourceKeys.CellText.ButtonCaption))
        SetControlEnabled(GetButton1(Me), True)

        State = -1
        _selectedRow = -1
        _chartState = -1

        ' Both result grids drop to one row, discarding any computed rows.
        SetRowCount(GetGridRows(GetSecondaryGrid(Me)), 1)
        SetRowCount(GetGridRows(GetPrimaryGrid(Me)), 1)

        ' ChartMode is re-read from the Nbox text on every reset, so a change there takes effect
        ' on the next input event.
        ChartMode = CInt(ParseStringValue(GetTextBoxText(GetNboxControl(Me))))
        _elapsedTicks = 0

        ' Uses the field _columnIndex as the loop counter, so afterwards it holds CurrentBin + 2.
        ' Only indices 1 through CurrentBin + 1 are zeroed; index 0 is left as is. Thresholds and
        ' Totals must therefore have at least CurrentBin + 2 elements.
        For _columnIndex = 1 To CurrentBin + 1
            Thresholds(_columnIndex) = 0
            Totals(_columnIndex) = 0
        Next
    End Sub

    ''' <summary>
    ''' Each example menu item passes its own number, 1 to 3, to LoadExample.
    ''' </summary>
    Private Sub OnExample1Click(sender As Object, e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        LoadExample(1)
    End Sub

    Private Sub OnExample2Click(sender As Object, e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        LoadExample(2)
    End Sub

    Private Sub OnExample3Click(sender As Object, e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        LoadExample(3)
    End Sub

    ''' <summary>
    ''' Rerunning the layout on a tab switch makes the column widths follow the grids' current
    ''' client widths, not only after a form resize.
    ''' </summary>
    Private Sub OnTabSelectedIndexChanged(sender As Object, e As EventArgs) Handles MainTabControl.SelectedIndexChanged
        ApplyGridLayout(Nothing, Nothing)
    End Sub

End Class
End Namespace
