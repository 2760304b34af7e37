' Builds a bar chart with one bar per row as a single markup string, writes it to a file, and then
' passes the file either to DruckenSVG or to the shell. The layout uses 100-unit rows and a
' 100-unit left margin. It scales _values, _deviations and Levels into bars, then scales the
' _markers points and FillRatios into a filled band below the rows. Resource text fragments are
' joined with the computed numbers, and each piece is appended after separator fragment 2424, so
' the order of the appends is the order of the output. _exportDone is read twice: once to dim the
' opacity and once to choose where the finished file goes.
Namespace PMT
Partial Public Class GanttForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' fileName is created or overwritten. _values(RowCount) sets the horizontal scale, so the row
    ''' data and _markers must be filled before this runs.
    ''' </summary>
    Private Sub WriteSvgChart(ByVal fileName As String)
        Dim index, unit, plotWidth, plotHeight As Integer
        Dim margin, baseY As Single
        Dim markerHeight As Integer
        Dim culture As Object
        Dim header1, header2, header3, svgTag, footer, svg, line As String
        Dim maxValue As Integer
        Dim label As String
        Dim axisTextX, labelX, titleX, titleY As Single
        Dim maxMarker As Integer
        Dim referenceY, previousX, legendY As Single
        Dim startX, endX, barY, barHeight, textX, textY As Single
        Dim barText As String
        Dim rowY, gridX, markerValue, markerX, markerY, tickY As Single

        ' With RowCount = 4 this gives plotWidth 1600, plotHeight 400, baseY 500 (the bottom of
        ' the row area) and markerHeight 200.
        unit = 100
        plotWidth = 16 * unit
        plotHeight = RowCount * unit
        margin = 100
        baseY = (RowCount + 1) * unit
        ' The marker band is half as tall as the row area and is measured upward from baseY; for
        ' example, three rows give 150.
        markerHeight = CInt(RowCount / 2 * unit)
        ' CallByName late-binds the member named by resource 25878 on each number and passes this
        ' culture, so those numbers use this culture while the plain ToString calls use the
        ' thread's culture.
        culture = New System.Globalization.CultureInfo(CStr(GetResourceObject(35796)))
        header1 = CStr(GetResourceObject(22070))
        header2 = CStr(GetResourceObject(22148))
        header3 = CStr(GetResourceObject(22348))
        ' The canvas is the plot plus 200 in each direction, for example 1800 by 600 for four
        ' rows. This leaves room for the margin, the right-hand axis and the text below the rows.
        svgTag = GetResourceObject(22460) & CallByName(plotWidth + 200, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(22480) & (plotHeight + 200).ToString() & GetResourceObject(22504) & (plotWidth + 200).ToString() & "" &
            GetResourceObject(2248) & (plotHeight + 200).ToString() & GetResourceObject(22538)
        footer = CStr(GetResourceObject(22546))

        ' The fixed preamble is the three headers, the size tag and eight more resource fragments,
        ' each preceded by separator 2424.
        svg = header1
        svg = svg & GetResourceObject(2424) & header2
        svg = svg & GetResourceObject(2424) & header3
        svg = svg & GetResourceObject(2424) & svgTag
        line = CStr(GetResourceObject(22570))
        svg = svg & GetResourceObject(2424) & line
        line = CStr(GetResourceObject(22586))
        svg = svg & GetResourceObject(2424) & line
        line = CStr(GetResourceObject(22632))
        svg = svg & GetResourceObject(2424) & line
        line = CStr(GetResourceObject(22718))
        svg = svg & GetResourceObject(2424) & line
        line = CStr(GetResourceObject(22780))
        svg = svg & GetResourceObject(2424) & line
        line = CStr(GetResourceObject(22856))
        svg = svg & GetResourceObject(2424) & line
        line = CStr(GetResourceObject(22898))
        svg = svg & GetResourceObject(2424) & line
        line = CStr(GetResourceObject(22980))
        svg = svg & GetResourceObject(2424) & line
        line = CStr(GetResourceObject(23002))
        svg = svg & GetResourceObject(2424) & line

        ' When _exportDone is set, the FlexGridHelpers opacity is scaled by 0.8, so 0.5 becomes
        ' 0.4; otherwise it is written unchanged.
        If _exportDone Then
            Dim printOpacity As Double = Global.Helpers.FlexGridHelpers.Opacity * 0.8
            line = GetResourceObject(23020) & printOpacity.ToString() & GetResourceObject(23064)
            svg = svg & GetResourceObject(2424) & line
        Else
            line = GetResourceObject(23020) & Global.Helpers.FlexGridHelpers.Opacity.ToString() & GetResourceObject(23064)
            svg = svg & GetResourceObject(2424) & line
        End If

        ' Bars
        maxValue = CInt(_values(RowCount))
        label = CStr(GetResourceObject(23074))
        For index = 1 To RowCount
            ' For example, deviation 5, value 15, maxValue 20 and plotWidth 1600 give startX 500
            ' and endX 1300, so the bar is 800 wide.
            startX = margin + _deviations(index) / maxValue * plotWidth
            endX = margin + _values(index) / maxValue * plotWidth
            ' The label comes either from FlexGridHelpers.Labels, indexed by the row's level, or
            ' from one resource text shared by every row. It passes through StringToText, while
            ' barText is inserted unchanged.
            If Global.Geometry.UiDefaults.UseLevelLabels Then
                label = CStr(CType(Global.Helpers.FlexGridHelpers.Labels, Object())(Levels(index)))
            Else
                label = CStr(GetResourceObject(120430))
            End If
            ' Each bar fills 80% of its row. For index 2 of four rows, the top is 2.1/4*400 = 210
            ' and the bottom is 290, giving height 80. Row 1 starts at 110, so the first band of
            ' 100 stays free.
            barY = CSng((index + 1 - 0.9) / RowCount * plotHeight)
            barHeight = (CSng((index + 1 - 0.1) / RowCount * plotHeight) - barY) * 1.0F
            line = GetResourceObject(23096) & StringToText(label) & GetResourceObject(23124) &
                CallByName(startX, CStr(GetResourceObject(25878)), CallType.Get, culture) & GetResourceObject(23200) &
                CallByName(barY, CStr(GetResourceObject(25878)), CallType.Get, culture) & GetResourceObject(23214) &
                CallByName(endX - startX, CStr(GetResourceObject(25878)), CallType.Get, culture) & GetResourceObject(22480) &
                CallByName(barHeight, CStr(GetResourceObject(25878)), CallType.Get, culture) & GetResourceObject(23236)
            svg = svg & GetResourceObject(2424) & line
            textX = (endX + startX) / 2
            ' The text sits at the bar's horizontal centre and at the row's middle, (index + 0.5)
            ' * unit, for example 250 for row 2. It then moves 12 lower when it is drawn.
            textY = CSng((index + 1 - 0.5) * unit)
            barText = CStr(CType(Global.Geometry.UiDefaults.LabelTexts, Object())(index))
            ' A bar with zero or negative width gets no text.
            If endX > startX Then
                textY += 12
                line = GetResourceObject(23254) & CallByName(textX, CStr(GetResourceObject(25878)), CallType.Get, culture) &
                    GetResourceObject(23200) & CallByName(textY, CStr(GetResourceObject(25878)), CallType.Get, culture) &
                    GetResourceObject(23280) & barText & GetResourceObject(23496)
                svg = svg & GetResourceObject(2424) & line
            End If
        Next

        ' The y value (RowCount + 1) * unit equals baseY, the bottom of the row area.
        line = GetResourceObject(23544) & CallByName((RowCount + 1) * unit, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(23684)
        svg = svg & GetResourceObject(2424) & line
        ' These x positions all lie inside the 100-unit left margin (80, 70 and 46), and titleY is
        ' the vertical middle of the whole canvas.
        axisTextX = margin - 20
        labelX = margin - 30
        titleX = margin - 54
        titleY = CSng((plotHeight + 200) / 2)

        ' Row labels and row lines
        For index = 1 To RowCount
            ' Row numbers are centred on each row, matching the bar middles; for example, row 2 of
            ' 4 gives 2.5/4*400 = 250.
            rowY = CSng((index + 0.5) / RowCount * plotHeight)
            line = GetResourceObject(23254) & CallByName(labelX, CStr(GetResourceObject(25878)), CallType.Get, culture) &
                GetResourceObject(23200) & CallByName(rowY, CStr(GetResourceObject(25878)), CallType.Get, culture) &
                GetResourceObject(23754) & index.ToString() & GetResourceObject(23496)
            svg = svg & GetResourceObject(2424) & line
            ' Row index's line lies at index / RowCount * plotHeight, for example 200 for row 2 of
            ' 4, just above that bar's top at 210.
            rowY = CSng(index / RowCount * plotHeight)
            line = GetResourceObject(23864) & axisTextX.ToString(CStr(GetResourceObject(2254))) & GetResourceObject(23950) &
                CallByName(rowY, CStr(GetResourceObject(25878)), CallType.Get, culture) & GetResourceObject(23966) &
                CallByName(rowY, CStr(GetResourceObject(25878)), CallType.Get, culture) & GetResourceObject(24000)
            svg = svg & GetResourceObject(2424) & line
        Next

        ' The text at titleX, titleY writes that same point twice, once as its position and once
        ' after fragment 24012, so both must change together.
        line = GetResourceObject(23254) & CallByName(titleX, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(23200) & CallByName(titleY, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(24012) & CallByName(titleX, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(2248) & CallByName(titleY, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(120822) & GetResourceObject(183640) & GetResourceObject(23496)
        svg = svg & GetResourceObject(2424) & line
        ' This horizontal line runs at baseY and reaches x = plotWidth + 150.
        line = GetResourceObject(24212) & CallByName((RowCount + 1) * unit, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(24320) & CallByName(plotWidth + 150, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(24336) & CallByName((RowCount + 1) * unit, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(23684)
        svg = svg & GetResourceObject(2424) & line
        ' This text is centred under the plot at margin + plotWidth / 2 (900 here) and sits 70
        ' below baseY.
        line = GetResourceObject(23254) & CallByName(margin + plotWidth / 2.0F, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(23200) & CallByName((RowCount + 1) * unit + 70, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(24352)
        svg = svg & GetResourceObject(2424) & line

        ' Value axis
        For index = 1 To maxValue
            ' Up to 30, every whole value gets a label and a tick. Above 30 only multiples of 5
            ' do, so maxValue 42 gives 5, 10, … 40 and no mark at 42.
            If maxValue <= 30 OrElse index Mod 5 = 0 Then
                gridX = CSng(index / maxValue * plotWidth)
                line = GetResourceObject(23254) & CallByName(margin + gridX, CStr(GetResourceObject(25878)), CallType.Get, culture) &
                    GetResourceObject(23200) & CallByName((RowCount + 1) * unit + 40, CStr(GetResourceObject(25878)), CallType.Get, culture) &
                    GetResourceObject(24600) & index.ToString() & GetResourceObject(23496)
                svg = svg & GetResourceObject(2424) & line
                line = GetResourceObject(24816) & CallByName(margin + gridX, CStr(GetResourceObject(25878)), CallType.Get, culture) &
                    GetResourceObject(24902) & CallByName(margin + gridX, CStr(GetResourceObject(25878)), CallType.Get, culture) &
                    GetResourceObject(24336) & CallByName((RowCount + 1) * unit + 10, CStr(GetResourceObject(25878)), CallType.Get, culture) &
                    GetResourceObject(24934)
                svg = svg & GetResourceObject(2424) & line
            End If
        Next

        ' Markers
        maxMarker = 0
        ' maxMarker is the largest Item2 rounded by CInt. The loop runs from 1 to
        ' GetPointCount(_markers) - 1, so element 0 is read neither here nor in the outline below.
        For index = 1 To GetPointCount(_markers) - 1
            markerValue = _markers(index).Item2
            If markerValue > maxMarker Then
                maxMarker = CInt(markerValue)
            End If
        Next
        ' The reference line uses the marker scale. With maxMarker 4, markerHeight 200 and a ratio
        ' of 2, y = 500 - 2/4*200 = 400.
        referenceY = baseY - FillRatios(_currentIndex) / maxMarker * markerHeight
        line = GetResourceObject(183658) & CallByName(referenceY, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(24320) & CallByName(plotWidth + margin, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(24336) & CallByName(referenceY, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(24934)
        svg = svg & GetResourceObject(2424) & line
        ' previousX ends as the last point's x, where the outline drops back to baseY.
        previousX = margin
        For index = 1 To GetPointCount(_markers) - 1
            ' The points share the bars' horizontal scale, so a point's x lines up with the bar
            ' ends for the same value.
            markerX = margin + _markers(index).Item1 / maxValue * plotWidth
            markerY = baseY - _markers(index).Item2 / maxMarker * markerHeight
            ' The first point opens the outline with fragment 174320, and each later point is
            ' appended with 174350, so the whole outline is built in one string.
            If index = 1 Then
                line = GetResourceObject(174320) & CallByName(markerX, CStr(GetResourceObject(25878)), CallType.Get, culture) &
                    GetResourceObject(2248) & CallByName(markerY, CStr(GetResourceObject(25878)), CallType.Get, culture)
            Else
                line = line & GetResourceObject(174350) & CallByName(markerX, CStr(GetResourceObject(25878)), CallType.Get, culture) &
                    GetResourceObject(2248) & CallByName(markerY, CStr(GetResourceObject(25878)), CallType.Get, culture)
            End If
            previousX = markerX
        Next
        ' The outline closes by going down to baseY under the last point, then along baseY to the
        ' plot's right edge, then adding the two closing fragments.
        line = line & GetResourceObject(174350) & CallByName(previousX, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(2248) & CallByName(baseY, CStr(GetResourceObject(25878)), CallType.Get, culture)
        line = line & GetResourceObject(174350) & CallByName(margin + plotWidth, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(2248) & CallByName(baseY, CStr(GetResourceObject(25878)), CallType.Get, culture)
        line = line & GetResourceObject(183766)
        line = line & GetResourceObject(183776)
        svg = svg & GetResourceObject(2424) & line

        ' Marker axis
        For index = 1 To maxMarker
            ' Each label sits half a step below its tick. With maxMarker 4, markerHeight 200 and
            ' baseY 500, label 1 is at 475 and its tick at 450; each tick is 20 wide from the
            ' plot's right edge.
            tickY = CSng(baseY - (index - 1 + 0.5) / maxMarker * markerHeight)
            line = GetResourceObject(23254) & CStr(margin + 30 + CDbl(plotWidth.ToString(CStr(GetResourceObject(2254))))) &
                GetResourceObject(23200) & CallByName(tickY, CStr(GetResourceObject(25878)), CallType.Get, culture) &
                GetResourceObject(24600) & index.ToString() & GetResourceObject(23496)
            svg = svg & GetResourceObject(2424) & line
            tickY = CSng(baseY - index / maxMarker * markerHeight)
            line = GetResourceObject(23864) & CStr(margin + CDbl(plotWidth.ToString(CStr(GetResourceObject(2254))))) &
                GetResourceObject(23950) & CallByName(tickY, CStr(GetResourceObject(25878)), CallType.Get, culture) &
                GetResourceObject(24320) & (margin + 20 + CDbl(plotWidth.ToString(CStr(GetResourceObject(2254))))) &
                GetResourceObject(24336) & CallByName(tickY, CStr(GetResourceObject(25878)), CallType.Get, culture) &
                GetResourceObject(24000)
            svg = svg & GetResourceObject(2424) & line
        Next

        ' Legend
        legendY = CSng(baseY - markerHeight / 2 - 60)
        ' The legend y is 60 above the middle of the marker band, for example 500 - 100 - 60 =
        ' 340, and its x is 80 past the plot's right edge.
        line = GetResourceObject(183980) & CallByName(margin + plotWidth + 80, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(2248) & CallByName(legendY, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(184250) & GetResourceObject(4770) & GetResourceObject(23496)
        svg = svg & GetResourceObject(2424) & line
        ' This vertical line at the plot's right edge spans the marker band, from baseY -
        ' markerHeight down to baseY.
        line = GetResourceObject(173732) & CallByName(margin + plotWidth, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(24336) & CallByName(baseY - markerHeight, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(24320) & CallByName(margin + plotWidth, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(23950) & CallByName((RowCount + 1) * unit, CStr(GetResourceObject(25878)), CallType.Get, culture) &
            GetResourceObject(23684)
        svg = svg & GetResourceObject(2424) & line
        svg = svg & GetResourceObject(2424) & footer

        ' File.CreateText overwrites any existing file and writes UTF-8. The whole document goes
        ' out in one WriteLine, so it ends with a line break.
        Using writer As IO.StreamWriter = IO.File.CreateText(fileName)
            writer.WriteLine(svg)
            writer.Close()
        End Using
        ' This is the same flag as the opacity choice. When it is set, the file goes to
        ' DruckenSVG; otherwise Process.Start opens it with the program associated with its
        ' extension.
        If _exportDone Then
            DruckenSVG(fileName)
        Else
            Process.Start(fileName)
        End If
    End Sub
End Class
End Namespace
