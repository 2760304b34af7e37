' Handles the Calculate button on a form that works out a continuous-review stock policy (an order
' quantity plus a reorder point) under normally distributed demand and a required service level.
' It reads the holding cost, setup cost, per-period demand, service fraction, the period count
' stored as LeadTime, and the per-period deviation from the form's text boxes. It writes each step
' of the working as text rows into two C1FlexGrid lists: one for the lead-time demand figures and
' one for the policy and costs. The final figures go into the shared Geometry.UiDefaults fields,
' where code outside this handler can read them.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class sspol
        Inherits Form

        ''' <summary>
        ''' Clears and rebuilds both grids on each click, and only writes UiDefaults at the very
        ''' end, so an early Exit Sub on bad input leaves the previous stored results untouched.
        ''' Nearly all the arithmetic runs in Single, and the field values it sets are reused in
        ''' later steps of the same method.
        ''' </summary>
        Private Sub OnCalculateClick(sender As Object, e As EventArgs) Handles Button1.Click
            Dim serviceFactor As Single
            Dim line As String
            Dim expectedShortage As Double
            Dim averageStock, cycleFactor, adjustedQuantity, varianceTerm As Single
            Dim cellRange As CellRange
            Dim grid As C1FlexGrid

            ' An empty or non-numeric input box, the quantity box too while it is shown (Load
            ' leaves it empty for the user's quantity), gets the message of the check below.
            If Not (IsNumeric(GetTextBoxText(GetHoldingInput(Me))) And IsNumeric(GetTextBoxText(GetSetupInput(Me))) And IsNumeric(GetTextBoxText(GetResultInput(Me))) And IsNumeric(GetTextBoxText(GetServiceInput(Me))) And IsNumeric(GetTextBoxText(GetLowerBoundInput(Me))) And IsNumeric(GetTextBoxText(GetUpperBoundInput(Me)))) Or (IsControlVisible(GetQeinInput(Me)) And Not IsNumeric(GetTextBoxText(GetQeinInput(Me)))) Then
                ShowMessageBox(Localization.SharedState.PositiveValuesText, MsgBoxStyle.Critical, GetFormText(Me))
                Exit Sub
            End If
            _valueA = ParseSingle(GetTextBoxText(GetHoldingInput(Me)))
            _valueB = ParseSingle(GetTextBoxText(GetSetupInput(Me)))
            _floatSetting4 = ParseSingle(GetTextBoxText(GetResultInput(Me)))
            ' _valueC holds one minus the service fraction the user typed, i.e. the allowed
            ' shortage share, so a service entry of 0.95 gives _valueC = 0.05.
            _valueC = 1.0 - ParseSingle(GetTextBoxText(GetServiceInput(Me)))

            ' Only a service fraction strictly between 0 and 0.9999 passes: an entry of 0.99995
            ' gives _valueC 0.00005 and the too-high message, and 0 or a negative entry gives
            ' _valueC of 1 or more and the too-low message. Focus goes back to the service box in
            ' both cases.
            If _valueC <= 0.0001 Then
                ShowMessageBox(ConcatStrings(ResolveObjectByIndex(280770), Localization.SharedState.ServiceTooHighText), MsgBoxStyle.Critical, Localization.SharedState.SharedSlot002)
                FocusControl(GetServiceInput(Me))
                Exit Sub
            ElseIf _valueC >= 1.0 Then
                ShowMessageBox(ConcatStrings(ResolveObjectByIndex(280770), Localization.SharedState.ServiceTooLowText), MsgBoxStyle.Critical, Localization.SharedState.SharedSlot002)
                FocusControl(GetServiceInput(Me))
                Exit Sub
            End If

            _intSetting1 = 0
            ' Truncates the lead-time grid to one row, so its first row is kept while the rows
            ' from the last run are dropped before new ones are added.
            SetRowCount(GetGridRows(GetServiceLevelGrid(Me)), 1)
            _floatSetting13 = ParseSingle(GetTextBoxText(GetLowerBoundInput(Me)))
            _floatSetting4 = ParseSingle(GetTextBoxText(GetResultInput(Me)))
            _floatSetting6 = ParseSingle(GetTextBoxText(GetUpperBoundInput(Me)))
            ' _floatSetting5 is the per-period variance (deviation squared). The first set of
            ' figures covers LeadTime + 1 periods. For example, LeadTime 2, demand 100 and
            ' deviation 20 give mean 300, variance 3 × 400 = 1200 and scale about 34.64. These
            ' three fields drive the reorder point and shortage steps further down.
            _floatSetting5 = _floatSetting6 * _floatSetting6
            _firstMean = (_floatSetting13 + 1) * _floatSetting4
            _firstWeight = (_floatSetting13 + 1) * _floatSetting5
            _firstScale = SquareRoot(_firstWeight)

            ' Each grid row is built as a label, the formula's inputs, a separator and the result,
            ' all formatted with the same number format resource so the displayed working matches
            ' the computed values.
            line = ResolveObjectByIndex(286556)
            line = ConvertToText(AddObjects(AddObjects(ConcatStringArray(New String() {line, FormatValue(_floatSetting13 + 1, ResolveObjectByIndex(5492)), ResolveObjectByIndex(5354), FormatValue(_floatSetting4, ResolveObjectByIndex(5492)), ResolveObjectByIndex(19244)}), Geometry.UiDefaults.ValueSeparator), FormatValue(_firstMean, ResolveObjectByIndex(5492))))
            AddGridItem(GetServiceLevelGrid(Me), line)
            line = ResolveObjectByIndex(286574)
            line = ConvertToText(AddObjects(AddObjects(ConcatStringArray(New String() {line, FormatValue(_floatSetting13 + 1, ResolveObjectByIndex(5492)), ResolveObjectByIndex(5354), FormatValue(_floatSetting5, ResolveObjectByIndex(5492)), ResolveObjectByIndex(19244)}), Geometry.UiDefaults.ValueSeparator), FormatValue(_firstWeight, ResolveObjectByIndex(5492))))
            AddGridItem(GetServiceLevelGrid(Me), line)
            line = ResolveObjectByIndex(286592)
            line = ConvertToText(AddObjects(AddObjects(ConcatThreeStrings(line, FormatValue(_firstWeight, ResolveObjectByIndex(5492)), ResolveObjectByIndex(5690)), Geometry.UiDefaults.ValueSeparator), FormatValue(_firstScale, ResolveObjectByIndex(5492))))
            AddGridItem(GetServiceLevelGrid(Me), line)

            ' The same mean, variance and deviation are also computed over exactly LeadTime
            ' periods; with the example above they are 200, 800 and about 28.28. They are only
            ' shown in the grid and are not used later in this method.
            _floatSetting7 = _floatSetting13 * _floatSetting4
            _floatSetting8 = _floatSetting13 * _floatSetting5
            _floatSetting9 = SquareRoot(_floatSetting8)

            line = ResolveObjectByIndex(280778)
            line = ConvertToText(AddObjects(AddObjects(ConcatStringArray(New String() {line, FormatValue(_floatSetting13, ResolveObjectByIndex(5492)), ResolveObjectByIndex(5354), FormatValue(_floatSetting4, ResolveObjectByIndex(5492)), ResolveObjectByIndex(19244)}), Geometry.UiDefaults.ValueSeparator), FormatValue(_floatSetting7, ResolveObjectByIndex(5492))))
            AddGridItem(GetServiceLevelGrid(Me), line)
            line = ResolveObjectByIndex(280562)
            line = ConvertToText(AddObjects(AddObjects(ConcatStringArray(New String() {line, FormatValue(_floatSetting13, ResolveObjectByIndex(5492)), ResolveObjectByIndex(5354), FormatValue(_floatSetting5, ResolveObjectByIndex(5492)), ResolveObjectByIndex(19244)}), Geometry.UiDefaults.ValueSeparator), FormatValue(_floatSetting8, ResolveObjectByIndex(5492))))
            AddGridItem(GetServiceLevelGrid(Me), line)
            line = ResolveObjectByIndex(280580)
            line = ConvertToText(AddObjects(AddObjects(ConcatThreeStrings(line, FormatValue(_floatSetting8, ResolveObjectByIndex(5492)), ResolveObjectByIndex(5690)), Geometry.UiDefaults.ValueSeparator), FormatValue(_floatSetting9, ResolveObjectByIndex(5492))))
            AddGridItem(GetServiceLevelGrid(Me), line)

            SetRowCount(GetGridRows(GetResultGrid(Me)), 1)

            ' When the quantity box is shown, the user's own order quantity is used as entered.
            ' Otherwise the classic economic order quantity sqrt(2·D·B/A) is computed. For
            ' example, demand 100, setup 50 and holding 1 give sqrt(10000) = 100. Holding, setup
            ' and demand must be above zero only on this path, because they feed the square root
            ' and the division.
            If IsControlVisible(GetQeinInput(Me)) Then
                _floatSetting2 = ParseSingle(GetTextBoxText(GetQeinInput(Me)))
            Else
                If Not (ParseDouble(GetTextBoxText(GetHoldingInput(Me))) > 0 And ParseDouble(GetTextBoxText(GetSetupInput(Me))) > 0 And ParseDouble(GetTextBoxText(GetResultInput(Me))) > 0) Then
                    ShowMessageBox(Localization.SharedState.PositiveValuesText, MsgBoxStyle.Critical, GetFormText(Me))
                    Exit Sub
                End If
                _valueA = ParseSingle(GetTextBoxText(GetHoldingInput(Me)))
                _valueB = ParseSingle(GetTextBoxText(GetSetupInput(Me)))
                _floatSetting4 = ParseSingle(GetTextBoxText(GetResultInput(Me)))
                _floatSetting2 = SquareRoot(2 * _floatSetting4 * _valueB / _valueA)
            End If

            If IsControlVisible(GetQeinInput(Me)) Then
                line = ConcatStrings(ResolveObjectByIndex(286626), FormatValue(_floatSetting2, ResolveObjectByIndex(5492)))
            Else
                line = ConcatStringArray(New String() {ResolveObjectByIndex(286646), FormatValue(_floatSetting4, ResolveObjectByIndex(5492)), ResolveObjectByIndex(5354), FormatValue(_valueB, ResolveObjectByIndex(5492)), ResolveObjectByIndex(7656), FormatValue(_valueA, ResolveObjectByIndex(5492)), ResolveObjectByIndex(6116), FormatValue(_floatSetting2, ResolveObjectByIndex(5492))})
            End If
            AddGridItem(GetResultGrid(Me), line)
            grid = GetResultGrid(Me)
            ' Marks the row just added: the first cell is checked and the whole row gets the
            ' shadow background and blue text. The same four-step pattern repeats below for every
            ' key result row.
            SetGridCellCheck(grid, GetRowCount(GetGridRows(grid)) - 1, 0, CheckEnum.Checked)
            grid = GetResultGrid(Me)
            cellRange = GetGridCellRange(grid, GetRowCount(GetGridRows(grid)) - 1, 0, GetRowCount(GetGridRows(grid)) - 1, GetColumnCount(GetGridCols(grid)) - 1)
            SetCellBackColor(cellRange.StyleNew, Helpers.FlexGridHelpers.ShadowColor)
            SetCellForeColor(cellRange.StyleNew, GetBlueColor())

            ' The target expected shortage per cycle is the allowed shortage share times 2D times
            ' (Q + (D² + variance)/(2D)). With service 0.95, D = 100, Q = 100 and variance 400,
            ' the bracket is 100 + 10400/200 = 152, so _valueE = 0.05 × 200 × 152 = 1520.
            _valueE = _valueC * 2 * _floatSetting4 * (_floatSetting2 + (PowerValue(_floatSetting4, 2) + _floatSetting5) / (2 * _floatSetting4))
            line = ConcatStringArray(New String() {ResolveObjectByIndex(42502), Localization.SharedState.StepText, ResolveObjectByIndex(286678), Localization.SharedState.FirstStepText, ResolveObjectByIndex(19244)})
            AddGridItem(GetResultGrid(Me), line)
            line = ConcatFourStrings(ResolveObjectByIndex(280902), FormatValue(1 - _valueC, ResolveObjectByIndex(6982)), ResolveObjectByIndex(286690), FormatValue(_floatSetting4, ResolveObjectByIndex(5492)))
            line = ConcatFourStrings(line, ResolveObjectByIndex(286702), FormatValue(_floatSetting2, ResolveObjectByIndex(5492)), ResolveObjectByIndex(50796))
            AddGridItem(GetResultGrid(Me), line)
            line = ConcatStringArray(New String() {ResolveObjectByIndex(54468), FormatValue(_floatSetting4, ResolveObjectByIndex(5492)), ResolveObjectByIndex(286710), FormatValue(_floatSetting5, ResolveObjectByIndex(5492)), ResolveObjectByIndex(280660), FormatValue(_floatSetting4, ResolveObjectByIndex(5492)), ResolveObjectByIndex(286720)})
            line = ConcatStrings(line, FormatValue(_valueE, ResolveObjectByIndex(31726)))
            AddGridItem(GetResultGrid(Me), line)
            AddGridItem(GetResultGrid(Me), ResolveObjectByIndex(2248))
            line = ConcatStrings(Localization.SharedState.ShortageText, ResolveObjectByIndex(2656))
            AddGridItem(GetResultGrid(Me), line)

            ' Dividing by the (LeadTime + 1)-period variance normalises the target; in the example
            ' this is 1520 / 1200 ≈ 1.267. InverseNormal then turns that value into the safety
            ' factor _valueF, which the rows below display and use.
            _doubleSetting1 = _valueE / _firstWeight
            line = ConcatStringArray(New String() {ResolveObjectByIndex(42502), Localization.SharedState.StepText, ResolveObjectByIndex(286678), Localization.SharedState.SecondStepText, ResolveObjectByIndex(19244)})
            AddGridItem(GetResultGrid(Me), line)
            line = ConcatStringArray(New String() {FormatValue(_valueE, ResolveObjectByIndex(31726)), ResolveObjectByIndex(7656), FormatValue(_firstWeight, ResolveObjectByIndex(5492)), ResolveObjectByIndex(19244), FormatValue(_doubleSetting1, ResolveObjectByIndex(6982))})
            AddGridItem(GetResultGrid(Me), line)
            InverseNormal(_doubleSetting1, _valueF)
            AddGridItem(GetResultGrid(Me), ConcatStringArray(New String() {Localization.SharedState.SafetyFactorText, ResolveObjectByIndex(54468), FormatValue(_doubleSetting1, ResolveObjectByIndex(6982)), ResolveObjectByIndex(6116), FormatValue(_valueF, ResolveObjectByIndex(6982))}))
            ' The first reorder point is the (LeadTime + 1)-period mean plus the safety factor
            ' times its deviation. A negative factor gives a reorder point below the mean.
            _valueD = _firstMean + _valueF * _firstScale

            ' The two branches differ only in a joining text piece before the factor: when the
            ' factor is negative it is printed directly, so its own minus sign sits in that place.
            If _valueF < 0 Then
                line = ConcatStringArray(New String() {ResolveObjectByIndex(286734), FormatValue(_floatSetting13, ResolveObjectByIndex(2254)), ResolveObjectByIndex(286744), FormatValue(_floatSetting4, ResolveObjectByIndex(5492)), FormatValue(_valueF, ResolveObjectByIndex(6982))})
            Else
                line = ConcatStringArray(New String() {ResolveObjectByIndex(286734), FormatValue(_floatSetting13, ResolveObjectByIndex(2254)), ResolveObjectByIndex(286744), FormatValue(_floatSetting4, ResolveObjectByIndex(5492)), ResolveObjectByIndex(50796), FormatValue(_valueF, ResolveObjectByIndex(6982))})
            End If
            line = ConcatStringArray(New String() {line, ResolveObjectByIndex(286756), FormatValue(_floatSetting13, ResolveObjectByIndex(2254)), ResolveObjectByIndex(286744), FormatValue(_floatSetting5, ResolveObjectByIndex(5492)), ResolveObjectByIndex(286772)})
            AddGridItem(GetResultGrid(Me), line)
            grid = GetResultGrid(Me)
            SetGridCellCheck(grid, GetRowCount(GetGridRows(grid)) - 1, 0, CheckEnum.Checked)
            grid = GetResultGrid(Me)
            cellRange = GetGridCellRange(grid, GetRowCount(GetGridRows(grid)) - 1, 0, GetRowCount(GetGridRows(grid)) - 1, GetColumnCount(GetGridCols(grid)) - 1)
            SetCellBackColor(cellRange.StyleNew, Helpers.FlexGridHelpers.ShadowColor)
            SetCellForeColor(cellRange.StyleNew, GetBlueColor())

            line = ConcatStrings(ResolveObjectByIndex(19244), FormatValue(_valueD, ResolveObjectByIndex(5492)))
            AddGridItem(GetResultGrid(Me), line)
            ' The value printed after the reorder point is reorder point plus order quantity,
            ' which is the same sum later stored as OrderUpToLevel.
            line = ConcatStringArray(New String() {ResolveObjectByIndex(286784), FormatValue(_valueD, ResolveObjectByIndex(5492)), ResolveObjectByIndex(50796), FormatValue(_floatSetting2, ResolveObjectByIndex(5492)), ResolveObjectByIndex(19244), FormatValue(_valueD + _floatSetting2, ResolveObjectByIndex(5492))})
            AddGridItem(GetResultGrid(Me), line)
            grid = GetResultGrid(Me)
            SetGridCellCheck(grid, GetRowCount(GetGridRows(grid)) - 1, 0, CheckEnum.Checked)
            grid = GetResultGrid(Me)
            cellRange = GetGridCellRange(grid, GetRowCount(GetGridRows(grid)) - 1, 0, GetRowCount(GetGridRows(grid)) - 1, GetColumnCount(GetGridCols(grid)) - 1)
            SetCellBackColor(cellRange.StyleNew, Helpers.FlexGridHelpers.ShadowColor)
            SetCellForeColor(cellRange.StyleNew, GetBlueColor())

            AddGridItem(GetResultGrid(Me), ResolveObjectByIndex(2248))
            line = ConcatStrings(Localization.SharedState.ReorderPointText, ResolveObjectByIndex(2656))
            AddGridItem(GetResultGrid(Me), line)
            line = ConcatStrings(Localization.SharedState.OrderUpToText, ResolveObjectByIndex(2656))
            ' This order-up-to heading is added to the lead-time grid, not the result grid that
            ' holds the rows around it.
            AddGridItem(GetServiceLevelGrid(Me), line)
            ' SolveMixtureLevel receives the shortage target and the current reorder point.
            ' _valueD is then printed and highlighted again, and from here on that value feeds the
            ' order-up-to row, the cost lines and the stored defaults.
            SolveMixtureLevel(_valueE, _valueD)
            line = ConcatStrings(ResolveObjectByIndex(280912), FormatValue(_valueD, ResolveObjectByIndex(5492)))
            AddGridItem(GetResultGrid(Me), line)
            grid = GetResultGrid(Me)
            SetGridCellCheck(grid, GetRowCount(GetGridRows(grid)) - 1, 0, CheckEnum.Checked)
            grid = GetResultGrid(Me)
            cellRange = GetGridCellRange(grid, GetRowCount(GetGridRows(grid)) - 1, 0, GetRowCount(GetGridRows(grid)) - 1, GetColumnCount(GetGridCols(grid)) - 1)
            SetCellBackColor(cellRange.StyleNew, Helpers.FlexGridHelpers.ShadowColor)
            SetCellForeColor(cellRange.StyleNew, GetBlueColor())

            line = ConcatStringArray(New String() {ResolveObjectByIndex(286792), FormatValue(_valueD, ResolveObjectByIndex(5492)), ResolveObjectByIndex(50796), FormatValue(_floatSetting2, ResolveObjectByIndex(5492)), ResolveObjectByIndex(19244), FormatValue(_valueD + _floatSetting2, ResolveObjectByIndex(5492))})
            AddGridItem(GetResultGrid(Me), line)
            grid = GetResultGrid(Me)
            SetGridCellCheck(grid, GetRowCount(GetGridRows(grid)) - 1, 0, CheckEnum.Checked)
            grid = GetResultGrid(Me)
            cellRange = GetGridCellRange(grid, GetRowCount(GetGridRows(grid)) - 1, 0, GetRowCount(GetGridRows(grid)) - 1, GetColumnCount(GetGridCols(grid)) - 1)
            SetCellBackColor(cellRange.StyleNew, Helpers.FlexGridHelpers.ShadowColor)
            SetCellForeColor(cellRange.StyleNew, GetBlueColor())

            ' cycleFactor is (Q + (D² + variance)/(2D)) / D, evaluated left to right as (1/D) ×
            ' bracket. In the example it is 152 / 100 = 1.52. The setup cost below is divided by
            ' it, so it acts as the cycle length.
            cycleFactor = 1.0 / _floatSetting4 * (_floatSetting2 + (PowerValue(_floatSetting4, 2) + _floatSetting5) / (2 * _floatSetting4))
            line = ConcatFourStrings(Localization.SharedState.ExpectedLevelText, ResolveObjectByIndex(286804), FormatValue(_floatSetting4, ResolveObjectByIndex(5492)), ResolveObjectByIndex(57494))
            AddGridItem(GetResultGrid(Me), line)
            line = ConcatFourStrings(ResolveObjectByIndex(14340), FormatValue(_floatSetting2, ResolveObjectByIndex(5492)), ResolveObjectByIndex(286820), FormatValue(PowerValue(_floatSetting4, 2), ResolveObjectByIndex(5492)))
            line = ConcatStringArray(New String() {line, ResolveObjectByIndex(50796), FormatValue(_floatSetting5, ResolveObjectByIndex(5492)), ResolveObjectByIndex(280660), FormatValue(_floatSetting4, ResolveObjectByIndex(5492)), ResolveObjectByIndex(286828), FormatValue(cycleFactor, ResolveObjectByIndex(5492))})
            AddGridItem(GetResultGrid(Me), line)
            ' adjustedQuantity is the bracket itself (152 in the example) and varianceTerm is its
            ' added part (D² + variance)/(2D), here 52. Both use the same expression as the
            ' shortage target, so changing one without the others would make the displayed steps
            ' disagree.
            adjustedQuantity = _floatSetting2 + (PowerValue(_floatSetting4, 2) + _floatSetting5) / (2 * _floatSetting4)
            line = ConcatThreeStrings(Localization.SharedState.AverageCycleText, ResolveObjectByIndex(19244), FormatValue(adjustedQuantity, ResolveObjectByIndex(5492)))
            AddGridItem(GetResultGrid(Me), line)
            varianceTerm = (PowerValue(_floatSetting4, 2) + _floatSetting5) / (2 * _floatSetting4)
            line = ConcatFourStrings(ResolveObjectByIndex(42502), Localization.SharedState.ExcessText, ResolveObjectByIndex(280978), FormatValue(varianceTerm, ResolveObjectByIndex(5492)))
            AddGridItem(GetResultGrid(Me), line)

            ' Expected shortage comes from SecondMomentTerm applied to the standardised distance
            ' of the reorder point from the (LeadTime + 1)-period mean, scaled back by that
            ' period's variance. A reorder point exactly at the mean passes 0.
            expectedShortage = SecondMomentTerm((_valueD - _firstMean) / _firstScale) * _firstWeight
            ' The achieved service factor is one minus that shortage over 2D(Q + varianceTerm),
            ' the same denominator used to build the target in the first step. If the reorder
            ' point met the target exactly, this comes back close to the entered service fraction.
            serviceFactor = 1 - expectedShortage / (2 * _floatSetting4 * (_floatSetting2 + varianceTerm))
            ' Average stock is Q(1 − Q / (2(Q + varianceTerm))) plus the safety stock (reorder
            ' point minus mean) plus the shortfall share times D. With Q = 100 and varianceTerm
            ' 52, the first part is 100 × (1 − 100/304) ≈ 67.11.
            averageStock = _floatSetting2 * (1 - _floatSetting2 / (2 * (_floatSetting2 + varianceTerm))) + _valueD - _firstMean + (1 - serviceFactor) * _floatSetting4
            ' _valueE is reused here: it now holds the holding cost (average stock × holding cost)
            ' rather than the shortage target, and it is overwritten again by the total cost
            ' below.
            _valueE = averageStock * _valueA

            line = ConcatStrings(Localization.SharedState.CostText, ResolveObjectByIndex(2656))
            AddGridItem(GetResultGrid(Me), line)
            line = ConcatStringArray(New String() {FormatValue(_floatSetting2, ResolveObjectByIndex(5492)), ResolveObjectByIndex(57698), FormatValue(_floatSetting2, ResolveObjectByIndex(5492)), ResolveObjectByIndex(286838), FormatValue(_floatSetting2, ResolveObjectByIndex(5492)), ResolveObjectByIndex(50796), FormatValue(varianceTerm, ResolveObjectByIndex(5492)), ResolveObjectByIndex(286852), FormatValue(_valueD, ResolveObjectByIndex(5492)), ResolveObjectByIndex(33012), FormatValue(_firstMean, ResolveObjectByIndex(5492)), ResolveObjectByIndex(57482), FormatValue(serviceFactor, ResolveObjectByIndex(5492)), ResolveObjectByIndex(57494), FormatValue(_floatSetting4, ResolveObjectByIndex(5492)), ResolveObjectByIndex(19244), FormatValue(averageStock, ResolveObjectByIndex(5492))})
            AddGridItem(GetResultGrid(Me), line)
            line = ConcatStrings(Localization.SharedState.HoldingCostText, ResolveObjectByIndex(19244))
            line = ConcatStringArray(New String() {line, FormatValue(averageStock, ResolveObjectByIndex(5492)), ResolveObjectByIndex(5354), FormatValue(_valueA, ResolveObjectByIndex(31726)), ResolveObjectByIndex(19244), FormatValue(_valueE, ResolveObjectByIndex(5492))})
            AddGridItem(GetResultGrid(Me), line)
            line = ConcatStrings(Localization.SharedState.SetupCostText, ResolveObjectByIndex(19244))
            line = ConcatStringArray(New String() {line, ResolveObjectByIndex(286864), FormatValue(cycleFactor, ResolveObjectByIndex(5492)), ResolveObjectByIndex(57494), FormatValue(_valueB, ResolveObjectByIndex(31726)), ResolveObjectByIndex(19244), FormatValue(_valueB / cycleFactor, ResolveObjectByIndex(5492))})
            AddGridItem(GetResultGrid(Me), line)
            line = ConcatStrings(Localization.SharedState.TotalCostText, ResolveObjectByIndex(19244))
            ' Total cost is holding cost plus setup cost per unit cycle length. In the example, a
            ' cycleFactor of 1.52 and setup 50 give a setup share of about 32.89.
            _valueE = _valueA * averageStock + _valueB / cycleFactor
            line = ConcatStrings(line, FormatValue(_valueE, ResolveObjectByIndex(5492)))
            AddGridItem(GetResultGrid(Me), line)

            ' After a successful run the demand, deviation, period and service boxes are enabled
            ' again. The holding and setup boxes stay locked while the ChkDiffSs box is checked.
            SetControlEnabled(GetResultInput(Me), True)
            SetControlEnabled(GetUpperBoundInput(Me), True)
            SetControlEnabled(GetLowerBoundInput(Me), True)
            SetControlEnabled(GetServiceInput(Me), True)
            If IsCheckBoxChecked(GetChkDiffSs(Me)) Then
                SetControlEnabled(GetHoldingInput(Me), False)
                SetControlEnabled(GetSetupInput(Me), False)
            Else
                SetControlEnabled(GetHoldingInput(Me), True)
                SetControlEnabled(GetSetupInput(Me), True)
            End If
            SetButtonText(GetButton1(Me), ConcatStrings(ResolveObjectByIndex(5418), Localization.SharedState.CalculateText))

            ' Publishes the final policy to the shared defaults. OrderUpToLevel is the final
            ' reorder point plus Q, and the demand inputs are stored as parsed, so anything
            ' reading these fields sees this click's results only after every step above has run.
            Geometry.UiDefaults.OrderUpToLevel = _valueD + _floatSetting2
            Geometry.UiDefaults.OrderQuantity = _floatSetting2
            Geometry.UiDefaults.ReorderPoint = _valueD
            Geometry.UiDefaults.LeadTime = _floatSetting13
            Geometry.UiDefaults.Demand = _floatSetting4
            Geometry.UiDefaults.DemandDeviation = _floatSetting6
        End Sub
    End Class
End Namespace
