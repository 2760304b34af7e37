' Fills FlexChart1 with line data taken from the form's 1-based arrays, plotting each value
' against its row number 1 to _rowCount. bild0 draws one series from _yValues, as a scatter or
' column chart. bild2 draws a comparison that depends on IsSplitMode and ShowResiduals. Both
' methods first clear every existing series, do all their work between BeginUpdate and EndUpdate,
' and then set the header, the context menu and the axes.
Namespace PMT
Partial Class MultRegression
    Inherits System.Windows.Forms.Form

    Private PrimaryValues() As Double
    ''' <summary>
    ''' Is read only in bild2 and only when IsSplitMode is set. When True, bild2 plots Residuals and
    ''' XValues instead of TertiaryValues.
    ''' </summary>
    Private ShowResiduals As Boolean

    ''' <summary>
    ''' Because the series list is cleared first, calling this again replaces the chart instead of
    ''' adding to it.
    ''' </summary>
    Sub bild0()

        Dim ser As C1.Win.Chart.Series
        Dim line1 As C1.Win.Chart.Series
        Dim myFC As C1.Win.Chart.FlexChart
        Dim x(), y() As Double


        myFC = FlexChart1
        myFC.BeginUpdate()
        myFC.Series.Clear()

        ser = New C1.Win.Chart.Series
        ' Source arrays are read 1-based (index 0 is never read), so they need an upper bound of
        ' at least _rowCount. The plot arrays are 0-based. For example, _rowCount = 3 gives x = 1,
        ' 2, 3 and y = _yValues(1..3).
        ReDim x(_rowCount - 1)
        ReDim y(_rowCount - 1)

        For i = 1 To _rowCount
            x(i - 1) = i
            y(i - 1) = _yValues(i)
        Next

        ' line1 is another reference to ser, so everything set through it configures the same
        ' series that is added below.
        line1 = ser
        line1.Name = GetResourceObject(199802)

        ' Only ModeIndex 1 gives columns; 0 and every other value fall back to a scatter plot.
        Select Case ModeIndex
            Case 0
                line1.ChartType = C1.Chart.ChartType.Scatter
            Case 1
                line1.ChartType = C1.Chart.ChartType.Column
            Case Else
                line1.ChartType = C1.Chart.ChartType.Scatter
        End Select

        line1.SetData(x, y)
        line1.Style.StrokeColor = Color.OrangeRed
        line1.Style.StrokeWidth = 3.0F
        ' Only the alias is dropped; ser still holds the configured series.
        line1 = Nothing

        myFC.Series.Add(ser)

        myFC.Header.Content = ResourceKeys.CellText.PrimaryChartTitle
        myFC.ContextMenuStrip = ContextMenuStrip2
        myFC.Margin = New Padding(50)

        With myFC.AxisX
            .Title = ResourceKeys.CellText.XAxisTitle
            .Format = GetResourceObject(2254)
            .MajorGrid = True
        End With

        With myFC.AxisY
            .Title = GetResourceObject(41054)
            .Format = GetResourceObject(6572)
            .AxisLine = True
            .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
        End With

        ' Pairs with the BeginUpdate above, so the chart redraws once with all of these settings
        ' applied.
        myFC.EndUpdate()
        myFC = Nothing
    End Sub

    ''' <summary>
    ''' Draws a different set of series for each mode. Outside split mode it draws two: _yValues and
    ''' SecondaryValues. In split mode without residuals it draws one: TertiaryValues. In split mode
    ''' with residuals it draws two: Residuals and XValues.
    ''' </summary>
    Sub bild2()

        Dim ser, ser2, ser3, line1, line2, line3, line4, line5 As C1.Win.Chart.Series
        Dim myFC As C1.Win.Chart.FlexChart
        Dim ax As C1.Win.Chart.Axis
        Dim x(), y(), ya(), yb() As Double

        myFC = FlexChart1
        myFC.BeginUpdate()
        myFC.Series.Clear()

        ser = New C1.Win.Chart.Series
        ' x is filled again in the loop below in every mode, so the primary series and later
        ' series share the same row numbers.
        ReDim x(_rowCount - 1)
        ReDim y(_rowCount - 1)

        ' The primary _yValues series appears only outside split mode.
        If Not IsSplitMode Then
            For i = 1 To _rowCount
                x(i - 1) = i
                y(i - 1) = _yValues(i)
            Next

            line1 = ser
            line1.ChartType = C1.Chart.ChartType.Scatter
            line1.SetData(x, y)
            line1.Style.StrokeColor = Color.OrangeRed
            line1.Style.StrokeWidth = 3.0F
            line1.Name = ResourceKeys.CellText.PrimarySeriesPrefix & GetResourceObject(199832)
            line1 = Nothing

            myFC.Series.Add(ser)
        End If

        ser2 = New C1.Win.Chart.Series
        ser3 = New C1.Win.Chart.Series
        ReDim ya(_rowCount - 1)
        ' yb is filled only in the split-with-residuals case; in other modes it keeps its zeros
        ' and is never plotted.
        ReDim yb(_rowCount - 1)

        ' For example, with _rowCount = 2 in split mode with residuals, x = 1, 2, ya =
        ' Residuals(1), Residuals(2) and yb = XValues(1), XValues(2).
        For i = 1 To _rowCount
            If IsSplitMode Then
                If Not ShowResiduals Then
                    x(i - 1) = i
                    ya(i - 1) = TertiaryValues(i)
                Else
                    x(i - 1) = i
                    ya(i - 1) = Residuals(i)
                    yb(i - 1) = XValues(i)
                End If
            Else
                x(i - 1) = i
                ya(i - 1) = SecondaryValues(i)
            End If
        Next

        If IsSplitMode Then
            If Not ShowResiduals Then
                line5 = ser2
                line5.ChartType = C1.Chart.ChartType.Scatter
                line5.SetData(x, ya)
                line5.Style.StrokeColor = Color.DarkCyan
                line5.Style.StrokeWidth = 3.0F
                line5.Name = ResourceKeys.CellText.TertiaryTitle
                line5 = Nothing

                myFC.Series.Add(ser2)
            Else
                line3 = ser2
                line3.ChartType = C1.Chart.ChartType.Scatter
                line3.SetData(x, ya)
                line3.Style.StrokeColor = Color.DarkCyan
                line3.Style.StrokeWidth = 3.0F
                line3.Name = ResourceKeys.CellText.ResidualTitle
                line3 = Nothing

                myFC.Series.Add(ser2)

                line4 = ser3
                line4.ChartType = C1.Chart.ChartType.Scatter
                line4.SetData(x, yb)
                line4.Style.StrokeColor = Color.DarkMagenta
                line4.Style.StrokeWidth = 3.0F
                line4.Name = ResourceKeys.CellText.XValuesTitle
                line4 = Nothing

                myFC.Series.Add(ser3)
            End If
        Else
            line2 = ser2
            line2.ChartType = C1.Chart.ChartType.Scatter
            line2.SetData(x, ya)
            line2.Style.StrokeColor = Color.Blue
            line2.Style.StrokeWidth = 3.0F
            line2.Name = ResourceKeys.CellText.SecondaryTitle
            line2 = Nothing

            myFC.Series.Add(ser2)
        End If

        If IsSplitMode Then
            If Not ShowResiduals Then
                myFC.Header.Content = ResourceKeys.CellText.TertiaryTitle
            Else
                myFC.Header.Content = ResourceKeys.CellText.ResidualTitle
            End If
        Else
            ' Builds the header from three title parts, with the same resource string inserted
            ' between each pair.
            myFC.Header.Content = ResourceKeys.CellText.ComparisonTitle1 & GetResourceObject(2248) & ResourceKeys.CellText.ComparisonTitle2 & GetResourceObject(2248) & ResourceKeys.CellText.ComparisonTitle3
        End If

        myFC.ContextMenuStrip = ContextMenuStrip2
        myFC.Margin = New Padding(50)

        With myFC.AxisX
            .Title = ResourceKeys.CellText.XAxisTitle & GetResourceObject(7648) & ResourceKeys.CellText.XAxisTitleSuffix
            .Format = GetResourceObject(2254)
            .MajorGrid = True
        End With

        ' The Y-axis title changes only for the residual view. Both other modes use YAxisTitle,
        ' and format and alignment are the same in every mode.
        ax = myFC.AxisY
        If IsSplitMode Then
            If Not ShowResiduals Then
                ax.Title = ResourceKeys.CellText.YAxisTitle
            Else
                ax.Title = ResourceKeys.CellText.ResidualAxisTitle
            End If
        Else
            ax.Title = ResourceKeys.CellText.YAxisTitle
        End If
        ax.Format = GetResourceObject(6572)
        ax.AxisLine = True
        ax.LabelAlignment = C1.Chart.AxisLabelAlignment.Center
        ax = Nothing

        myFC.EndUpdate()
        myFC = Nothing
    End Sub

End Class
End Namespace
