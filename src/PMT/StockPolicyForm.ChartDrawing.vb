' Draws two charts for the stock policy form and filters numeric key input. BuildDensityChart
' reads a mean and a spread from two text boxes, plots the N01Dichte curve over mean ± 3 spreads,
' shades the part at or below zero and marks the mean. BuildComparisonChart plots
' NormalLossFunction, scaled by DH, over 100 unit steps and draws a guide line to _safetyStock.
' Each builder hides the other chart, so only one is shown at a time. BuildComparisonChart starts
' its x range from the ValueEight field, which BuildDensityChart writes, so it uses whatever value
' was stored last.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports C1.Win.Chart
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports System.Math
Imports C1.Win.C1Sizer
Imports C1.Chart

Namespace PMT
    Partial Public Class StockPolicyForm
        Inherits Form

        Private Sub BuildDensityChart()
            Dim PP, PG As Single
            Dim I, Z As Integer
            Dim Nn As Integer
            Dim Sshape, Shshape, Kreis As C1.Win.Chart.Series
            Dim Hdep() As Double
            Dim Hhoric() As Double
            Dim Hdeph() As Double
            Dim Hhorich() As Double
            Dim KR() As Double
            Dim KRH() As Double
            Dim AxisX, AxisY As Object

            SetControlVisible(GetFlexChart2(Me), False)
            SetControlVisible(GetFlexChart1(Me), True)

            ' Any exception silently ends the build. FlexChart1 stays visible with only the series
            ' added so far.
            Try
                Dim flvA As C1.Win.Chart.FlexChart = CType(GetFlexChart1(Me), C1.Win.Chart.FlexChart)

                ' Nn = 40 gives 41 sample points, indices 0 to Nn.
                Nn = 40
                ClearSeriesCollection(CType(GetFlexChart1(Me), C1.Win.Chart.FlexChart).Series)
                Sshape = New C1.Win.Chart.Series()

                ReDim Hdep(Nn)
                ReDim Hhoric(Nn)
                ReDim Hdeph(Nn)
                ReDim Hhorich(Nn)

                ValueSeven = ParseSingle(GetTextBoxText(GetEvaluationRight(Me)))
                ValueEight = ParseSingle(GetTextBoxText(GetServiceRight(Me)))

                For I = 0 To Nn
                    ' When ValueEight is nonzero it cancels, leaving PP = -3 + I*0.15. I = 0 gives
                    ' -3, I = 20 gives 0 and I = 40 gives 3.
                    PP = CSng((-3 * ValueEight + ParseSingle(IntToText(I)) * 0.5 * 6 * ValueEight / (Nn / 2)) / ValueEight)
                    PG = CSng(N01Dichte(GetHelperDoubleFromObject(SingleToText(PP))))
                    Hdep(I) = ValueSeven + PP * ValueEight
                    Hhoric(I) = PG
                    ' Z ends as the last index whose x is at or below zero. With mean 10 and
                    ' spread 5, I = 6 gives x = -0.5 and I = 7 gives x = 0.25, so Z = 6.
                    If Hdep(I) <= 0 Then
                        Hhorich(I) = PG
                        Hdeph(I) = ValueSeven + PP * ValueEight
                        Z = I
                    End If
                Next I

                ' Adds one closing point at x = 0 so the shaded area ends on the axis. If no
                ' sample is at or below zero, Z stays 0 and the area spans index 0 (left at 0,0)
                ' and index 1.
                Z = Z + 1
                PP = ValueSeven / ValueEight
                PG = CSng(N01Dichte(GetHelperDoubleFromObject(SingleToText(PP))))
                Hdeph(Z) = 0
                Hhorich(Z) = PG

                Sshape.ChartType = C1.Chart.ChartType.Scatter
                SetSeriesData(Sshape, Hdep, New Double()() {Hhoric})
                SetChartStyleStrokeWidth(GetSeriesStyle(Sshape), 3)
                flvA.Series.Add(Sshape)

                ' Trims the shaded arrays to the Z + 1 points filled, so unused trailing zeros are
                ' not plotted.
                ReDim Preserve Hdeph(Z)
                ReDim Preserve Hhorich(Z)

                Shshape = New C1.Win.Chart.Series()
                Shshape.ChartType = C1.Chart.ChartType.Area
                SetSeriesData(Shshape, Hdeph, New Double()() {Hhorich})
                SetChartFillColor(GetSeriesStyle(Shshape), GetIndianRedColor())
                flvA.Series.Add(Shshape)

                SetChartTitleContent(GetFlexChartHeader(flvA), Localization.SharedState.DensityTitle)
                SetContextMenuStrip(flvA, GetContextMenuStrip2(Me))
                SetControlMargin(flvA, New System.Windows.Forms.Padding(50))

                AxisX = GetChartAxisX(flvA)
                SetAxisTitle(AxisX, LookupResource(10474))
                SetAxisFormat(AxisX, LookupResource(5492))
                ' The x axis spans exactly the sampled range, with one major tick per spread.
                SetAxisMinimum(AxisX, ValueSeven - 3 * ValueEight)
                SetAxisMaximum(AxisX, ValueSeven + 3 * ValueEight)
                SetAxisMajorUnit(AxisX, ValueEight)
                SetAxisMajorGrid(AxisX, False)

                AxisY = GetChartAxisY(flvA)
                SetAxisTitle(AxisY, LookupResource(281236))
                SetAxisFormat(AxisY, LookupResource(5492))
                SetAxisLabelAlignment(AxisY, C1.Chart.AxisLabelAlignment.Center)
                SetAxisLine(AxisY, True)
                SetAxisMajorTickMarks(AxisY, C1.Chart.TickMark.Outside)

                Kreis = New C1.Win.Chart.Series()
                Kreis.ChartType = C1.Chart.ChartType.LineSymbols
                SetSeriesSymbolSize(Kreis, 3)
                SetChartStyleStrokeColor(GetSeriesStyle(Kreis), GetLightGrayColor())

                ' Marker drawn from the curve height at z = 0 down to the baseline at the mean.
                ReDim KR(2)
                ReDim KRH(2)
                KR(0) = ValueSeven
                KRH(0) = N01Dichte(GetHelperDoubleFromObject(IntToText(0)))
                KR(1) = ValueSeven
                KRH(1) = 0

                SetSeriesBindingX(Kreis, LookupResource(57636))
                SetSeriesBinding(Kreis, LookupResource(41054))
                SetSeriesData(Kreis, KR, New Double()() {KRH})

                flvA.Series.Add(Kreis)

                EndChartUpdate(flvA)

            Catch E As Exception
            End Try

        End Sub

        ''' <summary>
        ''' Builds the loss curve on FlexChart2. Unlike BuildDensityChart, it has no exception
        ''' handler.
        ''' </summary>
        Private Sub BuildComparisonChart()

            Dim I As Integer
            Dim PP, PG As Single
            Dim X, Y, DS, DH As Single
            Dim Z As Integer
            Dim XX() As Single
            Dim KR() As Single
            Dim Xmin As Object
            Dim Shshape As C1.Win.Chart.Series
            Dim Hhorich() As Double
            Dim Hhoric() As Double
            Dim Flex As C1.Win.Chart.FlexChart
            Dim KreisElli As C1.Win.Chart.Series
            Dim Hkreis() As Double
            Dim Tkreis() As Double
            Dim AxisX, AxisY As Object

            SetControlVisible(GetFlexChart1(Me), False)
            SetControlVisible(GetFlexChart2(Me), True)

            ' DS multiplies the two evaluation inputs. DH is the service input times the square
            ' root of the left evaluation input.
            DS = ParseSingle(GetTextBoxText(GetEvaluationRight(Me))) * ParseSingle(GetTextBoxText(GetEvaluationLeft(Me)))
            DH = CSng(SquareRoot(ParseSingle(GetTextBoxText(GetServiceRight(Me))) ^ 2 * ParseSingle(GetTextBoxText(GetEvaluationLeft(Me)))))

            ' When the deficit box is checked, both text-box values are replaced by _defaultGap
            ' and the square root of _chartWidth.
            If IsCheckBoxChecked(GetDeficitCheck(Me)) Then
                DS = _defaultGap
                DH = CSng(_chartWidth ^ 0.5)
            End If

            Z = 100
            ReDim XX(100)
            ReDim KR(100)

            ' This title goes to FlexChart1's header, which is hidden here. FlexChart2's own
            ' header is cleared further down.
            SetChartTitleContent(GetFlexChartHeader(GetFlexChart1(Me)), Localization.SharedState.ComparisonTitle)

            ' ValueEight is a form field, so the curve starts one stored spread below
            ' _safetyStock.
            Xmin = _safetyStock - ValueEight
            PP = 1

            ' X runs from Xmin + 1 to Xmin + 100 in unit steps, and the loss is converted back to
            ' units by DH. With Xmin = 20, DS = 50 and DH = 10, I = 30 gives X = 50, Y = 0 and KR
            ' = NormalLossFunction(0) * 10.
            For I = 1 To Z
                X = CSng(Xmin + I * PP)
                Y = (X - DS) / DH
                PG = CSng(NormalLossFunction(Y))
                XX(I) = X
                KR(I) = PG * DH
            Next I

            SetAxisTitle(GetChartAxisX(GetFlexChart2(Me)), Localization.SharedState.StockAxisTitle)
            SetAxisTitle(GetChartAxisY(GetFlexChart2(Me)), LookupResource(42502) & Localization.SharedState.LossAxisLabel & LookupResource(59340))

            Flex = CType(GetFlexChart2(Me), C1.Win.Chart.FlexChart)
            BeginChartUpdate(Flex)
            ClearSeriesCollection(Flex.Series)

            Shshape = New C1.Win.Chart.Series()
            ReDim Hhoric(Z - 1)
            ReDim Hhorich(Z - 1)

            ' Shifts the 1-based sample arrays into the 0-based Double arrays that SetSeriesData
            ' takes.
            For I = 1 To Z
                Hhoric(I - 1) = XX(I)
                Hhorich(I - 1) = KR(I)
            Next I

            Shshape.ChartType = C1.Chart.ChartType.Scatter
            SetSeriesData(Shshape, Hhoric, New Double()() {Hhorich})
            SetChartStyleStrokeColor(GetSeriesStyle(Shshape), GetSteelBlueColor())
            SetChartStyleStrokeWidth(GetSeriesStyle(Shshape), 3)
            SetChartFillColor(GetSeriesStyle(Shshape), GetSteelBlueColor())

            Flex.Series.Add(Shshape)

            SetChartTitleContent(GetFlexChartHeader(Flex), "")
            SetControlMargin(Flex, New System.Windows.Forms.Padding(50))

            AxisX = GetChartAxisX(Flex)
            SetAxisFormat(AxisX, LookupResource(5492))
            SetAxisLine(AxisX, True)
            SetAxisMajorGrid(AxisX, False)
            SetAxisMajorTickMarks(AxisX, C1.Chart.TickMark.Outside)
            SetAxisMinimum(AxisX, CDbl(Xmin))
            ' XX(Z - 1) is XX(99) = Xmin + 99.
            SetAxisMaximum(AxisX, XX(Z - 1))

            AxisY = GetChartAxisY(Flex)
            SetAxisFormat(AxisY, LookupResource(5492))
            SetAxisLine(AxisY, True)
            SetAxisLabelAlignment(AxisY, C1.Chart.AxisLabelAlignment.Center)
            SetAxisMajorGrid(AxisY, False)
            SetAxisMajorTickMarks(AxisY, C1.Chart.TickMark.Outside)

            KreisElli = New C1.Win.Chart.Series()
            SetSeriesBindingX(KreisElli, LookupResource(57636))
            SetSeriesBinding(KreisElli, LookupResource(41054))

            ' Three-point path: horizontal at _startDensity from Xmin to _safetyStock, then down
            ' to zero.
            Z = 3
            ReDim Hkreis(Z - 1)
            ReDim Tkreis(Z - 1)
            Hkreis(0) = CDbl(Xmin)
            Tkreis(0) = _startDensity
            Hkreis(1) = _safetyStock
            Tkreis(1) = _startDensity
            Hkreis(2) = _safetyStock
            Tkreis(2) = 0

            SetSeriesData(KreisElli, Hkreis, New Double()() {Tkreis})
            KreisElli.ChartType = C1.Chart.ChartType.LineSymbols
            ' Symbol size 0 leaves only the connecting lines visible.
            SetSeriesSymbolSize(KreisElli, 0)

            Flex.Series.Add(KreisElli)

            EndChartUpdate(Flex)
        End Sub

        ''' <summary>
        ''' KeyPress filter that allows digits, control keys and a single separator character.
        ''' </summary>
        Public Sub Numein(sender As Object, e As KeyPressEventArgs)
            Dim i As Object
            Dim isSeparator As Object
            Dim text As Object
            Dim position As Object
            Dim args() As Object
            Dim copyBack() As Boolean

            ' Clears any earlier message first, so an accepted key removes it.
            SetControlError(GetErrorProvider(Me), CType(sender, Control), "")

            i = IsDigitChar(GetKeyPressChar(e)) Or IsControlChar(GetKeyPressChar(e))
            ' The separator is whatever Geometry.UiDefaults.DefaultValue currently holds.
            isSeparator = (CharToString(GetKeyPressChar(e)) = Geometry.UiDefaults.DefaultValue)
            text = InvokeLateGet(sender, Nothing, LookupResource(2510), New Object() {}, Nothing, Nothing, Nothing)
            args = New Object() {Geometry.UiDefaults.DefaultValue}
            copyBack = New Boolean() {True}
            ' The member names are resolved at run time from resources. copyBack lets the
            ' late-bound call write its argument back, and that value is stored in DefaultValue.
            position = InvokeLateGet(text, Nothing, LookupResource(2522), args, Nothing, Nothing, copyBack)
            If copyBack(0) Then
                Geometry.UiDefaults.DefaultValue = CStr(args(0))
            End If

            ' The separator is accepted only when the lookup returned -1. Any other key is marked
            ' handled, so it never reaches the control, and the error text is shown.
            If Not (i Or (isSeparator And position = -1)) Then
                SetControlError(GetErrorProvider(Me), CType(sender, Control), Localization.SharedState.OkOnly2)
                SetKeyPressHandled(e, True)
            End If
        End Sub

    End Class
End Namespace
