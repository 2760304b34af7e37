' Draws a control chart in the FlexChart1 control from values already held in the form's fields.
' Each call removes all existing series and then builds four new ones. One series plots a value
' for each column, and three series draw flat reference rows. The X-Karte menu item decides which
' fields are plotted, and it also sets the header and the Y-axis range. The chart is made visible
' only at the end, after the series and axes are set.
Namespace PMT
    Partial Public Class prozkon
        Inherits Form

        ''' <summary>
        ''' Rebuilds every series from the fields on each call, so the fields must be set first. The
        ''' mode depends on XKarteToolStripMenuItem.Checked.
        ''' </summary>
        Public Sub Kontrollkarte()
            ' One loop counter serves every loop in both branches. Each loop starts at 1, so the
            ' value from the loop before it never carries over.
            Dim i As Integer

            'REM Alle Series-Objekte entfernen
            FlexChart1.Series.Clear()

            ' When checked, ColumnTotals is plotted against flat rows at SumOfColumns, ResultA and
            ' ResultB. Otherwise, _resultValues is plotted against flat rows at TotalRange,
            ' ResultA and ResultB.
            If XKarteToolStripMenuItem.Checked Then
                Dim seriesTotals As New C1.Win.Chart.Series()
                Dim seriesSum As New C1.Win.Chart.Series()
                Dim seriesResultA As New C1.Win.Chart.Series()
                Dim seriesResultB As New C1.Win.Chart.Series()

                ' VB array bounds are upper indexes, so xTotals holds ColumnCount + 1 slots. The
                ' loops fill only slots 1 and up, so slot 0 stays at (0, 0) and is still passed to
                ' SetData.
                Dim xTotals(ColumnCount) As Double
                Dim xSum(ColumnCount + 2) As Double
                Dim xResultA(ColumnCount + 2) As Double
                Dim xResultB(ColumnCount + 2) As Double
                Dim yTotals(ColumnCount) As Double
                Dim ySum(ColumnCount + 2) As Double
                Dim yResultA(ColumnCount + 2) As Double
                Dim yResultB(ColumnCount + 2) As Double

                For i = 1 To ColumnCount
                    xTotals(i) = i
                    yTotals(i) = CDbl(CStr(ColumnTotals(i)))
                Next

                With seriesTotals
                    .ChartType = C1.Chart.ChartType.LineSymbols
                    .SetData(xTotals, yTotals)
                    .Style.StrokeWidth = 2
                    .Style.FillColor = Color.Green
                    .Style.StrokeColor = Color.Green
                End With

                ' The reference rows run to ColumnCount + 2, two positions past the last plotted
                ' column. For example, with ColumnCount = 5 the totals cover x = 1 to 5 and the
                ' rows cover x = 1 to 7.
                For i = 1 To ColumnCount + 2
                    xSum(i) = i
                    ySum(i) = CDbl(CStr(SumOfColumns))
                Next

                With seriesSum
                    ' Scatter draws unconnected symbols, so a constant value shows as a row of
                    ' dots at one height rather than a joined line.
                    .ChartType = C1.Chart.ChartType.Scatter
                    .SetData(xSum, ySum)
                    .Style.StrokeWidth = 2
                    .Style.FillColor = Color.Blue
                    .Style.StrokeColor = Color.Blue
                End With

                For i = 1 To ColumnCount + 2
                    xResultA(i) = i
                    yResultA(i) = CDbl(CStr(ResultA))
                Next

                With seriesResultA
                    .ChartType = C1.Chart.ChartType.Scatter
                    .SetData(xResultA, yResultA)
                    .Style.StrokeWidth = 2
                    .Style.FillColor = Color.Red
                    .Style.StrokeColor = Color.Red
                End With

                For i = 1 To ColumnCount + 2
                    xResultB(i) = i
                    yResultB(i) = CDbl(CStr(ResultB))
                Next

                With seriesResultB
                    .ChartType = C1.Chart.ChartType.Scatter
                    .SetData(xResultB, yResultB)
                    .Style.StrokeWidth = 2
                    .Style.FillColor = Color.Red
                    .Style.StrokeColor = Color.Red
                End With

                ' The header and axis texts come from GetResourceObject. Series are added in a
                ' fixed order, so the plotted values are drawn first and the reference rows after
                ' them.
                With FlexChart1
                    .Header.Content = GetResourceObject(259014)
                    .ContextMenuStrip = ContextMenuStrip2
                    .Margin = New Padding(50)
                    .Series.Add(seriesTotals)
                    .Series.Add(seriesSum)
                    .Series.Add(seriesResultA)
                    .Series.Add(seriesResultB)

                    '*(X-Achse der Kontrollkarte formatieren)
                    With .AxisX
                        .Title = GetResourceObject(259032)
                        .Format = GetResourceObject(2254)
                        .AxisLine = True
                        .MajorGrid = True
                        .MajorUnit = 1
                        ' Starting the axis at 1 keeps the unfilled slot 0 at x = 0 outside the
                        ' visible range.
                        .Min = 1
                    End With

                    '*(Y-Achse der Kontrollkarte formatieren)
                    With .AxisY
                        .Title = GetResourceObject(154824)
                        .Format = GetResourceObject(6572)
                        .AxisLine = True
                        .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
                        ' The range pads half of TotalRange beyond ResultA and ResultB. For
                        ' example, ResultA = 10, ResultB = 20 and TotalRange = 4 give a range from
                        ' 8 to 22. If ResultA is not below ResultB, Min is not below Max.
                        .Min = CDbl(CStr(ResultA - 0.5 * TotalRange))
                        .Max = CDbl(CStr(ResultB + 0.5 * TotalRange))
                    End With
                End With
            Else
                ' This branch keeps the same four-series layout, colours and X axis as the checked
                ' branch. Only the plotted fields, the header and the Y range differ.
                Dim seriesValues As New C1.Win.Chart.Series()
                Dim seriesRange As New C1.Win.Chart.Series()
                Dim seriesResultA As New C1.Win.Chart.Series()
                Dim seriesResultB As New C1.Win.Chart.Series()

                ' Sizing works as in the other branch: slot 0 of each array stays at zero, and the
                ' rows extend two positions past the last column.
                Dim xValues(ColumnCount) As Double
                Dim xRange(ColumnCount + 2) As Double
                Dim xResultA(ColumnCount + 2) As Double
                Dim xResultB(ColumnCount + 2) As Double
                Dim yValues(ColumnCount) As Double
                Dim yRange(ColumnCount + 2) As Double
                Dim yResultA(ColumnCount + 2) As Double
                Dim yResultB(ColumnCount + 2) As Double

                For i = 1 To ColumnCount
                    xValues(i) = i
                    ' _resultValues is read from index 1 to ColumnCount, so it must hold at least
                    ' ColumnCount + 1 entries or this line throws.
                    yValues(i) = CDbl(CStr(_resultValues(i)))
                Next

                With seriesValues
                    .ChartType = C1.Chart.ChartType.LineSymbols
                    .SetData(xValues, yValues)
                    .Style.StrokeWidth = 2
                    .Style.FillColor = Color.Green
                    .Style.StrokeColor = Color.Green
                End With

                For i = 1 To ColumnCount + 2
                    xRange(i) = i
                    ' TotalRange itself is drawn here as a flat row, while the other branch uses
                    ' it only to pad the Y axis.
                    yRange(i) = CDbl(CStr(TotalRange))
                Next

                With seriesRange
                    .ChartType = C1.Chart.ChartType.Scatter
                    .SetData(xRange, yRange)
                    .Style.StrokeWidth = 2
                    .Style.FillColor = Color.Blue
                    .Style.StrokeColor = Color.Blue
                End With

                For i = 1 To ColumnCount + 2
                    xResultA(i) = i
                    yResultA(i) = CDbl(CStr(ResultA))
                Next

                With seriesResultA
                    .ChartType = C1.Chart.ChartType.Scatter
                    .SetData(xResultA, yResultA)
                    .Style.StrokeWidth = 2
                    .Style.FillColor = Color.Red
                    .Style.StrokeColor = Color.Red
                End With

                For i = 1 To ColumnCount + 2
                    xResultB(i) = i
                    yResultB(i) = CDbl(CStr(ResultB))
                Next

                With seriesResultB
                    .ChartType = C1.Chart.ChartType.Scatter
                    .SetData(xResultB, yResultB)
                    .Style.StrokeWidth = 2
                    .Style.FillColor = Color.Red
                    .Style.StrokeColor = Color.Red
                End With

                With FlexChart1
                    .Header.Content = GetResourceObject(259056)
                    .ContextMenuStrip = ContextMenuStrip2
                    .Margin = New Padding(50)
                    .Series.Add(seriesValues)
                    .Series.Add(seriesRange)
                    .Series.Add(seriesResultA)
                    .Series.Add(seriesResultB)

                    '*(X-Achse der Kontrollkarte formatieren)
                    With .AxisX
                        .Title = GetResourceObject(259032)
                        .Format = GetResourceObject(2254)
                        .AxisLine = True
                        .MajorGrid = True
                        .MajorUnit = 1
                        .Min = 1
                    End With

                    '*(Y-Achse der Kontrollkarte formatieren)
                    With .AxisY
                        .Title = GetResourceObject(154824)
                        .Format = GetResourceObject(6572)
                        .AxisLine = True
                        .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
                        ' The axis starts at zero instead of a value taken from ResultA. With
                        ' ResultB = 20 and TotalRange = 4, the visible range is 0 to 24.
                        .Min = CDbl(CStr(0))
                        .Max = CDbl(CStr(ResultB + TotalRange))
                    End With
                End With
            End If

            ' The chart is shown only after both branches have finished adding series and setting
            ' the axes.
            FlexChart1.Visible = True

        End Sub
    End Class
End Namespace
