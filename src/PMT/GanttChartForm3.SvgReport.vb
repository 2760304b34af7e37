' Builds a chart drawing as one string from resource text fragments and computed coordinates,
' writes it to a file, and then hands the file on. WriteSvgReport lays out a frame, then two rows
' of bars, then numbered rows with ticks, then an axis caption and a numeric scale. Every
' coordinate passes through the local formatValue helper, which formats it with the shared
' Helpers.FlexGridHelpers.Culture. The form fields _selectedRow, _columnIndex, _approximation,
' _rowHeights, _columnWidths, _dayIndexes and _indices must be filled in before the call.
Imports System.IO

Namespace PMT
    Partial Public Class GanttChartForm3
        Inherits System.Windows.Forms.Form

        Private Sub WriteSvgReport(fileName As String)
            Dim index As Integer
            Dim unit As Integer
            Dim chartWidth As Integer
            Dim chartHeight As Integer
            Dim leftMargin As Single
            Dim barCount As Integer
            Dim svgStart As String
            Dim styleBlock As String
            Dim definitions As String
            Dim canvas As String
            Dim svgEnd As String
            Dim svg As String
            Dim line As String
            Dim barLabel As String
            Dim tickX As Single
            Dim rowLabelX As Single
            Dim axisX As Single
            Dim axisMiddleY As Single
            Dim stepCount As Object
            Dim stepSize As Integer
            Dim barStart As Single
            Dim barEnd As Single
            Dim barText As String
            Dim barY As Single
            Dim barMiddle As Single
            Dim rowCount As Integer
            Dim rowY As Single
            Dim approximation As Single
            Dim stepTotal As Integer
            Dim gridX As Single

            ' Calls the member named by resource 25878 on the value late-bound, passing the shared
            ' Culture by reference. If the call reports the argument as written back, the new
            ' value is stored in Helpers.FlexGridHelpers.Culture, so later calls see it.
            Dim formatValue As Func(Of Object, Object) = Function(value As Object)
                                                             Dim arguments As Object() = {Helpers.FlexGridHelpers.Culture}
                                                             Dim copyBack As Boolean() = {True}
                                                             Dim result As Object = LateGetMember(value, Nothing, GetResourceObject(25878), arguments, Nothing, Nothing, copyBack)
                                                             If copyBack(0) Then
                                                                 Helpers.FlexGridHelpers.Culture = arguments(0)
                                                             End If
                                                             Return result
                                                         End Function

            ' Geometry uses 100 units per row and 16 units of width, so chartWidth is always 1600.
            ' With _selectedRow = 3, chartHeight is 300 and the canvas sizes computed below are
            ' 1800 by 500.
            unit = 100
            chartWidth = 16 * unit
            chartHeight = _selectedRow * unit
            leftMargin = 100
            ' The first _columnIndex bars are drawn in row 1 and the next _columnIndex bars in row
            ' 2.
            barCount = 2 * _columnIndex
            svgStart = GetResourceObject(22070)
            styleBlock = GetResourceObject(22148)
            definitions = GetResourceObject(22348)
            canvas = GetResourceObject(22460) & (chartWidth + 200).ToString() & GetResourceObject(22480) & (chartHeight + 200).ToString() & GetResourceObject(22504) & (chartWidth + 200).ToString() & GetResourceObject(2248) & (chartHeight + 200).ToString() & GetResourceObject(22538)
            svgEnd = GetResourceObject(22546)

            ' Each fragment appended below is preceded by resource 2424 as a separator.
            svg = svgStart
            svg = svg & GetResourceObject(2424) & styleBlock
            svg = svg & GetResourceObject(2424) & definitions
            svg = svg & GetResourceObject(2424) & canvas
            line = GetResourceObject(22570)
            svg = svg & GetResourceObject(2424) & line
            line = GetResourceObject(22586)
            svg = svg & GetResourceObject(2424) & line
            line = GetResourceObject(22632)
            svg = svg & GetResourceObject(2424) & line
            line = GetResourceObject(22718)
            svg = svg & GetResourceObject(2424) & line
            line = GetResourceObject(22780)
            svg = svg & GetResourceObject(2424) & line
            line = GetResourceObject(22856)
            svg = svg & GetResourceObject(2424) & line
            line = GetResourceObject(22898)
            svg = svg & GetResourceObject(2424) & line
            line = GetResourceObject(22980)
            svg = svg & GetResourceObject(2424) & line
            line = GetResourceObject(23002)
            svg = svg & GetResourceObject(2424) & line
            line = GetResourceObject(23020) & formatValue(Helpers.FlexGridHelpers.Opacity) & GetResourceObject(23064)
            svg = svg & GetResourceObject(2424) & line
            barLabel = GetResourceObject(23074)

            ' Bars
            For index = 1 To barCount
                ' Both bar ends are scaled against the same total, _approximation(_columnIndex).
                ' With a total of 40, a _rowHeights value of 10 gives 100 + 10 / 40 * 1600 = 500,
                ' and a _columnWidths value of 20 gives 900, so the bar is 400 wide.
                barStart = leftMargin + _rowHeights(index) / _approximation(_columnIndex) * chartWidth
                barEnd = leftMargin + _columnWidths(index) / _approximation(_columnIndex) * chartWidth
                barLabel = CStr(CType(Helpers.FlexGridHelpers.Labels, Object())(_dayIndexes(index)))
                ' When UseColors is off, the per-bar label from Labels is replaced by the single
                ' resource 120430.
                If Not Geometry.UiDefaults.UseColors Then
                    barLabel = GetResourceObject(120430)
                End If
                barY = 0
                ' Sets the row number, which is multiplied by unit when written, so bars sit at y
                ' = 100 or y = 200 with height 100.
                If index <= _columnIndex Then
                    barY = 1
                Else
                    barY = 2
                End If
                line = GetResourceObject(23096) & StringToText(barLabel) & GetResourceObject(23124) & formatValue(barStart) & GetResourceObject(23200) & formatValue(barY * unit) & GetResourceObject(23214) & formatValue(barEnd - barStart) & GetResourceObject(22480) & formatValue(unit) & GetResourceObject(23236)
                svg = svg & GetResourceObject(2424) & line
                barMiddle = (barEnd + barStart) / 2
                ' The text sits at row centre plus 12, which is 162 or 262. Second-row bars reuse
                ' _indices from 1, so both rows carry the same numbering.
                If index > _columnIndex Then
                    barY = 2.5 * unit
                    barText = _indices(index - _columnIndex).ToString()
                Else
                    barY = 1.5 * unit
                    barText = _indices(index).ToString()
                End If
                barY += 12
                line = GetResourceObject(23254) & formatValue(barMiddle) & GetResourceObject(23200) & formatValue(barY) & GetResourceObject(120466) & barText & GetResourceObject(23496)
                svg = svg & GetResourceObject(2424) & line
            Next

            ' (_selectedRow + 1) * unit is the y just below the last row, for example 400 with
            ' three rows. The base line, axis caption and scale all hang from it.
            line = GetResourceObject(120682) & formatValue((_selectedRow + 1) * unit) & GetResourceObject(23684)
            svg = svg & GetResourceObject(2424) & line
            tickX = leftMargin - 10
            rowLabelX = leftMargin - 30
            axisX = leftMargin - 54
            axisMiddleY = (chartHeight + 300) / 2

            ' Row numbers and ticks
            rowCount = _selectedRow
            For index = 1 To rowCount
                ' Because chartHeight equals _selectedRow * unit, this reduces to (index + 0.5) *
                ' 100 + 12, so index 1 gives 162. When _selectedRow is 0 the loop does not run.
                rowY = (index + 0.5) / _selectedRow * chartHeight + 12
                line = GetResourceObject(23254) & formatValue(rowLabelX) & GetResourceObject(23200) & formatValue(rowY) & GetResourceObject(23754) & index.ToString() & GetResourceObject(23496)
                svg = svg & GetResourceObject(2424) & line
                ' Ticks fall on row boundaries at index * 100, for example 100, 200 and 300 with
                ' three rows.
                rowY = index / _selectedRow * chartHeight
                line = GetResourceObject(24816) & formatValue(tickX) & GetResourceObject(23950) & formatValue(rowY) & GetResourceObject(23966) & formatValue(rowY) & GetResourceObject(24000)
                svg = svg & GetResourceObject(2424) & line
            Next

            ' Places the caption at axisX and the vertical middle (chartHeight + 300) / 2. With
            ' chartHeight 300, that is x = 46 and y = 300.
            line = GetResourceObject(23254) & formatValue(axisX) & GetResourceObject(23200) & formatValue(axisMiddleY) & GetResourceObject(24012) & formatValue(axisX) & GetResourceObject(2248) & formatValue(axisMiddleY) & GetResourceObject(120822) & GetResourceObject(120838) & GetResourceObject(23496)
            svg = svg & GetResourceObject(2424) & line
            line = GetResourceObject(24212) & formatValue((_selectedRow + 1) * unit) & GetResourceObject(24320) & formatValue(chartWidth + 150) & GetResourceObject(24336) & formatValue((_selectedRow + 1) * unit) & GetResourceObject(23684)
            svg = svg & GetResourceObject(2424) & line
            ' Centres the caption under the bars at x = 100 + 800 = 900, 70 below the base line.
            line = GetResourceObject(23254) & formatValue(leftMargin + chartWidth / 2) & GetResourceObject(23200) & formatValue((_selectedRow + 1) * unit + 70) & GetResourceObject(24352)
            svg = svg & GetResourceObject(2424) & line

            ' Scale
            stepCount = CeilingOf(_approximation(_columnIndex))
            stepSize = 1
            approximation = _approximation(_columnIndex)
            ' Picks the label interval from the total: 1 up to 20, 5 up to 50, 10 up to 100, and
            ' 20 above that. A total of 37.2 uses 5, giving labels 5, 10, and so on up to 35.
            If approximation <= 20 Then
                stepSize = 1
            ElseIf approximation <= 50 Then
                stepSize = 5
            ElseIf approximation <= 100 Then
                stepSize = 10
            Else
                stepSize = 20
            End If
            stepTotal = CInt(stepCount)
            For index = 1 To stepTotal
                If index Mod stepSize = 0 Then
                    ' Scaled against the same total as the bars. For a total of 37.2 and a
                    ' stepSize of 5, index 5 lands at 5 / 37.2 * 1600 ≈ 215.1.
                    gridX = index / approximation * chartWidth
                    ' The label sits 36 below the base line. The tick drawn next runs down to 10
                    ' below it at the same x.
                    line = GetResourceObject(23254) & formatValue(leftMargin + gridX) & GetResourceObject(23200) & formatValue((_selectedRow + 1) * unit + 36) & GetResourceObject(120858) & index.ToString() & GetResourceObject(23496)
                    svg = svg & GetResourceObject(2424) & line
                    line = GetResourceObject(24816) & formatValue(leftMargin + gridX) & GetResourceObject(121074) & formatValue(leftMargin + gridX) & GetResourceObject(24336) & formatValue((_selectedRow + 1) * unit + 10) & GetResourceObject(24934)
                    svg = svg & GetResourceObject(2424) & line
                End If
            Next
            svg = svg & GetResourceObject(2424) & svgEnd

            ' The Using block closes the writer, so the whole text is flushed to fileName before
            ' the file is handed on below.
            Using writer As StreamWriter = CType(CreateTextFile(fileName), StreamWriter)
                WriteTextLine(writer, svg)
            End Using

            ' The finished file goes to DruckenSVG when _isExporting is set, and to StartProcess
            ' otherwise.
            If _isExporting Then
                DruckenSVG(fileName)
            Else
                StartProcess(fileName)
            End If
        End Sub
    End Class
End Namespace
