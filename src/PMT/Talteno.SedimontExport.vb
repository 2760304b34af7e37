' Serializes the diagram held by AddFlow1 into a single text file at the given path. WriteReport
' first emits a header, a frame sized from the control's bounds and a fixed run of predefined
' lines. It then writes one block per node, one per caption and one per link, in that order, and
' ends with a closing fragment. Every piece is appended to one growing string, each prefixed with
' the same CreateItemByIndex(2424) fragment. The file is created and written only after the whole
' string is built.
Imports System.IO

Namespace PMT

Partial Public Class Talteno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exportiert Flow als sedimont Datei
    ''' </summary>
    Private Sub WriteReport(Pfad As String)

        Dim i As Integer
        Dim e As Integer
        Dim Breite As Integer
        Dim Kopf As String
        Dim Rahmen As String
        Dim sink As String
        Dim Zeile As String
        Dim Knoten As List(Of Lassalle.Flow.Node)
        Dim Links As List(Of Lassalle.Flow.Link)
        Dim Texte As List(Of Lassalle.Flow.Caption)
        Dim maxindex As Integer
        Dim v As Lassalle.Flow.Node
        Dim FarbeStr As String
        Dim x, y As Double
        Dim maxTextindex As Integer
        Dim DS As Lassalle.Flow.Caption
        Dim TextX, TextY As Double
        Dim maxLinkindex As Integer
        Dim L As Lassalle.Flow.Link
        Dim xa, ya, xb, yb As Object
        Dim LinkStr As String
        Dim c, d As Double

        e = 100
        Breite = 16 * e
        ' Each ToString(ci) call formats with the en-US culture, so decimals use a period whatever
        ' the machine's regional settings are.
        Dim ci As Globalization.CultureInfo = New Globalization.CultureInfo("en-US")
        Kopf = "Sedimont=1,0" & vbCrLf & vbCrLf
        'Bildgrenze festlegen
        Rahmen = CreateItemByIndex(35856) & AddFlow1.Bounds.Width & CreateItemByIndex(22480) & AddFlow1.Bounds.Height & CreateItemByIndex(35954)
        ' Apart from the frame size, everything appended before the node loop is constant, so
        ' every export starts with the same block.
        sink = Kopf
        sink = sink & CreateItemByIndex(2424) & Rahmen
        Zeile = CreateItemByIndex(22570)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(35964)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(36018)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(22718)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(36106)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(48420)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(22856)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(22898)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(22980)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(48548)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(36018)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(22718)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(36106)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(48600)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(22856)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(22898)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(22980)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(36326)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(36018)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(22718)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(48734)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(36380)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(22856)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(22898)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(22980)
        sink = sink & CreateItemByIndex(2424) & Zeile
        Zeile = CreateItemByIndex(23002)
        sink = sink & CreateItemByIndex(2424) & Zeile

        ' OfType filters the items by runtime type and keeps their order in Items, so each of the
        ' three sections follows the control's own item order.
        Knoten = AddFlow1.Items.OfType(Of Lassalle.Flow.Node).ToList
        Links = AddFlow1.Items.OfType(Of Lassalle.Flow.Link).ToList
        Texte = AddFlow1.Items.OfType(Of Lassalle.Flow.Caption).ToList

        'Knoten abarbeiten
        maxindex = Knoten.Count - 1

        ' With no nodes, maxindex is -1 and the loop body never runs. The index i written into
        ' each block header restarts at 0 in each of the three sections.
        For i = 0 To maxindex
            v = Knoten(i)
            Zeile = CreateItemByIndex(36670) & i.ToString & CreateItemByIndex(22538)
            sink = sink & CreateItemByIndex(2424) & Zeile
            Zeile = CreateItemByIndex(36702)
            sink = sink & CreateItemByIndex(2424) & Zeile
            ' The node's bounds are written as they are: position first, then width and height.
            Zeile = CreateItemByIndex(36748) & v.Bounds.X.ToString(ci) & CreateItemByIndex(23200) & v.Bounds.Y.ToString(ci) & CreateItemByIndex(23214) & v.Bounds.Width.ToString(ci) & CreateItemByIndex(22480) & v.Bounds.Height.ToString(ci) & CreateItemByIndex(23236)
            sink = sink & CreateItemByIndex(2424) & Zeile
            Zeile = CreateItemByIndex(36772)
            sink = sink & CreateItemByIndex(2424) & Zeile
            ' Half of _captionSpacing is used twice: once to shift the position inward from the
            ' node's top-left corner, and once as a separate value. For example, a spacing of 8 at
            ' X=10, Y=20 writes 14, 24 and 4.
            Zeile = CreateItemByIndex(48812) & (v.Bounds.X + _captionSpacing / 2).ToString(ci) & CreateItemByIndex(48842) & (v.Bounds.Y + _captionSpacing / 2).ToString(ci) & CreateItemByIndex(48858) & (_captionSpacing / 2).ToString(ci) & CreateItemByIndex(36798)
            FarbeStr = CreateItemByIndex(36806) & v.FillColor.R & CreateItemByIndex(7648) & v.FillColor.G & CreateItemByIndex(7648) & v.FillColor.B & CreateItemByIndex(36828)
            Zeile = Zeile & CreateItemByIndex(36836) & FarbeStr & CreateItemByIndex(36926)
            sink = sink & CreateItemByIndex(2424) & Zeile

            ' (2*X + W)/2 equals X + W/2, the horizontal centre. For X=10, W=40, x is 30; for
            ' Y=20, H=30, y is (40+30)/2 + 2 = 37, a small downward nudge.
            x = (2 * v.Bounds.X + v.Bounds.Width) / 2
            y = (2 * v.Bounds.Y + v.Bounds.Height) / 2 + 2
            ' SecurityElement.Escape replaces <, >, &, " and ' with entities, so node text cannot
            ' break the surrounding markup.
            Zeile = CreateItemByIndex(36942) & x.ToString(ci) & CreateItemByIndex(23200) & y.ToString(ci) & CreateItemByIndex(36966) & System.Security.SecurityElement.Escape(v.Text) & CreateItemByIndex(37174)
            sink = sink & CreateItemByIndex(2424) & Zeile
            Zeile = CreateItemByIndex(37192)
            sink = sink & CreateItemByIndex(2424) & Zeile
        Next

        'Texte abarbeiten
        maxTextindex = Texte.Count - 1

        For i = 0 To maxTextindex
            DS = Texte(i)
            Zeile = CreateItemByIndex(48872) & i.ToString & CreateItemByIndex(22538)
            sink = sink & CreateItemByIndex(2424) & Zeile
            TextX = (2 * DS.Bounds.X + DS.Bounds.Width) / 2
            ' Captions use the same centre formula but shift down by 6 instead of 2. For Y=0,
            ' H=20, TextY is 16.
            TextY = (2 * DS.Bounds.Y + DS.Bounds.Height) / 2 + 6
            Zeile = CreateItemByIndex(36942) & TextX.ToString(ci) & CreateItemByIndex(23200) & TextY.ToString(ci) & CreateItemByIndex(48910) & System.Security.SecurityElement.Escape(DS.Text) & CreateItemByIndex(37174)
            sink = sink & CreateItemByIndex(2424) & Zeile
            Zeile = CreateItemByIndex(37192)
            sink = sink & CreateItemByIndex(2424) & Zeile
        Next

        'Drainstrecke abarbeiten
        maxLinkindex = Links.Count - 1

        For i = 0 To maxLinkindex
            L = Links(i)
            Zeile = CreateItemByIndex(37204) & i.ToString & CreateItemByIndex(22538)
            sink = sink & CreateItemByIndex(2424) & Zeile

            ' Only points 0 and 1 are read, so a link needs at least two points, and any bend
            ' points beyond them are not exported.
            With L.Points
                ' The coordinates are held as Object, which is why Convert.ToString with the
                ' culture is used to format them and the midpoint is computed at run time.
                xa = .Item(0).X
                ya = .Item(0).Y
                xb = .Item(1).X
                yb = .Item(1).Y
            End With

            ' The RGB string is built once, then reused both in the line element and in the label
            ' below it.
            LinkStr = CreateItemByIndex(37236) & L.DrawColor.R & CreateItemByIndex(7648) & L.DrawColor.G & CreateItemByIndex(7648) & L.DrawColor.B & CreateItemByIndex(5740)

            ' Color equality compares the known-color identity as well as the ARGB value, so a
            ' color built from RGB 255,0,0 does not match Color.Red and falls to the Else branch.
            ' Red and Else share the middle fragment and differ only in the tail; Blue uses its
            ' own pair.
            If L.DrawColor = Color.Red Then
                Zeile = CreateItemByIndex(38888) & LinkStr & CreateItemByIndex(49124) & Convert.ToString(xa, ci) & CreateItemByIndex(23950) & Convert.ToString(ya, ci) & CreateItemByIndex(24320) & Convert.ToString(xb, ci) & CreateItemByIndex(24336) & Convert.ToString(yb, ci) & CreateItemByIndex(49178)
            ElseIf L.DrawColor = Color.Blue Then
                Zeile = CreateItemByIndex(38888) & LinkStr & CreateItemByIndex(49256) & Convert.ToString(xa, ci) & CreateItemByIndex(23950) & Convert.ToString(ya, ci) & CreateItemByIndex(24320) & Convert.ToString(xb, ci) & CreateItemByIndex(24336) & Convert.ToString(yb, ci) & CreateItemByIndex(49310)
            Else
                Zeile = CreateItemByIndex(38888) & LinkStr & CreateItemByIndex(49124) & Convert.ToString(xa, ci) & CreateItemByIndex(23950) & Convert.ToString(ya, ci) & CreateItemByIndex(24320) & Convert.ToString(xb, ci) & CreateItemByIndex(24336) & Convert.ToString(yb, ci) & CreateItemByIndex(49390)
            End If
            sink = sink & CreateItemByIndex(2424) & Zeile

            ' The label is placed at the midpoint of the first segment. Points (0,0) and (100,50)
            ' give c=50, d=25.
            c = (xa + xb) / 2
            d = (ya + yb) / 2
            Zeile = CreateItemByIndex(36942) & c.ToString(ci) & CreateItemByIndex(23200) & d.ToString(ci) & CreateItemByIndex(49470) & LinkStr & CreateItemByIndex(49542) & System.Security.SecurityElement.Escape(L.Text) & CreateItemByIndex(37174)
            sink = sink & CreateItemByIndex(2424) & Zeile
            Zeile = CreateItemByIndex(37192)
            sink = sink & CreateItemByIndex(2424) & Zeile
        Next

        ' The closing fragment is appended once, after all three loops, even when the diagram is
        ' empty.
        sink = sink & CreateItemByIndex(39030)

        ' File.CreateText overwrites any existing file at Pfad. WriteLine adds one trailing line
        ' break after the accumulated text.
        Using SWriter As StreamWriter = File.CreateText(Pfad)
            SWriter.WriteLine(sink)
            SWriter.Close()
        End Using
    End Sub
End Class
End Namespace
