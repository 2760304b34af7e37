Namespace PMT
''' <summary>
''' The controls that BuildChartLayout creates under their own names, and the form's controls as its
''' helper calls name them.
''' </summary>
Partial Public Class ExpoGl2

    Friend WithEvents Grid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Grid2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FileMenuItem As ToolStripMenuItem
    Friend WithEvents OpenMenuItem As ToolStripMenuItem
    Friend WithEvents SaveMenuItem As ToolStripMenuItem
    Friend WithEvents ExitMenuItem As ToolStripMenuItem
    Friend WithEvents OptionsMenuItem As ToolStripMenuItem
    Friend WithEvents BinWidthPlusMenuItem As ToolStripMenuItem
    Friend WithEvents BinWidthMinusMenuItem As ToolStripMenuItem
    Friend WithEvents AlphaLabel As Label
    Friend WithEvents AxisSectionLabel As Label
    Friend WithEvents SlopeLabel As Label
    Friend WithEvents ObservationLabel As Label
    Friend WithEvents AlphaTextBox As TextBox
    Friend WithEvents BinZeroTextBox As TextBox
    Friend WithEvents BinOneTextBox As TextBox
    Friend WithEvents YtTextBox As TextBox
    Friend WithEvents ChartContextMenu As ContextMenuStrip
    Friend WithEvents SaveImageMenuItem As ToolStripMenuItem
    Friend WithEvents CopyImageMenuItem As ToolStripMenuItem
    Friend WithEvents PrintImageMenuItem As ToolStripMenuItem
    Friend WithEvents GridContextMenu As ContextMenuStrip
    Friend WithEvents CopyMenuItem As ToolStripMenuItem
    Friend WithEvents TexClipboardMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelSaveMenuItem As ToolStripMenuItem
    Friend WithEvents PrintMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' The row bands of the sizer's grid (the helpers' GetGridRows reads a flex grid's rows).
    ''' </summary>
    Friend Shared Function GetGridRows(grid As Object) As Object
        Return DirectCast(grid, C1.Win.C1Sizer.Grid).Rows
    End Function

    Friend Sub SetSaveFileDialog(value As SaveFileDialog)
        SaveFileDialog1 = value
    End Sub

    Friend Shared Function GetListOne(form As ExpoGl2) As Object
        Return form.Grid1
    End Function

    Friend Shared Function GetListTwo(form As ExpoGl2) As Object
        Return form.Grid2
    End Function

    Friend Shared Function GetSizerOne(form As ExpoGl2) As Object
        Return form.C1Sizer1
    End Function

    Friend Shared Function GetYtValue(form As ExpoGl2) As Object
        Return form.YtTextBox
    End Function

    Friend Shared Function GetFirstButton(form As ExpoGl2) As Object
        Return form.Button1
    End Function

    Friend Shared Function GetFlexChartOne(form As ExpoGl2) As Object
        Return form.FlexChart1
    End Function

    Friend Shared Function GetFlexChartTwo(form As ExpoGl2) As Object
        Return form.FlexChart2
    End Function

    Friend Shared Function GetMenuStrip(form As ExpoGl2) As Object
        Return form.MenuStrip1
    End Function

    Friend Shared Function GetBinInputZero(form As ExpoGl2) As Object
        Return form.BinZeroTextBox
    End Function

    Friend Shared Function GetBinInputOne(form As ExpoGl2) As Object
        Return form.BinOneTextBox
    End Function

    Friend Shared Function GetTableLayoutPanel(form As ExpoGl2) As Object
        Return form.TableLayoutPanel1
    End Function

    Friend Shared Function GetObservationValueLabel(form As ExpoGl2) As Object
        Return form.ObservationLabel
    End Function

    Friend Shared Function GetAlpha(form As ExpoGl2) As Object
        Return form.AlphaTextBox
    End Function

    Friend Shared Function GetAlphaLabel(form As ExpoGl2) As Object
        Return form.AlphaLabel
    End Function

    Friend Shared Function GetAxisSectionLabel(form As ExpoGl2) As Object
        Return form.AxisSectionLabel
    End Function

    Friend Shared Function GetSlopeLabel(form As ExpoGl2) As Object
        Return form.SlopeLabel
    End Function

    Friend Shared Function GetFileMenuItem(form As ExpoGl2) As Object
        Return form.FileMenuItem
    End Function

    Friend Shared Function GetOpenMenuItem(form As ExpoGl2) As Object
        Return form.OpenMenuItem
    End Function

    Friend Shared Function GetSaveMenuItem(form As ExpoGl2) As Object
        Return form.SaveMenuItem
    End Function

    Friend Shared Function GetExitMenuItem(form As ExpoGl2) As Object
        Return form.ExitMenuItem
    End Function

    Friend Shared Function GetOptionsMenuItem(form As ExpoGl2) As Object
        Return form.OptionsMenuItem
    End Function

    Friend Shared Function GetBinwidthPlusMenuItem(form As ExpoGl2) As Object
        Return form.BinWidthPlusMenuItem
    End Function

    Friend Shared Function GetBinwidthMinusMenuItem(form As ExpoGl2) As Object
        Return form.BinWidthMinusMenuItem
    End Function

    Friend Shared Function GetContextMenuOne(form As ExpoGl2) As Object
        Return form.GridContextMenu
    End Function

    Friend Shared Function GetContextMenuTwo(form As ExpoGl2) As Object
        Return form.ChartContextMenu
    End Function

    Friend Shared Function GetCopyMenuItem(form As ExpoGl2) As Object
        Return form.CopyMenuItem
    End Function

    Friend Shared Function GetTexClipboardMenuItem(form As ExpoGl2) As Object
        Return form.TexClipboardMenuItem
    End Function

    Friend Shared Function GetExcelSaveMenuItem(form As ExpoGl2) As Object
        Return form.ExcelSaveMenuItem
    End Function

    Friend Shared Function GetPrintMenuItem(form As ExpoGl2) As Object
        Return form.PrintMenuItem
    End Function

    Friend Shared Function GetSaveImageMenuItem(form As ExpoGl2) As Object
        Return form.SaveImageMenuItem
    End Function

    Friend Shared Function GetCopyImageMenuItem(form As ExpoGl2) As Object
        Return form.CopyImageMenuItem
    End Function

    Friend Shared Function GetPrintImageMenuItem(form As ExpoGl2) As Object
        Return form.PrintImageMenuItem
    End Function

    ''' <summary>
    ''' The button's handler and the smoothing routine are not in the tree; they are written from
    ''' the form's inputs (alpha, start values of intercept and slope, observation), InitStartwerte
    ''' and the sibling ExpoGl1. Second-order exponential smoothing (Brown):
    ''' S1(t) = alpha * y(t) + (1 - alpha) * S1(t - 1), S2(t) = alpha * S1(t) + (1 - alpha) * S2(t - 1),
    ''' intercept a(t) = 2 * S1(t) - S2(t), slope b(t) = alpha / (1 - alpha) * (S1(t) - S2(t)),
    ''' forecast for t + 1 = a(t) + b(t). The first click fixes alpha and the start values
    ''' (InitStartwerte: S1(0), S2(0) and the forecast a0 + b0 for period 1).
    ''' </summary>
    Private Sub AddObservation(sender As Object, e As EventArgs) Handles Button1.Click
        Dim t As Integer
        Dim y As Single
        Dim line As String
        Dim reader As System.IO.StreamReader
        Dim i As Integer

        If SelectedRowIndex = -1 Then
            Grid1.Rows.Count = 1
            Grid2.Rows.Count = 1
            InitStartwerte()
            SelectedRowIndex = 0
            BinZeroTextBox.Enabled = False
            BinOneTextBox.Enabled = False
            AlphaTextBox.Enabled = False
        End If

        ' Period t gets the observation; its row (the last one) already holds its forecast.
        t = SelectedRowIndex + 1
        y = CSng(YtTextBox.Text)
        _dataBuffer1(t) = y
        SmoothSecondOrder(t)
        SelectedRowIndex = t

        If ExportInProgress Then
            reader = New System.IO.StreamReader(sLoadedFile)
            line = reader.ReadLine()
            ' The file's line t + 1 (counting from 1) is the next period's value.
            For i = 1 To t
                line = reader.ReadLine()
            Next
            reader.Close()
            If line IsNot Nothing AndAlso IsNumeric(line) Then
                YtTextBox.Text = line
            End If
        End If

        YtTextBox.Focus()
        YtTextBox.SelectAll()
    End Sub

    Private Sub SmoothSecondOrder(t As Integer)
        Dim alpha As Single = _binWidth
        Dim y As Single = _dataBuffer1(t)
        Dim s1, s2, a, b, forecast, sse As Single
        Dim row As Integer
        Dim k As Integer

        s1 = alpha * y + (1 - alpha) * _dataBuffer2(t - 1)
        s2 = alpha * s1 + (1 - alpha) * _binCounts(t - 1)
        a = 2 * s1 - s2
        b = alpha / (1 - alpha) * (s1 - s2)
        forecast = a + b
        _dataBuffer2(t) = s1
        _binCounts(t) = s2
        _dataBuffer5(t) = a
        _dataBuffer6(t) = b
        _dataBuffer4(t) = forecast
        ' The error is actual minus forecast, as in ExpoGl1.
        _dataBuffer7(t) = y - _dataBuffer4(t - 1)

        ' The last row holds period t and its forecast; the observation and the error join it.
        row = Grid1.Rows.Count - 1
        Grid1(row, 2) = Format(y, "0.00")
        Grid1(row, 3) = Format(_dataBuffer7(t), "0.00")
        Grid1.AddItem(Format(t + 1, "0") & vbTab & Format(forecast, "0.00"))

        Grid2.AddItem(Localization.SharedState.PeriodText & " " & Format(t, "0") & ":")
        Grid2.AddItem("Value 1: " & Format(alpha, "0.00") & " * " & Format(y, "0.00") & " + (1 - " & Format(alpha, "0.00") & ") * " & Format(_dataBuffer2(t - 1), "0.00") & " = " & Format(s1, "0.00"))
        Grid2.AddItem("Value 2: " & Format(alpha, "0.00") & " * " & Format(s1, "0.00") & " + (1 - " & Format(alpha, "0.00") & ") * " & Format(_binCounts(t - 1), "0.00") & " = " & Format(s2, "0.00"))
        Grid2.AddItem("Value 3: 2 * " & Format(s1, "0.00") & " - " & Format(s2, "0.00") & " + " & Format(alpha, "0.00") & " / (1 - " & Format(alpha, "0.00") & ") * (" & Format(s1, "0.00") & " - " & Format(s2, "0.00") & ") = " & Format(a, "0.00") & " + " & Format(b, "0.00") & " = " & Format(forecast, "0.00"))
        Grid2.TopRow = Grid2.Rows.Count - 1
        Grid1.TopRow = Grid1.Rows.Count - 1

        sse = 0
        For k = 1 To t
            sse = sse + _dataBuffer7(k) * _dataBuffer7(k)
        Next
        Grid2.AddItem(Localization.SharedState.MeanSquaredErrorLabel & " " & Format(sse / t, "0.00"))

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
            ys(k - 1) = _dataBuffer1(k)
        Next
        For k = 1 To t + 1
            xf(k - 1) = k
            yf(k - 1) = _dataBuffer4(k - 1)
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
    ''' The forecast errors of periods 1 to t counted in classes of the width that the bin-width
    ''' menu items double and halve (_zoomFactor).
    ''' </summary>
    Private Sub PlotErrorHistogram(t As Integer)
        Dim k, lo, hi, n As Integer
        Dim w As Double = _zoomFactor
        Dim counts As New C1.Win.Chart.Series()

        lo = CInt(Math.Floor(_dataBuffer7(1) / w))
        hi = lo
        For k = 1 To t
            lo = Math.Min(lo, CInt(Math.Floor(_dataBuffer7(k) / w)))
            hi = Math.Max(hi, CInt(Math.Floor(_dataBuffer7(k) / w)))
        Next
        n = hi - lo + 1
        Dim xs(n - 1), ys(n - 1) As Double
        For k = 0 To n - 1
            xs(k) = (lo + k) * w + w / 2
        Next
        For k = 1 To t
            ys(CInt(Math.Floor(_dataBuffer7(k) / w)) - lo) += 1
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
