' Builds one markup document from the diagram in AddFlow1 and writes it to a file. The string is
' built in a fixed order: a header, the drawing extent, a fixed block of resource fragments, then
' one group of fragments per node, per caption and per link, and finally a closing fragment. Every
' fragment is added after the same resource separator (2424). Numbers are formatted with a culture
' read from resources, and item text is escaped before it is embedded, so the output stays well
' formed whatever text users type.
Imports System.Globalization
Imports System.IO
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports System.Drawing.Printing

Namespace PMT
Partial Public Class DISPOSTF
    Inherits Form

    ''' <summary>
    ''' Writes the whole document to NomeFicheiro in a single write, after it has been fully built
    ''' in memory. If an item lookup throws, no file is created or overwritten.
    ''' </summary>
    Private Sub ExportDiagram(ByVal NomeFicheiro As String)
        ' Every fractional coordinate below is formatted with this culture. Changing it changes
        ' the decimal separator that is written into the file.
        Dim objCultureInfo As New CultureInfo(CStr(GetResourceByIndex(35796)))
        Dim Cabecalho As String = CStr(GetResourceByIndex(35810))
        ' CInt rounds the extent to the nearest integer, with halves going to the even value: a
        ' width of 100.5 becomes 100 and 101.5 becomes 102.
        Dim Largura As Integer = CInt(GetFlowExtent(AddFlow1).Width)
        Dim Altura As Integer = CInt(GetFlowExtent(AddFlow1).Height)
        ' The width and height are each written twice, in the same order, with different resource
        ' fragments between them.
        Dim TextoDim As String = CStr(GetResourceByIndex(35856)) & Largura.ToString & CStr(GetResourceByIndex(22480)) & Altura.ToString & CStr(GetResourceByIndex(22504)) & Largura.ToString & CStr(GetResourceByIndex(2248)) & Altura.ToString & CStr(GetResourceByIndex(35954))
        Dim xml As String = Cabecalho
        xml = xml & CStr(GetResourceByIndex(2424)) & TextoDim

        ' The fixed fragments below are emitted in this exact order. The run 36018, 22718, 36106,
        ' 22856, 22898, 22980 appears with small variations three times. Each time it is framed by
        ' a different fragment (48420, 48548/48600, 48734/36380). Reordering these lines changes
        ' the document structure.
        Dim Texto As String = CStr(GetResourceByIndex(22570))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(35964))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(36018))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(22718))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(36106))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(48420))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(22856))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(22898))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(22980))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(48548))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(36018))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(22718))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(36106))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(48600))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(22856))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(22898))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(22980))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(36326))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(36018))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(22718))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(48734))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(36380))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(22856))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(22898))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(22980))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Texto = CStr(GetResourceByIndex(23002))
        xml = xml & CStr(GetResourceByIndex(2424)) & Texto

        ' Nodes are emitted first, then captions, then links. Items later in the file come after
        ' earlier ones, so links end up after every node and caption.
        Dim LstNodes As List(Of Node) = AddFlow1.Items.OfType(Of Node)().ToList() ' Nodes
        Dim LstLinks As List(Of Link) = AddFlow1.Items.OfType(Of Link)().ToList() ' Links
        Dim LstCap As List(Of Caption) = AddFlow1.Items.OfType(Of Caption)().ToList()

        Dim i As Integer
        Dim Onode As Node
        Dim CorPreenchimento As String
        Dim Ocx As Double
        Dim Ocy As Double

        For i = 0 To LstNodes.Count - 1
            Onode = LstNodes(i)
            ' The loop index is embedded in each node's opening fragment. Indices restart at 0 for
            ' each item kind, so they are unique only within that kind.
            Texto = CStr(GetResourceByIndex(36670)) & i.ToString & CStr(GetResourceByIndex(22538))
            xml = xml & CStr(GetResourceByIndex(2424)) & Texto
            Texto = CStr(GetResourceByIndex(36702))
            xml = xml & CStr(GetResourceByIndex(2424)) & Texto

            ' Numbers are written with objCultureInfo, so fractional values do not take the
            ' current thread culture's decimal separator.
            Texto = CStr(GetResourceByIndex(36748)) & Onode.Bounds.X.ToString(objCultureInfo) & CStr(GetResourceByIndex(23200)) & Onode.Bounds.Y.ToString(objCultureInfo) & CStr(GetResourceByIndex(23214)) & Onode.Bounds.Width.ToString(objCultureInfo) & CStr(GetResourceByIndex(22480)) & Onode.Bounds.Height.ToString(objCultureInfo) & CStr(GetResourceByIndex(23236))
            xml = xml & CStr(GetResourceByIndex(2424)) & Texto
            Texto = CStr(GetResourceByIndex(36772))
            xml = xml & CStr(GetResourceByIndex(2424)) & Texto

            ' Writes a position offset by half of _nodeMargin from the node's top-left corner,
            ' followed by that half-margin value. For example, X=10, Y=20 and _nodeMargin=8 give
            ' 14, 24 and 4.
            Texto = CStr(GetResourceByIndex(48812)) & (Onode.Bounds.X + _nodeMargin / 2).ToString(objCultureInfo) & CStr(GetResourceByIndex(48842)) & (Onode.Bounds.Y + _nodeMargin / 2).ToString(objCultureInfo) & CStr(GetResourceByIndex(48858)) & (_nodeMargin / 2).ToString(objCultureInfo) & CStr(GetResourceByIndex(36798))
            ' Builds the colour from the red, green and blue components joined by resource 7648.
            ' The alpha channel is not written.
            CorPreenchimento = CStr(GetResourceByIndex(36806)) & CStr(Onode.FillColor.R) & CStr(GetResourceByIndex(7648)) & CStr(Onode.FillColor.G) & CStr(GetResourceByIndex(7648)) & CStr(Onode.FillColor.B) & CStr(GetResourceByIndex(36828))
            Texto = Texto & CStr(GetResourceByIndex(36836)) & CorPreenchimento & CStr(GetResourceByIndex(36926))
            xml = xml & CStr(GetResourceByIndex(2424)) & Texto

            ' (2X + W) / 2 is the horizontal centre, X + W/2. For example, X=10 and W=60 give 40.
            Ocx = (2 * Onode.Bounds.X + Onode.Bounds.Width) / 2
            ' The vertical centre is moved down by 2. For example, Y=20 and H=30 give 35 + 2 = 37.
            Ocy = (2 * Onode.Bounds.Y + Onode.Bounds.Height) / 2 + 2

            ' SecurityElement.Escape replaces <, >, &, " and ' in the node text with entities, so
            ' the text cannot break the surrounding markup.
            Texto = CStr(GetResourceByIndex(36942)) & Ocx.ToString(objCultureInfo) & CStr(GetResourceByIndex(23200)) & Ocy.ToString(objCultureInfo) & CStr(GetResourceByIndex(36966)) & System.Security.SecurityElement.Escape(Onode.Text) & CStr(GetResourceByIndex(37174))
            xml = xml & CStr(GetResourceByIndex(2424)) & Texto
            Texto = CStr(GetResourceByIndex(37192))
            xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Next

        Dim OCaption As Caption
        Dim tmpOCX As Double
        Dim tmpOCY As Double

        For i = 0 To LstCap.Count - 1
            OCaption = LstCap(i)
            ' Captions use their own opening fragment (48872) but the same text and closing
            ' fragments as nodes.
            Texto = CStr(GetResourceByIndex(48872)) & i.ToString & CStr(GetResourceByIndex(22538))
            xml = xml & CStr(GetResourceByIndex(2424)) & Texto

            ' The caption centre is moved 4 left and 4 down. For example, bounds (10, 20, 60, 30)
            ' give 36 and 39.
            tmpOCX = (2 * OCaption.Bounds.X + OCaption.Bounds.Width) / 2 - 4
            tmpOCY = (2 * OCaption.Bounds.Y + OCaption.Bounds.Height) / 2 + 4

            Texto = CStr(GetResourceByIndex(36942)) & tmpOCX.ToString(objCultureInfo) & CStr(GetResourceByIndex(23200)) & tmpOCY.ToString(objCultureInfo) & CStr(GetResourceByIndex(48910)) & System.Security.SecurityElement.Escape(OCaption.Text) & CStr(GetResourceByIndex(37174))
            xml = xml & CStr(GetResourceByIndex(2424)) & Texto
            Texto = CStr(GetResourceByIndex(37192))
            xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Next

        Dim Olink As Link
        ' These are typed Object, so the PointF coordinates are boxed. The sum on the midpoint
        ' lines is resolved at run time.
        Dim X1 As Object
        Dim Y1 As Object
        Dim X2 As Object
        Dim Y2 As Object
        Dim CorLinha As String
        Dim MeioX As Double
        Dim MeioY As Double

        For i = 0 To LstLinks.Count - 1 ' Links
            Olink = LstLinks(i)
            Texto = CStr(GetResourceByIndex(37204)) & i.ToString & CStr(GetResourceByIndex(22538))
            xml = xml & CStr(GetResourceByIndex(2424)) & Texto

            ' Only the first two points are used, and any further bend points are not written. A
            ' link with fewer than two points throws ArgumentOutOfRangeException here.
            Dim Pontos As List(Of PointF) = Olink.Points
            X1 = Pontos(0).X
            Y1 = Pontos(0).Y
            X2 = Pontos(1).X
            Y2 = Pontos(1).Y

            ' The link colour is built the same way as the node fill colour, but with different
            ' framing fragments (37236 and 5740).
            CorLinha = CStr(GetResourceByIndex(37236)) & CStr(Olink.DrawColor.R) & CStr(GetResourceByIndex(7648)) & CStr(Olink.DrawColor.G) & CStr(GetResourceByIndex(7648)) & CStr(Olink.DrawColor.B) & CStr(GetResourceByIndex(5740))

            ' Color equality also compares the named-colour state. A colour built with
            ' FromArgb(255, 0, 0) therefore does not match Color.Red and falls to the Else branch.
            ' The red and default branches share fragment 49124 but differ in their closing
            ' fragment.
            If Olink.DrawColor = Color.Red Then
                ' Convert.ToString with objCultureInfo formats the boxed Single using the export
                ' culture, like the ToString(objCultureInfo) calls for nodes.
                Texto = CStr(GetResourceByIndex(38888)) & CorLinha & CStr(GetResourceByIndex(49124)) & Convert.ToString(X1, objCultureInfo) & CStr(GetResourceByIndex(23950)) & Convert.ToString(Y1, objCultureInfo) & CStr(GetResourceByIndex(24320)) & Convert.ToString(X2, objCultureInfo) & CStr(GetResourceByIndex(24336)) & Convert.ToString(Y2, objCultureInfo) & CStr(GetResourceByIndex(49178))
            ElseIf Olink.DrawColor = Color.Blue Then
                Texto = CStr(GetResourceByIndex(38888)) & CorLinha & CStr(GetResourceByIndex(49256)) & Convert.ToString(X1, objCultureInfo) & CStr(GetResourceByIndex(23950)) & Convert.ToString(Y1, objCultureInfo) & CStr(GetResourceByIndex(24320)) & Convert.ToString(X2, objCultureInfo) & CStr(GetResourceByIndex(24336)) & Convert.ToString(Y2, objCultureInfo) & CStr(GetResourceByIndex(49310))
            Else
                Texto = CStr(GetResourceByIndex(38888)) & CorLinha & CStr(GetResourceByIndex(49124)) & Convert.ToString(X1, objCultureInfo) & CStr(GetResourceByIndex(23950)) & Convert.ToString(Y1, objCultureInfo) & CStr(GetResourceByIndex(24320)) & Convert.ToString(X2, objCultureInfo) & CStr(GetResourceByIndex(24336)) & Convert.ToString(Y2, objCultureInfo) & CStr(GetResourceByIndex(49390))
            End If
            xml = xml & CStr(GetResourceByIndex(2424)) & Texto

            ' The label sits at the midpoint of the first segment. For example, (0, 0) to (100,
            ' 50) gives 50 and 25.
            MeioX = CDbl((X1 + X2) / 2)
            MeioY = CDbl((Y1 + Y2) / 2)

            ' The link label reuses CorLinha, so its text takes the same colour as the line.
            Texto = CStr(GetResourceByIndex(36942)) & MeioX.ToString(objCultureInfo) & CStr(GetResourceByIndex(23200)) & MeioY.ToString(objCultureInfo) & CStr(GetResourceByIndex(49470)) & CorLinha & CStr(GetResourceByIndex(49542)) & System.Security.SecurityElement.Escape(Olink.Text) & CStr(GetResourceByIndex(37174))
            xml = xml & CStr(GetResourceByIndex(2424)) & Texto
            Texto = CStr(GetResourceByIndex(37192))
            xml = xml & CStr(GetResourceByIndex(2424)) & Texto
        Next

        ' The closing fragment is added once, after all items, without the 2424 separator.
        xml = xml & CStr(GetResourceByIndex(39030))

        ' File.CreateText overwrites any existing file and writes UTF-8. WriteLine adds a trailing
        ' line break after the document, and Using disposes the writer even if the write throws.
        Using sw As StreamWriter = File.CreateText(NomeFicheiro)
            sw.WriteLine(xml)
            sw.Close()
        End Using
    End Sub
End Class
End Namespace
