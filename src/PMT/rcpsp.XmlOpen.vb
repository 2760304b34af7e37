' Reads a project network from an XML file into the form's shared arrays and then rebuilds the
' displays from them. The network holds activities, durations, resource demands and capacities,
' node positions and precedence links. The name of the root's second child selects one of three
' node layouts: Std, ZElement, or a third one that is read by element name. After the raw data is
' loaded, successor and predecessor lists are derived from the links. The grids are then resized
' and the drawing area is repainted.
Imports System.Xml
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class rcpsp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' AllesNeu runs before the file is even loaded, so an invalid file still leaves the previous
    ''' model cleared, with StartButton enabled.
    ''' </summary>
    Public Sub OpenXMLFile(ByVal Pfaddateiname As String)

        Dim doc As XmlDocument, node As XmlNode
        Dim Knot As Integer
        Dim StdName, ZName, LinkName, GridName, Erstellerelement As String
        Dim i As Integer, j As Integer
        Dim VorgID As Integer
        Dim Kapazität As Single

        doc = New XmlDocument
        node = Nothing
        ZName = Local.strZElement
        StdName = Local.strStd
        LinkName = Local.strAONNDelim
        GridName = Local.strGrid
        StartButton.Enabled = True
        OptionButton.Visible = False
        AllesNeu()
        doc.Load(Pfaddateiname)
        ' The root element is checked whether or not an XML declaration comes before it.
        If doc.DocumentElement.Name <> Local.strVorgGraph Then
            MsgBox("Kein gültiges Format bei RCPSP-Modell gefunden.", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        ' Only the child at index 1 is inspected, so the root needs at least two children and the
        ' first one is ignored.
        If doc.DocumentElement.ChildNodes.Count <= 1 OrElse Not (doc.DocumentElement.ChildNodes(1).Name = StdName Or doc.DocumentElement.ChildNodes(1).Name = ZName Or doc.DocumentElement.ChildNodes(1).Name = LinkName Or doc.DocumentElement.ChildNodes(1).Name = GridName) Then
            MsgBox("Kein gültiges Format bei RCPSP-Modell gefunden.", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If
        Erstellerelement = doc.DocumentElement.ChildNodes(1).Name

        If doc.DocumentElement.ChildNodes(1).Name = StdName Or doc.DocumentElement.ChildNodes(1).Name = ZName Then
            IsAnfangsfolge = False
            OneNewNode.Enabled = True
        Else
            OneNewNode.Enabled = False
        End If

        ' This flag element is optional. If it is missing or is not Boolean text, the exception is
        ' swallowed and the defaults set just above stay in effect.
        Try
            node = doc.DocumentElement.SelectSingleNode(Local.strVorg & Erstellerelement & Local.strVorgRef)
            If node IsNot Nothing Then
                IsAnfangsfolge = CBool(node.InnerText)
                OneNewNode.Enabled = Not IsAnfangsfolge
            End If
        Catch ex As Exception
        End Try

        node = doc.DocumentElement.SelectSingleNode(Local.strVorg & Erstellerelement & Local.strMeta)
        ' The activity count is checked before it is stored, and counts above 30 abort the load.
        If CInt(node.InnerText) > 30 Then
            MsgBox("Fehler im Netplanformat vorhanden.", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If
        AnzKnoten = CInt(node.InnerText)
        NumVor = AnzKnoten
        VorgangAnzahlText.Text = Format(NumVor, "")

        ' Each capacity entry holds the resource index in child 0 and the capacity in child 1. A
        ' failure stops reading the remaining entries but keeps those already read.
        Try
            node = doc.DocumentElement.SelectSingleNode(Local.strVorg & Erstellerelement & Local.strRess)
            NumRes = CInt(node.InnerText)
            For Each node In doc.DocumentElement.SelectSingleNode(Local.strVorg & Erstellerelement & Local.strKapa)
                Knot = CInt(node.ChildNodes(0).InnerText)
                ResKap(Knot) = CInt(Trim(node.ChildNodes(1).InnerText))
            Next
        Catch
        End Try
        ' Clearing demands here keeps values from an earlier model from mixing with those in this
        ' file.
        Array.Clear(kjr, 0, kjr.Length)

        For Each node In doc.DocumentElement.SelectSingleNode(Local.strVorg & Erstellerelement & Local.strKnot)
            ' A malformed node is skipped from the failing field onward, and later nodes are still
            ' read.
            Try
                Select Case Erstellerelement
                    Case Local.strStd
                        ' Std children are positional: id, name, duration, resource number,
                        ' demand, x, y. Only one resource is possible per activity. Going through
                        ' CSng accepts decimal text, so a demand of "2.6" becomes 3.
                        Knot = CInt(node.ChildNodes(0).InnerText)
                        KnotBez(Knot) = Trim(node.ChildNodes(1).InnerText)
                        d(Knot) = CSng(node.ChildNodes(2).InnerText)

                        ResNr(Knot) = CInt(CSng(node.ChildNodes(3).InnerText))
                        ResBed(Knot) = CInt(CSng(node.ChildNodes(4).InnerText))
                        kjr(Knot, ResNr(Knot)) = ResBed(Knot)

                        Knotenposition(Knot, 1) = CInt(node.ChildNodes(5).InnerText)
                        Knotenposition(Knot, 2) = CInt(node.ChildNodes(6).InnerText)

                    ' ZElement nodes carry no resource data; their demands are filled in after the
                    ' links are read.
                    Case Local.strZElement
                        Knot = CInt(node.ChildNodes(0).InnerText)
                        KnotBez(Knot) = Trim(node.ChildNodes(1).InnerText)
                        d(Knot) = CSng(node.ChildNodes(2).InnerText)

                        Knotenposition(Knot, 1) = CInt(node.ChildNodes(3).InnerText)
                        Knotenposition(Knot, 2) = CInt(node.ChildNodes(4).InnerText)
                    ' This layout lists any number of resource demands per node, and it finds
                    ' positions by element name rather than by child index.
                    Case Else
                        Knot = CInt(node.ChildNodes(0).InnerText)
                        KnotBez(Knot) = Trim(node.ChildNodes(1).InnerText)
                        d(Knot) = CSng(node.ChildNodes(2).InnerText)
                        For Each Vorgangsnode As XmlNode In node.SelectSingleNode(Local.strKapa)
                            VorgID = CInt(Vorgangsnode.ChildNodes(0).InnerText)
                            Kapazität = CSng(Vorgangsnode.ChildNodes(1).InnerText)
                            kjr(Knot, VorgID) = CInt(Kapazität)
                            'ressourcekapazität(knoten|ressource)
                        Next

                        Dim x1 As XmlNode = node.SelectSingleNode(Local.strPositionX)
                        Dim y1 As XmlNode = node.SelectSingleNode(Local.strPositionY)

                        Knotenposition(Knot, 1) = CInt(x1.InnerText)
                        Knotenposition(Knot, 2) = CInt(y1.InnerText)
                End Select
            Catch
            End Try
        Next
        ' Links are numbered from 1. Child 1 is the source node and child 2 is the target; child 0
        ' is not read.
        Anzlinien = 0

        For Each node In doc.DocumentElement.SelectSingleNode(Local.strVorg & Erstellerelement & Local.strVorgLink)
            Anzlinien = Anzlinien + 1
            Linie(Anzlinien, 1) = CInt(node.ChildNodes(1).InnerText)
            Linie(Anzlinien, 2) = CInt(node.ChildNodes(2).InnerText)
            ' The value in child 3 is optional; if it is missing or not numeric, the entry keeps
            ' its earlier value.
            Try
                Dirbed(Linie(Anzlinien, 1), Linie(Anzlinien, 2)) = CLng(node.ChildNodes(3).InnerText)
            Catch
            End Try
        Next

        ' ZElement models get a single resource with capacity 10, and every activity demands one
        ' unit of it.
        If Erstellerelement = Local.strZElement Then
            NumRes = 1
            ResKap(1) = 10
            For Knot = 1 To NumVor
                ResNr(Knot) = 1
                ResBed(Knot) = 1
                kjr(Knot, 1) = 1
            Next
        End If

        ' Each node scans all links in file order. For example, links (1,2) and (1,3) give
        ' numn(1)=2, nachf(1,1)=2 and nachf(1,2)=3.
        For Knot = 1 To AnzKnoten
            numn(Knot) = 0
            j = 0
            For i = 1 To Anzlinien
                If Linie(i, 1) = Knot Then
                    numn(Knot) += 1
                    j += 1
                    nachf(Knot, j) = Linie(i, 2)
                End If
            Next
        Next

        ' This mirrors the successor pass, keyed on the link target, to fill the predecessor
        ' lists.
        For Knot = 1 To AnzKnoten
            numv(Knot) = 0
            j = 0
            For i = 1 To Anzlinien
                If Linie(i, 2) = Knot Then
                    numv(Knot) += 1
                    j += 1
                    vorg(Knot, j) = Linie(i, 1)
                End If
            Next
        Next

        ' The grids keep one header row plus one row per activity; the resource grid is cut back
        ' to its header row.
        FlexGridBedarf.Clear(ClearFlags.Content)
        FlexGridVorgaenge.Clear(ClearFlags.Content)
        FlexGridRessourcen.Rows.Count = 1
        VorgangAnzahlText.Text = Format(NumVor, "")
        FlexGridBedarf.Rows.Count = NumVor + 1
        FlexGridVorgaenge.Rows.Count = NumVor + 1
        Gridaufbau()
        StartButton.Text = "" & Local.strStart
        StartButton.Enabled = True
        ' Node colours and temporary values are reset before redrawing. Invalidate followed by
        ' Update forces the repaint to happen immediately.
        Array.Clear(KnotenFarbe, 0, KnotenFarbe.Length)
        ResetTmpWerte()
        bild3(0)
        Zeichenflaeche.Invalidate()
        Zeichenflaeche.Update()
        ' With automatic grid mode on, the option button is shown but stays disabled.
        If AutoGridCheck.Checked Then
            StatusLabel.Text = Local.strStart
            OptionButton.Visible = True
            OptionButton.Enabled = False
        End If
        RessourcenAnzahlText.Text = NumRes.ToString()

    End Sub

End Class
End Namespace
