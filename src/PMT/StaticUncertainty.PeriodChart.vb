' Draws the per-period values on FlexChart1 as three column series. Amounts go into one series,
' and Weights are split into a positive and a negative series. Each redraw clears the old series,
' so repeated calls replace the chart rather than add to it. The drawing runs between BeginUpdate
' and EndUpdate, so the chart refreshes once at the end.
Imports C1.Chart
Imports C1.Win.Chart

Namespace PMT
    Partial Public Class StaticUncertainty
        Inherits System.Windows.Forms.Form

#Region "Zeichnen der Kurve"
        ''' <summary>
        ''' Zeichnen der Periodenwerte als Säulendiagramm
        ''' </summary>
        Private Sub FunktionZeichnen()

            Dim i As Integer
            Dim n, k, m As Series
            Dim x(), y() As Double
            Dim max As Integer

            With FlexChart1
                ' Batches every change below so the chart is not redrawn after each series or axis
                ' setting.
                .BeginUpdate()
                .Series.Clear()
                .ContextMenuStrip = ContextMenuStrip2

                max = PeriodCount

                ' The arrays are zero-based with PeriodCount entries, while Amounts and Weights
                ' are read from index 1 to PeriodCount. A count of 0 gives empty arrays, and the
                ' chart has no columns.
                ReDim x(max - 1)
                ReDim y(max - 1)

                n = New Series

                For i = 1 To max
                    x(i - 1) = i
                    y(i - 1) = Amounts(i)
                Next

                With n
                    .ChartType = ChartType.Column
                    SetSeriesData(n, x, New Double()() {y})
                    .Style.FillColor = Color.CornflowerBlue
                    .Name = ResourceKeys.CellText.locReiheMenge
                End With
                .Series.Add(n)

                k = New Series

                For i = 1 To max
                    x(i - 1) = i
                    ' Weights are split by sign. A weight of -3 gives 0 here and -3 in the
                    ' OrangeRed series, so each period shows one visible column above or below
                    ' zero.
                    y(i - 1) = Math.Max(Weights(i), 0.0F)
                Next

                With k
                    .ChartType = ChartType.Column
                    SetSeriesData(k, x, New Double()() {y})
                    .Style.FillColor = Color.LightGreen
                    .Name = ResourceKeys.CellText.locReihePositiv
                End With
                .Series.Add(k)

                m = New Series

                For i = 1 To max
                    x(i - 1) = i
                    y(i - 1) = Math.Min(Weights(i), 0.0F)
                Next

                With m
                    .ChartType = ChartType.Column
                    SetSeriesData(m, x, New Double()() {y})
                    .Style.FillColor = Color.OrangeRed
                    .Name = ResourceKeys.CellText.locReiheNegativ
                End With
                .Series.Add(m)

                .Header.Content = ""
                .Margin = New Padding(50)
                .Legend.Position = Position.Left

                With .AxisX
                    .Title = ResourceKeys.CellText.locDiagramXAchse
                    .Format = CStr(GetResource(2254))
                    .AxisLine = True
                    ' A step of 1 puts one tick and grid line at each whole period number.
                    .MajorUnit = 1
                    .TitleStyle.Font = New Font(CStr(GetResource(20818)), 14.0F, FontStyle.Regular)
                    .MajorGrid = True
                End With

                With .AxisY
                    .Title = ResourceKeys.CellText.locDiagramYAchse
                    .Format = CStr(GetResource(6572))
                    .AxisLine = True
                    .LabelAlignment = AxisLabelAlignment.Center
                    .TitleStyle.Font = New Font(CStr(GetResource(20818)), 14.0F, FontStyle.Regular)
                End With

                ' Ends the batch that BeginUpdate started, so the chart renders once with all
                ' three series and both axes set.
                .EndUpdate()
            End With

        End Sub

#End Region

        Private Sub Hilfe_Click(sender As Object, e As EventArgs)
            HilfeAufrufen()
        End Sub

    End Class
End Namespace
