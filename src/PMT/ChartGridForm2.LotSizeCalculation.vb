' Works through a lot-size cost calculation in a form's click handler and charts the result. It
' reads Periods, Rate, the lot size into Payment and Balance from text boxes, and stops if Rate is
' not below Periods or Payment is not positive. Each intermediate formula is appended as text to
' the list grid. If the entered lot size makes the cost denominator non-positive, the break-even
' size is shown, written back to the box and used instead. It then computes an optimum lot size
' and its unit cost, and plots unit cost over 51 lot sizes as a scatter series on the FlexChart.
Imports C1.Win.Chart

Namespace PMT
    Partial Public Class ChartGridForm2
        Inherits System.Windows.Forms.Form

        Private Sub HandleCalculate(sender As Object, e As EventArgs) Handles Button1.Click
            Dim line As String = ""

            ' Periods and Rate come first because the guard below compares them before the other
            ' two boxes are even read.
            Periods = ComputeSingleValue(GetTextBoxText(GetQuantityBox(Me)))
            Rate = ComputeSingleValue(GetTextBoxText(GetBedarf(Me)))
            ' Requiring Rate below Periods keeps 1 - Rate/Periods positive for positive Periods,
            ' and every later cost and break-even formula divides by that term.
            If Rate >= Periods Then
                MsgBox(LookupObject(124382), MsgBoxStyle.OkOnly, LookupObject(124486))
                Exit Sub
            End If

            Payment = ComputeSingleValue(GetTextBoxText(GetLosgroesseBox(Me)))
            Balance = ComputeSingleValue(GetTextBoxText(GetRuestzeitBox(Me)))
            If Payment <= 0 Then Exit Sub

            ' The grid is cut back to one row so each click starts a fresh list instead of
            ' appending to the last run's lines.
            SetRowCollectionCount(GetFlexGridRows(GetList2(Me)), 1)
            line = LookupObject(124548)
            AddGridItem(GetList2(Me), line)

            Numerator = Rate / Payment
            line = FormatValue(Rate, LookupObject(31726)) & LookupObject(7656) & FormatValue(Payment, LookupObject(6572)) & LookupObject(44742) & FormatValue(Rate / Payment, LookupObject(31726))
            AddGridItem(GetList2(Me), line)

            line = LookupObject(124616)
            AddGridItem(GetList2(Me), line)

            ' Balance plus Payment/Periods is the common term of the later formulas, and
            ' Denominator is its reciprocal.
            Dim costSum As Single = Balance + Payment / Periods
            line = FormatValue(Balance, LookupObject(31726)) & LookupObject(50796) & FormatValue(Payment, LookupObject(31726)) & LookupObject(7656) & FormatValue(Periods, LookupObject(6572)) & LookupObject(44742) & FormatValue(costSum, LookupObject(31726))
            AddGridItem(GetList2(Me), line)

            line = LookupObject(124696)
            AddGridItem(GetList2(Me), line)

            Denominator = 1.0 / (Balance + Payment / Periods)
            line = LookupObject(124772) & FormatValue(Balance, LookupObject(31726)) & LookupObject(50796) & FormatValue(Payment, LookupObject(31726)) & LookupObject(7656) & FormatValue(Periods, LookupObject(6572)) & LookupObject(5690) & FormatValue(Denominator, LookupObject(31726))
            AddGridItem(GetList2(Me), line)

            ' Ratio equals Rate*Balance/Payment + Rate/Periods, so Ratio >= 1 means the unit-cost
            ' denominator would be zero or negative. Example: Periods=10, Rate=2, Balance=1,
            ' Payment=5 gives 0.4 / (1/1.5) = 0.6, which passes.
            Ratio = Numerator / Denominator
            line = LookupObject(124782)
            AddGridItem(GetList2(Me), line)

            line = FormatValue(Numerator, LookupObject(31726)) & LookupObject(7656) & FormatValue(Denominator, LookupObject(31726)) & LookupObject(44742) & FormatValue(Ratio, LookupObject(31726))
            AddGridItem(GetList2(Me), line)

            ' With Payment=2 in the same example, Ratio is 1.2. The break-even size 2*1/(1-0.2) =
            ' 2.5 is reported and written into the lot-size box.
            If Ratio >= 1 Then
                line = (LookupObject(124826) & FormatValue(Ratio, LookupObject(31726)) & LookupObject(7844)) + AppResources.FontDefaults.MessageSeparator
                line = line & LookupObject(124886) & FormatValue(Rate * Balance / (1.0 - Rate / Periods), LookupObject(5492)) & LookupObject(124946)
                MsgBox(line, MsgBoxStyle.OkOnly, LookupObject(124486))

                line = LookupObject(124962)
                AddGridItem(GetList2(Me), line)

                line = LookupObject(125002) & FormatValue(Rate * Balance / (1.0 - Rate / Periods), LookupObject(5492))
                AddGridItem(GetList2(Me), line)

                SetTextBoxText(GetLosgroesseBox(Me), FormatValue(Rate * Balance / (1.0 - Rate / Periods), LookupObject(5492)))
                ' The added 0.001 keeps Payment just above break-even, so the unit-cost
                ' denominator is a small positive number rather than zero: 1 - 0.2 - 2/2.501 ≈
                ' 0.0003.
                Payment = Rate * Balance / (1.0 - Rate / Periods) + 0.001
            End If

            line = LookupObject(125028) & FormatValue(Payment, LookupObject(31726)) & LookupObject(2656)
            AddGridItem(GetList2(Me), line)

            ' Unit cost is the shared term divided by 1 - Rate/Periods - Rate*Balance/Payment.
            ' With Payment=5 this is 1.5 / 0.4 = 3.75.
            Dim unitCost As Single = (Balance + Payment / Periods) / (1 - Rate / Periods - Rate * Balance / Payment)
            line = LookupObject(54468) & FormatValue(Balance, LookupObject(31726)) & LookupObject(50796) & FormatValue(Payment, LookupObject(31726)) & LookupObject(7656) & FormatValue(Periods, LookupObject(6572)) & LookupObject(125074) & FormatValue(Rate, LookupObject(31726)) & LookupObject(7656) & FormatValue(Periods, LookupObject(31726)) & LookupObject(2414) & FormatValue(Rate, LookupObject(31726)) & LookupObject(5354) & FormatValue(Balance, LookupObject(31726)) & LookupObject(7656) & FormatValue(Payment, LookupObject(31726)) & LookupObject(5690) & FormatValue(unitCost, LookupObject(31726))
            AddGridItem(GetList2(Me), line)

            Dim utilisation As Single = Rate / Periods
            ' With utilisation 0.2, Rate=2 and Balance=1, the optimum is (0.2+0.447)/(0.2*0.8)*2 ≈
            ' 8.09, whose unit cost is about 1.809/0.553 ≈ 3.27.
            Dim optimum As Single = (utilisation + Math.Sqrt(utilisation)) / (utilisation * (1 - utilisation)) * Rate * Balance
            line = LookupObject(125092) & FormatValue(optimum, LookupObject(31726))
            AddGridItem(GetList2(Me), line)

            line = LookupObject(125028) & FormatValue(optimum, LookupObject(31726)) & LookupObject(2656)
            AddGridItem(GetList2(Me), line)

            unitCost = (Balance + optimum / Periods) / (1 - Rate / Periods - Rate * Balance / optimum)
            line = LookupObject(54468) & FormatValue(Balance, LookupObject(31726)) & LookupObject(50796) & FormatValue(optimum, LookupObject(31726)) & LookupObject(7656) & FormatValue(Periods, LookupObject(6572)) & LookupObject(125074) & FormatValue(Rate, LookupObject(31726)) & LookupObject(7656) & FormatValue(Periods, LookupObject(31726)) & LookupObject(2414) & FormatValue(Rate, LookupObject(31726)) & LookupObject(5354) & FormatValue(Balance, LookupObject(31726)) & LookupObject(7656) & FormatValue(optimum, LookupObject(31726)) & LookupObject(5690) & FormatValue(unitCost, LookupObject(31726))
            AddGridItem(GetList2(Me), line)

            Dim steps As Long = 50
            ' The sweep starts 10% above the break-even size, so every plotted Payment keeps the
            ' cost denominator positive. In the example it runs from 2.75 toward 3*8.09 ≈ 24.27.
            Amount = Rate * Balance / (1 - Rate / Periods)
            Amount = Amount * 1.1
            Threshold = optimum * 3
            Dim increment As Single = (Threshold - Amount) / steps
            ' Payment is raised before each point is computed, so the first x value is Amount +
            ' increment. The 51st point is one increment past Threshold.
            Payment = Amount

            With CType(GetFlexChart(Me), FlexChart)
                .Series.Clear()
                Dim series As New Series()

                ' Bounds of steps give 51 elements each, indices 0 to 50, matching both loops.
                Dim xValues(steps) As Double
                Dim yValues(steps) As Double

                Dim index As Integer
                For index = 0 To steps
                    Payment = Payment + increment
                    Dim cost As Single = (Balance + Payment / Periods) / (1 - Rate / Periods - Rate * Balance / Payment)
                    xValues(index) = Payment
                    yValues(index) = cost
                Next

                ' The smallest plotted cost is searched for here so the Y axis can start just
                ' below it rather than at zero.
                Dim minimum As Double = 999999999.0
                For index = 0 To steps
                    If yValues(index) < minimum Then
                        minimum = yValues(index)
                    End If
                Next

                With series
                    .ChartType = C1.Chart.ChartType.Scatter
                    ' One y array goes with the x array, so the chart has a single scatter series.
                    SetSeriesData(series, xValues, New Double()() {yValues})
                    .Style.StrokeColor = Color.Black
                    .Style.StrokeWidth = 3
                End With
                .Series.Add(series)

                ' The series is added before this block, so it stays on the chart even if the
                ' header or axis setup throws. Any exception here is caught and ignored.
                Try
                    .Header.Content = ResourceKeys.CellText.YAxisCaption & LookupObject(125160) & ResourceKeys.CellText.XAxisCaption
                    .ContextMenuStrip = GetContextMenu(Me)
                    .Margin = New Padding(50)

                    With .AxisX
                        .AxisLine = True
                        .TitleStyle.Font = New Font(CStr(LookupObject(2466)), 12, FontStyle.Regular)
                        .MajorGrid = True
                        .Title = ResourceKeys.CellText.XAxisCaption
                    End With

                    With .AxisY
                        ' Starting the axis at 90% of the smallest cost leaves a margin under the
                        ' curve's lowest point.
                        .Min = minimum * 0.9
                        .AxisLine = True
                        .TitleStyle.Font = New Font(CStr(LookupObject(2466)), 12, FontStyle.Regular)
                        .MajorGrid = True
                        .Title = ResourceKeys.CellText.YAxisCaption
                    End With
                Catch ex As Exception
                End Try
            End With
        End Sub

    End Class
End Namespace
