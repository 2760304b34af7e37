' Fills two two-column grids with one of four preset example tables and then totals their value
' columns. LoadExample clears both grids and rewrites their header rows. It then sets the fields
' _inputCount and CurrentStep, resizes the grids from them and writes label and value cells.
' Finally it resets the chart, list grid, controls and remembered positions, then calls
' Summeausgeben. Summeausgeben uses those same two fields as loop bounds, so they must match the
' grids' data rows when it runs. Row 0 of each grid is a header and data starts at row 1.
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart

Namespace PMT
Partial Public Class DDLTFALT
    Inherits System.Windows.Forms.Form

#Region "Deklaration"


#End Region

#Region "Auswahl"

    ''' <summary>
    ''' Mode picks the example. For a mode other than 1 to 4 no branch runs: both grids keep their
    ''' previous row counts with only the header filled, _inputCount and CurrentStep keep their old
    ''' values, and the reset steps below still run.
    ''' </summary>
    Private Sub LoadExample(ByVal mode As Integer)

        ' Only content is cleared here. Row counts change only through SetRowCount inside a
        ' branch, which is why each branch resizes before writing any cell.
        ClearGridCells(GetProbabilityGrid(Me), ClearFlags.Content)
        ClearGridCells(GetLeftProbabilityGrid(Me), ClearFlags.Content)
        ' Header text goes in row 0, column 0 for the label and column 1 for the value, the layout
        ' every branch and Summeausgeben rely on.
        SetGridCell(GetProbabilityGrid(Me), 0, 0, LookupResource(41082))
        SetGridCell(GetProbabilityGrid(Me), 0, 1, LookupResource(41088))
        SetGridCell(GetLeftProbabilityGrid(Me), 0, 0, LookupResource(41060))
        SetGridCell(GetLeftProbabilityGrid(Me), 0, 1, LookupResource(41066))

        If mode = 1 Then
            SetTextBoxText(GetMLControl(Me), LookupResource(21934))
            _inputCount = 5
            ' One extra row is added for the header, so five data rows here need six grid rows,
            ' indexes 0 to 5.
            SetRowCount(GetGridRows(GetLeftProbabilityGrid(Me)), _inputCount + 1)
            SetTextBoxText(GetMRControl(Me), LookupResource(21934))
            CurrentStep = 5
            SetRowCount(GetGridRows(GetProbabilityGrid(Me)), CurrentStep + 1)

            ' In every branch, the values written to a grid's column 1 add up to 1.0 as written.
            ' Here the left grid gets 0.05 + 0.15 + 0.6 + 0.15 + 0.05 and the right grid gets 0.3
            ' + 0.4 + 0.15 + 0.1 + 0.05.
            SetGridCell(GetLeftProbabilityGrid(Me), 1, 0, LookupResource(28086))
            SetGridCell(GetLeftProbabilityGrid(Me), 1, 1, FormatValue(0.05, LookupResource(5492)))
            SetGridCell(GetLeftProbabilityGrid(Me), 2, 0, LookupResource(5342))
            SetGridCell(GetLeftProbabilityGrid(Me), 2, 1, FormatValue(0.15, LookupResource(5492)))
            SetGridCell(GetLeftProbabilityGrid(Me), 3, 0, LookupResource(41182))
            SetGridCell(GetLeftProbabilityGrid(Me), 3, 1, FormatValue(0.6, LookupResource(5492)))
            SetGridCell(GetLeftProbabilityGrid(Me), 4, 0, LookupResource(5348))
            SetGridCell(GetLeftProbabilityGrid(Me), 4, 1, FormatValue(0.15, LookupResource(5492)))
            SetGridCell(GetLeftProbabilityGrid(Me), 5, 0, LookupResource(21934))
            SetGridCell(GetLeftProbabilityGrid(Me), 5, 1, FormatValue(0.05, LookupResource(5492)))

            SetGridCell(GetProbabilityGrid(Me), 1, 0, LookupResource(2254))
            SetGridCell(GetProbabilityGrid(Me), 1, 1, FormatValue(0.3, LookupResource(5492)))
            SetGridCell(GetProbabilityGrid(Me), 2, 0, LookupResource(28086))
            SetGridCell(GetProbabilityGrid(Me), 2, 1, FormatValue(0.4, LookupResource(5492)))
            SetGridCell(GetProbabilityGrid(Me), 3, 0, LookupResource(5342))
            SetGridCell(GetProbabilityGrid(Me), 3, 1, FormatValue(0.15, LookupResource(5492)))
            SetGridCell(GetProbabilityGrid(Me), 4, 0, LookupResource(41182))
            SetGridCell(GetProbabilityGrid(Me), 4, 1, FormatValue(0.1, LookupResource(5492)))
            SetGridCell(GetProbabilityGrid(Me), 5, 0, LookupResource(5348))
            SetGridCell(GetProbabilityGrid(Me), 5, 1, FormatValue(0.05, LookupResource(5492)))
        End If

        ' Two left rows (0.4 + 0.6) and three right rows (0.1 + 0.4 + 0.5), so both totals are
        ' 1.0.
        If mode = 2 Then
            SetTextBoxText(GetMLControl(Me), LookupResource(5342))
            _inputCount = 2
            SetRowCount(GetGridRows(GetLeftProbabilityGrid(Me)), _inputCount + 1)
            SetTextBoxText(GetMRControl(Me), LookupResource(41182))
            CurrentStep = 3
            SetRowCount(GetGridRows(GetProbabilityGrid(Me)), CurrentStep + 1)

            SetGridCell(GetLeftProbabilityGrid(Me), 1, 0, LookupResource(5342))
            SetGridCell(GetLeftProbabilityGrid(Me), 1, 1, FormatValue(0.4, LookupResource(5492)))
            SetGridCell(GetLeftProbabilityGrid(Me), 2, 0, LookupResource(41182))
            SetGridCell(GetLeftProbabilityGrid(Me), 2, 1, FormatValue(0.6, LookupResource(5492)))

            SetGridCell(GetProbabilityGrid(Me), 1, 0, LookupResource(2254))
            SetGridCell(GetProbabilityGrid(Me), 1, 1, FormatValue(0.1, LookupResource(5492)))
            SetGridCell(GetProbabilityGrid(Me), 2, 0, LookupResource(28086))
            SetGridCell(GetProbabilityGrid(Me), 2, 1, FormatValue(0.4, LookupResource(5492)))
            SetGridCell(GetProbabilityGrid(Me), 3, 0, LookupResource(5342))
            SetGridCell(GetProbabilityGrid(Me), 3, 1, FormatValue(0.5, LookupResource(5492)))
        End If

        ' A single left row holding 1.0, against five right rows: 0.05 + 0.1 + 0.35 + 0.45 + 0.05
        ' = 1.0.
        If mode = 3 Then
            SetTextBoxText(GetMLControl(Me), LookupResource(28086))
            _inputCount = 1
            SetRowCount(GetGridRows(GetLeftProbabilityGrid(Me)), _inputCount + 1)
            SetTextBoxText(GetMRControl(Me), LookupResource(21934))
            CurrentStep = 5
            SetRowCount(GetGridRows(GetProbabilityGrid(Me)), CurrentStep + 1)

            SetGridCell(GetLeftProbabilityGrid(Me), 1, 0, LookupResource(5348))
            SetGridCell(GetLeftProbabilityGrid(Me), 1, 1, FormatValue(1.0, LookupResource(5492)))

            SetGridCell(GetProbabilityGrid(Me), 1, 0, LookupResource(2254))
            SetGridCell(GetProbabilityGrid(Me), 1, 1, FormatValue(0.05, LookupResource(5492)))
            SetGridCell(GetProbabilityGrid(Me), 2, 0, LookupResource(28086))
            SetGridCell(GetProbabilityGrid(Me), 2, 1, FormatValue(0.1, LookupResource(5492)))
            SetGridCell(GetProbabilityGrid(Me), 3, 0, LookupResource(5342))
            SetGridCell(GetProbabilityGrid(Me), 3, 1, FormatValue(0.35, LookupResource(5492)))
            SetGridCell(GetProbabilityGrid(Me), 4, 0, LookupResource(41182))
            SetGridCell(GetProbabilityGrid(Me), 4, 1, FormatValue(0.45, LookupResource(5492)))
            SetGridCell(GetProbabilityGrid(Me), 5, 0, LookupResource(5348))
            SetGridCell(GetProbabilityGrid(Me), 5, 1, FormatValue(0.05, LookupResource(5492)))
        End If

        ' CurrentStep = 13 gives the right grid 14 rows. Its thirteen values, including the 0.0 in
        ' row 11, add up to exactly 1.0 (0.4466 + 0.141 + 0.1474 + ... + 0.0022 + 0.0022).
        If mode = 4 Then
            SetTextBoxText(GetMLControl(Me), LookupResource(28086))
            _inputCount = 1
            SetRowCount(GetGridRows(GetLeftProbabilityGrid(Me)), _inputCount + 1)
            SetTextBoxText(GetMRControl(Me), LookupResource(42264))
            CurrentStep = 13
            SetRowCount(GetGridRows(GetProbabilityGrid(Me)), CurrentStep + 1)

            SetGridCell(GetLeftProbabilityGrid(Me), 1, 0, LookupResource(28086))
            ' This branch formats values with resource 6982 instead of the 5492 used elsewhere.
            ' The displayed text, which Summeausgeben parses back, therefore follows that other
            ' format.
            SetGridCell(GetLeftProbabilityGrid(Me), 1, 1, FormatValue(1.0, LookupResource(6982)))

            SetGridCell(GetProbabilityGrid(Me), 1, 0, LookupResource(28086))
            SetGridCell(GetProbabilityGrid(Me), 1, 1, FormatValue(0.4466, LookupResource(6982)))
            SetGridCell(GetProbabilityGrid(Me), 2, 0, LookupResource(5342))
            SetGridCell(GetProbabilityGrid(Me), 2, 1, FormatValue(0.141, LookupResource(6982)))
            SetGridCell(GetProbabilityGrid(Me), 3, 0, LookupResource(41182))
            SetGridCell(GetProbabilityGrid(Me), 3, 1, FormatValue(0.1474, LookupResource(6982)))
            SetGridCell(GetProbabilityGrid(Me), 4, 0, LookupResource(5348))
            SetGridCell(GetProbabilityGrid(Me), 4, 1, FormatValue(0.1154, LookupResource(6982)))
            SetGridCell(GetProbabilityGrid(Me), 5, 0, LookupResource(21934))
            SetGridCell(GetProbabilityGrid(Me), 5, 1, FormatValue(0.0513, LookupResource(6982)))
            SetGridCell(GetProbabilityGrid(Me), 6, 0, LookupResource(31782))
            SetGridCell(GetProbabilityGrid(Me), 6, 1, FormatValue(0.0406, LookupResource(6982)))
            SetGridCell(GetProbabilityGrid(Me), 7, 0, LookupResource(21928))
            SetGridCell(GetProbabilityGrid(Me), 7, 1, FormatValue(0.0235, LookupResource(6982)))
            SetGridCell(GetProbabilityGrid(Me), 8, 0, LookupResource(2194))
            SetGridCell(GetProbabilityGrid(Me), 8, 1, FormatValue(0.0192, LookupResource(6982)))
            SetGridCell(GetProbabilityGrid(Me), 9, 0, LookupResource(42272))
            SetGridCell(GetProbabilityGrid(Me), 9, 1, FormatValue(0.0021, LookupResource(6982)))
            SetGridCell(GetProbabilityGrid(Me), 10, 0, LookupResource(2200))
            SetGridCell(GetProbabilityGrid(Me), 10, 1, FormatValue(0.0085, LookupResource(6982)))
            SetGridCell(GetProbabilityGrid(Me), 11, 0, LookupResource(42278))
            SetGridCell(GetProbabilityGrid(Me), 11, 1, FormatValue(0.0, LookupResource(6982)))
            SetGridCell(GetProbabilityGrid(Me), 12, 0, LookupResource(42286))
            SetGridCell(GetProbabilityGrid(Me), 12, 1, FormatValue(0.0022, LookupResource(6982)))
            SetGridCell(GetProbabilityGrid(Me), 13, 0, LookupResource(42264))
            SetGridCell(GetProbabilityGrid(Me), 13, 1, FormatValue(0.0022, LookupResource(6982)))
        End If

        ' Clears the chart's series and re-enables both text boxes and the button. The button's
        ' label is built from a resource followed by a fixed cell text.
        ClearSeries(DirectCast(GetFlexChart(Me), FlexChart).Series)
        SetControlEnabled(GetMLControl(Me), True)
        SetControlEnabled(GetMRControl(Me), True)
        SetButtonText(GetButton1(Me), ConcatStrings(LookupResource(5418), ResourceKeys.CellText.Label))
        SetControlEnabled(GetButton1(Me), True)
        ' Setting all three to -1, an index no grid row or column can have, drops whatever row and
        ' column positions were remembered from the earlier table.
        _lastRowIndex = -1
        _lastRow = -1
        _lastColumn = -1
        ' The list grid is emptied to zero rows, so nothing from a previous example remains in it.
        SetRowCount(GetGridRows(GetListGrid(Me)), 0)
        ' Runs last, after the counters and all cells are set, so the totals shown describe the
        ' example just loaded.
        Summeausgeben()

    End Sub

#End Region

#Region "Summe"

    ''' <summary>
    ''' Totals column 1 of both grids by converting each cell's displayed text back to a number.
    ''' Each total is then formatted with resource 31726 and written to its own text box.
    ''' </summary>
    Public Sub Summeausgeben()

        Dim sumD As Double, sumL As Double
        Dim row As Integer, lastRow As Integer

        ' Any exception raised while reading or converting a cell ends the method without a
        ' message. If it occurs in the second loop, the left total has already been written but
        ' the right one keeps its old text.
        Try
            ' The bound is _inputCount, not the grid's row count, so only rows 1 to _inputCount
            ' are summed. For example 1 that is rows 1 to 5, giving 0.05 + 0.15 + 0.6 + 0.15 +
            ' 0.05 = 1.0.
            For row = 1 To _inputCount
                sumL += ConvertToDouble(ObjectToString(GetGridCell(GetLeftProbabilityGrid(Me), row, 1)))
            Next
            SetTextBoxText(GetSumLTextBox(Me), FormatValue(sumL, LookupResource(31726)))

            ' The right grid's bound is CurrentStep, so for example 4 the loop covers rows 1 to
            ' 13.
            lastRow = CurrentStep
            For row = 1 To lastRow
                sumD += ConvertToDouble(ObjectToString(GetGridCell(GetProbabilityGrid(Me), row, 1)))
            Next
            SetTextBoxText(GetSumDTextBox(Me), FormatValue(sumD, LookupResource(31726)))
        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
End Namespace
