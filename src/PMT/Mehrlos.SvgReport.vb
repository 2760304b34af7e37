' Builds an SVG report as one string and writes it to the file at pfad. It has two panels side by
' side. The first panel has one bar per entry up to _pageIndex, placed in a column chosen by
' _indexList and running from the scaled sample value to the scaled timestamp. Both values are
' scaled against the largest timestamp. The second panel has a closed path drawn from _pointList,
' scaled against _totalValue, with tick marks along it. Every fragment comes from
' GetResourceObject, and numbers are formatted with FlexGridHelpers.Culture.
Imports System.IO
Imports Helpers
Imports Geometry

Namespace PMT
    Partial Public Class Mehrlos
        Inherits Form

        Private Sub ExportReport(pfad As String)
            Dim idx As Integer
            Dim einheit As Single
            Dim versatzA As Single
            Dim versatzB As Single
            Dim abstand As Single
            Dim hoehe As Single
            Dim breite As Single
            Dim ende As Single
            Dim halbeBreite As Single
            Dim maxPos As Single
            Dim achse As Single
            Dim textPos As Single
            Dim kopf1 As String
            Dim kopf2 As String
            Dim kopf3 As String
            Dim gesamtBreite As Single
            Dim gesamtHoehe As Single
            Dim svgKopf As String
            Dim svgEnde As String
            Dim svg As String
            Dim zeile As String
            Dim maxWert As Single
            Dim stil As String
            Dim label1Pos As Single
            Dim label2Pos As Single
            Dim label3Pos As Single
            Dim mitte As Single
            Dim grenzWert As Single
            Dim schritt As Single
            Dim skala As Single
            Dim linie As Single
            Dim altA As Single
            Dim altB As Single
            Dim legendePos As Single
            Dim wertPos As Single
            Dim zeitPos As Single
            Dim balkenStart As Single
            Dim balkenBreite As Single
            Dim pos As Single
            Dim rasterPos As Single
            Dim beschriftung As String
            Dim rasterWert As Single
            Dim punktA As Single
            Dim punktB As Single
            Dim tickPos As Single

            ' The field _pageSize is overwritten here, so every width below scales with
            ' _maxAllowedValue. For example, with a value of 4 the code gives breite 400,
            ' halbeBreite 200, ende 500 and achse 700.
            _pageSize = _maxAllowedValue
            einheit = 100
            versatzA = 100
            versatzB = 100
            abstand = 50
            ' Timestamps and sample values are scaled onto a fixed extent of 1700 units, which
            ' starts at versatzA (100).
            hoehe = 17 * einheit
            breite = _pageSize * einheit
            ende = versatzB + breite
            halbeBreite = _pageSize / 2 * einheit
            maxPos = versatzA
            achse = ende + halbeBreite
            textPos = ende
            kopf1 = CStr(GetResourceObject(173584))
            kopf2 = CStr(GetResourceObject(22148))
            kopf3 = CStr(GetResourceObject(22348))
            ' Covers the left margin, the columns, the half-width second panel, a second margin
            ' and 50 more units. With _pageSize 4 the total is 100+400+200+100+50 = 850. The
            ' height is always 200+1700+50 = 1950.
            gesamtBreite = versatzB + breite + halbeBreite + versatzB + 50
            gesamtHoehe = 2 * versatzA + hoehe + 50
            svgKopf = GetResourceObject(22460) & gesamtHoehe.ToString(FlexGridHelpers.Culture) & GetResourceObject(22480) & gesamtBreite.ToString(FlexGridHelpers.Culture) & GetResourceObject(22504) & gesamtHoehe.ToString(FlexGridHelpers.Culture) & "" & GetResourceObject(2248) & gesamtBreite.ToString(FlexGridHelpers.Culture) & GetResourceObject(22538)
            svgEnde = CStr(GetResourceObject(22546))
            ' Each fragment is appended after resource 2424, which works as the separator between
            ' the parts of the SVG text.
            svg = kopf1
            svg = svg & GetResourceObject(2424) & kopf2
            svg = svg & GetResourceObject(2424) & kopf3
            svg = svg & GetResourceObject(2424) & svgKopf
            zeile = CStr(GetResourceObject(22570))
            svg = svg & GetResourceObject(2424) & zeile
            zeile = CStr(GetResourceObject(22586))
            svg = svg & GetResourceObject(2424) & zeile
            zeile = CStr(GetResourceObject(22632))
            svg = svg & GetResourceObject(2424) & zeile
            zeile = CStr(GetResourceObject(22718))
            svg = svg & GetResourceObject(2424) & zeile
            zeile = CStr(GetResourceObject(22780))
            svg = svg & GetResourceObject(2424) & zeile
            zeile = CStr(GetResourceObject(22856))
            svg = svg & GetResourceObject(2424) & zeile
            zeile = CStr(GetResourceObject(22898))
            svg = svg & GetResourceObject(2424) & zeile
            zeile = CStr(GetResourceObject(22980))
            svg = svg & GetResourceObject(2424) & zeile
            zeile = CStr(GetResourceObject(23002))
            svg = svg & GetResourceObject(2424) & zeile
            ' Only this preamble line is parameterised, and it takes the shared
            ' FlexGridHelpers.Opacity value.
            zeile = GetResourceObject(23020) & FlexGridHelpers.Opacity.ToString(FlexGridHelpers.Culture) & GetResourceObject(23064)
            svg = svg & GetResourceObject(2424) & zeile

            ' maxWert is the largest timestamp among entries 1 to _pageIndex. It starts from the
            ' _pageIndex entry, so it always comes from a real entry, and index 0 is never read.
            ' For example, timestamps 3, 8 and 5 give 8. Every later time position divides by this
            ' value.
            maxWert = _timeStamps(_pageIndex)
            For idx = 1 To _pageIndex
                If _timeStamps(idx) > maxWert Then
                    maxWert = _timeStamps(idx)
                End If
            Next

            stil = CStr(GetResourceObject(23074))
            For idx = 1 To _pageIndex
                ' With maxWert 8, a sample of 2 and a timestamp of 4, wertPos is 100+2/8*1700 =
                ' 525 and zeitPos is 950. The bar length written below is 950−525 = 425.
                wertPos = versatzA + _sampleValues(idx) / maxWert * hoehe
                zeitPos = versatzA + _timeStamps(idx) / maxWert * hoehe
                ' maxPos keeps the furthest bar end. The point path later clamps to it, so the
                ' path never runs past the last bar.
                If zeitPos > maxPos Then
                    maxPos = zeitPos
                End If
                ' The assignments run in order and the last one wins. A nonzero _columnOrder entry
                ' overrides the per-label style, choosing between two fixed resources depending on
                ' ShowLabels.
                If UiDefaults.ShowLabels Then
                    stil = FlexGridHelpers.Labels(_indexList(idx))
                Else
                    stil = CStr(GetResourceObject(120430))
                End If
                If _columnOrder(idx) <> 0 Then
                    If UiDefaults.ShowLabels Then
                        stil = CStr(GetResourceObject(23074))
                    Else
                        stil = CStr(GetResourceObject(173696))
                    End If
                End If
                ' The column index maps to a slot of breite/_pageSize = einheit units. With
                ' _pageSize 4, index 1 starts at 100 and has a width of 200−100 = 100.
                balkenStart = (_indexList(idx) + 0) / _pageSize * breite
                balkenBreite = (CSng((_indexList(idx) + 1) / _pageSize * breite) - balkenStart) * 1
                zeile = GetResourceObject(23096) & stil.ToString() & GetResourceObject(23124) & wertPos.ToString(FlexGridHelpers.Culture) & GetResourceObject(23200) & balkenStart.ToString(FlexGridHelpers.Culture) & GetResourceObject(23214) & (zeitPos - wertPos).ToString(FlexGridHelpers.Culture) & GetResourceObject(22480) & balkenBreite.ToString(FlexGridHelpers.Culture) & GetResourceObject(23236)
                svg = svg & GetResourceObject(2424) & zeile
            Next

            ' Draws the base rule at versatzA, running from versatzB−abstand (50) to
            ' versatzB+breite.
            zeile = GetResourceObject(173732) & versatzA.ToString(FlexGridHelpers.Culture) & GetResourceObject(24336) & (versatzB - abstand).ToString(FlexGridHelpers.Culture) & GetResourceObject(24320) & versatzA.ToString(FlexGridHelpers.Culture) & GetResourceObject(23950) & (versatzB + breite).ToString(FlexGridHelpers.Culture) & GetResourceObject(23684)
            svg = svg & GetResourceObject(2424) & zeile
            label1Pos = versatzA - 20
            label2Pos = versatzA - 30
            label3Pos = versatzA - 54
            mitte = (breite + 200) / 2

            ' Each column number is centred at (idx+0.5)/_pageSize*breite, and a tick marks its
            ' boundary at idx/_pageSize*breite. With _pageSize 4, idx 1 gives a label at 150 and a
            ' tick at 100.
            For idx = 1 To _pageSize
                pos = (idx + 0.5) / _pageSize * breite
                zeile = GetResourceObject(23254) & label2Pos.ToString(FlexGridHelpers.Culture) & GetResourceObject(23200) & pos.ToString(FlexGridHelpers.Culture) & GetResourceObject(23754) & idx.ToString() & GetResourceObject(23496)
                svg = svg & GetResourceObject(2424) & zeile
                pos = idx / _pageSize * breite
                zeile = GetResourceObject(23864) & label1Pos.ToString(FlexGridHelpers.Culture) & GetResourceObject(23950) & pos.ToString(FlexGridHelpers.Culture) & GetResourceObject(23966) & pos.ToString(FlexGridHelpers.Culture) & GetResourceObject(24000)
                svg = svg & GetResourceObject(2424) & zeile
            Next

            zeile = GetResourceObject(23254) & label3Pos.ToString(FlexGridHelpers.Culture) & GetResourceObject(23200) & mitte.ToString(FlexGridHelpers.Culture) & GetResourceObject(24012) & label3Pos.ToString(FlexGridHelpers.Culture) & GetResourceObject(2248) & mitte.ToString(FlexGridHelpers.Culture) & GetResourceObject(120822) & GetResourceObject(101486) & GetResourceObject(23496)
            svg = svg & GetResourceObject(2424) & zeile
            ' Draws the separating rule at ende, running from 100 to 100+1700+50 = 1850 along the
            ' time extent.
            zeile = GetResourceObject(173820) & versatzA.ToString(FlexGridHelpers.Culture) & GetResourceObject(23950) & ende.ToString(FlexGridHelpers.Culture) & GetResourceObject(24320) & (versatzA + hoehe + abstand).ToString(FlexGridHelpers.Culture) & GetResourceObject(24336) & ende.ToString(FlexGridHelpers.Culture) & GetResourceObject(23684)
            svg = svg & GetResourceObject(2424) & zeile
            ' Places a fixed caption at 95% of versatzA+hoehe (1710), offset 90 units past ende.
            zeile = GetResourceObject(23254) & ((versatzA + hoehe) * 0.95).ToString(FlexGridHelpers.Culture) & GetResourceObject(23200) & (ende + 90).ToString(FlexGridHelpers.Culture) & GetResourceObject(173910)
            svg = svg & GetResourceObject(2424) & zeile

            Dim schrittZahl As Integer = 100
            grenzWert = maxWert
            For idx = 1 To schrittZahl - 1
                Select Case grenzWert
                    Case Is <= 1
                        schritt = 0.1
                    Case Is <= 20
                        schritt = 1
                    Case Is <= 30
                        schritt = 4
                    Case Is <= 50
                        schritt = 5
                    Case Is <= 200
                        schritt = 10
                    Case Is <= 500
                        schritt = 25
                    Case Is <= 1000
                        schritt = 50
                    Case Is <= 2000
                        schritt = 100
                    Case Is <= 4000
                        schritt = 400
                    Case Else
                        schritt = 800
                End Select
                rasterPos = idx * schritt / maxWert * hoehe
                If idx * schritt > maxWert Then
                    Exit For
                End If
                ' Steps below 1 use the format string from resource 5492 with the culture, so
                ' fractional values such as 0.3 keep their decimals. Whole steps use the format
                ' string from resource 2254.
                If schritt < 1 Then
                    rasterWert = idx * schritt
                    beschriftung = rasterWert.ToString(CStr(GetResourceObject(5492)), FlexGridHelpers.Culture)
                Else
                    rasterWert = idx * schritt
                    beschriftung = rasterWert.ToString(CStr(GetResourceObject(2254)))
                End If
                ' Grid labels sit at (_pageSize+1)*100+50, which is 550 for four columns. The
                ' matching line stops at (_pageSize+1)*100+15.
                zeile = GetResourceObject(23254) & (versatzA + rasterPos).ToString(FlexGridHelpers.Culture) & GetResourceObject(23200) & ((_pageSize + 1) * einheit + 50).ToString(FlexGridHelpers.Culture) & GetResourceObject(24600) & beschriftung & GetResourceObject(23496)
                svg = svg & GetResourceObject(2424) & zeile
                zeile = GetResourceObject(24816) & (versatzA + rasterPos).ToString(FlexGridHelpers.Culture) & GetResourceObject(24902) & (versatzA + rasterPos).ToString(FlexGridHelpers.Culture) & GetResourceObject(24336) & ((_pageSize + 1) * einheit + 15).ToString(FlexGridHelpers.Culture) & GetResourceObject(24934)
                svg = svg & GetResourceObject(2424) & zeile
            Next

            ' skala is the number of units per value in the second panel. With halbeBreite 200 and
            ' _totalValue 5, it is 40, so a value of 1 lies at achse+100−40 = 760.
            skala = halbeBreite / _totalValue
            linie = achse - 1 / _totalValue * halbeBreite
            linie = achse + 100 - skala
            zeile = GetResourceObject(174152) & linie.ToString(FlexGridHelpers.Culture) & GetResourceObject(24320) & (hoehe + 150).ToString(FlexGridHelpers.Culture) & GetResourceObject(24336) & linie.ToString(FlexGridHelpers.Culture) & GetResourceObject(24934)
            svg = svg & GetResourceObject(2424) & zeile
            ' The path starts at versatzA on the panel baseline, achse+100. altA and altB carry
            ' the previous point between iterations.
            altA = versatzA
            altB = achse + 100

            ' Element 0 of _pointList is skipped. Item1 is scaled like a timestamp, offset by 1
            ' and clamped to maxPos, and Item2 is scaled by skala. With achse 700 and skala 40, an
            ' Item2 of 3 gives 680.
            For idx = 1 To _pointList.Count - 1
                punktA = versatzA + (_pointList(idx).Item1 - 1) / maxWert * hoehe
                punktB = achse - _pointList(idx).Item2 / _totalValue * halbeBreite
                punktB = achse + 100 - skala * _pointList(idx).Item2
                If punktA > maxPos Then
                    punktA = maxPos
                End If
                ' The first point opens the path at the baseline and steps vertically to the first
                ' value at versatzA. Later points each add one segment to the same zeile.
                If idx = 1 Then
                    zeile = GetResourceObject(174320) & altA.ToString(FlexGridHelpers.Culture) & GetResourceObject(2248) & altB.ToString(FlexGridHelpers.Culture)
                    zeile = zeile & GetResourceObject(174350) & altA.ToString(FlexGridHelpers.Culture) & GetResourceObject(2248) & punktB.ToString(FlexGridHelpers.Culture)
                Else
                    zeile = zeile & GetResourceObject(174350) & punktA.ToString(FlexGridHelpers.Culture) & GetResourceObject(2248) & punktB.ToString(FlexGridHelpers.Culture)
                End If
                altA = punktA
                altB = punktB
            Next

            If UiDefaults.ShowLabels Then
                stil = CStr(GetResourceObject(23074))
            Else
                stil = CStr(GetResourceObject(120430))
            End If
            ' Closes the path by returning from the last time position to the baseline. The fill
            ' style then follows the same ShowLabels choice used for the bars.
            zeile = zeile & GetResourceObject(174350) & altA.ToString(FlexGridHelpers.Culture) & GetResourceObject(2248) & (achse + 100)
            zeile = zeile & GetResourceObject(174360)
            zeile = zeile & GetResourceObject(174372) & stil.ToString() & GetResourceObject(174434)
            svg = svg & GetResourceObject(2424) & zeile
            maxPos = versatzA
            ' The new achse equals the previous achse+100, which is the path baseline, so the
            ' ticks below line up with the path points. textPos becomes ende+50, and the axis rule
            ' spans from achse to textPos at versatzA.
            achse = versatzB + ende + halbeBreite
            textPos = versatzB + ende - 50
            zeile = GetResourceObject(173732) & maxPos.ToString(FlexGridHelpers.Culture) & GetResourceObject(23950) & achse.ToString(FlexGridHelpers.Culture) & GetResourceObject(24320) & maxPos.ToString(FlexGridHelpers.Culture) & GetResourceObject(24336) & textPos.ToString(FlexGridHelpers.Culture) & GetResourceObject(23684)
            svg = svg & GetResourceObject(2424) & zeile

            ' Draws one numbered tick for each whole value up to CInt(_totalValue), at
            ' achse−skala*idx. With skala 40 and achse 800, value 3 falls at 680, matching the
            ' path point for an Item2 of 3. Each label is shifted 3 units from its tick.
            For idx = 1 To CInt(_totalValue)
                tickPos = achse + 3 - skala * idx
                zeile = GetResourceObject(23254) & (versatzA - 35).ToString(FlexGridHelpers.Culture) & GetResourceObject(23200) & tickPos.ToString(FlexGridHelpers.Culture) & GetResourceObject(24600) & idx.ToString() & GetResourceObject(23496)
                svg = svg & GetResourceObject(2424) & zeile
                tickPos = achse - skala * idx
                zeile = GetResourceObject(23864) & maxPos.ToString(FlexGridHelpers.Culture) & GetResourceObject(23950) & tickPos.ToString(FlexGridHelpers.Culture) & GetResourceObject(24320) & (maxPos - 20).ToString(FlexGridHelpers.Culture) & GetResourceObject(24336) & tickPos.ToString(FlexGridHelpers.Culture) & GetResourceObject(24000)
                svg = svg & GetResourceObject(2424) & zeile
            Next

            ' The panel caption is centred between achse and textPos, then moved 60 units further.
            ' It reuses label3Pos, the same offset used for the caption of the first panel.
            legendePos = (achse + textPos) / 2 + 60
            zeile = GetResourceObject(23254) & label3Pos.ToString(FlexGridHelpers.Culture) & GetResourceObject(23200) & legendePos.ToString(FlexGridHelpers.Culture) & GetResourceObject(24012) & label3Pos.ToString(FlexGridHelpers.Culture) & GetResourceObject(2248) & legendePos.ToString(FlexGridHelpers.Culture) & GetResourceObject(120822) & GetResourceObject(4770) & GetResourceObject(23496)
            svg = svg & GetResourceObject(2424) & zeile
            zeile = GetResourceObject(173820) & versatzA.ToString(FlexGridHelpers.Culture) & GetResourceObject(23950) & achse.ToString(FlexGridHelpers.Culture) & GetResourceObject(24320) & (versatzA + hoehe + abstand).ToString(FlexGridHelpers.Culture) & GetResourceObject(24336) & achse.ToString(FlexGridHelpers.Culture) & GetResourceObject(23684)
            svg = svg & GetResourceObject(2424) & zeile
            svg = svg & GetResourceObject(2424) & svgEnde

            ' File.CreateText creates the file or overwrites an existing one, and the whole
            ' document is written in one call.
            Using writer As StreamWriter = File.CreateText(pfad)
                writer.WriteLine(svg)
                writer.Close()
            End Using

            ' When a print export is requested, the written file goes to DruckenSVG. Otherwise the
            ' path is handed to Process.Start to open it.
            If _exportRequested Then
                DruckenSVG(pfad)
            Else
                Process.Start(pfad)
            End If
        End Sub

    End Class
End Namespace
