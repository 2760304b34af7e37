Imports C1.Win.C1FlexGrid

Namespace PMT
''' <summary>
''' Fields the other pieces of frmCompPoisson use and none declares.
''' </summary>
Partial Class frmCompPoisson
    Private _components As System.ComponentModel.IContainer
    Private _previousIndex As Integer
    Private _largeCount As Integer
    Private _highlightStyle As CellStyle
    ''' <summary>
    ''' Name of the style that marks the found row (the one _highlightStyle adds).
    ''' </summary>
    Private C1ISS As String = LookupResource(42252)
    ''' <summary>
    ''' File filter of the chart picture's save dialog.
    ''' </summary>
    Private stdSpsIMA As String = LookupResource(2558)

    ''' <summary>
    ''' Works out the distribution of a period's demand Y = A(1) + ... + A(N) when the number of
    ''' orders N is Poisson with mean lambda and the order sizes A are distributed as the grid
    ''' says (Adelson's recursion): P(Y = 0) = e^-lambda and
    ''' P(Y = y) = lambda / y * (sum over k = 1..y of k * a(k) * P(Y = y - k)).
    ''' List1 gets y, P(Y = y), P(Y &lt;= y) and the expected shortage E[(Y - y)+] until the
    ''' distribution holds 0.9999 of its mass (at most _largeCount rows), then the mean
    ''' lambda * E[A] and the variance lambda * E[A^2]; the chart shows P(Y = y).
    ''' </summary>
    Private Sub ComputeCompoundPoisson(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim y, k, last As Integer
        Dim mean, second, sum, loss As Double
        Dim xs(), ps() As Double
        Dim series As C1.Win.Chart.Series

        ' Reads lambda and the order sizes and checks them; a failed check leaves _calcState.
        _calcState = 0
        ComputeStatistics()
        If _calcState <> -1 Then Exit Sub

        mean = 0
        second = 0
        For k = 1 To CInt(_count)
            mean += k * _cumulativeValues(k)
            second += k * k * _cumulativeValues(k)
        Next
        mean *= _maxValue
        second *= _maxValue

        _histogramValues(0) = CSng(Math.Exp(-_maxValue))
        _cumulative(0) = _histogramValues(0)
        last = 0
        Do While _cumulative(last) < 0.9999 And last < _largeCount
            last += 1
            sum = 0
            For k = 1 To Math.Min(last, CInt(_count))
                sum += k * _cumulativeValues(k) * _histogramValues(last - k)
            Next
            _histogramValues(last) = CSng(_maxValue / last * sum)
            _cumulative(last) = _cumulative(last - 1) + _histogramValues(last)
        Loop

        ' E[(Y - y)+] falls by P(Y > y) from one y to the next, starting at the mean.
        loss = mean
        List1.Rows.Count = 1
        ReDim xs(last)
        ReDim ps(last)
        For y = 0 To last
            _expectedValues(y) = CSng(loss)
            List1.AddItem(Format(y, "0") & vbTab & Format(_histogramValues(y), "0.0000") & vbTab & Format(_cumulative(y), "0.0000") & vbTab & Format(_expectedValues(y), "0.0000"))
            xs(y) = y
            ps(y) = _histogramValues(y)
            loss -= 1 - _cumulative(y)
            If loss < 0 Then loss = 0
        Next
        List1.AddItem(Localization.SharedState.DemandMeanText & vbTab & Format(mean, "0.0000"))
        List1.AddItem(Localization.SharedState.DemandVarianceText & vbTab & Format(second, "0.0000"))

        With FlexChart1
            .BeginUpdate()
            .Series.Clear()
            .ChartType = C1.Chart.ChartType.Column
            series = New C1.Win.Chart.Series
            series.SetData(xs, ps)
            series.Style.FillColor = Color.LightBlue
            series.Style.StrokeColor = Color.LightBlue
            .Series.Add(series)
            .EndUpdate()
            .Visible = True
        End With
    End Sub

End Class
End Namespace
