' Computes a production lot size from four text boxes, lists it with its cost, stock and cycle
' figures in LotGrid, and plots total, setup and holding cost against quantity in FlexChart1.
' RunCalculation, run by Button1, writes the form fields _lotSize, _maxValue, _demandRate,
' _baseValue and _periodCount, then calls bestandbild, so those fields hold this run's values
' before it starts.
Imports C1.Win.Chart
Imports C1.Chart
Imports Localization

Namespace PMT
Partial Public Class ChartReportForm2
    Inherits System.Windows.Forms.Form

    Private _lotSize As Single

    Private Sub RunCalculation(sender As Object, e As EventArgs) Handles Button1.Click

        Dim line As String
        Dim setupCost, holdingCost, totalCost, classicLotSize, startQuantity, stepSize, quantity As Single
        Dim chart As C1.Win.Chart.FlexChart
        Dim totalSeries, setupSeries, holdingSeries As C1.Win.Chart.Series
        Dim xValues(), totalCosts(), setupCosts(), holdingCosts() As Double
        Dim minCost As Double
        Dim minIndex As Integer

        line = ""
        _divisor = CSng(Me.PValue.Text)
        _holdingCostRate = CSng(Me.Bedarf.Text)
        ' _divisor must exceed _holdingCostRate: at equality the lot size formula below divides by
        ' zero, and above it takes the square root of a negative number.
        If _holdingCostRate >= _divisor Then
            MsgBox(SharedState.ErrorText & "", MsgBoxStyle.OkOnly, Me.Text)
            Me.Bedarf.Focus()
            Exit Sub
        End If

        setupCost = CSng(Me.TxtC3.Text)
        holdingCost = CSng(Me.TxtC1.Text)
        ' Classic square-root lot size times sqrt(_divisor / (_divisor - _holdingCostRate)).
        ' Example: setupCost 100, _holdingCostRate 1000, holdingCost 2 and _divisor 5000 give
        ' sqrt(100000) = 316.23 times sqrt(1.25) = 1.118, so 353.55.
        _lotSize = CSng(Math.Sqrt(2 * setupCost * _holdingCostRate / holdingCost) * Math.Sqrt(_divisor / (_divisor - _holdingCostRate)))
        ' The stock chart (bestandbild) draws the cumulative production up to the lot size.
        _maxValue = _lotSize

        ' Drops the rows of an earlier run and leaves only the first row.
        Me.LotGrid.Rows.Count = 1
        line = "" & Me.TxtC3.Text & "" & Me.Bedarf.Text & "" & Me.TxtC1.Text & "" & Me.PValue.Text & "" & Me.PValue.Text & "" & Me.Bedarf.Text & "" & Format(_lotSize, "") & ""
        Me.LotGrid.AddItem(line)

        ' Holding part plus setup part; at this lot size the two are equal, 282.84 each in the
        ' example, so the total is 565.69.
        totalCost = holdingCost * _lotSize * (_divisor - _holdingCostRate) / (2 * _divisor) + setupCost * _holdingCostRate / _lotSize
        line = SharedState.Caption2 & "" & Format(totalCost, "")
        Me.LotGrid.AddItem(line)

        ' Peak stock is the lot less what is used while it is made: 353.55 × 0.8 = 282.84 in the
        ' example.
        _demandRate = _lotSize * (_divisor - _holdingCostRate) / _divisor
        line = SharedState.MaxStockCaption & "" & Format(_demandRate, "")
        Me.LotGrid.AddItem(line)

        ' Cycle time: 353.55 / 1000 = 0.354 in the example.
        _baseValue = _lotSize / _holdingCostRate
        line = SharedState.CycleTimeCaption & "" & Format(_baseValue, "")
        Me.LotGrid.AddItem(line)

        line = SharedState.InputsCaption & ""
        Me.LotGrid.AddItem(line)

        ' Same formula without the _divisor factor, shown for comparison: 316.23 in the example.
        classicLotSize = CSng(Math.Sqrt(2 * setupCost * _holdingCostRate / holdingCost))
        line = "" & Me.TxtC3.Text & "" & Me.Bedarf.Text & "" & Me.TxtC1.Text & "" & Format(classicLotSize, "")
        Me.LotGrid.AddItem(line)

        ' The curve runs from 0.25 to 1.75 times the lot size in _pageSize steps. quantity starts
        ' one step low because the loop adds a step before its first use. With _pageSize 20 in the
        ' example, it runs from 88.39 to 618.71 in steps of 26.52.
        startQuantity = CSng(0.25 * _lotSize)
        stepSize = (CSng(_lotSize * 1.75) - startQuantity) / _pageSize
        quantity = startQuantity - stepSize

        chart = CType(Me.FlexChart1, C1.Win.Chart.FlexChart)
        chart.Series.Clear()
        totalSeries = New C1.Win.Chart.Series
        setupSeries = New C1.Win.Chart.Series
        holdingSeries = New C1.Win.Chart.Series
        ' ReDim to _pageSize gives _pageSize + 1 elements, one for each pass of the loop below,
        ' which includes both ends.
        ReDim xValues(_pageSize), totalCosts(_pageSize), setupCosts(_pageSize), holdingCosts(_pageSize)

        For _periodCount = 0 To _pageSize
            quantity = quantity + stepSize
            ' Same cost as above, written with (1 - _holdingCostRate / _divisor) / 2, so the
            ' lowest point of the curve falls at _lotSize.
            totalCost = holdingCost * quantity / 2 * (1 - _holdingCostRate / _divisor) + setupCost * _holdingCostRate / quantity
            xValues(_periodCount) = quantity
            totalCosts(_periodCount) = totalCost
            setupCosts(_periodCount) = setupCost * _holdingCostRate / quantity
            holdingCosts(_periodCount) = holdingCost * quantity / 2 * (1 - _holdingCostRate / _divisor)
        Next

        ' Keeps the first index of the lowest total; strict less-than leaves ties at the earlier
        ' quantity.
        minCost = 999999999.0
        For _periodCount = 0 To _pageSize
            If totalCosts(_periodCount) < minCost Then
                minCost = totalCosts(_periodCount)
                minIndex = _periodCount
            End If
        Next

        ' All three series share xValues, so each cost point lines up with the same quantity.
        With totalSeries
            .ChartType = C1.Chart.ChartType.Line
            .SetData(xValues, totalCosts)
            .Name = SharedState.TotalCostCaption
            .Style.StrokeColor = Color.Black
            .Style.StrokeWidth = 3
        End With

        With setupSeries
            .ChartType = C1.Chart.ChartType.Line
            .SetData(xValues, setupCosts)
            .Name = SharedState.SetupCostCaption
            .Style.StrokeColor = Color.LightGreen
            .Style.StrokeWidth = 3
        End With

        With holdingSeries
            .ChartType = C1.Chart.ChartType.Line
            .SetData(xValues, holdingCosts)
            .Name = SharedState.HoldingCostCaption
            .Style.StrokeColor = Color.Red
            .Style.StrokeWidth = 3
        End With

        Try
            chart.Header.Content = SharedState.Caption2 & "" & SharedState.Caption3 & "" & SharedState.LotSizeCaption
            chart.ContextMenuStrip = Me.GridContextMenu
            chart.Series.Add(totalSeries)
            chart.Series.Add(setupSeries)
            chart.Series.Add(holdingSeries)
            chart.Margin = New Padding(50)

            With chart.AxisX
                .AxisLine = True
                .TitleStyle.Font = New Font("Arial", 12, FontStyle.Regular)
                .MajorGrid = True
                .Title = SharedState.LotSizeCaption
            End With
            With chart.AxisY
                .AxisLine = True
                .TitleStyle.Font = New Font("Arial", 12, FontStyle.Regular)
                .MajorGrid = True
                .Title = SharedState.Caption2
            End With
        Catch ex As Exception
        End Try

        chart = Nothing
        ' Called last, after this run has set _maxValue and the other fields above.
        bestandbild()
    End Sub
End Class
End Namespace
