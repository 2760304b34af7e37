' Builds a Gantt chart as SVG text, writes it to a file, and then either opens that file with the
' shell or prints it through a hidden WebBrowser. The shared SaveRequested flag picks the path and
' also dims the bar opacity when printing; OnPrintGanttClick sets it before calling WriteSvgGantt.
' Bar positions come from ColumnStarts and BottomLeftValues, scaled against the span of the last
' item. The other click handlers hand off to copy, print and save routines.
Namespace PMT
Partial Public Class MainForm6
    Inherits System.Windows.Forms.Form

    Private Sub OnCopyChartClick(ByVal sender As Object, ByVal e As System.EventArgs)
        afChartClipboard()
    End Sub

    Private Sub OnPrintChartClick(ByVal sender As Object, ByVal e As System.EventArgs)
        afChartDrucken()
    End Sub

    Private Sub OnSaveGanttClick(ByVal sender As Object, ByVal e As System.EventArgs)
        POMGanttSpeichern()
    End Sub

    Private Sub WriteSvgGantt(ByVal datei As String)
        Dim nr, zeilenHoehe, breite, hoehe As Integer
        Dim xStart As Single
        Dim kopf, stil, defs, rahmen, fuss, svg, zeile As String
        Dim tage As Integer
        Dim farbe As String
        Dim xText, xNummer, xAchse, yMitte As Single
        Dim xLinks, xRechts As Single
        Dim yOben, balkenHoehe As Object
        Dim xMitte, yText As Single
        Dim beschriftung As String
        Dim yZeile As Single
        Dim tickX As Single
        Dim k As Integer
        Dim ylast, yend As Single

        ' Abmessungen
        zeilenHoehe = 100
        ' The chart area is 16 row heights wide (1600 units) and ItemCount rows tall; the frame
        ' adds 200 units to each, so 5 items give an 1800 by 700 canvas.
        breite = 16 * zeilenHoehe
        hoehe = ItemCount * zeilenHoehe
        xStart = 100
        ylast = (ItemCount + 1) * zeilenHoehe
        k = CInt(ItemCount / 2 * zeilenHoehe)
        yend = (ItemCount + 1) * zeilenHoehe

        ' Kopf
        kopf = ""
        stil = ""
        defs = ""
        rahmen = "" & (breite + 200).ToString() & "" & (hoehe + 200).ToString() & "" & (breite + 200).ToString() & "" & (hoehe + 200).ToString() & ""
        fuss = ""
        svg = kopf
        svg = svg & "" & stil
        svg = svg & "" & defs
        svg = svg & "" & rahmen
        zeile = ""
        svg = svg & "" & zeile
        zeile = ""
        svg = svg & "" & zeile
        zeile = ""
        svg = svg & "" & zeile
        zeile = ""
        svg = svg & "" & zeile
        zeile = ""
        svg = svg & "" & zeile
        zeile = ""
        svg = svg & "" & zeile
        zeile = ""
        svg = svg & "" & zeile
        zeile = ""
        svg = svg & "" & zeile
        zeile = ""
        svg = svg & "" & zeile
        ' When printing, the opacity is 0.8 times the helper's value, so 0.5 becomes 0.4.
        If Not SaveRequested Then
            zeile = "" & Helpers.FlexGridHelpers.Opacity.ToString() & ""
        Else
            zeile = "" & (Helpers.FlexGridHelpers.Opacity * 0.8).ToString() & ""
        End If
        svg = svg & "" & zeile

        ' Balken je Zeile
        tage = CInt(BottomLeftValues(ItemCount))
        farbe = ""
        For nr = 1 To ItemCount
            ' Example: tage 20, ColumnStarts 5 and BottomLeftValues 10 give xLinks 100 + 5/20*1600
            ' = 500 and xRechts 900.
            xLinks = xStart + ColumnStarts(nr) / tage * breite
            xRechts = xStart + BottomLeftValues(nr) / tage * breite
            ' Because hoehe is ItemCount*100, a bar spans (nr+0.1)*100 to (nr+0.9)*100, which is
            ' 80 units of its row. For nr 2, yOben is 210 and the height is 80.
            yOben = (nr + 1 - 0.9) / ItemCount * hoehe
            balkenHoehe = ((nr + 1 - 0.1) / ItemCount * hoehe - yOben) * 1
            zeile = "" & StringToText(farbe) & "" & CommaToPoint(xLinks.ToString()) & "" & CommaToPoint(yOben.ToString()) & "" & CommaToPoint((xRechts - xLinks).ToString()) & "" & CommaToPoint(balkenHoehe.ToString()) & ""
            svg = svg & "" & zeile
            xMitte = (xRechts + xLinks) / 2
            ' The label sits mid-row and is pushed 12 units down, so nr 2 gives 262. A bar with no
            ' positive width gets no label.
            yText = (nr + 1 - 0.5) * zeilenHoehe
            ' LabelTexts is treated as an Object array and indexed by the same nr as the bars.
            beschriftung = DirectCast(DirectCast(Geometry.UiDefaults.LabelTexts, Object())(nr), String)
            If xRechts > xLinks Then
                yText = yText + 12
                zeile = "" & CommaToPoint(xMitte.ToString()) & "" & CommaToPoint(yText.ToString()) & "" & beschriftung & ""
                svg = svg & "" & zeile
            End If
        Next

        zeile = "" & CommaToPoint(((ItemCount + 1) * zeilenHoehe).ToString()) & ""
        svg = svg & "" & zeile

        ' Zeilennummern
        xText = xStart - 20
        xNummer = xStart - 30
        xAchse = xStart - 54
        ' yMitte is the vertical centre of the padded canvas, used to place the axis text.
        yMitte = (hoehe + 200) / 2
        For nr = 1 To ItemCount
            ' The row number is drawn at (nr+0.5)*100 and its separator line at nr*100.
            yZeile = (nr + 0.5) / ItemCount * hoehe
            zeile = "" & CommaToPoint(xNummer.ToString()) & "" & CommaToPoint(yZeile.ToString()) & "" & nr.ToString() & ""
            svg = svg & "" & zeile
            yZeile = nr / ItemCount * hoehe
            zeile = "" & xText.ToString("") & "" & CommaToPoint(yZeile.ToString()) & "" & CommaToPoint(yZeile.ToString()) & ""
            svg = svg & "" & zeile
        Next

        zeile = "" & CommaToPoint(xAchse.ToString()) & "" & CommaToPoint(yMitte.ToString()) & "" & CommaToPoint(xAchse.ToString()) & "" & CommaToPoint(yMitte.ToString()) & ""
        svg = svg & "" & zeile
        ' The baseline runs at (ItemCount+1)*100 and reaches breite+150.
        zeile = "" & CommaToPoint(((ItemCount + 1) * zeilenHoehe).ToString()) & "" & CommaToPoint((breite + 150).ToString()) & "" & CommaToPoint(((ItemCount + 1) * zeilenHoehe).ToString()) & ""
        svg = svg & "" & zeile
        zeile = "" & CommaToPoint(((xStart + breite) / 2).ToString()) & "" & CommaToPoint(((ItemCount + 1) * zeilenHoehe + 70).ToString()) & ""
        svg = svg & "" & zeile

        ' Tagesskala
        For nr = 1 To tage
            ' Up to 30 days, every day gets a tick; beyond that only every fifth day does, so 45
            ' days give 9 ticks. Each tick's label sits 40 units below the baseline and its line
            ' runs to baseline+10.
            If tage <= 30 OrElse nr Mod 5 = 0 Then
                tickX = nr / tage * breite
                zeile = "" & CommaToPoint(DoubleToText(xStart + ParseDouble(tickX.ToString()))) & "" & CommaToPoint(((ItemCount + 1) * zeilenHoehe + 40).ToString()) & "" & nr.ToString() & ""
                svg = svg & "" & zeile
                zeile = "" & CommaToPoint((xStart + tickX).ToString()) & "" & CommaToPoint((xStart + tickX).ToString()) & "" & CommaToPoint(((ItemCount + 1) * zeilenHoehe + 10).ToString()) & ""
                svg = svg & "" & zeile
            End If
        Next

        svg = svg & "" & zeile
        svg = svg & "" & fuss

        ' Datei schreiben
        Using writer As System.IO.StreamWriter = System.IO.File.CreateText(datei)
            writer.WriteLine(svg)
            writer.Close()
        End Using

        ' Printing loads the file into a browser. Otherwise Process.Start opens it with the
        ' program associated with its extension.
        If SaveRequested Then
            DruckenSVG(datei)
        Else
            Process.Start(datei)
        End If
    End Sub

    Public Sub DruckenSVG(ByVal Datei As String)
        ' Navigation is asynchronous, so the dialogs wait for DocumentCompleted; the browser is
        ' never added to a form.
        Dim wbr As New WebBrowser
        AddHandler wbr.DocumentCompleted, AddressOf OnSvgDocumentCompleted
        wbr.Url = New Uri(Datei)
    End Sub

    Private Sub OnSvgDocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        Dim ai As Integer = 0
        ' Page setup comes first, then the print dialog. The browser is disposed only after both
        ' return.
        CType(sender, WebBrowser).ShowPageSetupDialog()
        CType(sender, WebBrowser).ShowPrintDialog()
        CType(sender, WebBrowser).Dispose()
    End Sub

    Private Sub OnPrintGanttClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim pfad As Object
        ' Setting the flag first makes WriteSvgGantt dim the bars and print instead of opening the
        ' file. The flag stays set afterwards.
        SaveRequested = True
        pfad = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & ""
        WriteSvgGantt(CStr(pfad))
    End Sub

    Private Sub OnCopyGanttClick(ByVal sender As Object, ByVal e As System.EventArgs)
        POMGanttKopieren()
    End Sub

    Public Sub POMGanttKopieren()
        ' The current Gantt view is read from this form and handed to the clipboard helper.
        CopyChartToClipboard(ReadGanttView(Me))
    End Sub
End Class
End Namespace
