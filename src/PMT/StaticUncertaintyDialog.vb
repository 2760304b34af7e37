' Loads one of three preset example data sets into the static-uncertainty form when a menu item is
' clicked. Each menu handler passes a fixed number to RunScenario. RunScenario first wipes the
' per-period working arrays and the running total. It then fills the form's text boxes and the
' shared fields PeriodCount, Bound, BaseValues, Capacities and Visited for that example. Finally
' it reads the target level back from its text box and calls Reset once all values are in place.
Namespace PMT
Partial Public Class StaticUncertainty
    Inherits Form

    ''' <summary>
    ''' Holds the target value parsed from the beta text box at the end of RunScenario, e.g. 0.95
    ''' for examples 1 and 2 and 0.99 for example 3.
    ''' </summary>
    Private TargetLevel As Double

    ''' <summary>
    ''' Periods are indexed from 1 to PeriodCount, and index 0 is only ever cleared here, never
    ''' filled. A scenario number other than 1 to 3 matches no Case. The arrays are still cleared,
    ''' but PeriodCount, Bound, BaseValues, Capacities and the text boxes keep the previous
    ''' example's values.
    ''' </summary>
    Private Sub RunScenario(ByVal scenario As Integer)
        ' Clearing before the Select keeps Visited flags from an earlier example from carrying
        ' over. Example 3 sets no Visited entries and example 2 sets only two, so both rely on
        ' this zeroing.
        ClearArrayRange(Visited, 0, Visited.Length)
        ClearArrayRange(Amounts, 0, Amounts.Length)
        ClearArrayRange(AmountsSnapshot, 0, AmountsSnapshot.Length)
        _runningTotal = 0
        SetTabControlSelectedIndex(GetTabControl1(Me), 0)
        Select Case scenario
            ' Example 1 has six periods and 30% variation. Capacities are derived as Bound times
            ' base value, so period 1 gives 0.3 * 100 = 30 and period 5 gives 0.3 * 130 = 39.
            Case 1
                SetTextBoxText(GetNpBox(Me), GetResource(31782))
                SetTextBoxText(GetBetaTarget(Me), FormatValue(0.95, GetResource(5492)))
                SetTextBoxText(GetVariationBox(Me), FormatValue(0.3, GetResource(5492)))
                PeriodCount = 6
                Bound = 0.3
                PeriodCount = 6
                BaseValues(1) = 100
                BaseValues(2) = 50
                BaseValues(3) = 80
                BaseValues(4) = 110
                BaseValues(5) = 130
                BaseValues(6) = 90
                Visited(1) = 1
                Visited(2) = 0
                Visited(3) = 0
                Visited(4) = 0
                Visited(5) = 1
                Visited(6) = 0
                ' The loop reuses the ByVal scenario parameter as its counter. Select Case
                ' evaluated it once already, so the chosen branch is unaffected and the caller's
                ' value is untouched.
                For scenario = 1 To PeriodCount
                    Capacities(scenario) = Bound * BaseValues(scenario)
                Next
                SetTextBoxText(GetSafetyBox(Me), GetResource(50762))
                SetTextBoxText(GetHoldingCostBox(Me), GetResource(28086))
                Exit Select

                SetTextBoxText(GetNpBox(Me), GetResource(31782))
                SetTextBoxText(GetBetaTarget(Me), FormatValue(0.95, GetResource(5492)))
                SetTextBoxText(GetVariationBox(Me), FormatValue(0.1, GetResource(5492)))
                PeriodCount = 6
                Bound = 0.1
                BaseValues(1) = 100
                BaseValues(2) = 120
                BaseValues(3) = 80
                BaseValues(4) = 110
                BaseValues(5) = 80
                BaseValues(6) = 40
                Capacities(1) = 20
                Capacities(2) = 80
                Capacities(3) = 160
                Capacities(4) = 85
                Capacities(5) = 120
                Capacities(6) = 100
                SetTextBoxText(GetSafetyBox(Me), GetResource(50752))
                SetTextBoxText(GetHoldingCostBox(Me), GetResource(5342))
                For scenario = 1 To PeriodCount
                    Capacities(scenario) = BaseValues(scenario) * Bound
                Next

                SetTextBoxText(GetNpBox(Me), GetResource(31782))
                SetTextBoxText(GetBetaTarget(Me), FormatValue(0.99, GetResource(5492)))
                SetTextBoxText(GetVariationBox(Me), FormatValue(0.3, GetResource(5492)))
                PeriodCount = 6
                Bound = 0.3
                PeriodCount = 6
                BaseValues(1) = 100
                BaseValues(2) = 50
                BaseValues(3) = 80
                BaseValues(4) = 110
                BaseValues(5) = 130
                BaseValues(6) = 90
                Visited(1) = 1
                Visited(2) = 0
                Visited(3) = 0
                Visited(4) = 0
                Visited(5) = 1
                Visited(6) = 0
                For scenario = 1 To PeriodCount
                    Capacities(scenario) = Bound * BaseValues(scenario)
                Next
                SetTextBoxText(GetSafetyBox(Me), GetResource(291410))
                SetTextBoxText(GetHoldingCostBox(Me), GetResource(28086))

                PeriodCount = 5
                SetTextBoxText(GetNpBox(Me), GetResource(21934))
                SetTextBoxText(GetBetaTarget(Me), FormatValue(0.95, GetResource(5492)))
                BaseValues(1) = 20
                BaseValues(2) = 10
                BaseValues(3) = 30
                BaseValues(4) = 20
                BaseValues(5) = 10
                SetTextBoxText(GetSafetyBox(Me), GetResource(114980))
                SetTextBoxText(GetHoldingCostBox(Me), GetResource(28086))
                Visited(1) = 1
                Visited(2) = 0
                Visited(3) = 0
                Visited(4) = 0
                Visited(5) = 1
                Visited(6) = 0
                For scenario = 1 To PeriodCount
                    Capacities(scenario) = Bound * BaseValues(scenario)
                Next
            ' Example 2 has twenty periods and 10% variation, with periods 1 and 4 flagged in
            ' Visited.
            Case 2
                SetTextBoxText(GetNpBox(Me), GetResource(2208))
                SetTextBoxText(GetBetaTarget(Me), FormatValue(0.95, GetResource(5492)))
                SetTextBoxText(GetVariationBox(Me), FormatValue(0.1, GetResource(5492)))
                PeriodCount = 20
                Bound = 0.1
                BaseValues(1) = 200
                BaseValues(2) = 50
                BaseValues(3) = 100
                BaseValues(4) = 300
                BaseValues(5) = 150
                BaseValues(6) = 200
                BaseValues(7) = 100
                BaseValues(8) = 50
                BaseValues(9) = 200
                BaseValues(10) = 50
                BaseValues(11) = 20
                BaseValues(12) = 10
                BaseValues(13) = 30
                BaseValues(14) = 70
                BaseValues(15) = 20
                BaseValues(16) = 150
                BaseValues(17) = 10
                BaseValues(18) = 150
                BaseValues(19) = 30
                BaseValues(20) = 80
                Capacities(1) = 60
                Capacities(2) = 15
                Capacities(3) = 30
                Capacities(4) = 90
                Capacities(5) = 45
                Capacities(6) = 60
                Capacities(7) = 30
                Capacities(8) = 15
                Capacities(9) = 60
                Capacities(10) = 45
                Capacities(11) = 6
                Capacities(12) = 3
                Capacities(13) = 9
                Capacities(14) = 21
                Capacities(15) = 6
                Capacities(16) = 45
                Capacities(17) = 3
                Capacities(18) = 45
                Capacities(19) = 9
                Capacities(20) = 24
                ' This loop sets the final capacities from Bound, replacing the values assigned
                ' just above. Period 1 ends at 200 * 0.1 = 20 and period 4 at 300 * 0.1 = 30.
                For scenario = 1 To PeriodCount
                    Capacities(scenario) = BaseValues(scenario) * Bound
                Next
                Visited(1) = 1
                Visited(4) = 1
                SetTextBoxText(GetSafetyBox(Me), GetResource(288738))
                SetTextBoxText(GetHoldingCostBox(Me), GetResource(28086))
            ' Example 3 has no derivation loop, but its listed capacities already equal 0.2 times
            ' each base value, e.g. 20 * 0.2 = 4 and 85 * 0.2 = 17. Visited stays all zero from
            ' the clearing at the top.
            Case 3
                SetTextBoxText(GetNpBox(Me), GetResource(31782))
                SetTextBoxText(GetBetaTarget(Me), FormatValue(0.99, GetResource(5492)))
                SetTextBoxText(GetVariationBox(Me), FormatValue(0.2, GetResource(5492)))
                PeriodCount = 6
                Bound = 0.2
                BaseValues(1) = 20
                BaseValues(2) = 80
                BaseValues(3) = 160
                BaseValues(4) = 85
                BaseValues(5) = 120
                BaseValues(6) = 100
                Capacities(1) = 4
                Capacities(2) = 16
                Capacities(3) = 32
                Capacities(4) = 17
                Capacities(5) = 24
                Capacities(6) = 20
                SetTextBoxText(GetSafetyBox(Me), GetResource(291410))
                SetTextBoxText(GetHoldingCostBox(Me), GetResource(28086))
        End Select
        ' The target level is parsed from the formatted text in the beta box rather than taken
        ' from the literal, so it matches the box's contents. For a scenario outside 1 to 3, it is
        ' whatever the box already held.
        TargetLevel = ConvertHelperToDouble(GetTextBoxText(GetBetaTarget(Me)))
        ' Reset runs last, after PeriodCount, Bound, the arrays and the text boxes all hold the
        ' new example's values.
        Reset()
    End Sub

    ''' <summary>
    ''' Each menu handler only forwards its fixed example number, and all the loading work happens
    ''' in RunScenario.
    ''' </summary>
    Private Sub OnExample1Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        RunScenario(1)
    End Sub

    Private Sub OnExample2Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        RunScenario(2)
    End Sub

    Private Sub OnExample3Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        RunScenario(3)
    End Sub
End Class
End Namespace
