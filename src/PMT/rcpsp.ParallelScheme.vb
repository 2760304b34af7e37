' Schedules activities under per-resource capacity limits by keeping a current period and, at each
' period, repeatedly starting the ready activity with the lowest Prio value until none fits, then
' jumping to the earliest finish among running activities. Input comes from C1FlexGrid3 (resource
' number in column 2, demand in column 3, capacity per resource row in column 5) and from the
' class arrays numv, vorg, d and Prio, with Priorit called for the chosen rule before Prio is
' read. Three index sets drive the loop: C holds finished activities, A running ones, and D the
' activities that may start now, rebuilt on every pass. When every activity is running or
' finished, the end times are copied into FAZ, FEZ, SAZ and SEZ, written to C1FlexGrid2 and passed
' on to RessourcenBelastung and gantt. Unless POMVersion is set, each step is also logged to
' C1FlexGrid1.
Namespace PMT
    Partial Public Class rcpsp
        Inherits Form

        ''' <summary>
        ''' Takes no parameters and works only on the form's shared arrays, so NumVor, numv, vorg,
        ''' d, KnotBez and Regel must be filled before it runs.
        ''' </summary>
        Private Sub PSS()

            Dim Zaehler, Zaehler2, AktRes, Gewaehlt, Zaehler3, AktPeriode As Integer
            Dim MengeD(), MengeA(), MengeC() As Integer
            Dim Startzeit(), Endzeit() As Object
            Dim AnzahlA, AnzahlD, AnzahlC As Object
            Dim Zulaessig, Index As Integer
            Dim MinPrio As Object
            Dim Zelle As C1.Win.C1FlexGrid.CellRange
            Dim MaxBedarf() As Integer
            Dim Ueberschritten As String
            Dim Restkapazitaet() As Object
            Dim Ausgabe As String
            Dim MengeNeu() As Integer
            Dim Reserve() As Integer
            Dim Merker As Object
            Dim Gefunden As Integer

            ' These arrays are used from index 1 with index 0 left unused, so activity numbers 1
            ' to 20 fit them.
            ReDim MengeD(20)
            ReDim MengeA(20)
            ReDim MengeC(20)
            ReDim Reserve(20)
            ReDim Startzeit(20)
            ReDim Endzeit(20)

            C1FlexGrid1.Clear()

            ' NumRes ends as the highest resource number used by any activity. It starts at -1, so
            ' a grid with no activities leaves the capacity loops below empty.
            NumRes = -1
            For Zaehler = 1 To NumVor
                ResNr(Zaehler) = CInt(Val(C1FlexGrid3(Zaehler, 2)))
                ' Numbers above 20 are capped so they stay inside the 0..20 bounds of MaxBedarf
                ' and Restkapazitaet.
                If ResNr(Zaehler) > 20 Then
                    ResNr(Zaehler) = 20
                End If
                If ResNr(Zaehler) > NumRes Then
                    NumRes = ResNr(Zaehler)
                End If
            Next

            ' Each resource starts at -1, so any demand of zero or more replaces it. A resource
            ' that no activity uses can therefore never be flagged below.
            ReDim MaxBedarf(20)
            For Zaehler = 1 To 20
                MaxBedarf(Zaehler) = -1
            Next

            For Zaehler = 1 To NumVor
                ResBed(Zaehler) = CInt(Val(CStr(C1FlexGrid3(Zaehler, 3))))
                Zaehler2 = ResNr(Zaehler)
                If ResBed(Zaehler) > MaxBedarf(Zaehler2) Then
                    MaxBedarf(Zaehler2) = ResBed(Zaehler)
                End If
            Next

            Ueberschritten = ""
            For AktRes = 1 To NumRes
                ' ResKap is read from the grid here so the comparison uses the current capacities.
                ResKap(AktRes) = CInt(Val(CStr(C1FlexGrid3(AktRes, 5))))
                ' An activity needing more than its resource's total capacity could never start,
                ' so the run stops here instead of looping. For example, a demand of 6 against a
                ' capacity of 5 reports that resource.
                If MaxBedarf(AktRes) > ResKap(AktRes) Then
                    Ueberschritten = Ueberschritten & "" & Format(AktRes, "")
                End If
            Next

            If Ueberschritten <> "" Then
                MsgBox(Local.strKapazitaetsueberschreitungderRessource & "" & Ueberschritten, MsgBoxStyle.Critical, Me.Text)
                C1FlexGrid1.AutoSizeCols()
                Exit Sub
            End If

            AnzahlD = 1
            AnzahlA = 0
            AnzahlC = 0
            Merker = 0
            AktPeriode = 0

            ' Holds the free capacity per resource at the current period. It is reduced when an
            ' activity starts and given back when that activity finishes.
            ReDim Restkapazitaet(20)
            For AktRes = 1 To NumRes
                Restkapazitaet(AktRes) = ResKap(AktRes)
            Next

            ' Folds the rule number into 1..7 by subtracting 7 repeatedly, so 10 becomes 3 and 14
            ' becomes 7. Values of 7 or less are left unchanged.
            Do While Regel > 7
                Regel = Regel - 7
            Loop

            Priorit(Regel)

            If POMVersion = False Then
                Select Case Regel
                    Case 1
                        C1FlexGrid1.AddItem(Local.strKriterium & "" & Local.strKOZlang)
                    Case 2
                        C1FlexGrid1.AddItem(Local.strKriterium & "" & Local.strLOZlang)
                    Case 3
                        C1FlexGrid1.AddItem(Local.strKriterium & "" & Local.strAnzahldirekterNachfolger)
                    Case 4
                        C1FlexGrid1.AddItem(Local.strKriterium & "" & Local.strPufferzeiten)
                    Case 5
                        C1FlexGrid1.AddItem(Local.strKriterium & "" & Local.strKapazitaetsbedarf)
                    Case 6
                        C1FlexGrid1.AddItem(Local.strKriterium & "" & Local.strPositionswert)
                    Case 7
                        C1FlexGrid1.AddItem(Local.strKriterium & "" & Local.strAnzahlNachfolger)
                End Select
            End If

            ' Each pass either starts one activity at AktPeriode or, when none can start, advances
            ' AktPeriode. The loop only ends through the Exit Sub paths below.
            Do
                If POMVersion = False Then
                    C1FlexGrid1.AddItem(Local.strSchritt & "" & Local.strPeriode & "" & Format(AktPeriode, ""))
                    Zelle = C1FlexGrid1.GetCellRange(C1FlexGrid1.Rows.Count - 1, 0)
                    Zelle.StyleNew.ForeColor = Color.Blue
                    Zelle.StyleNew.BackColor = Farbe(2)
                End If

                ' D is rebuilt from scratch on every pass because starting an activity changes
                ' both the free capacity and the running set.
                For Zaehler = 1 To NumVor
                    MengeD(Zaehler) = 0
                Next
                AnzahlD = 0

                For Zaehler = 1 To NumVor
                    ' Zulaessig uses -1 for admissible and 0 for rejected, matching the numeric
                    ' values of True and False in Visual Basic.
                    Zulaessig = -1
                    If Zulaessig = -1 Then
                        If numv(Zaehler) = 0 Then
                            Zulaessig = -1
                        Else
                            Zulaessig = -1
                            Gefunden = 0
                            For Zaehler2 = 1 To numv(Zaehler)
                                Index = vorg(Zaehler, Zaehler2)
                                ' While nothing has finished yet, an activity with any predecessor
                                ' cannot be ready.
                                If AnzahlC = 0 Then
                                    Zulaessig = 0
                                    Exit For
                                End If
                                For Zaehler3 = 1 To AnzahlC
                                    If MengeC(Zaehler3) = Index Then
                                        Gefunden = Gefunden + 1
                                        Exit For
                                    End If
                                Next
                            Next
                            ' An activity is ready only when every listed predecessor was found in
                            ' C. With predecessors 2 and 5 and C holding only 2, Gefunden is 1 and
                            ' the activity is rejected.
                            If Gefunden = numv(Zaehler) Then
                                Zulaessig = -1
                            Else
                                Zulaessig = 0
                            End If
                        End If
                    End If

                    ' Finished and running activities are excluded so that nothing is scheduled
                    ' twice.
                    If Zulaessig = -1 Then
                        For Index = 1 To AnzahlC
                            If MengeC(Index) = Zaehler Then
                                Zulaessig = 0
                                Exit For
                            End If
                        Next
                    End If

                    If Zulaessig = -1 Then
                        For Index = 1 To AnzahlA
                            If MengeA(Index) = Zaehler Then
                                Zulaessig = 0
                                Exit For
                            End If
                        Next
                    End If

                    If Zulaessig = -1 Then
                        ' Only the activity's own resource is checked, against the capacity still
                        ' free at this period.
                        If ResBed(Zaehler) > Restkapazitaet(ResNr(Zaehler)) Then
                            Zulaessig = 0
                        End If
                    End If

                    If Zulaessig = -1 Then
                        ' The activity goes into the first empty slot of D, which was zeroed at
                        ' the start of the pass.
                        For Index = 1 To NumVor
                            If MengeD(Index) = 0 Then
                                AnzahlD = AnzahlD + 1
                                MengeD(Index) = Zaehler
                                If POMVersion = False Then
                                    C1FlexGrid1.AddItem(Local.strVorgang & "" & KnotBez(Zaehler) & "" & Local.strwirdinMengeDneingefuegt)
                                End If
                                Exit For
                            End If
                        Next
                    End If
                Next

                If POMVersion = False Then
                    C1FlexGrid1.AddItem(Local.strAktuelleMengenfuert & "" & AktPeriode)
                    Zelle = C1FlexGrid1.GetCellRange(C1FlexGrid1.Rows.Count - 1, 0)
                    Zelle.StyleNew.BackColor = Farbe(4)
                End If

                ' Each listing walks the slots of A, then C, then D until the next slot is zero,
                ' so it relies on each set being packed from index 1.
                Ausgabe = Local.strSet & ""
                If AnzahlA > 0 Then
                    For Zaehler = 1 To NumVor
                        Ausgabe = Ausgabe & KnotBez(MengeA(Zaehler))
                        If Zaehler < NumVor AndAlso MengeA(Zaehler + 1) > 0 Then
                            Ausgabe = Ausgabe & ""
                        Else
                            Exit For
                        End If
                    Next
                End If
                If POMVersion = False Then
                    C1FlexGrid1.AddItem(Ausgabe & "")
                    Zelle = C1FlexGrid1.GetCellRange(C1FlexGrid1.Rows.Count - 1, 0)
                    Zelle.StyleNew.ForeColor = Color.Black
                    Zelle.StyleNew.BackColor = Color.White
                End If

                Ausgabe = Local.strSet & ""
                If AnzahlC > 0 Then
                    For Zaehler = 1 To NumVor
                        Ausgabe = Ausgabe & KnotBez(MengeC(Zaehler))
                        If Zaehler < NumVor AndAlso MengeC(Zaehler + 1) > 0 Then
                            Ausgabe = Ausgabe & ""
                        Else
                            Exit For
                        End If
                    Next
                End If
                If POMVersion = False Then
                    C1FlexGrid1.AddItem(Ausgabe & "")
                    Zelle = C1FlexGrid1.GetCellRange(C1FlexGrid1.Rows.Count - 1, 0)
                    Zelle.StyleNew.ForeColor = Color.Black
                    Zelle.StyleNew.BackColor = Color.White
                End If

                Ausgabe = Local.strSet & ""
                If AnzahlD > 0 Then
                    For Zaehler = 1 To NumVor
                        Ausgabe = Ausgabe & KnotBez(MengeD(Zaehler))
                        If Zaehler < NumVor AndAlso MengeD(Zaehler + 1) > 0 Then
                            Ausgabe = Ausgabe & ""
                        Else
                            Exit For
                        End If
                    Next
                End If
                If POMVersion = False Then
                    C1FlexGrid1.AddItem(Ausgabe & "")
                    Zelle = C1FlexGrid1.GetCellRange(C1FlexGrid1.Rows.Count - 1, 0)
                    Zelle.StyleNew.ForeColor = Color.Black
                    Zelle.StyleNew.BackColor = Color.White
                End If

                ' An empty D means no activity can start at the current period.
                If AnzahlD = 0 Then
                    ' Every activity is either running or finished, so all start and end times are
                    ' fixed and the schedule is complete.
                    If AnzahlA + AnzahlC = NumVor Then
                        Matloesch(C1FlexGrid2, 0, 3)
                        C1FlexGrid1.AddItem("")
                        C1FlexGrid2(0, 1) = Local.strStart
                        C1FlexGrid2(0, 2) = Local.strEnde
                        For Zaehler = 1 To NumVor
                            ' SAZ and SEZ are set equal to FAZ and FEZ, giving every activity zero
                            ' float in the result.
                            FEZ(Zaehler) = CSng(Endzeit(Zaehler))
                            FAZ(Zaehler) = FEZ(Zaehler) - d(Zaehler)
                            SAZ(Zaehler) = FAZ(Zaehler)
                            SEZ(Zaehler) = FEZ(Zaehler)
                            C1FlexGrid1.AddItem(KnotBez(Zaehler) & "" & Format(FAZ(Zaehler), "") & "" & Format(FEZ(Zaehler), ""))
                            C1FlexGrid2(Zaehler, 1) = Format(FAZ(Zaehler), "")
                            C1FlexGrid2(Zaehler, 2) = Format(FEZ(Zaehler), "")
                        Next
                        C1Chart1.Reset()
                        C1Chart1.Refresh()
                        RessourcenBelastung()
                        gantt()
                        C1FlexGrid1.AutoSizeCols()
                        Exit Sub
                    End If

                    ' Nothing is running and nothing can start, yet not every activity is done, so
                    ' time cannot advance and the run stops with an error.
                    If AnzahlA = 0 Then
                        MsgBox(Local.strFehler & "", MsgBoxStyle.OkOnly)
                        Exit Sub
                    End If

                    If POMVersion = False Then
                        C1FlexGrid1.AddItem(Local.strSchritt & "")
                        Zelle = C1FlexGrid1.GetCellRange(C1FlexGrid1.Rows.Count - 1, 0)
                        Zelle.StyleNew.ForeColor = Color.Blue
                        Zelle.StyleNew.BackColor = Farbe(1)
                    End If

                    ' 9999 is the starting minimum. The smallest end time among running activities
                    ' becomes the new period, so end times 5, 3 and 3 give 3.
                    AktPeriode = 9999
                    For Zaehler = 1 To AnzahlA
                        If Endzeit(MengeA(Zaehler)) < AktPeriode Then
                            AktPeriode = Endzeit(MengeA(Zaehler))
                            Gewaehlt = MengeA(Zaehler)
                            If POMVersion = False Then
                                C1FlexGrid1.AddItem(Local.strVorgang & "" & KnotBez(MengeA(Zaehler)) & "" & Local.strEnde & "" & Endzeit(MengeA(Zaehler)))
                            End If
                        End If
                    Next

                    ' Every activity ending at the new period finishes at once. In the 5, 3, 3
                    ' example, both activities ending at 3 move to C and return their demand to
                    ' their resource.
                    For Zaehler = 1 To AnzahlA
                        If Endzeit(MengeA(Zaehler)) = AktPeriode Then
                            AnzahlC = AnzahlC + 1
                            MengeC(AnzahlC) = MengeA(Zaehler)
                            If POMVersion = False Then
                                C1FlexGrid1.AddItem(Local.strVorgang & "" & KnotBez(MengeA(Zaehler)) & "" & Local.strinMengeCneinfuegen)
                            End If
                            AktRes = ResNr(MengeA(Zaehler))
                            Restkapazitaet(AktRes) = Restkapazitaet(AktRes) + ResBed(MengeA(Zaehler))
                        End If
                    Next

                    ' Finished activities are first blanked in A, then the remaining entries are
                    ' packed to the front, so 4, 0, 7 becomes 4, 7, 0. This keeps the
                    ' zero-terminated listing above valid.
                    For Zaehler = 1 To AnzahlA
                        If Endzeit(MengeA(Zaehler)) = AktPeriode Then
                            MengeA(Zaehler) = 0
                        End If
                    Next

                    ReDim MengeNeu(NumVor)
                    Index = 0
                    For Zaehler = 1 To NumVor
                        If MengeA(Zaehler) > 0 Then
                            Index = Index + 1
                            MengeNeu(Index) = MengeA(Zaehler)
                        End If
                    Next

                    For Zaehler = 1 To NumVor
                        MengeA(Zaehler) = MengeNeu(Zaehler)
                    Next

                    ' AnzahlA is recounted from the packed set rather than decremented.
                    AnzahlA = 0
                    For Zaehler = 1 To NumVor
                        If MengeA(Zaehler) > 0 Then
                            AnzahlA = AnzahlA + 1
                        End If
                    Next
                Else
                    ' Picks the lowest Prio in D, starting from 9999. The strict comparison keeps
                    ' the first of several equal values.
                    MinPrio = 9999
                    For Zaehler = 1 To AnzahlD
                        If Prio(MengeD(Zaehler)) < MinPrio Then
                            MinPrio = Prio(MengeD(Zaehler))
                            Gewaehlt = MengeD(Zaehler)
                        End If
                    Next

                    ' The chosen activity starts at the current period, so period 3 with a
                    ' duration of 4 gives an end time of 7.
                    Startzeit(Gewaehlt) = AktPeriode
                    Endzeit(Gewaehlt) = Startzeit(Gewaehlt) + d(Gewaehlt)

                    If POMVersion = False Then
                        C1FlexGrid1.AddItem(Local.strEinplanungvon & "" & KnotBez(Gewaehlt) & "" & Local.straufRessource & "" & ResNr(Gewaehlt).ToString & "" & Format(Startzeit(Gewaehlt), "") & "" & Format(Endzeit(Gewaehlt) & "", ""))
                    End If

                    AnzahlA = AnzahlA + 1
                    ' The chosen activity goes into the first empty slot of A, which after packing
                    ' is the slot just past the running activities.
                    For Zaehler = 1 To NumVor
                        If MengeA(Zaehler) = 0 Then
                            If POMVersion = False Then
                                C1FlexGrid1.AddItem(Local.strVorgang & "" & KnotBez(Gewaehlt) & "" & Local.strinMengeAneinfuegen)
                            End If
                            MengeA(Zaehler) = Gewaehlt
                            Exit For
                        End If
                    Next

                    ' Capacity is taken for the chosen activity. D is rebuilt on the next pass at
                    ' the same period, so further activities can still start there if capacity
                    ' remains.
                    If ResBed(Gewaehlt) > 0 Then
                        AktRes = ResNr(Gewaehlt)
                        Restkapazitaet(AktRes) = Restkapazitaet(AktRes) - ResBed(Gewaehlt)
                    End If
                End If
            Loop

        End Sub

    End Class
End Namespace
