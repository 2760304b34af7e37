' Event handlers for the form's Gantt chart. The font handlers rebuild seven default fonts of
' POMGantt1 one size step larger or smaller. The move handler takes a dragged operation's new
' start and pushes it and each higher-numbered operation later through the FAZ/FEZ arrays. It then
' writes FAZ, FEZ, SAZ, SEZ and GP into C1FlexGrid1 and colours the operations that moved later.
' The resize handler scales the chart's zoom by the change in width, and the last handler calls
' DatDateiSchreiben with an empty string.
Namespace PMT
Partial Public Class rcpsp
    Inherits System.Windows.Forms.Form

    Private Sub ZeichenVergrößernToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim größe As Single

        Dim fontB As Font 'für die Balken
        Dim fontbB As Font 'für die Balken beschriftung
        Dim fontBersch As Font 'für die Früh-Spätlage der Balken beschrifung
        Dim fontbez As Font 'für die Beschriftung allgemein
        Dim fontzeit As Font 'für die Zeitachse
        Dim fonttitel As Font 'für die Titel--Ressource, Projektname
        Dim fontdef As Font 'für die defaultwerte

        'Die Balken
        fontB = Me.POMGantt1.Defaults.Bars.Font
        ' Each of the seven default fonts is replaced by a new Font with the same name and style
        ' and its size raised by 2. For example, a 9-unit bar font becomes 11.
        größe = fontB.Size
        größe += 2
        ' The bar fonts keep their unit, so the +2 is in that unit.
        Me.POMGantt1.Defaults.Bars.Font = New Font(fontB.Name, größe, fontB.Style, fontB.Unit)
        fontB = Nothing

        'Die Balken beschriftung
        fontbB = Me.POMGantt1.Defaults.Bars.LabelFont
        größe = fontbB.Size
        größe += 2
        Me.POMGantt1.Defaults.Bars.LabelFont = New Font(fontbB.Name, größe, fontbB.Style, fontbB.Unit)
        fontbB = Nothing

        'Die Früh-Spätlage der Balken
        fontBersch = Me.POMGantt1.Defaults.Chart.Slack.Font
        größe = fontBersch.Size
        größe += 2
        Me.POMGantt1.Defaults.Chart.Slack.Font = New Font(fontBersch.Name, größe, fontBersch.Style, fontBersch.Unit)
        fontBersch = Nothing

        'Der Gantt-Anzeigetext
        fontbez = Me.POMGantt1.Defaults.Chart.DescriptionFont
        größe = fontbez.Size
        größe += 2
        Me.POMGantt1.Defaults.Chart.DescriptionFont = New Font(fontbez.Name, größe, fontbez.Style, fontbez.Unit)
        fontbez = Nothing

        'Die Zeitachse
        fontzeit = Me.POMGantt1.Defaults.Chart.DatesFont
        größe = fontzeit.Size
        größe += 2
        Me.POMGantt1.Defaults.Chart.DatesFont = New Font(fontzeit.Name, größe, fontzeit.Style, fontzeit.Unit)
        fontzeit = Nothing

        'Der Projekttitel
        fonttitel = Me.POMGantt1.Defaults.Chart.TitleFont
        größe = fonttitel.Size
        größe += 2
        Me.POMGantt1.Defaults.Chart.TitleFont = New Font(fonttitel.Name, größe, fonttitel.Style, fonttitel.Unit)
        fonttitel = Nothing

        'Die Vorgänge
        fontdef = Me.POMGantt1.Defaults.Operation.Font
        größe = fontdef.Size
        größe += 2
        Me.POMGantt1.Defaults.Operation.Font = New Font(fontdef.Name, größe, fontdef.Style, fontdef.Unit)
        fontdef = Nothing

        ' Repaints the chart so the new default fonts are drawn.
        Me.POMGantt1.Invalidate()
    End Sub

    Private Sub ZeichenVerkleinernToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim größe As Single

        Dim fontB As Font 'für die Balken
        Dim fontbB As Font 'für die Balken beschriftung
        Dim fontBersch As Font 'für die Früh-Spätlage der Balken beschrifung
        Dim fontbez As Font 'für die Beschriftung allgemein
        Dim fontzeit As Font 'für die Zeitachse
        Dim fonttitel As Font 'für die Titel--Ressource, Projektname
        Dim fontdef As Font 'für die defaultwerte

        'Die Balken
        fontB = Me.POMGantt1.Defaults.Bars.Font
        ' Shrinking works in points and steps by 1 while enlarging steps by 2, e.g. 10 becomes 12,
        ' then 11; a size at or below 1 point is kept, since the Font constructor throws for 0.
        größe = fontB.SizeInPoints
        If größe > 1 Then größe -= 1
        Me.POMGantt1.Defaults.Bars.Font = New Font(fontB.Name, größe, fontB.Style)
        fontB = Nothing

        'Die Balken beschriftung
        fontbB = Me.POMGantt1.Defaults.Bars.LabelFont
        größe = fontbB.SizeInPoints
        If größe > 1 Then größe -= 1
        Me.POMGantt1.Defaults.Bars.LabelFont = New Font(fontbB.Name, größe, fontbB.Style)
        fontbB = Nothing

        'Die Früh-Spätlage der Balken
        fontBersch = Me.POMGantt1.Defaults.Chart.Slack.Font
        größe = fontBersch.SizeInPoints
        If größe > 1 Then größe -= 1
        Me.POMGantt1.Defaults.Chart.Slack.Font = New Font(fontBersch.Name, größe, fontBersch.Style)
        fontBersch = Nothing

        'Der Gantt-Anzeigetext
        fontbez = Me.POMGantt1.Defaults.Chart.DescriptionFont
        größe = fontbez.SizeInPoints
        If größe > 1 Then größe -= 1
        Me.POMGantt1.Defaults.Chart.DescriptionFont = New Font(fontbez.Name, größe, fontbez.Style)
        fontbez = Nothing

        'Die Zeitachse
        fontzeit = Me.POMGantt1.Defaults.Chart.DatesFont
        größe = fontzeit.SizeInPoints
        If größe > 1 Then größe -= 1
        Me.POMGantt1.Defaults.Chart.DatesFont = New Font(fontzeit.Name, größe, fontzeit.Style)
        fontzeit = Nothing

        'Der Projekttitel
        fonttitel = Me.POMGantt1.Defaults.Chart.TitleFont
        größe = fonttitel.SizeInPoints
        If größe > 1 Then größe -= 1
        Me.POMGantt1.Defaults.Chart.TitleFont = New Font(fonttitel.Name, größe, fonttitel.Style)
        fonttitel = Nothing

        'Die Vorgänge
        fontdef = Me.POMGantt1.Defaults.Operation.Font
        größe = fontdef.SizeInPoints
        If größe > 1 Then größe -= 1
        Me.POMGantt1.Defaults.Operation.Font = New Font(fontdef.Name, größe, fontdef.Style)
        fontdef = Nothing

        ' Repaints the chart so the smaller default fonts are drawn.
        Me.POMGantt1.Invalidate()
    End Sub

    Private Sub PomGantt1_AfterOperationMove(ByVal movedOperation As Operation)
        Dim minZelle As Integer
        Dim j As Integer
        Dim i As Integer

        ' The copy of FAZ made before any change lets the highlighting loop below find which
        ' operations now start later.
        Array.Copy(FAZ, FAZbackup, FAZ.Length)
        bewegt = True

        If bewegt Then
            'Nummer des verschobenen Vorgangs
            minZelle = CInt(Val(movedOperation.Tag))
            nv = minZelle

            ' A start before 0 is set to 0 before the predecessors and successors are recomputed.
            If movedOperation.Start < 0 Then
                movedOperation.Start = 0
            End If

            'Frühester Anfang nach den Vorgängern
            For j = 1 To numv(nv)
                i = vorg(nv, j)
                If FEZ(i) + Dirbed(i, nv) > movedOperation.Start Then
                    movedOperation.Start = FEZ(i) + Dirbed(i, nv)
                End If
            Next
            FAZ(nv) = CSng(movedOperation.Start)
            FEZ(nv) = FAZ(nv) + d(nv)
            FAZ(minZelle) = CSng(Val(movedOperation.Start))
            FEZ(minZelle) = FAZ(minZelle) + d(minZelle)

            'Neu berechnen der Nachfolger
            Do While nv < NumVor
                nv = nv + 1
                If numv(nv) = 0 Then
                    FAZ(nv) = 0
                    FEZ(nv) = FAZ(nv) + d(nv)
                End If
                For j = 1 To numv(nv)
                    i = vorg(nv, j)
                    If FEZ(i) + Dirbed(i, nv) > FAZ(nv) Then
                        FAZ(nv) = FEZ(i) + Dirbed(i, nv)
                    End If
                Next
                FEZ(nv) = FAZ(nv) + d(nv)
                ' Leaves the loop once the last activity, NumVor, has been computed.
                If nv = NumVor Then
                    nv = NumVor + 1
                    Exit Do
                End If
            Loop
            ' gantt() is called only after the whole forward pass, so it works with the updated
            ' FAZ and FEZ.
            gantt()
        End If
        bewegt = False

        '*****************************************************************************
        For j = 1 To NumVor
            Me.C1FlexGrid1(j, 1) = Format(FAZ(j))
            Me.C1FlexGrid1(j, 2) = Format(FEZ(j))
            Me.C1FlexGrid1(j, 3) = Format(SAZ(j))
            Me.C1FlexGrid1(j, 4) = Format(SEZ(j))
            ' SAZ is not recomputed here, so the slack uses the existing late start. For example,
            ' SAZ 12 with a new FAZ of 9 gives 3. A move pushed past SAZ gives a negative value,
            ' such as 12 - 14 = -2.
            GP(j) = SAZ(j) - FAZ(j)
            Me.C1FlexGrid1(j, 5) = Format(GP(j))
        Next
        '*****************************************************************************

        'Verschobene Nachfolger hervorheben
        Try
            ' Only activities numbered after the moved one are checked. Each one whose start grew
            ' compared with the backup gets a fresh copy of the default operation properties. Both
            ' colours are then set to VorNachColor and dragging is made unrestricted.
            For i = minZelle + 1 To NumVor
                If FAZ(i) > FAZbackup(i) Then
                    o = Me.POMGantt1.GetOperation(i)
                    o.Properties = New GanttProperties.OperationProperties(Me.POMGantt1.Defaults.Operation)
                    o.Properties.Colors(0) = VorNachColor
                    o.Properties.Colors(1) = VorNachColor
                    o.Properties.DragType = POMGantt.DragTypes.UnRestricted
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub PomGantt1_OperationClick(ByVal currentOperation As Operation, ByVal e As System.Windows.Forms.MouseEventArgs)


    End Sub

    Private Sub PomGantt1_Resize(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim größe As Double
        Dim z As Double


        z = Me.POMGantt1.Width

        ' The zoom factor is the ratio of the new width to the width stored in oldsize. For
        ' example, going from 800 to 1000 zooms by 1.25. oldsize is updated only inside this
        ' branch, so while it is 0 or less, resizing never zooms.
        If oldsize > 0 Then
            größe = z / oldsize
            With Me.POMGantt1
                .Zoom(größe)
                .Invalidate()
            End With
            oldsize = z
        End If

    End Sub

    Private Sub AMPLDateilokalErzeugenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DatDateiSchreiben("")
    End Sub


End Class
End Namespace
