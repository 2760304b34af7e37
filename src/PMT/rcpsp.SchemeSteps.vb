' Steps through a resource-constrained schedule one button press at a time, using the caption of
' cmdSchritt to pick which phase runs on each call. The setup phase reads resource numbers,
' demands and capacities from flexVorgaenge, then logs the priority rule. A decision phase builds
' set D: activities whose predecessors are all in C, that are in neither A nor C, and that fit the
' free capacity. It then moves the member with the smallest Prio value into A. A time phase jumps
' to the earliest end in A, moves those activities to C and releases their capacity, while static
' sets and counters carry the schedule between calls.
Option Strict Off
Option Explicit On

Imports C1.Win

Namespace PMT
Partial Public Class rcpsp
	Inherits System.Windows.Forms.Form
	
	
	Sub PSSInteraktiv()
		
		Dim i, j, k, Vorgang, ii, n As Integer
		Dim minPrio As Object
		Dim r1 As C1.Win.C1FlexGrid.CellRange
		Dim rr() As Integer
		Dim s As String
		Dim Menge As String
		Dim anzBeendet As Integer
		
		' These Static locals keep the schedule alive between button presses: the current period,
		' the sets D, A, C with their counts, free capacity per resource, and start and end per
		' activity.
		Static aktPeriode As Integer
		' Set slots 1 to 20 are used, and a zero slot counts as empty because activity numbers
		' start at 1.
		Static MengeD(20) As Integer
		Static MengeA(20) As Integer
		Static MengeC(20) As Integer
		Static MengeB(20) As Integer
		Static freieKap(20) As Object
		Static Beginn(20) As Object
		Static Ende(20) As Object
		Static anzA, anzD, anzC, anzB As Integer
		Static ok As Integer
		
		' Initialisierung
		If cmdSchritt.Text = "" Then
			Array.Clear(Eingeplant, 0, Eingeplant.Length)
			' Erasing and re-dimensioning leaves every set slot at zero, which the insertion loops
			' read as free.
			Erase MengeD, MengeA, MengeC, MengeB
			ReDim MengeD(20)
			ReDim MengeA(20)
			ReDim MengeC(20)
			ReDim MengeB(20)
			Netzplan.Invalidate()
			Netzplan.Update()
			
			NumRes = -1
			For i = 1 To NumVor
				' The resource number is clamped to the array bound, so a value of 25 becomes 20.
				' NumRes ends as the largest resource number used by any activity.
				ResNr(i) = CInt(Val(flexVorgaenge(i, 2)))
				If ResNr(i) > 20 Then
					ResNr(i) = 20
				End If
				If ResNr(i) > NumRes Then
					NumRes = ResNr(i)
				End If
			Next i
			
			' maximalen Bedarf je Ressource bestimmen
			ReDim rr(20)
			For i = 1 To 20
				rr(i) = -1
			Next i
			For i = 1 To NumVor
				' rr(j) keeps the largest single demand on resource j. For example, demands of 3
				' and 5 give rr(j) = 5.
				ResBed(i) = CInt(Val(CStr(flexVorgaenge(i, 3))))
				j = ResNr(i)
				If ResBed(i) > rr(j) Then
					rr(j) = ResBed(i)
				End If
			Next i
			
			s = ""
			For k = 1 To NumRes
				' The capacity of resource k comes from column 5 of row k in the activity grid.
				ResKap(k) = CInt(Val(CStr(flexVorgaenge(k, 5))))
				' A resource is listed if any single activity needs more than its capacity. For
				' example, rr = 5 against a capacity of 4 flags it, and the jump to Anzeige then
				' skips the rest of setup.
				If rr(k) > ResKap(k) Then
					s = s & "" & Format(k, "")
				End If
			Next k
			If s <> "" Then
				MsgBox(Local.strKapazitaetsueberschreitungderRessource & "" & s, MsgBoxStyle.Critical, Me.Text)
				GoTo Anzeige
			End If
			
			anzD = 1
			anzA = 0
			anzC = 0
			anzB = 0
			aktPeriode = 0
			For k = 1 To NumRes
				ResKap(k) = CInt(Val(CStr(flexVorgaenge(k, 5))))
				freieKap(k) = ResKap(k)
			Next k
			
			Do
			Loop While Regel > 8
			' Priorit is called with the selected rule before the rule's name is written to the
			' protocol.
			Priorit(Regel)
			
			Select Case Regel
				Case 1
					flexProtokoll.AddItem(Local.strKriterium & "" & Local.strKOZlang)
				Case 2
					flexProtokoll.AddItem(Local.strKriterium & "" & Local.strLOZlang)
				Case 3
					flexProtokoll.AddItem(Local.strKriterium & "" & Local.strAnzahldirekterNachfolger)
				Case 4
					flexProtokoll.AddItem(Local.strKriterium & "" & Local.strPufferzeiten)
				Case 5
					flexProtokoll.AddItem(Local.strKriterium & "" & Local.strKapazitaetsbedarf)
				Case 6
					flexProtokoll.AddItem(Local.strKriterium & "" & Local.strPositionswert)
				Case 7
					flexProtokoll.AddItem(Local.strKriterium & "" & Local.strAnzahlNachfolger)
				Case 8
					flexProtokoll.AddItem(Local.strKriterium & "")
			End Select
			
			cmdSchritt.Text = ""
		End If
		
		If cmdSchritt.Text = "" Then
			' Menge D der einplanbaren Vorgaenge bestimmen
			flexProtokoll.Rows.Count = 1
			flexProtokoll.AddItem(Local.strSchritt & "" & Local.strPeriode & "" & Format(aktPeriode, ""))
			r1 = flexProtokoll.GetCellRange(flexProtokoll.Rows.Count - 1, 0)
			r1.StyleNew.ForeColor = Color.White
			r1.StyleNew.BackColor = Farbe(2)
			
			For i = 1 To NumVor
				MengeD(i) = 0
				KnotenFarbe(i) = 0
			Next i
			anzD = 0
			' Statuses are rebuilt from scratch during the checks below: 1 means in A, 2 means in
			' C, 3 means in D.
			Array.Clear(Eingeplant, 0, Eingeplant.Length)
			
			For i = 1 To NumVor
				flexProtokoll.AddItem(Local.strPruefe & "" & Local.strVorgang & "" & KnotBez(i) & "")
				r1 = flexProtokoll.GetCellRange(flexProtokoll.Rows.Count - 1, 0)
				r1.StyleNew.ForeColor = Color.White
				
				ok = -1
				If ok = -1 Then
					If numv(i) = 0 Then
						ok = -1
						flexProtokoll.AddItem(Local.strKeinVorgaengervorhanden)
					Else
						ok = -1
						anzBeendet = 0
						For j = 1 To numv(i)
							n = vorg(i, j)
							' While C is still empty, no activity that has predecessors can be
							' eligible, so its checks are cut short here.
							If anzC = 0 Then
								ok = 0
								flexProtokoll.AddItem(Local.strSet & "")
								GoTo VorgaengerGeprueft
							End If
							' Each predecessor is counted when found in C. The activity passes
							' only if the count equals numv(i).
							For ii = 1 To anzC
								If MengeC(ii) = n Then
									anzBeendet = anzBeendet + 1
									Exit For
								End If
							Next ii
						Next j
						If anzBeendet = numv(i) Then
							ok = -1
							flexProtokoll.AddItem(Local.strVorgang & "" & KnotBez(i) & "" & Local.strAlleVorgaengerbeendet)
						Else
							ok = 0
							flexProtokoll.AddItem(Local.strVorgang & "" & KnotBez(i) & "" & Local.strNochnichtalleVorgaengerbeendet)
						End If
					End If
				End If
VorgaengerGeprueft:
				' bereits beendet?
				If ok = -1 Then
					For n = 1 To anzC
						If MengeC(n) = i Then
							ok = 0
							flexProtokoll.AddItem(Local.strVorgang & "" & KnotBez(i) & "" & Local.stristbereitsinMengeCn)
							Eingeplant(i) = 2
							Exit For
						End If
					Next n
				End If
				' bereits aktiv?
				If ok = -1 Then
					For n = 1 To anzA
						If MengeA(n) = i Then
							ok = 0
							flexProtokoll.AddItem(Local.strVorgang & "" & KnotBez(i) & "" & Local.stristbereitsinMengeAn)
							Eingeplant(i) = 1
							Exit For
						End If
					Next n
				End If
				' freie Kapazitaet ausreichend?
				If ok = -1 Then
					' The demand is compared with what is left on the activity's own resource
					' after the activities already in A.
					If ResBed(i) > freieKap(ResNr(i)) Then
						ok = 0
						flexProtokoll.AddItem(Local.strVorgang & "" & KnotBez(i) & "" & freieKap(ResNr(i)) & "" & Str(ResNr(i)) & "")
					End If
				End If
				' in Menge D einfuegen
				If ok = -1 Then
					For n = 1 To NumVor
						If MengeD(n) = 0 Then
							anzD = anzD + 1
							MengeD(n) = i
							flexProtokoll.AddItem(Local.strVorgang & "" & KnotBez(i) & "" & Local.strinMengeDneinfuegen)
							' Members of D get tentative start and end times at the current
							' period, so the display can show them before one is chosen.
							FAZ(i) = aktPeriode
							FEZ(i) = FAZ(i) + d(i)
							Eingeplant(i) = 3
							Exit For
						End If
					Next n
				End If
			Next i
			
			gantt2()
			flexProtokoll.AddItem(Local.strAktuelleMengenfuert & "" & aktPeriode)
			r1 = flexProtokoll.GetCellRange(flexProtokoll.Rows.Count - 1, 0)
			r1.StyleNew.BackColor = Farbe(4)
			
			' Menge A ausgeben
			Menge = Local.strSet & ""
			' Printing stops at the first empty slot after the current one, so this relies on the
			' set being packed from index 1.
			If anzA > 0 Then
				For i = 1 To NumVor
					Menge = Menge & KnotBez(MengeA(i))
					If Not (i < NumVor AndAlso MengeA(i + 1) > 0) Then Exit For
					Menge = Menge & ""
				Next i
			End If
			flexProtokoll.AddItem(Menge & "")
			r1 = flexProtokoll.GetCellRange(flexProtokoll.Rows.Count - 1, 0)
			r1.StyleNew.ForeColor = Color.Black
			r1.StyleNew.BackColor = Color.WhiteSmoke
			
			' Menge C ausgeben
			Menge = Local.strSet & ""
			If anzC > 0 Then
				For i = 1 To NumVor
					Menge = Menge & KnotBez(MengeC(i))
					If Not (i < NumVor AndAlso MengeC(i + 1) > 0) Then Exit For
					Menge = Menge & ""
				Next i
			End If
			flexProtokoll.AddItem(Menge & "")
			r1 = flexProtokoll.GetCellRange(flexProtokoll.Rows.Count - 1, 0)
			r1.StyleNew.ForeColor = Color.Black
			r1.StyleNew.BackColor = Color.WhiteSmoke
			
			' Menge D ausgeben
			Menge = Local.strSet & ""
			If anzD > 0 Then
				For i = 1 To NumVor
					Menge = Menge & KnotBez(MengeD(i))
					If Not (i < NumVor AndAlso MengeD(i + 1) > 0) Then Exit For
					Menge = Menge & ""
				Next i
			End If
			flexProtokoll.AddItem(Menge & "")
			r1 = flexProtokoll.GetCellRange(flexProtokoll.Rows.Count - 1, 0)
			r1.StyleNew.ForeColor = Color.Black
			r1.StyleNew.BackColor = Color.WhiteSmoke
			
			If anzD = 0 Then
				cmdSchritt.Text = ""
			Else
				' Vorgang mit der hoechsten Prioritaet einplanen
				minPrio = 9999
				For i = 1 To anzD
					' The strict comparison keeps the first of tied members. For example, Prio
					' values 3, 1, 1 select the second member of D.
					If Prio(MengeD(i)) < minPrio Then
						minPrio = Prio(MengeD(i))
						Vorgang = MengeD(i)
					End If
				Next i
				
				' Only one activity is scheduled per decision step. The next step re-evaluates D
				' against the reduced free capacity.
				Beginn(Vorgang) = aktPeriode
				Ende(Vorgang) = Beginn(Vorgang) + d(Vorgang)
				If Not POMVersion Then
					flexProtokoll.AddItem(Local.strEinplanungvon & "" & KnotBez(Vorgang) & "" & Local.straufRessource & "" & ResNr(Vorgang))
					flexProtokoll.AddItem(Local.strStart & "" & Format(Beginn(Vorgang), "") & "" & Local.strEnde & "" & Format(Ende(Vorgang), ""))
				End If
				FEZ(Vorgang) = CSng(Ende(Vorgang))
				FAZ(Vorgang) = CSng(Beginn(Vorgang))
				Eingeplant(Vorgang) = 1
				anzA = anzA + 1
				
				For i = 1 To NumVor
					' The chosen activity goes into the first zero slot of A.
					If MengeA(i) = 0 Then
						If Not POMVersion Then
							flexProtokoll.AddItem(Local.strVorgang & "" & KnotBez(Vorgang) & "" & Local.strinMengeAneinfuegen)
						End If
						r1 = flexProtokoll.GetCellRange(flexProtokoll.Rows.Count - 1, 0)
						r1.StyleNew.BackColor = Color.LightGreen
						r1.StyleNew.ForeColor = Color.Black
						MengeA(i) = Vorgang
						Exit For
					End If
				Next i
				
				' Free capacity is reduced only for a positive demand.
				If ResBed(Vorgang) > 0 Then
					k = ResNr(Vorgang)
					freieKap(k) = freieKap(k) - ResBed(Vorgang)
				End If
				cmdSchritt.Text = ""
			End If
			
		ElseIf cmdSchritt.Text = "" Then
			' Zeitfortschritt bis zum naechsten Ende
			flexProtokoll.Rows.Count = 1
			' Once every activity is either active or finished, the start and end times go to
			' flexErgebnis, the sets are reset and Start is enabled again.
			If anzA + anzC = NumVor Then
				Matloesch(flexErgebnis, 0, 3)
				flexErgebnis(0, 1) = Local.strStart
				flexErgebnis(0, 2) = Local.strEnde
				For i = 1 To NumVor
					FEZ(i) = CSng(Ende(i))
					FAZ(i) = CSng(Beginn(i))
					flexErgebnis(i, 1) = Format(FAZ(i), "")
					flexErgebnis(i, 2) = Format(FEZ(i), "")
				Next i
				With flexErgebnis
					' Column 0 gets a fifth of the grid width, and columns 1 to 4 copy that width.
					.Cols(0).Width = CInt(.Size.Width / 5)
					.Cols(0).TextAlign = C1FlexGrid.TextAlignEnum.CenterCenter
					.Cols(0).TextAlignFixed = C1FlexGrid.TextAlignEnum.CenterCenter
					For i = 1 To 4
						.Cols(i).Width = .Cols(i - 1).Width
						.Cols(i).TextAlign = C1FlexGrid.TextAlignEnum.CenterCenter
						.Cols(i).TextAlignFixed = C1FlexGrid.TextAlignEnum.CenterCenter
					Next i
				End With
				Netzplan.Invalidate()
				Netzplan.Update()
				gantt()
				
				Erase MengeD, MengeA, MengeC, MengeB
				ReDim MengeD(20)
				ReDim MengeA(20)
				ReDim MengeC(20)
				ReDim MengeB(20)
				For i = 1 To NumVor
					KnotenFarbe(i) = 0
				Next i
				cmdStart.Text = "" & Local.strStart
				cmdStart.Enabled = True
				cmdSchritt.Text = Local.strStart
				cmdInteraktiv.Enabled = False
			ElseIf anzA = 0 Then
				' Reaching this point with nothing active and the schedule unfinished means time
				' cannot advance.
				MsgBox(Local.strFehler & "", MsgBoxStyle.OkOnly)
			Else
				flexProtokoll.AddItem(Local.strSchritt & "")
				r1 = flexProtokoll.GetCellRange(flexProtokoll.Rows.Count - 1, 0)
				r1.StyleNew.ForeColor = Color.White
				r1.StyleNew.BackColor = Farbe(1)
				
				' frueheste Endzeit der aktiven Vorgaenge
				aktPeriode = 9999
				For i = 1 To anzA
					' The scan takes the smallest end among active activities. For example, ends
					' of 5, 7 and 5 set aktPeriode to 5.
					If Ende(MengeA(i)) <= aktPeriode Then
						aktPeriode = CInt(Ende(MengeA(i)))
						Vorgang = MengeA(i)
						flexProtokoll.AddItem(Local.strVorgang & "" & KnotBez(MengeA(i)) & "" & Local.strEnde & "" & Ende(MengeA(i)))
					End If
				Next i
				
				' beendete Vorgaenge in Menge C, Kapazitaet freigeben
				For i = 1 To anzA
					' Every activity ending at the new period moves to C and gives its demand back
					' to its resource.
					If Ende(MengeA(i)) = aktPeriode Then
						anzC = anzC + 1
						MengeC(anzC) = MengeA(i)
						flexProtokoll.AddItem(Local.strVorgang & "" & KnotBez(MengeA(i)) & Local.strinMengeCneinfuegen)
						k = ResNr(MengeA(i))
						freieKap(k) = freieKap(k) + ResBed(MengeA(i))
						Eingeplant(MengeA(i)) = 2
					End If
				Next i
				gantt2()
				
				' Finished activities are zeroed in A only after the loop above, so that loop
				' still sees all of them.
				For i = 1 To anzA
					If Ende(MengeA(i)) = aktPeriode Then
						MengeA(i) = 0
					End If
				Next i
				
				' Menge A verdichten
				Dim neueMengeA(NumVor) As Integer
				' Compaction closes the gaps left in A. For example, 3, 0, 6 becomes 3, 6, and
				' anzA is recounted as 2.
				n = 0
				For i = 1 To NumVor
					If MengeA(i) > 0 Then
						n = n + 1
						neueMengeA(n) = MengeA(i)
					End If
				Next i
				For i = 1 To NumVor
					MengeA(i) = neueMengeA(i)
				Next i
				anzA = 0
				For i = 1 To NumVor
					If MengeA(i) > 0 Then
						anzA = anzA + 1
					End If
				Next i
				cmdSchritt.Text = ""
			End If
		End If
		
' Both normal steps and the setup capacity error end here, so node colours and the drawing always
' reflect the current sets.
Anzeige:
		' Knoten einfaerben
		If anzA > 0 Then
			For i = 1 To NumVor
				' The colour codes match the Eingeplant codes: 1 for A, 2 for C, 3 for D, with the
				' sets applied in that order.
				KnotenFarbe(MengeA(i)) = 1
				If Not (i < NumVor AndAlso MengeA(i + 1) > 0) Then Exit For
			Next i
		End If
		If anzC > 0 Then
			For i = 1 To NumVor
				KnotenFarbe(MengeC(i)) = 2
				If Not (i < NumVor AndAlso MengeC(i + 1) > 0) Then Exit For
			Next i
		End If
		If anzD > 0 Then
			For i = 1 To NumVor
				KnotenFarbe(MengeD(i)) = 3
				If Not (i < NumVor AndAlso MengeD(i + 1) > 0) Then Exit For
			Next i
		End If
		bild3(0)
		' Scrolling to the last row keeps the newest protocol entries in view.
		flexProtokoll.TopRow = flexProtokoll.Rows.Count - 1
	End Sub
End Class
End Namespace
