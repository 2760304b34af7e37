' Builds a Gantt-style chart as one SVG text from the form's cost and capacity matrices, saves it
' to a file, and then hands the file either to DruckenSVG or to StartProcess. The markup is built
' in a fixed order by appending fragments, each joined with lookup entry 2424: prologue, document
' type, styles and root tag, a run of fixed definitions, a bar and a label for each qualifying
' cell, row labels and row lines, the title, axis pieces, scale ticks, and the closing text. Most
' coordinates are formatted through a late-bound call that takes FlexGridHelpers.Culture by
' reference and copies any written-back value into that shared field. Layout uses 100 units per
' row and a 1600-wide plot after a 100-unit margin.
Imports System.IO
Imports Helpers

Namespace PMT
    Partial Public Class GanttChartForm
        Inherits Form

        ''' <summary>
        ''' Gets its result as one string held in memory and writes it in a single call at the end,
        ''' so nothing reaches filePath if an exception escapes before the Using block.
        ''' </summary>
        Private Sub WriteSvgGantt(ByVal filePath As String)
            Dim barCount As Integer
            Dim unit As Integer, chartWidth As Integer, chartHeight As Integer
            Dim margin As Single
            Dim prologue As String, docType As String, styles As String, svgTag As String, svgEnd As String
            Dim svg As String, element As String
            Dim maxValue As Integer
            Dim label As String
            Dim tickLabelX As Single, tickX As Single, titleX As Single, titleY As Single
            Dim scaleFactor As Single
            Dim barX As Single, barEnd As Single, barY As Single, barHeight As Single
            Dim orderLabel As String
            Dim labelX As Single, labelY As Single
            Dim rowY As Single, gridX As Single
            Dim lateArgs As Object()
            Dim copyBack As Boolean()
            Dim formatted As Object
            Dim part As Object

            Dim cellCount As Integer = _rowCount * _currentIndex2
            ' Because chartHeight is _rowCount * unit, chartHeight / _rowCount is always 100, so
            ' the row formulas below reduce to whole multiples of 100; with 4 rows, chartHeight is
            ' 400.
            unit = 100
            chartWidth = 16 * unit
            chartHeight = _rowCount * unit
            margin = 100
            Dim totalHeight As Single = (_rowCount + 1) * unit

            prologue = CStr(GetLookupItem(22070))
            docType = CStr(GetLookupItem(22148))
            styles = CStr(GetLookupItem(22348))

            ' The six parts alternate lookup text with the padded sizes; chartWidth + 200 is
            ' always 1800, and with 4 rows chartHeight + 200 is 600. The width appears twice and
            ' the height is added once more in the next call.
            Dim parts As String() = New String(5) {}
            parts(0) = CStr(GetLookupItem(22460))
            parts(1) = (chartWidth + 200).ToString()
            parts(2) = CStr(GetLookupItem(22480))
            parts(3) = (chartHeight + 200).ToString()
            parts(4) = CStr(GetLookupItem(22504))
            parts(5) = (chartWidth + 200).ToString()
            ' ConcatFourStrings appends the lookup entry 2248, the padded height again and a
            ' closing fragment to the joined parts, so the root tag carries the padded size twice.
            svgTag = CStr(ConcatFourStrings(ConcatStringArray(parts), GetLookupItem(2248), (chartHeight + 200).ToString(), GetLookupItem(22538)))

            svgEnd = CStr(GetLookupItem(22546))

            ' Order matters: each ConcatThreeStrings puts the 2424 separator between the text so
            ' far and the new piece, so the header pieces must be appended before any chart
            ' content.
            svg = prologue
            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), docType))
            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), styles))
            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), svgTag))

            element = CStr(GetLookupItem(22570))
            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))
            element = CStr(GetLookupItem(22586))
            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))
            element = CStr(GetLookupItem(22632))
            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))
            element = CStr(GetLookupItem(22718))
            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))
            element = CStr(GetLookupItem(22780))
            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))
            element = CStr(GetLookupItem(22856))
            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))
            element = CStr(GetLookupItem(22898))
            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))
            element = CStr(GetLookupItem(22980))
            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))
            element = CStr(GetLookupItem(23002))
            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))
            ' The only dynamic value in the header block is FlexGridHelpers.Opacity, placed
            ' between two lookup fragments.
            element = CStr(ConcatThreeStrings(GetLookupItem(23020), FlexGridHelpers.Opacity.ToString(), GetLookupItem(23064)))
            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))

            ' The scale maximum is the rounded capacity at row _orderIndices(_currentIndex2) and
            ' column _rowCount. Every x position below is divided by it, so a bar whose capacity
            ' equals it ends exactly at margin + chartWidth.
            maxValue = CInt(RoundValue(GetMatrixValue(_capacityMatrix, _orderIndices(_currentIndex2), _rowCount)))
            label = CStr(GetLookupItem(23074))
            barCount = 0

            ' Outer loop walks columns 1.._rowCount, inner loop walks entries 1.._currentIndex2;
            ' each cell can add at most one bar and one label.
            For column As Integer = 1 To _rowCount
                scaleFactor = 1
                For index As Integer = 1 To _currentIndex2
                    ' The label text comes from FlexGridHelpers.Labels at position
                    ' _breakpoints(index), so it depends on the entry index, not on the column.
                    label = CStr(DirectCast(FlexGridHelpers.Labels, Object())(_breakpoints(index)))
                    ' Any exception inside a cell drops that cell's output and the loop carries on
                    ' with the next entry; pieces already appended to svg for that cell stay in
                    ' place.
                    Try
                        ' Only cells where capacity exceeds cost produce a bar; a zero or negative
                        ' difference leaves nothing for that cell.
                        If GetMatrixValue(_capacityMatrix, _orderIndices(index), column) - GetMatrixValue(_costMatrix, _orderIndices(index), column) > 0 Then
                            barCount = barCount + 1
                            ' Cost gives the left edge and capacity the right edge. Example: cost
                            ' 3, capacity 7, maxValue 10 gives barX = 100 + 0.3 * 1600 = 580 and
                            ' barEnd = 100 + 0.7 * 1600 = 1220, so the width written later is 640.
                            barX = margin + scaleFactor * GetMatrixValue(_costMatrix, _orderIndices(index), column) / maxValue * chartWidth
                            barEnd = margin + scaleFactor * GetMatrixValue(_capacityMatrix, _orderIndices(index), column) / maxValue * chartWidth
                            ' Since the row pitch is 100, column k spans k*100 + 10 to k*100 + 90.
                            ' For column 2 that is barY = 210 and barHeight = 80, leaving a
                            ' 20-unit gap between rows.
                            barY = CSng((column + 1 - 0.9) / _rowCount * chartHeight)
                            barHeight = (CSng((column + 1 - 0.1) / _rowCount * chartHeight) - barY) * 1

                            part = ConcatThreeStrings(GetLookupItem(23096), ToStringValue(label), GetLookupItem(23124))
                            lateArgs = New Object() {FlexGridHelpers.Culture}
                            copyBack = New Boolean() {True}
                            ' Calls the member named by lookup entry 25878 on the value, passing
                            ' the shared culture by reference; copyBack set to True asks for the
                            ' argument to be written back, and the next line stores it into
                            ' FlexGridHelpers.Culture only if it was.
                            formatted = LateGetMember(barX, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
                            If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
                            part = ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(23200))
                            lateArgs = New Object() {FlexGridHelpers.Culture}
                            copyBack = New Boolean() {True}
                            formatted = LateGetMember(barY, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
                            If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
                            part = ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(23214))
                            lateArgs = New Object() {FlexGridHelpers.Culture}
                            copyBack = New Boolean() {True}
                            formatted = LateGetMember(barEnd - barX, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
                            If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
                            ' The width is given as barEnd - barX, not as the right edge.
                            part = ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(22480))
                            lateArgs = New Object() {FlexGridHelpers.Culture}
                            copyBack = New Boolean() {True}
                            formatted = LateGetMember(barHeight, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
                            If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
                            element = CStr(ConvertToString(ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(23236))))
                            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))

                            ' The label sits at the bar's horizontal centre and vertical middle,
                            ' moved 10 lower. For the example bar that is x 900 and y 210 + 40 +
                            ' 10 = 260.
                            labelX = (barEnd + barX) / 2
                            labelY = barY + barHeight / 2
                            ' The label shows the order index itself, converted by IntToText, not
                            ' the loop counter.
                            orderLabel = CStr(IntToText(_orderIndices(index)))
                            labelY += 10

                            part = GetLookupItem(23254)
                            lateArgs = New Object() {FlexGridHelpers.Culture}
                            copyBack = New Boolean() {True}
                            formatted = LateGetMember(labelX, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
                            If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
                            part = ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(23200))
                            lateArgs = New Object() {FlexGridHelpers.Culture}
                            copyBack = New Boolean() {True}
                            formatted = LateGetMember(labelY, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
                            If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
                            element = CStr(ConvertToString(ConcatenateObjects(ConcatenateObjects(ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(23280)), orderLabel), GetLookupItem(23496))))
                            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))
                        End If
                    Catch ex As Exception
                    End Try
                Next
            Next

            ' A single element that depends only on the baseline y, (_rowCount + 1) * unit; with 4
            ' rows that is 500, the bottom edge of the last row.
            part = GetLookupItem(23544)
            lateArgs = New Object() {FlexGridHelpers.Culture}
            copyBack = New Boolean() {True}
            formatted = LateGetMember((_rowCount + 1) * unit, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
            If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
            element = CStr(ConvertToString(ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(23684))))
            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))

            ' Fixed offsets left of the plot: tick labels at x 80, row labels at x 70, and the
            ' title at x 46. The title's y is half the padded height, 300 with 4 rows.
            tickLabelX = margin - 20
            tickX = margin - 30
            titleX = margin - 54
            titleY = CSng((chartHeight + 200) / 2)

            For index As Integer = 1 To _rowCount
                ' Row label y is the row's middle plus 8: for row 1 that is 150 + 8 = 158.
                rowY = CSng((index + 0.5) / _rowCount * chartHeight + 8)

                part = GetLookupItem(23254)
                lateArgs = New Object() {FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                formatted = LateGetMember(tickX, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
                If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
                part = ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(23200))
                lateArgs = New Object() {FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                formatted = LateGetMember(rowY, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
                If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
                ' Row labels print the loop counter, 1.._rowCount, not the order indices used on
                ' the bars.
                element = CStr(ConvertToString(ConcatenateObjects(ConcatenateObjects(ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(23754)), index.ToString()), GetLookupItem(23496))))
                svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))

                ' The row line is drawn at the top edge of each row's band, index * 100: y 100 for
                ' row 1, so it falls in the 20-unit gap above the bar.
                rowY = CSng(index / _rowCount * chartHeight)

                part = GetLookupItem(23864)
                lateArgs = New Object() {FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                formatted = LateGetMember(tickLabelX, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
                If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
                part = ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(23950))
                lateArgs = New Object() {FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                ' The same rowY is written twice, before and after lookup entry 23966, so both
                ' ends of this element share one y.
                formatted = LateGetMember(rowY, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
                If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
                part = ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(23966))
                lateArgs = New Object() {FlexGridHelpers.Culture}
                copyBack = New Boolean() {True}
                formatted = LateGetMember(rowY, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
                If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
                element = CStr(ConvertToString(ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(24000))))
                svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))
            Next

            ' The title element writes titleX and titleY twice, the second pair after lookup entry
            ' 24012 and joined by 2248; its text is the two lookup entries 120822 and 120838.
            part = GetLookupItem(23254)
            lateArgs = New Object() {FlexGridHelpers.Culture}
            copyBack = New Boolean() {True}
            formatted = LateGetMember(titleX, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
            If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
            part = ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(23200))
            lateArgs = New Object() {FlexGridHelpers.Culture}
            copyBack = New Boolean() {True}
            formatted = LateGetMember(titleY, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
            If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
            part = ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(24012))
            lateArgs = New Object() {FlexGridHelpers.Culture}
            copyBack = New Boolean() {True}
            formatted = LateGetMember(titleX, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
            If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
            part = ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(2248))
            lateArgs = New Object() {FlexGridHelpers.Culture}
            copyBack = New Boolean() {True}
            formatted = LateGetMember(titleY, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
            If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
            element = CStr(ConvertToString(ConcatenateObjects(ConcatenateObjects(ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(120822)), GetLookupItem(120838)), GetLookupItem(23496))))
            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))

            ' Writes the baseline y, then chartWidth + 150 (1750), then the baseline y again, so
            ' the two y values match.
            part = GetLookupItem(24212)
            lateArgs = New Object() {FlexGridHelpers.Culture}
            copyBack = New Boolean() {True}
            formatted = LateGetMember((_rowCount + 1) * unit, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
            If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
            part = ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(24320))
            lateArgs = New Object() {FlexGridHelpers.Culture}
            copyBack = New Boolean() {True}
            formatted = LateGetMember(chartWidth + 150, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
            If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
            part = ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(24336))
            lateArgs = New Object() {FlexGridHelpers.Culture}
            copyBack = New Boolean() {True}
            formatted = LateGetMember((_rowCount + 1) * unit, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
            If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
            element = CStr(ConvertToString(ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(23684))))
            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))

            part = GetLookupItem(23254)
            lateArgs = New Object() {FlexGridHelpers.Culture}
            copyBack = New Boolean() {True}
            ' margin + chartWidth / 2 is 900, the middle of the axis. The y value is 70 below the bottom edge.
            formatted = LateGetMember(margin + chartWidth / 2, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
            If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
            part = ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(23200))
            lateArgs = New Object() {FlexGridHelpers.Culture}
            copyBack = New Boolean() {True}
            formatted = LateGetMember((_rowCount + 1) * unit + 70, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
            If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
            element = CStr(ConvertToString(ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(24352))))
            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))

            ' With maxValue up to 30 every whole value gets a tick; above 30 only multiples of 5
            ' do, so maxValue 40 gives 8 ticks. A maxValue of zero or less runs the loop zero
            ' times.
            For index As Integer = 1 To maxValue
                If maxValue <= 30 OrElse index Mod 5 = 0 Then
                    ' gridX is measured from the margin. Example: index 5 of maxValue 40 gives 5 /
                    ' 40 * 1600 = 200, written as x 300.
                    gridX = CSng(index / maxValue * chartWidth)

                    part = GetLookupItem(23254)
                    lateArgs = New Object() {FlexGridHelpers.Culture}
                    copyBack = New Boolean() {True}
                    formatted = LateGetMember(margin + gridX, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
                    If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
                    part = ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(23200))
                    lateArgs = New Object() {FlexGridHelpers.Culture}
                    copyBack = New Boolean() {True}
                    ' Tick numbers sit 34 below the baseline, and their text is the loop counter
                    ' itself.
                    formatted = LateGetMember((_rowCount + 1) * unit + 34, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
                    If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
                    element = CStr(ConvertToString(ConcatenateObjects(ConcatenateObjects(ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(120858)), index.ToString()), GetLookupItem(23496))))
                    svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))

                    ' The tick mark uses the same x for both of its x values and the y pair after
                    ' entry 24336 ends 10 below the baseline.
                    part = GetLookupItem(24816)
                    lateArgs = New Object() {FlexGridHelpers.Culture}
                    copyBack = New Boolean() {True}
                    formatted = LateGetMember(margin + gridX, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
                    If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
                    part = ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(24902))
                    lateArgs = New Object() {FlexGridHelpers.Culture}
                    copyBack = New Boolean() {True}
                    formatted = LateGetMember(margin + gridX, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
                    If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
                    part = ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(24336))
                    lateArgs = New Object() {FlexGridHelpers.Culture}
                    copyBack = New Boolean() {True}
                    formatted = LateGetMember((_rowCount + 1) * unit + 10, Nothing, GetLookupItem(25878), lateArgs, Nothing, Nothing, copyBack)
                    If copyBack(0) Then FlexGridHelpers.Culture = CopyObjectValue(lateArgs(0))
                    element = CStr(ConvertToString(ConcatenateObjects(ConcatenateObjects(part, formatted), GetLookupItem(24934))))
                    svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), element))
                End If
            Next

            ' The closing fragment must come last; appending anything after it would put content
            ' outside the root element.
            svg = CStr(ConcatThreeStrings(svg, GetLookupItem(2424), svgEnd))

            ' CreateTextFile's result is cast to StreamWriter, and the whole text is written
            ' through WriteTextLine in one call; Using closes the writer before the file is handed
            ' on.
            Using writer As StreamWriter = CType(CreateTextFile(filePath), StreamWriter)
                WriteTextLine(writer, svg)
            End Using

            ' _exportRequested picks the next step: when set, the path goes to DruckenSVG;
            ' otherwise StartProcess is called with the saved file.
            If _exportRequested Then
                DruckenSVG(filePath)
            Else
                StartProcess(filePath)
            End If
        End Sub
    End Class
End Namespace
