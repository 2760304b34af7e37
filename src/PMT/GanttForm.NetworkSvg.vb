' Builds an XML description of the diagram held in flScheme as one in-memory string and writes it
' to a file. Every markup fragment comes from GetResourceObject by numeric id, and each
' element-level piece is preceded by the fragment with id 2424. The size comes from the document
' bounds. A fixed preamble of fragments follows, and then one group per node, per caption and per
' link, in that order. Only the numbers, colours and escaped texts are filled in from the diagram
' items.
Imports System.IO
Imports Lassalle.Flow

Namespace PMT
    Partial Public Class GanttForm
        Inherits System.Windows.Forms.Form

        Private Sub ExportDiagram(ByVal sFileName As String)
            Dim sHeader, k, sXML, s, sType As String
            Dim j As Integer
            Dim nWidth, nHeight As Integer
            Dim lNodes As List(Of Node)
            Dim lLinks As List(Of Link)
            Dim lCaptions As List(Of Caption)
            Dim bbox As SizeF
            Dim z, zz, zs, zsz, zl, zlz As Double
            Dim x1, y1, x2, y2 As Object
            Dim pts As List(Of PointF)
            Dim inv As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture

            ' The header is the first thing in the output, and every later fragment is appended
            ' after it.
            sHeader = CStr(GetResourceObject(35810))

            'находим размеры листа
            bbox = flScheme.DocumentBounds
            ' CInt rounds to the nearest integer, with ties going to the even value, so a width of
            ' 640.5 becomes 640 and 641.5 becomes 642.
            nWidth = CInt(CDbl(bbox.Width))
            nHeight = CInt(CDbl(bbox.Height))

            ' The width and height each appear twice in this fragment, interleaved with fixed
            ' resource pieces, and the result is appended as the first element after the header.
            k = CStr(GetResourceObject(35856)) & nWidth.ToString & CStr(GetResourceObject(22480)) & nHeight.ToString & CStr(GetResourceObject(22504)) & nWidth.ToString & CStr(GetResourceObject(2248)) & nHeight.ToString & CStr(GetResourceObject(35954))

            sXML = sHeader
            sXML = sXML & CStr(GetResourceObject(2424)) & k

            ' A fixed preamble is written in three groups; each group reuses the fragments 36018,
            ' 22718, 36106, 22856, 22898 and 22980 around its own distinct pieces. The sequence is
            ' pure concatenation, so reordering these pairs changes the output document.
            s = CStr(GetResourceObject(22570))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(61332))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(36018))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(22718))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(36106))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(48420))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(22856))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(22898))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(22980))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(48548))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(36018))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(22718))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(36106))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(61388))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(22856))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(22898))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(22980))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(36326))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(36018))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(22718))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(36106))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(36380))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(22856))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(22898))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(22980))
            sXML = sXML & CStr(GetResourceObject(2424)) & s
            s = CStr(GetResourceObject(23002))
            sXML = sXML & CStr(GetResourceObject(2424)) & s

            ' OfType splits the diagram items into three lists that keep their order in
            ' flScheme.Items. Items of any other type are not exported, and the index j inside
            ' each list is what goes into that element's identifier.
            lNodes = flScheme.Items.OfType(Of Node)().ToList()
            lLinks = flScheme.Items.OfType(Of Link)().ToList()
            lCaptions = flScheme.Items.OfType(Of Caption)().ToList()

            'нарисуем прямоугольники
            For j = 0 To lNodes.Count - 1
                ' Each node gets an opening fragment carrying its index, and it is closed by
                ' fragment 37192 at the end of the loop body.
                s = CStr(GetResourceObject(36670)) & j.ToString & CStr(GetResourceObject(22538))
                sXML = sXML & CStr(GetResourceObject(2424)) & s

                ' Numbers are formatted with the invariant culture, so the decimal separator is a
                ' point whatever the machine's regional settings.
                s = CStr(GetResourceObject(36748)) & lNodes(j).Bounds.X.ToString(inv) & CStr(GetResourceObject(23200)) & lNodes(j).Bounds.Y.ToString(inv) & CStr(GetResourceObject(23214)) & lNodes(j).Bounds.Width.ToString(inv) & CStr(GetResourceObject(22480)) & lNodes(j).Bounds.Height.ToString(inv) & CStr(GetResourceObject(36798))

                ' The fill colour is written as three decimal components (0 to 255); the alpha
                ' channel is not written.
                sType = CStr(GetResourceObject(36806)) & CStr(lNodes(j).FillColor.R) & CStr(GetResourceObject(7648)) & CStr(lNodes(j).FillColor.G) & CStr(GetResourceObject(7648)) & CStr(lNodes(j).FillColor.B) & CStr(GetResourceObject(36828))

                s = s & CStr(GetResourceObject(36836)) & sType & CStr(GetResourceObject(36926))
                sXML = sXML & CStr(GetResourceObject(2424)) & s

                ' (2·X + W) / 2 is the horizontal centre; for X = 10 and W = 100 this gives 60.
                z = (2 * lNodes(j).Bounds.X + lNodes(j).Bounds.Width) / 2
                ' The vertical centre is shifted by 2; for Y = 20 and H = 40 this gives 40 + 2 =
                ' 42.
                zz = (2 * lNodes(j).Bounds.Y + lNodes(j).Bounds.Height) / 2 + 2

                ' SecurityElement.Escape replaces <, >, &, " and ' with XML entities, so node text
                ' containing those characters cannot break the markup.
                s = CStr(GetResourceObject(36942)) & z.ToString(inv) & CStr(GetResourceObject(23200)) & zz.ToString(inv) & CStr(GetResourceObject(36966)) & System.Security.SecurityElement.Escape(lNodes(j).Text) & CStr(GetResourceObject(37174))
                sXML = sXML & CStr(GetResourceObject(2424)) & s

                s = CStr(GetResourceObject(37192))
                sXML = sXML & CStr(GetResourceObject(2424)) & s
            Next

            'нарисуем надписи
            For j = 0 To lCaptions.Count - 1
                ' Captions use the same rectangle, fill and centred-text layout as nodes, but with
                ' their own opening fragment.
                s = CStr(GetResourceObject(48872)) & j.ToString & CStr(GetResourceObject(22538))
                sXML = sXML & CStr(GetResourceObject(2424)) & s

                s = CStr(GetResourceObject(36748)) & lCaptions(j).Bounds.X.ToString(inv) & CStr(GetResourceObject(23200)) & lCaptions(j).Bounds.Y.ToString(inv) & CStr(GetResourceObject(23214)) & lCaptions(j).Bounds.Width.ToString(inv) & CStr(GetResourceObject(22480)) & lCaptions(j).Bounds.Height.ToString(inv) & CStr(GetResourceObject(36798))

                sType = CStr(GetResourceObject(36806)) & CStr(lCaptions(j).FillColor.R) & CStr(GetResourceObject(7648)) & CStr(lCaptions(j).FillColor.G) & CStr(GetResourceObject(7648)) & CStr(lCaptions(j).FillColor.B) & CStr(GetResourceObject(36828))

                s = s & CStr(GetResourceObject(36836)) & sType & CStr(GetResourceObject(36926))
                sXML = sXML & CStr(GetResourceObject(2424)) & s

                'определяем положение текста внутри рамки
                zs = (2 * lCaptions(j).Bounds.X + lCaptions(j).Bounds.Width) / 2
                ' Captions shift the text by 4 rather than the 2 used for nodes; for Y = 0 and H =
                ' 20 the value is 14.
                zsz = (2 * lCaptions(j).Bounds.Y + lCaptions(j).Bounds.Height) / 2 + 4

                s = CStr(GetResourceObject(36942)) & zs.ToString(inv) & CStr(GetResourceObject(23200)) & zsz.ToString(inv) & CStr(GetResourceObject(36966)) & System.Security.SecurityElement.Escape(lCaptions(j).Text) & CStr(GetResourceObject(37174))
                sXML = sXML & CStr(GetResourceObject(2424)) & s

                s = CStr(GetResourceObject(37192))
                sXML = sXML & CStr(GetResourceObject(2424)) & s
            Next

            For j = 0 To lLinks.Count - 1
                ' Links come last, so their fragments follow all node and caption fragments in the
                ' file.
                s = CStr(GetResourceObject(37204)) & j.ToString & CStr(GetResourceObject(22538))
                sXML = sXML & CStr(GetResourceObject(2424)) & s

                ' Only the first two points of each link are exported; a link with fewer than two
                ' points makes the indexing throw ArgumentOutOfRangeException.
                pts = lLinks(j).Points
                ' The coordinates are held as Object, so the arithmetic further down is
                ' late-bound, and Convert.ToString formats them with the invariant culture.
                x1 = pts(0).X
                y1 = pts(0).Y
                x2 = pts(1).X
                y2 = pts(1).Y

                ' The stroke colour is taken from DrawColor, not FillColor, and is written as
                ' decimal R, G and B components.
                sType = CStr(GetResourceObject(37236)) & CStr(lLinks(j).DrawColor.R) & CStr(GetResourceObject(7648)) & CStr(lLinks(j).DrawColor.G) & CStr(GetResourceObject(7648)) & CStr(lLinks(j).DrawColor.B) & CStr(GetResourceObject(5740))

                ' System.Drawing.Color equality also compares named-colour identity, so only a
                ' DrawColor equal to Color.Red in that sense takes this branch. Red and the
                ' default branch share the middle fragment 49124 and differ only in the closing
                ' fragment.
                If lLinks(j).DrawColor = Color.Red Then
                    s = CStr(GetResourceObject(38888)) & sType & CStr(GetResourceObject(49124)) & Convert.ToString(x1, inv) & CStr(GetResourceObject(23950)) & Convert.ToString(y1, inv) & CStr(GetResourceObject(24320)) & Convert.ToString(x2, inv) & CStr(GetResourceObject(24336)) & Convert.ToString(y2, inv) & CStr(GetResourceObject(49178))
                ElseIf lLinks(j).DrawColor = Color.Blue Then
                    ' Blue links use different middle and closing fragments from the other two
                    ' branches.
                    s = CStr(GetResourceObject(38888)) & sType & CStr(GetResourceObject(61568)) & Convert.ToString(x1, inv) & CStr(GetResourceObject(23950)) & Convert.ToString(y1, inv) & CStr(GetResourceObject(24320)) & Convert.ToString(x2, inv) & CStr(GetResourceObject(24336)) & Convert.ToString(y2, inv) & CStr(GetResourceObject(49310))
                Else
                    s = CStr(GetResourceObject(38888)) & sType & CStr(GetResourceObject(49124)) & Convert.ToString(x1, inv) & CStr(GetResourceObject(23950)) & Convert.ToString(y1, inv) & CStr(GetResourceObject(24320)) & Convert.ToString(x2, inv) & CStr(GetResourceObject(24336)) & Convert.ToString(y2, inv) & CStr(GetResourceObject(61674))
                End If
                sXML = sXML & CStr(GetResourceObject(2424)) & s

                ' The label sits at the midpoint of the first segment; from (10, 20) to (110, 60)
                ' it lands at (60, 40).
                zl = CDbl((x1 + x2) / 2)
                zlz = CDbl((y1 + y2) / 2)

                s = CStr(GetResourceObject(36942)) & zl.ToString(inv) & CStr(GetResourceObject(23200)) & zlz.ToString(inv) & CStr(GetResourceObject(36966)) & System.Security.SecurityElement.Escape(lLinks(j).Text) & CStr(GetResourceObject(37174))
                sXML = sXML & CStr(GetResourceObject(2424)) & s

                s = CStr(GetResourceObject(37192))
                sXML = sXML & CStr(GetResourceObject(2424)) & s
            Next

            ' The closing fragment is appended once, after all items, with no 2424 separator
            ' before it.
            sXML = sXML & CStr(GetResourceObject(39030))

            ' File.CreateText creates the file, or overwrites an existing one, and writes UTF-8.
            ' WriteLine adds a line terminator after the whole document.
            Using sw As StreamWriter = File.CreateText(sFileName)
                sw.WriteLine(sXML)
                sw.Close()
            End Using
        End Sub
    End Class
End Namespace
