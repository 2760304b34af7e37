Namespace PMT
''' <summary>
''' The controls that InitializeComponent creates under their own names, and the form's controls as
''' its helper calls name them.
''' </summary>
Partial Public Class Winters

    Friend WithEvents OeffnenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Sf1 As TextBox
    Friend WithEvents Sf2 As TextBox
    Friend WithEvents Sf3 As TextBox
    Friend WithEvents Sf4 As TextBox
    Friend WithEvents Sf5 As TextBox
    Friend WithEvents Sf6 As TextBox
    Friend WithEvents Sf7 As TextBox
    Friend WithEvents Sf8 As TextBox
    Friend WithEvents Sf9 As TextBox
    Friend WithEvents Sf10 As TextBox
    Friend WithEvents Sf11 As TextBox
    Friend WithEvents Sf12 As TextBox
    Friend WithEvents B00EIN As TextBox
    Friend WithEvents B10EIN As TextBox
    Friend WithEvents YT As TextBox
    Friend WithEvents ChartContextMenuStrip As ContextMenuStrip
    Friend WithEvents SaveImageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopyImageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrintImageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GridContextMenuStrip As ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TeXClipboardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelSaveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PlusMinusToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' The constructor captions a Save item that the designer never puts in a menu.
    ''' </summary>
    Friend WithEvents SpeichernToolStripMenuItem As New ToolStripMenuItem

    Friend Shared Function GetGridContextMenu(form As Winters) As Object
        Return form.GridContextMenuStrip
    End Function

    Friend Shared Function GetFirstGrid(form As Winters) As Object
        Return form.List1
    End Function

    Friend Shared Function GetSecondGrid(form As Winters) As Object
        Return form.List2
    End Function

    Friend Shared Function GetNZein(form As Winters) As Object
        Return form.NZein
    End Function

    Friend Shared Function GetSectionPanel1(form As Winters) As Object
        Return form.Sf1
    End Function

    Friend Shared Function GetSectionPanel2(form As Winters) As Object
        Return form.Sf2
    End Function

    Friend Shared Function GetSectionPanel3(form As Winters) As Object
        Return form.Sf3
    End Function

    Friend Shared Function GetSectionPanel4(form As Winters) As Object
        Return form.Sf4
    End Function

    Friend Shared Function GetSectionPanel5(form As Winters) As Object
        Return form.Sf5
    End Function

    Friend Shared Function GetSectionPanel6(form As Winters) As Object
        Return form.Sf6
    End Function

    Friend Shared Function GetSectionPanel7(form As Winters) As Object
        Return form.Sf7
    End Function

    Friend Shared Function GetSectionPanel8(form As Winters) As Object
        Return form.Sf8
    End Function

    Friend Shared Function GetSectionPanel9(form As Winters) As Object
        Return form.Sf9
    End Function

    Friend Shared Function GetSectionPanel10(form As Winters) As Object
        Return form.Sf10
    End Function

    Friend Shared Function GetSectionPanel11(form As Winters) As Object
        Return form.Sf11
    End Function

    Friend Shared Function GetSectionPanel12(form As Winters) As Object
        Return form.Sf12
    End Function

    Friend Shared Function GetFaktlab5(form As Winters) As Object
        Return form.Faktlab5
    End Function

    Friend Shared Function GetFaktlab6(form As Winters) As Object
        Return form.Faktlab6
    End Function

    Friend Shared Function GetFaktlab7(form As Winters) As Object
        Return form.Faktlab7
    End Function

    Friend Shared Function GetFaktlab8(form As Winters) As Object
        Return form.Faktlab8
    End Function

    Friend Shared Function GetFaktlab9(form As Winters) As Object
        Return form.Faktlab9
    End Function

    Friend Shared Function GetFaktlab10(form As Winters) As Object
        Return form.Faktlab10
    End Function

    Friend Shared Function GetFaktlab11(form As Winters) As Object
        Return form.Faktlab11
    End Function

    Friend Shared Function GetFaktlab12(form As Winters) As Object
        Return form.Faktlab12
    End Function

    ''' <summary>
    ''' The button's handler and the smoothing routine are not in the tree; they are written from
    ''' the form's inputs (season length, alpha, beta, gamma, start values of intercept and slope,
    ''' one start factor per season period, observation), its grids and the sibling Holt. Winters'
    ''' multiplicative seasonal smoothing, s the season length:
    ''' level L(t) = alpha * y(t) / S(t - s) + (1 - alpha) * (L(t - 1) + T(t - 1)),
    ''' trend T(t) = beta * (L(t) - L(t - 1)) + (1 - beta) * T(t - 1),
    ''' factor S(t) = gamma * y(t) / L(t) + (1 - gamma) * S(t - s),
    ''' forecast for t + 1 = (L(t) + T(t)) * S(t + 1 - s); the start factors are S(1 - s) to S(0).
    ''' _seasonalFactors holds S(t) at index t + s. The first click fixes the parameters; each
    ''' click adds the observation of the next period. After a file was opened, the observation
    ''' box then shows the file's next value.
    ''' </summary>
    Private Sub AddObservation(sender As Object, e As EventArgs) Handles Button1.Click
        Dim t, i As Integer
        Dim line As String
        Dim reader As System.IO.StreamReader
        Dim factorBoxes() As TextBox = {Sf1, Sf2, Sf3, Sf4, Sf5, Sf6, Sf7, Sf8, Sf9, Sf10, Sf11, Sf12}

        If _periodCount = -1 Then
            _seasonLength = _fixedRowCount
            _alphaValue = CSng(Alpha.Text)
            _betaValue = CSng(Beta.Text)
            _gammaValue = CSng(Gamma.Text)
            _intercept = CSng(B00EIN.Text)
            _slope = CSng(B10EIN.Text)
            For i = 1 To _seasonLength
                _coefficients(i) = CSng(factorBoxes(i - 1).Text)
                _seasonalFactors(i) = _coefficients(i)
            Next
            _levels(0) = _intercept
            _trends(0) = _slope
            _forecasts(1) = (_levels(0) + _trends(0)) * _seasonalFactors(1)

            List1.Rows.Count = 1
            List2.Rows.Count = 1
            List1.AddItem(Format(0, "0") & vbTab & vbTab & Format(_levels(0), "0.00") & vbTab & Format(_trends(0), "0.00"))
            For i = 1 To _seasonLength
                List2.AddItem("S(" & Format(i - _seasonLength, "0") & ") = " & Format(_seasonalFactors(i), "0.000"))
            Next
            List2.AddItem("F(1) = (" & Format(_levels(0), "0.00") & " + " & Format(_trends(0), "0.00") & ") * " & Format(_seasonalFactors(1), "0.000") & " = " & Format(_forecasts(1), "0.00"))
            _periodCount = 0

            NZein.Enabled = False
            B00EIN.Enabled = False
            B10EIN.Enabled = False
            Alpha.Enabled = False
            Beta.Enabled = False
            Gamma.Enabled = False
            For i = 0 To 11
                factorBoxes(i).Enabled = False
            Next
        End If

        t = _periodCount + 1
        _observations(t) = CSng(YT.Text)
        SmoothWinters(t)
        _periodCount = t

        If _isFileLoaded Then
            reader = New System.IO.StreamReader(_inputPath)
            line = reader.ReadLine()
            ' The file's line t + 1 (counting from 1) is the next period's value.
            For i = 1 To t
                line = reader.ReadLine()
            Next
            reader.Close()
            If line IsNot Nothing AndAlso IsNumeric(line) Then
                YT.Text = line
            End If
        End If

        YT.Focus()
        YT.SelectAll()
    End Sub

    Private Sub SmoothWinters(t As Integer)
        Dim s As Integer = _seasonLength
        Dim alpha As Single = _alphaValue
        Dim beta As Single = _betaValue
        Dim gamma As Single = _gammaValue
        Dim y As Single = _observations(t)
        Dim sOld As Single = _seasonalFactors(t)
        Dim k As Integer
        Dim sse As Single

        _levels(t) = alpha * y / sOld + (1 - alpha) * (_levels(t - 1) + _trends(t - 1))
        _trends(t) = beta * (_levels(t) - _levels(t - 1)) + (1 - beta) * _trends(t - 1)
        _seasonalFactors(t + s) = gamma * y / _levels(t) + (1 - gamma) * sOld
        ' The error is actual minus forecast, as in ExpoGl1.
        _residuals(t) = y - _forecasts(t)
        _forecasts(t + 1) = (_levels(t) + _trends(t)) * _seasonalFactors(t + 1)

        ' Period, observation, level, trend, new seasonal factor, forecast made for the period.
        List1.AddItem(Format(t, "0") & vbTab & Format(y, "0.00") & vbTab & Format(_levels(t), "0.00") & vbTab & Format(_trends(t), "0.00") & vbTab & Format(_seasonalFactors(t + s), "0.000") & vbTab & Format(_forecasts(t), "0.00"))
        List1.TopRow = List1.Rows.Count - 1

        List2.AddItem(Localization.SharedState.PeriodText & " " & Format(t, "0") & ":")
        List2.AddItem("L(" & Format(t, "0") & ") = " & Format(alpha, "0.00") & " * " & Format(y, "0.00") & " / " & Format(sOld, "0.000") & " + (1 - " & Format(alpha, "0.00") & ") * (" & Format(_levels(t - 1), "0.00") & " + " & Format(_trends(t - 1), "0.00") & ") = " & Format(_levels(t), "0.00"))
        List2.AddItem("T(" & Format(t, "0") & ") = " & Format(beta, "0.00") & " * (" & Format(_levels(t), "0.00") & " - " & Format(_levels(t - 1), "0.00") & ") + (1 - " & Format(beta, "0.00") & ") * " & Format(_trends(t - 1), "0.00") & " = " & Format(_trends(t), "0.00"))
        List2.AddItem("S(" & Format(t, "0") & ") = " & Format(gamma, "0.00") & " * " & Format(y, "0.00") & " / " & Format(_levels(t), "0.00") & " + (1 - " & Format(gamma, "0.00") & ") * " & Format(sOld, "0.000") & " = " & Format(_seasonalFactors(t + s), "0.000"))
        List2.AddItem("F(" & Format(t + 1, "0") & ") = (" & Format(_levels(t), "0.00") & " + " & Format(_trends(t), "0.00") & ") * " & Format(_seasonalFactors(t + 1), "0.000") & " = " & Format(_forecasts(t + 1), "0.00"))
        sse = 0
        For k = 1 To t
            sse = sse + _residuals(k) * _residuals(k)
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
            ys(k - 1) = _observations(k)
        Next
        For k = 1 To t + 1
            xf(k - 1) = k
            yf(k - 1) = _forecasts(k)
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
    ''' Minus menu items double and halve (_errorSum).
    ''' </summary>
    Private Sub PlotErrorHistogram(t As Integer)
        Dim k, lo, hi, n As Integer
        Dim w As Double = _errorSum
        Dim counts As New C1.Win.Chart.Series()

        lo = CInt(Math.Floor(_residuals(1) / w))
        hi = lo
        For k = 1 To t
            lo = Math.Min(lo, CInt(Math.Floor(_residuals(k) / w)))
            hi = Math.Max(hi, CInt(Math.Floor(_residuals(k) / w)))
        Next
        n = hi - lo + 1
        Dim xs(n - 1), ys(n - 1) As Double
        For k = 0 To n - 1
            xs(k) = (lo + k) * w + w / 2
        Next
        For k = 1 To t
            ys(CInt(Math.Floor(_residuals(k) / w)) - lo) += 1
        Next

        FlexChart2.BeginUpdate()
        FlexChart2.Series.Clear()
        counts.ChartType = C1.Chart.ChartType.Column
        counts.SetData(xs, ys)
        counts.Name = Localization.SharedState.ErrorSeriesName
        FlexChart2.Series.Add(counts)
        FlexChart2.EndUpdate()
    End Sub

    ''' <summary>
    ''' The season count as a whole number; an empty box counts as 0.
    ''' </summary>
    Friend Shared Function ConvertToInteger(ByVal value As Object) As Integer
        Return CInt(Val(value))
    End Function

End Class
End Namespace
