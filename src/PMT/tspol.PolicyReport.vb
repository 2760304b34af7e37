' Builds an inventory-policy report from the form's demand, deviation, lead-time, cost and
' service-level boxes, writing text rows into two grids. After the inputs are parsed into class
' fields and validated, one of two paths runs. If the level check box is ticked, the typed order
' level is evaluated: fill rate, expected shortage, average stock and costs, with the fill rate
' written back into the service-level box. Otherwise an order level is derived from the stockout
' probability through a safety factor, then costed the same way and copied to the clipboard. On
' every path the demand rate, deviation, lead time, level and rounded cycle are saved to
' Geometry.UiDefaults.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class tspol
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Click handler with three outcomes: an error message with focus moved to the offending box,
    ''' an evaluation of a typed level, or a derivation of the level. Both computing paths read the
    ''' parsed fields set at its start.
    ''' </summary>
    Private Sub UpdateReport(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim leadDemand, variance, leadVariance, leadStdDev, cycleVariance, cycleStdDev As Single
        Dim line As String
        ' These are locals, so lossSum, stockSum and avgStock start at 0 on each click; the level
        ' path accumulates into lossSum without resetting it and relies on that.
        Dim shortage, period, periods, stockSum, lossSum, avgStock As Single
        Dim range As CellRange
        Dim grid As C1FlexGrid
        Dim checkList As Object
        Dim cycleRounded As Integer

        ' All five boxes are parsed into class fields before validation, so both computing paths
        ' and the final save to UiDefaults see this click's values even when the input is
        ' rejected.
        HoldingCost = ParseSingleValue(GetTextBoxText(GetHoldField(Me)))
        SetupCost = ParseSingle(GetTextBoxText(GetSetupField(Me)))
        LastValue = ParseSingle(GetTextBoxText(GetEvR(Me)))
        PendingDelta = ParseSingle(GetTextBoxText(GetSvRField(Me)))
        ' The box holds a service level, so StockoutProbability is its complement: a level of 0.95
        ' gives 0.05.
        StockoutProbability = CSng(1.0 - ParseSingle(GetTextBoxText(GetServiceLevelField(Me))))
        StockoutProbability = CSng(1.0 - ParseSingle(GetTextBoxText(GetServiceLevelField(Me))))

        ' This rejects a service level of 0.9999 or more, and below it one of 0 or less, and a
        ' holding cost of 0 or less (an empty box reads as 0) unless a positive cycle is given.
        ' Nothing is computed or shown in those cases.
        If StockoutProbability <= 0.0001 Then
            ShowMessageBox(ConcatStrings(GetLocalizedObject(280770), Localization.SharedState.ServiceLevelTooHighMessage), MsgBoxStyle.Critical, Localization.SharedState.SharedSlot002)
            FocusControl(GetServiceLevelField(Me))
        ElseIf StockoutProbability >= 1 Then
            ShowMessageBox(ConcatStrings(GetLocalizedObject(280770), Localization.SharedState.ServiceLevelTooLowMessage), MsgBoxStyle.Critical, Localization.SharedState.SharedSlot002)
            FocusControl(GetServiceLevelField(Me))
        ElseIf HoldingCost <= 0 AndAlso Not (IsCheckBoxChecked(GetCycleCheckBox(Me)) AndAlso ParseSingle(GetTextBoxText(GetCycleTextBox(Me))) > 0) Then
            ShowMessageBox(Localization.SharedState.PositiveValuesText, MsgBoxStyle.Critical, Localization.SharedState.SharedSlot002)
            FocusControl(GetHoldField(Me))
        ElseIf IsCheckBoxChecked(GetLevelCheckBox(Me)) Then
            ' Setting the row count to 1 cuts both grids back to a single row, dropping the
            ' previous click's report before new rows are appended.
            SetRowCount(GetGridRows(GetFirstListControl(Me)), 1)
            SetColumnCount2(GetGridCols(GetFirstListControl(Me)), 2)
            SetRowCount(GetGridRows(GetSecondListControl(Me)), 1)
            SetColumnCount2(GetGridCols(GetSecondListControl(Me)), 2)
            line = ConvertToText(ConcatStrings(Localization.SharedState.ReportTitle, GetLocalizedObject(2656)))
            AddGridItem(GetFirstListControl(Me), line)

            ' LeadTime is read only here on this path; the other path reads it separately because
            ' it is not read during validation.
            LeadTime = ParseSingle(GetTextBoxText(GetLeadtimeEvField(Me)))
            ' Mean and variance scale linearly with the number of periods: with L=2, d=100 and a
            ' per-period deviation of 10, lead-time demand is 200, variance per period 100,
            ' lead-time variance 200 and its deviation about 14.14.
            leadDemand = LeadTime * LastValue
            variance = PendingDelta * PendingDelta
            leadVariance = LeadTime * variance
            leadStdDev = CSng(SquareRoot(leadVariance))
            line = GetLocalizedObject(302230)
            line = ConcatStringArray(New String() {line, FormatValue(LeadTime, GetLocalizedObject(5492)), GetLocalizedObject(5354), FormatValue(LastValue, GetLocalizedObject(5492)), GetLocalizedObject(280550), FormatValue(leadDemand, GetLocalizedObject(5492))})
            AddGridItem(GetFirstListControl(Me), line)
            line = GetLocalizedObject(302246)
            line = ConcatStringArray(New String() {line, FormatValue(LeadTime, GetLocalizedObject(5492)), GetLocalizedObject(5354), FormatValue(variance, GetLocalizedObject(5492)), GetLocalizedObject(280550), FormatValue(leadVariance, GetLocalizedObject(5492))})
            AddGridItem(GetFirstListControl(Me), line)
            leadStdDev = CSng(SquareRoot(leadVariance))
            line = GetLocalizedObject(280580)
            line = ConcatFourStrings(line, FormatValue(leadVariance, GetLocalizedObject(5492)), GetLocalizedObject(280756), FormatValue(leadStdDev, GetLocalizedObject(5492)))
            AddGridItem(GetFirstListControl(Me), line)
            ' Coefficient of variation of lead-time demand, 14.14/200 ≈ 0.071 in that example; a
            ' lead time or demand of 0 makes this 0/0 or a division by zero.
            line = ConcatThreeStrings(Localization.SharedState.VariationLabel, GetLocalizedObject(280624), FormatValue(leadStdDev / leadDemand, GetLocalizedObject(5492)))
            AddGridItem(GetFirstListControl(Me), line)

            If IsCheckBoxChecked(GetCycleCheckBox(Me)) Then
                CycleLength = ParseSingle(GetTextBoxText(GetCycleTextBox(Me)))
            Else
                ' The EOQ is Q=√(2dS/h) and the cycle is Q/d. For d=100, S=50 and h=1, Q=100 and
                ' the cycle is 1. A zero demand rate yields NaN.
                CycleLength = CSng(SquareRoot(2.0 * LastValue * SetupCost / HoldingCost) / LastValue)
                SetTextBoxText(GetCycleTextBox(Me), FormatValue(CycleLength, GetLocalizedObject(2440)))
            End If
            ' ExpectedDemand and cycleStdDev use this cycle: the typed one, or the EOQ cycle when
            ' the cycle box is not checked.
            ExpectedDemand = (CycleLength + LeadTime) * LastValue
            line = GetLocalizedObject(286556)
            line = ConcatStringArray(New String() {line, FormatValue(CycleLength + LeadTime, GetLocalizedObject(5492)), GetLocalizedObject(5354), FormatValue(LastValue, GetLocalizedObject(5492)), GetLocalizedObject(280550), FormatValue(ExpectedDemand, GetLocalizedObject(5492))})
            AddGridItem(GetFirstListControl(Me), line)
            cycleVariance = (CycleLength + LeadTime) * variance
            line = GetLocalizedObject(286574)
            line = ConcatStringArray(New String() {line, FormatValue(CycleLength + LeadTime, GetLocalizedObject(5492)), GetLocalizedObject(5354), FormatValue(variance, GetLocalizedObject(5492)), GetLocalizedObject(280550), FormatValue(cycleVariance, GetLocalizedObject(5492))})
            AddGridItem(GetFirstListControl(Me), line)
            cycleStdDev = CSng(SquareRoot(cycleVariance))
            line = GetLocalizedObject(286592)
            line = ConcatFourStrings(line, FormatValue(cycleVariance, GetLocalizedObject(5492)), GetLocalizedObject(280756), FormatValue(cycleStdDev, GetLocalizedObject(5492)))
            AddGridItem(GetFirstListControl(Me), line)

            ' Both fields take the typed level s from the same box; _scaleFactor drives the
            ' shortage loop below and is what gets saved as the level default at the end.
            _scaleFactor = ParseSingle(GetTextBoxText(GetLevelTextBox(Me)))
            OrderLevel = ParseSingle(GetTextBoxText(GetLevelTextBox(Me)))
            ' Each loss is taken at the level's standardized distance above the mean: with s=350
            ' the cycle argument is (350−300)/17.32 ≈ 2.89 and the lead-time one is
            ' (350−200)/14.14 ≈ 10.6.
            LossCycle = CSng(NormalLossFunction((OrderLevel - ExpectedDemand) / cycleStdDev))
            LossLeadTime = CSng(NormalLossFunction((OrderLevel - leadDemand) / leadStdDev))
            ' The fill rate is 1 minus the cycle's expected shortage divided by the cycle's
            ' demand. The shortage is the loss over cycle plus lead time minus the loss over lead
            ' time alone. Both take the cycle CycleLength; a typed cycle of 0 makes the divisor 0.
            If 1.0 - (cycleStdDev * LossCycle - leadStdDev * LossLeadTime) / (CycleLength * LastValue) <= 0 Then
                ' When the fill rate comes out at 0 or below, no number is formatted into the box;
                ' instead it receives GetLocalizedObject(6982) as it is.
                SetTextBoxText(GetServiceLevelField(Me), GetLocalizedObject(6982))
            Else
                ' The service-level box now holds the computed fill rate, so a later click reads
                ' that value back as the service level during validation.
                SetTextBoxText(GetServiceLevelField(Me), FormatValue(1.0 - (cycleStdDev * LossCycle - leadStdDev * LossLeadTime) / (CycleLength * LastValue), GetLocalizedObject(6982)))
            End If
            ' The second grid's row pairs the level with the box's text as just written, so it
            ' shows exactly what the box shows; the grid is then scrolled so this last row is at
            ' the top.
            AddGridItem(GetSecondListControl(Me), ConcatThreeStrings(FormatValue(_scaleFactor, GetLocalizedObject(2254)), GetLocalizedObject(5522), GetTextBoxText(GetServiceLevelField(Me))))
            SetGridTopRow(GetSecondListControl(Me), GetRowCount(GetGridRows(GetSecondListControl(Me))) - 1)

            ' Adding 0.5 before truncating rounds the cycle half up to a whole number of periods:
            ' 1.4 gives 1 and 1.5 gives 2. A cycle below 0.5 gives 0 periods, the loop is skipped
            ' and the divisions by periods below become 0/0 or a division by zero.
            periods = CSng(TruncateToInteger(CycleLength + 0.5))
            For period = 1 To periods
                ' Term k is the expected shortage over L+k periods: the deviation √((L+k)σ²) times
                ' the loss at (s − (L+k)d)/√((L+k)σ²). For k=1, L=2 and σ=10 the deviation is √300
                ' ≈ 17.32.
                lossSum = CSng(lossSum + SquareRoot((LeadTime + period) * variance) * NormalLossFunction((_scaleFactor - (LeadTime + period) * LastValue) / SquareRoot((LeadTime + period) * variance)))
            Next
            ' The shortage per cycle is the mean of those per-period losses.
            shortage = lossSum / periods
            line = ConcatStringArray(New String() {Localization.SharedState.ShortageLabel, GetLocalizedObject(19298), Localization.SharedState.PerCycleLabel, GetLocalizedObject(280756), FormatValue(shortage, GetLocalizedObject(5492))})
            AddGridItem(GetFirstListControl(Me), line)
            ' s − Ld − (n+1)/2·d is the mean over k=1..n of the stock s − (L+k)d, to which the
            ' shortage is added back: with s=350, L=2, d=100 and n=1 this is 50 plus the shortage.
            avgStock = _scaleFactor - LeadTime * LastValue - (periods + 1) / 2 * LastValue + shortage
            line = ConcatStringArray(New String() {Localization.SharedState.AverageStockLabel, GetLocalizedObject(19298), Localization.SharedState.PerCycleLabel, GetLocalizedObject(280756), FormatValue(avgStock, GetLocalizedObject(5492))})
            AddGridItem(GetFirstListControl(Me), line)
            line = ConcatFourStrings(Localization.SharedState.AverageStockLabel, GetLocalizedObject(19298), Localization.SharedState.PerCycleLabel, GetLocalizedObject(6116))
            AddGridItem(GetFirstListControl(Me), line)
            ' The displayed formula recomputes the same expression as avgStock, so a change to one
            ' must be made to the other.
            line = ConcatStringArray(New String() {FormatValue(_scaleFactor, GetLocalizedObject(5492)), GetLocalizedObject(33012), FormatValue(LeadTime * LastValue, GetLocalizedObject(5492)), GetLocalizedObject(33012), FormatValue(periods + 1, GetLocalizedObject(5492)), GetLocalizedObject(302262), FormatValue(LastValue, GetLocalizedObject(5492)), GetLocalizedObject(118328), FormatValue(shortage, GetLocalizedObject(5492)), GetLocalizedObject(280550), FormatValue(_scaleFactor - LeadTime * LastValue - (periods + 1) / 2 * LastValue + shortage, GetLocalizedObject(5492))})
            AddGridItem(GetFirstListControl(Me), line)
            line = ConcatThreeStrings(Localization.SharedState.HoldingCostLabel, GetLocalizedObject(280550), FormatValue(avgStock * HoldingCost, GetLocalizedObject(5492)))
            AddGridItem(GetFirstListControl(Me), line)
            ' Setup cost per period divides by the rounded period count n, not by the cycle
            ' itself.
            line = ConcatThreeStrings(Localization.SharedState.SetupCostLabel, GetLocalizedObject(280550), FormatValue(1.0 / periods * SetupCost, GetLocalizedObject(5492)))
            AddGridItem(GetFirstListControl(Me), line)
            line = ConcatThreeStrings(Localization.SharedState.TotalCostLabel, GetLocalizedObject(280550), FormatValue(1.0 / periods * SetupCost + avgStock * HoldingCost, GetLocalizedObject(5492)))
            AddGridItem(GetFirstListControl(Me), line)
        Else
            ' Derivation path: the level is worked out from the stockout probability rather than
            ' typed.
            SetColumnCount2(GetGridCols(GetSecondListControl(Me)), 1)
            SetRowCount(GetGridRows(GetSecondListControl(Me)), 1)
            ArrangeGridColumns(Nothing, Nothing)
            ' The input boxes stay disabled while this path builds its rows and are enabled again
            ' only after the cost rows have been added.
            SetControlEnabled(GetEvR(Me), False)
            SetControlEnabled(GetSvRField(Me), False)
            SetControlEnabled(GetLeadtimeEvField(Me), False)
            SetControlEnabled(GetHoldField(Me), False)
            SetControlEnabled(GetSetupField(Me), False)
            SetControlEnabled(GetServiceLevelField(Me), False)
            SetRowCount(GetGridRows(GetSecondListControl(Me)), 1)
            SetRowCount(GetGridRows(GetFirstListControl(Me)), 1)
            BuildDistributionChart()

            If IsCheckBoxChecked(GetCycleCheckBox(Me)) Then
                CycleLength = ParseSingle(GetTextBoxText(GetCycleTextBox(Me)))
                ' The EOQ fallback for a typed cycle of 0 or less can only be reached with a
                ' positive holding cost, because validation rejects a non-positive holding cost
                ' unless a positive cycle is typed.
                If CycleLength <= 0 Then
                    CycleLength = CSng(SquareRoot(2.0 * LastValue * SetupCost / HoldingCost) / LastValue)
                End If
                line = ConcatStrings(GetLocalizedObject(302276), FormatValue(CycleLength, GetLocalizedObject(5492)))
                AddGridItem(GetSecondListControl(Me), line)
                checkList = GetSecondListControl(Me)
                ' The check cell in column 0 of the row just added is ticked, and the whole row
                ' gets the shadow back color and blue text; each result row on this path is marked
                ' this way.
                SetGridCellCheck(checkList, GetRowCount(GetGridRows(checkList)) - 1, 0, CheckEnum.Checked)
                grid = CType(GetSecondListControl(Me), C1FlexGrid)
                range = GetGridCellRange(grid, GetRowCount(GetGridRows(grid)) - 1, 0, GetRowCount(GetGridRows(grid)) - 1, GetColumnCount(GetGridCols(grid)) - 1)
                SetCellBackColor(range.StyleNew, Helpers.FlexGridHelpers.ShadowColor)
                SetCellForeColor(range.StyleNew, GetBlueColor())
                grid = Nothing
            Else
                ' Q = √(2dS/h) is shown with its inputs; validation guarantees h > 0 whenever the
                ' cycle box is unticked, so the division by h is never by zero here.
                line = ConcatStringArray(New String() {GetLocalizedObject(302284), FormatValue(LastValue, GetLocalizedObject(5492)), GetLocalizedObject(5354), FormatValue(SetupCost, GetLocalizedObject(5492)), GetLocalizedObject(7656), FormatValue(HoldingCost, GetLocalizedObject(5492)), GetLocalizedObject(6116), FormatValue(SquareRoot(2.0 * LastValue * SetupCost / HoldingCost), GetLocalizedObject(5492))})
                AddGridItem(GetSecondListControl(Me), line)
                CycleLength = CSng(SquareRoot(2.0 * LastValue * SetupCost / HoldingCost) / LastValue)
                line = ConcatStringArray(New String() {GetLocalizedObject(302308), FormatValue(SquareRoot(2 * LastValue * SetupCost / HoldingCost), GetLocalizedObject(5492)), GetLocalizedObject(7656), FormatValue(LastValue, GetLocalizedObject(2254)), GetLocalizedObject(44742)})
                line = ConcatStrings(line, FormatValue(CycleLength, GetLocalizedObject(5492)))
                AddGridItem(GetSecondListControl(Me), line)
                checkList = GetSecondListControl(Me)
                SetGridCellCheck(checkList, GetRowCount(GetGridRows(checkList)) - 1, 0, CheckEnum.Checked)
                grid = CType(GetSecondListControl(Me), C1FlexGrid)
                range = GetGridCellRange(grid, GetRowCount(GetGridRows(grid)) - 1, 0, GetRowCount(GetGridRows(grid)) - 1, GetColumnCount(GetGridCols(grid)) - 1)
                SetCellBackColor(range.StyleNew, Helpers.FlexGridHelpers.ShadowColor)
                SetCellForeColor(range.StyleNew, GetBlueColor())
                grid = Nothing
                AddGridItem(GetFirstListControl(Me), ConcatThreeStrings(Localization.SharedState.CycleLabel, GetLocalizedObject(280550), FormatValue(CycleLength, GetLocalizedObject(5492))))
            End If

            ' LeadTime is first read on this path here; LastValue is read again from the same box
            ' that was parsed during validation.
            LeadTime = ParseSingle(GetTextBoxText(GetLeadtimeEvField(Me)))
            LastValue = ParseSingle(GetTextBoxText(GetEvR(Me)))
            ExpectedDemand = (CycleLength + LeadTime) * LastValue
            variance = PendingDelta * PendingDelta
            cycleVariance = (CycleLength + LeadTime) * variance
            ' DemandStdDev is the deviation of demand over cycle plus lead time, √((T+L)σ²), about
            ' 17.32 for T=1, L=2 and σ=10; cycleStdDev below holds the same value for display.
            DemandStdDev = CSng(SquareRoot(cycleVariance))
            line = ConcatThreeStrings(GetLocalizedObject(302330), FormatValue(CycleLength, GetLocalizedObject(5492)), GetLocalizedObject(50796))
            line = ConcatStringArray(New String() {line, FormatValue(LeadTime, GetLocalizedObject(5492)), GetLocalizedObject(57494), FormatValue(LastValue, GetLocalizedObject(5492)), GetLocalizedObject(280550), FormatValue(ExpectedDemand, GetLocalizedObject(5492))})
            AddGridItem(GetFirstListControl(Me), line)
            line = ConcatThreeStrings(GetLocalizedObject(302350), FormatValue(CycleLength, GetLocalizedObject(5492)), GetLocalizedObject(50796))
            line = ConcatStringArray(New String() {line, FormatValue(LeadTime, GetLocalizedObject(5492)), GetLocalizedObject(57494), FormatValue(variance, GetLocalizedObject(5492)), GetLocalizedObject(280550), FormatValue(cycleVariance, GetLocalizedObject(5492))})
            AddGridItem(GetFirstListControl(Me), line)
            cycleStdDev = CSng(SquareRoot(cycleVariance))
            line = GetLocalizedObject(286592)
            line = ConcatFourStrings(line, FormatValue(cycleVariance, GetLocalizedObject(5492)), GetLocalizedObject(280614), FormatValue(cycleStdDev, GetLocalizedObject(5492)))
            AddGridItem(GetFirstListControl(Me), line)
            leadVariance = LeadTime * variance
            leadDemand = LeadTime * LastValue
            line = GetLocalizedObject(280778)
            line = ConcatStringArray(New String() {line, FormatValue(LeadTime, GetLocalizedObject(5492)), GetLocalizedObject(5354), FormatValue(LastValue, GetLocalizedObject(5492)), GetLocalizedObject(280550), FormatValue(leadDemand, GetLocalizedObject(5492))})
            AddGridItem(GetFirstListControl(Me), line)
            line = GetLocalizedObject(280562)
            line = ConcatStringArray(New String() {line, FormatValue(LeadTime, GetLocalizedObject(5492)), GetLocalizedObject(5354), FormatValue(variance, GetLocalizedObject(5492)), GetLocalizedObject(280550), FormatValue(leadVariance, GetLocalizedObject(5492))})
            AddGridItem(GetFirstListControl(Me), line)
            leadStdDev = CSng(SquareRoot(leadVariance))
            line = GetLocalizedObject(302370)
            line = ConcatFourStrings(line, FormatValue(leadVariance, GetLocalizedObject(5492)), GetLocalizedObject(280756), FormatValue(leadStdDev, GetLocalizedObject(5492)))
            AddGridItem(GetFirstListControl(Me), line)

            ' Allowed shortage per cycle is the stockout probability times cycle demand: 0.05 × 1
            ' × 100 = 5.
            _lastRatio = StockoutProbability * CycleLength * LastValue
            line = ConcatStringArray(New String() {GetLocalizedObject(42502), Localization.SharedState.ProbabilityLabel, GetLocalizedObject(280894), Localization.SharedState.ShortageProbabilityLabel, GetLocalizedObject(19244)})
            AddGridItem(GetSecondListControl(Me), line)
            line = ConcatFourStrings(GetLocalizedObject(280902), FormatValue(1 - StockoutProbability, GetLocalizedObject(31726)), GetLocalizedObject(57494), FormatValue(CycleLength, GetLocalizedObject(5492)))
            line = ConcatStringArray(New String() {line, GetLocalizedObject(5354), FormatValue(LastValue, GetLocalizedObject(31726)), GetLocalizedObject(44742), FormatValue(_lastRatio, GetLocalizedObject(6982))})
            AddGridItem(GetSecondListControl(Me), line)
            ' Dividing by DemandStdDev standardizes that target, 5/17.32 ≈ 0.289 in the example; a
            ' deviation of 0 makes this a division by zero.
            _lastRatio /= DemandStdDev
            line = ConcatStringArray(New String() {GetLocalizedObject(42502), Localization.SharedState.ProbabilityLabel, GetLocalizedObject(280894), Localization.SharedState.StandardizedLabel, GetLocalizedObject(19244)})
            AddGridItem(GetSecondListControl(Me), line)
            line = ConcatFourStrings(GetLocalizedObject(280902), FormatValue(1 - StockoutProbability, GetLocalizedObject(5492)), GetLocalizedObject(57494), FormatValue(CycleLength, GetLocalizedObject(5492)))
            line = ConcatStringArray(New String() {line, GetLocalizedObject(5354), FormatValue(LastValue, GetLocalizedObject(5492)), GetLocalizedObject(7656), FormatValue(DemandStdDev, GetLocalizedObject(5492)), GetLocalizedObject(19244), FormatValue(_lastRatio, GetLocalizedObject(6982))})
            AddGridItem(GetSecondListControl(Me), line)

            If IsCheckBoxChecked(GetLevelCheckBox(Me)) Then
                _scaleFactor = CSng(Val(GetTextBoxText(GetLevelTextBox(Me))))
                line = ConcatStrings(GetLocalizedObject(286784), FormatValue(_scaleFactor, GetLocalizedObject(2440)))
                AddGridItem(GetSecondListControl(Me), line)
                checkList = GetSecondListControl(Me)
                SetGridCellCheck(checkList, GetRowCount(GetGridRows(checkList)) - 1, 0, CheckEnum.Checked)
                grid = CType(GetSecondListControl(Me), C1FlexGrid)
                range = GetGridCellRange(grid, GetRowCount(GetGridRows(grid)) - 1, 0, GetRowCount(GetGridRows(grid)) - 1, GetColumnCount(GetGridCols(grid)) - 1)
                SetCellBackColor(range.StyleNew, Helpers.FlexGridHelpers.ShadowColor)
                SetCellForeColor(range.StyleNew, GetBlueColor())
                grid = Nothing
            Else
                ' SafetyFactor is obtained by passing the standardized target to SFKT, and the row
                ' shows both values.
                SafetyFactor = SFKT(_lastRatio)
                line = ConcatStringArray(New String() {Localization.SharedState.SafetyFactorLabel, GetLocalizedObject(54468), FormatValue(_lastRatio, GetLocalizedObject(6982)), GetLocalizedObject(6116), FormatValue(SafetyFactor, GetLocalizedObject(6982))})
                AddGridItem(GetSecondListControl(Me), line)
                ' Multiplying back restores _lastRatio to the unstandardized target, 5 in the
                ' example, which is the value that remains in the field.
                _lastRatio *= DemandStdDev
                ' The order level is mean plus safety factor times deviation: with mean 300,
                ' deviation 17.32 and a factor of 1 it is 317.32.
                _scaleFactor = CSng(ExpectedDemand + SafetyFactor * DemandStdDev)
                ' GetLocalizedObject(50796) is put between the mean and the factor only when the
                ' factor is positive; for a factor of 0 or less the row has no piece there.
                If SafetyFactor > 0 Then
                    line = ConcatStringArray(New String() {GetLocalizedObject(286792), FormatValue(ExpectedDemand, GetLocalizedObject(5492)), GetLocalizedObject(50796), FormatValue(SafetyFactor, GetLocalizedObject(6982)), GetLocalizedObject(5354), FormatValue(DemandStdDev, GetLocalizedObject(5492))})
                Else
                    line = ConcatStringArray(New String() {GetLocalizedObject(286792), FormatValue(ExpectedDemand, GetLocalizedObject(5492)), FormatValue(SafetyFactor, GetLocalizedObject(6982)), GetLocalizedObject(5354), FormatValue(DemandStdDev, GetLocalizedObject(5492))})
                End If
                line = ConcatThreeStrings(line, GetLocalizedObject(19244), FormatValue(_scaleFactor, GetLocalizedObject(5492)))
                AddGridItem(GetSecondListControl(Me), line)
                checkList = GetSecondListControl(Me)
                SetGridCellCheck(checkList, GetRowCount(GetGridRows(checkList)) - 1, 0, CheckEnum.Checked)
                grid = CType(GetSecondListControl(Me), C1FlexGrid)
                range = GetGridCellRange(grid, GetRowCount(GetGridRows(grid)) - 1, 0, GetRowCount(GetGridRows(grid)) - 1, GetColumnCount(GetGridCols(grid)) - 1)
                SetCellBackColor(range.StyleNew, Helpers.FlexGridHelpers.ShadowColor)
                SetCellForeColor(range.StyleNew, GetBlueColor())
                grid = Nothing
            End If

            ' ServiceProbability is obtained from the safety factor through DistrNormSubCDF, and
            ' the safety stock is the factor times DemandStdDev.
            ServiceProbability = DistrNormSubCDF(SafetyFactor)
            SafetyStock = CSng(SafetyFactor * DemandStdDev)
            AddGridItem(GetSecondListControl(Me), ConcatStringArray(New String() {Localization.SharedState.SafetyStockLabel, GetLocalizedObject(19244), FormatValue(SafetyFactor, GetLocalizedObject(6982)), GetLocalizedObject(5354), FormatValue(DemandStdDev, GetLocalizedObject(5492)), GetLocalizedObject(19244), FormatValue(SafetyStock, GetLocalizedObject(5492))}))

            ' Periods are rounded half up as on the level path, and the sums are set back to 0
            ' before the loop.
            periods = CSng(TruncateToInteger(CycleLength + 0.5))
            stockSum = 0
            lossSum = 0
            avgStock = 0
            For period = 1 To periods
                ' stockSum adds the stock s − (L+k)d left at each period k; with s=420, L=2, d=100
                ' and n=2 the terms are 120 and 20.
                stockSum += _scaleFactor - (LeadTime + period) * LastValue
                lossSum = CSng(lossSum + SquareRoot((LeadTime + period) * variance) * NormalLossFunction((_scaleFactor - (LeadTime + period) * LastValue) / SquareRoot((LeadTime + period) * variance)))
            Next
            ' avgStock is (stockSum + lossSum)/n, which equals the s − Ld − (n+1)/2·d + shortage
            ' shown in the next row: 140/2 = 70 and 420 − 200 − 150 = 70, each before the loss
            ' term is added.
            avgStock = avgStock + stockSum + lossSum
            avgStock /= periods
            shortage = lossSum / periods
            line = ConcatStringArray(New String() {Localization.SharedState.ShortageLabel, GetLocalizedObject(19298), Localization.SharedState.PerCycleLabel, GetLocalizedObject(6116), FormatValue(shortage, GetLocalizedObject(5492))})
            AddGridItem(GetSecondListControl(Me), line)
            line = ConcatStringArray(New String() {Localization.SharedState.AverageStockLabel, GetLocalizedObject(19298), Localization.SharedState.PerCycleLabel, GetLocalizedObject(6116), FormatValue(_scaleFactor, GetLocalizedObject(5492)), GetLocalizedObject(33012), FormatValue(LeadTime * LastValue, GetLocalizedObject(5492)), GetLocalizedObject(33012), FormatValue(periods + 1, GetLocalizedObject(5492)), GetLocalizedObject(302262), FormatValue(LastValue, GetLocalizedObject(5492)), GetLocalizedObject(118328), FormatValue(shortage, GetLocalizedObject(5492)), GetLocalizedObject(19244), FormatValue(_scaleFactor - LeadTime * LastValue - (periods + 1) / 2 * LastValue + shortage, GetLocalizedObject(5492))})
            AddGridItem(GetSecondListControl(Me), line)
            line = ConcatStrings(Localization.SharedState.HoldingCostLabel, GetLocalizedObject(19244))
            line = ConcatStringArray(New String() {line, FormatValue(avgStock, GetLocalizedObject(5492)), GetLocalizedObject(5354), FormatValue(HoldingCost, GetLocalizedObject(31726)), GetLocalizedObject(44742), FormatValue(avgStock * HoldingCost, GetLocalizedObject(5492))})
            AddGridItem(GetSecondListControl(Me), line)
            line = ConcatStrings(Localization.SharedState.SetupCostLabel, GetLocalizedObject(19244))
            ' This path divides the setup cost by the unrounded cycle: with S=50 and a cycle of
            ' 1.5 it shows 33.33, where the level path would divide by 2 periods and show 25.
            line = ConcatStringArray(New String() {line, GetLocalizedObject(302400), FormatValue(CycleLength, GetLocalizedObject(5492)), GetLocalizedObject(280934), FormatValue(SetupCost, GetLocalizedObject(5492)), GetLocalizedObject(44742), FormatValue(1.0 / CycleLength * SetupCost, GetLocalizedObject(5492))})
            AddGridItem(GetSecondListControl(Me), line)
            line = ConcatThreeStrings(Localization.SharedState.TotalCostLabel, GetLocalizedObject(19244), FormatValue(1.0 / CycleLength * SetupCost + avgStock * HoldingCost, GetLocalizedObject(5492)))
            AddGridItem(GetSecondListControl(Me), line)

            SetControlEnabled(GetEvR(Me), True)
            SetControlEnabled(GetSvRField(Me), True)
            SetControlEnabled(GetLeadtimeEvField(Me), True)
            SetControlEnabled(GetHoldField(Me), True)
            SetControlEnabled(GetSetupField(Me), True)
            SetControlEnabled(GetServiceLevelField(Me), True)
            ' The clipboard receives four values, the rounded cycle, the level, setup cost per
            ' period and average stock, joined by GetLocalizedObject(2424).
            cycleRounded = CInt(RoundValue(CycleLength))
            SetClipboardText(ConcatThreeStrings(ConcatThreeStrings(ConcatThreeStrings(cycleRounded.ToString(), GetLocalizedObject(2424), FormatValue(_scaleFactor, GetLocalizedObject(5492))), GetLocalizedObject(2424), FormatValue(1.0 / CycleLength * SetupCost, GetLocalizedObject(5492))), GetLocalizedObject(2424), FormatValue(avgStock, GetLocalizedObject(5492))))
        End If

        ' These defaults are saved on every path, including rejected input. In that case LastValue
        ' and PendingDelta hold this click's boxes, while LeadTime, _scaleFactor and CycleLength
        ' keep whatever an earlier click left in them.
        Geometry.UiDefaults.EvRValue = LastValue
        Geometry.UiDefaults.SvRValue = PendingDelta
        Geometry.UiDefaults.LeadtimeEvValue = LeadTime
        Geometry.UiDefaults.LevelValue = _scaleFactor
        Geometry.UiDefaults.SavedCycle = CInt(RoundValue(CycleLength))
    End Sub
End Class
End Namespace
