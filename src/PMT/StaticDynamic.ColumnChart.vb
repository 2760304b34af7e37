' Rebuilds FlexChart1 as a column chart over periods 1 to _periodCount. It draws one series from
' _buffer and splits _chartSeries into its positive and negative parts as two more series. All
' chart changes sit between BeginUpdate and EndUpdate, and the series are cleared first so that
' repeated calls replace the series rather than add to them.
Namespace PMT
    Partial Public Class StaticDynamic
        Inherits System.Windows.Forms.Form

#Region "Deklarationen"
#End Region

        Private Sub BuildChart()
            Dim n As Integer
            Dim i As Integer
            Dim Werto As Double()
            Dim Werty As Double()
            Dim serB0 As C1.Win.Chart.Series
            Dim serCV As C1.Win.Chart.Series
            Dim serTR As C1.Win.Chart.Series
            ' Flex-Chart
            With FlexChart1
                .BeginUpdate()
                .Series.Clear()
                .ContextMenuStrip = ContextMenuStrip2
                ' _buffer and _chartSeries are read at indices 1 through n, so both must hold at
                ' least n+1 elements; with n = 0 the arrays below are empty and every loop is
                ' skipped.
                n = _periodCount
                ' x-Achse
                ReDim Werto(n - 1)
                ReDim Werty(n - 1)
                'B0
                ' Serie einfügen
                serB0 = New C1.Win.Chart.Series()
                ' Messwerte in x und y
                For i = 1 To n
                    ' The x value is the period number itself, so array index 0 holds period 1.
                    Werto(i - 1) = i
                    Werty(i - 1) = _buffer(i)
                Next
                With serB0
                    .ChartType = C1.Chart.ChartType.Column
                    .SetData(Werto, Werty)
                    .Style.FillColor = Color.CornflowerBlue
                    .Name = Localization.SharedState.FirstSeriesName
                End With
                .Series.Add(serB0)
                'CV
                ' Serie einfügen
                serCV = New C1.Win.Chart.Series()
                ' Messwerte in y
                For i = 1 To n
                    Werto(i - 1) = i
                    ' Negative values become zero here and are drawn by the third series instead;
                    ' for example -4 gives 0 here and -4 below, while 3 gives 3 here and 0 below,
                    ' so each period shows at most one nonzero bar from these two series.
                    Werty(i - 1) = Math.Max(_chartSeries(i), 0.0F)
                Next
                With serCV
                    .ChartType = C1.Chart.ChartType.Column
                    .SetData(Werto, Werty)
                    .Style.FillColor = Color.OrangeRed
                    .Name = Localization.SharedState.PositiveSeriesName
                End With
                .Series.Add(serCV)
                'TR
                ' Serie einfügen
                serTR = New C1.Win.Chart.Series()
                ' Messwerte in y
                For i = 1 To n
                    Werto(i - 1) = i
                    Werty(i - 1) = Math.Min(_chartSeries(i), 0.0F)
                Next
                With serTR
                    .ChartType = C1.Chart.ChartType.Column
                    .SetData(Werto, Werty)
                    .Style.FillColor = Color.DimGray
                    .Name = Localization.SharedState.NegativeSeriesName
                End With
                .Series.Add(serTR)
                .Header.Content = ""
                .Margin = New System.Windows.Forms.Padding(50)
                .Legend.Position = C1.Chart.Position.Left
                ' Achsenbeschriftung
                With .AxisX
                    .Title = Localization.SharedState.XAxisTitle
                    .Format = CStr(LookupResource(2254))
                    .AxisLine = True
                    ' One major unit per period gives a tick and grid line at each integer x
                    ' value.
                    .MajorUnit = 1.0
                    .TitleStyle.Font = New Font(CStr(LookupResource(20818)), 14.0F, FontStyle.Regular)
                    .MajorGrid = True
                End With
                ' Axis-Konfiguration
                With .AxisY
                    .Title = Localization.SharedState.YAxisTitle
                    .Format = CStr(LookupResource(6572))
                    .AxisLine = True
                    .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
                    .TitleStyle.Font = New Font(CStr(LookupResource(20818)), 14.0F, FontStyle.Regular)
                End With
                ' Closes the batch opened by BeginUpdate, so the chart redraws once with all three
                ' series in place.
                .EndUpdate()
            End With
        End Sub

    End Class
End Namespace
