Namespace PMT
''' <summary>
''' The controls that InitializeComponent creates under their own names, and the form's controls
''' as its helper calls name them.
''' </summary>
Partial Public Class Holt

    Friend WithEvents YT As TextBox
    Friend WithEvents B00ein As TextBox
    Friend WithEvents B10ein As TextBox
    Friend WithEvents OeffnenToolStripMenuItem As ToolStripMenuItem

    Friend Shared Function GetList1(form As Holt) As Object
        Return form.List1
    End Function

    Friend Shared Function GetList2(form As Holt) As Object
        Return form.List2
    End Function

    ''' <summary>
    ''' The button's handler and the smoothing routine are not in the tree; they are written from
    ''' the form's inputs (alpha, beta, start values of intercept and slope, observation), the
    ''' captions of its grids and the sibling ExpoGl2. Holt's linear exponential smoothing:
    ''' level L(t) = alpha * y(t) + (1 - alpha) * (L(t - 1) + T(t - 1)),
    ''' trend T(t) = beta * (L(t) - L(t - 1)) + (1 - beta) * T(t - 1), forecast for t + 1 = L(t) + T(t),
    ''' with L(0) and T(0) the start values of intercept and slope. The first click fixes the
    ''' parameters; each click adds the observation of the next period. After a file was opened
    ''' (its first value is the start intercept), each click takes the file's next value.
    ''' </summary>
    Private Sub AddObservation(sender As Object, e As EventArgs) Handles Button1.Click
        Dim t As Integer
        Dim line As String
        Dim reader As System.IO.StreamReader
        Dim i As Integer

        If _sampleCount = -1 Then
            _smoothingAlpha = CSng(Alpha.Text)
            _ratio = CSng(BETA.Text)
            _levelValues(0) = CSng(B00ein.Text)
            _forecastValues2(0) = CSng(B10ein.Text)
            _forecastValues(0) = _levelValues(0) + _forecastValues2(0)
            List1.Rows.Count = 1
            List2.Rows.Count = 1
            List2.AddItem("L(0) = " & Format(_levelValues(0), "0.00") & ", T(0) = " & Format(_forecastValues2(0), "0.00"))
            List2.AddItem("F(1) = " & Format(_levelValues(0), "0.00") & " + " & Format(_forecastValues2(0), "0.00") & " = " & Format(_forecastValues(0), "0.00"))
            List1.AddItem(Format(1, "0") & vbTab & Format(_forecastValues(0), "0.00"))
            _sampleCount = 0
            Alpha.Enabled = False
            BETA.Enabled = False
            B00ein.Enabled = False
            B10ein.Enabled = False
        End If

        t = _sampleCount + 1

        If _hasChanges Then
            reader = New System.IO.StreamReader(_filePath)
            line = Nothing
            ' The file's line t + 1 (counting from 1) is period t's observation.
            For i = 0 To t
                line = reader.ReadLine()
            Next
            reader.Close()
            If line Is Nothing OrElse Not IsNumeric(line) Then
                Exit Sub
            End If
            YT.Text = line
        End If

        _residuals(t) = CSng(YT.Text)
        SmoothHolt(t)
        _sampleCount = t

        YT.Focus()
        YT.SelectAll()
    End Sub

    Private Sub SmoothHolt(t As Integer)
        Dim alpha As Single = _smoothingAlpha
        Dim beta As Single = _ratio
        Dim y As Single = _residuals(t)
        Dim row, k As Integer
        Dim sse As Single

        _level = alpha * y + (1 - alpha) * (_levelValues(t - 1) + _forecastValues2(t - 1))
        _trend = beta * (_level - _levelValues(t - 1)) + (1 - beta) * _forecastValues2(t - 1)
        _levelValues(t) = _level
        _forecastValues2(t) = _trend
        _forecastValues(t) = _level + _trend
        ' The error is actual minus forecast, as in ExpoGl1.
        _errorValues(t) = y - _forecastValues(t - 1)

        row = List1.Rows.Count - 1
        List1(row, 2) = Format(y, "0.00")
        List1(row, 3) = Format(_errorValues(t), "0.00")
        List1.AddItem(Format(t + 1, "0") & vbTab & Format(_forecastValues(t), "0.00"))
        List1.TopRow = List1.Rows.Count - 1

        List2.AddItem(Localization.SharedState.PeriodText & " " & Format(t, "0") & ":")
        List2.AddItem("L(" & Format(t, "0") & ") = " & Format(alpha, "0.00") & " * " & Format(y, "0.00") & " + (1 - " & Format(alpha, "0.00") & ") * (" & Format(_levelValues(t - 1), "0.00") & " + " & Format(_forecastValues2(t - 1), "0.00") & ") = " & Format(_level, "0.00"))
        List2.AddItem("T(" & Format(t, "0") & ") = " & Format(beta, "0.00") & " * (" & Format(_level, "0.00") & " - " & Format(_levelValues(t - 1), "0.00") & ") + (1 - " & Format(beta, "0.00") & ") * " & Format(_forecastValues2(t - 1), "0.00") & " = " & Format(_trend, "0.00"))
        List2.AddItem("F(" & Format(t + 1, "0") & ") = " & Format(_level, "0.00") & " + " & Format(_trend, "0.00") & " = " & Format(_forecastValues(t), "0.00"))
        sse = 0
        For k = 1 To t
            sse = sse + _errorValues(k) * _errorValues(k)
        Next
        List2.AddItem(Localization.SharedState.MeanSquaredErrorLabel & " " & Format(sse / t, "0.00"))
        List2.TopRow = List2.Rows.Count - 1

        PlotSeries(t)
        PlotErrorHistogram(t)
    End Sub

    ''' <summary>
    ''' Actual values (periods 1 to t) and forecasts (periods 1 to t + 1), as in ExpoGl1.
    ''' </summary>
    Private Sub PlotSeries(t As Integer)
        Dim k As Integer
        Dim xs(t - 1), ys(t - 1), xf(t), yf(t) As Double
        Dim actual As New C1.Win.Chart.Series()
        Dim forecast As New C1.Win.Chart.Series()

        For k = 1 To t
            xs(k - 1) = k
            ys(k - 1) = _residuals(k)
        Next
        For k = 1 To t + 1
            xf(k - 1) = k
            yf(k - 1) = _forecastValues(k - 1)
        Next

        FlexChart1.BeginUpdate()
        FlexChart1.Series.Clear()
        actual.ChartType = C1.Chart.ChartType.LineSymbols
        actual.SetData(xs, ys)
        actual.Style.StrokeColor = Color.OrangeRed
        actual.Style.StrokeWidth = 3.0!
        actual.Name = Localization.SharedState.ActualSeriesName
        FlexChart1.Series.Add(actual)
        forecast.ChartType = C1.Chart.ChartType.Scatter
        forecast.SetData(xf, yf)
        forecast.Style.StrokeColor = Color.Blue
        forecast.Style.StrokeWidth = 3.0!
        forecast.Name = Localization.SharedState.ForecastSeriesName
        FlexChart1.Series.Add(forecast)
        FlexChart1.AxisX.Title = Localization.SharedState.AxisXTitle
        FlexChart1.AxisX.MajorGrid = True
        FlexChart1.AxisY.Title = Localization.SharedState.AxisYTitle
        FlexChart1.EndUpdate()
    End Sub

    ''' <summary>
    ''' The forecast errors of periods 1 to t counted in classes of the width that the Plus and
    ''' Minus menu items double and halve (_period).
    ''' </summary>
    Private Sub PlotErrorHistogram(t As Integer)
        Dim k, lo, hi, n As Integer
        Dim w As Double = _period
        Dim counts As New C1.Win.Chart.Series()

        lo = CInt(Math.Floor(_errorValues(1) / w))
        hi = lo
        For k = 1 To t
            lo = Math.Min(lo, CInt(Math.Floor(_errorValues(k) / w)))
            hi = Math.Max(hi, CInt(Math.Floor(_errorValues(k) / w)))
        Next
        n = hi - lo + 1
        Dim xs(n - 1), ys(n - 1) As Double
        For k = 0 To n - 1
            xs(k) = (lo + k) * w + w / 2
        Next
        For k = 1 To t
            ys(CInt(Math.Floor(_errorValues(k) / w)) - lo) += 1
        Next

        FlexChart2.BeginUpdate()
        FlexChart2.Series.Clear()
        counts.ChartType = C1.Chart.ChartType.Column
        counts.SetData(xs, ys)
        counts.Name = Localization.SharedState.ErrorSeriesName
        FlexChart2.Series.Add(counts)
        FlexChart2.EndUpdate()
    End Sub

End Class
End Namespace
