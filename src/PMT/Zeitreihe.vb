' Computes summary statistics and lag autocorrelations of the 1-based series in _seriesValues,
' lists them as text in ComboBox1 and plots the coefficients per lag in FlexChart1. Mean, mean
' absolute deviation, variance and standard deviation come first; mean and standard deviation are
' also stored in Geometry.UiDefaults. Each lag's coefficient is written into _baselineValues(K),
' 1-based by lag. If a lag has no spread, the run stops with a message and resets the button
' caption, _columnCount and _intervalCounter.
Namespace PMT
Partial Public Class ZeitReih
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to -1 when the autocorrelation run aborts because a lag has no spread.
    ''' </summary>
    Private _intervalCounter As Int32



    '** Kennwerte der Reihe und Autokorrelationskoeffizienten je Lag ermitteln und darstellen **
    Private Sub BuildSeriesChart()

        Dim K As Int32 'Lag
        Dim i As Int32
        Dim MR As Single 'Mittelwert der Reihe
        Dim meanDev As Single 'mittlere absolute Abweichung
        Dim varianz As Single
        Dim stdAbw As Single
        Dim lags As Object
        Dim sumK As Single
        Dim sum As Single
        Dim sumLag As Single
        Dim sumSq As Single
        Dim sumLagSq As Single
        Dim minKoeff As Single
        Dim pos As Int32
        Dim xValues() As Double
        Dim yValues() As Double
        Dim ser As C1.Win.Chart.Series

        ComboBox1.Items.Clear()
        ComboBox1.Items.Add(Localization.SharedState.StatisticsHeader)
        minKoeff = 1

        'Mittelwert der Reihe
        MR = 0
        For i = 1 To PointCount
            MR += _seriesValues(i)
        Next
        MR /= CSng(CStr(PointCount))
        ComboBox1.Items.Add(Localization.SharedState.MeanLabel & BoxInt(19244) & Format(MR, BoxInt(5492)))

        'mittlere absolute Abweichung
        meanDev = 0
        For i = 1 To PointCount
            meanDev += Math.Abs(_seriesValues(i) - MR)
        Next
        meanDev /= CSng(CStr(PointCount))

        'Varianz und Standardabweichung
        sumK = 0
        sum = 0
        For i = 1 To PointCount
            sum = sum + _seriesValues(i) ^ 2
        Next
        ' Population variance as mean of squares minus squared mean, e.g. values 2, 4, 6 give 56/3
        ' - 16 = 2.667.
        varianz = sum / CSng(CStr(PointCount)) - MR ^ 2
        stdAbw = Math.Sqrt(varianz)
        ComboBox1.Items.Add(Localization.SharedState.VarianceLabel & BoxInt(19244) & Format(varianz, BoxInt(5492)))
        ComboBox1.Items.Add(Localization.SharedState.StandardDeviationLabel & BoxInt(19244) & Format(stdAbw, BoxInt(5492)))
        ComboBox1.Items.Add(BoxInt(308772) & Format(meanDev, BoxInt(5492)))
        ' The ratio of mean absolute deviation to mean is listed only when this parent name
        ' matches.
        If Localization.SharedState.SharedSlot001.Parent.Name = BoxInt(76116) Then
            ComboBox1.Items.Add(BoxInt(308788) & Format(meanDev / MR, BoxInt(6982)))
        End If
        ' Mean and standard deviation are kept here for other code to read after this routine
        ' returns.
        Geometry.UiDefaults.SeriesMean = MR
        Geometry.UiDefaults.SeriesStandardDeviation = stdAbw
        ComboBox1.Items.Add(BoxInt(2248))

        ' Lags run from 1 up to PointCount - WindowSize, capped at 24, e.g. 30 points and window
        ' 10 give 20 lags, 100 points give 24.
        If PointCount - WindowSize <= 24 Then
            lags = PointCount - WindowSize
        Else
            lags = 24
        End If

        'Autokorrelationen ermitteln
        For K = 1 To CInt(lags)
            sumK = 0
            sum = 0
            sumLag = 0
            sumSq = 0
            sumLagSq = 0
            ' Only the PointCount - K overlapping pairs (x(i), x(i+K)) are summed, so larger lags
            ' use fewer points.
            For i = 1 To PointCount - K
                sumK += _seriesValues(i) * _seriesValues(i + K)
                sum += _seriesValues(i)
                sumLag += _seriesValues(i + K)
                sumSq = sumSq + _seriesValues(i) ^ 2
                sumLagSq = sumLagSq + _seriesValues(i + K) ^ 2
            Next
            ' Numerator of the Pearson correlation between the two shifted slices: sum of products
            ' minus the product of sums divided by the pair count.
            _baselineValues(K) = sumK - 1 / (PointCount - K) * sum * sumLag
            ' The product of both slices' centred sums of squares is zero when either slice is
            ' constant, which would make the division below fail, so the run stops here.
            If (sumSq - 1 / (PointCount - K) * sum ^ 2) * (sumLagSq - 1 / (PointCount - K) * sumLag ^ 2) <= 0 Then
                MsgBox(BoxInt(308816), MsgBoxStyle.Critical)
                Button1.Text = BoxInt(5418) & Localization.SharedState.Button1Caption
                _columnCount = 0
                _intervalCounter = -1
                Exit Sub
            End If
            ' Dividing by the square root of both centred sums of squares gives a coefficient
            ' between -1 and 1.
            _baselineValues(K) = _baselineValues(K) / Math.Sqrt((sumSq - 1 / (PointCount - K) * sum ^ 2) * (sumLagSq - 1 / (PointCount - K) * sumLag ^ 2))
            ComboBox1.Items.Add(BoxInt(308952) & Format(K, BoxInt(2254)) & BoxInt(6116) & Format(_baselineValues(K), BoxInt(6982)))
            If minKoeff > _baselineValues(K) Then
                minKoeff = _baselineValues(K)
            End If
        Next
        ' Shows the header entry as the selected item.
        ComboBox1.SelectedIndex = 0

        ' With fewer than two lags no chart is drawn, but the list already holds the values.
        If lags < 2 Then Exit Sub

        'Koeffizienten je Lag darstellen
        With FlexChart1
            .BeginUpdate()
            .Series.Clear()
            ser = New C1.Win.Chart.Series
            ' Arrays hold one entry per lag; lag pos goes to index pos - 1.
            xValues = New Double(CInt(lags - 1)) {}
            yValues = New Double(CInt(lags - 1)) {}
            For pos = 1 To CInt(lags)
                xValues(pos - 1) = pos
                yValues(pos - 1) = _baselineValues(pos)
            Next
            With ser
                .ChartType = C1.Chart.ChartType.Scatter
                .SetData(xValues, yValues)
                .Style.StrokeColor = Color.Cyan
                .Style.StrokeWidth = 3
            End With
            .Series.Add(ser)
            .Header.Content = Localization.SharedState.AutocorrelationTitle
            .ContextMenuStrip = ContextMenuStrip2
            .Margin = New Padding(50)
            With .AxisX
                .Title = Localization.SharedState.LagAxisTitle
                .Format = BoxInt(2254)
                .MajorGrid = True
            End With
            With .AxisY
                .Title = Localization.SharedState.CoefficientAxisTitle
                .Format = BoxInt(6572)
                .AxisLine = True
                .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
            End With
            .EndUpdate()
        End With
    End Sub

End Class
End Namespace
