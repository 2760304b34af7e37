' Schedules project activities with a parallel scheme that also tracks a single inventory level,
' and logs each step to the protocol grid. The routine reads the start inventory, demands and
' capacities. It then loops over decision points: at each time it rebuilds the eligible set D and
' either starts the eligible activity with the lowest Prio value or, when D is empty, jumps to the
' next finish time among running activities in A and moves them to the completed set C. Activities
' with negative CumBed draw stock when they start, and positive ones add stock when they finish;
' every change is kept for the final inventory table. Once all activities are started, their end
' times become the results and the chart routines run.
Imports Microsoft.VisualBasic.Devices
Imports System.Math
Imports PMT.Module1
Imports PMT.Funktionen
Imports Lassalle.Flow.Specialized
Imports Lassalle.Flow
Imports C1.Win.C1Chart
Imports System.Drawing.Drawing2D
Imports System.Drawing


Namespace PMT
Partial Public Class rcpsp
	Inherits System.Windows.Forms.Form


	Private Sub PSSMultiInventory()

		Dim i As Integer, j As Integer, c As Integer, vAuswahl As Integer, k As Integer, periode As Integer

		Dim bestand_aenderung As New List(Of RCPSPBestandAenderung)
		' These sets are filled from index 1 without gaps, with zero marking a free slot; the
		' logging and insertion loops below rely on that.
		Dim mengeD(20) As Integer     ' zulässige Vorgänge
		Dim mengeA(20) As Integer     ' laufende Vorgänge
		Dim mengeC(20) As Integer     ' beendete Vorgänge
		Dim startZeit(20) As Object
		Dim endZeit(20) As Object
		Dim anzA As Object, anzD As Object, anzC As Object
		Dim zul As Integer, s As Integer
		Dim minPrio As Object
		Dim zelle As C1.Win.C1FlexGrid.CellRange
		Dim fehlerRes As String
		Dim zeile As String
		Dim mengeAneu() As Integer
		Dim anzFertig As Integer
		Dim meldung As String
		Dim spalte1 As String, spalte2 As String, spalte3 As String
		Dim wert As Single

		' Cleared so every activity starts with zero CumBed, meaning it neither draws nor adds
		' stock unless it is set below.
		Array.Clear(CumBed, 0, CumBed.Length)

		Try
			' Non-numeric input makes CInt throw, and the start inventory then falls back to 999.
			Inv = CInt(InputBox("", "", "", 0, 0))
		Catch ex As Exception
			Inv = 999
		End Try
		' The period 0 entry holds the starting stock, so the final inventory table begins from
		' it.
		bestand_aenderung.Add(New RCPSPBestandAenderung With {.Periode = 0, .Bestand = Inv})

		For j = 1 To NumVor
			If KnotBez(j).Equals("") Then
				CumBed(j) = -1
			End If
			If KnotBez(j).Equals("") Then
				CumBed(j) = 1
			End If
		Next j

		fgProtokoll.BeginUpdate()

		' NumRes becomes the highest resource number listed in column 2, capped at 20 so it stays
		' within the 20-slot arrays.
		NumRes = -1
		For i = 1 To NumVor
			ResNr(i) = CInt(Val(fgDaten(i, 2)))
			If ResNr(i) > 20 Then
				ResNr(i) = 20
			End If
			If ResNr(i) > NumRes Then
				NumRes = ResNr(i)
			End If
		Next i

		For i = 1 To NumVor
			For j = 1 To NumRes
				kjr(i, j) = CInt(fgBedarf(i, j))
			Next j
		Next i

		' maximaler Bedarf je Ressource
		Dim maxBedarf(20) As Integer
		' All 20 resource columns are scanned here, not just the first NumRes.
		For c = 1 To 20
			maxBedarf(c) = -1
			For i = 1 To NumVor
				If kjr(i, c) > maxBedarf(c) Then
					maxBedarf(c) = kjr(i, c)
				End If
			Next i
		Next c

		fehlerRes = ""
		For c = 1 To NumRes
			ResKap(c) = CInt(Val(fgDaten(c, 3)))
			If maxBedarf(c) > ResKap(c) Then
				fehlerRes = fehlerRes & "" & Format(c, "")
			End If
		Next c

		' An activity needing more than a resource's capacity could never be started, so the
		' routine stops; EndUpdate balances the earlier BeginUpdate.
		If fehlerRes <> "" Then
			MsgBox(Local.strKapazitaetsueberschreitungderRessource & "" & fehlerRes, MsgBoxStyle.Critical, Me.Text)
			fgProtokoll.EndUpdate()
			Exit Sub
		End If

		anzD = 1
		anzA = 0
		anzC = 0
		periode = 0

		' restKap holds the capacity still free at the current time; it drops when an activity
		' starts and rises when one finishes.
		Dim restKap(20) As Object
		For c = 1 To NumRes
			ResKap(c) = CInt(Val(fgDaten(c, 3)))
			restKap(c) = ResKap(c)
		Next c

		' Folds the rule number into 1..7, e.g. 9 becomes 2 and 15 becomes 1.
		Do While Regel > 7
			Regel = Regel - 7
		Loop

		' Prio, which is read later when choosing from D, is used after this call with the folded
		' rule.
		Priorit(Regel)

		If Not POMVersion Then
			Select Case Regel
				Case 1
					fgProtokoll.AddItem(Local.strKriterium & "" & Local.strKOZlang)
				Case 2
					fgProtokoll.AddItem(Local.strKriterium & "" & Local.strLOZlang)
				Case 3
					fgProtokoll.AddItem(Local.strKriterium & "" & Local.strAnzahldirekterNachfolger)
				Case 4
					fgProtokoll.AddItem(Local.strKriterium & "" & Local.strPufferzeiten)
				Case 5
					fgProtokoll.AddItem(Local.strKriterium & "" & Local.strKapazitaetsbedarf)
				Case 6
					fgProtokoll.AddItem(Local.strKriterium & "" & Local.strPositionswert)
				Case 7
					fgProtokoll.AddItem(Local.strKriterium & "" & Local.strAnzahlNachfolger)
			End Select
		End If

		' Nächster Schritt
		Do
			If Not POMVersion Then
				fgProtokoll.AddItem(Local.strSchritt & "" & Local.strPeriode & "" & Format(periode))
				zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
				zelle.StyleNew.ForeColor = Color.Black
				zelle.StyleNew.BackColor = Farbe(2)
			End If

			' D is rebuilt from scratch at every step, while A and C persist across steps.
			For i = 1 To NumVor
				mengeD(i) = 0
			Next i
			anzD = 0

			For c = 1 To NumRes
				fgProtokoll.AddItem("" & c.ToString() & "" & restKap(c))
			Next c
			fgProtokoll.AddItem("" & periode.ToString() & "" & Inv.ToString())

			' zulässige Vorgänge bestimmen
			For i = 1 To NumVor
				' -1 means still eligible and 0 means excluded; each check below can only turn -1
				' into 0.
				zul = -1
				If zul = -1 Then
					If Module1.numv(i) = 0 Then
						zul = -1
					Else
						zul = -1
						anzFertig = 0
						' Counts predecessors already in C; an activity with predecessors is
						' eligible only if all of them are counted, and none can be counted while
						' C is empty.
						For j = 1 To Module1.numv(i)
							s = vorg(i, j)
							If anzC = 0 Then
								zul = 0
								Exit For
							End If
							For k = 1 To anzC
								If mengeC(k) = s Then
									anzFertig = anzFertig + 1
									Exit For
								End If
							Next k
						Next j
						If anzFertig = Module1.numv(i) Then
							zul = -1
						Else
							zul = 0
						End If
					End If
				End If

				' bereits beendet?
				If zul = -1 Then
					For s = 1 To anzC
						If mengeC(s) = i Then
							zul = 0
							Exit For
						End If
					Next s
				End If

				' bereits eingeplant?
				If zul = -1 Then
					For s = 1 To anzA
						If mengeA(s) = i Then
							zul = 0
							Exit For
						End If
					Next s
				End If

				' Kapazität und Bestand
				If zul = -1 Then
					' Every resource demand must fit the remaining capacity, and a consuming
					' activity needs enough stock: with Inv 5 and CumBed -3 it is eligible, but
					' after it starts Inv is 2, and a second such activity must wait until stock
					' is added.
					For c = 1 To NumRes
						If kjr(i, c) > restKap(c) Then
							zul = 0
						End If
					Next c
					If CumBed(i) < 0 Then
						If Inv < -CumBed(i) Then
							zul = 0
						End If
					End If
				End If

				If zul = -1 Then
					' The activity goes into the first free slot of D.
					For s = 1 To NumVor
						If mengeD(s) = 0 Then
							anzD = anzD + 1
							mengeD(s) = i
							If Not POMVersion Then
								fgProtokoll.AddItem(Local.strVorgang & "" & KnotBez(i) & "" & Local.strwirdinMengeDneingefuegt)
							End If
							Exit For
						End If
					Next s
				End If
			Next i

			If Not POMVersion Then
				fgProtokoll.AddItem(Local.strAktuelleMengenfuert & "" & CStr(periode))
				zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
				zelle.StyleNew.BackColor = Farbe(4)
			End If

			zeile = Local.strSet & ""
			If anzA > 0 Then
				For i = 1 To NumVor
					zeile = zeile & KnotBez(mengeA(i))
					' Stops at the last index or at the first empty slot, which marks the end of
					' the front-filled set.
					If Not (i < NumVor AndAlso mengeA(i + 1) > 0) Then Exit For
					zeile = zeile & ""
				Next i
			End If
			If Not POMVersion Then
				fgProtokoll.AddItem(zeile & "")
				zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
				zelle.StyleNew.ForeColor = Color.Blue
				zelle.StyleNew.BackColor = Color.White
			End If

			zeile = Local.strSet & ""
			If anzC > 0 Then
				For i = 1 To NumVor
					zeile = zeile & KnotBez(mengeC(i))
					If Not (i < NumVor AndAlso mengeC(i + 1) > 0) Then Exit For
					zeile = zeile & ""
				Next i
			End If
			If Not POMVersion Then
				fgProtokoll.AddItem(zeile & "")
				zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
				zelle.StyleNew.ForeColor = Color.Blue
				zelle.StyleNew.BackColor = Color.White
			End If

			zeile = Local.strSet & ""
			If anzD > 0 Then
				For i = 1 To NumVor
					zeile = zeile & KnotBez(mengeD(i))
					If Not (i < NumVor AndAlso mengeD(i + 1) > 0) Then Exit For
					zeile = zeile & ""
				Next i
			End If
			If Not POMVersion Then
				fgProtokoll.AddItem(zeile & "")
				zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
				zelle.StyleNew.ForeColor = Color.Blue
				zelle.StyleNew.BackColor = Color.White
			End If

			' With no eligible activity, the scheme either finishes, fails or advances time.
			If anzD = 0 Then
				' Once every activity is running or done, all start and end times are fixed, so
				' the results can be written even though some end times still lie ahead.
				If anzA + anzC = NumVor Then
					' Planung beendet
					Matloesch(fgErgebnis, 0, 3)
					spalte1 = LSet("", 10)
					spalte2 = LSet("", 10)
					spalte3 = LSet("", 10)
					fgProtokoll.AddItem(spalte1 & spalte2 & spalte3)
					fgErgebnis(0, 1) = Local.strStart
					fgErgebnis(0, 2) = Local.strEnde

					For i = 1 To NumVor
						FEZ(i) = CSng(endZeit(i))
						' Start times are derived back from end time and duration, and the latest
						' times are copied from the earliest ones, so the result shows no float.
						FAZ(i) = FEZ(i) - Module1.d(i)
						SAZ(i) = FAZ(i)
						SEZ(i) = FEZ(i)
						spalte1 = LSet(KnotBez(i), 10)
						spalte2 = LSet(Format(FAZ(i)), 10)
						spalte3 = LSet(Format(FEZ(i)), 10)
						fgProtokoll.AddItem(spalte1 & spalte2 & spalte3)
						fgErgebnis(i, 1) = Format(FAZ(i))
						fgErgebnis(i, 2) = Format(FEZ(i))
					Next i

					fgProtokoll.AddItem("")
					spalte1 = LSet("", 10)
					spalte2 = LSet("", 10)
					fgProtokoll.AddItem(spalte1 & "" & spalte2)

					' Prints every recorded stock change in the order it happened.
					For Each aenderung As RCPSPBestandAenderung In bestand_aenderung
						wert = aenderung.Periode
						spalte1 = LSet(wert.ToString(), 10)
						wert = aenderung.Bestand
						spalte2 = LSet(wert.ToString(), 10)
						fgProtokoll.AddItem(spalte1 & "" & spalte2)
					Next

					pnlErgebnis.Show()
					pnlErgebnis.BringToFront()
					RessourcenBelastung()
					gantt()
					MaschinenGantt()
					fgProtokoll.EndUpdate()
					Exit Sub
				End If

				' With nothing running and nothing eligible, no later time can change the
				' situation, e.g. when stock is too low for every remaining consumer and no
				' producer is left, so the routine reports an error.
				If anzA = 0 Then
					MsgBox(Local.strFehler & "", MsgBoxStyle.OkOnly)
					fgProtokoll.EndUpdate()
					Exit Sub
				End If

				If Not POMVersion Then
					fgProtokoll.AddItem(Local.strSchritt & "")
					zelle = fgProtokoll.GetCellRange(fgProtokoll.Rows.Count - 1, 0)
					zelle.StyleNew.ForeColor = Color.Black
					zelle.StyleNew.BackColor = Farbe(1)
				End If

				' nächstes Ende eines laufenden Vorgangs
				periode = 9999
				' The period starts at a 9999 sentinel and takes the smallest end time among
				' running activities, e.g. activities ending at 4 and 7 move the time to 4.
				For i = 1 To anzA
					If endZeit(mengeA(i)) < periode Then
						periode = CInt(endZeit(mengeA(i)))
						vAuswahl = mengeA(i)
						If Not POMVersion Then
							fgProtokoll.AddItem(Local.strVorgang & "" & KnotBez(mengeA(i)) & "" & Local.strEnde & "" & endZeit(mengeA(i)))
						End If
					End If
				Next i

				' Every activity ending at exactly that time completes together, frees its
				' capacity and, if it produces, raises stock by its CumBed at its finish time.
				For i = 1 To anzA
					If endZeit(mengeA(i)) = periode Then
						anzC = anzC + 1
						mengeC(anzC) = mengeA(i)
						If Not POMVersion Then
							fgProtokoll.AddItem(Local.strVorgang & "" & KnotBez(mengeA(i)) & "" & Local.strinMengeCneinfuegen)
						End If
						For c = 1 To NumRes
							restKap(c) = restKap(c) + kjr(mengeA(i), c)
							If Not POMVersion Then
								fgProtokoll.AddItem("" & c.ToString() & "" & restKap(c))
							End If
						Next c
						If CumBed(mengeA(i)) > 0 Then
							Inv = Inv + CumBed(mengeA(i))
							fgProtokoll.AddItem("" & periode.ToString() & "" & Inv.ToString())
							bestand_aenderung.Add(New RCPSPBestandAenderung With {.Periode = periode, .Bestand = Inv})
						End If
					End If
				Next i

				For i = 1 To anzA
					If endZeit(mengeA(i)) = periode Then
						mengeA(i) = 0
					End If
				Next i

				' Finished entries were zeroed, leaving gaps; copying the remaining ones to the
				' front keeps A gap-free, and anzA is then recounted.
				ReDim mengeAneu(NumVor)
				s = 0
				For i = 1 To NumVor
					If mengeA(i) > 0 Then
						s = s + 1
						mengeAneu(s) = mengeA(i)
					End If
				Next i
				For i = 1 To NumVor
					mengeA(i) = mengeAneu(i)
				Next i

				anzA = 0
				For i = 1 To NumVor
					If mengeA(i) > 0 Then
						anzA = anzA + 1
					End If
				Next i
			Else
				' Vorgang mit der kleinsten Priorität auswählen
				minPrio = 9999
				' minPrio starts at a 9999 sentinel; the strict comparison means ties go to the
				' activity placed earliest in D.
				For i = 1 To anzD
					If Prio(mengeD(i)) < minPrio Then
						minPrio = Prio(mengeD(i))
						vAuswahl = mengeD(i)
					End If
				Next i

				' Only one activity starts per pass; the loop then rebuilds D at the same time, so
				' further activities can start in parallel if capacity and stock still allow.
				startZeit(vAuswahl) = periode
				endZeit(vAuswahl) = startZeit(vAuswahl) + Module1.d(vAuswahl)

				If Not POMVersion Then
					For c = 1 To NumRes
						If kjr(vAuswahl, c) > 0 Then
							fgProtokoll.AddItem(Local.strEinplanungvon & "" & KnotBez(vAuswahl) & "" & Local.straufRessource & "" & c.ToString() & "" & Format(startZeit(vAuswahl)) & "" & Format(endZeit(vAuswahl) & ""))
						End If
					Next c
				End If

				anzA = anzA + 1
				For i = 1 To NumVor
					If mengeA(i) = 0 Then
						If Not POMVersion Then
							meldung = Local.strVorgang & "" & KnotBez(vAuswahl) & "" & Local.strinMengeAneinfuegen
							fgProtokoll.AddItem(meldung)
						End If
						mengeA(i) = vAuswahl
						Exit For
					End If
				Next i

				' Capacity is reserved for the whole duration and returned when the activity ends.
				For c = 1 To NumRes
					If kjr(vAuswahl, c) > 0 Then
						restKap(c) = restKap(c) - kjr(vAuswahl, c)
						fgProtokoll.AddItem("" & c.ToString() & "" & restKap(c))
					End If
				Next c

				' Consuming activities take their stock at start, so later eligibility checks at
				' the same time see the reduced level.
				If CumBed(vAuswahl) < 0 Then
					Inv = Inv + CumBed(vAuswahl)
					fgProtokoll.AddItem("" & periode.ToString() & "" & Inv.ToString())
					bestand_aenderung.Add(New RCPSPBestandAenderung With {.Periode = periode, .Bestand = Inv})
				End If
			End If
		Loop

	End Sub

End Class
End Namespace
