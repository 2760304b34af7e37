' Works out, for every column, how much of each row's value is carried into the next row against a
' per-column target, then draws the active column as a FlexChart. Bild fills three tables first:
' the amount above target in _matrixB, the carry in _efficiencyTable, and the kept amount in
' _costMatrix. It then reads only column ActiveTabIndex to build the chart's scatter series: a
' black polyline of kept amounts, a red segment for each row that overflows, and a steel-blue
' target line. Last, it labels the x axis with one tick per row. The chart code reads the tables,
' so it has to run after both table loops.
Namespace PMT
    Partial Public Class MainForm3
        Inherits Form

        ''' <summary>
        ''' Number of row labels placed by the last labeling loop in Bild. It is reset to 0 there
        ''' and also serves as the row index for each label.
        ''' </summary>
        Dim _columnCount As Integer
        ''' <summary>
        ''' Sum of every overflow that Bild computes. Bild adds to it but does not reset it.
        ''' </summary>
        Dim _runningTotal As Single

        Sub Bild()
            ' Carry table: d02(zh, s) is what row zh receives from row zh-1 in column s. As a
            ' local it starts all zero, so row 1 receives nothing. Its bounds require _rowCount ≤
            ' 19, because row zh+1 is written, and _columnCount2 ≤ 10.
            Dim d02(20, 10) As Single
            Dim maxe As Single
            Dim wert As Single
            Dim zh, spalte, nr, zeile, anzahl, stellen, serienZahl As Integer
            Dim maxX As Double
            Dim xWerte(), yWerte() As Double
            Dim xBalken(), yBalken() As Double
            Dim xLinie(), yLinie() As Double
            Dim serie, balken, linie As Object
            Dim args() As Object
            Dim kopieren() As Boolean
            Dim beschriftung() As String

            maxe = 0
            ' Rows must run in order inside each column, because row zh+1's carry comes from row
            ' zh. Example with target 8 and _scaleFactor 3: cell 5 gives overflow 0 and carry
            ' max(0,5-3)=2. A next cell of 4 makes total 6, so overflow 0 and carry 3. A total of
            ' 10 instead gives overflow 2 and carry max(0,10-3-2)=5.
            For spalte = 1 To _columnCount2
                For zh = 1 To _rowCount
                    _matrixB(zh, spalte) = 0
                    nr = _columnIndices(zh)
                    ' Total available in this row is the incoming carry plus the cell that
                    ' _columnIndices maps this row to. _matrixB keeps only the part above
                    ' ValueList.
                    wert = d02(zh, spalte) + _cellValues(spalte, nr) - ValueList(spalte)
                    _matrixB(zh, spalte) = Math.Max(0.0F, wert)
                    wert = d02(zh, spalte) + _cellValues(spalte, nr) - _scaleFactor - _matrixB(zh, spalte)
                    d02(zh + 1, spalte) = Math.Max(0.0F, wert)
                    _runningTotal += _matrixB(zh, spalte)
                Next
            Next

            ' Runs after every carry is known, because each row's carry is read from d02.
            For zh = 1 To _rowCount
                nr = _columnIndices(zh)
                For spalte = 1 To _columnCount2
                    _efficiencyTable(zh, spalte) = d02(zh, spalte)
                    nr = _columnIndices(zh)
                    ' Kept amount is the total minus the overflow, so it never exceeds ValueList
                    ' for the column. Example: total 10 with target 8 gives 8, and total 6 gives
                    ' 6.
                    wert = d02(zh, spalte) + _cellValues(spalte, nr) - _matrixB(zh, spalte)
                    _costMatrix(zh, spalte) = wert
                Next
            Next

            ' Point count is two per row plus the origin, plus one extra drop point for each row
            ' after the first that starts with zero carry. The arrays below take anzahl-2
            ' elements.
            anzahl = (_rowCount + 1) * 2
            For zh = 2 To _rowCount
                If _efficiencyTable(zh, ActiveTabIndex) = 0 Then
                    anzahl = anzahl + 1
                End If
            Next

            Dim chart As C1.Win.Chart.FlexChart = CType(GetFlexChart1(Me), C1.Win.Chart.FlexChart)
            ClearSeries(chart.Series)
            stellen = 3
            maxX = 0
            serie = New C1.Win.Chart.Series
            ' Example: 3 rows with one zero-carry row gives anzahl 9, so indices 0..6. These hold
            ' the origin, row 1, three points for row 2 and two for row 3.
            ReDim xWerte(anzahl - 3)
            ReDim yWerte(anzahl - 3)
            xWerte(0) = 0
            yWerte(0) = 0
            ' Row 1 has zero carry, so its point has x equal to y, both being row 1's kept amount.
            nr = _columnIndices(1)
            xWerte(1) = _cellValues(ActiveTabIndex, nr) - _matrixB(1, ActiveTabIndex)
            yWerte(1) = _cellValues(ActiveTabIndex, nr) - _matrixB(1, ActiveTabIndex)
            xWerte(1) = Math.Round(xWerte(1), stellen)
            yWerte(1) = Math.Round(yWerte(1), stellen)
            nr = 2
            ' Row zeile's segment sits at base (zeile-1)*_scaleFactor. Its x offset equals its y
            ' value, so each row draws a 45-degree rise from the carry to the kept amount.
            For zeile = 2 To _rowCount
                ' With no carry into this row, the curve first drops to y=0 at the end x of the
                ' previous row.
                If _efficiencyTable(zeile, ActiveTabIndex) = 0 Then
                    nr = nr + 1
                    xWerte(nr - 1) = (zeile - 2) * _scaleFactor + _costMatrix(zeile - 1, ActiveTabIndex)
                    yWerte(nr - 1) = 0
                    xWerte(nr - 1) = Math.Round(xWerte(nr - 1), stellen)
                    yWerte(nr - 1) = Math.Round(yWerte(nr - 1), stellen)
                End If
                nr = nr + 1
                xWerte(nr - 1) = (zeile - 1) * _scaleFactor + _efficiencyTable(zeile, ActiveTabIndex)
                yWerte(nr - 1) = _efficiencyTable(zeile, ActiveTabIndex)
                nr = nr + 1
                xWerte(nr - 1) = (zeile - 1) * _scaleFactor + _costMatrix(zeile, ActiveTabIndex)
                yWerte(nr - 1) = _costMatrix(zeile, ActiveTabIndex)
                xWerte(nr - 1) = Math.Round(xWerte(nr - 1), stellen)
                yWerte(nr - 1) = Math.Round(yWerte(nr - 1), stellen)
                If xWerte(nr - 1) > maxX Then
                    maxX = xWerte(nr - 1)
                End If
            Next

            ' Each series is set up by late binding: the property and method names come from
            ' resource strings, and the series is set to the Scatter chart type.
            SetLateBound(serie, Nothing, GetResourceText(50940), New Object() {C1.Chart.ChartType.Scatter}, Nothing, Nothing)
            args = New Object() {xWerte, yWerte}
            kopieren = New Boolean() {True, True}
            ' The kopieren flags mark both arguments for write-back. When a flag stays set, the
            ' array is read back from args in case the call replaced it.
            CallLateBound(serie, Nothing, GetResourceText(50962), args, Nothing, Nothing, kopieren, True)
            If kopieren(0) Then
                xWerte = CType(args(0), Double())
            End If
            If kopieren(1) Then
                yWerte = CType(args(1), Double())
            End If
            SetLateBoundComplex(GetLateBound(serie, Nothing, GetResourceText(50980), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceText(98968), New Object() {3}, Nothing, Nothing, False, True)
            SetLateBoundComplex(GetLateBound(serie, Nothing, GetResourceText(98994), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceText(99008), New Object() {Color.Black}, Nothing, Nothing, False, True)
            SetLateBoundComplex(GetLateBound(serie, Nothing, GetResourceText(98994), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceText(99034), New Object() {Color.Black}, Nothing, Nothing, False, True)
            chart.Series.Add(CType(serie, C1.Win.Chart.Series))

            serienZahl = 0
            ' Adds one two-point red series for each row of the active column whose overflow is
            ' above 1e-6.
            For zeile = 1 To _rowCount
                If _matrixB(zeile, ActiveTabIndex) > 0.000001 Then
                    balken = New C1.Win.Chart.Series
                    serienZahl = serienZahl + 1
                    ReDim xBalken(1)
                    ReDim yBalken(1)
                    If _isDirty Then
                        ' Example: base 3, kept 8, overflow 2, target 8. The segment runs from
                        ' (11, 8) to (13, 10), showing the overflow above the target.
                        xBalken(0) = (zeile - 1) * _scaleFactor + _costMatrix(zeile, ActiveTabIndex)
                        yBalken(0) = ValueList(ActiveTabIndex)
                    End If
                    xBalken(0) = Math.Round(xBalken(0), stellen)
                    yBalken(0) = Math.Round(yBalken(0), stellen)
                    If _isDirty Then
                        If _costMatrix(zeile, ActiveTabIndex) + _matrixB(zeile, ActiveTabIndex) > maxe Then
                            maxe = _costMatrix(zeile, ActiveTabIndex) + _matrixB(zeile, ActiveTabIndex)
                        End If
                        xBalken(1) = (zeile - 1) * _scaleFactor + _costMatrix(zeile, ActiveTabIndex) + _matrixB(zeile, ActiveTabIndex)
                        yBalken(1) = _costMatrix(zeile, ActiveTabIndex) + _matrixB(zeile, ActiveTabIndex)
                    Else
                        If _costMatrix(zeile, ActiveTabIndex) > maxe Then
                            maxe = _costMatrix(zeile, ActiveTabIndex)
                        End If
                    End If
                    xBalken(1) = Math.Round(xBalken(1), stellen)
                    yBalken(1) = Math.Round(yBalken(1), stellen)
                    If xBalken(1) > maxX Then
                        maxX = xBalken(1)
                    End If

                    SetLateBound(balken, Nothing, GetResourceText(50940), New Object() {C1.Chart.ChartType.Scatter}, Nothing, Nothing)
                    args = New Object() {xBalken, yBalken}
                    kopieren = New Boolean() {True, True}
                    CallLateBound(balken, Nothing, GetResourceText(50962), args, Nothing, Nothing, kopieren, True)
                    If kopieren(0) Then
                        xBalken = CType(args(0), Double())
                    End If
                    If kopieren(1) Then
                        yBalken = CType(args(1), Double())
                    End If
                    SetLateBoundComplex(GetLateBound(balken, Nothing, GetResourceText(50980), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceText(98968), New Object() {3}, Nothing, Nothing, False, True)
                    SetLateBoundComplex(GetLateBound(balken, Nothing, GetResourceText(98994), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceText(99056), New Object() {Color.Red}, Nothing, Nothing, False, True)
                    SetLateBoundComplex(GetLateBound(balken, Nothing, GetResourceText(98994), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceText(99034), New Object() {Color.Red}, Nothing, Nothing, False, True)
                    chart.Series.Add(CType(balken, C1.Win.Chart.Series))
                Else
                    ' Rows without overflow add no series and only set maxe to twice the target.
                    maxe = ValueList(ActiveTabIndex) * 2
                End If
            Next

            linie = New C1.Win.Chart.Series
            ReDim xLinie(1)
            ReDim yLinie(1)
            xLinie(0) = 0
            yLinie(0) = ValueList(ActiveTabIndex)
            ' Both points share the target y, so this is a horizontal line. It spans from 0 to the
            ' larger of the plotted width and _scaleFactor * _rowCount.
            xLinie(1) = Math.Max(maxX, _scaleFactor * _rowCount)
            yLinie(1) = ValueList(ActiveTabIndex)
            SetLateBound(linie, Nothing, GetResourceText(50940), New Object() {C1.Chart.ChartType.Scatter}, Nothing, Nothing)
            args = New Object() {xLinie, yLinie}
            kopieren = New Boolean() {True, True}
            CallLateBound(linie, Nothing, GetResourceText(50962), args, Nothing, Nothing, kopieren, True)
            If kopieren(0) Then
                xLinie = CType(args(0), Double())
            End If
            If kopieren(1) Then
                yLinie = CType(args(1), Double())
            End If
            SetLateBoundComplex(GetLateBound(linie, Nothing, GetResourceText(50980), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceText(98968), New Object() {3}, Nothing, Nothing, False, True)
            SetLateBoundComplex(GetLateBound(linie, Nothing, GetResourceText(98994), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceText(99056), New Object() {Color.SteelBlue}, Nothing, Nothing, False, True)
            chart.Series.Add(CType(linie, C1.Win.Chart.Series))

            ' Any exception while setting the title, menu, labels or axis is caught and ignored.
            ' The series added above stay on the chart.
            Try
                SetChartTitleContent(GetChartHeader(chart), GetResourceText(99082) & ActiveTabIndex.ToString())
                SetContextMenu(chart, GetContextMenuStrip2(Me))
                ' One label slot per x unit up to the last row's base. Example: 3 rows with
                ' _scaleFactor 3 gives slots 0..6.
                ReDim beschriftung(CInt((_rowCount - 1) * _scaleFactor))
                _columnCount = 0
                beschriftung(0) = (1).ToString() & GetResourceText(99150) & _columnIndices(1).ToString() & GetResourceText(5740)
                For zeile = 0 To CInt((_rowCount - 1) * _scaleFactor)
                    ' Only positions that are multiples of _scaleFactor get a label. The first
                    ' such position, 0, rewrites the row-1 label set just above. With 3 rows and
                    ' scale 3, positions 0, 3 and 6 show rows 1, 2 and 3.
                    zh = CInt(zeile Mod _scaleFactor)
                    If zh <> 0 Then
                        beschriftung(zeile) = ""
                    Else
                        _columnCount = _columnCount + 1
                        beschriftung(zeile) = _columnCount.ToString() & GetResourceText(99150) & _columnIndices(_columnCount).ToString() & GetResourceText(5740)
                    End If
                Next
                SetMargin(chart, New Padding(50))
                Dim achse As Object = GetAxisX(chart)
                SetAxisLine(achse, True)
                SetChartStyleFont(GetAxisTitleStyle(achse), New Font(CStr(GetResourceText(2466)), 12.0F, FontStyle.Regular))
                SetAxisTitle(achse, GetResourceText(99158))
                SetAxisFormat(achse, GetResourceText(2254))
                SetAxisMajorUnit(achse, _scaleFactor)
                ' Uses the same extent as the target line, so the axis always covers both the
                ' plotted points and _rowCount full row widths.
                SetAxisMax(achse, Math.Max(maxX, _scaleFactor * _rowCount))
                SetAxisDataSource(achse, beschriftung)
                SetAxisTitle(GetAxisY(chart), GetResourceText(99196) & ActiveTabIndex.ToString())
            Catch ex As Exception
            End Try
        End Sub
    End Class
End Namespace
