' Builds a text drawing of a chart from the form's data and places it on the clipboard, with every
' fixed piece of text taken from ResolveLookupValue and every number written with the invariant
' culture. SaveAsLatex appends in a fixed order: header, frame, one label and separator per row,
' one bar and label per position, one marker and parent bar per column, then axes, captions and
' closing lines. Geometry comes from the form's state (_rowCount, _columnCount, _objectiveValue,
' Position) and from arrays read from index 1 upward. Nothing is written to disk; the text only
' reaches the clipboard.
Namespace PMT
    Partial Public Class GanttChartForm2
        Inherits System.Windows.Forms.Form

        Public Sub SaveAsLatex(ByVal Filename As String)
            Dim idx As Integer
            Dim output As String
            Dim widthScale As Integer
            Dim positionScale As Integer
            Dim header As String
            Dim line As String
            Dim xOffset As Single
            Dim previousX As Single
            Dim rowCount As Integer
            Dim rowY As Single
            Dim positionCount As Integer
            Dim resultX, subtotalX As Single
            Dim itemColor As String
            Dim labelValue As Single
            Dim midX As Single
            Dim itemIndex As Integer
            Dim columnCount As Integer
            Dim columnX, barTop, barHeight, columnWidth As Single
            Dim parentColor As String
            Dim parentNumber As Integer
            ' Coordinates are written with the invariant culture, so a decimal comma never meets the
            ' comma that separates them.
            Dim invariant As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture

            ' Horizontal extent of the drawing: a cost equal to _columnCount * _objectiveValue
            ' lands at x = 16, so every x below is a fraction of that total times 16.
            widthScale = 16
            ' Set equal to Position, so the row formula below reduces to idx + 0.5 whenever
            ' Position is non-zero.
            positionScale = Position

            header = ""
            header = ResolveLookupValue(182754)
            header = header & ResolveLookupValue(182816)
            header = header & ResolveLookupValue(182918)
            header = header & ResolveLookupValue(183024)
            header = header & ResolveLookupValue(183064)
            header = header & ResolveLookupValue(213076)
            header = header & ResolveLookupValue(177254) & (0.7764705882352941).ToString(CStr(ResolveLookupValue(5492)), invariant) & ResolveLookupValue(177318)
            header = header & ResolveLookupValue(177332) & CStr(1) & ResolveLookupValue(177318)
            header = header & ResolveLookupValue(177400)
            header = header & ResolveLookupValue(177476)
            header = header & ResolveLookupValue(177558)
            header = header & ResolveLookupValue(213156) & (0.8).ToString(CStr(ResolveLookupValue(5492)), invariant) & ResolveLookupValue(5734) & (0.4).ToString(CStr(ResolveLookupValue(5492)), invariant) & ResolveLookupValue(59340)
            header = header & ResolveLookupValue(177706)
            header = header & ResolveLookupValue(177778)
            header = header & ResolveLookupValue(177850)

            output = header

            ' One more than the number of rows, so the frame line leaves room above the last row.
            rowCount = _rowCount + 1
            line = ResolveLookupValue(177928) & widthScale.ToString() & ResolveLookupValue(5734) & rowCount.ToString() & ResolveLookupValue(5740)
            ' Left margin for row labels; the vertical caption near the end sits a further 0.5 to
            ' the left, at -1.1.
            xOffset = -0.6F
            ' Every piece of output is appended after the same separator lookup, so the header is
            ' followed directly by the first body line.
            output = output & ResolveLookupValue(2424) & line

            line = ResolveLookupValue(177978)
            output = output & ResolveLookupValue(2424) & line

            line = ResolveLookupValue(178336) & xOffset.ToString(CStr(ResolveLookupValue(5492)), invariant) & ResolveLookupValue(5734) & (0.5).ToString(invariant) & ResolveLookupValue(213220)
            output = output & ResolveLookupValue(2424) & line

            ' Row labels and separators
            rowCount = _rowCount
            ' With _rowCount of 0 or less this loop writes nothing, and only the frame, bars and
            ' axes remain.
            For idx = 1 To rowCount
                ' Row idx is centred half a unit above its index, e.g. idx = 2 gives y = 2.5 when
                ' Position is non-zero.
                rowY = CSng((idx + 0.5) / Position * positionScale)
                line = ResolveLookupValue(178336) & xOffset.ToString(CStr(ResolveLookupValue(5492)), invariant) & ResolveLookupValue(5734) & rowY.ToString(invariant) & ResolveLookupValue(213284) & idx.ToString() & ResolveLookupValue(59340)
                output = output & ResolveLookupValue(2424) & line

                ' Each separator is keyed to idx + 1, so row 1 writes separator 2 and the last row
                ' writes _rowCount + 1.
                line = ResolveLookupValue(213334) & (idx + 1).ToString() & ResolveLookupValue(213404) & (idx + 1).ToString() & ResolveLookupValue(5740)
                output = output & ResolveLookupValue(2424) & line
            Next

            ' Cost bars of each item
            positionCount = Position
            For idx = 1 To positionCount
                ' Start and end of the bar scale both costs the same way, e.g. a cost of 50 with 4
                ' columns and objective 25 gives 50 / 100 * 16 = 8.
                resultX = ResultCosts(idx) / (_columnCount * _objectiveValue) * widthScale
                subtotalX = SubtotalCosts(idx) / (_columnCount * _objectiveValue) * widthScale
                itemColor = ResolveLookupValue(23074)
                labelValue = CSng(Labels(idx))
                itemIndex = ItemIndices(idx)

                ' Item indices 1 to 10 each pick their own colour lookup; any other index falls
                ' back to the colour used for 1. The same mapping is repeated for parent bars
                ' below.
                Select Case itemIndex
                    Case 1
                        itemColor = ResolveLookupValue(178082)
                    Case 2
                        itemColor = ResolveLookupValue(178098)
                    Case 3
                        itemColor = ResolveLookupValue(178114)
                    Case 4
                        itemColor = ResolveLookupValue(178130)
                    Case 5
                        itemColor = ResolveLookupValue(178146)
                    Case 6
                        itemColor = ResolveLookupValue(178162)
                    Case 7
                        itemColor = ResolveLookupValue(178178)
                    Case 8
                        itemColor = ResolveLookupValue(178194)
                    Case 9
                        itemColor = ResolveLookupValue(178210)
                    Case 10
                        itemColor = ResolveLookupValue(178226)
                    Case Else
                        itemColor = ResolveLookupValue(178082)
                End Select

                ' Only a flag of 0 gets the coloured bar; any other flag value takes the second
                ' form, which carries no colour text.
                If _fixedFlags(idx) = 0 Then
                    ' The bar spans x from resultX to subtotalX and y from ItemIndices(idx) + 0.1
                    ' to ItemIndices(idx) + 0.9, keeping a 0.1 gap to the next item.
                    line = ResolveLookupValue(213416) & itemColor & ResolveLookupValue(178320) & resultX.ToString(invariant) & ResolveLookupValue(5734) & (ItemIndices(idx) + 1 - 0.9).ToString(invariant) & ResolveLookupValue(178328) & subtotalX.ToString(invariant) & ResolveLookupValue(5734) & (ItemIndices(idx) + 1 - 0.1).ToString(invariant) & ResolveLookupValue(5740)
                    output = output & ResolveLookupValue(2424) & line
                Else
                    line = ResolveLookupValue(213526) & resultX.ToString(invariant) & ResolveLookupValue(5734) & (ItemIndices(idx) + 1 - 0.9).ToString(invariant) & ResolveLookupValue(178328) & subtotalX.ToString(invariant) & ResolveLookupValue(5734) & (ItemIndices(idx) + 1 - 0.1).ToString(invariant) & ResolveLookupValue(5740)
                    output = output & ResolveLookupValue(2424) & line
                End If

                ' Label x is the bar's horizontal midpoint, e.g. a bar from 8 to 12 is labelled at
                ' 10.
                midX = (subtotalX + resultX) / 2

                ' A flag of exactly 1 labels the bar only when Column4Values for its item is
                ' positive, and then without the label value; every flag other than 1 writes the
                ' value from Labels.
                If _fixedFlags(idx) = 1 Then
                    If Column4Values(ItemIndices(idx)) > 0 Then
                        line = ResolveLookupValue(178336) & midX.ToString(invariant) & ResolveLookupValue(5734) & (ItemIndices(idx) + 0.5).ToString(invariant) & ResolveLookupValue(213652)
                        output = output & ResolveLookupValue(2424) & line
                    End If
                Else
                    line = ResolveLookupValue(178336) & midX.ToString(invariant) & ResolveLookupValue(5734) & (ItemIndices(idx) + 0.5).ToString(invariant) & ResolveLookupValue(213694) & labelValue.ToString() & ResolveLookupValue(59340)
                    output = output & ResolveLookupValue(2424) & line
                End If
            Next

            ' Column markers and parent bars
            previousX = 0
            columnCount = _columnCount
            For idx = 1 To columnCount
                ' Simplifies to idx / _columnCount * 16, e.g. 4 columns put column 1 at x = 4 and
                ' column 4 at x = 16.
                columnX = idx * _objectiveValue / (_columnCount * _objectiveValue) * widthScale
                ' Each column line runs up to _rowCount + 1.5, the same height used for the
                ' vertical axis below.
                line = ResolveLookupValue(213732) & columnX.ToString(invariant) & ResolveLookupValue(213792) & columnX.ToString(invariant) & ResolveLookupValue(5734) & (_rowCount + 1.5).ToString(invariant) & ResolveLookupValue(178456)
                output = output & ResolveLookupValue(2424) & line

                ' Column numbers sit below the chart at y = -0.3, midway between this marker and
                ' the previous one, e.g. (0 + 4) / 2 = 2 for column 1.
                line = ResolveLookupValue(178336) & ((previousX + columnX) / 2).ToString(invariant) & ResolveLookupValue(5734) & (-0.3).ToString(invariant) & ResolveLookupValue(213284) & idx.ToString() & ResolveLookupValue(178494)
                output = output & ResolveLookupValue(2424) & line

                ' Must be updated after the label is written, so the next column's label uses this
                ' marker as its left edge.
                previousX = columnX
                barTop = 0.3F
                barHeight = 0.7F
                ' Width of a fixed cost of 10 on the same scale, e.g. 10 / 100 * 16 = 1.6 with 4
                ' columns and objective 25.
                columnWidth = 10 / (_columnCount * _objectiveValue) * widthScale
                parentNumber = ParentIndex(idx)

                Select Case parentNumber
                    Case 1
                        parentColor = ResolveLookupValue(178082)
                    Case 2
                        parentColor = ResolveLookupValue(178098)
                    Case 3
                        parentColor = ResolveLookupValue(178114)
                    Case 4
                        parentColor = ResolveLookupValue(178130)
                    Case 5
                        parentColor = ResolveLookupValue(178146)
                    Case 6
                        parentColor = ResolveLookupValue(178162)
                    Case 7
                        parentColor = ResolveLookupValue(178178)
                    Case 8
                        parentColor = ResolveLookupValue(178194)
                    Case 9
                        parentColor = ResolveLookupValue(178210)
                    Case 10
                        parentColor = ResolveLookupValue(178226)
                    Case Else
                        parentColor = ResolveLookupValue(178082)
                End Select

                ' The parent bar extends leftward from the column marker, from x = columnX to
                ' columnX - columnWidth, between y = 0.3 and 0.7.
                line = ResolveLookupValue(213416) & parentColor & ResolveLookupValue(178320) & columnX.ToString(invariant) & ResolveLookupValue(5734) & barTop.ToString(invariant) & ResolveLookupValue(178328) & (columnX - columnWidth).ToString(invariant) & ResolveLookupValue(5734) & barHeight.ToString(invariant) & ResolveLookupValue(213810)
                output = output & ResolveLookupValue(2424) & line

                ' The parent number is centred in its bar, e.g. x = 4 - 0.8 = 3.2 and y = (0.7 +
                ' 0.3) / 2 = 0.5.
                line = ResolveLookupValue(178336) & (columnX - columnWidth / 2).ToString(invariant) & ResolveLookupValue(5734) & ((barHeight + barTop) / CDbl(2.ToString())).ToString(invariant) & ResolveLookupValue(213694) & ParentIndex(idx).ToString() & ResolveLookupValue(59340)
                output = output & ResolveLookupValue(2424) & line
            Next

            ' Axes and captions
            line = ResolveLookupValue(178522) & (widthScale + 0.5).ToString(invariant) & ResolveLookupValue(171138)
            output = output & ResolveLookupValue(2424) & line

            line = ResolveLookupValue(213876) & (widthScale + 0.5).ToString(invariant) & ResolveLookupValue(213956)
            output = output & ResolveLookupValue(2424) & line

            line = ResolveLookupValue(178608) & (_rowCount + 1.5).ToString(invariant) & ResolveLookupValue(5740)
            output = output & ResolveLookupValue(2424) & line

            ' Horizontal caption centred below the column numbers, at x = 8, y = -0.75.
            line = ResolveLookupValue(178336) & (widthScale / 2.0F).ToString(invariant) & ResolveLookupValue(5734) & (-0.75).ToString(invariant) & ResolveLookupValue(213970)
            output = output & ResolveLookupValue(2424) & line

            ' Vertical caption sits left of the row labels at x = -1.1 and halfway up the chart,
            ' e.g. (4 + 1.5) / 2 = 2.75 for four rows.
            line = ResolveLookupValue(178676) & (xOffset - 0.5).ToString(CStr(ResolveLookupValue(5492)), invariant) & ResolveLookupValue(5734) & ((_rowCount + 1.5) / 2).ToString(invariant) & ResolveLookupValue(214036)
            output = output & ResolveLookupValue(2424) & line

            line = ResolveLookupValue(178724)
            output = output & ResolveLookupValue(2424) & line

            line = ResolveLookupValue(183608)
            output = output & ResolveLookupValue(2424) & line

            ' The finished text is handed to the clipboard as a single string.
            Clipboard.SetText(output)
        End Sub

    End Class
End Namespace
