' Exports the AddFlow1 diagram as an SVG document written to a file path. The markup is built as
' one string in painting order: the XML header, an svg root sized to the diagram's content, three
' arrowhead markers in defs, then a group for each node, each caption and each link. Links refer
' to the markers by id, so the defs block has to be written before any link. Every coordinate is
' taken as-is from the diagram items, with no scaling.
Imports Lassalle.Flow
Imports System.IO

Namespace PMT
    Partial Public Class flabgl
        Inherits System.Windows.Forms.Form


        ''' <summary>
        ''' Builds the SVG text for the whole diagram and writes it to strDir, which is used as the
        ''' full file path. Nodes are written before captions, and captions before links. Because
        ''' SVG paints later elements on top, link lines are drawn over node circles.
        ''' </summary>
        Private Sub ExportToFile(strDir As String)
            Dim escala As Integer = 100
            Dim output As Integer = 16 * escala
            ' Numbers are formatted with en-US so decimals always use a point. A comma decimal
            ' separator would produce invalid SVG attribute values.
            Dim cultInfo As New System.Globalization.CultureInfo("en-US")

            Dim strEncabezado As String
            strEncabezado = "<?xml version=""1.0"" encoding=""utf-8""?>"
            Dim ancho As Integer
            Dim alto As Integer
            ' CInt rounds to the nearest integer, with halves going to even. A content width of
            ' 640.5 therefore gives 640.
            ancho = CInt(AddFlow1.ContentSizeF.Width)
            alto = CInt(AddFlow1.ContentSizeF.Height)
            Dim StrDimensiones As String
            ' The viewBox matches the width and height, so one SVG unit equals one diagram unit.
            ' This lets the item coordinates below be used without conversion.
            StrDimensiones = "<svg xmlns=""http://www.w3.org/2000/svg"" xmlns:xlink=""http://www.w3.org/1999/xlink"" width=""" & ancho.ToString & """ height=""" & alto.ToString & """ viewBox=""0 0 " & ancho.ToString & " " & alto.ToString & """>"

            Dim StrImagen As String
            Dim strLinea As String
            StrImagen = strEncabezado
            StrImagen = StrImagen & vbCrLf & StrDimensiones

            ' Defines three arrowheads that differ only in fill colour. Each link chooses one by
            ' id (ArrowRed, ArrowBlue or ArrowBlack) through marker-end.
            strLinea = "<defs>"
            StrImagen = StrImagen & vbCrLf & strLinea
            ' With refX 9 and refY 5, the triangle's tip (10,5) sits just past the line's end
            ' point. orient auto turns the arrow to follow the line's direction. The 6x6 marker
            ' size is scaled by the stroke width of 2.
            strLinea = "<marker id=""ArrowRed"" viewBox=""0 0 10 10"" refX=""9"" refY=""5"""
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "markerWidth=""6"" markerHeight=""6"""
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "orient=""auto"">"
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "<path d=""M 0 0 L 10 5 L 0 10 z"""
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "fill=""rgb(255,0,0)"""
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "stroke=""none"""
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "/>"
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "</marker>"
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "<marker id=""ArrowBlue"" viewBox=""0 0 10 10"" refX=""9"" refY=""5"""
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "markerWidth=""6"" markerHeight=""6"""
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "orient=""auto"">"
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "<path d=""M 0 0 L 10 5 L 0 10 z"""
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "fill=""rgb(0,0,255)"""
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "stroke=""none"""
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "/>"
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "</marker>"
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "<marker id=""ArrowBlack"" viewBox=""0 0 10 10"" refX=""9"" refY=""5"""
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "markerWidth=""6"" markerHeight=""6"""
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "orient=""auto"">"
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "<path d=""M 0 0 L 10 5 L 0 10 z"""
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "fill=""rgb(0,0,0)"""
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "stroke=""none"""
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "/>"
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "</marker>"
            StrImagen = StrImagen & vbCrLf & strLinea
            strLinea = "</defs>"
            StrImagen = StrImagen & vbCrLf & strLinea

            ' Each list keeps the order the items have in AddFlow1.Items. The loop index becomes
            ' the group id, giving Node0, Caption0, Link0 and so on, numbered separately for each
            ' type.
            Dim ListNodes As List(Of Node) = AddFlow1.Items.OfType(Of Node).ToList
            Dim ListLinks As List(Of Link) = AddFlow1.Items.OfType(Of Link).ToList
            Dim ListCaptions As List(Of Caption) = AddFlow1.Items.OfType(Of Caption).ToList
            Dim num As Integer
            Dim item As Node
            Dim strColor As String
            Dim dblCentroX As Double
            Dim dblCentroY As Double

            For num = 0 To ListNodes.Count - 1
                item = ListNodes(num)
                strLinea = "<g id=""Node" & num.ToString & """>"
                StrImagen = StrImagen & vbCrLf & strLinea
                ' The circle's size comes from NodeSize, not from the node's Bounds. Its centre is
                ' NodeSize/2 from the bounds' top-left corner. With Bounds.X = 100 and NodeSize =
                ' 40, cx is 120 and r is 20.
                strLinea = "<circle cx=""" & (item.Bounds.X + NodeSize / 2).ToString(cultInfo) & """ cy=""" & (item.Bounds.Y + NodeSize / 2).ToString(cultInfo) & """ r=""" & (NodeSize / 2).ToString(cultInfo) & """"
                strColor = "rgb(" & item.FillColor.R.ToString & "," & item.FillColor.G.ToString & "," & item.FillColor.B.ToString & ")"
                strLinea = strLinea & " fill=""" & strColor & """ />"
                StrImagen = StrImagen & vbCrLf & strLinea
                ' The label is centred on the node's bounds. The +4 on y moves the text baseline
                ' down so the glyphs appear roughly vertically centred. With Bounds Y = 50 and
                ' Height = 40, y = (100 + 40) / 2 + 4 = 74.
                dblCentroX = (2 * item.Bounds.X + item.Bounds.Width) / 2
                dblCentroY = (2 * item.Bounds.Y + item.Bounds.Height) / 2 + 4
                strLinea = "<text x=""" & dblCentroX.ToString(cultInfo) & """ y=""" & dblCentroY.ToString(cultInfo) & """ text-anchor=""middle"">" & System.Security.SecurityElement.Escape(item.Text) & "</text>"
                StrImagen = StrImagen & vbCrLf & strLinea
                strLinea = "</g>"
                StrImagen = StrImagen & vbCrLf & strLinea
            Next

            Dim itemCaption As Caption
            Dim dblCaptionX As Double
            Dim dblCaptionY As Double

            ' Captions are written as text only, centred on their bounds with the same +4 baseline
            ' shift that node labels use.
            For num = 0 To ListCaptions.Count - 1
                itemCaption = ListCaptions(num)
                strLinea = "<g id=""Caption" & num.ToString & """>"
                StrImagen = StrImagen & vbCrLf & strLinea
                dblCaptionX = (2 * itemCaption.Bounds.X + itemCaption.Bounds.Width) / 2
                dblCaptionY = (2 * itemCaption.Bounds.Y + itemCaption.Bounds.Height) / 2 + 4
                strLinea = "<text x=""" & dblCaptionX.ToString(cultInfo) & """ y=""" & dblCaptionY.ToString(cultInfo) & """ text-anchor=""middle"">" & System.Security.SecurityElement.Escape(itemCaption.Text) & "</text>"
                StrImagen = StrImagen & vbCrLf & strLinea
                strLinea = "</g>"
                StrImagen = StrImagen & vbCrLf & strLinea
            Next

            Dim itemLink As Link
            Dim pt As PointF
            Dim penColor As String
            Dim dblMedioX As Double
            Dim dblMedioY As Double
            Dim strX1 As Object = Nothing
            Dim strY1 As Object = Nothing
            Dim strX2 As Object = Nothing
            Dim strY2 As Object = Nothing

            For num = 0 To ListLinks.Count - 1
                itemLink = ListLinks(num)
                strLinea = "<g id=""Link" & num.ToString & """>"
                StrImagen = StrImagen & vbCrLf & strLinea
                ' Only the first two points of a link are read, so each link needs at least two
                ' points. Any bends beyond Points(1) are not drawn. The values are stored in
                ' Object variables and converted back with CSng when formatted.
                With itemLink.Points
                    pt = .Item(0)
                    strX1 = pt.X
                    pt = .Item(0)
                    strY1 = pt.Y
                    pt = .Item(1)
                    strX2 = pt.X
                    pt = .Item(1)
                    strY2 = pt.Y
                End With

                ' The stroke uses the link's actual RGB values and ignores alpha. Only the
                ' arrowhead colour is limited to the three markers.
                penColor = " stroke=""rgb(" & itemLink.DrawColor.R.ToString & "," & itemLink.DrawColor.G.ToString & "," & itemLink.DrawColor.B.ToString & ")"""

                ' Color equality compares the named-colour state as well as the ARGB value. This
                ' branch is taken only for a DrawColor that was set from the known colour
                ' Color.Red. Any colour other than that red or blue gets its own stroke but a
                ' black arrowhead.
                If itemLink.DrawColor = Color.Red Then
                    strLinea = "<line" & penColor & " x1=""" & CSng(strX1).ToString(cultInfo) & """ y1=""" & CSng(strY1).ToString(cultInfo) & """ x2=""" & CSng(strX2).ToString(cultInfo) & """ y2=""" & CSng(strY2).ToString(cultInfo) & """ stroke-width=""2"" marker-end=""url(#ArrowRed)"" />"
                ElseIf itemLink.DrawColor = Color.Blue Then
                    ' Blue links are dashed: 6 units drawn, then 3 units of gap.
                    strLinea = "<line" & penColor & " stroke-dasharray=""6,3"" x1=""" & CSng(strX1).ToString(cultInfo) & """ y1=""" & CSng(strY1).ToString(cultInfo) & """ x2=""" & CSng(strX2).ToString(cultInfo) & """ y2=""" & CSng(strY2).ToString(cultInfo) & """ stroke-width=""2"" marker-end=""url(#ArrowBlue)"" />"
                Else
                    strLinea = "<line" & penColor & " x1=""" & CSng(strX1).ToString(cultInfo) & """ y1=""" & CSng(strY1).ToString(cultInfo) & """ x2=""" & CSng(strX2).ToString(cultInfo) & """ y2=""" & CSng(strY2).ToString(cultInfo) & """ stroke-width=""2"" marker-end=""url(#ArrowBlack)"" />"
                End If
                StrImagen = StrImagen & vbCrLf & strLinea

                ' The link label is placed at the midpoint of the first segment. A link from
                ' (10,20) to (30,60) puts its text at (20,40).
                dblMedioX = CDbl((strX1 + strX2) / 2)
                dblMedioY = CDbl((strY1 + strY2) / 2)
                strLinea = "<text x=""" & dblMedioX.ToString(cultInfo) & """ y=""" & dblMedioY.ToString(cultInfo) & """ text-anchor=""middle"">" & System.Security.SecurityElement.Escape(itemLink.Text) & "</text>"
                StrImagen = StrImagen & vbCrLf & strLinea
                strLinea = "</g>"
                StrImagen = StrImagen & vbCrLf & strLinea
            Next

            ' The closing tag must be the last thing added, after every group.
            StrImagen = StrImagen & vbCrLf & "</svg>"

            ' File.CreateText creates the file or overwrites an existing one and writes UTF-8,
            ' which matches the encoding named in the header.
            Using sw As StreamWriter = File.CreateText(strDir)
                sw.WriteLine(StrImagen)
                sw.Close()
            End Using
        End Sub
    End Class
End Namespace
