' Exports the current flow diagram to a text file and forwards several menu and button clicks to
' other form methods. SaveReportToFile builds the whole output in memory from numbered
' resource-text pieces: a header sized from the diagram extent, a fixed block of lines, one block
' per node, one block per link, then a closing piece. Only after the string is complete does it
' write it to disk in one call. The click handlers hold no state of their own and only call the
' matching form routines.
Imports System.IO
Imports Lassalle.Flow

Namespace PMT
Partial Public Class TspForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every literal piece comes from GetResourceText by number, so the order of these appends is
    ''' the output order. Nothing reaches dateiPfad until the whole string is built, and
    ''' StreamWriter replaces any existing file at that path.
    ''' </summary>
    Private Sub SaveReportToFile(ByVal dateiPfad As String)

        Dim z1 As Integer
        Dim textstr2 As String = Nothing
        Dim Breite, Hoehe As Integer
        Dim Attribute As String = Nothing
        Dim str1 As String = Nothing
        Dim Text_Zeile As String = Nothing
        Dim nodeListe As List(Of Node)
        Dim linksListe As List(Of Link)
        Dim Groesse As SizeF
        Dim n2, n3 As Integer
        Dim aktNode As Node
        Dim aktLink As Link
        Dim Farbe As String
        Dim x1, y1, x2, y2 As Double
        Dim ID_x, ID_y, ID_Breite, ID_Hoehe As Object
        Dim link2 As String
        Dim n As Integer

        z1 = 100

        ' The culture ci is used for every number written below: node bounds, node centres, link
        ' end points and link midpoints.
        Dim ci As New System.Globalization.CultureInfo(CStr(GetResourceText(35796)))

        textstr2 = CStr(GetResourceText(35810))

        ' The canvas is 1.2 times the diagram extent. CInt rounds to the nearest integer, so a
        ' width of 333 gives 399.6, which becomes 400.
        Groesse = GetFlowExtent(GetAddFlow(Me))
        Breite = CInt(Groesse.Width * 1.2)
        Groesse = GetFlowExtent(GetAddFlow(Me))
        Hoehe = CInt(Groesse.Height * 1.2)

        ' Width and height each appear twice in the header attribute text.
        Attribute = CStr(GetResourceText(35856)) & Breite.ToString & CStr(GetResourceText(22480)) & Hoehe.ToString & CStr(GetResourceText(22504)) & Breite.ToString & CStr(GetResourceText(2248)) & Hoehe.ToString & CStr(GetResourceText(35954))

        str1 = textstr2
        ' Each line after textstr2 is preceded by resource piece 2424. That keeps the separators
        ' in front of lines, not after them.
        str1 = str1 & CStr(GetResourceText(2424)) & Attribute

        ' This fixed run reuses several ids, for example 36018, 22718 and 36106, in a set order.
        ' Reordering or dropping a pair changes the output structure.
        Text_Zeile = CStr(GetResourceText(22570))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(35964))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(36018))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(22718))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(36106))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(48420))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(22856))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(22898))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(22980))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(48548))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(36018))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(22718))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(36106))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(48600))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(22856))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(22898))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(22980))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(36326))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(36018))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(22718))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(48734))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(36380))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(22856))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(22898))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(22980))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile
        Text_Zeile = CStr(GetResourceText(23002))
        str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile

        ' Both lists are filtered from the same Items collection. The index n used in each block's
        ' opening line follows their order in Items.
        nodeListe = CType(GetAddFlow(Me), AddFlow).Items.OfType(Of Node).ToList()
        linksListe = CType(GetAddFlow(Me), AddFlow).Items.OfType(Of Link).ToList()

        ' With no nodes, n2 is -1 and the loop body never runs. The same holds for n3 with no
        ' links.
        n2 = nodeListe.Count - 1

        For n = 0 To n2

            aktNode = nodeListe(n)

            Text_Zeile = CStr(GetResourceText(36670)) & n.ToString & CStr(GetResourceText(22538))
            str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile

            Text_Zeile = CStr(GetResourceText(36702))
            str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile

            ' The node bounds are written twice: once in this line and again in the next rectangle
            ' line, which also carries the fill colour.
            Text_Zeile = CStr(GetResourceText(36748)) & GetItemBounds(aktNode).X.ToString(ci) & CStr(GetResourceText(23200)) & GetItemBounds(aktNode).Y.ToString(ci) & CStr(GetResourceText(23214)) & GetItemBounds(aktNode).Width.ToString(ci) & CStr(GetResourceText(22480)) & GetItemBounds(aktNode).Height.ToString(ci) & CStr(GetResourceText(23236))
            str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile

            Text_Zeile = CStr(GetResourceText(36772))
            str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile

            Text_Zeile = CStr(GetResourceText(36748)) & GetItemBounds(aktNode).X.ToString(ci) & CStr(GetResourceText(23200)) & GetItemBounds(aktNode).Y.ToString(ci) & CStr(GetResourceText(23214)) & GetItemBounds(aktNode).Width.ToString(ci) & CStr(GetResourceText(22480)) & GetItemBounds(aktNode).Height.ToString(ci) & CStr(GetResourceText(36798))

            ' R, G and B are byte values from 0 to 255. They are concatenated with piece 7648
            ' between them, so pure red gives 255, 0 and 0 joined by that piece.
            Farbe = CStr(GetResourceText(36806)) & GetItemFillColor(aktNode).R & CStr(GetResourceText(7648)) & GetItemFillColor(aktNode).G & CStr(GetResourceText(7648)) & GetItemFillColor(aktNode).B & CStr(GetResourceText(36828))

            Text_Zeile = Text_Zeile & CStr(GetResourceText(36836)) & Farbe & CStr(GetResourceText(36926))
            str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile

            ' The caption anchor is the box centre, X + Width/2, shifted 2 units down in y. For
            ' X=10, W=80, Y=20, H=40 the anchor is (50, 42).
            x1 = (2 * GetItemBounds(aktNode).X + GetItemBounds(aktNode).Width) / 2
            y1 = (2 * GetItemBounds(aktNode).Y + GetItemBounds(aktNode).Height) / 2 + 2

            ' Numbers are written with the culture ci, so the decimal separator in values such as
            ' 50.5 does not follow the machine's setting.
            Text_Zeile = CStr(GetResourceText(36942)) & x1.ToString(ci) & CStr(GetResourceText(23200)) & y1.ToString(ci) & CStr(GetResourceText(36966)) & System.Security.SecurityElement.Escape(CStr(GetItemText(aktNode))) & CStr(GetResourceText(37174))
            str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile

            Text_Zeile = CStr(GetResourceText(37192))
            str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile

        Next

        n3 = linksListe.Count - 1

        For n = 0 To n3

            aktLink = linksListe(n)

            Text_Zeile = CStr(GetResourceText(37204)) & n.ToString & CStr(GetResourceText(22538))
            str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile

            ' Only the first two points of a link are read, so a link needs at least two. Any
            ' further bend points are ignored in the export.
            With aktLink.Points
                ID_x = .Item(0).X
                ID_y = .Item(0).Y
                ID_Breite = .Item(1).X
                ID_Hoehe = .Item(1).Y
            End With

            ' link2 holds the line colour text. It is reused both in the line and in its caption.
            link2 = CStr(GetResourceText(37236)) & GetItemDrawColor(aktLink).R & CStr(GetResourceText(7648)) & GetItemDrawColor(aktLink).G & CStr(GetResourceText(7648)) & GetItemDrawColor(aktLink).B & CStr(GetResourceText(5740))

            ' System.Drawing.Color equality compares the named-colour state as well as ARGB. A red
            ' built from ARGB values therefore takes the Else branch. Red and Else share the
            ' middle piece 49124 and differ only in their closing piece.
            If GetItemDrawColor(aktLink) = Color.Red Then
                Text_Zeile = CStr(GetResourceText(38888)) & link2 & CStr(GetResourceText(49124)) & Convert.ToString(ID_x, ci) & CStr(GetResourceText(23950)) & Convert.ToString(ID_y, ci) & CStr(GetResourceText(24320)) & Convert.ToString(ID_Breite, ci) & CStr(GetResourceText(24336)) & Convert.ToString(ID_Hoehe, ci) & CStr(GetResourceText(49178))
            ElseIf GetItemDrawColor(aktLink) = Color.Blue Then
                ' Blue links use their own middle piece (49256) and closing piece (49310).
                Text_Zeile = CStr(GetResourceText(38888)) & link2 & CStr(GetResourceText(49256)) & Convert.ToString(ID_x, ci) & CStr(GetResourceText(23950)) & Convert.ToString(ID_y, ci) & CStr(GetResourceText(24320)) & Convert.ToString(ID_Breite, ci) & CStr(GetResourceText(24336)) & Convert.ToString(ID_Hoehe, ci) & CStr(GetResourceText(49310))
            Else
                Text_Zeile = CStr(GetResourceText(38888)) & link2 & CStr(GetResourceText(49124)) & Convert.ToString(ID_x, ci) & CStr(GetResourceText(23950)) & Convert.ToString(ID_y, ci) & CStr(GetResourceText(24320)) & Convert.ToString(ID_Breite, ci) & CStr(GetResourceText(24336)) & Convert.ToString(ID_Hoehe, ci) & CStr(GetResourceText(49390))
            End If

            str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile

            ' The four point values are held as Object, so the sum and division here are late
            ' bound. The result is the segment midpoint: (0,0) to (100,40) gives (50,20).
            x2 = CDbl((ID_x + ID_Breite) / 2)
            y2 = CDbl((ID_y + ID_Hoehe) / 2)

            ' The caption sits at the midpoint and uses the line colour. SecurityElement.Escape
            ' replaces XML special characters in the item text.
            Text_Zeile = CStr(GetResourceText(36942)) & x2.ToString(ci) & CStr(GetResourceText(23200)) & y2.ToString(ci) & CStr(GetResourceText(49470)) & link2 & CStr(GetResourceText(49542)) & System.Security.SecurityElement.Escape(CStr(GetItemText(aktLink))) & CStr(GetResourceText(37174))
            str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile

            Text_Zeile = CStr(GetResourceText(37192))
            str1 = str1 & CStr(GetResourceText(2424)) & Text_Zeile

        Next

        ' The closing piece is appended without the 2424 separator, directly after the last block.
        str1 = str1 & CStr(GetResourceText(39030))

        ' WriteLine adds one line terminator after the whole text. The Using block disposes the
        ' writer even if writing throws.
        Using myStreamWriter As StreamWriter = New StreamWriter(dateiPfad)
            myStreamWriter.WriteLine(str1)
            myStreamWriter.Close()
        End Using

    End Sub

    ''' <summary>
    ''' Saving the chart image is delegated entirely to afChartSpeichern.
    ''' </summary>
    Private Sub OnSaveChartClick(sender As Object, e As EventArgs) Handles AddFlowSaveImageMenuItem.Click

        Me.afChartSpeichern()

    End Sub

    Private Sub OnCopyChartClick(sender As Object, e As EventArgs) Handles AddFlowCopyMenuItem.Click

        Me.afChartClipboard()

    End Sub

    Private Sub OnPrintChartClick(sender As Object, e As EventArgs) Handles AddFlowPrintMenuItem.Click

        Me.afChartDrucken()

    End Sub

    ''' <summary>
    ''' Any exception from locating or selecting the label is swallowed, so the click then does
    ''' nothing.
    ''' </summary>
    Private Sub FocusOrderCountLabel(sender As Object, e As EventArgs) Handles Button1.Click

        Try
            SelectControl(GetOrderCountLabel(Me))
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Without a Handles clause, this runs only if attached to an event elsewhere with AddHandler.
    ''' </summary>
    Private Sub OnHelpClick(sender As Object, e As EventArgs)
        Me.HilfeAufrufen()
    End Sub

End Class
End Namespace
