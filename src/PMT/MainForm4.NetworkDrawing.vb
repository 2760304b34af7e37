' Builds the network diagram in the form's AddFlow control from UiDefaults: one node per index,
' placed by its scaled coordinates, then one link per child rank. The routine scans the coordinate
' ranges to derive x and y scale factors, resets and configures the control, draws and colours the
' nodes, and finally connects them. Each node stores its index in a property that the link pass
' reads back to find origins and targets. When IsLoaded is set, node colours and link labels come
' from _flags and _cellValues2. An exception in either drawing pass silently ends that pass.
Imports Lassalle.Flow
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class MainForm4
    Inherits Form

#Region "Variables"

#End Region

    ' ---------------------------- Netzbild generieren --------------------------------------------
    ' Hier wird NUR das Netzbild erstellt, also ohne vorhandene Bilder

    Public Sub NetzBild()

        Dim i, bp As Integer
        Dim PX, PY, oX, oy As Single
        Dim B As Node
        Dim N7 As Caption
        Dim KONTEN As List(Of Node)
        ' Running extremes of the node coordinates: MXMINLI and MXMAXRE hold the min and max of
        ' Sizes(i,1) (x), MXMINRE and MNMAXRB the min and max of Sizes(i,2) (y).
        Dim MNMAXRB, MXMINLI, MXMAXRE, MXMINRE As Single
        Dim BRETTLINK, LANGLINK As Single
        Dim a As Link
        Dim zielKnoten As Node
        Dim slotsAnzeigen As Boolean
        Dim spalteNr As Integer
        Dim mitteX, mitteY As Single

        ClearAddFlow(GetAddFlow(Me))

        ' LANGLINK is the node width (height is half of it) and the base for reserved space;
        ' BRETTLINK is the margin unit.
        LANGLINK = 50
        BRETTLINK = 10
        ' Maxima start at -1 and minima at 99999, so the first index always replaces both.
        MXMAXRE = -1
        MXMINLI = 99999
        MNMAXRB = -1
        MXMINRE = 99999

        ' Links Rechts BESTIMMEN

        For i = 1 To UiDefaults.MaxIndex
            If UiDefaults.Sizes(i, 1) < MXMINLI Then MXMINLI = UiDefaults.Sizes(i, 1)
            If UiDefaults.Sizes(i, 1) > MXMAXRE Then MXMAXRE = UiDefaults.Sizes(i, 1)
            If UiDefaults.Sizes(i, 2) < MXMINRE Then MXMINRE = UiDefaults.Sizes(i, 2)
            If UiDefaults.Sizes(i, 2) > MNMAXRB Then MNMAXRB = UiDefaults.Sizes(i, 2)
        Next

        If MXMAXRE - MXMINLI > 0 Then
            RefreshControl(GetAddFlow(Me))
            ' Spreads the x range over the control width, less one margin and 2.5 node widths so
            ' the rightmost node fits. Example: width 935 and x from 100 to 500 gives
            ' (935-10-125)/400 = 2.
            PX = (GetControlWidth(GetAddFlow(Me)) - BRETTLINK - 2.5 * LANGLINK) / (MXMAXRE - MXMINLI)
        Else
            ' A single column or an empty index range (MaxIndex < 1) gives a zero or negative
            ' span, so no scaling is applied.
            PX = 1
        End If

        If MNMAXRB - MXMINRE > 0 Then
            RefreshControl(GetAddFlow(Me))
            ' Same for y, but only 1.25 node widths are reserved because nodes are half as tall.
            PY = (GetControlHeight(GetAddFlow(Me)) - BRETTLINK - 1.25 * LANGLINK) / (MNMAXRB - MXMINRE)
        Else
            PY = 1
        End If

        ' DRUCK jetzt kein großes Zoomen mehr, sondern nur die vorgegebenen Flex.grenzen

        If Not UiDefaults.IsPrintMode Then
            ' On screen, coordinates are used unscaled whenever the control is already wider or
            ' taller than the largest coordinate; only printing keeps the fitted scale.
            If GetControlWidth(GetAddFlow(Me)) > MXMAXRE Then PX = 1
            If GetControlHeight(GetAddFlow(Me)) > MNMAXRB Then PY = 1
        End If

        ' BELEGUNG RÜCKSETZEN
        ClearAddFlow(GetAddFlow(Me))

        SetNodeShapeFamily(GetFlowNodeModel(GetAddFlow(Me)), CType(1, ShapeFamily))
        SetCanDrawNode(GetAddFlow(Me), False)
        SetCanDrawLink(GetAddFlow(Me), False)
        SetAutoScroll(GetAddFlow(Me), True)
        SetScrollbarsDisplayMode(GetAddFlow(Me), CType(1, ScrollbarsDisplayMode))
        SetCanMultiLink(GetAddFlow(Me), False)
        SetLinkLineStyle(GetFlowLinkModel(GetAddFlow(Me)), CType(2, LineStyle))

        SetGridStyle(GetAddFlow(Me), CType(2, GridStyle))
        SetControlBackColor(GetAddFlow(Me), SystemColors.Window)

        ' jetzt kann gezeichnet werden

        Try
            For i = 1 To UiDefaults.MaxIndex

                ' RAHMEN zeichnen
                oX = (UiDefaults.Sizes(i, 1) - MXMINLI) * PX + 2 * BRETTLINK

                oy = (UiDefaults.Sizes(i, 2) - MXMINRE) * PY + 2 * BRETTLINK

                ' Node origin is the offset from the minimum, scaled, plus two margins (20).
                ' Example: x=300, min 100, PX=2 gives 420.
                B = New Node(oX, oy, LANGLINK, LANGLINK / 2, UiDefaults.LabelTexts(i), GetAddFlow(Me))
                AddFlowNode(GetAddFlow(Me), B)

                ' The caption sits at 80% of the node's width and height, below and to the right
                ' of it, and starts as a formatted zero.
                N7 = New Caption(oX + LANGLINK * 0.8, oy + LANGLINK / 2 * 0.8, LANGLINK, LANGLINK / 2, Format(0, ResolveLocalizedText(2254)), B, GetAddFlow(Me))
                AddFlowCaption(GetAddFlow(Me), N7)

                SetItemXSizeable(B, False)
                SetItemYSizeable(B, False)
                ' The index is written into a node property because the link pass identifies nodes
                ' only by this value.
                SetPropertyValue(GetPropertyValue(GetItemProperties(B), ResolveLocalizedText(33074)), Format(i, ResolveLocalizedText(2254)))
                SetItemFont(B, New Font(CStr(GetFontName(GetItemFont(B))), _captionFontSize, GetFontStyle(GetItemFont(B)), GetFontUnit(GetItemFont(B))))

                ' Kind 0 nodes are green by default; after loading they turn OrangeRed unless
                ' their _flag is 1. Other kinds are always AliceBlue.
                If UiDefaults.Kinds(i) = 0 Then
                    SetItemFillColor(B, Color.LightGreen)
                    If IsLoaded Then
                        If _flags(i) = 1 Then
                            SetItemFillColor(B, Color.LightGreen)
                        Else
                            SetItemFillColor(B, Color.OrangeRed)
                        End If
                    End If
                Else
                    SetItemFillColor(B, Color.AliceBlue)
                End If

                SetCaptionShapeFamily(N7, CType(1, ShapeFamily))
                SetItemDrawColor(N7, Color.Transparent)
                SetItemTextColor(N7, Color.Blue)
                SetItemFont(N7, New Font(CStr(GetFontName(GetItemFont(N7))), _captionFontSize, GetFontStyle(GetItemFont(N7)), GetFontUnit(GetItemFont(N7))))
                SetItemThickness(N7, 0)
                SetIsSelectable(N7, False)

                ' In category mode the caption shows the node's category instead of the zero.
                If CStr(GetButtonText(GetActionButton(Me))) = SharedState.CategoryModeText Then
                    SetItemText(N7, Categories(i).ToString())
                End If
            Next

        Catch ex As Exception
        End Try

        ' Taken after all nodes are added, so its order follows the index order 1..MaxIndex; the
        ' target lookup below relies on that.
        KONTEN = CType(GetAddFlow(Me), Lassalle.Flow.AddFlow).Items.OfType(Of Node).ToList
        slotsAnzeigen = False

        ' verbindungen (links) zeichnen

        Try
            For Each B In KONTEN

                i = CInt(GetPropertyValue(GetPropertyValue(GetItemProperties(B), ResolveLocalizedText(33074))))

                If UiDefaults.ChildCounts(i) > 0 Then
                    For r = 1 To UiDefaults.ChildCounts(i)

                        ' Knoten suchen
                        For Each zielKnoten In KONTEN
                            ' Matches the property with a late-bound comparison against the
                            ' child's rank number.
                            If GetPropertyValue(GetPropertyValue(GetItemProperties(zielKnoten), ResolveLocalizedText(33074))) = UiDefaults.Ranks(i, r) Then
                                bp = UiDefaults.Ranks(i, r) - 1
                                Exit For
                            End If
                        Next

                        ' The target is taken by position (rank − 1), not from the search loop. If
                        ' no node matched, bp keeps its value from an earlier child.
                        zielKnoten = KONTEN(bp)
                        a = New Link(B, zielKnoten, "", GetAddFlow(Me))
                        AddFlowLink(GetAddFlow(Me), a)

                        ' The cell column is the target rank shifted by _rowCount, so ranks are
                        ' expected to lie beyond the first _rowCount indices.
                        spalteNr = UiDefaults.Ranks(i, r) - _rowCount

                        If IsLoaded Then
                            ' Only positive cell values make a visible, labelled red link drawn
                            ' beneath other items; zero or negative values give a thin grey link.
                            If _cellValues2(i, spalteNr) > 0 Then
                                SetItemText(a, Format(_cellValues2(i, spalteNr), ResolveLocalizedText(2254)))
                                SetItemFont(a, New Font(CStr(GetFontName(GetItemFont(a))), _captionFontSize, GetFontStyle(GetItemFont(a)), GetFontUnit(GetItemFont(a))))
                                SetIsStretchable(a, True)
                                SetBackMode(a, CType(1, BackMode))
                                SetItemDrawColor(a, Color.Red)
                                SetItemThickness(a, 1)
                                SetItemZOrder(a, 0)
                            Else
                                SetItemDrawColor(a, Color.LightGray)
                                SetItemThickness(a, 0)
                            End If
                        Else
                            ' slotsAnzeigen is set to False before this pass, so unloaded links
                            ' get no slot label here.
                            If slotsAnzeigen Then
                                SetItemText(a, Format(UiDefaults.Slots(i, UiDefaults.Ranks(i, r)), ResolveLocalizedText(2254)))
                            End If
                            SetItemFont(a, New Font(CStr(GetFontName(GetItemFont(a))), _captionFontSize, GetFontStyle(GetItemFont(a)), GetFontUnit(GetItemFont(a))))
                            SetIsStretchable(a, True)
                            SetBackMode(a, CType(1, BackMode))
                            SetItemDrawColor(a, Color.LightGray)
                            SetItemThickness(a, 0.5)
                        End If

                        ' Gegenlink verschieben
                        If zielKnoten.Links IsNot Nothing Then
                            ' Reuses the variable a. It looks for a link already running back from
                            ' the target to node i and bends it.
                            For Each a In zielKnoten.Links
                                If GetLinkOrigin(a).Equals(zielKnoten) Then
                                    If CInt(GetPropertyValue(GetPropertyValue(GetItemProperties(GetLinkDestination(a)), ResolveLocalizedText(33074)))) = i Then
                                        ' The added point lies 20 units right of and below the
                                        ' midpoint of the reverse link's first two points, so the
                                        ' two opposite links do not overlap.
                                        mitteX = (a.Points(0).X + a.Points(1).X) / 2 + 20
                                        mitteY = (a.Points(1).Y + a.Points(0).Y) / 2 + 20
                                        a.Points.Add(New Point(CInt(mitteX), CInt(mitteY)))
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
        End Try

    End Sub

End Class
End Namespace
