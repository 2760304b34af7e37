' Draws three variants of a trend chart on the form's single FlexChart, all built from the same
' form state: PointCount, WindowSize, _seriesValues, ExtraValues, AltValues, AxisMinimum and
' Amplitude, which must be filled before a bild method runs. Each method clears the chart's series
' and builds x and y arrays for x = 1 to PointCount. It then adds scatter series with stroke width
' 3 and sets the title, context menu, margin and axes before ending the update. bild3 draws three
' series, bild4 the last two of those, and bild5 one series, so calling one method replaces
' whatever another drew.
Namespace PMT
    Partial Public Class ZeitReih
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Plots ExtraValues with both ends masked, the raw _seriesValues in orange-red, and a
        ''' computed blue line, all against x = 1 to PointCount.
        ''' </summary>
        Public Sub bild3()

            Dim x As Integer

            Dim zr As C1.Win.Chart.FlexChart

            Dim ds1() As Double
            Dim ds2() As Double
            Dim ds3() As Double
            Dim ds4() As Double
            Dim ds5() As Double
            Dim ds6() As Double

            ' The update opens before ClearSeries and closes only after the axes are set, so every
            ' change in between falls inside one Begin/End pair. Old series are cleared so that
            ' repeat calls do not stack lines.
            zr = GetFlexChart1(Me)
            BeginChartUpdate(zr)
            ClearSeries(zr.Series)

            Dim kosargs1 As New C1.Win.Chart.Series

            ' The arrays are zero-based with PointCount slots while x runs from 1, hence the x - 1
            ' index. ExtraValues and _seriesValues are read at x itself, so they must accept
            ' indexes 1 through PointCount. With PointCount 0 the arrays are empty and the loop
            ' does not run.
            ds1 = New Double(PointCount - 1) {}
            ds2 = New Double(PointCount - 1) {}

            For x = 1 To PointCount
                ds1(x - 1) = x
                ' WindowSize / 2 is floating division, so points within half a window of either
                ' end get NaN and leave a gap. With PointCount 10 and WindowSize 4, x 1-2 and 9-10
                ' are NaN. With WindowSize 5 the limits are 2.5 and 7.5, which masks x 1-2 at the
                ' start but x 8-10 at the end.
                If x <= WindowSize / 2 Then
                    ds2(x - 1) = Double.NaN
                ElseIf x > PointCount - WindowSize / 2 Then
                    ds2(x - 1) = Double.NaN
                Else
                    ds2(x - 1) = ExtraValues(x)
                End If
            Next

            ' No stroke colour is set, so this series keeps the chart's default colour, unlike the
            ' two series that follow.
            With kosargs1
                .ChartType = C1.Chart.ChartType.Scatter
                SetSeriesData(kosargs1, ds1, New Double()() {ds2})
                SetChartStyleStrokeWidth(GetSeriesStyle(kosargs1), 3.0F)
            End With

            zr.Series.Add(kosargs1)

            Dim kosargs2 As New C1.Win.Chart.Series

            ds3 = New Double(PointCount - 1) {}
            ds4 = New Double(PointCount - 1) {}

            For x = 1 To PointCount
                ds3(x - 1) = x
                ds4(x - 1) = _seriesValues(x)
            Next

            With kosargs2
                .ChartType = C1.Chart.ChartType.Scatter
                SetSeriesData(kosargs2, ds3, New Double()() {ds4})
                SetChartStyleStroke(GetSeriesStyle(kosargs2), OrangeRedColor())
                SetChartStyleStrokeWidth(GetSeriesStyle(kosargs2), 3.0F)
            End With

            zr.Series.Add(kosargs2)

            Dim kosargs3 As New C1.Win.Chart.Series

            ds5 = New Double(PointCount - 1) {}
            ds6 = New Double(PointCount - 1) {}

            For x = 1 To PointCount
                ds5(x - 1) = x
                ' The y value passes x through IntToString and ConvertToFloat, then scales by
                ' Amplitude and offsets by AxisMinimum. If the round trip returns 4 for x = 4,
                ' then with AxisMinimum 10 and Amplitude 0.5 the point is at 12.
                ds6(x - 1) = AxisMinimum + Amplitude * ConvertToFloat(IntToString(x))
            Next

            With kosargs3
                .ChartType = C1.Chart.ChartType.Scatter
                SetSeriesData(kosargs3, ds5, New Double()() {ds6})
                SetChartStyleStroke(GetSeriesStyle(kosargs3), GetBlueColor())
                SetChartStyleStrokeWidth(GetSeriesStyle(kosargs3), 3.0F)
            End With

            zr.Series.Add(kosargs3)

            ' The header and the Y axis title use the same boxed key, so they change together.
            ' Padding(50) sets a 50-pixel margin on every side.
            SetChartTitleContent(GetChartHeader(zr), BoxInt(309450))
            SetControlContextMenuStrip(zr, GetContextMenuStrip2(Me))
            SetControlMargin(zr, New Padding(50))

            ' Both axes are held as Object and configured only through the Set helpers. Their
            ' formats use fixed boxed keys shared by all three methods.
            Dim achseX As Object = GetAxisX(zr)
            SetAxisTitle(achseX, ResourceKeys.CellText.XAxisTitle)
            SetAxisFormat(achseX, BoxInt(2254))
            SetAxisMajorGrid(achseX, True)

            Dim achseY As Object = GetAxisY(zr)
            SetAxisTitle(achseY, BoxInt(309450))
            SetAxisFormat(achseY, BoxInt(6572))
            SetAxisLine(achseY, True)
            SetAxisLabelAlignment(achseY, C1.Chart.AxisLabelAlignment.Center)

            EndChartUpdate(zr)

            ' Clearing the local reference leaves the chart itself on the form.
            zr = Nothing

        End Sub

        ''' <summary>
        ''' Same layout as bild3 without the masked ExtraValues series: only the raw _seriesValues
        ''' in orange-red and the computed blue line, under its own title key.
        ''' </summary>
        Public Sub bild4()

            Dim x As Integer

            Dim zr As C1.Win.Chart.FlexChart

            Dim ds1() As Double
            Dim ds2() As Double
            Dim ds3() As Double
            Dim ds4() As Double

            zr = GetFlexChart1(Me)
            BeginChartUpdate(zr)
            ClearSeries(zr.Series)

            Dim kosargs1 As New C1.Win.Chart.Series

            ds1 = New Double(PointCount - 1) {}
            ds2 = New Double(PointCount - 1) {}

            For x = 1 To PointCount
                ds1(x - 1) = x
                ds2(x - 1) = _seriesValues(x)
            Next

            With kosargs1
                .ChartType = C1.Chart.ChartType.Scatter
                SetSeriesData(kosargs1, ds1, New Double()() {ds2})
                SetChartStyleStroke(GetSeriesStyle(kosargs1), OrangeRedColor())
                SetChartStyleStrokeWidth(GetSeriesStyle(kosargs1), 3.0F)
            End With

            zr.Series.Add(kosargs1)

            Dim kosargs2 As New C1.Win.Chart.Series

            ds3 = New Double(PointCount - 1) {}
            ds4 = New Double(PointCount - 1) {}

            For x = 1 To PointCount
                ds3(x - 1) = x
                ' Same formula as the blue series in bild3, so both charts show the same line for
                ' the same state.
                ds4(x - 1) = AxisMinimum + Amplitude * ConvertToFloat(IntToString(x))
            Next

            With kosargs2
                .ChartType = C1.Chart.ChartType.Scatter
                SetSeriesData(kosargs2, ds3, New Double()() {ds4})
                SetChartStyleStroke(GetSeriesStyle(kosargs2), GetBlueColor())
                SetChartStyleStrokeWidth(GetSeriesStyle(kosargs2), 3.0F)
            End With

            zr.Series.Add(kosargs2)

            SetChartTitleContent(GetChartHeader(zr), BoxInt(309486))
            SetControlContextMenuStrip(zr, GetContextMenuStrip2(Me))
            SetControlMargin(zr, New Padding(50))

            Dim achseX As Object = GetAxisX(zr)
            SetAxisTitle(achseX, ResourceKeys.CellText.XAxisTitle)
            SetAxisFormat(achseX, BoxInt(2254))
            SetAxisMajorGrid(achseX, True)

            Dim achseY As Object = GetAxisY(zr)
            SetAxisTitle(achseY, BoxInt(309486))
            SetAxisFormat(achseY, BoxInt(6572))
            SetAxisLine(achseY, True)
            SetAxisLabelAlignment(achseY, C1.Chart.AxisLabelAlignment.Center)

            EndChartUpdate(zr)

            zr = Nothing

        End Sub

        ''' <summary>
        ''' Draws one series of AltValues with the same end masking as the first series in bild3,
        ''' under its own title key.
        ''' </summary>
        Public Sub bild5()

            Dim x As Integer

            Dim zr As C1.Win.Chart.FlexChart

            Dim ds1() As Double
            Dim ds2() As Double

            zr = GetFlexChart1(Me)
            BeginChartUpdate(zr)
            ClearSeries(zr.Series)

            Dim kosargs1 As New C1.Win.Chart.Series

            ds1 = New Double(PointCount - 1) {}
            ds2 = New Double(PointCount - 1) {}

            For x = 1 To PointCount
                ds1(x - 1) = x
                ds2(x - 1) = _seriesValues(x)
                ' Every branch replaces the value read from _seriesValues, so only AltValues or
                ' NaN reaches the chart. The NaN ranges follow the same WindowSize / 2 limits as
                ' in bild3.
                If x <= WindowSize / 2 Then
                    ds2(x - 1) = Double.NaN
                ElseIf x > PointCount - WindowSize / 2 Then
                    ds2(x - 1) = Double.NaN
                Else
                    ds2(x - 1) = AltValues(x)
                End If
            Next

            With kosargs1
                .ChartType = C1.Chart.ChartType.Scatter
                SetSeriesData(kosargs1, ds1, New Double()() {ds2})
                SetChartStyleStrokeWidth(GetSeriesStyle(kosargs1), 3.0F)
            End With

            zr.Series.Add(kosargs1)

            ' The title and the Y axis title share this key, as in the other two methods.
            SetChartTitleContent(GetChartHeader(zr), BoxInt(309506))
            SetControlContextMenuStrip(zr, GetContextMenuStrip2(Me))
            SetControlMargin(zr, New Padding(50))

            Dim achseX As Object = GetAxisX(zr)
            SetAxisTitle(achseX, ResourceKeys.CellText.XAxisTitle)
            SetAxisFormat(achseX, BoxInt(2254))
            SetAxisMajorGrid(achseX, True)

            Dim achseY As Object = GetAxisY(zr)
            SetAxisTitle(achseY, BoxInt(309506))
            SetAxisFormat(achseY, BoxInt(6572))
            SetAxisLine(achseY, True)
            SetAxisLabelAlignment(achseY, C1.Chart.AxisLabelAlignment.Center)

            ' Closes the update opened at the start, so it has to come after the last series and
            ' axis change.
            EndChartUpdate(zr)

            zr = Nothing

        End Sub

    End Class
End Namespace
