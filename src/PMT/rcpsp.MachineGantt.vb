' Draws a resource-load chart on OMGantt, with one row per resource. Each row shows a stepped
' curve of how much of that resource the activities use over time, against a flat capacity line.
' For each resource, the activities' start and finish times and their demands kjr become signed
' events in the shared ResBeleg buffer. Sortieren orders these events by time, and a running sum
' turns them into the belegung curve. The arrays FAZ/FEZ, or SAZ/SEZ when Spaetestzulaessig is
' set, together with kjr, ResKap and ResName, must be filled before the call.
Imports Lassalle.Flow
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports C1.Win

Namespace PMT
Partial Public Class rcpsp
    Inherits System.Windows.Forms.Form
#Region "Ganttplanung Maschine"


    ''' <summary>
    ''' Clears and restyles the chart, then rebuilds every resource row from the current schedule
    ''' arrays.
    ''' </summary>
    Public Sub MaschinenGantt()
        Dim akt, anz, anzahl, resNr, pos As Integer
        Dim faktor, ende, startZeit, endZeit, maxBeleg As Single
        Dim ressource As Resource
        Dim zeiten() As Single
        Dim index() As Integer
        Dim belegung(,), kapazitaet(,) As Double
        Dim pinsel As SolidBrush

        OMGantt.Clear()
        OMGantt.Refresh()
        faktor = 1
        With OMGantt
            .Defaults.Gantt.MajorGrid.Threshold = 999999
            .Defaults.Gantt.MinorGrid.Threshold = 0
            .Defaults.Bars.CornerRadius = 0
            'Zeitachse
            .Defaults.Gantt.DateUnit = GanttProperties.DateUnits.Hours
            .Defaults.Gantt.MajorGrid.Format = ""
            .Defaults.Gantt.MinorGrid.Format = ""
            .Defaults.Gantt.BarSpacing = 5
            .Defaults.Gantt.TimeCaption = Local.strZeit
            .Defaults.Gantt.BackBrush = Brushes.LightGray
            .Defaults.Gantt.ResourceCaption = Local.strRessource
            .Defaults.Gantt.LabelWidth = 10
            .Defaults.Gantt.CellPadding = 4
            .Defaults.Gantt.HeaderBrush = Brushes.White
            .Defaults.Gantt.LabelBrush = Brushes.White
            .Defaults.Resource.LoadColor = Color.Blue
            .Defaults.Resource.BackBrush = Brushes.Ivory
            .Defaults.Resource.OverloadColor = Color.Red
            .Defaults.Resource.LoadFormat = ""
            .Defaults.Resource.LoadBrush = Brushes.LightGreen
            .Defaults.Resource.CapacityColor = Color.Red
            .Defaults.Resource.OverloadBrush = Brushes.Red
            .Defaults.Bars.DragMode = POMGantt.DragTypes.NotAllowed

            'Schriftart Beschriftungen
            .Defaults.Gantt.ResourceFont = New Font(.Font.Name, 10, .Font.Style, .Font.Unit)
            .Defaults.Gantt.LabelFont = New Font(.Font.Name, 10, .Font.Style, .Font.Unit)
            .Defaults.Gantt.MajorGrid.Font = New Font(.Font.Name, 9, .Font.Style, .Font.Unit)
            .Defaults.Gantt.MinorGrid.Font = New Font(.Font.Name, 9, .Font.Style, .Font.Unit)
            .Defaults.Gantt.TimeFont = New Font(.Font.Name, 9, .Font.Style, .Font.Unit)
            ' Bar font size depends on the number of activities: under 5 gives 12 pt, 5 to 9 gives
            ' 11 pt, and 10 or more gives 9 pt.
            anzahl = NumVor
            If anzahl < 5 Then
                .Defaults.Bars.Font = New Font(.Font.Name, 12, .Font.Style, .Font.Unit)
            ElseIf anzahl < 10 Then
                .Defaults.Bars.Font = New Font(.Font.Name, 11, .Font.Style, .Font.Unit)
            Else
                .Defaults.Bars.Font = New Font(.Font.Name, 9, .Font.Style, .Font.Unit)
            End If

            ' GanttFarbe chooses a coloured or a grey style. The grey branch also turns the label,
            ' header and chart backgrounds white and thins the minor grid.
            If Module1.GanttFarbe Then
                .Defaults.Bars.Colors(0) = Color.DarkOrange
                .Defaults.Bars.Colors(1) = Color.DarkOrange
            Else
                .Defaults.Bars.Colors(0) = Color.DimGray
                .Defaults.Bars.Colors(1) = Color.DimGray
                .Defaults.Gantt.LabelBrush = Brushes.White
                .Defaults.Gantt.HeaderBrush = Brushes.White
                .Defaults.Gantt.BackBrush = Brushes.White
                .Defaults.Gantt.MinorGrid.Line.Width = 0.1
                .Defaults.Gantt.MinorGrid.Line.Color = Nothing
            End If

            .Minimum = 0
            ' The time grid spacing follows FEZ(NumVor), the finish of the last activity. For
            ' example, ende = 75 gives major lines every 10 and minor lines every 5, and ende =
            ' 150 gives 20 and 5. All values up to 20 give 1 and 1.
            ende = FEZ(NumVor)
            If ende <= 5 Then
                .Defaults.Gantt.MajorGrid.TimeInterval = 1
                .Defaults.Gantt.MinorGrid.TimeInterval = 1
            ElseIf ende <= 10 Then
                .Defaults.Gantt.MajorGrid.TimeInterval = 1
                .Defaults.Gantt.MinorGrid.TimeInterval = 1
            ElseIf ende <= 20 Then
                .Defaults.Gantt.MajorGrid.TimeInterval = 1
                .Defaults.Gantt.MinorGrid.TimeInterval = 1
            ElseIf ende <= 50 Then
                .Defaults.Gantt.MajorGrid.TimeInterval = 5
                .Defaults.Gantt.MinorGrid.TimeInterval = 1
            ElseIf ende < 100 Then
                .Defaults.Gantt.MajorGrid.TimeInterval = 10
                .Defaults.Gantt.MinorGrid.TimeInterval = 5
            ElseIf ende < 200 Then
                .Defaults.Gantt.MajorGrid.TimeInterval = 20
                .Defaults.Gantt.MinorGrid.TimeInterval = 5
            ElseIf ende < 2000 Then
                .Defaults.Gantt.MajorGrid.TimeInterval = 100
                .Defaults.Gantt.MinorGrid.TimeInterval = 10
            Else
                .Defaults.Gantt.MajorGrid.TimeInterval = 200
                .Defaults.Gantt.MinorGrid.TimeInterval = 50
            End If

            ' Resources are numbered from 1, and each row's key is its number as a string.
            For resNr = 1 To NumRes
                ressource = .AddResource(ResName(resNr), "" & resNr.ToString())
                ressource.Properties = New GanttProperties.ResourceProperties()
                ressource.Properties.Height.Mode = GanttProperties.HeightModes.Relative

                'Ressourcenbelegung (Zeit, Kapazität)
                anz = 0
                ' Times are moved down by one and scaled by faktor. faktor stays 1 here, so the
                ' scaling changes nothing.
                For akt = 1 To NumVor
                    startZeit = FAZ(akt) - 1
                    endZeit = FEZ(akt) - 1
                    ' When Spaetestzulaessig is set, the latest start and finish times replace the
                    ' earliest ones.
                    If Spaetestzulaessig Then
                        startZeit = SAZ(akt) - 1
                        endZeit = SEZ(akt) - 1
                    End If
                    ' An activity that uses this resource adds two events: plus its demand at its
                    ' start and minus its demand at its end. For example, start 3, end 7 and
                    ' demand 2 give (2, +2) and (6, -2). Activities with no demand add nothing.
                    If kjr(akt, resNr) > 0 Then
                        anz = anz + 1
                        ' ResBeleg is shared class state and is filled from index 1. It must hold
                        ' up to 2 × NumVor events for each resource.
                        ResBeleg(0, anz) = startZeit * faktor
                        ResBeleg(1, anz) = kjr(akt, resNr)
                        anz = anz + 1
                        ResBeleg(0, anz) = endZeit * faktor
                        ResBeleg(1, anz) = -kjr(akt, resNr)
                    End If
                Next akt
                OMGantt.Changed = True

                ' Both arrays are sized anz + 1, so slot 0 is unused and positions run from 1 to
                ' anz. If no activity uses the resource, anz is 0 and the arrays hold only slot 0.
                ReDim zeiten(anz)
                ReDim index(anz)
                For pos = 1 To anz
                    zeiten(pos) = ResBeleg(0, pos)
                    index(pos) = pos
                Next pos
                ' After this call, the loop below reads zeiten and index side by side and uses
                ' index(pos) to find each sorted event's load change in ResBeleg.
                Sortieren(anz, zeiten, index)

                ' belegung(1, 0) stays 0, so the running sum starts from no load. For example,
                ' events (2, +2), (4, +1), (6, -2) and (8, -1) give loads of 2, 3, 1 and 0, and a
                ' peak of 3.
                ReDim belegung(1, anz)
                ' Maxlast is reset for each resource. After the loop it holds only the last
                ' resource's peak.
                Maxlast = 0
                For pos = 1 To anz
                    belegung(0, pos) = zeiten(pos)
                    belegung(1, pos) = belegung(1, pos - 1) + ResBeleg(1, index(pos))
                    If belegung(1, pos) > Maxlast Then
                        Maxlast = CSng(belegung(1, pos))
                    End If
                Next pos

                maxBeleg = Maxlast
                ' Load-axis spacing follows the peak. A peak of 3 gives 1 and 1, 15 gives 2 and 1,
                ' and 20 or more gives 10 and 10. These values are written to Defaults inside the
                ' resource loop, so each resource overwrites the previous setting.
                If maxBeleg < 4 Then
                    OMGantt.Defaults.Gantt.MajorGrid.LoadInterval = 1
                    OMGantt.Defaults.Gantt.MinorGrid.LoadInterval = 1
                ElseIf maxBeleg < 10 Then
                    OMGantt.Defaults.Gantt.MajorGrid.LoadInterval = 2
                    OMGantt.Defaults.Gantt.MinorGrid.LoadInterval = 1
                ElseIf maxBeleg < 20 Then
                    OMGantt.Defaults.Gantt.MajorGrid.LoadInterval = 2
                    OMGantt.Defaults.Gantt.MinorGrid.LoadInterval = 1
                Else
                    OMGantt.Defaults.Gantt.MajorGrid.LoadInterval = 10
                    OMGantt.Defaults.Gantt.MinorGrid.LoadInterval = 10
                End If

                ressource.ViewType = Resource.ViewTypes.Loads
                ressource.ShowCapacity = True
                ressource.Loads = belegung
                ' Capacity is given as two points at ResKap(resNr), from time -1 to the last
                ' finish minus one. This draws a horizontal line across the time axis.
                kapazitaet = New Double(,) {{-1, FEZ(NumVor) - 1}, {ResKap(resNr), ResKap(resNr)}}
                ressource.Capacity = kapazitaet

                If Module1.GanttFarbe Then
                    ' The row fill colour comes from Farbe(resNr). Any exception during this
                    ' colour setup is ignored, and the properties set before the failure are kept.
                    Try
                        ressource.Properties.BackBrush = Brushes.White
                        ressource.Properties.LoadColor = Color.Black
                        pinsel = New SolidBrush(Farbe(resNr))
                        ressource.Properties.LoadBrush = pinsel
                        ressource.Properties.OverloadColor = Color.DarkRed
                        ressource.Properties.OverloadBrush = Brushes.Red
                        ressource.Properties.CapacityColor = Color.Red
                    Catch ex As Exception
                    End Try
                Else
                    ressource.Properties.BackBrush = Brushes.White
                    ressource.Properties.LoadColor = Color.Gray
                    ressource.Properties.LoadBrush = Brushes.Gray
                    ressource.Properties.OverloadColor = Color.Black
                    ressource.Properties.OverloadBrush = Brushes.Gray
                    ressource.Properties.CapacityColor = Color.Black
                End If
            Next resNr
        End With

        ' The time axis runs from the 0 set earlier up to FEZ(NumVor). The maximum is set after
        ' all rows have been added.
        OMGantt.Maximum = FEZ(NumVor)
        OMGantt.Defaults.Gantt.ScrollBars = GanttProperties.ScrollBarMode.VisibleNever
        OMGantt.Refresh()
    End Sub
#End Region

End Class
End Namespace
