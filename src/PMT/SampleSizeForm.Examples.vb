' Loads one of three preset examples into the form and then shows the probability sums of both
' grids. LoadExample resets the form, sets SampleCount and GridLimit, sizes the left and right
' probability grids to match, and fills each data row with a label in column 0 and a probability
' in column 1. It then clears the previous run's state, trims the primary grid to one row, empties
' the chart series and finally calls Summeausgeben. Summeausgeben reads the grids over the same
' row ranges, so the counts must match the row counts set here.
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Imports System.Drawing.Printing
Imports C1.Win.C1Sizer

Namespace PMT
Partial Public Class SampleSizeForm
    Inherits Form


    ''' <summary>
    ''' Only modes 1, 2 and 3 fill the grids; any other value skips the Select, so only the
    ''' resetting steps before and after it run, and SampleCount and GridLimit are not set here.
    ''' </summary>
    Private Sub LoadExample(mode As Integer)
        ' Allesinit runs first so that the example values written below overwrite whatever it
        ' resets.
        Allesinit()
        Phase = 1
        SetRadioChecked(GetRadioButton1(Me), True)
        Select Case mode
            Case 1
                SetTextBoxText(GetMLControl(Me), BoxInteger(21934))
                SampleCount = 5
                ' The row count is SampleCount + 1 because row 0 is not filled and data occupies
                ' rows 1 to SampleCount; mode 1 gives 5 + 1 = 6 rows.
                SetRowCount(GetGridRows(GetProbabilityGridLeft(Me)), SampleCount + 1)
                SetTextBoxText(GetMRControl(Me), BoxInteger(21934))
                GridLimit = 5
                SetRowCount(GetGridRows(GetProbabilityGrid(Me)), GridLimit + 1)
                SetGridCell(GetProbabilityGridLeft(Me), 1, 0, BoxInteger(28086))
                ' Mode 1's left probabilities are 0.05 + 0.15 + 0.6 + 0.15 + 0.05, which add up to
                ' 1.0.
                SetGridCell(GetProbabilityGridLeft(Me), 1, 1, FormatValue(0.05, BoxInteger(5492)))
                SetGridCell(GetProbabilityGridLeft(Me), 2, 0, BoxInteger(5342))
                SetGridCell(GetProbabilityGridLeft(Me), 2, 1, FormatValue(0.15, BoxInteger(5492)))
                SetGridCell(GetProbabilityGridLeft(Me), 3, 0, BoxInteger(41182))
                SetGridCell(GetProbabilityGridLeft(Me), 3, 1, FormatValue(0.6, BoxInteger(5492)))
                SetGridCell(GetProbabilityGridLeft(Me), 4, 0, BoxInteger(5348))
                SetGridCell(GetProbabilityGridLeft(Me), 4, 1, FormatValue(0.15, BoxInteger(5492)))
                SetGridCell(GetProbabilityGridLeft(Me), 5, 0, BoxInteger(21934))
                SetGridCell(GetProbabilityGridLeft(Me), 5, 1, FormatValue(0.05, BoxInteger(5492)))
                SetGridCell(GetProbabilityGrid(Me), 1, 0, BoxInteger(2254))
                ' Mode 1's right probabilities are 0.3 + 0.4 + 0.15 + 0.1 + 0.05, which also add
                ' up to 1.0.
                SetGridCell(GetProbabilityGrid(Me), 1, 1, FormatValue(0.3, BoxInteger(5492)))
                SetGridCell(GetProbabilityGrid(Me), 2, 0, BoxInteger(28086))
                SetGridCell(GetProbabilityGrid(Me), 2, 1, FormatValue(0.4, BoxInteger(5492)))
                SetGridCell(GetProbabilityGrid(Me), 3, 0, BoxInteger(5342))
                SetGridCell(GetProbabilityGrid(Me), 3, 1, FormatValue(0.15, BoxInteger(5492)))
                SetGridCell(GetProbabilityGrid(Me), 4, 0, BoxInteger(41182))
                SetGridCell(GetProbabilityGrid(Me), 4, 1, FormatValue(0.1, BoxInteger(5492)))
                SetGridCell(GetProbabilityGrid(Me), 5, 0, BoxInteger(5348))
                SetGridCell(GetProbabilityGrid(Me), 5, 1, FormatValue(0.05, BoxInteger(5492)))
            ' Mode 2 uses two left rows (0.4 + 0.6) and three right rows (0.1 + 0.4 + 0.5), so
            ' each grid adds up to 1.0.
            Case 2
                SetTextBoxText(GetMLControl(Me), BoxInteger(5342))
                SampleCount = 2
                SetRowCount(GetGridRows(GetProbabilityGridLeft(Me)), SampleCount + 1)
                SetTextBoxText(GetMRControl(Me), BoxInteger(41182))
                GridLimit = 3
                SetRowCount(GetGridRows(GetProbabilityGrid(Me)), GridLimit + 1)
                SetGridCell(GetProbabilityGridLeft(Me), 1, 0, BoxInteger(5342))
                SetGridCell(GetProbabilityGridLeft(Me), 1, 1, FormatValue(0.4, BoxInteger(5492)))
                SetGridCell(GetProbabilityGridLeft(Me), 2, 0, BoxInteger(41182))
                SetGridCell(GetProbabilityGridLeft(Me), 2, 1, FormatValue(0.6, BoxInteger(5492)))
                SetGridCell(GetProbabilityGrid(Me), 1, 0, BoxInteger(2254))
                SetGridCell(GetProbabilityGrid(Me), 1, 1, FormatValue(0.1, BoxInteger(5492)))
                SetGridCell(GetProbabilityGrid(Me), 2, 0, BoxInteger(28086))
                SetGridCell(GetProbabilityGrid(Me), 2, 1, FormatValue(0.4, BoxInteger(5492)))
                SetGridCell(GetProbabilityGrid(Me), 3, 0, BoxInteger(5342))
                SetGridCell(GetProbabilityGrid(Me), 3, 1, FormatValue(0.5, BoxInteger(5492)))
            ' Mode 3 puts the whole left probability of 1.0 in a single row, and its five right
            ' rows add up to 0.05 + 0.1 + 0.35 + 0.45 + 0.05 = 1.0.
            Case 3
                SetTextBoxText(GetMLControl(Me), BoxInteger(28086))
                SampleCount = 1
                SetRowCount(GetGridRows(GetProbabilityGridLeft(Me)), SampleCount + 1)
                SetTextBoxText(GetMRControl(Me), BoxInteger(21934))
                GridLimit = 5
                SetRowCount(GetGridRows(GetProbabilityGrid(Me)), GridLimit + 1)
                SetGridCell(GetProbabilityGridLeft(Me), 1, 0, BoxInteger(5348))
                SetGridCell(GetProbabilityGridLeft(Me), 1, 1, FormatValue(1.0, BoxInteger(5492)))
                SetGridCell(GetProbabilityGrid(Me), 1, 0, BoxInteger(2254))
                SetGridCell(GetProbabilityGrid(Me), 1, 1, FormatValue(0.05, BoxInteger(5492)))
                SetGridCell(GetProbabilityGrid(Me), 2, 0, BoxInteger(28086))
                SetGridCell(GetProbabilityGrid(Me), 2, 1, FormatValue(0.1, BoxInteger(5492)))
                SetGridCell(GetProbabilityGrid(Me), 3, 0, BoxInteger(5342))
                SetGridCell(GetProbabilityGrid(Me), 3, 1, FormatValue(0.35, BoxInteger(5492)))
                SetGridCell(GetProbabilityGrid(Me), 4, 0, BoxInteger(41182))
                SetGridCell(GetProbabilityGrid(Me), 4, 1, FormatValue(0.45, BoxInteger(5492)))
                SetGridCell(GetProbabilityGrid(Me), 5, 0, BoxInteger(5348))
                SetGridCell(GetProbabilityGrid(Me), 5, 1, FormatValue(0.05, BoxInteger(5492)))
        End Select
        SetControlEnabled(GetMLControl(Me), True)
        SetControlEnabled(GetMRControl(Me), True)
        SetButtonText(GetButton1(Me), ConcatTwoStrings(BoxInteger(5418), ResourceKeys.CellText.ButtonCaption))
        SetControlEnabled(GetButton1(Me), True)
        ' These resets, ending with the -1 values, keep counters and selections from an earlier
        ' run from carrying over into the newly loaded example.
        _elapsedTicks = 0
        SetChartTitleContent(Helpers.FlexGridHelpers.GetChartHeader(GetResultChart(Me)), "")
        State = -1
        _selectedRow = -1
        _chartState = -1
        ' A row count of 1 leaves only row 0 of the primary grid and drops any earlier result
        ' rows.
        SetRowCount(GetGridRows(GetPrimaryGrid(Me)), 1)
        ClearSeries(GetResultChart(Me).Series)
        ' The sums are computed last, after both grids are filled and both counts are set.
        Summeausgeben()
    End Sub

    ''' <summary>
    ''' Adds up column 1 of each probability grid by converting each cell's text to a float, and
    ''' writes each total to its own text box. The loops read rows 1 to SampleCount and 1 to
    ''' GridLimit, so those fields must not exceed a grid's row count minus one.
    ''' </summary>
    Public Sub Summeausgeben()
        Dim sumD As Single
        Dim sumL As Single
        Dim row As Integer
        For row = 1 To SampleCount
            sumL += ConvertToFloat(ConvertObjectToString(GetGridCell(GetProbabilityGridLeft(Me), row, 1)))
        Next
        ' For mode 2 the left loop adds 0.4 + 0.6, giving 1.0 before it is formatted.
        SetTextBoxText(GetSumLTextBox(Me), FormatValue(sumL, BoxInteger(6982)))
        For row = 1 To GridLimit
            sumD += ConvertToFloat(ConvertObjectToString(GetGridCell(GetProbabilityGrid(Me), row, 1)))
        Next
        SetTextBoxText(GetSumDTextBox(Me), FormatValue(sumD, BoxInteger(6982)))
    End Sub

End Class
End Namespace
