' Builds a schedule for activities 0 to NumVor−1, which are joined by time lags, by placing one
' activity at a time at the first start IsFeasible accepts, and undoes part of the schedule when
' an activity can start only after its latest start. Start times go into S. Earliest and latest
' starts ES and LS are tightened through LongestPath after each placement, and per-period resource
' usage builds up in rk. Each pass of the main loop collects the unplaced activities whose
' predecessors are all placed, keeps those whose ES equals the smallest ES, and tries them in
' ascending Prio order. When Protokoll is set, each step is written to fgProtokoll and the loop
' waits between passes. At the end the results go to FAZ, FEZ and fgTermine, and the charts are
' redrawn.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class rcpsp
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Works entirely on shared form fields: it reads d, deltaij, kjr, Prio, VorgaengerListe,
        ''' nachf and numn, and writes S, ES, LS, rk, FAZ and FEZ. It returns early, leaving the
        ''' schedule incomplete, when fehler is set during a start search, when unscheduling happens
        ''' too often, or when a pushed activity passes its latest-start bound.
        ''' </summary>
        Private Sub PSSNeumannInventory()
            Dim lauf, knoten, zaehler, pos, nr, res, tstar, tmin, aktVorgang, zeit As Integer
            Dim druckstring As String
            Dim anzRueck, maxRueck As Integer
            Dim bereich, zelle As CellRange
            Dim eingabe, iteration, maxDelta, spalte As Integer
            Dim groesse As Object
            Dim gefunden As Integer
            Dim minPrio, minIdx As Integer
            Dim differenz As Object
            Dim listeF As List(Of Integer)
            Dim groesse2 As Object
            Dim minS As Integer
            Dim rueckListe() As Integer
            Dim enthalten As Boolean
            Dim altES, maxES, idxF, idxC, nachfNr As Integer
            Dim altWert As Object
            Dim altES2, altLS As Object

            ' The four lists split the activities: ListC holds placed ones, ListVohneC unplaced
            ' ones, ListG the unplaced ones whose predecessors are all placed, and ListE the part
            ' of ListG tried at the current decision time.
            ListC = New List(Of Integer)
            ListE = New List(Of Integer)
            ListG = New List(Of Integer)
            ListVohneC = New List(Of Integer)
            ' Eingeplant is indexed by activity number plus one, like KnotBez, d, Prio, FAZ and
            ' FEZ, and is cleared so no mark from an earlier run remains.
            Array.Clear(Eingeplant, 0, Eingeplant.Length)
            ' Every protocol row below is added as one string and styled in column 0, so a single
            ' column is enough.
            fgProtokoll.Cols.Count = 1
            tstar = 0
            tmin = 0
            aktVorgang = 0
            zeit = 0
            druckstring = ""
            ' rk covers periods 0 to 200 at first and is grown below to the deadline plus the longest duration.
            Planungshorizont = 200
            ReDim rk(NumRes + 1, Planungshorizont)
            anzRueck = anzRueck
            ' maxRueck caps the number of unscheduling steps at NumVor; anzRueck counts them and,
            ' as a local Integer, starts at 0.
            maxRueck = NumVor
            ' Clears styles over all data columns of fgTermine so highlighting from an earlier run
            ' does not carry over.
            bereich = fgTermine.GetCellRange(0, 1, fgTermine.Rows.Count - 1, fgTermine.Cols.Count - 1)
            bereich.Clear(ClearFlags.Style)
            fgTermine(0, 1) = ""
            fgTermine(0, 2) = ""
            ' p is the 0-based copy of the 1-based durations d, so p(0) = d(1).
            For lauf = 0 To NumVor - 1
                p(lauf) = CInt(d(lauf + 1))
            Next
            ' maxT is the default horizon: the sum, over activities, of the larger of the duration
            ' and the largest positive lag in that activity's row of deltaij. Example: durations 3
            ' and 4 with row maxima 5 and 2 give 5 + 4 = 9.
            maxT = 0
            For lauf = 0 To NumVor - 1
                maxDelta = 0
                For spalte = 0 To NumVor - 1
                    If deltaij(lauf, spalte) > maxDelta Then
                        maxDelta = deltaij(lauf, spalte)
                    End If
                Next
                maxT = maxT + Math.Max(p(lauf), maxDelta)
            Next
            ' Val turns empty or non-numeric input into 0, so any entry that is not positive keeps
            ' the computed maxT and adds no lag.
            eingabe = CInt(Val(InputBox("", Me.Text, maxT.ToString(), -1, -1)))
            If eingabe > 0 Then
                maxT = eingabe
                ' A positive entry replaces maxT and sets a lag of −maxT from the last activity
                ' back to activity 0.
                deltaij(NumVor - 1, 0) = 0 - maxT
            End If
            ' Example: with maxT 300 and longest duration 4 the horizon becomes 304; with maxT 9
            ' it stays 200.
            For lauf = 0 To NumVor - 1
                Planungshorizont = Math.Max(Planungshorizont, maxT + p(lauf))
            Next
            ' ReDim without Preserve allocates a new zeroed rk at the larger size, so no usage is
            ' booked yet.
            ReDim rk(NumRes + 1, Planungshorizont)
            ' Activity 0 is fixed at time 0 and goes into ListC below, before the main loop
            ' starts.
            S(0) = 0
            If Protokoll Then
                ' knoten is still 0 here, so this row reports activity 0; fgTermine rows are
                ' activity number plus one.
                druckstring = "" & knoten.ToString() & "" & ES(knoten).ToString()
                fgProtokoll.AddItem(druckstring)
                fgTermine(1, 1) = S(0)
                fgTermine(1, 2) = S(0) + d(1)
            End If
            ListC.Add(0)
            zeit = 0
            ' Every activity other than 0 starts unplaced.
            For lauf = 0 To NumVor - 1
                If lauf > 0 Then
                    ListVohneC.Add(lauf)
                End If
            Next
            ' Prio is read only after this call; lower Prio values are tried first.
            Priorit(Regel)
            If Protokoll Then
                For zaehler = 0 To ListVohneC.Count - 1
                    knoten = ListVohneC(zaehler)
                    druckstring = "" & KnotBez(knoten + 1) & "" & ES(knoten).ToString() & "" & Prio(knoten + 1).ToString()
                    fgProtokoll.AddItem(druckstring)
                Next
            End If
            ' Capacities come from column 3 of fgRessourcen, one row per resource 1..NumRes;
            ' non-numeric cells give 0.
            For res = 1 To NumRes
                ResKap(res) = CInt(Val(fgRessourcen(res, 3)))
            Next
            iteration = 0
            ' Each pass places, postpones or unschedules activities; the condition fails only once
            ' ListC holds all NumVor activities, activity 0 included.
            Do While ListC.Count < NumVor
                iteration = iteration + 1
                If Protokoll Then
                    druckstring = "" & iteration.ToString()
                    fgProtokoll.AddItem(druckstring)
                    zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
                    zelle.StyleNew.ForeColor = Color.Yellow
                    zelle.StyleNew.BackColor = Color.Black
                    With fgProtokoll
                        groesse = .Font.Size
                        groesse = groesse * 1.1
                        zelle.StyleNew.Font = New Font(.Font.Name, groesse, .Font.Style, .Font.Unit)
                    End With
                End If
                ' ListG is rebuilt from scratch each pass: an unplaced activity qualifies when
                ' every entry of its Vorgaenger list is found in ListC.
                ListG = New List(Of Integer)
                For zaehler = 0 To ListVohneC.Count - 1
                    Try
                        Dim alleVorg As Boolean = True
                        knoten = ListVohneC(zaehler)
                        Dim pred As PredListe = CType(VorgaengerListe(knoten), PredListe)
                        For Each lauf In pred.Vorgaenger
                            gefunden = -1
                            For nr = 0 To ListC.Count - 1
                                If ListC(nr) = lauf Then
                                    gefunden = lauf
                                End If
                            Next
                            If gefunden < 0 Then
                                alleVorg = False
                            End If
                        Next
                        If alleVorg Then
                            ListG.Add(knoten)
                            ' Eingeplant 2 marks ready activities; later code sets 1 for placed
                            ' ones and 0 for removed ones.
                            Eingeplant(knoten + 1) = 2
                        End If
                    Catch ex As Exception
                        ListG.Add(knoten)
                    End Try
                Next
                If Protokoll Then
                    druckstring = Local.strSet & ""
                    For zaehler = 0 To ListG.Count - 1
                        druckstring = druckstring & KnotBez(ListG(zaehler) + 1) & ""
                    Next
                    druckstring = druckstring & ""
                    fgProtokoll.AddItem(druckstring)
                    zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
                    zelle.StyleNew.ForeColor = Color.DarkGreen
                    zelle.StyleNew.BackColor = Color.White
                End If
                ' Stepping mode: the continue button is enabled and the loop spins on DoEvents; it
                ' exits only when blnFlag becomes False, which only code run by DoEvents can do.
                If Protokoll Then
                    btnWeiter.Enabled = True
                    btnStart.Enabled = False
                    bild3(1)
                    gantt2()
                    pnlProtokoll.BringToFront()
                    fgProtokoll.TopRow = fgProtokoll.Rows.Count - 1
                    blnFlag = True
                    Do While blnFlag
                        lngctr = lngctr + 1
                        Application.DoEvents()
                    Loop
                End If
                ' tmin is the smallest ES among ready activities and serves as the decision time;
                ' 9999 is only the start value for the minimum. Example: ES values 4, 2, 2 give
                ' tmin 2.
                tmin = 9999
                For zaehler = 0 To ListG.Count - 1
                    knoten = ListG(zaehler)
                    tmin = Math.Min(tmin, ES(knoten))
                Next
                If Protokoll Then
                    druckstring = Local.strAktuellerEinplanungszeitpunkt & "" & tmin.ToString()
                    fgProtokoll.AddItem(druckstring)
                    zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
                    zelle.StyleNew.ForeColor = Color.Black
                    zelle.StyleNew.BackColor = Farbe(2)
                End If
                ' ListE keeps only the ready activities whose ES equals tmin; with ES 4, 2, 2 it
                ' holds the two with ES 2.
                ListE = New List(Of Integer)
                For zaehler = 0 To ListG.Count - 1
                    knoten = ListG(zaehler)
                    If ES(knoten) = tmin Then
                        ListE.Add(knoten)
                    End If
                Next
                If Protokoll Then
                    druckstring = Local.strSet & ""
                    For knoten = 0 To ListE.Count - 1
                        druckstring = druckstring & KnotBez(ListE(knoten) + 1) & ""
                    Next
                    druckstring = druckstring & ""
                    fgProtokoll.AddItem(druckstring)
                    zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
                    zelle.StyleNew.ForeColor = Color.Blue
                    zelle.StyleNew.BackColor = Color.White
                End If
                ' Activities in ListE are handled one at a time; an unscheduling step empties
                ' ListE to force a fresh pass.
                Do While ListE.Count > 0
                    ' The lowest Prio wins, and because the comparison is strict a tie goes to the
                    ' entry earliest in ListE. Example: Prio 3, 1, 1 picks the second entry.
                    minPrio = 9999
                    minIdx = 0
                    For zaehler = 0 To ListE.Count - 1
                        knoten = ListE(zaehler)
                        If Prio(knoten + 1) < minPrio Then
                            minPrio = Prio(knoten + 1)
                            minIdx = zaehler
                            aktVorgang = knoten
                        End If
                    Next
                    ListE.RemoveAt(minIdx)
                    If Protokoll Then
                        druckstring = Local.strNaechsterVorgang & "" & KnotBez(aktVorgang + 1)
                        fgProtokoll.AddItem(druckstring)
                    End If
                    ' The start search scans upward from ES one period at a time; zeit is
                    ' decremented first because the loop increments before each test.
                    zeit = ES(aktVorgang)
                    tstar = -1
                    If Protokoll Then
                        druckstring = "" & Local.strtstarbestimmen
                        fgProtokoll.AddItem(druckstring)
                    End If
                    zeit = zeit - 1
                    Do While tstar < 0
                        zeit = zeit + 1
                        ' The first zeit for which IsFeasible accepts the window zeit to zeit + p
                        ' becomes tstar, so tstar is never below ES. If fehler is set during the
                        ' search, the routine leaves at once with the schedule incomplete.
                        If IsFeasible(aktVorgang, zeit, zeit + p(aktVorgang)) Then
                            tstar = zeit
                            Exit Do
                        End If
                        If fehler Then
                            Exit Sub
                        End If
                    Loop
                    If Protokoll Then
                        If tstar <= LS(aktVorgang) Then
                            druckstring = "" & tstar.ToString() & "" & KnotBez(aktVorgang + 1) & "" & LS(aktVorgang).ToString()
                        Else
                            druckstring = "" & tstar.ToString() & "" & KnotBez(aktVorgang + 1) & "" & LS(aktVorgang).ToString() & "" & tstar.ToString() & "" & LS(aktVorgang).ToString() & "" & (tstar - LS(aktVorgang)).ToString()
                        End If
                        fgProtokoll.AddItem(druckstring)
                    End If
                    ' A tstar beyond LS means the activity cannot start by its latest start given
                    ' the current placements, so part of the schedule is undone. differenz is the
                    ' overshoot: tstar 12 with LS 9 gives 3.
                    If tstar > LS(aktVorgang) Then
                        differenz = tstar - LS(aktVorgang)
                        If Protokoll Then
                            druckstring = "" & KnotBez(aktVorgang + 1) & "" & differenz.ToString() & ""
                            fgProtokoll.AddItem(druckstring)
                            zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
                            zelle.StyleNew.ForeColor = Color.Yellow
                            zelle.StyleNew.BackColor = Color.Red
                            With fgProtokoll
                                groesse2 = .Font.Size
                                groesse2 = groesse2 * 1.1
                                zelle.StyleNew.Font = New Font(.Font.Name, groesse2, .Font.Style, .Font.Unit)
                            End With
                        End If
                        ' anzRueck counts unscheduling steps over the whole run, not per activity.
                        anzRueck = anzRueck + 1
                        listeF = New List(Of Integer)
                        If Protokoll Then
                            druckstring = Local.strSet & "" & KnotBez(aktVorgang + 1) & "" & LS(aktVorgang).ToString()
                            fgProtokoll.AddItem(druckstring)
                        End If
                        ' listeF collects the placed activities whose start minus the longest path
                        ' from the current activity to them equals LS of the current activity,
                        ' that is, the placements that fix that latest start. Example: LS 9, start
                        ' 14 and path 5 give 14 − 5 = 9, so that activity joins listeF.
                        For lauf = 0 To ListC.Count - 1
                            knoten = ListC(lauf)
                            If Protokoll Then
                                druckstring = knoten.ToString() & "" & S(knoten).ToString() & "" & LongestPath(aktVorgang, knoten).ToString() & "" & (S(knoten) - LongestPath(aktVorgang, knoten)).ToString()
                                If LS(aktVorgang) = S(knoten) - LongestPath(aktVorgang, knoten) Then
                                    druckstring = druckstring & "" & KnotBez(aktVorgang + 1) & ""
                                End If
                                fgProtokoll.AddItem(druckstring)
                                If LS(aktVorgang) = S(knoten) - LongestPath(aktVorgang, knoten) Then
                                    zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
                                    zelle.StyleNew.BackColor = Color.LightGreen
                                End If
                            End If
                            If LS(aktVorgang) = S(knoten) - LongestPath(aktVorgang, knoten) Then
                                listeF.Add(knoten)
                            End If
                        Next
                        If Protokoll Then
                            druckstring = Local.strSet & ""
                            For knoten = 0 To listeF.Count - 1
                                druckstring = druckstring & KnotBez(listeF(knoten) + 1) & ""
                            Next
                            druckstring = druckstring & ""
                            fgProtokoll.AddItem(druckstring)
                            zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
                            zelle.StyleNew.ForeColor = Color.Red
                            zelle.StyleNew.BackColor = Color.White
                        End If
                        ' More steps than NumVor, or no placement that fixes LS, ends the run with
                        ' an error box.
                        If anzRueck > maxRueck Or listeF.Count = 0 Then
                            MsgBox("", MsgBoxStyle.Critical, Me.Text)
                            Exit Sub
                        End If
                        ' Each activity in listeF is pushed right: its ES becomes its old start
                        ' plus differenz and it leaves ListC. The run ends if the new ES passes
                        ' −LongestPath(knoten, 0). Example: start 14 plus 3 gives ES 17.
                        For lauf = 0 To listeF.Count - 1
                            knoten = listeF(lauf)
                            altES = ES(knoten)
                            ES(knoten) = CInt(S(knoten) + differenz)
                            If Protokoll Then
                                druckstring = KnotBez(knoten + 1) & "" & altES.ToString() & "" & ES(knoten).ToString() & "" & KnotBez(knoten + 1) & "" & ES(knoten).ToString()
                                fgProtokoll.AddItem(druckstring)
                                fgTermine(knoten + 1, 1) = ""
                                fgTermine(knoten + 1, 2) = ""
                            End If
                            ' Every listeF entry was taken from ListC, so IndexOf finds it.
                            nr = ListC.IndexOf(knoten)
                            ListC.RemoveAt(nr)
                            If Protokoll Then
                                Eingeplant(knoten + 1) = 0
                            End If
                            If ES(knoten) > 0 - LongestPath(knoten, 0) Then
                                MsgBox("", MsgBoxStyle.Critical, Me.Text)
                                Exit Sub
                            End If
                        Next
                        ' minS is the earliest old start among the pushed activities; INF is
                        ' converted to Integer as the start value for the minimum.
                        minS = CInt(INF)
                        For lauf = 0 To listeF.Count - 1
                            knoten = listeF(lauf)
                            If S(knoten) < minS Then
                                minS = S(knoten)
                            End If
                        Next
                        If Protokoll Then
                            druckstring = ""
                            For lauf = 0 To listeF.Count - 1
                                knoten = listeF(lauf)
                                druckstring = druckstring & S(knoten).ToString()
                            Next
                            druckstring = druckstring & "" & minS
                            fgProtokoll.AddItem(druckstring)
                            zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
                            zelle.StyleNew.ForeColor = Color.Red
                            zelle.StyleNew.BackColor = Color.White
                        End If
                        ' rueckListe has NumVor + 1 slots, all set to −1, so a −1 after the last
                        ' entry ends the scans below even if every activity were collected.
                        ReDim rueckListe(NumVor)
                        For lauf = 0 To NumVor
                            rueckListe(lauf) = -1
                        Next
                        pos = -1
                        ' Each still-placed activity that starts after minS is collected and then
                        ' removed from ListC. Example: minS 14 removes placed starts 15 and 20 but
                        ' keeps one at 14.
                        For lauf = 0 To ListC.Count - 1
                            knoten = ListC(lauf)
                            If S(knoten) > minS Then
                                pos = pos + 1
                                rueckListe(pos) = knoten
                            End If
                        Next
                        For lauf = 0 To NumVor
                            knoten = rueckListe(lauf)
                            If knoten <= -1 Then
                                Exit For
                            End If
                            ListC.Remove(knoten)
                            If Protokoll Then
                                Eingeplant(knoten + 1) = 0
                            End If
                        Next
                        If Protokoll Then
                            druckstring = "" & minS & ""
                            For lauf = 0 To NumVor
                                knoten = rueckListe(lauf)
                                If knoten <= -1 Then
                                    Exit For
                                End If
                                druckstring = druckstring & KnotBez(knoten + 1)
                                fgProtokoll.AddItem(druckstring)
                                fgTermine(knoten + 1, 1) = ""
                                fgTermine(knoten + 1, 2) = ""
                            Next
                        End If
                        enthalten = False
                        ' ListVohneC is rebuilt as every activity number 0..NumVor−1 that is not
                        ' in ListC, so it matches ListC's complement again.
                        ListVohneC.Clear()
                        For lauf = 0 To NumVor - 1
                            enthalten = False
                            For nr = 0 To ListC.Count - 1
                                knoten = ListC(nr)
                                If knoten = lauf Then
                                    enthalten = True
                                    Exit For
                                End If
                            Next
                            If Not enthalten Then
                                ListVohneC.Add(lauf)
                            End If
                        Next
                        If Protokoll Then
                            druckstring = Local.strSet & ""
                            For knoten = 0 To ListC.Count - 1
                                druckstring = druckstring & KnotBez(ListC(knoten) + 1) & ""
                            Next
                            druckstring = druckstring & ""
                            fgProtokoll.AddItem(druckstring)
                            zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
                            zelle.StyleNew.ForeColor = Color.Blue
                            zelle.StyleNew.BackColor = Color.White
                        End If
                        druckstring = ""
                        ' ES and LS of each unplaced activity are computed again. ES is the
                        ' largest of the path from activity 0, each pushed listeF ES plus its
                        ' path, and each remaining start plus its path. LS is the smallest of
                        ' −LongestPath(k, 0) and each remaining start minus the path back.
                        ' Example: a path from 0 of 4, a pushed ES of 7 with path 2, and a start
                        ' of 3 with path 5 give ES = max(4, 9, 8) = 9.
                        For lauf = 0 To ListVohneC.Count - 1
                            knoten = ListVohneC(lauf)
                            maxES = -99999
                            For idxF = 0 To listeF.Count - 1
                                nr = listeF(idxF)
                                If ES(nr) + LongestPath(nr, knoten) > maxES Then
                                    maxES = ES(nr) + LongestPath(nr, knoten)
                                End If
                            Next
                            ES(knoten) = Math.Max(LongestPath(0, knoten), maxES)
                            LS(knoten) = 0 - LongestPath(knoten, 0)
                            For idxC = 0 To ListC.Count - 1
                                nr = ListC(idxC)
                                ES(knoten) = Math.Max(ES(knoten), S(nr) + LongestPath(nr, knoten))
                                LS(knoten) = Math.Min(LS(knoten), S(nr) - LongestPath(knoten, nr))
                            Next
                        Next
                        If Protokoll Then
                            druckstring = ""
                            For knoten = 0 To NumVor - 1
                                druckstring = druckstring & ES(knoten).ToString() & ""
                            Next
                            druckstring = druckstring & ""
                            fgProtokoll.AddItem(druckstring)
                            zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
                            zelle.StyleNew.ForeColor = Color.Blue
                            zelle.StyleNew.BackColor = Color.White
                            druckstring = ""
                            For knoten = 0 To NumVor - 1
                                druckstring = druckstring & LS(knoten).ToString() & ""
                            Next
                            druckstring = druckstring & ""
                            fgProtokoll.AddItem(druckstring)
                            zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
                            zelle.StyleNew.ForeColor = Color.Blue
                            zelle.StyleNew.BackColor = Color.White
                        End If
                        ' rk is rebuilt only from the activities still in ListC, because the
                        ' removed ones had their usage booked earlier.
                        Array.Clear(rk, 0, rk.Length)
                        For pos = 0 To ListC.Count - 1
                            lauf = ListC(pos)
                            ' Usage is booked for periods S + 1 through S + p inclusive. S + p must
                            ' stay within Planungshorizont, the second bound of rk.
                            For zeit = S(lauf) + 1 To S(lauf) + p(lauf)
                                For res = 1 To NumRes
                                    rk(res, zeit) = rk(res, zeit) + kjr(lauf + 1, res)
                                Next
                            Next
                        Next
                        ' Emptying ListE ends the inner loop, so the outer loop recomputes ListG
                        ' from the reduced ListC.
                        ListE.Clear()
                    Else
                        If Protokoll Then
                            druckstring = "" & tstar.ToString() & "" & tmin.ToString()
                            fgProtokoll.AddItem(druckstring)
                            zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
                            zelle.StyleNew.ForeColor = Color.Black
                            zelle.StyleNew.BackColor = Farbe(2)
                        End If
                        ' An activity is placed only when its found start is not after tmin; a
                        ' later start leaves it unplaced and only raises ES in the Else branch.
                        If tstar <= tmin Then
                            S(aktVorgang) = tstar
                            If Protokoll Then
                                fgTermine(aktVorgang + 1, 1) = S(aktVorgang).ToString()
                                fgTermine(aktVorgang + 1, 2) = S(aktVorgang) + CDbl(d(aktVorgang + 1).ToString())
                            End If
                            ListC.Add(aktVorgang)
                            ListVohneC.Remove(aktVorgang)
                            If Protokoll Then
                                Eingeplant(aktVorgang + 1) = 0
                            End If
                            If Protokoll Then
                                Eingeplant(aktVorgang + 1) = 1
                                FAZ(aktVorgang + 1) = S(aktVorgang)
                                FEZ(aktVorgang + 1) = S(aktVorgang) + p(aktVorgang)
                                druckstring = "" & KnotBez(aktVorgang + 1) & "" & Local.strStart & "" & KnotBez(aktVorgang + 1) & "" & S(aktVorgang).ToString() & ""
                                druckstring = druckstring & S(aktVorgang).ToString() & "" & (S(aktVorgang) + p(aktVorgang)).ToString() & ""
                                fgProtokoll.AddItem(druckstring)
                            End If
                            ' Adds this activity's demand kjr in periods tstar + 1 through tstar +
                            ' p, so rk stays the summed demand of every activity in ListC.
                            For zeit = tstar + 1 To tstar + p(aktVorgang)
                                For res = 1 To NumRes
                                    rk(res, zeit) = rk(res, zeit) + kjr(aktVorgang + 1, res)
                                Next
                            Next
                            If Protokoll Then
                                druckstring = Local.strSet & ""
                                For knoten = 0 To ListC.Count - 1
                                    druckstring = druckstring & KnotBez(ListC(knoten) + 1) & ""
                                Next
                                druckstring = druckstring & ""
                                fgProtokoll.AddItem(druckstring)
                                zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
                                zelle.StyleNew.ForeColor = Color.Blue
                                zelle.StyleNew.BackColor = Color.White
                            End If
                            ' Spreads the new start through LongestPath: each unplaced activity's
                            ' ES rises to at least S plus the path out, and its LS falls to at
                            ' most S minus the path back. Example: S 5, path out 3 and path back 2
                            ' give ES ≥ 8 and LS ≤ 3.
                            For zaehler = 0 To ListVohneC.Count - 1
                                knoten = ListVohneC(zaehler)
                                altES2 = ES(knoten)
                                altLS = LS(knoten)
                                ES(knoten) = Math.Max(ES(knoten), S(aktVorgang) + LongestPath(aktVorgang, knoten))
                                LS(knoten) = Math.Min(LS(knoten), S(aktVorgang) - LongestPath(knoten, aktVorgang))
                                If Protokoll Then
                                    If ES(knoten) <> altES2 Then
                                        druckstring = "" & KnotBez(knoten + 1) & "" & ES(knoten).ToString()
                                        fgProtokoll.AddItem(druckstring)
                                    End If
                                    If LS(knoten) <> altLS Then
                                        druckstring = "" & KnotBez(knoten + 1) & "" & LS(knoten).ToString()
                                        fgProtokoll.AddItem(druckstring)
                                    End If
                                End If
                            Next
                        Else
                            If Protokoll Then
                                druckstring = Local.strFruehesteEinplanungsperiode & "" & tstar.ToString() & "" & tmin.ToString() & "" & Local.strESjAnpassen
                                fgProtokoll.AddItem(druckstring)
                                zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
                                zelle.StyleNew.ForeColor = Color.Black
                            End If
                            druckstring = ""
                            ' tstar is at least ES, so this sets ES to tstar; the activity stays
                            ' in ListVohneC and is offered again in a later pass.
                            ES(aktVorgang) = Math.Max(ES(aktVorgang), tstar)
                            If Protokoll Then
                                druckstring = "" & KnotBez(aktVorgang + 1) & ""
                                fgProtokoll.AddItem(druckstring)
                                druckstring = "" & KnotBez(aktVorgang + 1) & "" & ES(aktVorgang).ToString()
                                fgProtokoll.AddItem(druckstring)
                            End If
                            ' Only unplaced activities listed in nachf for the current activity,
                            ' for indices 1..numn, get their ES raised to tstar plus the path; all
                            ' others keep their ES.
                            For zaehler = 0 To ListVohneC.Count - 1
                                knoten = ListVohneC(zaehler)
                                altWert = ES(knoten)
                                For nachfNr = 1 To numn(aktVorgang)
                                    lauf = nachf(aktVorgang, nachfNr)
                                    If lauf = knoten Then
                                        ES(knoten) = Math.Max(ES(knoten), tstar + LongestPath(aktVorgang, knoten))
                                    End If
                                    If Protokoll Then
                                        If ES(knoten) <> altWert Then
                                            druckstring = "" & KnotBez(knoten + 1) & "" & ES(knoten).ToString()
                                            fgProtokoll.AddItem(druckstring)
                                        End If
                                    End If
                                Next
                            Next
                        End If
                    End If
                Loop
            Loop
            fgTermine(0, 1) = ""
            fgTermine(0, 2) = ""
            ' Once every activity is placed, FAZ and FEZ take start and start + p at index plus
            ' one, and fgTermine shows them in columns 1 and 2.
            For lauf = 0 To NumVor - 1
                knoten = lauf + 1
                FEZ(knoten) = S(lauf) + p(lauf)
                FAZ(knoten) = S(lauf)
                fgTermine(knoten, 1) = FAZ(knoten) & ""
                fgTermine(knoten, 2) = FEZ(knoten) & ""
                zelle = fgTermine.GetCellRange(0, 3, fgTermine.Rows.Count - 1, fgTermine.Cols.Count - 1)
                zelle.Clear(ClearFlags.Style)
            Next
            fgProtokoll.AddItem("")
            ' Charts and resource load are redrawn from the final schedule, and the buttons are
            ' reset so a new run can be started.
            Diagramm.Clear()
            Diagramm.Refresh()
            RessourcenBelastung()
            gantt()
            MaschinenGantt()
            fgProtokoll.Refresh()
            btnWeiter.Enabled = False
            btnStart.Enabled = True
        End Sub

    End Class
End Namespace
