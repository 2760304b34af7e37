' Builds two FlexChart views on the KANBAN form from 1-based arrays that are filled elsewhere.
' Auslastbild plots Averages, Targets and MainDiagonal as three stacked series over x = 1..nWerte
' on the first chart. Produktionsfunktion first writes a header and one row per station into the
' station list. It then plots Forecasts against Residuals on the second chart, puts a text label
' above each point, and pads the axis ranges around the data. Both methods clear and rebuild their
' chart's series on every call. The second chart's annotation layer is created once and reused.
Imports C1.Win.Chart
Imports C1.Win.Chart.Annotation

Namespace PMT
    Partial Public Class KANBAN
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Created on the first Produktionsfunktion call and kept afterwards, so later calls clear
        ''' and refill the same layer instead of attaching another one to the chart.
        ''' </summary>
        Private _productionAnnotationLayer As C1.Win.Chart.Annotation.AnnotationLayer

        ''' <summary>
        ''' nWerte is the number of points and is converted with CInt. Each series maps x = i to the
        ''' source array at index i, stored in slot i - 1. For example, nWerte = 3 gives x {1,2,3}
        ''' and y {Averages(1),Averages(2),Averages(3)}.
        ''' </summary>
        Public Sub Auslastbild(ByVal nWerte As Object)
            Dim i As Integer
            Dim s1 As C1.Win.Chart.Series
            Dim x1() As Double
            Dim y1() As Double
            Dim s2 As C1.Win.Chart.Series
            Dim x2() As Double
            Dim y2() As Double
            Dim s3 As C1.Win.Chart.Series
            Dim x3() As Double
            Dim y3() As Double

            ' Clearing first makes each call replace the previous three series rather than adding
            ' to them.
            CType(GetFlexChart1(Me), C1.Win.Chart.FlexChart).Series.Clear()
            With CType(GetFlexChart1(Me), C1.Win.Chart.FlexChart)
                s1 = New C1.Win.Chart.Series()
                ' An upper bound of nWerte - 1 gives exactly nWerte slots, matching the 1..nWerte
                ' loop.
                x1 = New Double(CInt(nWerte - 1)) {}
                y1 = New Double(CInt(nWerte - 1)) {}
                For i = 1 To CInt(nWerte)
                    x1(i - 1) = i
                    y1(i - 1) = Averages(i)
                Next
                With s1
                    SetSeriesData(s1, x1, New Double()() {y1})
                    .Style.StrokeWidth = 3
                    .Style.StrokeColor = Color.LightBlue
                    .Style.FillColor = Color.LightBlue
                    .Name = ResourceKeys.CellText.AverageSeriesName
                End With
                .Series.Add(s1)

                s2 = New C1.Win.Chart.Series()
                x2 = New Double(CInt(nWerte - 1)) {}
                y2 = New Double(CInt(nWerte - 1)) {}
                For i = 1 To CInt(nWerte)
                    x2(i - 1) = i
                    y2(i - 1) = Targets(i)
                Next
                With s2
                    SetSeriesData(s2, x2, New Double()() {y2})
                    .Style.StrokeWidth = 3
                    .Style.StrokeColor = Color.OrangeRed
                    .Style.FillColor = Color.OrangeRed
                    .Name = ResourceKeys.CellText.TargetSeriesName
                End With
                .Series.Add(s2)

                s3 = New C1.Win.Chart.Series()
                x3 = New Double(CInt(nWerte - 1)) {}
                y3 = New Double(CInt(nWerte - 1)) {}
                For i = 1 To CInt(nWerte)
                    x3(i - 1) = i
                    y3(i - 1) = MainDiagonal(i)
                Next
                With s3
                    SetSeriesData(s3, x3, New Double()() {y3})
                    .Style.StrokeWidth = 3
                    .Style.StrokeColor = Color.LightGreen
                    .Style.FillColor = Color.LightGreen
                    .Name = ResourceKeys.CellText.DiagonalSeriesName
                End With
                .Series.Add(s3)

                ' With stacking, each series is drawn on top of the ones added before it. The
                ' plotted top at each x is therefore the sum of the average, target and diagonal
                ' values, in that add order.
                .Stacking = C1.Chart.Stacking.Stacked
                .Header.Content = ResourceKeys.CellText.UtilizationTitle
                .ContextMenuStrip = GetContextMenuStrip2(Me)
                .Margin = New Padding(50)
                With .AxisX
                    .Title = LookupResourceByIndex(31796)
                    .Format = LookupResourceByIndex(2254)
                    .AxisLine = True
                    .MinorGrid = False
                    .MajorGrid = False
                End With
                With .AxisY
                    .Title = ResourceKeys.CellText.UtilizationAxisTitle
                    .Format = LookupResourceByIndex(5492)
                    .AxisLine = True
                    .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
                    .MinorGrid = False
                    .MajorGrid = False
                End With
            End With
        End Sub

        Public Sub Produktionsfunktion()
            Dim i As Integer
            Dim DPChartLayer As C1.Win.Chart.Annotation.AnnotationLayer
            Dim s1 As C1.Win.Chart.Series
            Dim xValues1() As Double
            Dim yValues1() As Double
            Dim minX As Double
            Dim minY As Double
            Dim maxX As Double
            Dim maxY As Double
            Dim annot As C1.Win.Chart.Annotation.Rectangle

            ' The header and station rows are written only when there is at least one station. The
            ' chart below is still cleared and rebuilt when RowIndex is 0.
            If RowIndex > 0 Then
                AppResources.FontDefaults.RowText = ResourceKeys.CellText.NumberHeader & LookupResourceByIndex(5522) & ResourceKeys.CellText.NameHeader & LookupResourceByIndex(5522) & ResourceKeys.CellText.InputLabel & LookupResourceByIndex(5522) & ResourceKeys.CellText.OutputLabel
                AddGridItem(GetStationList(Me), AppResources.FontDefaults.RowText)
                For i = 1 To RowIndex
                    ' Row i shows the number i, the label, Residuals(i) as input and Forecasts(i)
                    ' as output. The fields are joined by the same separator resource used in the
                    ' header.
                    AppResources.FontDefaults.RowText = Format(i, LookupResourceByIndex(2254)) & LookupResourceByIndex(5522) & _labels(i) & LookupResourceByIndex(5522) & Format(Residuals(i), LookupResourceByIndex(6982)) & LookupResourceByIndex(5522) & Format(Forecasts(i), LookupResourceByIndex(6982))
                    AddGridItem(GetStationList(Me), AppResources.FontDefaults.RowText)
                Next
            End If

            With CType(GetFlexChart2(Me), C1.Win.Chart.FlexChart)
                .Series.Clear()
                If _productionAnnotationLayer Is Nothing Then
                    _productionAnnotationLayer = New C1.Win.Chart.Annotation.AnnotationLayer(CType(GetFlexChart2(Me), C1.Win.Chart.FlexChart))
                End If
                DPChartLayer = _productionAnnotationLayer
                ' Clearing old labels keeps the annotations in step with the points of the series
                ' built below.
                DPChartLayer.Annotations.Clear()

                s1 = New C1.Win.Chart.Series()
                ' When RowIndex is 0, both arrays are empty (upper bound -1) and the series has no
                ' points.
                xValues1 = New Double(RowIndex - 1) {}
                yValues1 = New Double(RowIndex - 1) {}
                For i = 1 To RowIndex
                    ' Residuals go on the X axis and Forecasts on the Y axis, matching the input
                    ' and output axis titles set below.
                    xValues1(i - 1) = Residuals(i)
                    yValues1(i - 1) = Forecasts(i)
                Next
                With s1
                    .ChartType = C1.Chart.ChartType.Line
                    SetSeriesData(s1, xValues1, New Double()() {yValues1})
                    .Style.StrokeWidth = 3
                    .Style.StrokeColor = Color.LightSkyBlue
                    .Style.FillColor = Color.LightSkyBlue
                End With

                ' The loop is 0-based because PointIndex counts series points from 0, while
                ' _labels is 1-based, hence _labels(i + 1). Each rectangle is tied to point i of
                ' series 0 by data index and placed above that point.
                For i = 0 To RowIndex - 1
                    annot = New C1.Win.Chart.Annotation.Rectangle(_labels(i + 1))
                    DPChartLayer.Annotations.Add(annot)
                    annot.Attachment = C1.Chart.Annotation.AnnotationAttachment.DataIndex
                    annot.SeriesIndex = 0
                    annot.PointIndex = i
                    annot.Position = C1.Chart.Annotation.AnnotationPosition.Top
                    annot.Height = 20
                    annot.Width = 100
                    ' Transparent fill and stroke hide the rectangle itself, so only its label
                    ' text is visible.
                    annot.Style.FillColor = Color.FromArgb(100, Color.Transparent)
                    annot.Style.Fill = Brushes.Transparent
                    annot.Style.StrokeColor = Color.Transparent
                    annot.Style.StrokeWidth = 0
                Next

                ' These starting values are replaced by real data whenever a point is below 99999
                ' or above 0. For example, residuals {40, 120} give minX 40 and maxX 120.
                minX = 99999
                minY = 99999
                maxX = 0
                maxY = 0
                For i = 1 To RowIndex
                    If Residuals(i) < minX Then
                        minX = Residuals(i)
                    End If
                    If Forecasts(i) < minY Then
                        minY = Forecasts(i)
                    End If
                    If Residuals(i) > maxX Then
                        maxX = Residuals(i)
                    End If
                    If Forecasts(i) > maxY Then
                        maxY = Forecasts(i)
                    End If
                Next

                ' The series is added after the annotations are created, but both refer to it only
                ' through series index 0 and the point indices.
                .Series.Add(s1)
                .Header.Content = ResourceKeys.CellText.OutputLabel & LookupResourceByIndex(2248) & ResourceKeys.CellText.VersusLabel & LookupResourceByIndex(2248) & ResourceKeys.CellText.InputLabel
                .ContextMenuStrip = GetContextMenuStrip2(Me)
                .Margin = New Padding(50)
                With .AxisX
                    .Title = ResourceKeys.CellText.InputLabel
                    .Format = LookupResourceByIndex(5492)
                    .AxisLine = True
                    .MinorGrid = False
                    .MajorGrid = False
                    ' The axis range is widened by 10% on each side. For example, minX 40 and maxX
                    ' 120 give an X axis from 36 to 132, so the end points do not sit on the
                    ' border.
                    .Min = minX * 0.9
                    .Max = maxX * 1.1
                End With
                With .AxisY
                    .Title = ResourceKeys.CellText.OutputLabel
                    .Format = LookupResourceByIndex(5492)
                    .AxisLine = True
                    .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
                    .MinorGrid = False
                    .MajorGrid = False
                    ' The Y axis is padded the same way. For example, forecasts from 50 to 200
                    ' give a range of 45 to 220.
                    .Min = minY * 0.9
                    .Max = maxY * 1.1
                End With
            End With
            ' This runs after both the station rows and the chart have been rebuilt.
            AutoSizeColumns(Nothing, Nothing)
        End Sub

    End Class
End Namespace
