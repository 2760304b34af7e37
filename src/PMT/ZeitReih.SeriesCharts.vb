' Redraws the form's FlexChart1 as a scatter plot of the stored values against positions 1 to
' PointCount, in some cases over a second, light steel blue series. For that second series, the
' first and last WindowSize/2 positions are left blank. Each routine clears every existing series,
' builds x and y arrays, adds the series and then applies the same margin, context menu and axis
' settings. The routines share only the chart and the form's arrays, so the routine called last
' decides what is shown. The source arrays must already hold entries at indexes 1 through
' PointCount.
Imports C1.Win.Chart

Namespace PMT
Partial Public Class ZeitReih
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Plots Divisors as a light steel blue series under the orange red original values, with an
    ''' empty header.
    ''' </summary>
    Private Sub BuildCombinedChart()
        Dim fc As FlexChart
        fc = Me.FlexChart1
        ' BeginUpdate defers drawing until EndUpdate at the end, so the clear, add and axis steps
        ' are painted once.
        fc.BeginUpdate()
        fc.Series.Clear()

        Dim series As New Series
        Dim xData(PointCount - 1) As Double
        Dim yData(PointCount - 1) As Double
        ' The chart arrays are 0-based while the source arrays are read from index 1, hence the i
        ' - 1 offset; x is simply the 1-based position.
        For i As Integer = 1 To PointCount
            xData(i - 1) = i
            ' The "/" operator divides as Double, so an odd window trims unevenly: with PointCount
            ' 10 and WindowSize 5, positions 1–2 and 8–10 become NaN and only 3–7 take Divisors
            ' values.
            If i <= WindowSize / 2 Then
                yData(i - 1) = Double.NaN
            ElseIf i > PointCount - WindowSize / 2 Then
                yData(i - 1) = Double.NaN
            Else
                yData(i - 1) = Divisors(i)
            End If
        Next
        With series
            .ChartType = C1.Chart.ChartType.Scatter
            .SetData(xData, yData)
            .Style.StrokeColor = Color.LightSteelBlue
            .Style.StrokeWidth = 3
        End With
        fc.Series.Add(series)

        Dim series2 As New Series
        Dim xData2(PointCount - 1) As Double
        Dim yData2(PointCount - 1) As Double
        For i As Integer = 1 To PointCount
            xData2(i - 1) = i
            ' The original values are not trimmed and fill every position from 1 to PointCount.
            yData2(i - 1) = _seriesValues(i)
        Next
        With series2
            .ChartType = C1.Chart.ChartType.Scatter
            .SetData(xData2, yData2)
            .Style.StrokeColor = Color.OrangeRed
            .Style.StrokeWidth = 3
        End With
        fc.Series.Add(series2)

        fc.Header.Content = ""
        fc.ContextMenuStrip = Me.ContextMenuStrip2
        fc.Margin = New Padding(50)
        With fc.AxisX
            .Title = ResourceKeys.CellText.TimeAxisTitle
            .Format = ""
            .MajorGrid = True
        End With
        With fc.AxisY
            .Title = ""
            ' The "#" digit placeholders show Y labels as rounded whole numbers without decimals
            ' or group separators.
            .Format = "#######"
            .AxisLine = True
            .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
        End With
        fc.EndUpdate()
        fc = Nothing
    End Sub

    ''' <summary>
    ''' Shows only the original values and, unlike the two overlay routines, sets the header to the
    ''' chart title.
    ''' </summary>
    Public Sub bild0()
        Dim fc As FlexChart
        fc = Me.FlexChart1
        fc.BeginUpdate()
        fc.Series.Clear()

        Dim series As New Series
        Dim xData(PointCount - 1) As Double
        Dim yData(PointCount - 1) As Double
        For i As Integer = 1 To PointCount
            xData(i - 1) = i
            yData(i - 1) = _seriesValues(i)
        Next
        With series
            .ChartType = C1.Chart.ChartType.Scatter
            .SetData(xData, yData)
            .Style.StrokeColor = Color.OrangeRed
            .Style.StrokeWidth = 3
        End With
        fc.Series.Add(series)

        fc.Header.Content = ResourceKeys.CellText.ChartTitle
        fc.ContextMenuStrip = Me.ContextMenuStrip2
        fc.Margin = New Padding(50)
        With fc.AxisX
            .Title = ResourceKeys.CellText.TimeAxisTitle
            .Format = ""
            .MajorGrid = True
        End With
        With fc.AxisY
            .Title = ""
            .Format = "#######"
            .AxisLine = True
            .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
        End With
        fc.EndUpdate()
        fc = Nothing
    End Sub

    ''' <summary>
    ''' Uses the same layout as BuildCombinedChart, but takes the trimmed light steel blue series
    ''' from ExtraValues instead of Divisors.
    ''' </summary>
    Public Sub bild2()
        Dim fc As FlexChart
        fc = Me.FlexChart1
        fc.BeginUpdate()
        fc.Series.Clear()

        Dim missingSeries As New Series
        Dim xData3(PointCount - 1) As Double
        Dim yData2(PointCount - 1) As Double
        For i As Integer = 1 To PointCount
            xData3(i - 1) = i
            ' Uses the same edge rule as in BuildCombinedChart, so both overlays leave the same
            ' positions blank for a given WindowSize and PointCount.
            If i <= WindowSize / 2 Then
                yData2(i - 1) = Double.NaN
            ElseIf i > PointCount - WindowSize / 2 Then
                yData2(i - 1) = Double.NaN
            Else
                yData2(i - 1) = ExtraValues(i)
            End If
        Next
        With missingSeries
            .ChartType = C1.Chart.ChartType.Scatter
            .SetData(xData3, yData2)
            .Style.StrokeColor = Color.LightSteelBlue
            .Style.StrokeWidth = 3
        End With
        fc.Series.Add(missingSeries)

        Dim strokeSeries2 As New Series
        Dim xData(PointCount - 1) As Double
        Dim yData(PointCount - 1) As Double
        For i As Integer = 1 To PointCount
            xData(i - 1) = i
            yData(i - 1) = _seriesValues(i)
        Next
        With strokeSeries2
            .ChartType = C1.Chart.ChartType.Scatter
            .SetData(xData, yData)
            .Style.StrokeColor = Color.OrangeRed
            .Style.StrokeWidth = 3
        End With
        fc.Series.Add(strokeSeries2)

        fc.Header.Content = ""
        fc.ContextMenuStrip = Me.ContextMenuStrip2
        fc.Margin = New Padding(50)
        With fc.AxisX
            .Title = ResourceKeys.CellText.TimeAxisTitle
            .Format = ""
            .MajorGrid = True
        End With
        With fc.AxisY
            .Title = ""
            .Format = "#######"
            .AxisLine = True
            .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
        End With
        fc.EndUpdate()
        fc = Nothing
    End Sub

End Class
End Namespace
