' Renders the loaded project schedule as one SVG document: a bar per activity placed by its start
' and finish times, a numbered activity axis, a time axis, and a filled resource-usage profile
' with its own scale and legend beneath the bars. The markup is built by appending fragments
' fetched from GetResourceByIndex, each preceded by the resource-2424 separator, and every number
' is formatted through CallByName using the shared FlexGridHelpers culture. It reads form state
' that must already be filled: _activityCount, _startTimes, _finishTimes, _precedenceMatrix,
' _resourceCount, _points and _currentStep. _isDirty controls both the fill opacity and whether
' the written file is passed to DruckenSVG or opened with Process.Start.
Imports System.IO

Namespace PMT
    Partial Public Class RCPSPinventory
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Builds the whole SVG in memory and only touches fileName at the end, so a failure while
        ''' building leaves any existing file unchanged; File.CreateText then overwrites it.
        ''' </summary>
        Private Sub ExportReport(fileName As String)
            Dim idx As Integer
            Dim rowHeight As Integer
            Dim chartWidth As Integer
            Dim chartHeight As Integer
            Dim leftMargin As Single
            Dim bottomY As Single
            Dim profileHeight As Integer
            Dim svgHead As String
            Dim svgDefs As String
            Dim svgStyle As String
            Dim svgSize As String
            Dim svgFooter As String
            Dim svg As String
            Dim line As String
            Dim makespan As Integer
            Dim label As String
            Dim labelX, numberX, axisLabelX, axisLabelY As Single
            Dim maxUsage As Integer
            Dim stepY, lastX, legendY As Single
            Dim startX, endX, barTop, barHeight, centerX, textY As Single
            Dim usageText As String
            Dim resIdx As Integer
            Dim rowY, tickX, usage, pointX, pointY, gridY As Single

            ' Every coordinate derives from rowHeight, so activity idx occupies the horizontal
            ' band from idx*100 to (idx+1)*100; the empty band 0 sits above the first bar.
            rowHeight = 100
            ' The time axis is always 1600 units wide, whatever the makespan; times are scaled to
            ' fit it.
            chartWidth = 16 * rowHeight
            chartHeight = _activityCount * rowHeight
            leftMargin = 100.0F
            ' bottomY is the lower edge of the last activity band and the baseline shared by the
            ' time axis and the usage profile; with 10 activities it is 1100.
            bottomY = (_activityCount + 1) * rowHeight
            ' The division is floating point before CInt rounds, so 7 activities give 3.5 * 100 =
            ' 350 units of profile height, and 10 give 500.
            profileHeight = CInt(_activityCount / 2 * rowHeight)

            ' SVG header
            svgHead = CStr(GetResourceByIndex(22070))
            svgDefs = CStr(GetResourceByIndex(22148))
            svgStyle = CStr(GetResourceByIndex(22348))
            ' The canvas adds 200 units to each chart dimension for margins, axes and legend; with
            ' 10 activities it is 1800 by 1200.
            svgSize = CStr(GetResourceByIndex(22460)) & CallByName(chartWidth + 200, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                           CStr(GetResourceByIndex(22480)) & (chartHeight + 200).ToString() & CStr(GetResourceByIndex(22504)) &
                           (chartWidth + 200).ToString() & "" & CStr(GetResourceByIndex(2248)) & (chartHeight + 200).ToString() & CStr(GetResourceByIndex(22538))
            svgFooter = CStr(GetResourceByIndex(22546))

            ' Fragment order is the document order: header, defs, style and size must come before
            ' any drawn element, and the footer is appended last.
            svg = svgHead
            svg = svg & CStr(GetResourceByIndex(2424)) & svgDefs
            svg = svg & CStr(GetResourceByIndex(2424)) & svgStyle
            svg = svg & CStr(GetResourceByIndex(2424)) & svgSize

            line = CStr(GetResourceByIndex(22570))
            svg = svg & CStr(GetResourceByIndex(2424)) & line
            line = CStr(GetResourceByIndex(22586))
            svg = svg & CStr(GetResourceByIndex(2424)) & line
            line = CStr(GetResourceByIndex(22632))
            svg = svg & CStr(GetResourceByIndex(2424)) & line
            line = CStr(GetResourceByIndex(22718))
            svg = svg & CStr(GetResourceByIndex(2424)) & line
            line = CStr(GetResourceByIndex(22780))
            svg = svg & CStr(GetResourceByIndex(2424)) & line
            line = CStr(GetResourceByIndex(22856))
            svg = svg & CStr(GetResourceByIndex(2424)) & line
            line = CStr(GetResourceByIndex(22898))
            svg = svg & CStr(GetResourceByIndex(2424)) & line
            line = CStr(GetResourceByIndex(22980))
            svg = svg & CStr(GetResourceByIndex(2424)) & line
            line = CStr(GetResourceByIndex(23002))
            svg = svg & CStr(GetResourceByIndex(2424)) & line

            ' When _isDirty is set the fill opacity written here is 0.8 times the shared
            ' FlexGridHelpers.Opacity; otherwise the shared value is used unchanged.
            If _isDirty Then
                line = CStr(GetResourceByIndex(23020)) &
                            CallByName(Global.Helpers.FlexGridHelpers.Opacity * 0.8, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                            CStr(GetResourceByIndex(23064))
                svg = svg & CStr(GetResourceByIndex(2424)) & line
            Else
                line = CStr(GetResourceByIndex(23020)) &
                            CallByName(Global.Helpers.FlexGridHelpers.Opacity, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                            CStr(GetResourceByIndex(23064))
                svg = svg & CStr(GetResourceByIndex(2424)) & line
            End If

            ' activity bars
            makespan = CInt(_finishTimes(_activityCount))
            ' Without UseLevelLabels every bar keeps this one label; with it, each bar gets a
            ' label chosen by its _precedenceMatrix entry in column _currentStep.
            label = CStr(GetResourceByIndex(23074))
            For idx = 1 To _activityCount
                ' VB's / is floating division, so times need not divide evenly; start 5 and finish
                ' 10 with makespan 20 give startX 100 + 400 = 500 and endX 100 + 800 = 900.
                startX = leftMargin + _startTimes(idx) / makespan * chartWidth
                endX = leftMargin + _finishTimes(idx) / makespan * chartWidth
                If Global.Geometry.UiDefaults.UseLevelLabels Then
                    If _precedenceMatrix(idx, _currentStep) > 0 Then
                        label = CStr(Global.Helpers.FlexGridHelpers.Labels(_currentStep))
                    Else
                        label = CStr(GetResourceByIndex(264194))
                    End If
                End If
                ' Because chartHeight / _activityCount equals rowHeight, barTop is (idx + 0.1) *
                ' 100; for idx 1 the bar runs from 110 to 190, an 80-unit bar centred in its band.
                barTop = CSng((idx + 1 - 0.9) / _activityCount * chartHeight)
                barHeight = (CSng((idx + 1 - 0.1) / _activityCount * chartHeight) - barTop) * 1.0F
                line = CStr(GetResourceByIndex(23096)) & label & CStr(GetResourceByIndex(23124)) &
                            CallByName(startX, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                            CStr(GetResourceByIndex(23200)) &
                            CallByName(barTop, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                            CStr(GetResourceByIndex(23214)) &
                            CallByName(endX - startX, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                            CStr(GetResourceByIndex(22480)) &
                            CallByName(barHeight, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                            CStr(GetResourceByIndex(23236))
                svg = svg & CStr(GetResourceByIndex(2424)) & line

                ' The text sits at the bar's horizontal midpoint and at the band centre (idx +
                ' 0.5) * rowHeight, moved down 12 units when drawn.
                centerX = (endX + startX) / 2.0F
                textY = CSng((idx + 1 - 0.5) * rowHeight)
                ' The usage text starts from the activity's LabelTexts entry and gains one
                ' index-and-amount pair for each resource with a positive entry in this activity's
                ' row; resources with zero are skipped.
                usageText = CStr(Global.Geometry.UiDefaults.LabelTexts(idx)) & CStr(GetResourceByIndex(264086))
                For resIdx = 1 To _resourceCount
                    If _precedenceMatrix(idx, resIdx) > 0 Then
                        ' The resource-5734 separator is added only when the text does not already
                        ' end with the resource-2656 string, so the first pair follows the heading
                        ' directly.
                        If usageText.EndsWith(CStr(GetResourceByIndex(2656))) Then
                            usageText = usageText & resIdx.ToString()
                        Else
                            usageText = usageText & CStr(GetResourceByIndex(5734)) & resIdx.ToString()
                        End If
                        usageText = CStr(usageText & CStr(GetResourceByIndex(7656)) &
                                         CallByName(_precedenceMatrix(idx, resIdx), CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture))
                    End If
                Next

                ' A zero-duration activity still gets a zero-width bar but no text, as there is no
                ' width to centre it in.
                If endX > startX Then
                    textY += 12.0F
                    line = CStr(GetResourceByIndex(23254)) &
                                CallByName(centerX, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                                CStr(GetResourceByIndex(23200)) &
                                CallByName(textY, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                                CStr(GetResourceByIndex(23280)) & usageText & CStr(GetResourceByIndex(23496))
                    svg = svg & CStr(GetResourceByIndex(2424)) & line
                End If
            Next

            ' This element is positioned at bottomY, the lower edge of the bar area.
            line = CStr(GetResourceByIndex(23544)) &
                        CallByName((_activityCount + 1) * rowHeight, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(23684))
            svg = svg & CStr(GetResourceByIndex(2424)) & line

            ' activity axis
            labelX = leftMargin - 20.0F
            numberX = leftMargin - 30.0F
            axisLabelX = leftMargin - 54.0F
            ' The axis title is centred vertically on the whole canvas height, 600 for 10
            ' activities.
            axisLabelY = CSng((chartHeight + 200) / 2)
            For idx = 1 To _activityCount
                ' This is the same band centre used for the bar text, so row number idx lines up
                ' with its bar.
                rowY = CSng((idx + 0.5) / _activityCount * chartHeight)
                line = CStr(GetResourceByIndex(23254)) &
                            CallByName(numberX, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                            CStr(GetResourceByIndex(23200)) &
                            CallByName(rowY, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                            CStr(GetResourceByIndex(23754)) & idx.ToString() & CStr(GetResourceByIndex(23496))
                svg = svg & CStr(GetResourceByIndex(2424)) & line
                ' The mark is drawn at y = idx * rowHeight, the top edge of band idx, which
                ' separates it from the band above.
                rowY = CSng(idx / _activityCount * chartHeight)
                line = CStr(GetResourceByIndex(23864)) & labelX.ToString(CStr(GetResourceByIndex(2254))) & CStr(GetResourceByIndex(23950)) &
                            CallByName(rowY, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                            CStr(GetResourceByIndex(23966)) &
                            CallByName(rowY, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                            CStr(GetResourceByIndex(24000))
                svg = svg & CStr(GetResourceByIndex(2424)) & line
            Next

            line = CStr(GetResourceByIndex(23254)) &
                        CallByName(axisLabelX, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(23200)) &
                        CallByName(axisLabelY, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(24012)) &
                        CallByName(axisLabelX, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(2248)) &
                        CallByName(axisLabelY, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(120822)) & CStr(GetResourceByIndex(183640)) & CStr(GetResourceByIndex(23496))
            svg = svg & CStr(GetResourceByIndex(2424)) & line

            ' time axis
            line = CStr(GetResourceByIndex(24212)) &
                        CallByName((_activityCount + 1) * rowHeight, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(24320)) &
                        CallByName(chartWidth + 150, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(24336)) &
                        CallByName((_activityCount + 1) * rowHeight, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(23684))
            svg = svg & CStr(GetResourceByIndex(2424)) & line

            ' With the default sizes the title x is 100 + 1600 / 2 = 900, the middle of the axis.
            line = CStr(GetResourceByIndex(23254)) &
                        CallByName(leftMargin + chartWidth / 2.0F, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(23200)) &
                        CallByName((_activityCount + 1) * rowHeight + 70, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(24352))
            svg = svg & CStr(GetResourceByIndex(2424)) & line

            ' Up to a makespan of 30 every time unit gets a label and tick; beyond that only
            ' multiples of 5 do, so a makespan of 40 gets 8 ticks at 5, 10, ..., 40.
            For idx = 1 To makespan
                If makespan <= 30 OrElse idx Mod 5 = 0 Then
                    ' tickX is relative to leftMargin; with makespan 20 the tick for time 5 is
                    ' drawn at x 100 + 400 = 500, matching a bar that starts at 5.
                    tickX = CSng(idx / makespan * chartWidth)
                    line = CStr(GetResourceByIndex(23254)) &
                                CallByName(leftMargin + tickX, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                                CStr(GetResourceByIndex(23200)) &
                                CallByName((_activityCount + 1) * rowHeight + 40, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                                CStr(GetResourceByIndex(24600)) & idx.ToString() & CStr(GetResourceByIndex(23496))
                    svg = svg & CStr(GetResourceByIndex(2424)) & line
                    line = CStr(GetResourceByIndex(24816)) &
                                CallByName(leftMargin + tickX, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                                CStr(GetResourceByIndex(24902)) &
                                CallByName(leftMargin + tickX, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                                CStr(GetResourceByIndex(24336)) &
                                CallByName((_activityCount + 1) * rowHeight + 10, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                                CStr(GetResourceByIndex(24934))
                    svg = svg & CStr(GetResourceByIndex(2424)) & line
                End If
            Next

            ' resource usage profile
            maxUsage = 0
            For idx = 1 To _points.Count - 1
                usage = _points(idx).Item2
                If usage > maxUsage Then
                    maxUsage = CInt(usage)
                End If
            Next

            ' ActivityStarts(_currentStep) is placed on the same vertical scale as the profile;
            ' with maxUsage 4 and profileHeight 500 a value of 2 gives y 1100 - 250 = 850.
            stepY = CSng(bottomY - ActivityStarts(_currentStep) / maxUsage * profileHeight)
            line = CStr(GetResourceByIndex(183658)) &
                        CallByName(stepY, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(24320)) &
                        CallByName(chartWidth + leftMargin, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(24336)) &
                        CallByName(stepY, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(24934))
            svg = svg & CStr(GetResourceByIndex(2424)) & line

            ' lastX starts at the left margin and then follows each point, so after the loop it
            ' holds the x of the final point, where the outline drops back to the baseline.
            lastX = leftMargin
            For idx = 1 To _points.Count - 1
                ' Each point is (time, usage): the time goes through the same x scaling as the
                ' bars, and the usage goes upward from bottomY in proportion to maxUsage.
                pointX = leftMargin + _points(idx).Item1 / makespan * chartWidth
                pointY = bottomY - _points(idx).Item2 / maxUsage * profileHeight
                ' The first point starts the path data with the resource-174320 fragment; each
                ' later point is appended with the resource-174350 fragment, building one element
                ' across the loop.
                If idx = 1 Then
                    line = CStr(GetResourceByIndex(174320)) &
                                CallByName(pointX, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                                CStr(GetResourceByIndex(2248)) &
                                CallByName(pointY, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture)
                Else
                    line = CStr(line & CStr(GetResourceByIndex(174350)) &
                                CallByName(pointX, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                                CStr(GetResourceByIndex(2248)) &
                                CallByName(pointY, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture))
                End If
                lastX = pointX
            Next

            ' Two closing segments bring the outline down to the baseline under the last point and
            ' then along the baseline to the right edge of the chart, so the filled area stays
            ' between the curve and bottomY.
            line = CStr(line & CStr(GetResourceByIndex(174350)) &
                        CallByName(lastX, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(2248)) &
                        CallByName(bottomY, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture))
            line = CStr(line & CStr(GetResourceByIndex(174350)) &
                        CallByName(leftMargin + chartWidth, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(2248)) &
                        CallByName(bottomY, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture))
            line = line & CStr(GetResourceByIndex(183766))
            line = line & CStr(GetResourceByIndex(183776))
            svg = svg & CStr(GetResourceByIndex(2424)) & line

            ' usage scale
            For idx = 1 To maxUsage
                gridY = CSng(bottomY - (idx - 1 + 0.5) / maxUsage * profileHeight)
                line = CStr(GetResourceByIndex(23254)) &
                            CStr(leftMargin + 30.0F + CDbl(chartWidth.ToString(CStr(GetResourceByIndex(2254))))) &
                            CStr(GetResourceByIndex(23200)) &
                            CallByName(gridY, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                            CStr(GetResourceByIndex(24600)) & idx.ToString() & CStr(GetResourceByIndex(23496))
                svg = svg & CStr(GetResourceByIndex(2424)) & line
                gridY = CSng(bottomY - idx / maxUsage * profileHeight)
                ' The scale mark is a short 20-unit horizontal line starting at the chart's right
                ' edge, x 1700 to 1720.
                line = CStr(GetResourceByIndex(23864)) &
                            CStr(leftMargin + CDbl(chartWidth.ToString(CStr(GetResourceByIndex(2254))))) &
                            CStr(GetResourceByIndex(23950)) &
                            CallByName(gridY, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                            CStr(GetResourceByIndex(24320)) &
                            (leftMargin + 20.0F + CDbl(chartWidth.ToString(CStr(GetResourceByIndex(2254))))) &
                            CStr(GetResourceByIndex(24336)) &
                            CallByName(gridY, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                            CStr(GetResourceByIndex(24000))
                svg = svg & CStr(GetResourceByIndex(2424)) & line
            Next

            ' legend
            legendY = CSng(bottomY - profileHeight / 2 - 60)
            line = CStr(GetResourceByIndex(183980)) &
                        CallByName(leftMargin + chartWidth + 80.0F, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(2248)) &
                        CallByName(legendY, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(184250)) & CStr(GetResourceByIndex(4770)) & CStr(GetResourceByIndex(23496))
            svg = svg & CStr(GetResourceByIndex(2424)) & line

            ' A vertical line along the chart's right edge spans exactly the profile height, from
            ' bottomY - profileHeight down to bottomY, beside the usage scale.
            line = CStr(GetResourceByIndex(173732)) &
                        CallByName(leftMargin + chartWidth, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(24336)) &
                        CallByName(bottomY - profileHeight, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(24320)) &
                        CallByName(leftMargin + chartWidth, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(23950)) &
                        CallByName((_activityCount + 1) * rowHeight, CStr(GetResourceByIndex(25878)), CallType.Get, Global.Helpers.FlexGridHelpers.Culture) &
                        CStr(GetResourceByIndex(23684))
            svg = svg & CStr(GetResourceByIndex(2424)) & line

            ' The footer fragment closes the document, so nothing may be appended to svg after
            ' this line.
            svg = svg & CStr(GetResourceByIndex(2424)) & svgFooter

            ' The whole document goes out in one WriteLine, followed by a line terminator.
            Using writer As StreamWriter = File.CreateText(fileName)
                writer.WriteLine(svg)
                writer.Close()
            End Using

            ' When _isDirty is set the file is handed to DruckenSVG and the method returns;
            ' otherwise Process.Start opens it with whatever the system associates with the file's
            ' extension.
            If _isDirty Then
                DruckenSVG(fileName)
                Return
            End If
            Process.Start(fileName)
        End Sub

    End Class
End Namespace
