' Handles the stock policy form's checkbox toggles, resizing and holding-cost check, and supplies
' the normal-distribution math these use. Toggling the order-quantity option rebuilds the density
' chart, fills the order quantity from a square-root lot-size formula, and locks or unlocks the
' cost inputs. SolveImpliedVolatility bisects ComputeOptionValue, which weighs ValueOne times
' _orderQuantity against a scaled difference of two NormalLossFunction values built on N01Dichte
' and DistrNormSubCDF. Form fields such as ValueOne, ValueThree, ValueFour, ValueSeven,
' _orderQuantity, _strike and _cycleStock carry values between these routines.
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports Localization

Namespace PMT
Partial Public Class StockPolicyForm
    Inherits System.Windows.Forms.Form


#Region "Bestellmenge und Tabellen aktualisieren"
    ''' <summary>
    ''' Runs whenever the order-quantity checkbox changes. It first rebuilds the chart and resets
    ''' _flowState to -1, then sets up the inputs and grids for the new state.
    ''' </summary>
    Private Sub RefreshGridRows(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OrderQuantityCheckBox.CheckedChanged
        Dim colIndex As Integer
        Dim grid As C1FlexGrid

        BuildDensityChart()
        _flowState = -1

        If IsCheckBoxChecked(GetOrderQuantityCheck(Me)) Then
            SetRowCount(GetGridRows(GetList2(Me)), 1)
            SetControlVisible(GetOrderQuantityBox(Me), True)
            SetTextBoxReadOnly(GetOrderQuantityBox(Me), False)

            ' Val gives 0 for empty or non-numeric text, so any such field, or any value of zero
            ' or less, skips the formula and uses 100. All three are tested because And does not
            ' short-circuit.
            If Val(GetTextBoxText(GetHoldingCostBox(Me))) > 0.0 And
               Val(GetTextBoxText(GetSetupCostBox(Me))) > 0.0 And
               Val(GetTextBoxText(GetEvaluationRight(Me))) > 0.0 Then
                ValueThree = ParseSingle(GetTextBoxText(GetHoldingCostBox(Me)))
                ValueFour = ParseSingle(GetTextBoxText(GetSetupCostBox(Me)))
                ValueSeven = ParseSingle(GetTextBoxText(GetEvaluationRight(Me)))
                ' The square root of 2 times ValueSeven times ValueFour over ValueThree, formatted
                ' with a resource format. For example, holding 2, setup 50 and right evaluation
                ' 400 give the square root of 20000, about 141.42.
                SetTextBoxText(GetOrderQuantityBox(Me), FormatValue(SquareRoot(2.0F * ValueSeven * ValueFour / ValueThree), LookupResource(5492)))
            Else
                SetTextBoxText(GetOrderQuantityBox(Me), IntToText(100))
            End If

            FocusControl(GetOrderQuantityBox(Me))
            SetRowCount(GetGridRows(GetList1(Me)), 1)
            SetControlEnabled(GetHoldingCostBox(Me), False)
            SetControlEnabled(GetSetupCostBox(Me), False)
            SetControlEnabled(GetEvaluationRight(Me), True)
            SetControlEnabled(GetServiceRight(Me), True)
            SetControlEnabled(GetEvaluationLeft(Me), True)
            ' The block after the If sets this button text again, so its result is what stays.
            SetButtonText(GetButton1Control(Me), ConcatStrings(LookupResource(5418), SharedState.ButtonSuffixActive))

            grid = CType(GetList2(Me), C1FlexGrid)
            If IsCheckBoxChecked(GetReorderPointCheck(Me)) Then
                ' Two columns when the reorder point is also shown, else one.
                SetColumnCount(GetGridCols(grid), 2)
            Else
                SetColumnCount(GetGridCols(grid), 1)
            End If
            ' Each column gets an equal, rounded share of the grid's client width. For example, a
            ' width of 300 over 2 columns gives 150 each.
            For colIndex = 0 To GetColumnCount(GetGridCols(grid)) - 1
                SetColumnWidth(GetColumnAt(GetGridCols(grid), colIndex), CInt(RoundValue(CDbl(GetFormClientSize(grid).Width) / CDbl(GetColumnCount(GetGridCols(grid))))))
            Next
            grid = Nothing
        Else
            ' Unchecked: the order quantity can no longer be typed, and the cost inputs are
            ' editable again.
            SetTextBoxReadOnly(GetOrderQuantityBox(Me), True)
            SetControlEnabled(GetHoldingCostBox(Me), True)
            SetControlEnabled(GetSetupCostBox(Me), True)
        End If

        ' The button shows the active suffix if any of the three options is checked, and the
        ' inactive suffix only if none is.
        If IsCheckBoxChecked(GetDeficitCheck(Me)) Or
           IsCheckBoxChecked(GetOrderQuantityCheck(Me)) Or
           IsCheckBoxChecked(GetReorderPointCheck(Me)) Then
            SetButtonText(GetButton1Control(Me), ConcatStrings(LookupResource(5418), SharedState.ButtonSuffixActive))
        Else
            SetButtonText(GetButton1Control(Me), ConcatStrings(LookupResource(5418), SharedState.ButtonSuffixInactive))
        End If
    End Sub
#End Region

#Region "Eingabebereiche aktualisieren"
    ''' <summary>
    ''' Handles the deficit checkbox but branches on the order-quantity checkbox, as RefreshGridRows
    ''' does. Beyond that, the checked branch also relabels the menu item and the service-level
    ''' label, shows ValueOne as the service level, and sets ParseMode to 0.
    ''' </summary>
    Private Sub RefreshPanels(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeficitCheckBox.CheckedChanged
        BuildDensityChart()
        _flowState = -1

        If IsCheckBoxChecked(GetOrderQuantityCheck(Me)) Then
            SetRowCount(GetGridRows(GetList2(Me)), 1)
            SetControlVisible(GetOrderQuantityBox(Me), True)
            SetTextBoxReadOnly(GetOrderQuantityBox(Me), False)

            If Val(GetTextBoxText(GetHoldingCostBox(Me))) > 0.0 And
               Val(GetTextBoxText(GetSetupCostBox(Me))) > 0.0 And
               Val(GetTextBoxText(GetEvaluationRight(Me))) > 0.0 Then
                ValueThree = ParseSingle(GetTextBoxText(GetHoldingCostBox(Me)))
                ValueFour = ParseSingle(GetTextBoxText(GetSetupCostBox(Me)))
                ValueSeven = ParseSingle(GetTextBoxText(GetEvaluationRight(Me)))
                SetTextBoxText(GetOrderQuantityBox(Me), FormatValue(SquareRoot(2.0F * ValueSeven * ValueFour / ValueThree), LookupResource(5492)))
            Else
                SetTextBoxText(GetOrderQuantityBox(Me), IntToText(100))
            End If

            FocusControl(GetOrderQuantityBox(Me))
            SetRowCount(GetGridRows(GetList1(Me)), 1)
            SetControlEnabled(GetHoldingCostBox(Me), False)
            SetControlEnabled(GetSetupCostBox(Me), False)
            SetControlEnabled(GetEvaluationRight(Me), True)
            SetControlEnabled(GetServiceRight(Me), True)
            SetControlEnabled(GetEvaluationLeft(Me), True)
            SetToolStripItemText(GetMissingMenuItem(Me), ConcatStrings(LookupResource(5418), SharedState.MenuItemSuffix))
            SetLabelText(GetServiceLevelLabel(Me), ConcatStrings(LookupResource(279630), SharedState.ServiceLevelSuffix))
            SetTextBoxText(GetServiceLevelBox(Me), FormatValue(ValueOne, LookupResource(5492)))
            ParseMode = 0
            SetButtonText(GetButton1Control(Me), ConcatStrings(LookupResource(5418), SharedState.ButtonSuffixActive))
        Else
            SetTextBoxReadOnly(GetOrderQuantityBox(Me), True)
            SetControlEnabled(GetHoldingCostBox(Me), True)
            SetControlEnabled(GetSetupCostBox(Me), True)
        End If

        If IsCheckBoxChecked(GetDeficitCheck(Me)) Or
           IsCheckBoxChecked(GetOrderQuantityCheck(Me)) Or
           IsCheckBoxChecked(GetReorderPointCheck(Me)) Then
            SetButtonText(GetButton1Control(Me), ConcatStrings(LookupResource(5418), SharedState.ButtonSuffixActive))
        Else
            SetButtonText(GetButton1Control(Me), ConcatStrings(LookupResource(5418), SharedState.ButtonSuffixInactive))
        End If
    End Sub
#End Region

#Region "Nullstelle durch Bisektion suchen"
    ''' <summary>
    ''' Finds where ComputeOptionValue crosses zero by bisection, within a tolerance of 0.01 and at
    ''' most 100 halvings. It returns 0 when no sign change is found. The status argument is passed
    ''' ByVal, so setting it does not reach the caller.
    ''' </summary>
    Private Function SolveImpliedVolatility(ByVal low As Single, ByVal high As Single, ByVal status As Integer) As Single
        Dim result As Single
        Dim maxIterations As Integer
        Dim iteration As Integer
        Dim stepSize As Single
        Dim lowerValue As Single
        Dim tolerance As Single
        Dim upperValue As Single
        Dim midPoint As Single
        Dim root As Single

        tolerance = 0.01F
        maxIterations = 100

        ' When both ends give positive values, high is mirrored to -high once and both are
        ' evaluated again.
        For iteration = 1 To 2
            upperValue = ComputeOptionValue(high)
            lowerValue = ComputeOptionValue(low)
            If Not (lowerValue > 0.0F And upperValue > 0.0F) Then Exit For
            high = -high
        Next

        ' If both ends have the same sign, or either end is exactly zero, no bracket exists. The
        ' function then returns 0, since result still holds its default.
        If lowerValue * upperValue >= 0.0F Then
            status = 1
            Return result
        End If

        ' Puts root at the end with the negative value and makes stepSize the signed distance to
        ' the other end. Each halving then moves toward the crossing from the negative side.
        If lowerValue < 0.0F Then
            root = low
            stepSize = high - low
        Else
            root = high
            stepSize = low - high
        End If

        For iteration = 1 To maxIterations
            stepSize = CSng(stepSize * 0.5)
            midPoint = root + stepSize
            upperValue = ComputeOptionValue(midPoint)
            ' The midpoint replaces root only while the value is still zero or less, so root stays
            ' on the negative side.
            If upperValue <= 0.0 Then
                root = midPoint
            End If
            ' From a bracket of width 10, the step falls to 10/1024, about 0.0098, after 10
            ' halvings, so this exits on the 10th pass.
            If AbsoluteValue(stepSize) < tolerance Or upperValue = 0.0 Then
                result = root
                Return result
            End If
        Next

        Return result
    End Function
#End Region

#Region "Zielfunktion"
    Private Function ComputeOptionValue(ByVal value As Single) As Single
        ' ValueOne times _orderQuantity is the amount the loss-function term is compared against.
        Dim target As Single = ValueOne * _orderQuantity
        Dim result As Single
        Dim lossLow As Single = CSng(NormalLossFunction((value - _strike) / _cycleStock))
        Dim lossHigh As Single = CSng(NormalLossFunction((value + _orderQuantity - _strike) / _cycleStock))
        ' The two loss values are taken at value and at value plus _orderQuantity, each shifted by
        ' _strike and scaled by _cycleStock. Their difference is multiplied by _cycleStock again.
        ' With both scales positive, the result rises with value.
        result = target - (_cycleStock * lossLow - _cycleStock * lossHigh)
        Return result
    End Function
#End Region

#Region "Normalverteilung"
    ''' <summary>
    ''' Standard normal loss: density minus Z times the upper tail. At Z = 0 this is about 0.3989;
    ''' at Z = 1 it is about 0.2420 - 1 × 0.1587 = 0.0833.
    ''' </summary>
    Public Function NormalLossFunction(ByVal Z As Double) As Double
        Dim result As Double
        Dim tail As Double = 1.0 - DistrNormSubCDF(Z)
        result = N01Dichte(Z) - Z * tail
        Return result
    End Function

    ''' <summary>
    ''' Standard normal density with a literal pi. At x = 0 it gives 1/√(2π), about 0.39894.
    ''' </summary>
    Public Function N01Dichte(ByVal x As Double) As Double
        Dim result As Double
        Dim pi As Double = 3.14159265359
        Dim factor As Double = 1.0 / SquareRoot(2.0 * pi)
        Dim expPart As Double = ExponentialOf(-0.5 * x * x)
        result = factor * expPart
        Return result
    End Function

    ''' <summary>
    ''' Polynomial approximation of the standard normal CDF. At Z = 0, t = 1 and the coefficients
    ''' sum to about 1.2533, times 0.39894 gives 0.5, so the result is 0.5.
    ''' </summary>
    Public Function DistrNormSubCDF(ByVal Z As Double) As Double
        Dim result As Double
        Dim c1 As Double = 0.31938153
        Dim c2 As Double = -0.356563782
        Dim c3 As Double = 1.781477937
        Dim c4 As Double = -1.821255978
        Dim c5 As Double = 1.330274429
        Dim p As Double = 0.2316419
        Dim densityFactor As Double = 0.3989423
        Dim absZ As Double
        Dim t As Double
        Dim density As Double

        ' Beyond ±6 the result is clamped to exactly 1 or 0.
        If Z > 6.0 Then
            result = 1.0
        ElseIf Z < -6.0 Then
            result = 0.0
        Else
            absZ = AbsoluteValue(Z)
            ' t uses |Z|, so the polynomial always gives the upper-half value, and the density
            ' term is the same for Z and -Z.
            t = 1.0 / (1.0 + absZ * p)
            density = densityFactor * ExponentialOf(-Z * (Z / 2.0))
            result = ((((c5 * t + c4) * t + c3) * t + c2) * t + c1) * t
            result = 1.0 - density * result
            ' Reflects the result for negative Z by symmetry, so -1 gives 1 minus the value at +1.
            If Z < 0.0 Then
                result = 1.0 - result
            End If
        End If

        Return result
    End Function
#End Region

#Region "Spaltenbreiten setzen"
    ''' <summary>
    ''' On every resize, sets star widths on three columns of the lower grid when the reorder point
    ''' is shown, or one full-width column otherwise, and star widths on two columns of the other
    ''' grid.
    ''' </summary>
    Private Sub OnFormResize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Any exception from these grid calls is discarded; widths already set stay as they are.
        Try
            If IsCheckBoxChecked(GetReorderPointCheck(Me)) Then
                SetColumnStarWidth(GetColumnAt(GetGridCols(GetList2(Me)), 0), LookupResource(5354))
                SetColumnStarWidth(GetColumnAt(GetGridCols(GetList2(Me)), 1), LookupResource(5354))
                SetColumnStarWidth(GetColumnAt(GetGridCols(GetList2(Me)), 2), LookupResource(5354))
            Else
                SetColumnWidth(GetColumnAt(GetGridCols(GetList2(Me)), 0), GetFormClientSize(GetList2(Me)).Width)
            End If

            Dim list As Object = GetList1(Me)
            SetColumnStarWidth(GetColumnAt(GetGridCols(list), 0), LookupResource(5354))
            SetColumnStarWidth(GetColumnAt(GetGridCols(list), 1), LookupResource(5354))
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Eingabe prüfen"
    ''' <summary>
    ''' OrElse keeps ParseSingle from running on text that IsNumeric rejects.
    ''' </summary>
    Private Sub ClampRateToZero(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HoldTextBox.Leave
        ' A holding cost of zero or less, or an empty or non-numeric one, is written back as 0,
        ' which later makes the order quantity fall back to 100.
        If Not IsNumeric(GetTextBoxText(GetHoldingCostBox(Me))) OrElse ParseSingle(GetTextBoxText(GetHoldingCostBox(Me))) <= 0.0 Then
            WriteHelperSingle(GetHoldingCostBox(Me), 0.0F)
        End If
    End Sub

    Private Sub HandleGridMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub
#End Region

End Class
End Namespace
