' Derives results for a Windows form from arrays it shares with the rest of the class.
' CalculateColumnMeans forms per-position means from AltValues and writes them, repeating, into
' column 4 of Ergeb. ReadInputData parses column 1 of Ergeb into _seriesValues and reports bad
' input through _dataError. BuildReport fits a least-squares straight line against the point
' numbers 1 to PointCount, using either _seriesValues or ExtraValues, and lists the sums,
' coefficients, squares and their ratio in ComboBox1.
Namespace PMT
Partial Public Class ZeitReih
    Inherits System.Windows.Forms.Form

#Region "Fields"
    Private CycleCount As Integer
    ''' <summary>
    ''' Status of the latest ReadInputData call: reset to 0 on entry and set to -1 when a value is
    ''' not numeric or the values sum to zero.
    ''' </summary>
    Private _dataError As Integer
#End Region

#Region "Methods"

    ''' <summary>
    ''' Averages AltValues for each position in a window of WindowSize entries across PeriodCount
    ''' cycles. The means are kept in Weights(1..WindowSize) and then copied to the rows.
    ''' </summary>
    Private Sub CalculateColumnMeans()
        Dim column As Integer
        Dim cycle As Integer
        Dim row As Integer

        Ergeb(0, 4) = ""
        For column = 1 To WindowSize
            Weights(column) = 0
            For cycle = 1 To PeriodCount
                ' Cycle c of column k sits at k + (c-1)*WindowSize. With WindowSize 4, cycle 3 of
                ' column 2 is index 10, so AltValues must hold WindowSize*PeriodCount entries from
                ' index 1.
                Weights(column) = Weights(column) + AltValues(column + (cycle - 1) * WindowSize)
            Next cycle
            ' With PeriodCount 1 this divisor is zero, so the means become infinity or NaN.
            Weights(column) = Weights(column) / (PeriodCount - 1)
        Next column

        ' Row r receives the mean of position ((r - 1) Mod WindowSize) + 1, because the counter
        ' wraps to 0 after reaching WindowSize. With WindowSize 4, row 6 gets Weights(2) and row 9
        ' gets Weights(1).
        cycle = 0
        For row = 1 To PointCount
            cycle += 1
            Ergeb(row, 4) = Format(Weights(cycle), "")
            If cycle = WindowSize Then
                cycle = 0
            End If
        Next row
    End Sub

    ''' <summary>
    ''' Fits y = AxisMinimum + Amplitude * x by the normal equations, with x the point number. For
    ''' values 2, 4, 6: sumX is 6, sumXSquared 14, sumY 12, sumXY 28 and the denominator 3*14 - 36 =
    ''' 6. That gives intercept (168 - 168)/6 = 0 and slope (84 - 72)/6 = 2.
    ''' </summary>
    Private Sub BuildReport()
        Dim index As Integer
        Dim sumXSquared As Single
        Dim sumY As Single
        Dim sumX As Single
        Dim sumXY As Single
        Dim totalSquares As Single
        Dim explainedSquares As Single
        Dim meanY As Single
        Dim line As String

        ' A _selectedIndex of -1 takes the y values from ExtraValues. Any other value takes them
        ' from _seriesValues, which ReadInputData fills. Both branches compute the same
        ' quantities.
        If _selectedIndex = -1 Then
            meanY = 0
            sumX = 0
            sumXSquared = 0
            sumY = 0
            sumXY = 0
            For index = 1 To PointCount
                meanY += ExtraValues(index)
                sumX += CSng(CStr(index))
                sumXSquared = CSng(sumXSquared + CSng(CStr(index)) ^ 2)
                sumY += ExtraValues(index)
                sumXY += CSng(CStr(index)) * ExtraValues(index)
            Next index
            meanY /= CSng(CStr(PointCount))
            ' With PointCount 1 the denominator 1*1 - 1^2 is zero, so the intercept and slope come
            ' out as infinity or NaN.
            AxisMinimum = CSng((sumXSquared * sumY - sumX * sumXY) / (PointCount * sumXSquared - sumX ^ 2))
            Amplitude = CSng((PointCount * sumXY - sumX * sumY) / (PointCount * sumXSquared - sumX ^ 2))

            ComboBox1.Items.Clear()
            line = CStr(ResourceKeys.CellText.ResultHeader)
            ComboBox1.Items.Add(line)
            line = "" & Format(sumX, "")
            ComboBox1.Items.Add(line)
            line = "" & Format(sumXSquared, "")
            ComboBox1.Items.Add(line)
            line = "" & Format(sumY, "")
            ComboBox1.Items.Add(line)
            line = "" & Format(sumXY, "")
            ComboBox1.Items.Add(line)
            line = "" & Format(sumX ^ 2, "")
            ComboBox1.Items.Add(line)
            line = CStr(ResourceKeys.CellText.InterceptLabel) & "" & Format(AxisMinimum, "")
            ComboBox1.Items.Add(line)
            line = CStr(ResourceKeys.CellText.SlopeLabel) & "" & Format(Amplitude, "")
            ComboBox1.Items.Add(line)

            ' Total squares measure how far the data spread around their mean. Explained squares
            ' measure how far the fitted line's values spread around the same mean. Both run over
            ' points 1 to PointCount.
            totalSquares = 0
            explainedSquares = 0
            For index = 1 To PointCount
                totalSquares = CSng(totalSquares + (ExtraValues(index) - meanY) ^ 2)
                explainedSquares = CSng(explainedSquares + (AxisMinimum + Amplitude * CSng(CStr(index)) - meanY) ^ 2)
            Next index
        Else
            meanY = 0
            sumX = 0
            sumXSquared = 0
            sumY = 0
            sumXY = 0
            For index = 1 To PointCount
                meanY += _seriesValues(index)
                sumX += CSng(CStr(index))
                sumXSquared = CSng(sumXSquared + CSng(CStr(index)) ^ 2)
                sumY += _seriesValues(index)
                sumXY += CSng(CStr(index)) * _seriesValues(index)
            Next index
            meanY /= CSng(CStr(PointCount))
            AxisMinimum = CSng((sumXSquared * sumY - sumX * sumXY) / (PointCount * sumXSquared - sumX ^ 2))
            Amplitude = CSng((PointCount * sumXY - sumX * sumY) / (PointCount * sumXSquared - sumX ^ 2))

            ComboBox1.Items.Clear()
            line = CStr(ResourceKeys.CellText.ResultHeader)
            ComboBox1.Items.Add(line)
            line = "" & Format(sumX, "")
            ComboBox1.Items.Add(line)
            line = "" & Format(sumXSquared, "")
            ComboBox1.Items.Add(line)
            line = "" & Format(sumY, "")
            ComboBox1.Items.Add(line)
            line = "" & Format(sumXY, "")
            ComboBox1.Items.Add(line)
            line = "" & Format(sumX ^ 2, "")
            ComboBox1.Items.Add(line)
            line = CStr(ResourceKeys.CellText.InterceptLabel) & "" & Format(AxisMinimum, "")
            ComboBox1.Items.Add(line)
            line = CStr(ResourceKeys.CellText.SlopeLabel) & "" & Format(Amplitude, "")
            ComboBox1.Items.Add(line)

            totalSquares = 0
            explainedSquares = 0
            For index = 1 To PointCount
                totalSquares = CSng(totalSquares + (_seriesValues(index) - meanY) ^ 2)
                explainedSquares = CSng(explainedSquares + (AxisMinimum + Amplitude * CSng(CStr(index)) - meanY) ^ 2)
            Next index
        End If

        line = CStr(ResourceKeys.CellText.TotalSquaresLabel) & "" & Format(totalSquares, "")
        ComboBox1.Items.Add(line)
        line = CStr(ResourceKeys.CellText.ExplainedSquaresLabel) & "" & Format(explainedSquares, "")
        ComboBox1.Items.Add(line)
        ' The ratio of explained to total squares is the coefficient of determination. If every y
        ' value is equal, totalSquares is zero and the ratio is not a finite number.
        line = CStr(ResourceKeys.CellText.DeterminationLabel) & "" & Format(explainedSquares / totalSquares, "")
        ComboBox1.Items.Add(line)
        ' Index 0 is the ResultHeader item, so the header is what shows.
        ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Parses column 1 of Ergeb, rows 1 to PointCount, into _seriesValues and keeps a running
    ''' total.
    ''' </summary>
    Private Sub ReadInputData()
        Dim index As Integer
        Dim sum As Single

        _dataError = 0
        sum = 0
        For index = 1 To PointCount
            If IsNumeric(Ergeb(index, 1)) Then
                _seriesValues(index) = CSng(CStr(Ergeb(index, 1)))
                sum += _seriesValues(index)
            Else
                ' The loop stops at the first non-numeric row. By then the earlier rows have
                ' already overwritten _seriesValues, while the later entries keep their previous
                ' values.
                MsgBox("" & Format(index, "") & "", MsgBoxStyle.Critical, Me.Text)
                _dataError = -1
                Exit Sub
            End If
        Next index

        ' Values that are all zero or that cancel out are also rejected, with the same -1 flag.
        If sum = 0 Then
            MsgBox("", MsgBoxStyle.Critical, Me.Text)
            _dataError = -1
        End If
    End Sub
#End Region

End Class
End Namespace
