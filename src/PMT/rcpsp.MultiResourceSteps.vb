' Builds a resource-constrained schedule by stepping through time, and writes each step to
' ProtokollGrid unless POMVersion is set. Each pass recomputes the set of eligible activities,
' MengeD. If that set has members, the activity with the smallest Prio value starts at the current
' period, joins the active set MengeA, and takes its demand from RestKapazitaet. If the set is
' empty, time jumps to the earliest end among active activities, those activities move to the
' finished set MengeC, and their capacity is returned. Once every activity is active or finished,
' the end times are written to ZeitenGrid and the result views are drawn.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class rcpsp
        Inherits System.Windows.Forms.Form

        Private Sub PSSMultiInteraktiv()
            Dim Vg, Nr, Res, AktVorgang, Pos, Idx As Integer
            Dim MinPrioritaet As Object
            Dim Bereich As CellRange
            Dim MaxBedarf() As Integer
            Dim Ueberschritten, Ausgabe As String
            Dim Neu() As Integer
            Dim AnzahlFertig As Integer
            ' The static set and time arrays keep their contents between calls, so MengeA and
            ' MengeC are cleared and RestKapazitaet is reloaded before scheduling starts; MengeD
            ' is cleared on every pass.
            Static MengeD(20) As Integer
            Static MengeA(20) As Integer
            Static MengeC(20) As Integer
            Static MengeB(20) As Integer
            Static RestKapazitaet(20) As Object
            Static Startzeitpunkt(20) As Object
            Static Endzeitpunkt(20) As Object

            ProtokollGrid.Clear()

            'Anzahl der Ressourcen bestimmen
            NumRes = -1
            ' NumRes becomes the largest resource number read from column 2, capped at 20 so it
            ' stays within the static arrays; with no activities it stays -1 and the resource
            ' loops do nothing.
            For Vg = 1 To NumVor
                ResNr(Vg) = CInt(Val(RessourcenGrid(Vg, 2)))
                If ResNr(Vg) > 20 Then
                    ResNr(Vg) = 20
                End If
                If ResNr(Vg) > NumRes Then
                    NumRes = ResNr(Vg)
                End If
            Next

            'Kapazitätsbedarf der Vorgänge
            For Nr = 1 To NumVor
                For Res = 1 To NumRes
                    kjr(Nr, Res) = CInt(BedarfGrid(Nr, Res))
                Next
            Next

            'Maximaler Bedarf je Ressource
            ReDim MaxBedarf(20)
            ' The maximum demand per resource is a feasibility check: if one activity alone needs
            ' more than a resource's capacity, it could never be placed, and the loop below would
            ' never finish.
            For Res = 1 To 20
                MaxBedarf(Res) = -1
                For Nr = 1 To NumVor
                    If kjr(Nr, Res) > MaxBedarf(Res) Then
                        MaxBedarf(Res) = kjr(Nr, Res)
                    End If
                Next
            Next

            Ueberschritten = ""
            For Res = 1 To NumRes
                ' Capacity for resource Res is read from row Res, column 3, and is also the
                ' starting value of RestKapazitaet further down.
                ResKap(Res) = CInt(Val(CStr(RessourcenGrid(Res, 3))))
                If MaxBedarf(Res) > ResKap(Res) Then
                    Ueberschritten = Ueberschritten & "" & Format(Res, "")
                End If
            Next

            ' Scheduling is refused before any state is touched when a resource number was
            ' collected above.
            If Ueberschritten <> "" Then
                MsgBox(Local.strKapazitaetsueberschreitungderRessource & "" & Ueberschritten, MsgBoxStyle.Critical, Me.Text)
                ProtokollGrid.AutoSizeCols()
                Exit Sub
            End If

            AnzahlEinplanbar = 1
            AnzahlAktiv = 0
            AnzahlBeendet = 0
            Array.Clear(MengeA, 0, MengeA.Length)
            Array.Clear(MengeC, 0, MengeC.Length)
            HilfsIndex = 0
            AktuellePeriode = 0

            'Kapazität der Ressourcen eintragen
            For Res = 1 To NumRes
                RestKapazitaet(Res) = ResKap(Res)
            Next

            ' Folds the rule number into the range 1 to 7, for example 9 becomes 2 and 15 becomes
            ' 1; values of 7 or less pass unchanged.
            Do While Regel > 7
                Regel = Regel - 7
            Loop

            ' Called once with the folded rule before the loop, which later ranks eligible
            ' activities only by Prio.
            Priorit(Regel)

            If Not POMVersion Then
                Select Case Regel
                    Case 1
                        ProtokollGrid.AddItem(Local.strKriterium & "" & Local.strKOZlang)
                    Case 2
                        ProtokollGrid.AddItem(Local.strKriterium & "" & Local.strLOZlang)
                    Case 3
                        ProtokollGrid.AddItem(Local.strKriterium & "" & Local.strAnzahldirekterNachfolger)
                    Case 4
                        ProtokollGrid.AddItem(Local.strKriterium & "" & Local.strPufferzeiten)
                    Case 5
                        ProtokollGrid.AddItem(Local.strKriterium & "" & Local.strKapazitaetsbedarf)
                    Case 6
                        ProtokollGrid.AddItem(Local.strKriterium & "" & Local.strPositionswert)
                    Case 7
                        ProtokollGrid.AddItem(Local.strKriterium & "" & Local.strAnzahlNachfolger)
                End Select
            End If

            ' Each pass either starts exactly one activity or advances time to the next end, so
            ' several activities can start in the same period over consecutive passes.
            Do
                If Not POMVersion Then
                    ProtokollGrid.AddItem(Local.strSchritt & "" & Local.strPeriode & "" & Format(AktuellePeriode, ""))
                    Bereich = ProtokollGrid.GetCellRange(ProtokollGrid.Rows.Count - 1, 0)
                    Bereich.StyleNew.ForeColor = Color.White
                    Bereich.StyleNew.BackColor = Farbe(2)
                End If

                For Vg = 1 To NumVor
                    MengeD(Vg) = 0
                Next

                'Menge D der einplanbaren Vorgänge bestimmen
                AnzahlEinplanbar = 0
                For Vg = 1 To NumVor
                    ' Zulaessig uses -1 for true and 0 for false, as VB does; the checks below
                    ' only run while it is still -1.
                    Zulaessig = -1

                    'Alle Vorgänger beendet?
                    If Zulaessig = -1 Then
                        ' An activity without predecessors passes this check at once.
                        If numv(Vg) = 0 Then
                            Zulaessig = -1
                        Else
                            Zulaessig = -1
                            AnzahlFertig = 0
                            For Nr = 1 To numv(Vg)
                                Idx = vorg(Vg, Nr)
                                ' With nothing finished yet, any predecessor is unfinished, so the
                                ' activity fails immediately.
                                If AnzahlBeendet = 0 Then
                                    Zulaessig = 0
                                    Exit For
                                End If
                                ' Counts the predecessors found in MengeC, for example
                                ' predecessors 3 and 5 with MengeC = {3} gives 1 of 2, so the
                                ' activity is not eligible.
                                For Pos = 1 To AnzahlBeendet
                                    If MengeC(Pos) = Idx Then
                                        AnzahlFertig = AnzahlFertig + 1
                                        Exit For
                                    End If
                                Next
                            Next
                            If AnzahlFertig = numv(Vg) Then
                                Zulaessig = -1
                            Else
                                Zulaessig = 0
                            End If
                        End If
                    End If

                    'Vorgang bereits beendet?
                    If Zulaessig = -1 Then
                        ' Finished and active activities are excluded so that nothing is started
                        ' twice.
                        For Idx = 1 To AnzahlBeendet
                            If MengeC(Idx) = Vg Then
                                Zulaessig = 0
                                Exit For
                            End If
                        Next
                    End If

                    'Vorgang bereits aktiv?
                    If Zulaessig = -1 Then
                        For Idx = 1 To AnzahlAktiv
                            If MengeA(Idx) = Vg Then
                                Zulaessig = 0
                                Exit For
                            End If
                        Next
                    End If

                    'Reicht die Restkapazität?
                    If Zulaessig = -1 Then
                        ' Fails if any single resource lacks room; remaining capacity already
                        ' reflects every activity that is currently running.
                        For Res = 1 To NumRes
                            If kjr(Vg, Res) > RestKapazitaet(Res) Then
                                Zulaessig = 0
                            End If
                        Next
                    End If

                    'In Menge D einfügen
                    If Zulaessig = -1 Then
                        ' Appends at the first empty slot, so MengeD lists eligible activities in
                        ' ascending activity number.
                        For Idx = 1 To NumVor
                            If MengeD(Idx) = 0 Then
                                AnzahlEinplanbar = AnzahlEinplanbar + 1
                                MengeD(Idx) = Vg
                                If Not POMVersion Then
                                    ProtokollGrid.AddItem(Local.strVorgang & "" & KnotBez(Vg) & "" & Local.strwirdinMengeDneingefuegt)
                                End If
                                Exit For
                            End If
                        Next
                    End If
                Next

                If Not POMVersion Then
                    ProtokollGrid.AddItem(Local.strAktuelleMengenfuert & "" & AktuellePeriode)
                    Bereich = ProtokollGrid.GetCellRange(ProtokollGrid.Rows.Count - 1, 0)
                    Bereich.StyleNew.BackColor = Farbe(4)
                End If

                'Menge A (aktive Vorgänge)
                Ausgabe = Local.strSet & ""
                ' The set lines stop at the first empty slot, which relies on MengeA being kept
                ' compacted from index 1.
                If AnzahlAktiv > 0 Then
                    For Vg = 1 To NumVor
                        Ausgabe = Ausgabe & KnotBez(MengeA(Vg))
                        If Not (Vg < NumVor AndAlso MengeA(Vg + 1) > 0) Then
                            Exit For
                        End If
                        Ausgabe = Ausgabe & ""
                    Next
                End If
                If Not POMVersion Then
                    ProtokollGrid.AddItem(Ausgabe & "")
                    Bereich = ProtokollGrid.GetCellRange(ProtokollGrid.Rows.Count - 1, 0)
                    Bereich.StyleNew.ForeColor = Color.Black
                    Bereich.StyleNew.BackColor = SystemColors.Window
                End If

                'Menge C (beendete Vorgänge)
                Ausgabe = Local.strSet & ""
                ' MengeC is filled in order of finishing and never has gaps, so the same stop rule
                ' holds.
                If AnzahlBeendet > 0 Then
                    For Vg = 1 To NumVor
                        Ausgabe = Ausgabe & KnotBez(MengeC(Vg))
                        If Not (Vg < NumVor AndAlso MengeC(Vg + 1) > 0) Then
                            Exit For
                        End If
                        Ausgabe = Ausgabe & ""
                    Next
                End If
                If Not POMVersion Then
                    ProtokollGrid.AddItem(Ausgabe & "")
                    Bereich = ProtokollGrid.GetCellRange(ProtokollGrid.Rows.Count - 1, 0)
                    Bereich.StyleNew.ForeColor = Color.Black
                    Bereich.StyleNew.BackColor = SystemColors.Window
                End If

                'Menge D (einplanbare Vorgänge)
                Ausgabe = Local.strSet & ""
                If AnzahlEinplanbar > 0 Then
                    For Vg = 1 To NumVor
                        Ausgabe = Ausgabe & KnotBez(MengeD(Vg))
                        If Not (Vg < NumVor AndAlso MengeD(Vg + 1) > 0) Then
                            Exit For
                        End If
                        Ausgabe = Ausgabe & ""
                    Next
                End If
                If Not POMVersion Then
                    ProtokollGrid.AddItem(Ausgabe & "")
                    Bereich = ProtokollGrid.GetCellRange(ProtokollGrid.Rows.Count - 1, 0)
                    Bereich.StyleNew.ForeColor = Color.Black
                    Bereich.StyleNew.BackColor = SystemColors.Window
                End If

                ' An empty MengeD means no further start is possible now: either scheduling is
                ' complete or time must advance.
                If AnzahlEinplanbar = 0 Then
                    'Alle Vorgänge eingeplant
                    If AnzahlAktiv + AnzahlBeendet = NumVor Then
                        Matloesch(ZeitenGrid, 0, 3)
                        ' These result lines are added whether or not POMVersion is set.
                        ProtokollGrid.AddItem("")
                        ZeitenGrid(0, 1) = Local.strStart
                        ZeitenGrid(0, 2) = Local.strEnde
                        For Vg = 1 To NumVor
                            FEZ(Vg) = CSng(Endzeitpunkt(Vg))
                            ' The start is derived from the end, for example end 7 with duration 3
                            ' gives start 4; latest times are set equal to earliest times, so no
                            ' float is reported.
                            FAZ(Vg) = FEZ(Vg) - d(Vg)
                            SAZ(Vg) = FAZ(Vg)
                            SEZ(Vg) = FEZ(Vg)
                            ProtokollGrid.AddItem(KnotBez(Vg) & "" & Format(FAZ(Vg), "") & "" & Format(FEZ(Vg), ""))
                            ZeitenGrid(Vg, 1) = Format(FAZ(Vg), "")
                            ZeitenGrid(Vg, 2) = Format(FEZ(Vg), "")
                        Next
                        ErgebnisSeite.Show()
                        ErgebnisSeite.Refresh()
                        RessourcenBelastung()
                        gantt()
                        MaschinenGantt()
                        ProtokollGrid.AutoSizeCols()
                        Exit Sub
                    End If

                    ' With nothing running and nothing eligible, time cannot advance and the
                    ' remaining activities can never start, so the run stops with an error.
                    If AnzahlAktiv = 0 Then
                        MsgBox(Local.strFehler & "", MsgBoxStyle.OkOnly)
                        Exit Sub
                    End If

                    If Not POMVersion Then
                        ProtokollGrid.AddItem(Local.strSchritt & "")
                        Bereich = ProtokollGrid.GetCellRange(ProtokollGrid.Rows.Count - 1, 0)
                        Bereich.StyleNew.ForeColor = Color.White
                        Bereich.StyleNew.BackColor = Farbe(1)
                    End If

                    'Nächsten Endzeitpunkt bestimmen
                    AktuellePeriode = 9999
                    For Vg = 1 To AnzahlAktiv
                        If Endzeitpunkt(MengeA(Vg)) <= AktuellePeriode Then
                            AktuellePeriode = CInt(Endzeitpunkt(MengeA(Vg)))
                            AktVorgang = MengeA(Vg)
                            If Not POMVersion Then
                                ProtokollGrid.AddItem(Local.strVorgang & "" & KnotBez(MengeA(Vg)) & "" & Local.strEnde & "" & Endzeitpunkt(MengeA(Vg)))
                            End If
                        End If
                    Next

                    'Beendete Vorgänge in Menge C, Kapazität freigeben
                    For Vg = 1 To AnzahlAktiv
                        ' Every activity ending at the new period finishes together, and each one
                        ' returns its full demand on all resources.
                        If Endzeitpunkt(MengeA(Vg)) = AktuellePeriode Then
                            AnzahlBeendet = AnzahlBeendet + 1
                            MengeC(AnzahlBeendet) = MengeA(Vg)
                            If Not POMVersion Then
                                ProtokollGrid.AddItem(Local.strVorgang & "" & KnotBez(MengeA(Vg)) & "" & Local.strinMengeCneinfuegen)
                            End If
                            For Res = 1 To NumRes
                                RestKapazitaet(Res) = RestKapazitaet(Res) + kjr(MengeA(Vg), Res)
                                If Not POMVersion Then
                                    ProtokollGrid.AddItem(Local.strRessource & "" & Res & "" & Local.strKapazitaet & "" & RestKapazitaet(Res))
                                End If
                            Next
                        End If
                    Next

                    ' Entries are zeroed only after the release loop, because that loop still
                    ' reads MengeA up to the old AnzahlAktiv.
                    For Vg = 1 To AnzahlAktiv
                        If Endzeitpunkt(MengeA(Vg)) = AktuellePeriode Then
                            MengeA(Vg) = 0
                        End If
                    Next

                    'Menge A verdichten
                    ReDim Neu(NumVor)
                    Idx = 0
                    For Vg = 1 To NumVor
                        If MengeA(Vg) > 0 Then
                            Idx = Idx + 1
                            Neu(Idx) = MengeA(Vg)
                        End If
                    Next
                    For Vg = 1 To NumVor
                        MengeA(Vg) = Neu(Vg)
                    Next

                    ' The count is rebuilt from the compacted array, not adjusted by the number of
                    ' finished activities.
                    AnzahlAktiv = 0
                    For Vg = 1 To NumVor
                        If MengeA(Vg) > 0 Then
                            AnzahlAktiv = AnzahlAktiv + 1
                        End If
                    Next
                Else
                    'Vorgang mit der besten Priorität wählen
                    MinPrioritaet = 9999
                    For Vg = 1 To AnzahlEinplanbar
                        If Prio(MengeD(Vg)) < MinPrioritaet Then
                            MinPrioritaet = Prio(MengeD(Vg))
                            AktVorgang = MengeD(Vg)
                        End If
                    Next

                    ' The chosen activity starts at the current period, for example period 4 with
                    ' duration 3 ends at 7, the value the time jump later compares against.
                    Startzeitpunkt(AktVorgang) = AktuellePeriode
                    Endzeitpunkt(AktVorgang) = Startzeitpunkt(AktVorgang) + d(AktVorgang)

                    If Not POMVersion Then
                        For Res = 1 To NumRes
                            If kjr(AktVorgang, Res) > 0 Then
                                ProtokollGrid.AddItem(Local.strEinplanungvon & "" & KnotBez(AktVorgang) & "" & Local.straufRessource & "" & Res)
                                ProtokollGrid.AddItem(Local.strStart & "" & Format(Startzeitpunkt(AktVorgang), "") & "" & Local.strEnde & "" & Format(Endzeitpunkt(AktVorgang), ""))
                            End If
                        Next
                    End If

                    'In Menge A einfügen
                    AnzahlAktiv = AnzahlAktiv + 1
                    For Vg = 1 To NumVor
                        If MengeA(Vg) = 0 Then
                            If Not POMVersion Then
                                ProtokollGrid.AddItem(Local.strVorgang & "" & KnotBez(AktVorgang) & "" & Local.strinMengeAneinfuegen)
                            End If
                            MengeA(Vg) = AktVorgang
                            Exit For
                        End If
                    Next

                    ' Capacity is taken after insertion and before the next pass, so the next
                    ' eligibility check already sees the reduced room in the same period.
                    For Res = 1 To NumRes
                        If kjr(AktVorgang, Res) > 0 Then
                            RestKapazitaet(Res) = RestKapazitaet(Res) - kjr(AktVorgang, Res)
                        End If
                    Next
                End If
            Loop
        End Sub
    End Class
End Namespace
