' Builds the Gantt chart in gantt1 from the scheduling results held in Module1 and the form. It
' gives each node its own row and bar, and below them adds one load row for the resource indexed
' by Ressource. The single gantt routine runs in a fixed order: it resets the control, sets chart
' defaults, adds rows, adds bars while collecting start and end load events, turns those events
' into a running load profile, and then draws. Bar positions, load events and the capacity line
' share one time axis, which begins at Origin 0.
Namespace PMT
Partial Public Class rcpsp
    Inherits System.Windows.Forms.Form

    Public Sub gantt()

        Dim knoten, idx, anzBeleg As Integer
        Dim faktor As Single
        Dim opTyp As GanttProperties.OperationType
        Dim kapaRes As Resource
        Dim anz As Integer
        Dim myDictionary As Dictionary(Of String, Integer)
        Dim Knotenliste As List(Of String)
        Dim ReeorderArray() As Integer
        Dim ZeitArray() As Single
        Dim IndexArray() As Integer
        Dim zeit As Integer
        Dim capa(,), capa1(,) As Double
        Dim strName As String
        Dim myStart, myEnde As Single
        Dim strInfo As String
        Dim resNr As Integer
        Dim lastBrush As SolidBrush

        Dim sortierung As Integer = 1
        ' The control is cleared first because every row and bar below is added again on each
        ' call.
        gantt1.Clear()
        gantt1.Refresh()
        anz = Module1.AnzKnoten
        myDictionary = New Dictionary(Of String, Integer)
        Knotenliste = New List(Of String)
        ' Slots 1 to anz map display position to node number; slot 0 is not used.
        ReDim ReeorderArray(anz)

        ' With sortierung 0, rows follow the node labels in sorted order and myDictionary maps
        ' each label back to its node number, so two nodes with the same label would make Add
        ' throw. Any other value keeps the plain order 1 to anz.
        If sortierung = 0 Then
            For knoten = 1 To anz
                myDictionary.Add(CStr(Module1.KnotBez(knoten)), knoten)
                Knotenliste.Add(CStr(Module1.KnotBez(knoten)))
            Next
            Knotenliste.Sort()
            knoten = 0
            For Each strName In Knotenliste
                knoten += 1
                ReeorderArray(knoten) = myDictionary(strName)
            Next
        Else
            For knoten = 1 To anz
                ReeorderArray(knoten) = knoten
            Next
        End If

        ' Every bar time and load event time is multiplied by faktor, so bars and the load profile
        ' stay on the same scale.
        faktor = 1

        With gantt1
            .Defaults.Chart.Major.LabelLimit = 999999
            .Defaults.Chart.Minor.LabelLimit = 0
            .Defaults.Operation.Spacing = 0
            .Defaults.Chart.DateUnit = GanttProperties.DateUnits.Hours
            .Defaults.Chart.Major.Format = ""
            .Defaults.Chart.Minor.Format = ""
            .Defaults.Chart.PixelsPerDateUnit = 5
            .Defaults.Chart.TimeCaption = Local.strZeit
            .Defaults.Chart.BackBrush = Brushes.Navy
            .Defaults.Chart.HeaderCaption = Local.strVorgang & ""
            .Defaults.Chart.RowHeight = 10
            .Defaults.Chart.RowSpacing = 4
            .Defaults.Chart.HeaderBrush = CType(Brushes.Navy, SolidBrush)
            .Defaults.Chart.TextBrush = CType(Brushes.White, SolidBrush)
            .Defaults.Resource.HeaderBrush = Brushes.Gray
            .Defaults.Resource.BackBrush = Brushes.WhiteSmoke
            .Defaults.Resource.TextBrush = Brushes.DarkGray
            .Defaults.Resource.Format = ""
            .Defaults.Resource.LoadBrush = Brushes.LightGray
            .Defaults.Resource.CapacityBrush = Brushes.DarkGray
            .Defaults.Resource.OverloadBrush = Brushes.Red
            .Defaults.Operation.DragType = POMGantt.DragTypes.NotAllowed
            .Defaults.Chart.HeaderFont = New Font(.Font.Name, 10, .Font.Style, .Font.Unit)
            .Defaults.Chart.CaptionFont = New Font(.Font.Name, 10, .Font.Style, .Font.Unit)
            .Defaults.Chart.Major.Font = New Font(.Font.Name, 9, .Font.Style, .Font.Unit)
            .Defaults.Chart.Minor.Font = New Font(.Font.Name, 9, .Font.Style, .Font.Unit)
            .Defaults.Chart.Font = New Font(.Font.Name, 9, .Font.Style, .Font.Unit)

            ' The bar font shrinks as the node count grows: fewer than 5 nodes get 12 pt, 5 to 9
            ' get 11 pt, and larger networks get 9 pt.
            Select Case anz
                Case Is < 5
                    .Defaults.Operation.Font = New Font(.Font.Name, 12, .Font.Style, .Font.Unit)
                Case Is < 10
                    .Defaults.Operation.Font = New Font(.Font.Name, 11, .Font.Style, .Font.Unit)
                Case Else
                    .Defaults.Operation.Font = New Font(.Font.Name, 9, .Font.Style, .Font.Unit)
            End Select

            If Module1.GanttFarbe Then
                .Defaults.Operation.Palette(0) = Color.SkyBlue
                .Defaults.Operation.Palette(1) = Color.SkyBlue
            Else
                .Defaults.Operation.Palette(0) = Color.White
                .Defaults.Operation.Palette(1) = Color.White
                .Defaults.Chart.TextBrush = CType(Brushes.Black, SolidBrush)
                .Defaults.Chart.HeaderBrush = CType(Brushes.White, SolidBrush)
                .Defaults.Chart.BackBrush = Brushes.White
                .Defaults.Chart.Minor.GridLine.Width = 0.1
                .Defaults.Chart.Minor.GridLine.Color = Nothing
            End If

            .Origin = 0

            ' The axis tick spacing follows the FEZ value of the last node, used here as the
            ' project length. For example, 35 gives major ticks every 5 and minor ticks every 1,
            ' and 150 gives 20 and 5.
            Select Case FEZ(anz)
                Case Is <= 5
                    .Defaults.Chart.Major.TimeInterval = 1
                    .Defaults.Chart.Minor.TimeInterval = 1
                Case Is <= 10
                    .Defaults.Chart.Major.TimeInterval = 1
                    .Defaults.Chart.Minor.TimeInterval = 1
                Case Is <= 20
                    .Defaults.Chart.Major.TimeInterval = 1
                    .Defaults.Chart.Minor.TimeInterval = 1
                Case Is <= 50
                    .Defaults.Chart.Major.TimeInterval = 5
                    .Defaults.Chart.Minor.TimeInterval = 1
                Case Is < 100
                    .Defaults.Chart.Major.TimeInterval = 10
                    .Defaults.Chart.Minor.TimeInterval = 5
                Case Is < 200
                    .Defaults.Chart.Major.TimeInterval = 20
                    .Defaults.Chart.Minor.TimeInterval = 5
                Case Is < 2000
                    .Defaults.Chart.Major.TimeInterval = 100
                    .Defaults.Chart.Minor.TimeInterval = 10
                Case Else
                    .Defaults.Chart.Major.TimeInterval = 200
                    .Defaults.Chart.Minor.TimeInterval = 50
            End Select

            ' Each node row is keyed by its node number as a string and shows the node's label.
            For idx = 1 To anz
                knoten = ReeorderArray(idx)
                .AddResource(CStr(knoten), Module1.KnotBez(knoten))
            Next

            ' The load row takes key anz + 1, so it cannot clash with any node key from 1 to anz.
            kapaRes = CType(.AddResource(CStr(anz + 1), "Kapa" & Ressource.ToString()), Resource)
            ' Properties must be assigned before the cast below can set the height.
            kapaRes.Properties = New GanttProperties.ResourceProperties()
            CType(kapaRes.Properties, GanttProperties.ResourceProperties).Height.Mode = GanttProperties.HeightModes.Relative
            ' The row height scales with the node count, and CInt rounds half to even: 10 nodes
            ' give 3, 5 nodes give 2 (from 2.5), and a single node gives 0.
            CType(kapaRes.Properties, GanttProperties.ResourceProperties).Height.Value = CInt(anz * 0.3)
            kapaRes.Properties.Format = ""

            opTyp = CType(.AddOperationType(), GanttProperties.OperationType)
            With opTyp
                If Module1.GanttFarbe Then
                    .Palette(0) = Color.RoyalBlue
                    .Palette(1) = Color.RoyalBlue
                Else
                    .Palette(0) = Color.Gray
                    .Palette(1) = Color.Gray
                End If
                .BorderWidth = 1
                .Spacing = 0
            End With

            anzBeleg = 0

            '---Werte in String konvertieren und Gantt-Rechtecke erzeugen---
            For idx = 1 To anz
                Dim resOperation As Operation

                knoten = ReeorderArray(idx)
                ' Subtracting 1 puts a node with FAZ 1 at the origin. For example, FAZ 3 and FEZ 7
                ' draw a bar from 2 to 6.
                myStart = FAZ(knoten) - 1
                myEnde = FEZ(knoten) - 1
                ' This flag moves every bar to its SAZ/SEZ window in place of FAZ/FEZ.
                If Spaetestzulaessig Then
                    myStart = SAZ(knoten) - 1
                    myEnde = SEZ(knoten) - 1
                End If

                strInfo = Module1.KnotBez(knoten) & ""
                ' After the label, each resource with a positive kjr value for this node adds its
                ' number followed by that value.
                For resNr = 1 To NumRes
                    If kjr(knoten, resNr) > 0 Then
                        If strInfo.EndsWith("") Then
                            strInfo = strInfo & resNr.ToString() & "" & kjr(knoten, resNr).ToString()
                        Else
                            strInfo = strInfo & "" & resNr.ToString() & "" & kjr(knoten, resNr).ToString()
                        End If
                    End If
                Next
                strInfo = strInfo & ""

                ' If creating a bar fails, the error is swallowed and the loop moves on, and the
                ' load events below are still recorded for that node.
                Try
                    'Operation anlegen
                    resOperation = CType(.AddOperation(CStr(knoten), CStr(knoten), CStr(knoten), strInfo, myStart * faktor, myEnde * faktor, opTyp.Name), Operation)
                    resOperation.Properties = New GanttProperties.OperationProperties()
                    'Farben ändern
                    If Module1.GanttFarbe Then
                        ' In colour mode, only nodes that use the displayed resource are filled
                        ' with that resource's colour; all other nodes stay white.
                        If kjr(knoten, Ressource) > 0 Then
                            resOperation.Properties.Palette(0) = Farbe(Ressource)
                            resOperation.Properties.Palette(1) = Farbe(Ressource)
                        Else
                            resOperation.Properties.Palette(0) = Color.White
                            resOperation.Properties.Palette(1) = Color.White
                        End If
                    Else
                        resOperation.Properties.Palette(0) = Color.White
                        resOperation.Properties.Palette(1) = Color.White
                    End If
                    resOperation.Properties.Spacing = 0
                    resOperation = Nothing
                Catch ex As Exception
                End Try

                ' Each node using the displayed resource adds two events: its demand added at the
                ' bar start and removed at the bar end. ResBeleg must therefore hold at least
                ' twice as many columns as there are such nodes.
                If kjr(knoten, Ressource) > 0 Then
                    'Auch die Last eintragen
                    anzBeleg += 1
                    ResBeleg(0, anzBeleg) = myStart * faktor
                    ResBeleg(1, anzBeleg) = kjr(knoten, Ressource)
                    anzBeleg += 1
                    ResBeleg(0, anzBeleg) = myEnde * faktor
                    ResBeleg(1, anzBeleg) = -kjr(knoten, Ressource)
                End If
            Next

            gantt1.Visible = True
        End With

        ' Slot 0 is left unused to match the 1-based event numbering.
        ReDim ZeitArray(anzBeleg)
        ReDim IndexArray(anzBeleg)
        For zeit = 1 To anzBeleg
            ZeitArray(zeit) = ResBeleg(0, zeit)
            IndexArray(zeit) = zeit
        Next
        ' The profile loop below depends on ZeitArray being in time order after this call, with
        ' IndexArray still pointing each entry back to its column in ResBeleg.
        Sortieren(anzBeleg, ZeitArray, IndexArray)

        'Das Profilarray
        ReDim capa(1, anzBeleg)
        Maxlast = 0
        ' This builds a running sum that starts from capa(1, 0), which ReDim leaves at 0. For
        ' example, if A uses 2 over 0 to 4 and B uses 3 over 2 to 5, the sorted times 0, 2, 4 and
        ' 5 give loads 2, 5, 3 and 0, so Maxlast is 5. When events share a time, the order between
        ' them comes from the sort.
        For zeit = 1 To anzBeleg
            capa(0, zeit) = ZeitArray(zeit)
            capa(1, zeit) = capa(1, zeit - 1) + ResBeleg(1, IndexArray(zeit))
            If capa(1, zeit) > Maxlast Then
                Maxlast = CSng(capa(1, zeit))
            End If
        Next

        ' The load axis spacing follows the peak load. For example, a Maxlast of 5 gives major
        ' ticks every 2 and minor ticks every 1.
        Select Case Maxlast
            Case Is < 4
                gantt1.Defaults.Chart.Major.LoadInterval = 1
                gantt1.Defaults.Chart.Minor.LoadInterval = 1
            Case Is < 10
                gantt1.Defaults.Chart.Major.LoadInterval = 2
                gantt1.Defaults.Chart.Minor.LoadInterval = 1
            Case Is < 20
                gantt1.Defaults.Chart.Major.LoadInterval = 2
                gantt1.Defaults.Chart.Minor.LoadInterval = 1
            Case Else
                gantt1.Defaults.Chart.Major.LoadInterval = 10
                gantt1.Defaults.Chart.Minor.LoadInterval = 10
        End Select

        kapaRes.ViewType = Resource.ViewTypes.Loads
        kapaRes.ShowLoad = True
        ' Row 0 of capa holds the event times and row 1 the load that holds from each time onward.
        kapaRes.Loads = capa
        ' The capacity line is a flat segment at the ResKap level of the displayed resource. It
        ' runs from -1 to one unit before the FEZ of the last node, which covers the whole bar
        ' range.
        capa1 = New Double(,) {{-1, FEZ(anz) - 1}, {ResKap(Ressource), ResKap(Ressource)}}
        kapaRes.kapazitaet = capa1

        If Module1.GanttFarbe Then
            kapaRes.Properties.BackBrush = Brushes.White
            kapaRes.Properties.HeaderBrush = Brushes.DimGray
            Try
                kapaRes.Properties.BackBrush = Brushes.White
                kapaRes.Properties.HeaderBrush = Brushes.DimGray
                ' In colour mode the load is filled in the same colour as that resource's bars,
                ' and overload stays red.
                lastBrush = New SolidBrush(Farbe(Ressource))
                kapaRes.Properties.LoadBrush = lastBrush
                kapaRes.Properties.TextBrush = Brushes.SlateGray
                kapaRes.Properties.OverloadBrush = Brushes.Red
                kapaRes.Properties.CapacityBrush = Brushes.DarkGray
            Catch ex As Exception
            End Try
        Else
            kapaRes.Properties.BackBrush = Brushes.White
            kapaRes.Properties.LoadBrush = Brushes.Gainsboro
            kapaRes.Properties.OverloadBrush = Brushes.Gainsboro
            kapaRes.Properties.HeaderBrush = Brushes.Silver
            kapaRes.Properties.TextBrush = Brushes.DimGray
            kapaRes.Properties.CapacityBrush = Brushes.DimGray
        End If

        ' Unlike the bar positions, the end date subtracts no 1, so the scale runs one unit past
        ' the last bar end. It switches to SEZ under the same flag that moved the bars.
        gantt1.MaxDate = FEZ(anz)
        If Spaetestzulaessig Then
            gantt1.MaxDate = SEZ(anz)
        End If
        gantt1.Defaults.Chart.ScrollBars = GanttProperties.ScrollBarMode.VisibleNever
        ' The final Refresh draws all the rows, bars and load settings made above.
        gantt1.Refresh()

    End Sub

End Class
End Namespace
