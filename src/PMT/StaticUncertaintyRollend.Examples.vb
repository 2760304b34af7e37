' Loads one of three built-in example data sets into the form and rebuilds the parameter and
' result grids to match. LoadExample clears the per-period flag arrays, then sets the period
' count, the demand, deviation and change-flag arrays and the target and variation text boxes for
' the chosen scenario. It then sizes both grids from the new period count and writes one parameter
' row per period from the arrays, which are read from index 1 upward. The period count must
' therefore be settled inside the Select before any grid work starts.
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class StaticUncertaintyRollend
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The scenario argument picks the data set (1, 2 or 3). Any other value sets no data, so the
    ''' grids are rebuilt from whatever period count and arrays are left from before, with all
    ''' change flags now zero.
    ''' </summary>
    Private Sub LoadExample(scenario As Integer)

        ' Both arrays are cleared whole, so any period a scenario does not flag keeps a change
        ' flag of 0. For example, Case 2 sets only periods 1 and 4 to 1.
        Array.Clear(ChangeFlags, 0, ChangeFlags.Length)
        Array.Clear(Availability, 0, Availability.Length)
        ' Returns the form to its first tab, so the freshly loaded inputs are what the user sees.
        ScenarioTabs.SelectedIndex = 0

        Select Case scenario

            ' Six periods with a coefficient of variation of 0.3, a 0.95 target, and change flags
            ' in periods 1 and 5.
            Case 1

                NpBox.Text = ""
                BetaTarget.Text = Format(0.95, "")
                CvBox.Text = Format(0.3, "")
                _periodCount = 6
                SafetyFactor = 0.3F
                _periodCount = 6
                Demand(1) = 100
                Demand(2) = 50
                Demand(3) = 80
                Demand(4) = 110
                Demand(5) = 130
                Demand(6) = 90
                ChangeFlags(1) = 1
                ChangeFlags(2) = 0
                ChangeFlags(3) = 0
                ChangeFlags(4) = 0
                ChangeFlags(5) = 1
                ChangeFlags(6) = 0
                ' Deviation is a fixed share of demand in each period. For example, period 5 gives
                ' 0.3 × 130 = 39.
                For scenario = 1 To _periodCount
                    Deviation(scenario) = SafetyFactor * Demand(scenario)
                Next
                SBox.Text = ""
                HBox.Text = ""
                Exit Select

                NpBox.Text = ""
                BetaTarget.Text = Format(0.95, "")
                CvBox.Text = Format(0.1, "")
                _periodCount = 6
                SafetyFactor = 0.1F
                Demand(1) = 100
                Demand(2) = 120
                Demand(3) = 80
                Demand(4) = 110
                Demand(5) = 80
                Demand(6) = 40
                Deviation(1) = 20
                Deviation(2) = 80
                Deviation(3) = 160
                Deviation(4) = 85
                Deviation(5) = 120
                Deviation(6) = 100
                SBox.Text = ""
                HBox.Text = ""
                For scenario = 1 To _periodCount
                    Deviation(scenario) = Demand(scenario) * SafetyFactor
                Next

                NpBox.Text = ""
                BetaTarget.Text = Format(0.99, "")
                CvBox.Text = Format(0.3, "")
                _periodCount = 6
                SafetyFactor = 0.3F
                _periodCount = 6
                Demand(1) = 100
                Demand(2) = 50
                Demand(3) = 80
                Demand(4) = 110
                Demand(5) = 130
                Demand(6) = 90
                ChangeFlags(1) = 1
                ChangeFlags(2) = 0
                ChangeFlags(3) = 0
                ChangeFlags(4) = 0
                ChangeFlags(5) = 1
                ChangeFlags(6) = 0
                For scenario = 1 To _periodCount
                    Deviation(scenario) = SafetyFactor * Demand(scenario)
                Next
                SBox.Text = ""
                HBox.Text = ""

                _periodCount = 5
                NpBox.Text = ""
                BetaTarget.Text = Format(0.95, "")
                Demand(1) = 20
                Demand(2) = 10
                Demand(3) = 30
                Demand(4) = 20
                Demand(5) = 10
                SBox.Text = ""
                HBox.Text = ""
                ChangeFlags(1) = 1
                ChangeFlags(2) = 0
                ChangeFlags(3) = 0
                ChangeFlags(4) = 0
                ChangeFlags(5) = 1
                ChangeFlags(6) = 0
                For scenario = 1 To _periodCount
                    Deviation(scenario) = SafetyFactor * Demand(scenario)
                Next

            ' Twenty periods with a 0.1 coefficient of variation and change flags only in periods
            ' 1 and 4. The arrays must hold at least 21 elements, since index 20 is written.
            Case 2

                NpBox.Text = ""
                BetaTarget.Text = Format(0.95, "")
                CvBox.Text = Format(0.1, "")
                _periodCount = 20
                SafetyFactor = 0.1F
                Demand(1) = 200
                Demand(2) = 50
                Demand(3) = 100
                Demand(4) = 300
                Demand(5) = 150
                Demand(6) = 200
                Demand(7) = 100
                Demand(8) = 50
                Demand(9) = 200
                Demand(10) = 50
                Demand(11) = 20
                Demand(12) = 10
                Demand(13) = 30
                Demand(14) = 70
                Demand(15) = 20
                Demand(16) = 150
                Demand(17) = 10
                Demand(18) = 150
                Demand(19) = 30
                Demand(20) = 80
                Deviation(1) = 60
                Deviation(2) = 15
                Deviation(3) = 30
                Deviation(4) = 90
                Deviation(5) = 45
                Deviation(6) = 60
                Deviation(7) = 30
                Deviation(8) = 15
                Deviation(9) = 60
                Deviation(10) = 45
                Deviation(11) = 6
                Deviation(12) = 3
                Deviation(13) = 9
                Deviation(14) = 21
                Deviation(15) = 6
                Deviation(16) = 45
                Deviation(17) = 3
                Deviation(18) = 45
                Deviation(19) = 9
                Deviation(20) = 24
                ' Each deviation becomes demand times the safety factor. For example, period 4
                ' gives 300 × 0.1 = 30, and period 12 gives 10 × 0.1 = 1.
                For scenario = 1 To _periodCount
                    Deviation(scenario) = Demand(scenario) * SafetyFactor
                Next
                ChangeFlags(1) = 1
                ChangeFlags(4) = 1
                SBox.Text = ""
                HBox.Text = ""

            ' Six periods with a 0.99 target and no change flags beyond the cleared zeros.
            ' Deviations are entered directly as 20% of demand, for example 160 × 0.2 = 32 in
            ' period 3.
            Case 3

                NpBox.Text = ""
                BetaTarget.Text = Format(0.99, "")
                CvBox.Text = Format(0.2, "")
                _periodCount = 6
                SafetyFactor = 0.2F
                Demand(1) = 20
                Demand(2) = 80
                Demand(3) = 160
                Demand(4) = 85
                Demand(5) = 120
                Demand(6) = 100
                Deviation(1) = 4
                Deviation(2) = 16
                Deviation(3) = 32
                Deviation(4) = 17
                Deviation(5) = 24
                Deviation(6) = 20
                SBox.Text = ""
                HBox.Text = ""

        End Select

        ' Hides the replications input and empties it, so a value left from an earlier run does
        ' not carry into the example.
        RepBox.Visible = False
        ReplicationsLabel.Visible = False
        RepBox.Text = ""

        ParameterGrid.Clear()
        ParameterGrid.Cols.Count = 11
        ' Row 0 holds the headers and rows 1 through the period count hold one period each. Six
        ' periods give 7 rows.
        ParameterGrid.Rows.Count = _periodCount + 1
        ResultGrid.Clear()
        ResultGrid.Cols.Count = 7
        ' The result grid gets 13 rows beyond the period count. Six periods give 19 rows and
        ' twenty periods give 33.
        ResultGrid.Rows.Count = _periodCount + 11 + 2
        StatusLabel.Text = Nothing

        ' Called only after both grids have their new column and row counts.
        ResizeGridColumns(Nothing, Nothing)

        ParameterGrid(0, 0) = ""
        ParameterGrid(0, 1) = ""
        ParameterGrid(0, 2) = Localization.SharedState.ErrorText & ""
        ParameterGrid(0, 3) = Localization.SharedState.EmptyGridMessage
        ParameterGrid(0, 4) = ""
        ParameterGrid(0, 5) = Localization.SharedState.ErrorText & ""
        ParameterGrid(0, 6) = ""
        ParameterGrid(0, 7) = ""
        ParameterGrid(0, 8) = ""
        ParameterGrid(0, 9) = ""
        ParameterGrid(0, 10) = Localization.SharedState.Caption2

        ' Only columns 0 to 3 (period number, demand, deviation and change flag) are filled here.
        ' The remaining header columns stay empty in the data rows.
        For row As Integer = 1 To _periodCount
            ParameterGrid(row, 0) = Format(row, "")
            ParameterGrid(row, 1) = Format(Demand(row), "")
            ParameterGrid(row, 2) = Format(Deviation(row), "")
            ParameterGrid(row, 3) = Format(ChangeFlags(row), "")
        Next

        Dim grid As C1FlexGrid = ParameterGrid
        ' Selects the whole header row, from column 0 to the last of the 11 columns, so the
        ' colours cover every caption.
        Dim headerRange As CellRange = grid.GetCellRange(0, 0, 0, grid.Cols.Count - 1)
        headerRange.StyleNew.BackColor = Color.Yellow
        headerRange.StyleNew.ForeColor = Color.Blue
        grid = Nothing

        ' Shows the period count in its own box, so it matches the number of data rows just
        ' written.
        TbEnde.Text = _periodCount.ToString("")
    End Sub

End Class
End Namespace
