' Handles the Button1 click on StockPolicyForm: it reads demand, spread, lead-time and cost
' entries from text boxes, computes an order quantity and a reorder point, writes explanatory
' report rows into two grids (List1 and List2), and puts results back into text boxes. When the
' reorder-point check box is ticked, the reorder point typed by the user is kept and the click
' only evaluates it. Otherwise the click does either a one-shot derivation or one step of an
' iteration whose progress lives in form fields such as _unitPrice, _margin, _demand,
' _startDensity and _rowCount. The button's caption (built from SharedState.TextStart, TextIterate
' or TextNextIteration) and the _flowState field decide which part runs on the next click, so
' clicks depend on the ones before them. Every path that reaches the StoreResults label copies the
' current inputs and results into UiDefaults.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Helpers
Imports Localization

Namespace PMT
Partial Public Class StockPolicyForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The form fields outlive the click, and several of them (_strike, _startDensity, _cycleStock)
    ''' are overwritten or rescaled partway through. Reordering statements therefore changes both
    ''' the text shown in the grids and the state the next click starts from.
    ''' </summary>
    Private Sub RebuildReportGrid(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' demandVariance is the square of the ValueEight entry, and leadTimeVariance is that
        ' square times ValueSix. Both are locals, so each click rebuilds them only in the blocks
        ' that assign them.
        Dim demandVariance As Single
        Dim leadTimeVariance As Single
        Dim deficitMean As Single
        Dim deficitVariance As Single
        Dim reportLine As String
        Dim densityValue As Double
        Dim lowerLoss As Double
        Dim upperLoss As Double
        Dim expectedShortage As Double
        ' rowRange is reused for every row that gets highlighted, and each grid-typed local is set
        ' to Nothing right after its row has been styled.
        Dim rowRange As CellRange
        Dim probability As Double
        Dim quantityGrid As C1FlexGrid
        Dim reorderGrid As C1FlexGrid
        Dim costRatio As Double
        Dim shortageQuantityGrid As C1FlexGrid
        Dim shortageReorderGrid As C1FlexGrid
        Dim iterationQuantityGrid As C1FlexGrid
        Dim iterationReorderGrid As C1FlexGrid
        Dim shortageRatio As Double
        Dim totalCost As Double
        Dim costQuantityGrid As C1FlexGrid
        Dim costReorderGrid As C1FlexGrid
        Dim listGrid As Object
        Dim leadTimeDays As Integer

        ' Evaluation mode keeps the user's reorder point and reports the cycle statistics, a
        ' service figure and, for whole-number lead times, shortage and inventory rows. The Else
        ' branch derives the reorder point instead, either in one pass or step by step.
        If IsCheckBoxChecked(GetReorderPointCheck(Me)) Then
            ' Only the first row of List1 is kept, so each evaluation click replaces the previous
            ' List1 report instead of appending to it.
            SetRowCount(GetGridRows(GetList1(Me)), 1)
            ValueSeven = ParseSingle(GetTextBoxText(GetEvaluationRight(Me)))
            ValueEight = ParseSingle(GetTextBoxText(GetServiceRight(Me)))
            ' An entry below 0.01 is replaced with 0.01 in its box, and the click ends with Exit
            ' Sub, which skips StoreResults. UiDefaults and _flowState keep their old values, and
            ' the user has to click again. The floor also keeps the later divisions by ValueSeven
            ' away from zero.
            If ValueSeven < 0.01 Then
                WriteHelperSingle(GetEvaluationRight(Me), 0.01F)
                Exit Sub
            End If
            If ValueEight < 0.01 Then
                WriteHelperSingle(GetServiceRight(Me), 0.01F)
                Exit Sub
            End If
            ValueSix = ParseSingle(GetTextBoxText(GetEvaluationLeft(Me)))
            ' Worked example used below: ValueSix 4, ValueSeven 10 and ValueEight 3 give
            ' demandVariance 9, leadTimeVariance 36, _strike 40 and _cycleStock 6.
            demandVariance = ValueEight * ValueEight
            leadTimeVariance = ValueSix * demandVariance
            _strike = ValueSix * ValueSeven
            _cycleStock = CSng(SquareRoot(leadTimeVariance))
            ' The first three List1 rows restate the lead-time mean, the lead-time variance and
            ' its square root. Each row is assembled from fragments fetched through LookupResource
            ' plus numbers formatted with the format string fetched under 5492.
            reportLine = LookupResource(280536)
            reportLine = ConcatStringArray(New String() {reportLine, FormatValue(ValueSix, LookupResource(5492)), LookupResource(5354), FormatValue(ValueSeven, LookupResource(5492)), LookupResource(280550), FormatValue(_strike, LookupResource(5492))})
            AddGridItem(GetList1(Me), reportLine)
            reportLine = LookupResource(280562)
            reportLine = ConcatStringArray(New String() {reportLine, FormatValue(ValueSix, LookupResource(5492)), LookupResource(5354), FormatValue(demandVariance, LookupResource(5492)), LookupResource(280550), FormatValue(leadTimeVariance, LookupResource(5492))})
            AddGridItem(GetList1(Me), reportLine)
            reportLine = LookupResource(280580)
            reportLine = ConcatFourStrings(reportLine, FormatValue(leadTimeVariance, LookupResource(5492)), LookupResource(280614), FormatValue(_cycleStock, LookupResource(5492)))
            AddGridItem(GetList1(Me), reportLine)
            ' Spread divided by the lead-time mean, e.g. 6 / 40 = 0.15. A ValueSix entry of 0
            ' makes both terms 0, and Single division then yields NaN instead of raising an error.
            reportLine = ConcatThreeStrings(SharedState.TextVariationCoefficient, LookupResource(280624), FormatValue(_cycleStock / _strike, LookupResource(5492)))
            AddGridItem(GetList1(Me), reportLine)
            ' With the deficit box ticked, the mean and variance held in deficitMean and
            ' deficitVariance are added to the lead-time mean and variance before any normal
            ' lookup. Without it, the plain lead-time figures are used.
            If IsCheckBoxChecked(GetDeficitCheck(Me)) Then
                AddGridItem(GetList1(Me), ConcatStrings(SharedState.TextDeficitHeader, LookupResource(2656)))
                ' (mean² + variance) / (2·mean): with ValueSeven 10 and demandVariance 9 this is
                ' 109 / 20 = 5.45.
                deficitMean = CSng((PowerValue(ValueSeven, 2) + demandVariance) / (2.0F * ValueSeven))
                reportLine = LookupResource(280642)
                reportLine = ConcatStringArray(New String() {reportLine, LookupResource(54468), FormatValue(PowerValue(ValueSeven, 2), LookupResource(5492)), LookupResource(50796), FormatValue(demandVariance, LookupResource(5492)), LookupResource(280660)})
                reportLine = ConcatFourStrings(reportLine, FormatValue(ValueSeven, LookupResource(5492)), LookupResource(280614), FormatValue(deficitMean, LookupResource(5492)))
                AddGridItem(GetList1(Me), reportLine)
                ' variance/2·(1 − variance/(2·mean²)) + mean²/12: with the same numbers this is
                ' 4.5·0.955 + 8.333 ≈ 12.63. _chartWidth then becomes 36 + 12.63 = 48.63, and its
                ' square root is about 6.97.
                deficitVariance = CSng(demandVariance / 2.0F * (1 - demandVariance / (2 * PowerValue(ValueSeven, 2))) + PowerValue(ValueSeven, 2) / 12)
                reportLine = LookupResource(280674)
                reportLine = ConcatFourStrings(reportLine, FormatValue(demandVariance, LookupResource(5492)), LookupResource(280692), FormatValue(demandVariance, LookupResource(5492)))
                reportLine = ConcatFourStrings(reportLine, LookupResource(280710), FormatValue(ValueSeven, LookupResource(5492)), LookupResource(280720))
                AddGridItem(GetList1(Me), reportLine)
                reportLine = ConcatThreeStrings(FormatValue(ValueSeven, LookupResource(5492)), LookupResource(280734), FormatValue(deficitVariance, LookupResource(5492)))
                AddGridItem(GetList1(Me), reportLine)
                ' _defaultGap and _chartWidth are the mean and variance that the loss and
                ' cumulative lookups below are standardized with. They remain in the fields after
                ' the click.
                _defaultGap = _strike + deficitMean
                _chartWidth = leadTimeVariance + deficitVariance
            Else
                _defaultGap = _strike
                _chartWidth = leadTimeVariance
            End If
            ' _cycleStock is recomputed from _chartWidth so that it includes the deficit variance
            ' when that option is on. The value assigned at the top of this branch only fed the
            ' report rows above.
            _cycleStock = CSng(SquareRoot(_chartWidth))
            _flowState = 0
            ' The quantity is either the user's figure or √(2·ValueSeven·ValueFour / ValueThree).
            ' For example, 2·10·25 / 1 gives √500 ≈ 22.36, which is then written back into the
            ' box.
            If IsCheckBoxChecked(GetOrderQuantityCheck(Me)) Then
                _orderQuantity = ParseSingle(GetTextBoxText(GetOrderQuantityBox(Me)))
            Else
                ValueThree = ParseSingle(GetTextBoxText(GetHoldingCostBox(Me)))
                ValueFour = ParseSingle(GetTextBoxText(GetSetupCostBox(Me)))
                _orderQuantity = CSng(SquareRoot(2.0 * ValueSeven * ValueFour / ValueThree))
                SetTextBoxText(GetOrderQuantityBox(Me), FormatValue(_orderQuantity, LookupResource(5492)))
            End If
            ' In this branch the reorder point is an input read from its box, not a result.
            _safetyStock = ParseSingle(GetTextBoxText(GetReorderPointBox(Me)))
            ' Both standardized distances share _defaultGap and _cycleStock. With a reorder point
            ' of 45, gap 40 and spread 6, the first is 0.833; adding the quantity 22.36 moves the
            ' second to 4.56. The two NormalLossFunction results are kept in _minHeight and
            ' _maxWidth.
            _minHeight = CSng(NormalLossFunction((_safetyStock - _defaultGap) / _cycleStock))
            _maxWidth = CSng(NormalLossFunction((_safetyStock + _orderQuantity - _defaultGap) / _cycleStock))
            ' The service-level box receives 1 − spread·(first loss − second loss) / quantity,
            ' with the quantity re-read from its box through Val. If the losses were 0.1 and 0.0
            ' with spread 6 and quantity 22.36, the figure would be 1 − 0.6 / 22.36 ≈ 0.973.
            SetTextBoxText(GetServiceLevelBox(Me), FormatValue(1 - (_cycleStock * _minHeight - _cycleStock * _maxWidth) / Val(GetTextBoxText(GetOrderQuantityBox(Me))), LookupResource(6982)))
            ' probability is the cumulative value at the reorder point's standardized distance.
            ' The summary row below shows 1 − probability after the service figure.
            If IsCheckBoxChecked(GetDeficitCheck(Me)) Then
                probability = NormalCumulative((_safetyStock - _defaultGap) / _cycleStock)
            Else
                probability = NormalCumulative((_safetyStock - _strike) / _cycleStock)
            End If
            ' List2 is not cleared in this branch, so each evaluation click appends one summary
            ' row (reorder point, service figure, 1 − probability) tagged with the with-deficit or
            ' without-deficit text.
            If IsCheckBoxChecked(GetDeficitCheck(Me)) Then
                AddGridItem(GetList2(Me), ConcatStringArray(New String() {FormatValue(_safetyStock, LookupResource(5492)), LookupResource(5522), FormatValue(1 - (_cycleStock * _minHeight - _cycleStock * _maxWidth) / Val(GetTextBoxText(GetOrderQuantityBox(Me))), LookupResource(6982)), LookupResource(5522), (1 - probability).ToString(CStr(LookupResource(6982))), LookupResource(19298), SharedState.TextWithDeficit, LookupResource(5740)}))
            Else
                AddGridItem(GetList2(Me), ConcatStringArray(New String() {FormatValue(_safetyStock, LookupResource(5492)), LookupResource(5522), FormatValue(1 - (_cycleStock * _minHeight - _cycleStock * _maxWidth) / Val(GetTextBoxText(GetOrderQuantityBox(Me))), LookupResource(6982)), LookupResource(5522), (1 - probability).ToString(CStr(LookupResource(6982))), LookupResource(19298), SharedState.TextWithoutDeficit, LookupResource(5740)}))
            End If
            ' Scrolls List2 so that its newest summary row is the top visible row.
            SetGridTopRow(GetList2(Me), GetRowCount(GetGridRows(GetList2(Me))) - 1)
            ' The shortage and average-inventory rows appear only when the text of the ValueSix
            ' entry parses as a whole number, e.g. 4 but not 4.5.
            If Integer.TryParse(SingleToText(ValueSix), leadTimeDays) Then
                ' These losses cover ValueSix + 1 periods of demand: mean _strike + ValueSeven and
                ' variance leadTimeVariance + demandVariance. With the example numbers the centre
                ' is 50 and the spread √45 ≈ 6.71, so a reorder point of 45 gives a lower argument
                ' of about −0.745. The deficit terms are not included here.
                lowerLoss = ToDoubleFromObject(ComputeTailIntegral((_safetyStock - (_strike + ValueSeven)) / SquareRoot(leadTimeVariance + demandVariance)))
                upperLoss = ToDoubleFromObject(ComputeTailIntegral((_safetyStock + _orderQuantity - (_strike + ValueSeven)) / SquareRoot(leadTimeVariance + demandVariance)))
                ' expectedShortage = combined variance / quantity · (lower − upper). For instance,
                ' 45 / 22.36 · 0.1 ≈ 0.201 if the two results differed by 0.1.
                expectedShortage = (leadTimeVariance + demandVariance) / _orderQuantity * (lowerLoss - upperLoss)
                reportLine = ConcatStringArray(New String() {SharedState.TextExpectedShortage, LookupResource(19298), SharedState.TextPerCycle, LookupResource(280756), FormatValue(expectedShortage, LookupResource(5492))})
                AddGridItem(GetList1(Me), reportLine)
                ' Average inventory is shown as Q/2 + reorder point − _strike + expectedShortage −
                ' ValueSeven. With 22.36, 45, 40, 0.201 and 10 this is 11.18 + 5 + 0.201 − 10 ≈
                ' 6.38.
                reportLine = ConcatStringArray(New String() {SharedState.TextAverageInventory, LookupResource(19298), SharedState.TextPerCycle, LookupResource(280756), FormatValue(_orderQuantity / 2.0F + _safetyStock - _strike + expectedShortage - ValueSeven, LookupResource(5492))})
                AddGridItem(GetList1(Me), reportLine)
            End If
        Else
            ' In derivation mode, List2 is cut to one column and one row at the start of every
            ' click, so its report describes only the current pass or step.
            SetColumnCount(GetGridCols(GetList2(Me)), 1)
            SetRowCount(GetGridRows(GetList2(Me)), 1)
            ' With the deficit box ticked, the caption is forced to the Iterate text. The reset
            ' block below then runs on every click, and the stepwise branch at the end is not
            ' reached while the deficit option is on.
            If IsCheckBoxChecked(GetDeficitCheck(Me)) Then
                deficitMean = 0
                SetButtonText(GetButton1Control(Me), ConcatStrings(LookupResource(5418), SharedState.TextIterate))
            End If
            ' The caption is the state marker. A Start or Iterate caption means a new calculation:
            ' costs are re-read, entries validated, results zeroed and inputs locked. Any other
            ' caption, such as the next-iteration text left by an unconverged step, skips this
            ' block and continues from the stored fields.
            If CompareStrings(GetButtonText(GetButton1Control(Me)), ConcatStrings(LookupResource(5418), SharedState.TextStart), False) = 0 Or CompareStrings(GetButtonText(GetButton1Control(Me)), ConcatStrings(LookupResource(5418), SharedState.TextIterate), False) = 0 Then
                ValueThree = ParseSingle(GetTextBoxText(GetHoldingCostBox(Me)))
                ValueFour = ParseSingle(GetTextBoxText(GetSetupCostBox(Me)))
                ' ParseMode decides what the service-level box holds. With 0 it holds a
                ' probability whose complement is stored in ValueOne; with any other value it
                ' holds a per-unit penalty read into ValueFive.
                If ParseMode = 0 Then
                    ValueOne = CSng(1.0 - ParseSingle(GetTextBoxText(GetServiceLevelBox(Me))))
                    ' An entry of 0.9999 or more leaves ValueOne too small, and an entry of 0 or
                    ' less makes it 1 or more. Both cases show an error, focus the box and jump to
                    ' StoreResults, which still sets _flowState to -1 and saves the _orderQuantity
                    ' and _safetyStock left from earlier clicks into UiDefaults.
                    If ValueOne <= 0.0001 Then
                        ShowMessageBox(ConcatStrings(LookupResource(280770), SharedState.TextServiceLevelTooLow), MsgBoxStyle.Critical, SharedState.SharedSlot002)
                        FocusControl(GetServiceLevelBox(Me))
                        GoTo StoreResults
                    ElseIf ValueOne >= 1 Then
                        ShowMessageBox(ConcatStrings(LookupResource(280770), SharedState.TextValueOutOfRange), MsgBoxStyle.Critical, SharedState.SharedSlot002)
                        FocusControl(GetServiceLevelBox(Me))
                        GoTo StoreResults
                    End If
                Else
                    ValueFive = ParseSingle(GetTextBoxText(GetServiceLevelBox(Me)))
                    ' A penalty of 0.0001 or less is rejected the same way, with the same jump to
                    ' StoreResults.
                    If ValueFive <= 0.0001 Then
                        ShowMessageBox(ConcatThreeStrings(SharedState.TextShortageCost, LookupResource(2248), SharedState.TextValueOutOfRange), MsgBoxStyle.Critical, SharedState.SharedSlot002)
                        FocusControl(GetServiceLevelBox(Me))
                        GoTo StoreResults
                    End If
                End If
                ValueSeven = ParseSingle(GetTextBoxText(GetEvaluationRight(Me)))
                ValueEight = ParseSingle(GetTextBoxText(GetServiceRight(Me)))
                ' Same 0.01 floor as in the evaluation branch. These exits also skip StoreResults,
                ' and because they come after the checks above, the cost fields have already been
                ' re-read.
                If ValueSeven < 0.01 Then
                    WriteHelperSingle(GetEvaluationRight(Me), 0.01F)
                    Exit Sub
                End If
                If ValueEight < 0.01 Then
                    WriteHelperSingle(GetServiceRight(Me), 0.01F)
                    Exit Sub
                End If
                ' The chart is rebuilt once per new calculation, before any step has run.
                BuildDensityChart()
                ' Zeroing the running state means the first step's quantity reduces to the plain
                ' square-root formula, because _demand and _startDensity are 0. _unitPrice holds
                ' the previous quantity for the convergence test, and _rowCount starts at -1 so
                ' the first step is numbered 0.
                _minWidth = 0
                _maxHeight = 0
                _padding = 0
                _margin = 0
                densityValue = 0
                _tolerance = 0
                _demand = 0
                _startDensity = 0
                _unitPrice = 0
                _orderQuantity = 0
                _safetyStock = 0
                _rowCount = -1
                SetRowCount(GetGridRows(GetList1(Me)), 1)
                SetRowCount(GetGridRows(GetList2(Me)), 1)
                ' The input boxes stay disabled while a calculation is in progress, so the parsed
                ' values match what is shown. They are re-enabled when a one-shot pass ends, when
                ' a step converges, or when a step stops for non-convergence.
                SetControlEnabled(GetEvaluationRight(Me), False)
                SetControlEnabled(GetServiceRight(Me), False)
                SetControlEnabled(GetEvaluationLeft(Me), False)
                SetControlEnabled(GetHoldingCostBox(Me), False)
                SetControlEnabled(GetSetupCostBox(Me), False)
                SetControlEnabled(GetServiceLevelBox(Me), False)
            End If
            ' When the order-quantity box is editable, List1 is cleared here too; when it is
            ' read-only, earlier List1 rows stay and this click appends to them.
            If Not IsTextBoxReadOnly(GetOrderQuantityBox(Me)) Then
                SetRowCount(GetGridRows(GetList1(Me)), 1)
            End If
            ' _flowState is -1 after every click that reached StoreResults. This block then
            ' appends an iteration header and the lead-time statistics to List1 and sets _strike,
            ' _minWidth, _cycleStock, demandVariance and leadTimeVariance, which later formulas in
            ' this click read. Resetting the flag to 0 limits the block to once per click.
            If _flowState = -1 Then
                reportLine = ObjectToText(ConcatStrings(SharedState.TextIteration, LookupResource(2656)))
                AddGridItem(GetList1(Me), reportLine)
                ValueSix = ParseSingle(GetTextBoxText(GetEvaluationLeft(Me)))
                _strike = ValueSix * ValueSeven
                demandVariance = ValueEight * ValueEight
                leadTimeVariance = ValueSix * demandVariance
                ' _minWidth is the spread that scales every standardized value in the derivation
                ' branches. It is replaced by √_chartWidth when the deficit option is on.
                _minWidth = CSng(SquareRoot(leadTimeVariance))
                reportLine = LookupResource(280778)
                reportLine = ConcatStringArray(New String() {reportLine, FormatValue(ValueSix, LookupResource(5492)), LookupResource(5354), FormatValue(ValueSeven, LookupResource(5492)), LookupResource(280550), FormatValue(_strike, LookupResource(5492))})
                AddGridItem(GetList1(Me), reportLine)
                reportLine = LookupResource(280562)
                reportLine = ConcatStringArray(New String() {reportLine, FormatValue(ValueSix, LookupResource(5492)), LookupResource(5354), FormatValue(demandVariance, LookupResource(5492)), LookupResource(280550), FormatValue(leadTimeVariance, LookupResource(5492))})
                AddGridItem(GetList1(Me), reportLine)
                _cycleStock = CSng(SquareRoot(leadTimeVariance))
                reportLine = LookupResource(280580)
                reportLine = ConcatFourStrings(reportLine, FormatValue(leadTimeVariance, LookupResource(5492)), LookupResource(280756), FormatValue(_cycleStock, LookupResource(5492)))
                AddGridItem(GetList1(Me), reportLine)
                reportLine = ConcatThreeStrings(SharedState.TextVariationCoefficient, LookupResource(280624), FormatValue(_cycleStock / _strike, LookupResource(5492)))
                AddGridItem(GetList1(Me), reportLine)
                _flowState = 0
            End If
            ' List2 is cleared again here, so no rows from earlier steps remain above this click's
            ' report.
            SetRowCount(GetGridRows(GetList2(Me)), 1)
            ' The reorder-point box is never ticked in this branch, so the test is true only when
            ' the user fixes the order quantity or the deficit option is on, and a single
            ' non-iterative pass follows. Otherwise the final Else performs one iteration step per
            ' click.
            If IsCheckBoxChecked(GetOrderQuantityCheck(Me)) Or IsCheckBoxChecked(GetReorderPointCheck(Me)) Or IsCheckBoxChecked(GetDeficitCheck(Me)) Then
                If IsCheckBoxChecked(GetOrderQuantityCheck(Me)) Then
                    _orderQuantity = ParseSingle(GetTextBoxText(GetOrderQuantityBox(Me)))
                Else
                    _orderQuantity = CSng(SquareRoot(2.0 * ValueSeven * ValueFour / ValueThree))
                End If
                ' The chosen quantity is written to its box and logged in List2 with its check box
                ' ticked. The row is then shaded; StyleNew gives that row range a style of its
                ' own, so other rows keep their colors.
                SetTextBoxText(GetOrderQuantityBox(Me), FormatValue(_orderQuantity, LookupResource(5492)))
                reportLine = ConcatStrings(LookupResource(280796), FormatValue(_orderQuantity, LookupResource(5492)))
                listGrid = GetList2(Me)
                AddGridItem(listGrid, reportLine)
                SetGridCellCheck(listGrid, GetRowCount(GetGridRows(listGrid)) - 1, 0, CheckEnum.Checked)
                quantityGrid = GetList2(Me)
                rowRange = GetGridCellRange(quantityGrid, GetRowCount(GetGridRows(quantityGrid)) - 1, 0, GetRowCount(GetGridRows(quantityGrid)) - 1, GetColumnCount(GetGridCols(quantityGrid)) - 1)
                SetCellStyleBackColor(rowRange.StyleNew, FlexGridHelpers.ShadowColor)
                SetCellStyleForeColor(rowRange.StyleNew, GetBlueColor())
                quantityGrid = Nothing
                If IsCheckBoxChecked(GetDeficitCheck(Me)) Then
                    AddGridItem(GetList2(Me), ConcatStrings(SharedState.TextDeficitHeader, LookupResource(2656)))
                    ' Same deficit mean and variance formulas as in the evaluation branch, now
                    ' logged term by term in List2.
                    deficitMean = CSng((PowerValue(ValueSeven, 2) + demandVariance) / (2.0F * ValueSeven))
                    reportLine = LookupResource(280642)
                    reportLine = ConcatStringArray(New String() {reportLine, LookupResource(54468), FormatValue(PowerValue(ValueSeven, 2), LookupResource(5492)), LookupResource(50796), FormatValue(demandVariance, LookupResource(5492)), LookupResource(280660)})
                    reportLine = ConcatFourStrings(reportLine, FormatValue(ValueSeven, LookupResource(5492)), LookupResource(6116), FormatValue(deficitMean, LookupResource(5492)))
                    AddGridItem(GetList2(Me), reportLine)
                    deficitVariance = CSng(demandVariance / 2.0F * (1 - demandVariance / (2 * PowerValue(ValueSeven, 2))) + PowerValue(ValueSeven, 2) / 12)
                    reportLine = LookupResource(280674)
                    reportLine = ConcatFourStrings(reportLine, FormatValue(demandVariance, LookupResource(5492)), LookupResource(280692), FormatValue(demandVariance, LookupResource(5492)))
                    reportLine = ConcatStringArray(New String() {reportLine, LookupResource(280710), FormatValue(ValueSeven, LookupResource(5492)), LookupResource(280720), FormatValue(ValueSeven, LookupResource(5492)), LookupResource(280804)})
                    reportLine = ConcatStrings(reportLine, FormatValue(deficitVariance, LookupResource(5492)))
                    AddGridItem(GetList2(Me), reportLine)
                    ' Late-bound call on List2 through InvokeLateMethod. The member name comes
                    ' from LookupResource, and the single argument is the iteration-deficit
                    ' heading text.
                    InvokeLateMethod(GetList2(Me), Nothing, LookupResource(34982), New Object() {ConcatStrings(ConcatStrings(ConcatStrings(SharedState.TextIteration, LookupResource(118328)), SharedState.TextDeficitHeader), LookupResource(2656))}, Nothing, Nothing, Nothing, True)
                    _defaultGap = _strike + deficitMean
                    reportLine = ConcatStringArray(New String() {LookupResource(280826), FormatValue(_strike, LookupResource(5492)), LookupResource(50796), FormatValue(deficitMean, LookupResource(5492)), LookupResource(19244), FormatValue(_defaultGap, LookupResource(5492))})
                    AddGridItem(GetList2(Me), reportLine)
                    ' _chartWidth combines the lead-time and deficit variances. Its square root
                    ' replaces _minWidth, so the reorder point below is scaled by the wider
                    ' spread.
                    _chartWidth = leadTimeVariance + deficitVariance
                    _defaultGap = _strike + deficitMean
                    reportLine = ConcatStringArray(New String() {LookupResource(280846), FormatValue(leadTimeVariance, LookupResource(5492)), LookupResource(50796), FormatValue(deficitVariance, LookupResource(5492)), LookupResource(19244), FormatValue(_chartWidth, LookupResource(5492))})
                    AddGridItem(GetList2(Me), reportLine)
                    _minWidth = CSng(SquareRoot(_chartWidth))
                    reportLine = ConcatStrings(LookupResource(280866), FormatValue(_minWidth, LookupResource(5492)))
                    AddGridItem(GetList2(Me), reportLine)
                    ' _strike temporarily holds the deficit-shifted mean so that the reorder point
                    ' below is centred on it. It is set back to ValueSeven·ValueSix before the
                    ' shortage and cost lines.
                    _strike = _defaultGap
                Else
                    ' Without the deficit option deficitMean is 0, which keeps it out of the
                    ' _maxHeight cost further down.
                    _strike = ValueSeven * ValueSix
                    deficitMean = 0
                End If
                ' Service-probability route: the allowed expected shortfall per cycle is
                ' ValueOne·Q, and dividing it by the spread gives the standardized figure handed
                ' to SFKT.
                If ParseMode = 0 Then
                    ' Worked example: an entry of 0.95 gives ValueOne 0.05; with _orderQuantity
                    ' 22.36 this is 1.118. Divided by a _minWidth of 6 it becomes 0.1863, and that
                    ' value goes to SFKT.
                    _startDensity = ValueOne * _orderQuantity
                    reportLine = ConcatStringArray(New String() {LookupResource(42502), SharedState.TextProbability, LookupResource(280894), SharedState.TextNoStockout, LookupResource(19244)})
                    AddGridItem(GetList2(Me), reportLine)
                    reportLine = ConcatStringArray(New String() {LookupResource(280902), FormatValue(1.0F - ValueOne, LookupResource(6982)), LookupResource(57494), FormatValue(_orderQuantity, LookupResource(5492)), LookupResource(19244), FormatValue(_startDensity, LookupResource(6982))})
                    AddGridItem(GetList2(Me), reportLine)
                    ' This division and the multiplication after SFKT must stay paired, because
                    ' _startDensity is kept unscaled (ValueOne·Q) for later use.
                    _startDensity /= _minWidth
                    reportLine = ConcatStringArray(New String() {LookupResource(42502), SharedState.TextProbability, LookupResource(280894), SharedState.TextStockout, LookupResource(19244)})
                    AddGridItem(GetList2(Me), reportLine)
                    reportLine = ConcatStringArray(New String() {LookupResource(280902), FormatValue(1.0F - ValueOne, LookupResource(6982)), LookupResource(57494), FormatValue(_orderQuantity, LookupResource(5492)), LookupResource(7656), FormatValue(_minWidth, LookupResource(5492))})
                    reportLine = ConcatThreeStrings(reportLine, LookupResource(44716), FormatValue(_startDensity, LookupResource(6982)))
                    AddGridItem(GetList2(Me), reportLine)
                    _tolerance = SFKT(_startDensity)
                    reportLine = ConcatStringArray(New String() {SharedState.TextStandardNormal, LookupResource(54468), FormatValue(_startDensity, LookupResource(6982)), LookupResource(6116), FormatValue(_tolerance, LookupResource(6982))})
                    AddGridItem(GetList2(Me), reportLine)
                    _startDensity *= _minWidth
                    ' _tolerance, the SFKT result, is the number of spreads added to _strike. With
                    ' _strike 40 and _minWidth 6, a _tolerance of 0.5 gives a reorder point of 43,
                    ' which is also written into its box.
                    _safetyStock = CSng(_strike + _tolerance * _minWidth)
                    SetTextBoxText(GetReorderPointBox(Me), FormatValue(_safetyStock, LookupResource(5492)))
                    reportLine = LookupResource(280912)
                    ' The two forms differ only in the fragment fetched under 50796. For a
                    ' negative _tolerance that fragment is omitted, so the formatted number
                    ' follows _strike directly.
                    If _tolerance >= 0 Then
                        reportLine = ConcatStringArray(New String() {reportLine, FormatValue(_strike, LookupResource(5492)), LookupResource(50796), FormatValue(_tolerance, LookupResource(6982)), LookupResource(5354), FormatValue(_minWidth, LookupResource(5492))})
                    Else
                        reportLine = ConcatStringArray(New String() {reportLine, FormatValue(_strike, LookupResource(5492)), FormatValue(_tolerance, LookupResource(6982)), LookupResource(5354), FormatValue(_minWidth, LookupResource(5492))})
                    End If
                    reportLine = ConcatThreeStrings(reportLine, LookupResource(19244), FormatValue(_safetyStock, LookupResource(5492)))
                    listGrid = GetList2(Me)
                    AddGridItem(listGrid, reportLine)
                    SetGridCellCheck(listGrid, GetRowCount(GetGridRows(listGrid)) - 1, 0, CheckEnum.Checked)
                    reorderGrid = GetList2(Me)
                    rowRange = GetGridCellRange(reorderGrid, GetRowCount(GetGridRows(reorderGrid)) - 1, 0, GetRowCount(GetGridRows(reorderGrid)) - 1, GetColumnCount(GetGridCols(reorderGrid)) - 1)
                    SetCellStyleBackColor(rowRange.StyleNew, FlexGridHelpers.ShadowColor)
                    SetCellStyleForeColor(rowRange.StyleNew, GetBlueColor())
                    reorderGrid = Nothing
                    ' densityValue is the cumulative value at _tolerance, and _padding is the part
                    ' of the reorder point above _strike, e.g. 0.5·6 = 3.
                    densityValue = NormalCumulative(_tolerance)
                    _padding = CSng(_tolerance * _minWidth)
                    AddGridItem(GetList2(Me), ConcatStringArray(New String() {SharedState.TextSafetyStock, LookupResource(19244), FormatValue(_tolerance, LookupResource(6982)), LookupResource(5354), FormatValue(_minWidth, LookupResource(5492)), LookupResource(19244), FormatValue(_padding, LookupResource(5492))}))
                    ' _strike goes back to the plain product, so the loss arguments and cost terms
                    ' below leave out the deficit mean.
                    _strike = ValueSeven * ValueSix
                    lowerLoss = ToDoubleFromObject(ComputeTailIntegral((_safetyStock - (_strike + ValueSeven)) / SquareRoot(leadTimeVariance + demandVariance)))
                    upperLoss = ToDoubleFromObject(ComputeTailIntegral((_safetyStock + _orderQuantity - (_strike + ValueSeven)) / SquareRoot(leadTimeVariance + demandVariance)))
                    expectedShortage = (leadTimeVariance + demandVariance) / _orderQuantity * (lowerLoss - upperLoss)
                    ' The losses are always computed here, but their rows are added only for
                    ' whole-number ValueSix entries.
                    If Integer.TryParse(SingleToText(ValueSix), leadTimeDays) Then
                        reportLine = ConcatStringArray(New String() {SharedState.TextExpectedShortage, LookupResource(19298), SharedState.TextPerCycle, LookupResource(6116), FormatValue(expectedShortage, LookupResource(5492))})
                        AddGridItem(GetList2(Me), reportLine)
                        reportLine = ConcatStringArray(New String() {SharedState.TextAverageInventory, LookupResource(19298), SharedState.TextPerCycle, LookupResource(6116), FormatValue(_orderQuantity / 2.0F + _safetyStock - _strike + expectedShortage - ValueSeven, LookupResource(5492))})
                        AddGridItem(GetList2(Me), reportLine)
                    End If
                    reportLine = ConcatStrings(SharedState.TextHoldingCostFormula, LookupResource(19244))
                    reportLine = ConcatStringArray(New String() {reportLine, LookupResource(14340), FormatValue(_orderQuantity, LookupResource(5492)), LookupResource(280924), FormatValue(_safetyStock, LookupResource(5492)), LookupResource(33012), FormatValue(_strike, LookupResource(5492)), LookupResource(33012), FormatValue(ValueSeven, LookupResource(5492))})
                    reportLine = ConcatThreeStrings(reportLine, LookupResource(50796), FormatValue(expectedShortage, LookupResource(5492)))
                    ' _maxHeight stores ValueThree·(Q/2 + reorder point − (_strike + deficitMean)
                    ' + expectedShortage) + ValueFour·ValueSeven/Q. With 1, 22.36, 43, 40, 0, 0.2,
                    ' 25 and 10 this is 14.38 + 11.18 ≈ 25.56.
                    _maxHeight = CSng(ValueThree * (_orderQuantity / 2.0 + _safetyStock - (_strike + deficitMean) + expectedShortage) + ValueFour * (ValueSeven / _orderQuantity))
                    reportLine = ConcatStringArray(New String() {reportLine, LookupResource(280934), FormatValue(ValueThree, LookupResource(31726)), LookupResource(19244), FormatValue(ValueThree * (_orderQuantity / 2.0 + _safetyStock - _strike - ValueSeven + expectedShortage), LookupResource(5492))})
                    AddGridItem(GetList2(Me), reportLine)
                    reportLine = ConcatStrings(SharedState.TextOrderingCost, LookupResource(19244))
                    reportLine = ConcatStringArray(New String() {reportLine, LookupResource(14340), FormatValue(ValueSeven, LookupResource(5492)), LookupResource(7656), FormatValue(_orderQuantity, LookupResource(5492)), LookupResource(280934), FormatValue(ValueFour, LookupResource(5492)), LookupResource(19244), FormatValue(ValueFour * ValueSeven / _orderQuantity, LookupResource(5492))})
                    AddGridItem(GetList2(Me), reportLine)
                    ' The displayed total is the displayed holding term plus the ordering term
                    ' ValueFour·ValueSeven/Q, e.g. 25·10 / 22.36 ≈ 11.18 for the ordering part.
                    reportLine = ConcatThreeStrings(SharedState.TextTotalCost, LookupResource(19244), FormatValue(ValueThree * (_orderQuantity / 2.0 + _safetyStock - _strike - ValueSeven + expectedShortage) + ValueFour * (ValueSeven / _orderQuantity), LookupResource(5492)))
                    AddGridItem(GetList2(Me), reportLine)
                Else
                    If IsCheckBoxChecked(GetOrderQuantityCheck(Me)) Then
                        _orderQuantity = ParseSingle(GetTextBoxText(GetOrderQuantityBox(Me)))
                    Else
                        _orderQuantity = CSng(SquareRoot(2.0 * ValueSeven * (ValueFour + ValueFive * _startDensity) / ValueThree))
                        reportLine = ConcatStringArray(New String() {LookupResource(280942), FormatValue(ValueSeven, LookupResource(5492)), LookupResource(116904), FormatValue(ValueFour, LookupResource(5492)), LookupResource(50796), FormatValue(ValueFive, LookupResource(5492)), LookupResource(5354)})
                        reportLine = ConcatStringArray(New String() {reportLine, FormatValue(_startDensity, LookupResource(5492)), LookupResource(57710), FormatValue(ValueThree, LookupResource(5492)), LookupResource(6116)})
                        reportLine = ConcatStrings(reportLine, FormatValue(_orderQuantity, LookupResource(5492)))
                        listGrid = GetList2(Me)
                        AddGridItem(listGrid, reportLine)
                        SetGridCellCheck(listGrid, GetRowCount(GetGridRows(listGrid)) - 1, 0, CheckEnum.Checked)
                    End If
                    shortageQuantityGrid = GetList2(Me)
                    rowRange = GetGridCellRange(shortageQuantityGrid, GetRowCount(GetGridRows(shortageQuantityGrid)) - 1, 0, GetRowCount(GetGridRows(shortageQuantityGrid)) - 1, GetColumnCount(GetGridCols(shortageQuantityGrid)) - 1)
                    SetCellStyleBackColor(rowRange.StyleNew, FlexGridHelpers.ShadowColor)
                    SetCellStyleForeColor(rowRange.StyleNew, GetBlueColor())
                    shortageQuantityGrid = Nothing
                    SetTextBoxText(GetOrderQuantityBox(Me), FormatValue(_orderQuantity, LookupResource(5492)))
                    AddGridItem(GetList1(Me), ConcatThreeStrings(SharedState.TextOrderQuantity, LookupResource(280550), FormatValue(_orderQuantity, LookupResource(5492))))
                    ' _margin is the change from the previous quantity held in _unitPrice. This
                    ' one-shot pass records it, but only the stepwise branch tests it.
                    _margin = AbsoluteValue(_orderQuantity - _unitPrice)
                    _unitPrice = _orderQuantity
                    ' ValueThree·Q / (ValueFive·ValueSeven): with 1, 22.36, 50 and 10 this is
                    ' 22.36 / 500 ≈ 0.0447. The ratio goes to
                    ' FlexGridHelpers.ComputeNormalQuantile together with _tolerance, which the
                    ' next lines report and scale.
                    costRatio = ValueThree * _orderQuantity / (ValueFive * ValueSeven)
                    FlexGridHelpers.ComputeNormalQuantile(2, _tolerance, costRatio)
                    AddGridItem(GetList2(Me), ConcatStringArray(New String() {SharedState.TextCostRatio, LookupResource(205822), FormatValue(ValueThree, LookupResource(5492)), LookupResource(5354), FormatValue(_orderQuantity, LookupResource(5492)), LookupResource(123686), FormatValue(ValueFive, LookupResource(5492)), LookupResource(5354), FormatValue(ValueSeven, LookupResource(5492)), LookupResource(6116), FormatValue(costRatio, LookupResource(31726))}))
                    AddGridItem(GetList2(Me), ConcatStringArray(New String() {SharedState.TextStandardNormal, LookupResource(54468), SharedState.TextCostRatio, LookupResource(280968), FormatValue(costRatio, LookupResource(31726)), LookupResource(50728), FormatValue(_tolerance, LookupResource(6982))}))
                    ' _startDensity becomes the loss at _tolerance times the spread, an absolute
                    ' quantity that the next quantity formula reads.
                    _startDensity = NormalLossFunction(_tolerance) * _minWidth
                    reportLine = ConcatFourStrings(LookupResource(42502), SharedState.TextProbability, LookupResource(280978), FormatValue(_startDensity, LookupResource(31726)))
                    AddGridItem(GetList2(Me), reportLine)
                    AddGridItem(GetList1(Me), ConcatFourStrings(LookupResource(280990), SharedState.TextProbability, LookupResource(281008), FormatValue(_startDensity, LookupResource(6982))))
                    ' Reorder point = _strike + _tolerance·spread. In this route _strike still
                    ' holds the deficit-shifted mean when that option is on.
                    _safetyStock = CSng(_strike + _tolerance * _minWidth)
                    reportLine = LookupResource(280912)
                    If _tolerance >= 0 Then
                        reportLine = ConcatStringArray(New String() {reportLine, FormatValue(_strike, LookupResource(5492)), LookupResource(50796), FormatValue(_tolerance, LookupResource(6982)), LookupResource(5354), FormatValue(_minWidth, LookupResource(5492))})
                    Else
                        reportLine = ConcatStringArray(New String() {reportLine, FormatValue(_strike, LookupResource(5492)), FormatValue(_tolerance, LookupResource(6982)), LookupResource(5354), FormatValue(_minWidth, LookupResource(5492))})
                    End If
                    reportLine = ConcatThreeStrings(reportLine, LookupResource(19244), FormatValue(_safetyStock, LookupResource(5492)))
                    listGrid = GetList2(Me)
                    AddGridItem(listGrid, reportLine)
                    SetGridCellCheck(listGrid, GetRowCount(GetGridRows(listGrid)) - 1, 0, CheckEnum.Checked)
                    shortageReorderGrid = GetList2(Me)
                    rowRange = GetGridCellRange(shortageReorderGrid, GetRowCount(GetGridRows(shortageReorderGrid)) - 1, 0, GetRowCount(GetGridRows(shortageReorderGrid)) - 1, GetColumnCount(GetGridCols(shortageReorderGrid)) - 1)
                    SetCellStyleBackColor(rowRange.StyleNew, FlexGridHelpers.ShadowColor)
                    SetCellStyleForeColor(rowRange.StyleNew, GetBlueColor())
                    shortageReorderGrid = Nothing
                    AddGridItem(GetList1(Me), ConcatThreeStrings(SharedState.TextReorderPoint, LookupResource(280550), FormatValue(_safetyStock, LookupResource(31726))))
                End If
                ' At the end of a one-shot pass the inputs are unlocked. The two cost boxes stay
                ' locked when the quantity comes from its own box, and the Iterate caption makes
                ' the next click start over with the reset block.
                SetControlEnabled(GetEvaluationRight(Me), True)
                SetControlEnabled(GetServiceRight(Me), True)
                SetControlEnabled(GetEvaluationLeft(Me), True)
                If IsCheckBoxChecked(GetOrderQuantityCheck(Me)) Then
                    SetControlEnabled(GetHoldingCostBox(Me), False)
                    SetControlEnabled(GetSetupCostBox(Me), False)
                Else
                    SetControlEnabled(GetHoldingCostBox(Me), True)
                    SetControlEnabled(GetSetupCostBox(Me), True)
                End If
                If IsCheckBoxChecked(GetReorderPointCheck(Me)) Then
                    SetControlEnabled(GetServiceLevelBox(Me), False)
                Else
                    SetControlEnabled(GetServiceLevelBox(Me), True)
                End If
                SetButtonText(GetButton1Control(Me), ConcatStrings(LookupResource(5418), SharedState.TextIterate))
                ' The comparison chart is drawn after every field has its final value for this
                ' pass.
                BuildComparisonChart()
            Else
                ' One iteration step per click: _rowCount numbers the step (0 for the first after
                ' a reset) in a highlighted List1 row.
                _rowCount = _rowCount + 1
                _flowState = 0
                AddGridItem(GetList1(Me), ConcatStrings(LookupResource(29824), FormatValue(_rowCount, LookupResource(2254))))
                rowRange = GetGridCellRange(GetList1(Me), GetRowCount(GetGridRows(GetList1(Me))) - 1, 0, GetRowCount(GetGridRows(GetList1(Me))) - 1, GetColumnCount(GetGridCols(GetList1(Me))) - 1)
                SetCellStyleBackColor(rowRange.StyleNew, GetInfoBackgroundColor())
                SetCellStyleForeColor(rowRange.StyleNew, GetBlueColor())
                If ParseMode = 0 Then
                    ' Service-route step: Q = √(2·ValueSeven·(ValueFour + _demand·_startDensity) /
                    ' ValueThree), using the _demand and _startDensity left by the previous step.
                    ' For example, _demand 2.484 and _startDensity 1.118 give Q = √(20·27.78) ≈
                    ' 23.57.
                    _orderQuantity = CSng(SquareRoot(2.0 * ValueSeven * (ValueFour + _demand * _startDensity) / ValueThree))
                    reportLine = ConcatStringArray(New String() {LookupResource(281022), FormatValue(ValueSeven, LookupResource(5492)), LookupResource(116904), FormatValue(ValueFour, LookupResource(5492)), LookupResource(50796), FormatValue(_demand, LookupResource(5492)), LookupResource(5354)})
                    reportLine = ConcatStringArray(New String() {reportLine, FormatValue(_startDensity, LookupResource(5492)), LookupResource(57710), FormatValue(ValueThree, LookupResource(5492)), LookupResource(6116)})
                    reportLine = ConcatStrings(reportLine, FormatValue(_orderQuantity, LookupResource(5492)))
                    listGrid = GetList2(Me)
                    AddGridItem(listGrid, reportLine)
                    SetGridCellCheck(listGrid, GetRowCount(GetGridRows(listGrid)) - 1, 0, CheckEnum.Checked)
                    iterationQuantityGrid = GetList2(Me)
                    rowRange = GetGridCellRange(iterationQuantityGrid, GetRowCount(GetGridRows(iterationQuantityGrid)) - 1, 0, GetRowCount(GetGridRows(iterationQuantityGrid)) - 1, GetColumnCount(GetGridCols(iterationQuantityGrid)) - 1)
                    SetCellStyleBackColor(rowRange.StyleNew, FlexGridHelpers.ShadowColor)
                    SetCellStyleForeColor(rowRange.StyleNew, GetBlueColor())
                    iterationQuantityGrid = Nothing
                    SetTextBoxText(GetOrderQuantityBox(Me), FormatValue(_orderQuantity, LookupResource(5492)))
                    AddGridItem(GetList1(Me), ConcatThreeStrings(SharedState.TextOrderQuantity, LookupResource(280550), FormatValue(_orderQuantity, LookupResource(5492))))
                    ' _margin is the absolute change from the previous step's quantity. After a
                    ' reset the comparison is with 0, so the first step converges only if Q itself
                    ' is below 0.1.
                    _margin = AbsoluteValue(_orderQuantity - _unitPrice)
                    _unitPrice = _orderQuantity
                    _startDensity = ValueOne * _orderQuantity
                    reportLine = ConcatThreeStrings(LookupResource(42502), SharedState.TextProbability, LookupResource(280978))
                    reportLine = ConcatFourStrings(reportLine, FormatValue(ValueOne, LookupResource(5492)), LookupResource(5354), FormatValue(_orderQuantity, LookupResource(5492)))
                    reportLine = ConcatThreeStrings(reportLine, LookupResource(19244), FormatValue(_startDensity, LookupResource(5492)))
                    AddGridItem(GetList2(Me), reportLine)
                    _startDensity /= _minWidth
                    AddGridItem(GetList1(Me), ConcatStringArray(New String() {LookupResource(42502), SharedState.TextProbability, LookupResource(280894), SharedState.TextStockout, LookupResource(280550), FormatValue(_startDensity, LookupResource(6982))}))
                    AddGridItem(GetList1(Me), ConcatFourStrings(LookupResource(281044), SharedState.TextProbability, LookupResource(281008), FormatValue(_startDensity * _minWidth, LookupResource(6982))))
                    ' The step stops when the standardized value exceeds about 5 in size (its
                    ' square is above 24.99); e.g. ValueOne 0.2, Q 200 and spread 6 give 6.67. The
                    ' value is multiplied back so _startDensity stays unscaled, inputs are
                    ' unlocked, and the jump to StoreResults leaves the caption unchanged.
                    If _startDensity * _startDensity > 24.99 Then
                        If ParseMode = 0 Then
                            ShowMessageBox(SharedState.TextServiceNotConverging, MsgBoxStyle.Critical, GetFormText(Me))
                        Else
                            ShowMessageBox(SharedState.TextShortageNotConverging, MsgBoxStyle.Critical, GetFormText(Me))
                        End If
                        SetControlEnabled(GetEvaluationRight(Me), True)
                        SetControlEnabled(GetServiceRight(Me), True)
                        SetControlEnabled(GetEvaluationLeft(Me), True)
                        SetControlEnabled(GetHoldingCostBox(Me), True)
                        SetControlEnabled(GetSetupCostBox(Me), True)
                        SetControlEnabled(GetServiceLevelBox(Me), True)
                        SetControlEnabled(GetEvaluationRight(Me), True)
                        _startDensity *= _minWidth
                        GoTo StoreResults
                    End If
                    ' _tolerance is the SFKT result for the scaled value. The value is then
                    ' restored to ValueOne·Q, which the next step's quantity formula multiplies by
                    ' _demand.
                    _tolerance = SFKT(_startDensity)
                    AddGridItem(GetList2(Me), ConcatStringArray(New String() {SharedState.TextStandardNormal, LookupResource(54468), SharedState.TextProbability, LookupResource(7648), SharedState.TextStockout, LookupResource(19244), FormatValue(_startDensity, LookupResource(6982)), LookupResource(6116), FormatValue(_tolerance, LookupResource(6982))}))
                    _startDensity *= _minWidth
                    _safetyStock = CSng(_strike + _tolerance * _minWidth)
                    reportLine = LookupResource(280912)
                    If _tolerance >= 0 Then
                        reportLine = ConcatStringArray(New String() {reportLine, FormatValue(_strike, LookupResource(5492)), LookupResource(50796), FormatValue(_tolerance, LookupResource(6982)), LookupResource(5354), FormatValue(_minWidth, LookupResource(5492))})
                    Else
                        reportLine = ConcatStringArray(New String() {reportLine, FormatValue(_strike, LookupResource(5492)), FormatValue(_tolerance, LookupResource(6982)), LookupResource(5354), FormatValue(_minWidth, LookupResource(5492))})
                    End If
                    reportLine = ConcatThreeStrings(reportLine, LookupResource(19244), FormatValue(_safetyStock, LookupResource(5492)))
                    listGrid = GetList2(Me)
                    AddGridItem(listGrid, reportLine)
                    SetGridCellCheck(listGrid, GetRowCount(GetGridRows(listGrid)) - 1, 0, CheckEnum.Checked)
                    iterationReorderGrid = GetList2(Me)
                    rowRange = GetGridCellRange(iterationReorderGrid, GetRowCount(GetGridRows(iterationReorderGrid)) - 1, 0, GetRowCount(GetGridRows(iterationReorderGrid)) - 1, GetColumnCount(GetGridCols(iterationReorderGrid)) - 1)
                    SetCellStyleBackColor(rowRange.StyleNew, FlexGridHelpers.ShadowColor)
                    SetCellStyleForeColor(rowRange.StyleNew, GetBlueColor())
                    iterationReorderGrid = Nothing
                    ' The new reorder point is written into its box and logged in both grids.
                    SetTextBoxText(GetReorderPointBox(Me), FormatValue(_safetyStock, LookupResource(5492)))
                    AddGridItem(GetList1(Me), ConcatThreeStrings(SharedState.TextReorderPoint, LookupResource(280550), FormatValue(_safetyStock, LookupResource(5492))))
                    densityValue = NormalCumulative(_tolerance)
                    AddGridItem(GetList1(Me), ConcatThreeStrings(SharedState.TextCostRatio, LookupResource(280550), FormatValue(densityValue, LookupResource(6982))))
                    ' _demand = ValueThree·Q / (ValueSeven·densityValue) is the multiplier that
                    ' the next step's quantity formula reads. For example, 1·22.36 / (10·0.9) ≈
                    ' 2.484 if the cumulative value were 0.9.
                    _demand = CSng(ValueThree * _orderQuantity / (ValueSeven * densityValue))
                    reportLine = LookupResource(281064)
                    reportLine = ConcatStringArray(New String() {reportLine, LookupResource(54468), FormatValue(ValueThree, LookupResource(5492)), LookupResource(5354), FormatValue(_orderQuantity, LookupResource(5492)), LookupResource(281086), FormatValue(ValueSeven, LookupResource(5492))})
                    reportLine = ConcatStringArray(New String() {reportLine, LookupResource(5354), FormatValue(densityValue, LookupResource(6982)), LookupResource(6116), FormatValue(_demand, LookupResource(6982))})
                    AddGridItem(GetList2(Me), reportLine)
                    AddGridItem(GetList1(Me), ConcatStrings(LookupResource(281096), FormatValue(_demand, LookupResource(6982))))
                    reportLine = ConcatStrings(SharedState.Caption2, LookupResource(281120))
                    reportLine = ConcatStringArray(New String() {reportLine, FormatValue(ValueThree, LookupResource(281150)), LookupResource(205666), FormatValue(_orderQuantity, LookupResource(5492)), LookupResource(281164), FormatValue(_safetyStock, LookupResource(5492)), LookupResource(2414), FormatValue(_strike, LookupResource(5492))})
                    reportLine = ConcatStringArray(New String() {reportLine, LookupResource(205932), FormatValue(ValueFour, LookupResource(281150)), LookupResource(281182), FormatValue(ValueSeven, LookupResource(5492)), LookupResource(202982), FormatValue(_orderQuantity, LookupResource(5492)), LookupResource(5740)})
                    ' The displayed cost here has no shortage term: ValueThree·(Q/2 + reorder
                    ' point − _strike) + ValueFour·ValueSeven/Q.
                    reportLine = ConcatThreeStrings(reportLine, LookupResource(19244), FormatValue(ValueThree * (_orderQuantity / 2.0 + _safetyStock - _strike) + ValueFour * (ValueSeven / _orderQuantity), LookupResource(5492)))
                    AddGridItem(GetList2(Me), reportLine)
                Else
                    ' Penalty-route step: the same quantity formula as the one-shot penalty route,
                    ' fed by the _startDensity that the previous step computed from the loss
                    ' function.
                    _orderQuantity = CSng(SquareRoot(2.0 * ValueSeven * (ValueFour + ValueFive * _startDensity) / ValueThree))
                    reportLine = ConcatStringArray(New String() {LookupResource(280942), FormatValue(ValueSeven, LookupResource(5492)), LookupResource(116904), FormatValue(ValueFour, LookupResource(5492)), LookupResource(50796), FormatValue(ValueFive, LookupResource(5492)), LookupResource(5354)})
                    reportLine = ConcatStringArray(New String() {reportLine, FormatValue(_startDensity, LookupResource(5492)), LookupResource(57710), FormatValue(ValueThree, LookupResource(5492)), LookupResource(6116)})
                    reportLine = ConcatStrings(reportLine, FormatValue(_orderQuantity, LookupResource(5492)))
                    listGrid = GetList2(Me)
                    AddGridItem(listGrid, reportLine)
                    SetGridCellCheck(listGrid, GetRowCount(GetGridRows(listGrid)) - 1, 0, CheckEnum.Checked)
                    costQuantityGrid = GetList2(Me)
                    rowRange = GetGridCellRange(costQuantityGrid, GetRowCount(GetGridRows(costQuantityGrid)) - 1, 0, GetRowCount(GetGridRows(costQuantityGrid)) - 1, GetColumnCount(GetGridCols(costQuantityGrid)) - 1)
                    SetCellStyleBackColor(rowRange.StyleNew, FlexGridHelpers.ShadowColor)
                    SetCellStyleForeColor(rowRange.StyleNew, GetBlueColor())
                    costQuantityGrid = Nothing
                    SetTextBoxText(GetOrderQuantityBox(Me), FormatValue(_orderQuantity, LookupResource(5492)))
                    AddGridItem(GetList1(Me), ConcatThreeStrings(SharedState.TextOrderQuantity, LookupResource(280550), FormatValue(_orderQuantity, LookupResource(5492))))
                    _margin = AbsoluteValue(_orderQuantity - _unitPrice)
                    _unitPrice = _orderQuantity
                    shortageRatio = ValueThree * _orderQuantity / (ValueFive * ValueSeven)
                    FlexGridHelpers.ComputeNormalQuantile(2, _tolerance, shortageRatio)
                    AddGridItem(GetList2(Me), ConcatStringArray(New String() {SharedState.TextCostRatio, LookupResource(205822), FormatValue(ValueThree, LookupResource(5492)), LookupResource(5354), FormatValue(_orderQuantity, LookupResource(5492)), LookupResource(123686), FormatValue(ValueFive, LookupResource(5492)), LookupResource(5354), FormatValue(ValueSeven, LookupResource(5492)), LookupResource(6116), FormatValue(shortageRatio, LookupResource(6982))}))
                    AddGridItem(GetList2(Me), ConcatStringArray(New String() {SharedState.TextStandardNormal, LookupResource(54468), SharedState.TextCostRatio, LookupResource(280968), FormatValue(shortageRatio, LookupResource(6982)), LookupResource(50728), FormatValue(_tolerance, LookupResource(6982))}))
                    _startDensity = NormalLossFunction(_tolerance) * _minWidth
                    reportLine = ConcatFourStrings(LookupResource(42502), SharedState.TextProbability, LookupResource(280978), FormatValue(_startDensity, LookupResource(5492)))
                    AddGridItem(GetList2(Me), reportLine)
                    AddGridItem(GetList1(Me), ConcatFourStrings(LookupResource(280990), SharedState.TextProbability, LookupResource(281008), FormatValue(_startDensity, LookupResource(6982))))
                    _safetyStock = CSng(_strike + _tolerance * _minWidth)
                    reportLine = LookupResource(280912)
                    If _tolerance >= 0 Then
                        reportLine = ConcatStringArray(New String() {reportLine, FormatValue(_strike, LookupResource(5492)), LookupResource(50796), FormatValue(_tolerance, LookupResource(6982)), LookupResource(5354), FormatValue(_minWidth, LookupResource(5492))})
                    Else
                        reportLine = ConcatStringArray(New String() {reportLine, FormatValue(_strike, LookupResource(5492)), FormatValue(_tolerance, LookupResource(6982)), LookupResource(5354), FormatValue(_minWidth, LookupResource(5492))})
                    End If
                    reportLine = ConcatThreeStrings(reportLine, LookupResource(19244), FormatValue(_safetyStock, LookupResource(5492)))
                    listGrid = GetList2(Me)
                    AddGridItem(listGrid, reportLine)
                    SetGridCellCheck(listGrid, GetRowCount(GetGridRows(listGrid)) - 1, 0, CheckEnum.Checked)
                    costReorderGrid = GetList2(Me)
                    rowRange = GetGridCellRange(costReorderGrid, GetRowCount(GetGridRows(costReorderGrid)) - 1, 0, GetRowCount(GetGridRows(costReorderGrid)) - 1, GetColumnCount(GetGridCols(costReorderGrid)) - 1)
                    SetCellStyleBackColor(rowRange.StyleNew, FlexGridHelpers.ShadowColor)
                    SetCellStyleForeColor(rowRange.StyleNew, GetBlueColor())
                    costReorderGrid = Nothing
                    AddGridItem(GetList1(Me), ConcatThreeStrings(SharedState.TextReorderPoint, LookupResource(280550), FormatValue(_safetyStock, LookupResource(31726))))
                    ' Total = holding + ordering + ValueFive·_startDensity·ValueSeven/Q. With 1,
                    ' 22.36, 50, 40, 25, 10, 50 and 0.1 this is 21.18 + 11.18 + 2.24 ≈ 34.60.
                    totalCost = ValueThree * (_orderQuantity / 2.0 + _safetyStock - _strike) + ValueFour * (ValueSeven / _orderQuantity) + ValueFive * _startDensity * (ValueSeven / _orderQuantity)
                    reportLine = ConcatStrings(SharedState.Caption2, LookupResource(281120))
                    reportLine = ConcatStringArray(New String() {reportLine, FormatValue(ValueThree, LookupResource(281150)), LookupResource(205666), FormatValue(_orderQuantity, LookupResource(5492)), LookupResource(281164), FormatValue(_safetyStock, LookupResource(5492)), LookupResource(2414), FormatValue(_strike, LookupResource(5492))})
                    reportLine = ConcatStringArray(New String() {reportLine, LookupResource(205932), FormatValue(ValueFour, LookupResource(281150)), LookupResource(205666), FormatValue(ValueSeven, LookupResource(5492)), LookupResource(202982), FormatValue(_orderQuantity, LookupResource(5492)), LookupResource(205932)})
                    reportLine = ConcatStringArray(New String() {reportLine, FormatValue(ValueFive, LookupResource(281192)), LookupResource(118318), FormatValue(_startDensity, LookupResource(5492)), LookupResource(118318), FormatValue(ValueSeven, LookupResource(5492)), LookupResource(202982), FormatValue(_orderQuantity, LookupResource(5492))})
                    reportLine = ConcatThreeStrings(reportLine, LookupResource(19244), FormatValue(totalCost, LookupResource(5492)))
                    AddGridItem(GetList2(Me), reportLine)
                End If
                ' Both step routes end with the whole-number lead-time check. The centre and
                ' variance are written out as ValueSix·ValueSeven + ValueSeven and
                ' ValueSix·demandVariance + demandVariance, the same ValueSix + 1 periods as
                ' elsewhere, and _maxHeight is refreshed only when this block runs.
                If Integer.TryParse(SingleToText(ValueSix), leadTimeDays) Then
                    lowerLoss = ToDoubleFromObject(ComputeTailIntegral((_safetyStock - (ValueSix * ValueSeven + ValueSeven)) / SquareRoot(ValueSix * demandVariance + demandVariance)))
                    upperLoss = ToDoubleFromObject(ComputeTailIntegral((_safetyStock + _orderQuantity - (ValueSix * ValueSeven + ValueSeven)) / SquareRoot(ValueSix * demandVariance + demandVariance)))
                    expectedShortage = (ValueSix * demandVariance + demandVariance) / _orderQuantity * (lowerLoss - upperLoss)
                    reportLine = ConcatStringArray(New String() {SharedState.TextExpectedShortage, LookupResource(54468), SharedState.TextPerCycle, LookupResource(280756), FormatValue(expectedShortage, LookupResource(5492))})
                    AddGridItem(GetList1(Me), reportLine)
                    reportLine = ConcatStringArray(New String() {SharedState.TextAverageInventory, LookupResource(54468), SharedState.TextPerCycle, LookupResource(280756), FormatValue(_orderQuantity / 2.0F + _safetyStock - ValueSix * ValueSeven + expectedShortage - ValueSeven, LookupResource(5492))})
                    AddGridItem(GetList1(Me), reportLine)
                    _maxHeight = CSng(ValueThree * (_orderQuantity / 2.0 + _safetyStock - _strike + expectedShortage) + ValueFour * (ValueSeven / _orderQuantity))
                End If
                ' _padding keeps the latest margin of the reorder point above _strike.
                _padding = CSng(_tolerance * _minWidth)
                ' Convergence test: a quantity change below 0.1 (e.g. 23.57 then 23.50) ends the
                ' iteration with a message, unlocks the inputs and restores the Start caption.
                ' Otherwise the caption becomes the next-iteration text, and the next click runs
                ' another step without the reset block.
                If _margin < 0.1 Then
                    reportLine = ConcatStringArray(New String() {SharedState.TextConverged, LookupResource(19238), SharedState.TextOrderQuantity, LookupResource(281208), FormatValue(_orderQuantity, LookupResource(5492))})
                    reportLine = ConcatStringArray(New String() {reportLine, LookupResource(19238), SharedState.TextReorderPoint, LookupResource(281222), FormatValue(_safetyStock, LookupResource(5492))})
                    ShowMessageBox(reportLine, MsgBoxStyle.OkOnly, GetFormText(Me))
                    SetControlEnabled(GetEvaluationRight(Me), True)
                    SetControlEnabled(GetServiceRight(Me), True)
                    SetControlEnabled(GetEvaluationLeft(Me), True)
                    If IsCheckBoxChecked(GetOrderQuantityCheck(Me)) Then
                        SetControlEnabled(GetHoldingCostBox(Me), False)
                        SetControlEnabled(GetSetupCostBox(Me), False)
                    Else
                        SetControlEnabled(GetHoldingCostBox(Me), True)
                        SetControlEnabled(GetSetupCostBox(Me), True)
                    End If
                    If IsCheckBoxChecked(GetReorderPointCheck(Me)) Then
                        SetControlEnabled(GetServiceLevelBox(Me), False)
                    Else
                        SetControlEnabled(GetServiceLevelBox(Me), True)
                    End If
                    SetButtonText(GetButton1Control(Me), ConcatStrings(LookupResource(5418), SharedState.TextStart))
                Else
                    SetButtonText(GetButton1Control(Me), ConcatStrings(LookupResource(5418), SharedState.TextNextIteration))
                End If
                ' List1's two columns take 66% and 34% of its client width, e.g. 396 and 204
                ' pixels for a 600-pixel grid. The grid then scrolls to its newest row, and
                ' List2's single column takes the full width.
                SetColumnWidth(GetColumnAt(GetGridCols(GetList1(Me)), 0), CInt(RoundValue(GetFormClientSize(GetList1(Me)).Width * 0.66)))
                SetColumnWidth(GetColumnAt(GetGridCols(GetList1(Me)), 1), CInt(RoundValue(GetFormClientSize(GetList1(Me)).Width * 0.34)))
                SetGridTopRow(GetList1(Me), GetRowCount(GetGridRows(GetList1(Me))) - 1)
                SetColumnWidth(GetColumnAt(GetGridCols(GetList2(Me)), 0), GetFormClientSize(GetList2(Me)).Width)
                BuildComparisonChart()
            End If
        End If

' StoreResults is reached by falling through from every branch and by the GoTo jumps after failed
' validation or non-convergence, but not by the Exit Sub paths. Setting _flowState to -1 makes the
' next derivation click re-add the iteration header and lead-time statistics.
StoreResults:
        _flowState = -1
        ' The current inputs and results are saved in UiDefaults; after a validation jump these
        ' are the values left from earlier clicks.
        UiDefaults.OrderQuantity = _orderQuantity
        UiDefaults.ReorderPoint = _safetyStock
        UiDefaults.LeadTime = ValueSix
        UiDefaults.Demand = ValueSeven
        UiDefaults.DemandDeviation = ValueEight
    End Sub

End Class
End Namespace
