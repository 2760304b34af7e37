' Exports the form's chart as text assembled from resource fragments and numbers, then places the
' result on the clipboard. SaveAsLatex maps the form's row data (_values, _deviations, Levels,
' RawValues and the labels and factors in Geometry.UiDefaults) into a plot 16 units wide and
' RowCount units high. It also maps the _points series against _ganttScale onto a secondary scale.
' Output goes in a fixed order: header, row labels, one bar per row, x-axis ticks, axis lines and
' titles, the secondary polyline with its ticks, a marker for _currentIndex, and closing
' fragments.
Namespace PMT
Partial Public Class GanttForm
    Inherits Form

    Public Sub SaveAsLatex()

        Dim index As Integer
        Dim latexCode As String
        Dim header As String
        Dim line As String
        Dim plotWidth As Integer
        Dim plotHeight As Integer
        Dim scaleHeight As Integer
        Dim maxValue As Integer
        Dim tickMax As Integer
        Dim tickFactor As Integer
        Dim tickStep As Integer
        Dim labelY As Single
        Dim x1 As Single
        Dim x2 As Single
        Dim y1 As Object
        Dim y2 As Object
        Dim style As String
        Dim xCenter As Single
        Dim yCenter As Single
        Dim tickX As Single
        Dim tickY As Single
        Dim prevX As Single
        Dim prevY As Single
        Dim pointX As Single
        Dim pointY As Single
        Dim currentY As Single
        ' Every non-integer is formatted with the invariant culture, so the decimal separator in
        ' the output is a period whatever the user's locale.
        Dim inv As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture

        ' Each row gets one unit of height because plotHeight equals RowCount. The secondary scale
        ' uses half that height.
        plotWidth = 16
        plotHeight = RowCount
        ' CInt rounds halves to even. For example, RowCount 5 gives 2.5, which becomes 2, and
        ' RowCount 7 gives 3.5, which becomes 4.
        scaleHeight = CInt(RowCount / 2)

        header = CStr(GetResourceObject(182754))
        header &= CStr(GetResourceObject(182816))
        header &= CStr(GetResourceObject(182918))
        header &= CStr(GetResourceObject(183024))
        header &= CStr(GetResourceObject(183064))
        ' The three ratios and the one on the next line are formatted with resource format 5492
        ' and spliced between fixed resource fragments.
        header = header & CStr(GetResourceObject(183106)) & (202 / 255).ToString(CStr(GetResourceObject(5492)), inv) & CStr(GetResourceObject(5734)) & (225 / 255).ToString(CStr(GetResourceObject(5492)), inv) & CStr(GetResourceObject(5734)) & (255 / 255).ToString(CStr(GetResourceObject(5492)), inv) & CStr(GetResourceObject(59340))
        header = header & CStr(GetResourceObject(177254)) & (198 / 255).ToString(CStr(GetResourceObject(5492)), inv) & CStr(GetResourceObject(177318))
        header = header & CStr(GetResourceObject(177332)) & 1 & CStr(GetResourceObject(177318))
        header &= CStr(GetResourceObject(177400))
        header &= CStr(GetResourceObject(177476))
        header &= CStr(GetResourceObject(177558))
        header &= CStr(GetResourceObject(177634))
        header &= CStr(GetResourceObject(177706))
        header &= CStr(GetResourceObject(177778))
        header &= CStr(GetResourceObject(177850))

        latexCode = header

        ' The frame is one unit wider than the bar area, so the secondary-scale labels written at
        ' plotWidth + 1 further down fall inside it.
        line = CStr(GetResourceObject(177928)) & (plotWidth + 1).ToString() & CStr(GetResourceObject(5734)) & plotHeight.ToString() & CStr(GetResourceObject(5740))
        ' Each fragment after the header is preceded by resource 2424, so the separator comes
        ' before each line rather than after it.
        latexCode = latexCode & CStr(GetResourceObject(2424)) & line

        line = CStr(GetResourceObject(177978))
        latexCode = latexCode & CStr(GetResourceObject(2424)) & line

        ' Each label sits at the middle of its row slot. For example, with RowCount 4, row 1 is at
        ' 0.5 and row 4 is at 3.5.
        For index = 1 To RowCount
            labelY = (index - 1 + 0.5) / RowCount * plotHeight
            line = CStr(GetResourceObject(178038)) & labelY.ToString(inv) & CStr(GetResourceObject(183166)) & CStr(Geometry.UiDefaults.LabelTexts(index)) & CStr(GetResourceObject(59340))
            latexCode = latexCode & CStr(GetResourceObject(2424)) & line
        Next

        ' The last row's value becomes the full-width reference, so that row's bar always ends at
        ' x = plotWidth and all other rows are scaled against it.
        maxValue = CInt(_values(RowCount))

        ' A row with a zero factor gets no bar or bar label, but its slot and its row label from
        ' the loop above remain.
        For index = 1 To RowCount
            If Geometry.UiDefaults.Factors(index) <> 0 Then

                ' Bars run from the deviation to the value. For example, a deviation of 10 and a
                ' value of 20 with maxValue 40 give x1 = 4 and x2 = 8.
                x1 = _deviations(index) / maxValue * plotWidth
                x2 = _values(index) / maxValue * plotWidth

                ' Levels 1 to 10 each select their own style fragment. Any other level falls back
                ' to the level-1 style.
                Select Case Levels(index)
                    Case 1
                        style = CStr(GetResourceObject(178082))
                    Case 2
                        style = CStr(GetResourceObject(178098))
                    Case 3
                        style = CStr(GetResourceObject(178114))
                    Case 4
                        style = CStr(GetResourceObject(178130))
                    Case 5
                        style = CStr(GetResourceObject(178146))
                    Case 6
                        style = CStr(GetResourceObject(178162))
                    Case 7
                        style = CStr(GetResourceObject(178178))
                    Case 8
                        style = CStr(GetResourceObject(178194))
                    Case 9
                        style = CStr(GetResourceObject(178210))
                    Case 10
                        style = CStr(GetResourceObject(178226))
                    Case Else
                        style = CStr(GetResourceObject(178082))
                End Select

                ' Because plotHeight equals RowCount, this reduces to index - 0.9 and index. Row 3
                ' therefore spans 2.1 to 3, leaving a 0.1 gap between bars.
                y1 = (index - 0.9) / RowCount * plotHeight
                y2 = index / RowCount * plotHeight

                line = CStr(GetResourceObject(178244)) & style & CStr(GetResourceObject(178320)) & x1.ToString(inv) & CStr(GetResourceObject(5734)) & Convert.ToString(y1, inv) & CStr(GetResourceObject(178328)) & x2.ToString(inv) & CStr(GetResourceObject(5734)) & Convert.ToString(y2, inv) & CStr(GetResourceObject(5740))
                latexCode = latexCode & CStr(GetResourceObject(2424)) & line

                xCenter = (x2 + x1) / 2
                ' The bar label is centred horizontally on the bar, at the same height as the row
                ' label.
                yCenter = (index - 1 + 0.5) / RowCount * plotHeight

                line = CStr(GetResourceObject(178336)) & xCenter.ToString(inv) & CStr(GetResourceObject(5734)) & yCenter.ToString(inv) & CStr(GetResourceObject(183194)) & CStr(Geometry.UiDefaults.LabelTexts(index)) & CStr(GetResourceObject(2432)) & RawValues(index).ToString() & CStr(GetResourceObject(59340))
                latexCode = latexCode & CStr(GetResourceObject(2424)) & line

            End If
        Next

        tickMax = maxValue
        tickFactor = 1

        ' The x-tick spacing grows with the range. For example, a maxValue of 15 labels every
        ' integer, 30 labels every second one, and 60 labels every fifth.
        Select Case maxValue
            Case Is < 20
                tickStep = 1
            Case Is < 40
                tickStep = 2
            Case Else
                tickStep = 5
        End Select

        For index = 0 To tickMax
            If index Mod tickStep = 0 Then
                ' tickFactor is 1, so this reduces to index / tickMax * plotWidth. For example,
                ' tick 10 of 40 lands at x = 4.
                tickX = index * tickFactor / (tickMax * tickFactor) * plotWidth

                ' Each tick draws a vertical grid line from the axis to half a unit above the last
                ' row. Its number is placed 0.3 below the axis.
                line = CStr(GetResourceObject(178384)) & tickX.ToString(inv) & CStr(GetResourceObject(178444)) & tickX.ToString(inv) & CStr(GetResourceObject(5734)) & (plotHeight + 0.5).ToString(inv) & CStr(GetResourceObject(178456))
                latexCode = latexCode & CStr(GetResourceObject(2424)) & line

                line = CStr(GetResourceObject(178336)) & tickX.ToString(inv) & CStr(GetResourceObject(5734)) & (-0.3).ToString(inv) & CStr(GetResourceObject(183166)) & index.ToString() & CStr(GetResourceObject(178494))
                latexCode = latexCode & CStr(GetResourceObject(2424)) & line
            End If
        Next

        ' Both axes extend half a unit past the plot area, and their titles are centred along
        ' them.
        line = CStr(GetResourceObject(178522)) & (plotWidth + 0.5).ToString(inv) & CStr(GetResourceObject(178560))
        latexCode = latexCode & CStr(GetResourceObject(2424)) & line

        line = CStr(GetResourceObject(178336)) & (plotWidth / 2.0F).ToString(inv) & CStr(GetResourceObject(5734)) & (-0.75).ToString(inv) & CStr(GetResourceObject(183232))
        latexCode = latexCode & CStr(GetResourceObject(2424)) & line

        line = CStr(GetResourceObject(178608)) & (plotHeight + 0.5).ToString(inv) & CStr(GetResourceObject(178650))
        latexCode = latexCode & CStr(GetResourceObject(2424)) & line

        line = CStr(GetResourceObject(178676)) & (-1.8).ToString(inv) & CStr(GetResourceObject(5734)) & ((plotHeight + 0.5) / 2).ToString(inv) & CStr(GetResourceObject(183258))
        latexCode = latexCode & CStr(GetResourceObject(2424)) & line

        ' The secondary vertical axis stands at plotWidth + 0.5 and rises to scaleHeight + 0.5.
        line = CStr(GetResourceObject(183290)) & (plotWidth + 0.5).ToString(inv) & CStr(GetResourceObject(178444)) & (plotWidth + 0.5).ToString(inv) & CStr(GetResourceObject(5734)) & (scaleHeight + 0.5).ToString(inv) & CStr(GetResourceObject(5740))
        latexCode = latexCode & CStr(GetResourceObject(2424)) & line

        ' The polyline starts at the origin. The loop begins at index 1, so the coordinates of
        ' _points(0) are never read.
        prevX = 0
        prevY = 0

        For index = 1 To _points.Count - 1
            pointX = _points(index).Item1 / maxValue * plotWidth
            ' Item1 shares the bar x-scale, and Item2 is scaled so that a value equal to
            ' _ganttScale reaches scaleHeight.
            pointY = _points(index).Item2 / _ganttScale * scaleHeight

            line = CStr(GetResourceObject(183318)) & prevX.ToString(inv) & CStr(GetResourceObject(5734)) & prevY.ToString(inv) & CStr(GetResourceObject(178328)) & pointX.ToString(inv) & CStr(GetResourceObject(5734)) & pointY.ToString(inv) & CStr(GetResourceObject(5740))
            latexCode = latexCode & CStr(GetResourceObject(2424)) & line

            prevX = pointX
            prevY = pointY
        Next

        ' Integer ticks from 1 to _ganttScale are labelled at x = plotWidth + 1. A value of zero
        ' is not labelled here.
        For index = 1 To CInt(_ganttScale)
            tickY = index / _ganttScale * scaleHeight

            line = CStr(GetResourceObject(178336)) & (plotWidth + 1).ToString() & CStr(GetResourceObject(5734)) & tickY.ToString(inv) & CStr(GetResourceObject(183404)) & index.ToString() & CStr(GetResourceObject(59340))
            latexCode = latexCode & CStr(GetResourceObject(2424)) & line
        Next

        line = CStr(GetResourceObject(178676)) & (plotWidth + 1.5).ToString(inv) & CStr(GetResourceObject(5734)) & ((scaleHeight + 0.5) / 2).ToString(inv) & CStr(GetResourceObject(183446))
        latexCode = latexCode & CStr(GetResourceObject(2424)) & line

        ' The current fill ratio is placed on the same secondary scale as the polyline, and a
        ' horizontal line is drawn there to plotWidth + 0.5.
        currentY = FillRatios(_currentIndex) / _ganttScale * scaleHeight

        line = CStr(GetResourceObject(183514)) & currentY.ToString(inv) & CStr(GetResourceObject(178328)) & (plotWidth + 0.5).ToString(inv) & CStr(GetResourceObject(5734)) & currentY.ToString(inv) & CStr(GetResourceObject(44734))
        latexCode = latexCode & CStr(GetResourceObject(2424)) & line

        ' These two fixed fragments close the output and match the opening fragments written at
        ' the start.
        line = CStr(GetResourceObject(178724))
        latexCode = latexCode & CStr(GetResourceObject(2424)) & line

        line = CStr(GetResourceObject(183608))
        latexCode = latexCode & CStr(GetResourceObject(2424)) & line

        ' The output replaces the clipboard contents, and nothing is written to a file.
        Clipboard.SetText(latexCode)
    End Sub

End Class

End Namespace
