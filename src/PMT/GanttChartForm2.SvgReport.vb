' Builds a chart file as one string and writes it to the given path. Header and styling lines come
' first, then one bar and label per item, then row ticks and numbers, axis lines and a title, then
' column labels and ticks, then a footer. Every piece is joined with the same separator lookup,
' and every number goes through FormatForCulture so it is written using the shared
' FlexGridHelpers.Culture. After the file is closed, the form either prints it or opens it,
' depending on _isDirty.
Imports System.IO
Imports Geometry
Imports Helpers

Namespace PMT
Partial Public Class GanttChartForm2
    Inherits Form

    Private Sub WriteReport(ByVal filename As String)
        Dim index, scale, chartWidth, chartHeight As Integer
        Dim leftMargin As Single
        Dim header1, header2, header3, svgHeader, footer, content, line, fillColor As String
        Dim axisX, labelAxisX, titleX, titleY, previousX As Single
        Dim startX, endX, labelValue, labelX, labelY, rowY, columnX As Single

        ' One row or unit is 100 drawing units. With _rowCount = 3 the chart area is 1600 by 300,
        ' and the canvas adds 200 to each side, giving 1800 by 500.
        scale = 100
        chartWidth = 16 * scale
        chartHeight = _rowCount * scale
        leftMargin = 100
        header1 = ResolveLookupValue(22070)
        header2 = ResolveLookupValue(22148)
        header3 = ResolveLookupValue(22348)
        svgHeader = ResolveLookupValue(22460) & (chartWidth + 200).ToString() & ResolveLookupValue(22480) & (chartHeight + 200).ToString() & ResolveLookupValue(22504) & (chartWidth + 200).ToString() & ResolveLookupValue(2248) & (chartHeight + 200).ToString() & ResolveLookupValue(22538)
        footer = ResolveLookupValue(22546)
        content = header1
        content = content & ResolveLookupValue(2424) & header2
        content = content & ResolveLookupValue(2424) & header3
        content = content & ResolveLookupValue(2424) & svgHeader
        line = ResolveLookupValue(22570)
        content = content & ResolveLookupValue(2424) & line
        line = ResolveLookupValue(22586)
        content = content & ResolveLookupValue(2424) & line
        line = ResolveLookupValue(22632)
        content = content & ResolveLookupValue(2424) & line
        line = ResolveLookupValue(22718)
        content = content & ResolveLookupValue(2424) & line
        line = ResolveLookupValue(22780)
        content = content & ResolveLookupValue(2424) & line
        line = ResolveLookupValue(22856)
        content = content & ResolveLookupValue(2424) & line
        line = ResolveLookupValue(22898)
        content = content & ResolveLookupValue(2424) & line
        line = ResolveLookupValue(22980)
        content = content & ResolveLookupValue(2424) & line
        line = ResolveLookupValue(23002)
        content = content & ResolveLookupValue(2424) & line
        ' The opacity value comes from FlexGridHelpers, so it is written with the same culture
        ' formatting as the coordinates.
        line = ResolveLookupValue(23020) & FormatForCulture(FlexGridHelpers.Opacity) & ResolveLookupValue(23064)
        content = content & ResolveLookupValue(2424) & line
        fillColor = ResolveLookupValue(23074)

        ' The item arrays are read from index 1 up to Position, so slot 0 is never used.
        For index = 1 To Position
            ' Costs are scaled against _columnCount * _objectiveValue. With 4 columns, an
            ' objective of 10 and a ResultCosts value of 20, startX = 100 + 20/40*1600 = 900. A
            ' SubtotalCosts value of 30 gives endX = 1300, so the bar width is 400.
            startX = leftMargin + ResultCosts(index) / (_columnCount * _objectiveValue) * chartWidth
            endX = leftMargin + SubtotalCosts(index) / (_columnCount * _objectiveValue) * chartWidth
            ' A missing or empty label prints as 0. Any other text must convert to Single.
            If Labels(index) Is Nothing OrElse Labels(index) = "" Then
                labelValue = 0
            Else
                labelValue = CSng(Labels(index))
            End If
            ' The colour order is: the item's own colour, then a fixed lookup colour when
            ' alternate colours are off, then a fixed-flag colour that overrides both.
            fillColor = DirectCast(DirectCast(FlexGridHelpers.Labels, Object())(ItemIndices(index)), String)
            If Not UiDefaults.UseAlternateColors Then
                fillColor = ResolveLookupValue(120430)
            End If
            If _fixedFlags(index) <> 0 Then
                If UiDefaults.UseAlternateColors Then
                    fillColor = ResolveLookupValue(23516)
                Else
                    fillColor = ResolveLookupValue(173696)
                End If
            End If
            ' The bar's y is its row times scale and its height is scale, so row r takes up r*100
            ' to r*100+100.
            line = ResolveLookupValue(23096) & ConvertToText(fillColor) & ResolveLookupValue(23124) & FormatForCulture(startX) & ResolveLookupValue(23200) & FormatForCulture(ItemIndices(index) * scale) & ResolveLookupValue(23214) & FormatForCulture(endX - startX) & ResolveLookupValue(22480) & FormatForCulture(scale) & ResolveLookupValue(23236)
            content = content & ResolveLookupValue(2424) & line
            labelX = (endX + startX) / 2
            ' The label is centred horizontally on the bar and vertically on its row. For row 2
            ' this gives 250 before the offset below.
            labelY = CSng((ItemIndices(index) + 0.5) * scale)
            ' Only a flag of exactly 1 takes this branch. Any other value, zero or not, goes to
            ' the else branch and gets the +12 offset with the numeric label.
            If _fixedFlags(index) = 1 Then
                labelY += 6
                ' For flag-1 items a label is written only when that row's Column4Values entry is
                ' positive.
                If Column4Values(ItemIndices(index)) > 0 Then
                    line = ResolveLookupValue(23254) & FormatForCulture(labelX) & ResolveLookupValue(23200) & FormatForCulture(labelY) & ResolveLookupValue(212862) & ResolveLookupValue(55072) & ResolveLookupValue(23496)
                    content = content & ResolveLookupValue(2424) & line
                End If
            Else
                labelY += 12
                line = ResolveLookupValue(23254) & FormatForCulture(labelX) & ResolveLookupValue(23200) & FormatForCulture(labelY) & ResolveLookupValue(120466) & FormatForCulture(labelValue) & ResolveLookupValue(23496)
                content = content & ResolveLookupValue(2424) & line
            End If
        Next

        line = ResolveLookupValue(23544) & FormatForCulture((_rowCount + 1) * scale) & ResolveLookupValue(23684)
        content = content & ResolveLookupValue(2424) & line
        axisX = leftMargin - 10
        labelAxisX = leftMargin - 30
        titleX = leftMargin - 54
        titleY = CSng((chartHeight + 200) / 2)

        For index = 1 To _rowCount
            ' chartHeight is _rowCount*100, so this reduces to (index+0.5)*100. That matches the
            ' bar label centres worked out above.
            rowY = CSng((index + 0.5) / _rowCount * chartHeight)
            line = ResolveLookupValue(23254) & FormatForCulture(labelAxisX) & ResolveLookupValue(23200) & FormatForCulture(rowY) & ResolveLookupValue(23754) & index.ToString() & ResolveLookupValue(23496)
            content = content & ResolveLookupValue(2424) & line
            ' The tick for row index sits at its bottom edge, index*100.
            rowY = CSng(index / _rowCount * chartHeight)
            line = ResolveLookupValue(24816) & FormatForCulture(axisX) & ResolveLookupValue(23950) & FormatForCulture(rowY) & ResolveLookupValue(23966) & FormatForCulture(rowY) & ResolveLookupValue(24000)
            content = content & ResolveLookupValue(2424) & line
        Next

        ' titleX and titleY are each written twice in this line, once for the position and again
        ' in a later attribute.
        line = ResolveLookupValue(23254) & FormatForCulture(titleX) & ResolveLookupValue(23200) & FormatForCulture(titleY) & ResolveLookupValue(24012) & FormatForCulture(titleX) & ResolveLookupValue(2248) & FormatForCulture(titleY) & ResolveLookupValue(120822) & ResolveLookupValue(101486) & ResolveLookupValue(23496)
        content = content & ResolveLookupValue(2424) & line
        ' This line sits at the same y as the line written before the row loop, (_rowCount+1)*100,
        ' and reaches x = chartWidth+150.
        line = ResolveLookupValue(24212) & FormatForCulture((_rowCount + 1) * scale) & ResolveLookupValue(24320) & FormatForCulture(chartWidth + 150) & ResolveLookupValue(24336) & FormatForCulture((_rowCount + 1) * scale) & ResolveLookupValue(23684)
        content = content & ResolveLookupValue(2424) & line
        line = ResolveLookupValue(23254) & FormatForCulture(leftMargin + chartWidth / 2) & ResolveLookupValue(23200) & FormatForCulture((_rowCount + 1) * scale + 70) & ResolveLookupValue(24352)
        content = content & ResolveLookupValue(2424) & line

        previousX = 0
        For index = 1 To _columnCount
            ' The objective value cancels out, leaving index/_columnCount*chartWidth. With 4
            ' columns, column 1 ends at 400 and its label is centred at 100 + (0+400)/2 = 300.
            columnX = index * _objectiveValue / (_columnCount * _objectiveValue) * chartWidth
            line = ResolveLookupValue(23254) & FormatForCulture(leftMargin + (previousX + columnX) / 2) & ResolveLookupValue(23200) & FormatForCulture((_rowCount + 1) * scale + 40) & ResolveLookupValue(24600) & index.ToString() & ResolveLookupValue(23496)
            content = content & ResolveLookupValue(2424) & line
            ' previousX holds the left edge for the next column's label centre.
            previousX = columnX
            ' Each column tick starts at the column's right edge and reaches 10 units past the
            ' row-count baseline.
            line = ResolveLookupValue(24816) & FormatForCulture(leftMargin + columnX) & ResolveLookupValue(24902) & FormatForCulture(leftMargin + columnX) & ResolveLookupValue(24336) & FormatForCulture((_rowCount + 1) * scale + 10) & ResolveLookupValue(24934)
            content = content & ResolveLookupValue(2424) & line
        Next

        content = content & ResolveLookupValue(2424) & footer

        ' The Using block disposes the writer before the file is printed or opened below.
        Using writer As StreamWriter = CType(CreateTextFile(filename), StreamWriter)
            WriteTextLine(writer, content)
        End Using

        ' When _isDirty is set the file goes to DruckenSVG. Otherwise it is passed to
        ' StartProcess2.
        If _isDirty Then
            DruckenSVG(filename)
        Else
            StartProcess2(filename)
        End If
    End Sub

    ''' <summary>
    ''' Calls a member, named by a lookup, on the value at run time and passes
    ''' FlexGridHelpers.Culture as its only argument.
    ''' </summary>
    Private Function FormatForCulture(ByVal value As Object) As Object
        Dim args As Object() = {FlexGridHelpers.Culture}
        ' copyBack asks the late-bound call to report whether the argument may have been changed
        ' by reference.
        Dim copyBack As Boolean() = {True}
        Dim result As Object = LateGetMember(value, Nothing, ResolveLookupValue(25878), args, Nothing, Nothing, copyBack)
        ' If it was, the changed culture is copied back so that later calls use the same value.
        If copyBack(0) Then
            FlexGridHelpers.Culture = GetObjectValueCopy(args(0))
        End If
        Return result
    End Function

End Class
End Namespace
