' Writes a chart of the form's ordered entries as an SVG file, then either prints it or opens it.
' WriteSvgGantt builds the whole document as one string from numbered resource fragments, with
' each piece appended after the resource 2424 separator. It fills in coordinates computed on a
' fixed grid of 100-unit rows with a 100-unit margin. It reads the order in _indexBuffer and the
' per-entry arrays _rowHeights, _minWidths, _cellWidths and _cellOffsets. _exportInProgress
' decides both the opacity value written into the header and whether the finished file goes to
' DruckenSVG or Process.Start.
Imports System.IO

Namespace PMT
Partial Public Class Ablauf
    Inherits Form

    ''' <summary>
    ''' Precondition: _columnCount is at least 1 and _indexBuffer holds positions 1 through
    ''' _columnCount. The entry at position _columnCount also fixes the horizontal scale for
    ''' everything drawn.
    ''' </summary>
    Private Sub WriteSvgGantt(dateiname As String)

        Dim spalte As Integer
        Dim zähler As Integer
        Dim einheit As Integer
        Dim breite As Integer
        Dim höhe As Integer
        Dim rand As Single

        Dim kopf1 As String
        Dim kopf2 As String
        Dim kopf3 As String
        Dim rahmen As String
        Dim fuss As String
        Dim svg As String
        Dim zeile As String

        Dim skala As Integer
        Dim balkenstil As String

        Dim strich_x As Single
        Dim beschriftung_x As Single
        Dim titel_x As Single
        Dim titel_y As Single

        Dim x_anfang As Single
        Dim x_ende As Single
        Dim balken_y As Object
        Dim balken_h As Object
        Dim text_x As Single
        Dim text_y As Single
        Dim text_nr As String

        Dim stil2 As String
        Dim balken2_y As Object
        Dim balken2_h As Object
        Dim stil3 As String
        Dim balken3_y As Object
        Dim balken3_h As Object

        Dim zeile_y As Single
        Dim skala_x As Single

        Dim marke_anfang As Single
        Dim marke_ende As Single
        Dim marke_y As Object
        Dim marke_h As Object

        ' The drawing area is 1600 wide (16 units) and 100 high per entry. With 5 entries höhe is
        ' 500, and the frame built below becomes 1800 by 700, leaving the 100 margin on every
        ' side.
        einheit = 100
        breite = 16 * einheit
        höhe = _columnCount * einheit
        rand = 100

        kopf1 = CStr(GetResourceObject(22070))
        kopf2 = CStr(GetResourceObject(22148))
        kopf3 = CStr(GetResourceObject(22348))
        rahmen = CStr(GetResourceObject(22460)) & (breite + 200).ToString() & CStr(GetResourceObject(22480)) & (höhe + 200).ToString() & CStr(GetResourceObject(22504)) & (breite + 200).ToString() & CStr(GetResourceObject(2248)) & (höhe + 200).ToString() & CStr(GetResourceObject(22538))
        fuss = CStr(GetResourceObject(22546))

        ' Every fragment after the first is preceded by the resource 2424 separator, so the pieces
        ' stay in the order they are appended.
        svg = kopf1
        svg = svg & CStr(GetResourceObject(2424)) & kopf2
        svg = svg & CStr(GetResourceObject(2424)) & kopf3
        svg = svg & CStr(GetResourceObject(2424)) & rahmen

        zeile = CStr(GetResourceObject(22570))
        svg = svg & CStr(GetResourceObject(2424)) & zeile
        zeile = CStr(GetResourceObject(22586))
        svg = svg & CStr(GetResourceObject(2424)) & zeile
        zeile = CStr(GetResourceObject(22632))
        svg = svg & CStr(GetResourceObject(2424)) & zeile
        zeile = CStr(GetResourceObject(22718))
        svg = svg & CStr(GetResourceObject(2424)) & zeile
        zeile = CStr(GetResourceObject(22780))
        svg = svg & CStr(GetResourceObject(2424)) & zeile
        zeile = CStr(GetResourceObject(22856))
        svg = svg & CStr(GetResourceObject(2424)) & zeile
        zeile = CStr(GetResourceObject(22898))
        svg = svg & CStr(GetResourceObject(2424)) & zeile
        zeile = CStr(GetResourceObject(22980))
        svg = svg & CStr(GetResourceObject(2424)) & zeile
        zeile = CStr(GetResourceObject(23002))
        svg = svg & CStr(GetResourceObject(2424)) & zeile

        ' While exporting, the opacity is scaled to 80 percent of FlexGridHelpers.Opacity, so 0.5
        ' becomes 0.4.
        If _exportInProgress Then
            zeile = CStr(GetResourceObject(23020)) & (Global.Helpers.FlexGridHelpers.Opacity * 0.8).ToString() & CStr(GetResourceObject(23064))
            svg = svg & CStr(GetResourceObject(2424)) & zeile
        Else
            zeile = CStr(GetResourceObject(23020)) & Global.Helpers.FlexGridHelpers.Opacity.ToString() & CStr(GetResourceObject(23064))
            svg = svg & CStr(GetResourceObject(2424)) & zeile
        End If

        ' skala is the _minWidths value of the last entry in display order. Every x below is rand
        ' + value / skala * breite, so that value lands at x 1700 and 0 at x 100. With skala 40, a
        ' value of 10 maps to x 500.
        skala = CInt(_minWidths(_indexBuffer(_columnCount)))
        balkenstil = CStr(GetResourceObject(23084))

        For zähler = 1 To _columnCount
            spalte = _indexBuffer(zähler)
            x_anfang = rand + _rowHeights(spalte) / skala * breite
            x_ende = rand + _minWidths(spalte) / skala * breite
            ' Because höhe equals _columnCount * 100, this reduces to fixed offsets: the main bar
            ' at position zähler starts at zähler*100 + 10 and is 60 high, so position 2 spans y
            ' 210 to 270. balken_y and balken_h are Object, so this arithmetic and the insets
            ' below are late-bound.
            balken_y = (zähler + 1 - 0.9) / _columnCount * höhe
            balken_h = ((zähler + 1 - 0.3) / _columnCount * höhe - balken_y) * 1
            zeile = CStr(GetResourceObject(23096)) & CStr(ToStringValue(balkenstil)) & CStr(GetResourceObject(23124)) & CStr(ReadDataValue(x_anfang.ToString())) & CStr(GetResourceObject(23200)) & CStr(ReadDataValue(balken_y.ToString())) & CStr(GetResourceObject(23214)) & CStr(ReadDataValue((x_ende - x_anfang).ToString())) & CStr(GetResourceObject(22480)) & CStr(ReadDataValue(balken_h.ToString())) & CStr(GetResourceObject(23236))
            svg = svg & CStr(GetResourceObject(2424)) & zeile

            ' The entry number is placed at the bar's horizontal centre, 56 below the row start.
            ' It is drawn only when the bar has positive width, so a bar whose end is at or before
            ' its start gets no label.
            text_x = (x_ende + x_anfang) / 2
            text_y = CSng((zähler + 1 - 0.5) * einheit)
            text_nr = CStr(GetResourceObject(23246)) & CStr(_indexBuffer(zähler))
            If x_ende > x_anfang Then
                text_y += 6
                zeile = CStr(GetResourceObject(23254)) & CStr(ReadDataValue(text_x.ToString())) & CStr(GetResourceObject(23200)) & CStr(ReadDataValue(text_y.ToString())) & CStr(GetResourceObject(23280)) & text_nr & CStr(GetResourceObject(23496))
                svg = svg & CStr(GetResourceObject(2424)) & zeile
            End If

            ' The second bar spans from _cellWidths to _rowHeights and is drawn only when that
            ' span is positive. Inset 15 above and below, it is 30 high inside the 60-high main
            ' bar.
            If _rowHeights(spalte) - _cellWidths(spalte) > 0 Then
                x_anfang = rand + _cellWidths(spalte) / skala * breite
                x_ende = rand + _rowHeights(spalte) / skala * breite
                stil2 = CStr(GetResourceObject(23516))
                balken2_y = balken_y + 15
                balken2_h = balken_h - 30
                zeile = CStr(GetResourceObject(23096)) & CStr(ToStringValue(stil2)) & CStr(GetResourceObject(23124)) & CStr(ReadDataValue(x_anfang.ToString())) & CStr(GetResourceObject(23200)) & CStr(ReadDataValue(balken2_y.ToString())) & CStr(GetResourceObject(23214)) & CStr(ReadDataValue((x_ende - x_anfang).ToString())) & CStr(GetResourceObject(22480)) & CStr(ReadDataValue(balken2_h.ToString())) & CStr(GetResourceObject(23236))
                svg = svg & CStr(GetResourceObject(2424)) & zeile
            End If

            ' The third bar always starts at the axis origin (x 100) and runs to _cellWidths.
            ' Inset 20 on each side, it is 20 high and sits within the second bar's vertical band.
            If _cellWidths(spalte) > 0 Then
                x_anfang = rand + 0 / skala * breite
                x_ende = rand + _cellWidths(spalte) / skala * breite
                stil3 = CStr(GetResourceObject(23532))
                balken3_y = balken_y + 20
                balken3_h = balken_h - 40
                zeile = CStr(GetResourceObject(23096)) & CStr(ToStringValue(stil3)) & CStr(GetResourceObject(23124)) & CStr(ReadDataValue(x_anfang.ToString())) & CStr(GetResourceObject(23200)) & CStr(ReadDataValue(balken3_y.ToString())) & CStr(GetResourceObject(23214)) & CStr(ReadDataValue((x_ende - x_anfang).ToString())) & CStr(GetResourceObject(22480)) & CStr(ReadDataValue(balken3_h.ToString())) & CStr(GetResourceObject(23236))
                svg = svg & CStr(GetResourceObject(2424)) & zeile
            End If
        Next

        ' (_columnCount + 1) * einheit is the bottom edge of the last row. The horizontal axis and
        ' the scale labels further down are positioned from the same y.
        zeile = CStr(GetResourceObject(23544)) & CStr(ReadDataValue(((_columnCount + 1) * einheit).ToString())) & CStr(GetResourceObject(23684))
        svg = svg & CStr(GetResourceObject(2424)) & zeile

        ' These are the left-margin positions: ticks at x 80, entry labels at x 70 and the title
        ' at x 46. The title is vertically centred on the full frame height, which is 350 for 5
        ' entries.
        strich_x = rand - 20
        beschriftung_x = rand - 30
        titel_x = rand - 54
        titel_y = CSng((höhe + 200) / 2)

        ' Positions here come from zähler, like the bars, while the label text shows spalte. Entry
        ' 3 puts its label at y 350 and its tick at y 300.
        For zähler = 1 To _columnCount
            spalte = _indexBuffer(zähler)
            zeile_y = CSng((zähler + 0.5) / _columnCount * höhe)
            zeile = CStr(GetResourceObject(23254)) & CStr(ReadDataValue(beschriftung_x.ToString())) & CStr(GetResourceObject(23200)) & CStr(ReadDataValue(zeile_y.ToString())) & CStr(GetResourceObject(23754)) & spalte.ToString() & CStr(GetResourceObject(23496))
            svg = svg & CStr(GetResourceObject(2424)) & zeile
            zeile_y = CSng(zähler / _columnCount * höhe)
            zeile = CStr(GetResourceObject(23864)) & strich_x.ToString(CStr(GetResourceObject(2254))) & CStr(GetResourceObject(23950)) & CStr(ReadDataValue(zeile_y.ToString())) & CStr(GetResourceObject(23966)) & CStr(ReadDataValue(zeile_y.ToString())) & CStr(GetResourceObject(24000))
            svg = svg & CStr(GetResourceObject(2424)) & zeile
        Next

        ' The title's point is written twice, once as its position and again after a second
        ' fragment.
        zeile = CStr(GetResourceObject(23254)) & CStr(ReadDataValue(titel_x.ToString())) & CStr(GetResourceObject(23200)) & CStr(ReadDataValue(titel_y.ToString())) & CStr(GetResourceObject(24012)) & CStr(ReadDataValue(titel_x.ToString())) & CStr(GetResourceObject(2248)) & CStr(ReadDataValue(titel_y.ToString())) & CStr(GetResourceObject(24164))
        svg = svg & CStr(GetResourceObject(2424)) & zeile

        ' The horizontal axis runs along the bottom edge and ends at x 1700, where the skala value
        ' is mapped.
        zeile = CStr(GetResourceObject(24212)) & CStr(ReadDataValue(((_columnCount + 1) * einheit).ToString())) & CStr(GetResourceObject(24320)) & CStr(ReadDataValue((breite + rand).ToString())) & CStr(GetResourceObject(24336)) & CStr(ReadDataValue(((_columnCount + 1) * einheit).ToString())) & CStr(GetResourceObject(23684))
        svg = svg & CStr(GetResourceObject(2424)) & zeile

        ' The caption is centred at x 900, the middle of the axis, 70 units below the bottom edge.
        zeile = CStr(GetResourceObject(23254)) & CStr(ReadDataValue((rand + breite / 2).ToString())) & CStr(GetResourceObject(23200)) & CStr(ReadDataValue(((_columnCount + 1) * einheit + 70).ToString())) & CStr(GetResourceObject(24352))
        svg = svg & CStr(GetResourceObject(2424)) & zeile

        ' spalte is reused here as the scale counter. Up to 30 steps, every integer gets a label
        ' and a tick; beyond that only multiples of 5 do, so skala 40 yields 8 labels, with the
        ' one for 20 at x 900. Labels sit 40 below the bottom edge and ticks reach down to 10
        ' below it. With skala below 1 the loop draws nothing.
        For spalte = 1 To skala
            If skala <= 30 OrElse spalte Mod 5 <= 0 Then
                skala_x = CSng(spalte / skala * breite)
                zeile = CStr(GetResourceObject(23254)) & CStr(ReadDataValue(CStr(rand + CDbl(skala_x.ToString())))) & CStr(GetResourceObject(23200)) & CStr(ReadDataValue(((_columnCount + 1) * einheit + 40).ToString())) & CStr(GetResourceObject(24600)) & spalte.ToString() & CStr(GetResourceObject(23496))
                svg = svg & CStr(GetResourceObject(2424)) & zeile
                zeile = CStr(GetResourceObject(24816)) & CStr(ReadDataValue((rand + skala_x).ToString())) & CStr(GetResourceObject(24902)) & CStr(ReadDataValue((rand + skala_x).ToString())) & CStr(GetResourceObject(24336)) & CStr(ReadDataValue(((_columnCount + 1) * einheit + 10).ToString())) & CStr(GetResourceObject(24934))
                svg = svg & CStr(GetResourceObject(2424)) & zeile
            End If
        Next

        ' Markers are drawn only for entries whose _minWidths exceeds _cellOffsets, spanning from
        ' _cellOffsets to _minWidths. marke_y works out to zähler*100 + 70, the bottom of that
        ' entry's main bar, so the 16-high marker hangs directly beneath it.
        For zähler = 1 To _columnCount
            If _minWidths(_indexBuffer(zähler)) > _cellOffsets(_indexBuffer(zähler)) Then
                spalte = _indexBuffer(zähler)
                marke_anfang = rand + _cellOffsets(spalte) / skala * breite
                marke_ende = rand + _minWidths(spalte) / skala * breite
                marke_y = (zähler + 1 - 0.3) / _columnCount * höhe
                marke_h = 16
                ' balkenstil is overwritten with a different fragment here. The bar loop has
                ' already finished, so only the markers use this value.
                balkenstil = CStr(GetResourceObject(23074))
                zeile = CStr(GetResourceObject(23096)) & CStr(ToStringValue(balkenstil)) & CStr(GetResourceObject(23124)) & CStr(ReadDataValue(marke_anfang.ToString())) & CStr(GetResourceObject(23200)) & CStr(ReadDataValue(marke_y.ToString())) & CStr(GetResourceObject(23214)) & CStr(ReadDataValue((marke_ende - marke_anfang).ToString())) & CStr(GetResourceObject(22480)) & CStr(ReadDataValue(marke_h.ToString())) & CStr(GetResourceObject(23236))
                svg = svg & CStr(GetResourceObject(2424)) & zeile
            End If
        Next

        ' The footer closes the document after all drawing fragments.
        svg = svg & CStr(GetResourceObject(2424)) & fuss

        ' File.CreateText creates the file or overwrites an existing one, and the whole document
        ' is written in a single call.
        Using schreiber As StreamWriter = File.CreateText(dateiname)
            schreiber.WriteLine(svg)
            schreiber.Close()
        End Using

        ' During an export the finished file goes to DruckenSVG. Otherwise the path is handed to
        ' Process.Start so the system opens it.
        If _exportInProgress Then
            DruckenSVG(dateiname)
        Else
            Process.Start(dateiname)
        End If

    End Sub


End Class
End Namespace
