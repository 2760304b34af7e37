' Builds a resource-constrained schedule with a parallel scheme over several resources, using the
' demands and capacities in the data grids and the durations in d. Activities pass through three
' integer sets: D holds those that may start now, A those running, and C those finished, with 0
' marking an empty slot. Each pass of the main loop rebuilds D at the current period g. It then
' either starts the D member with the lowest Prio value or, when D is empty, moves g to the
' earliest finish in A and frees those activities' resources. When every activity is running or
' finished, the times go to the result sheet and the charts are redrawn; unless POMVersion is set,
' each step is logged to the protocol grid.
Namespace PMT
    Partial Public Class rcpsp
        Inherits Form

        ''' <summary>
        ''' Returns early without scheduling when a demand exceeds its resource's capacity, or when
        ''' nothing can start and nothing is running; otherwise the loop ends only through the
        ''' completion branch.
        ''' </summary>
        Private Sub PSSMulti()
            Dim i, j, k, l, h, g As Integer
            ' Sets D, A and C hold activity numbers from slot 1 on; they are sized for indices up
            ' to 20, so NumVor is expected not to exceed 20.
            Dim MengeD(), MengeA(), MengeC() As Integer
            ' Start and end period per activity number, set when the activity is chosen from D.
            Dim Beginn(), Ende() As Object
            ' Counts of filled slots in D, A and C.
            Dim AnzA, AnzD, AnzC As Object
            ' Frei is -1 while activity i is still a candidate for D and 0 once any test rules it
            ' out.
            Dim Frei, Stelle, Gefunden As Integer
            Dim MinPrio As Object
            Dim r4 As C1.Win.C1FlexGrid.CellRange
            Dim Menge() As Integer
            Dim RESliste As String
            Dim Res() As Object
            Dim LOZ As String
            Dim VorgangsNR() As Integer

            ReDim MengeD(20)
            ReDim MengeA(20)
            ReDim MengeC(20)
            ReDim Beginn(20)
            ReDim Ende(20)

            grdProtokoll.Clear()
            ' NumRes becomes the highest resource number in column 2, capped at 20; entries 1, 3
            ' and 2 give NumRes = 3. With no activities it stays -1 and the resource loops below
            ' do not run.
            NumRes = -1
            For i = 1 To NumVor
                ResNr(i) = CInt(Val(grdDaten(i, 2)))
                If ResNr(i) > 20 Then ResNr(i) = 20
                If ResNr(i) > NumRes Then NumRes = ResNr(i)
            Next

            For j = 1 To NumVor
                For k = 1 To NumRes
                    kjr(j, k) = CInt(grdBedarf(j, k))
                Next
            Next

            ' Menge(k) is the largest single-activity demand on resource k, starting at -1 so any
            ' demand of 0 or more replaces it.
            ReDim Menge(20)
            For k = 1 To 20
                Menge(k) = -1
                For j = 1 To NumVor
                    If kjr(j, k) > Menge(k) Then Menge(k) = kjr(j, k)
                Next
            Next

            RESliste = ""
            ' An activity whose demand exceeds a resource's whole capacity could never start, so
            ' scheduling stops and lists each such resource; demand 5 against capacity 4 triggers
            ' this.
            For k = 1 To NumRes
                ResKap(k) = CInt(Val(grdDaten(k, 3).ToString()))
                If Menge(k) > ResKap(k) Then
                    RESliste = RESliste & "" & Format(k, "")
                End If
            Next
            If RESliste <> "" Then
                MsgBox(Local.strKapazitaetsueberschreitungderRessource & "" & RESliste, MsgBoxStyle.Critical, Me.Text)
                grdProtokoll.AutoSizeCols()
                Exit Sub
            End If

            AnzD = 1
            AnzA = 0
            AnzC = 0
            g = 0
            ' Res holds the remaining capacity per resource; starting an activity subtracts its
            ' demand, and finishing it adds the demand back.
            ReDim Res(20)
            For k = 1 To NumRes
                Res(k) = ResKap(k)
            Next

            ' Brings the rule number into 1 to 7 by steps of 7, so 9 becomes 2 and 14 becomes 7;
            ' values of 7 or less are left unchanged.
            Do While Regel > 7
                Regel = Regel - 7
            Loop
            Priorit(Regel)
            If Not POMVersion Then
                ' Logs the name of the priority rule in use.
                Select Case Regel
                    Case 1
                        grdProtokoll.AddItem(Local.strKriterium & "" & Local.strKOZlang)
                    Case 2
                        grdProtokoll.AddItem(Local.strKriterium & "" & Local.strLOZlang)
                    Case 3
                        grdProtokoll.AddItem(Local.strKriterium & "" & Local.strAnzahldirekterNachfolger)
                    Case 4
                        grdProtokoll.AddItem(Local.strKriterium & "" & Local.strPufferzeiten)
                    Case 5
                        grdProtokoll.AddItem(Local.strKriterium & "" & Local.strKapazitaetsbedarf)
                    Case 6
                        grdProtokoll.AddItem(Local.strKriterium & "" & Local.strPositionswert)
                    Case 7
                        grdProtokoll.AddItem(Local.strKriterium & "" & Local.strAnzahlNachfolger)
                End Select
            End If

            ' Each pass either starts one activity at period g or advances g; the loop has no exit
            ' condition of its own and is left only through the Exit Sub statements in the empty-D
            ' branch.
            Do
                If Not POMVersion Then
                    grdProtokoll.AddItem(Local.strSchritt & "" & Local.strPeriode & "" & Format(g, ""))
                    r4 = grdProtokoll.GetCellRange(grdProtokoll.Rows.Count - 1, 0)
                    r4.StyleNew.ForeColor = Color.White
                    r4.StyleNew.BackColor = Farbe(2)
                End If

                ' D is rebuilt from scratch each pass, because starting an activity lowers Res and
                ' finishing one can release successors.
                For i = 1 To NumVor
                    MengeD(i) = 0
                Next
                AnzD = 0
                For i = 1 To NumVor
                    Frei = -1
                    If Frei = -1 Then
                        ' An activity without predecessors passes the predecessor test at once.
                        If numv(i) = 0 Then
                            Frei = -1
                        Else
                            Frei = -1
                            Gefunden = 0
                            ' Gefunden counts predecessors found in C, and the activity stays
                            ' eligible only when all numv(i) of them are there. While C is empty,
                            ' any activity with a predecessor is ruled out at once.
                            For j = 1 To numv(i)
                                Stelle = vorg(i, j)
                                If AnzC = 0 Then
                                    Frei = 0
                                    GoTo PSS_Pruefen
                                End If
                                For h = 1 To AnzC
                                    If MengeC(h) = Stelle Then
                                        Gefunden = Gefunden + 1
                                        Exit For
                                    End If
                                Next
                            Next
                            If Gefunden <> numv(i) Then
                                Frei = 0
                            Else
                                Frei = -1
                            End If
                        End If
                    End If
PSS_Pruefen:
                    If Frei = -1 Then
                        ' Finished and running activities are excluded, so each activity enters A
                        ' only once.
                        For Stelle = 1 To AnzC
                            If MengeC(Stelle) = i Then
                                Frei = 0
                                Exit For
                            End If
                        Next
                    End If
                    If Frei = -1 Then
                        For Stelle = 1 To AnzA
                            If MengeA(Stelle) = i Then
                                Frei = 0
                                Exit For
                            End If
                        Next
                    End If
                    If Frei = -1 Then
                        ' A single resource with too little remaining capacity rules the activity
                        ' out; with Res = (3, 1) and demands (2, 2), the second resource blocks
                        ' it.
                        For k = 1 To NumRes
                            If kjr(i, k) > Res(k) Then Frei = 0
                        Next
                    End If
                    If Frei = -1 Then
                        ' Placed in the first empty slot; since D was zeroed this pass and i
                        ' rises, D is contiguous from slot 1 and in ascending activity order.
                        For Stelle = 1 To NumVor
                            If MengeD(Stelle) = 0 Then
                                AnzD = AnzD + 1
                                MengeD(Stelle) = i
                                If Not POMVersion Then
                                    grdProtokoll.AddItem(Local.strVorgang & "" & KnotBez(i) & "" & Local.strwirdinMengeDneingefuegt)
                                End If
                                Exit For
                            End If
                        Next
                    End If
                Next

                If Not POMVersion Then
                    grdProtokoll.AddItem(Local.strAktuelleMengenfuert & "" & g)
                    r4 = grdProtokoll.GetCellRange(grdProtokoll.Rows.Count - 1, 0)
                    r4.StyleNew.BackColor = Farbe(4)
                End If

                ' Each set line lists names from slot 1 until the next slot is 0 or NumVor is
                ' reached, so it relies on the set being contiguous.
                LOZ = Local.strSet & ""
                If AnzA > 0 Then
                    For i = 1 To NumVor
                        LOZ = LOZ & KnotBez(MengeA(i))
                        If i < NumVor AndAlso MengeA(i + 1) > 0 Then
                            LOZ = LOZ & ""
                        Else
                            Exit For
                        End If
                    Next
                End If
                If Not POMVersion Then
                    grdProtokoll.AddItem(LOZ & "")
                    r4 = grdProtokoll.GetCellRange(grdProtokoll.Rows.Count - 1, 0)
                    r4.StyleNew.ForeColor = Color.Black
                    r4.StyleNew.BackColor = SystemColors.Window
                End If

                LOZ = Local.strSet & ""
                If AnzC > 0 Then
                    For i = 1 To NumVor
                        LOZ = LOZ & KnotBez(MengeC(i))
                        If i < NumVor AndAlso MengeC(i + 1) > 0 Then
                            LOZ = LOZ & ""
                        Else
                            Exit For
                        End If
                    Next
                End If
                If Not POMVersion Then
                    grdProtokoll.AddItem(LOZ & "")
                    r4 = grdProtokoll.GetCellRange(grdProtokoll.Rows.Count - 1, 0)
                    r4.StyleNew.ForeColor = Color.Black
                    r4.StyleNew.BackColor = SystemColors.Window
                End If

                LOZ = Local.strSet & ""
                If AnzD > 0 Then
                    For i = 1 To NumVor
                        LOZ = LOZ & KnotBez(MengeD(i))
                        If i < NumVor AndAlso MengeD(i + 1) > 0 Then
                            LOZ = LOZ & ""
                        Else
                            Exit For
                        End If
                    Next
                End If
                If Not POMVersion Then
                    grdProtokoll.AddItem(LOZ & "")
                    r4 = grdProtokoll.GetCellRange(grdProtokoll.Rows.Count - 1, 0)
                    r4.StyleNew.ForeColor = Color.Black
                    r4.StyleNew.BackColor = SystemColors.Window
                End If

                ' An empty D means nothing can start at g, so either the schedule is complete or
                ' time must advance.
                If AnzD = 0 Then
                    ' With every activity running or finished, the end times are final. Earliest
                    ' and latest times are set equal, giving zero slack, and FAZ = end − duration,
                    ' so end 7 with duration 3 gives start 4.
                    If AnzA + AnzC = NumVor Then
                        Matloesch(C1Sheet1, 0, 3)
                        grdProtokoll.AddItem("")
                        C1Sheet1(0, 1) = Local.strStart
                        C1Sheet1(0, 2) = Local.strEnde
                        For i = 1 To NumVor
                            FEZ(i) = Ende(i)
                            FAZ(i) = FEZ(i) - d(i)
                            SAZ(i) = FAZ(i)
                            SEZ(i) = FEZ(i)
                            grdProtokoll.AddItem(KnotBez(i) & "" & Format(FAZ(i), "") & "" & Format(FEZ(i), ""))
                            C1Sheet1(i, 1) = Format(FAZ(i), "")
                            C1Sheet1(i, 2) = Format(FEZ(i), "")
                        Next
                        ' Results are in place, so the diagram, resource load and Gantt views are
                        ' rebuilt from them.
                        Diagramm.Clear()
                        Diagramm.Refresh()
                        RessourcenBelastung()
                        gantt()
                        MaschinenGantt()
                        grdProtokoll.AutoSizeCols()
                        Exit Sub
                    End If
                    ' With nothing running, no finish can free capacity or predecessors, so the
                    ' loop could never progress; an error is reported instead.
                    If AnzA = 0 Then
                        MsgBox(Local.strFehler & "", MsgBoxStyle.OkOnly)
                        Exit Sub
                    End If
                    If Not POMVersion Then
                        grdProtokoll.AddItem(Local.strSchritt & "")
                        r4 = grdProtokoll.GetCellRange(grdProtokoll.Rows.Count - 1, 0)
                        r4.StyleNew.ForeColor = Color.White
                        r4.StyleNew.BackColor = Farbe(1)
                    End If
                    ' g jumps to the earliest end among running activities; 9999 is only the
                    ' starting bound, so ends above it would not be picked.
                    g = 9999
                    For i = 1 To AnzA
                        If Ende(MengeA(i)) < g Then
                            g = Ende(MengeA(i))
                            l = MengeA(i)
                            If Not POMVersion Then
                                grdProtokoll.AddItem(Local.strVorgang & "" & KnotBez(MengeA(i)) & "" & Local.strEnde & "" & Ende(MengeA(i)))
                            End If
                        End If
                    Next
                    ' Every activity ending at that same period finishes together: it joins C and
                    ' returns its demands to Res.
                    For i = 1 To AnzA
                        If Ende(MengeA(i)) = g Then
                            AnzC = AnzC + 1
                            MengeC(AnzC) = MengeA(i)
                            If Not POMVersion Then
                                grdProtokoll.AddItem(Local.strVorgang & "" & KnotBez(MengeA(i)) & "" & Local.strinMengeCneinfuegen)
                            End If
                            For k = 1 To NumRes
                                Res(k) = Res(k) + kjr(MengeA(i), k)
                                If Not POMVersion Then
                                    grdProtokoll.AddItem(Local.strRessource & "" & k.ToString() & "" & Local.strKapazitaet & "" & Res(k))
                                End If
                            Next
                        End If
                    Next
                    ' Finished entries are zeroed, then A is compacted through VorgangsNR so its
                    ' members sit contiguous from slot 1 again. VorgangsNR is freshly zeroed, so
                    ' slots past the last member become 0.
                    For i = 1 To AnzA
                        If Ende(MengeA(i)) = g Then
                            MengeA(i) = 0
                        End If
                    Next
                    ReDim VorgangsNR(NumVor)
                    Stelle = 0
                    For i = 1 To NumVor
                        If MengeA(i) > 0 Then
                            Stelle = Stelle + 1
                            VorgangsNR(Stelle) = MengeA(i)
                        End If
                    Next
                    For i = 1 To NumVor
                        MengeA(i) = VorgangsNR(i)
                    Next
                    ' AnzA is recounted from the compacted set, because several activities may
                    ' have finished at once.
                    AnzA = 0
                    For i = 1 To NumVor
                        If MengeA(i) > 0 Then
                            AnzA = AnzA + 1
                        End If
                    Next
                Else
                    ' Picks the D member with the smallest Prio. The test is strict, so ties go to
                    ' the lower activity number: D = {2, 5} with Prio 4 and 4 picks 2.
                    MinPrio = 9999
                    For i = 1 To AnzD
                        If Prio(MengeD(i)) < MinPrio Then
                            MinPrio = Prio(MengeD(i))
                            l = MengeD(i)
                        End If
                    Next
                    ' The chosen activity starts at the current period; g = 3 and d = 4 give an
                    ' end of 7.
                    Beginn(l) = g
                    Ende(l) = Beginn(l) + d(l)
                    If Not POMVersion Then
                        For k = 1 To NumRes
                            If kjr(l, k) > 0 Then
                                grdProtokoll.AddItem(Local.strEinplanungvon & "" & KnotBez(l) & "" & Local.straufRessource & "" & k.ToString() & "" & Format(Beginn(l), "") & "" & Format(Ende(l) & "", ""))
                            End If
                        Next
                    End If
                    ' The activity joins A in the first empty slot, which after compaction lies
                    ' just past the running activities.
                    AnzA = AnzA + 1
                    For i = 1 To NumVor
                        If MengeA(i) = 0 Then
                            If Not POMVersion Then
                                grdProtokoll.AddItem(Local.strVorgang & "" & KnotBez(l) & "" & Local.strinMengeAneinfuegen)
                            End If
                            MengeA(i) = l
                            Exit For
                        End If
                    Next
                    ' Its demands are reserved now, so the next rebuild of D at the same g sees
                    ' only the capacity that is left.
                    For k = 1 To NumRes
                        If kjr(l, k) > 0 Then
                            Res(k) = Res(k) - kjr(l, k)
                        End If
                    Next
                End If
            Loop
        End Sub

    End Class
End Namespace
