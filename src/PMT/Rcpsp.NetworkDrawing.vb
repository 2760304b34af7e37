' Draws the project network as a diagram on the AddFlow control, one composite box per activity
' and one arrow per successor relation. bild3 first finds the bounding box of the stored node
' positions and derives scale factors from it. It then builds each activity box from child nodes
' and tags the box with its activity number in the "Nr" property. A second pass looks up boxes by
' that tag to add the links, so the node pass must finish before any link is created. Flag and the
' Protokoll lists choose the text and colour of each box's lower field.
Imports Lassalle.Flow

Namespace PMT
    Partial Public Class rcpsp
        Inherits System.Windows.Forms.Form

        Public Sub bild3(ByVal Flag As Integer)
            Const Gitterstil As Lassalle.Flow.GridStyle = CType(2, Lassalle.Flow.GridStyle)
            Const Knotenform As Lassalle.Flow.ShapeStyle = CType(31, Lassalle.Flow.ShapeStyle)
            Const Kantenform As Lassalle.Flow.LineStyle = CType(2, Lassalle.Flow.LineStyle)
            Const Anhaengen As Lassalle.Flow.AttachmentStyle = CType(1, Lassalle.Flow.AttachmentStyle)
            Const Textgroesse As Lassalle.Flow.AutoSize = CType(3, Lassalle.Flow.AutoSize)
            Const Texthintergrund As Lassalle.Flow.BackMode = CType(1, Lassalle.Flow.BackMode)

            ' Ksp is the highest activity number, and the loops run over activities 1 to Ksp.
            Dim Ksp, Kz As Integer
            Dim Knoten, knot2, knz As Node
            Dim X, Y, d_b, hx, d_h, mi_X, ma_X, mi_Y, ma_Y, wx, d_Y, soff As Single
            Dim Maxx, d_Y1 As Double
            Dim K1, K2, Ks, Nspc, Nspg As Integer
            Dim neukn As Node
            Dim Text As String
            Dim Kantenliste As Node
            Dim ActFlow As Lassalle.Flow.AddFlow
            Dim translink As Link
            Dim ms_X, ms_Y, fs_X, fs_Y As Single

            AddFlow.Items.Clear()
            AddFlow.Refresh()
            '
            'Nummer des Endvorgangs
            Ksp = Module1.AnzKnoten
            '
            'Knotengrößen
            d_b = 40
            d_h = 16
            ' The main box is twice the height of a field, so the duration field at Y and the text
            ' field at Y + d_h stack exactly inside it.
            hx = 2 * d_h
            soff = 10
            '
            'Projektmaße herausfinden
            ma_X = -1
            ' The starting values -1 and 99999 are replaced by the first position, provided
            ' coordinates fall inside that range.
            mi_X = 99999
            ma_Y = -1
            mi_Y = 99999
            For K1 = 1 To Ksp
                If Module1.Knotenposition(K1, 1) < mi_X Then
                    mi_X = Module1.Knotenposition(K1, 1)
                End If
                If Module1.Knotenposition(K1, 1) > ma_X Then
                    ma_X = Module1.Knotenposition(K1, 1)
                End If
                If Module1.Knotenposition(K1, 2) < mi_Y Then
                    mi_Y = Module1.Knotenposition(K1, 2)
                End If
                If Module1.Knotenposition(K1, 2) > ma_Y Then
                    ma_Y = Module1.Knotenposition(K1, 2)
                End If
            Next K1
            Maxx = Module1.RandX
            d_Y1 = Module1.RandY
            '
            'Skalierung
            '
            If ma_X - mi_X > 0 Then
                ' The usable width is the control width minus eight offsets and the RandX margin,
                ' spread over the X range. For example, with a width of 800, soff = 10 and RandX =
                ' 50, the usable width is 670. Over positions from 0 to 335 this gives wx = 2.
                wx = CSng((AddFlow.Width - 8 * soff - Maxx) / (ma_X - mi_X))
            Else
                ' If every node has the same X, or there are no nodes, the range is not positive
                ' and the factor falls back to 1, which avoids a division by zero.
                wx = 1
            End If
            If ma_Y - mi_Y > 0 Then
                d_Y = CSng((AddFlow.Height - 8 * soff - d_Y1) / (ma_Y - mi_Y))
            Else
                d_Y = 1
            End If
            ' When afSkalierung is off, raw coordinates are used whenever they already fit inside
            ' the control. The extent of the control is compared with the maximum position.
            If Not Module1.afSkalierung Then
                If AddFlow.Width > ma_X Then
                    wx = 1
                End If
                If AddFlow.Height > ma_Y Then
                    d_Y = 1
                End If
            End If

            AddFlow.Nodes.Clear()
            With AddFlow
                .Grid.Style = Gitterstil
                .BackColor = Color.WhiteSmoke
                .DefNodeProp.Shape.Style = Knotenform
                .AutoScroll = True
                .DefLinkProp.Line.Style = Kantenform
            End With

            For K1 = 1 To Ksp
                'X-Y-Abbildung
                X = (Module1.Knotenposition(K1, 1) - mi_X) * wx + 2 * soff
                Y = (Module1.Knotenposition(K1, 2) - mi_Y) * d_Y + 2 * soff
                Knoten = AddFlow.Nodes.Add(X, Y, d_b, hx, "")
                ' The label node sits one pixel above the field height over the main box. It stays
                ' hidden unless KnotenFarbe marks the activity.
                knz = AddFlow.Nodes.Add(X, Y - d_h - 1, d_b, d_h, "")
                '
                'Dauer
                neukn = New Node(X, Y, d_b, d_h, CStr(DirectCast(Module1.d, Single())(K1)))
                neukn.Shape.Style = Knotenform
                neukn.FillColor = Farbcode(1)
                neukn.AttachmentStyle = Anhaengen
                neukn.Selectable = False
                '
                'Ressourcen
                Text = ""
                ' The indices of all resources with kjr > 0 are joined with line feeds. For
                ' example, resources 1 and 3 give "1", a line feed, then "3".
                For Ks = 1 To NumRes
                    If kjr(K1, Ks) > 0 Then
                        If Text = "" Then
                            Text = Ks.ToString
                        Else
                            Text = Text & vbLf & Ks.ToString
                        End If
                    End If
                Next Ks
                Kantenliste = New Node(X, Y + d_h, d_b, d_h, Text)
                Kantenliste.Shape.Style = Knotenform
                Kantenliste.FillColor = Color.White
                Kantenliste.AttachmentStyle = Anhaengen
                Kantenliste.Selectable = False
                AddFlow.Nodes.Add(neukn)
                AddFlow.Nodes.Add(Kantenliste)
                ' Parenting the fields to the main box keeps them attached to it when it is moved.
                neukn.Parent = Knoten
                Kantenliste.Parent = Knoten

                ' Flag 0 keeps the resource list, 1 shows ES and 9 shows S. Any other value leaves
                ' the text set by the constructor. ES, S, ListG and ListC are indexed from zero,
                ' which is why K1 - 1 is used.
                Select Case Flag
                    Case 0
                        Kantenliste.Text = Text
                    Case 1
                        Kantenliste.Text = "Anzahl Periode(n): " & ES(K1 - 1).ToString
                    Case 9
                        Kantenliste.Text = "Anzahl FM(n): " & S(K1 - 1).ToString
                End Select

                ' In protocol mode, ListG overrides the lower field with dark red and the ES text
                ' whatever Flag is. ListC is checked after it, so an activity found in both lists
                ' ends up dark blue with the S text.
                If Protokoll Then
                    Try
                        With Kantenliste
                            .Font = New Font(.Font.Name, 8, CType(IIf(.Font.Bold, FontStyle.Bold, FontStyle.Regular), FontStyle), .Font.Unit)
                        End With
                        If Not ListG Is Nothing AndAlso ListG.Count > 0 Then
                            For Nspc = 0 To ListG.Count - 1
                                If ListG(Nspc) = K1 - 1 Then
                                    Kantenliste.FillColor = Color.DarkRed
                                    Kantenliste.TextColor = Color.White
                                    Kantenliste.Text = "Anzahl Periode(n): " & ES(K1 - 1).ToString
                                End If
                            Next Nspc
                        End If
                    Catch ex As Exception
                    End Try
                    'Ressourcenvergabe nach Perioden
                    Try
                        If Not ListC Is Nothing Then
                            If ListC.Count > 0 Then
                                For Nspg = 0 To ListC.Count - 1
                                    If ListC(Nspg) = K1 - 1 Then
                                        Kantenliste.FillColor = Color.DarkBlue
                                        Kantenliste.TextColor = Color.White
                                        Kantenliste.Text = "Anzahl FM(n): " & S(K1 - 1).ToString
                                    End If
                                Next Nspg
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If

                'Knoteneigenschaften
                Knoten.OutLinkable = False
                Knoten.InLinkable = False
                Knoten.Selectable = True
                ' The "Nr" property is the only link between a diagram node and its activity. The
                ' link pass reads it back with CInt.
                Knoten.Properties("Nr").Value = Format(K1, "0")
                '
                'Beschriftung über dem Knoten
                With knz
                    .Shape.Style = Knotenform
                    .DrawColor = Color.Transparent
                    .TextColor = Color.Black
                    .Font = New Font(.Font.Name, 8, .Font.Style, .Font.Unit)
                    .Hidden = True
                    .Transparent = False
                    .Selectable = False
                    .AutoSize = Textgroesse
                    .AttachmentStyle = Anhaengen
                    .Text = DirectCast(Module1.KnotBez, Object())(K1)
                    .Parent = Knoten
                End With
                With knz
                    ' Marked activities get a visible label in the colour for marks 1 to 3, a
                    ' suffix such as " [2]", and a shift of 2 pixels upward. Any other value
                    ' leaves the label hidden.
                    Select Case KnotenFarbe(K1)
                        Case 1
                            .FillColor = Color.DarkGreen
                            .Hidden = False
                            .Text = .Text & " [1]"
                            .Location = New PointF(.Location.X, .Location.Y - 2)
                        Case 2
                            .FillColor = Color.DarkBlue
                            .Hidden = False
                            .Text = .Text & " [2]"
                            .Location = New PointF(.Location.X, .Location.Y - 2)
                        Case 3
                            .FillColor = Color.DarkOrange
                            .Hidden = False
                            .Text = .Text & " [3]"
                            .Location = New PointF(.Location.X, .Location.Y - 2)
                    End Select
                End With
            Next K1

            'Aktuelle Flussgrafik
            ActFlow = AddFlow
            For Each Knoten In ActFlow.Nodes
                ' This pass walks every node of the control and connects it to each of its numn
                ' successors, taken from the nachf table.
                K1 = CInt(Knoten.Properties("Nr").Value)
                If DirectCast(Module1.numn, Integer())(K1) > 0 Then
                    For K2 = 1 To DirectCast(Module1.numn, Integer())(K1)
                        '
                        'Nachfolger suchen
                        For Each knot2 In ActFlow.Nodes
                            ' The matching box is found by comparing its "Nr" tag with the
                            ' successor number. Its index is then used to fetch it from the
                            ' collection.
                            If knot2.Properties("Nr").Value = Module1.nachf(K1, K2) Then
                                Kz = knot2.Index
                                Exit For
                            End If
                        Next knot2
                        knot2 = ActFlow.Nodes(Kz)
                        translink = Knoten.OutLinks.Add(knot2)
                        With translink
                            ' A nonzero Dirbed value for the pair is shown on the link with one
                            ' decimal place. For example, 2.5 gives "t===(2.5)=>". The font is
                            ' scaled by AddflowFontFactor.
                            If Module1.Dirbed(K1, Module1.nachf(K1, K2)) <> 0 Then    'Verbindungsbedingung einfügen
                                .Text = "t===(" & Format(Module1.Dirbed(K1, Module1.nachf(K1, K2)), "0.0") & ")=>"
                                .Font = New Font(.Font.Name, 8 * AddflowFontFactor, .Font.Style, .Font.Unit)
                            Else
                                .Text = Nothing
                            End If
                            ' This checks whether the successor already has a link back to this
                            ' activity. If so, a bend point is added to that reverse link so the
                            ' two arrows do not overlap. For example, on the same row with
                            ' endpoints (100,50) and (300,50), the bend point is the midpoint
                            ' moved 20 down, giving (200,70).
                            If Not (knot2.OutLinks Is Nothing) Then
                                For Each translink In knot2.OutLinks
                                    If CInt(translink.Dst.Properties("Nr").Value) = K1 Then
                                        If Knoten.Location.Y = knot2.Location.Y Then
                                            ms_X = (translink.Points(0).X + translink.Points(1).X) / 2
                                            ms_Y = (translink.Points(1).Y + translink.Points(0).Y) / 2 + 20
                                            translink.Points.Add(New Point(CInt(ms_X), CInt(ms_Y)))
                                        Else
                                            fs_X = (translink.Points(0).X + translink.Points(1).X) / 2 + 20
                                            fs_Y = (translink.Points(1).Y + translink.Points(0).Y) / 2 + 20
                                            translink.Points.Add(New Point(CInt(fs_X), CInt(fs_Y)))
                                        End If
                                    End If
                                Next translink
                            End If
                            ' The loop above reassigns translink, but the With block still refers
                            ' to the link added for this successor. This is because With evaluates
                            ' its object only once.
                            .HasArrow = True
                            .BackMode = Texthintergrund
                        End With
                    Next K2
                End If
            Next Knoten
            ActFlow = Nothing
            ' The control is refreshed once, after all nodes and links exist, so the whole diagram
            ' is redrawn in one pass.
            AddFlow.Refresh()
        End Sub

    End Class
End Namespace
