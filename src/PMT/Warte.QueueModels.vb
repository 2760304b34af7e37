' Computes steady-state queue measures from the arrival and service rates in meblambda and mebmue,
' storing them in shared fields; the M/M/1 and M/M/c routines also fill _samples with state
' probabilities and draw them as columns in FlexChart1. The field names do not match their
' contents: _fraction holds the utilisation rho, _deltaTotal the mean number in system L,
' _difference the queue length Lq, _normalizedValue the time in system W, _averageValue the wait
' Wq and _accumulator the empty-system probability P0. Whichever routine ran last defines these
' fields.
Namespace PMT
Partial Public Class Warte
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' M/M/1 formulas, which need rho below 1 for positive results and shrinking terms. Example:
    ''' rates 2 and 4 give rho 0.5, L 1, Lq 0.5, W 0.5, Wq 0.25, P0 0.5.
    ''' </summary>
    Private Sub CalculateMM1()
        Dim state As Single
        Dim series As C1.Win.Chart.Series

        state = 1
        _minWaitTime = CSng(meblambda.Text)
        _maxWaitTime = CSng(mebmue.Text)
        _meanServiceTime = 1
        _fraction = _minWaitTime / _maxWaitTime
        ' _arrivalSpread receives the same value as L.
        _arrivalSpread = _fraction / (1 - _fraction)
        _deltaTotal = _fraction / (1 - _fraction)
        _difference = _deltaTotal - _fraction
        _normalizedValue = _deltaTotal / _minWaitTime
        _averageValue = _difference / _minWaitTime
        _accumulator = 1 - _fraction

        With FlexChart1
            .Series.Clear()
            series = New C1.Win.Chart.Series()
            _samples(0) = _accumulator
            state = 1
            ' Pn = (1-rho)·rho^n is filled until a term is at most 0.002 or 300 entries exist;
            ' with rho 0.5 the term for n=8 is about 0.00195, so state ends at 9 and that last
            ' term is still plotted.
            Do
                _samples(CInt(state)) = CSng((1 - _fraction) * _fraction ^ state)
                state = state + 1
            Loop While state < 300 AndAlso _samples(CInt(state - 1)) > 0.002

            Dim xValues(CInt(state) - 1) As Double
            Dim yValues(CInt(state) - 1) As Double

            For _sampleIndex = 0 To CInt(state) - 1
                xValues(_sampleIndex) = _sampleIndex
                yValues(_sampleIndex) = _samples(_sampleIndex)
            Next

            With series
                .ChartType = C1.Chart.ChartType.Column
                SetSeriesData(series, xValues, New Double()() {yValues})
                .Style.StrokeWidth = 3
                .Style.FillColor = Color.LightBlue
                .Style.StrokeColor = Color.LightBlue
            End With

            .Header.Content = ""
            .ContextMenuStrip = Me.ContextMenuStrip2
            .Padding = New Padding(50)
            .Series.Add(series)

            With .AxisX
                .Title = ResourceKeys.CellText.TitlePrefix & LookupResource(31834)
                .Format = LookupResource(2254)
                .MajorGrid = True
                .AxisLine = False
                .MajorUnit = 1
            End With

            With .AxisY
                .Title = LookupResource(172032)
                .Format = LookupResource(6982)
                .AxisLine = False
                .MajorGrid = True
                .LabelAlignment = C1.Chart.AxisLabelAlignment.Left
            End With
        End With
    End Sub

    ''' <summary>
    ''' M/M/c formulas with c from ServerCount and load a = lambda/mu, which must stay below c.
    ''' Example: 2, 1 and 3 servers give P0 1/9, Lq 8/9, L about 2.89, Wq 0.44, W 1.44.
    ''' </summary>
    Private Sub CalculateMMc()
        Dim index As Integer, count As Integer
        Dim series As C1.Win.Chart.Series
        Dim maxValue As Double

        index = 1
        _minWaitTime = CSng(meblambda.Text)
        _maxWaitTime = CSng(mebmue.Text)
        _meanServiceTime = CSng(ServerCount.Text)

        ' 10000 is used when the box shows this resource text instead of a number.
        If MaximalCustomerCount.Text <> LookupResource(305952) Then
            _maxIterations = CSng(MaximalCustomerCount.Text)
        Else
            _maxIterations = 10000
        End If

        _fraction = _minWaitTime / _maxWaitTime
        _accumulator = 0

        ' Sums a^n/n! for n below c; the next line adds the a^c tail term and the reciprocal
        ' yields P0.
        For index = 0 To CInt(_meanServiceTime - 1)
            _accumulator = CSng(_accumulator + _fraction ^ index / Factorial(index))
        Next

        _accumulator = CSng(_accumulator + _fraction ^ _meanServiceTime / (Factorial(CInt(_meanServiceTime)) * (1.0 - _fraction / _meanServiceTime)))
        _accumulator = CSng(1.0 / _accumulator)
        _difference = CSng(_fraction ^ (_meanServiceTime + 1) / (Factorial(CInt(_meanServiceTime - 1)) * (_meanServiceTime - _fraction) ^ 2) * _accumulator)
        _deltaTotal = _difference + _fraction
        _averageValue = _difference / _minWaitTime
        _normalizedValue = _averageValue + 1 / _maxWaitTime

        index = 1
        ' Both branches agree at n=c. count tallies terms above 0.002 from n=1, so the first small
        ' term ends the loop uncounted; the example gives P1=P2≈0.222, P3≈0.148.
        For index = 1 To 200
            If index < _meanServiceTime Then
                _samples(index) = CSng(_fraction ^ index / Factorial(index) * _accumulator)
            Else
                _samples(index) = CSng(_fraction ^ index / (_meanServiceTime ^ (index - _meanServiceTime) * Factorial(CInt(_meanServiceTime))) * _accumulator)
            End If

            If Not (_samples(index) > 0.002) Then Exit For

            count = count + 1
        Next

        With FlexChart1
            .Series.Clear()
            series = New C1.Win.Chart.Series()
            _samples(0) = _accumulator

            maxValue = 0
            If _samples(0) > maxValue Then
                maxValue = _samples(0)
            End If

            ' The Do loop runs at least once, so index ends at count, or at 1 when count is 0;
            ' maxValue then caps the Y axis.
            index = 0
            Do
                index = index + 1
                If _samples(index) > maxValue Then
                    maxValue = _samples(index)
                End If
            Loop While index < count

            Dim xValues(index) As Double
            Dim yValues(index) As Double

            For _sampleIndex = 0 To index
                xValues(_sampleIndex) = _sampleIndex
                yValues(_sampleIndex) = _samples(_sampleIndex)
            Next

            With series
                .ChartType = C1.Chart.ChartType.Column
                SetSeriesData(series, xValues, New Double()() {yValues})
                .Style.StrokeWidth = 3
                .Style.FillColor = Color.LightBlue
                .Style.StrokeColor = Color.LightBlue
            End With

            .Header.Content = ""
            .ContextMenuStrip = Me.ContextMenuStrip2
            .Padding = New Padding(50)
            .Series.Add(series)

            With .AxisX
                .Title = ResourceKeys.CellText.TitlePrefix & LookupResource(31834)
                .Format = LookupResource(2254)
                .MajorGrid = True
                .AxisLine = False
                .MajorUnit = 1
            End With

            With .AxisY
                .Title = LookupResource(172032)
                .Format = LookupResource(6982)
                .AxisLine = False
                .MajorGrid = True
                .LabelAlignment = C1.Chart.AxisLabelAlignment.Left
                .Min = 0
                .Max = maxValue
            End With
        End With
    End Sub

    ''' <summary>
    ''' Late-bound product 1·2·…·a, returning 1 when a is 0 or negative because the loop then does
    ''' not run.
    ''' </summary>
    Private Function Factorial(ByVal a As Integer) As Object

        Factorial = 1

        For factor As Object = 1 To a

            Factorial = Factorial * factor

        Next factor

    End Function

    ''' <summary>
    ''' Pollaczek–Khinchine formula for M/G/1 with mean service time 1/mu and the variance in
    ''' mebvart; no chart is drawn. Example: 2, 4 and variance 0 give L 0.75, Lq 0.25, W 0.375, Wq
    ''' 0.125.
    ''' </summary>
    Private Sub CalculateMG1()
        Dim serviceTime As Single, variance As Single

        _minWaitTime = CSng(meblambda.Text)
        _maxWaitTime = CSng(mebmue.Text)
        _meanServiceTime = 1
        _maxIterations = 10000
        serviceTime = 1 / _maxWaitTime
        variance = CSng(mebvart.Text)
        _fraction = _minWaitTime / _maxWaitTime
        _deltaTotal = CSng(_minWaitTime * serviceTime + _minWaitTime ^ 2 * (serviceTime ^ 2 + variance) / (2 * (1 - _minWaitTime * serviceTime)))
        _difference = _deltaTotal - _minWaitTime * serviceTime
        _normalizedValue = _deltaTotal / _minWaitTime
        _averageValue = _difference / _minWaitTime
        _accumulator = 1 - _fraction
    End Sub

End Class
End Namespace
