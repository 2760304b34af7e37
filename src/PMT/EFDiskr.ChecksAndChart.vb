' Runs the form's two-step cycle of checking inputs and then calculating, with Button1's caption
' acting as the state: the LookupResource(5418) prefix plus one of two key suffixes shows whether
' the inputs still need checking or are ready to calculate. RefreshGrid keeps the period count in
' ML between 1 and 10 and blanks the grid rows past it. Each fgProb edit re-totals the
' probabilities and sends the caption back to the checking state. ValidateInputs moves the caption
' forward only when the checks pass, and the next click runs CalculateShortages and charts
' OrderQuantities against StockLevels in one of two layouts.
Namespace PMT
    Partial Public Class EFDiskr
        Inherits System.Windows.Forms.Form

        Dim dataFirstMember() As Single

        Private Sub OnCalculateClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
            Dim i As Integer
            Dim sCaption As String
            Dim myChart As C1.Win.Chart.FlexChart
            Dim mySeries As C1.Win.Chart.Series
            Dim orderValues(), stockValues(), orderValues2() As Double
            Dim s As C1.Win.Chart.Series
            Dim ax1, ax2 As C1.Win.Chart.Axis

            ' The list is cut back to one row on every click, so it is also emptied when the click
            ' only checks the inputs.
            List1.Rows.Count = 1
            sCaption = Button1.Text

            ' A click in the checking state only validates, so calculating takes a second click
            ' after ValidateInputs has switched the caption.
            If sCaption = LookupResource(5418) & Resources2.Keys2.Od4BIn2wbrL Then
                ValidateInputs()
                Exit Sub
            End If

            If sCaption <> LookupResource(5418) & Resources2.Keys2.CIFBuyNGQZZ Then
                Exit Sub
            End If

            CalculateShortages()

            ' With one period or fewer no chart is built.
            If PeriodCount <= 1 Then
                Exit Sub
            End If

            myChart = FlexChart1
            FlexChart1.Series.Clear()
            mySeries = New C1.Win.Chart.Series()
            myChart.ContextMenuStrip = ContextMenuStrip2
            myChart.Margin = New Padding(50, 50, 200, 50)

            ' ReDim takes an inclusive upper bound, so each array has _maxIndex + 1 slots,
            ' matching the loop from 0 to _maxIndex.
            ReDim orderValues(_maxIndex)
            ReDim stockValues(_maxIndex)
            ReDim orderValues2(_maxIndex)

            For i = 0 To _maxIndex
                orderValues(i) = OrderQuantities(i)
                stockValues(i) = StockLevels(i)
                orderValues2(i) = OrderQuantities(i)
            Next

            ' The checked menu item picks the layout: a column chart with order quantities on X
            ' and stock levels on Y, or a step-area chart with the axes swapped, and the labels,
            ' axis titles and formats follow that choice.
            If BestellpunktSMenuItem.Checked Then
                myChart.DataLabel.Content = LookupResource(1396)
                myChart.DataLabel.Position = C1.Chart.LabelPosition.Top
                myChart.DataLabel.ConnectingLine = False
                myChart.DataLabel.Style.StrokeColor = Color.Black
                myChart.DataLabel.Offset = 0
            Else
                myChart.DataLabel.Content = Resources2.Keys2.M3WBuRCrymX & LookupResource(56262)
                myChart.DataLabel.Position = C1.Chart.LabelPosition.Right
                myChart.DataLabel.ConnectingLine = False
                myChart.DataLabel.Style.StrokeColor = Color.Black
                myChart.DataLabel.Style.StrokeWidth = 3
                myChart.DataLabel.Offset = 10
            End If

            s = mySeries

            If BestellpunktSMenuItem.Checked Then
                s.SetData(orderValues, stockValues)
                s.ChartType = C1.Chart.ChartType.Column
            Else
                s.SetData(stockValues, orderValues2)
                s.ChartType = C1.Chart.ChartType.StepArea
                s.Style.StrokeWidth = 6
                s.Style.StrokeColor = Color.LightSkyBlue
            End If
            s.Style.FillColor = Color.LightSkyBlue
            s = Nothing

            myChart.Series.Add(mySeries)

            ax1 = myChart.AxisX
            If BestellpunktSMenuItem.Checked Then
                ax1.Title = Resources2.Keys2.m6SBuoMQkI2 & LookupResource(56304)
                ax1.Format = LookupResource(2254)
                ' The X axis starts half a unit below the first order quantity so the first column
                ' is not cut off at the chart edge.
                ax1.Min = OrderQuantities(0) - 0.5
            Else
                ax1.Title = Resources2.Keys2.M3WBuRCrymX & LookupResource(56312)
                ax1.Format = LookupResource(5492)
                ax1.Min = 0
            End If
            ax1.TitleStyle.Font = New Font("Arial", 12, FontStyle.Regular)
            ax1.MajorGrid = False
            ax1 = Nothing

            ax2 = myChart.AxisY
            If BestellpunktSMenuItem.Checked Then
                ax2.Title = Resources2.Keys2.M3WBuRCrymX & LookupResource(56312)
                ax2.Format = LookupResource(5492)
            Else
                ax2.Title = Resources2.Keys2.m6SBuoMQkI2 & LookupResource(56304)
                ax2.Format = LookupResource(2254)
                ax2.MinorTickMarks = C1.Chart.TickMark.Outside
            End If
            ax2.MajorGrid = False
            ax2.MajorTickMarks = C1.Chart.TickMark.Outside
            ax2.LabelAlignment = C1.Chart.AxisLabelAlignment.Center
            ax2.TitleStyle.Font = New Font("Arial", 12, FontStyle.Regular)
            ax2 = Nothing

            myChart = Nothing

        End Sub
        Public Sub ValidateInputs()
            Dim lSumme As Single
            Dim lFehler As Single
            Dim i As Integer

            ' The loop reads only rows 1 to PeriodCount, using column 0 for demand and column 1
            ' for probability, and row 0 is skipped.
            PeriodCount = CInt(ML.Text)
            lSumme = 0

            For i = 1 To PeriodCount
                Demands(i) = CSng(CStr(fgProb(i, 0)))
                PLi(i) = CSng(CStr(fgProb(i, 1)))
                lSumme += PLi(i)
            Next

            ' The first and last demand are kept, and they are only the smallest and largest when
            ' the ascending check below passes.
            DemandDeviation = Demands(1)
            MeanDemand = Demands(PeriodCount)

            lFehler = 0
            ' Equal neighbours are allowed, and only a strict drop such as 5 followed by 3 raises
            ' the flag.
            For i = 2 To PeriodCount
                If Demands(i) < Demands(i - 1) Then
                    lFehler = 1
                End If
            Next

            ' The sum is formatted with a resource pattern and cut to five characters before the
            ' exact comparison with 1.0, so digits past that point cannot fail the check.
            lSumme = CSng(Strings.Left(Format(lSumme, LookupResource(6982)), 5))

            ' A correct sum with falling demands still shows an error, returns the caption to the
            ' checking state and sets _selectedIndex to -1. Only when both checks pass is
            ' _selectedIndex set to 0.
            If lSumme = 1.0 Then
                Button1.Text = LookupResource(5418) & Resources2.Keys2.CIFBuyNGQZZ
                If lFehler = 1 Then
                    MsgBox(Resources2.Keys2.glQBIHpHlip, MsgBoxStyle.Critical, Me.Text)
                    Button1.Text = LookupResource(5418) & Resources2.Keys2.Od4BIn2wbrL
                    _selectedIndex = -1
                    Exit Sub
                End If
                Button1.Text = LookupResource(5418) & Resources2.Keys2.CIFBuyNGQZZ
                _selectedIndex = 0
            Else
                MsgBox(Resources2.Keys2.PCIBI7GrHUq, MsgBoxStyle.Critical, Me.Text)
                _selectedIndex = -1
                Button1.Text = LookupResource(5418) & Resources2.Keys2.Od4BIn2wbrL
            End If

        End Sub
        Public Sub Summeausgeben()
            Dim i As Integer
            Dim lWert As Single

            For i = 1 To PeriodCount
                ' lWert starts at VB's default of 0, and the total covers only rows 1 to
                ' PeriodCount.
                lWert += CSng(CStr(fgProb(i, 1)))
            Next

            txtSumD.Text = Format(lWert, LookupResource(31726))
        End Sub

        Private Sub OnProbGridAfterEdit(ByVal sender As Object, ByVal c As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgProb.AfterEdit
            Summeausgeben()
            ' Any edit sends the caption back to the checking state, so changed data must be
            ' validated again before a calculation.
            Button1.Text = LookupResource(5418) & Resources2.Keys2.Od4BIn2wbrL
        End Sub
        Private Sub RefreshGrid(ByVal sender As Object, ByVal e As System.EventArgs) Handles ML.Leave
            Dim nMax As Integer
            Dim cells As C1.Win.C1FlexGrid.CellRange

            nMax = 10
            ' Non-numeric text counts as 0 and is refused below.
            PeriodCount = If(IsNumeric(ML.Text), CInt(ML.Text), 0)

            ' An out-of-range count is put back to 1 or 10 and the grid is left as it was until
            ' the field is left again.
            If PeriodCount <= 0 Then
                MsgBox(Resources2.Keys2.l2FBIRnu5Bu & LookupResource(41212), MsgBoxStyle.Critical, Me.Text)
                PeriodCount = 1
                ML.Text = CStr(1)
                ML.Focus()
                Exit Sub
            End If

            If PeriodCount > nMax Then
                MsgBox(Resources2.Keys2.MdNBIUgkfEB & LookupResource(19244) & Format(nMax, LookupResource(2254)), MsgBoxStyle.Critical, Me.Text)
                PeriodCount = nMax
                ML.Text = CStr(nMax)
                ML.Focus()
                Exit Sub
            End If

            ' With one period, that period gets probability 1 so the sum check can pass.
            If PeriodCount = 1 Then
                fgProb(1, 1) = Format(1.0, LookupResource(5492))
            End If

            ' This selects every row after the last used one, columns 0 and 1, and clears their
            ' content. For example, with PeriodCount 3 it clears rows 4 through the last row.
            fgProb.Select(PeriodCount + 1, 0, fgProb.Rows.Count - 1, 1, False)

            cells = fgProb.Selection
            cells.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

            _selectedIndex = -1

        End Sub

    End Class
End Namespace
