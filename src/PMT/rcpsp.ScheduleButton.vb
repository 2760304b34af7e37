' Computes a time-window schedule for the project network shown in the form, or runs a heuristic
' pass, depending on the current caption of Button1. In the start mode it copies Module1's Dirbed
' matrix and builds an arc-weight matrix deltaij from each node's successor list. It asks for a
' planning horizon, passes deltaij to Triple and reads the resulting ES, LS and LongestPath
' arrays. It then fills the early and late start and finish arrays and the two grids, and draws
' the charts. The caption it leaves behind picks which branch the next click takes, so the two
' modes alternate through shared form state.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class rcpsp
        Inherits System.Windows.Forms.Form

        Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Dim unbegrenzt As Boolean
            Dim i As Integer, j As Integer, nr As Integer
            Dim dirMatrix As Object(,)
            Dim nullGefunden As Boolean
            Dim zeile As String
            Dim eingabe As Integer
            Dim pfad As Integer(,)
            Dim pred As PredListe
            Dim kopfzeile As String
            Dim matrixZeile As String
            Dim wert As String
            Dim knoten As Object
            Dim dauer As Integer
            Dim n As Integer
            Dim deltaZeile As String
            Dim deltaWert As String
            Dim maxDelta As Integer
            Dim m As Integer
            Dim pfadZeile As String
            Dim pfadWert As String
            Dim liste As Object

            unbegrenzt = False
            Dim puffer(20) As Integer

            ' The network view is opened once on the first click, and ErsterStart is cleared so
            ' later clicks skip it.
            If ErsterStart Then
                NetzplanToolStripMenuItem_Click(Nothing, Nothing)
                ErsterStart = False
            End If

            For i = 1 To Module1.AnzKnoten
                KnotenFarbe(i) = 0
            Next

            ListC = New List(Of Integer)
            ListE = New List(Of Integer)
            ListG = New List(Of Integer)
            ListVohneC = New List(Of Integer)

            ' The caption works as a two-state switch: the start text runs the full computation,
            ' the heuristic text runs PSSNeumannInventory, and any other caption does nothing.
            If Button1.Text = "" & Local.strStart Then
                C1FlexGrid2.Clear(ClearFlags.Content)
                C1FlexGrid1.Clear()
                C1FlexGrid2(0, 0) = Local.strVorgang
                C1FlexGrid2(0, 1) = Local.strFAZ & ""
                C1FlexGrid2(0, 2) = Local.strFEZ & ""
                C1FlexGrid2(0, 3) = Local.strSAZ & ""
                C1FlexGrid2(0, 4) = Local.strSEZ & ""
                For i = 1 To Module1.AnzKnoten
                    C1FlexGrid2(i, 0) = Module1.KnotBez(i)
                Next

                ' While ShowRessource is set, the prompt repeats until a non-zero number is
                ' entered. Val turns non-numeric input into 0, which asks again, and the empty
                ' Catch swallows CInt overflow.
                Do While ShowRessource
                    Try
                        Ressource = CInt(Val(InputBox(Local.strBelastungderRessourceAnzeigen & "", Me.Text, "")))
                        If Ressource <> 0 Then Exit Do
                    Catch ex As Exception
                    End Try
                Loop

                ResetTmpWerte()
                C1FlexGrid1.Cols.Count = NumVor + 1
                For i = 0 To C1FlexGrid1.Cols.Count - 1
                    C1FlexGrid1.Cols(i).Format = ""
                Next

                ' Module1 arrays are 1-based and dirMatrix is 0-based, so node k sits at index k-1
                ' here and in every matrix below.
                ReDim dirMatrix(NumVor + 1, NumVor + 1)
                For i = 0 To NumVor - 1
                    For j = 0 To NumVor - 1
                        dirMatrix(i, j) = Module1.Dirbed(i + 1, j + 1)
                    Next
                Next

                If Not IsAnfangsfolge Then
                    C1FlexGrid1.AddItem("")
                    C1FlexGrid1.Cols.Count = NumVor + 1
                    For i = 0 To C1FlexGrid1.Cols.Count - 1
                        ' Dividing by at least 10 keeps each column at no more than a tenth of the
                        ' grid width, even for small networks.
                        C1FlexGrid1.Cols(i).Width = CInt(C1FlexGrid1.Width / Math.Max(10, NumVor))
                        C1FlexGrid1.Cols(i).TextAlign = TextAlignEnum.LeftCenter
                        C1FlexGrid1.Cols(i).Format = ""
                    Next
                    kopfzeile = ""
                    For i = 0 To NumVor - 1
                        kopfzeile = kopfzeile & "" & i.ToString()
                    Next
                    C1FlexGrid1.AddItem(kopfzeile)
                    For i = 0 To NumVor - 1
                        matrixZeile = i.ToString()
                        For j = 0 To NumVor - 1
                            ' Each cell is cut to five characters so very large magnitudes still
                            ' fit the narrow columns.
                            wert = Strings.Left(dirMatrix(i, j).ToString(), 5)
                            matrixZeile = matrixZeile & "" & wert
                        Next
                        C1FlexGrid1.AddItem(matrixZeile)
                    Next
                End If

                nullGefunden = False
                For i = 0 To NumVor - 1
                    For j = 0 To NumVor - 1
                        ' Exit For leaves only the inner loop, but the flag is already set, so the
                        ' outer loop finishing makes no difference to the result.
                        If dirMatrix(i, j) = 0 Then
                            nullGefunden = True
                            Exit For
                        End If
                    Next
                Next

                ' With no zero entry the sequence mode is forced on without asking. Otherwise the
                ' Yes/No answer sets IsAnfangsfolge and mirrors it in CheckBox1.
                If Not nullGefunden Then
                    IsAnfangsfolge = True
                ElseIf MessageBox.Show("", "", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    IsAnfangsfolge = False
                    CheckBox1.Checked = True
                Else
                    IsAnfangsfolge = True
                    CheckBox1.Checked = False
                End If

                ReDim deltaij(NumVor, NumVor)
                For i = 0 To NumVor - 1
                    For j = 0 To NumVor - 1
                        ' Every pair starts as unreachable (-INF), and only the diagonal is 0,
                        ' before the real arcs are written in.
                        deltaij(i, j) = CInt(-INF)
                        If i = j Then
                            deltaij(i, j) = 0
                        End If
                    Next
                Next

                For i = 0 To NumVor - 1
                    knoten = i + 1
                    dauer = 0
                    ' Outside sequence mode an arc weight is the Dirbed entry plus the
                    ' predecessor's duration. For example, a Dirbed value of 2 with d = 3 gives 5.
                    ' In sequence mode only the Dirbed entry is used.
                    If Not IsAnfangsfolge Then
                        dauer = CInt(Module1.d(CInt(knoten)))
                    Else
                        dauer = 0
                    End If
                    For n = 1 To Module1.numn(CInt(knoten))
                        ' Successor numbers are 1-based, so they are shifted down to index the
                        ' matrix.
                        nr = Module1.nachf(CInt(knoten), n) - 1
                        deltaij(i, nr) = CInt(dirMatrix(i, nr) + dauer)
                    Next
                Next

                C1FlexGrid1.AddItem("")
                C1FlexGrid1.Cols.Count = NumVor + 1
                For i = 0 To C1FlexGrid1.Cols.Count - 1
                    C1FlexGrid1.Cols(i).Width = CInt(C1FlexGrid1.Width / Math.Max(10, NumVor))
                    C1FlexGrid1.Cols(i).TextAlign = TextAlignEnum.LeftCenter
                    C1FlexGrid1.Cols(i).Format = ""
                Next
                zeile = ""
                For i = 0 To NumVor - 1
                    zeile = zeile & "" & CStr(Module1.KnotBez(i + 1))
                Next
                C1FlexGrid1.AddItem(zeile)
                For i = 0 To NumVor - 1
                    deltaZeile = CStr(Module1.KnotBez(i + 1))
                    For j = 0 To NumVor - 1
                        deltaWert = Strings.Left(deltaij(i, j).ToString(), 5)
                        deltaZeile = deltaZeile & "" & deltaWert
                    Next
                    C1FlexGrid1.AddItem(deltaZeile)
                Next

                ' maxT is a default horizon: each node adds the larger of its duration and its
                ' largest positive outgoing weight. For example, d = 3 with a row maximum of 5
                ' adds 5, and rows with only -INF entries add just d.
                maxT = 0
                For i = 0 To NumVor - 1
                    maxDelta = 0
                    For m = 0 To NumVor - 1
                        If deltaij(i, m) > maxDelta Then
                            maxDelta = deltaij(i, m)
                        End If
                    Next
                    maxT = CInt(maxT + Math.Max(Module1.d(i + 1), maxDelta))
                Next

                ' An empty or non-numeric entry gives 0 and keeps the computed default. A positive
                ' entry becomes the horizon and is written as a -maxT arc from the last node back
                ' to the first, which caps the distance between them.
                eingabe = CInt(Val(InputBox("", Me.Text, maxT.ToString())))
                If eingabe > 0 Then
                    maxT = eingabe
                    deltaij(NumVor - 1, 0) = -maxT
                End If

                ' ES and LS are zeroed and fehler is reset before Triple, so the values read
                ' afterwards cannot come from an earlier run. When fehler comes back set, the
                ' method stops before any grid or chart is updated.
                Array.Clear(ES, 0, ES.Length)
                Array.Clear(LS, 0, LS.Length)
                fehler = False
                Triple(deltaij, NumVor)
                If fehler Then Exit Sub

                ReDim pfad(NumVor, NumVor)
                For i = 0 To NumVor - 1
                    ' A late start within 900 of INF is treated as unbounded, and the run stops
                    ' after the message box, before any chart is drawn.
                    If LS(i) > INF - 900 Then
                        unbegrenzt = True
                        MessageBox.Show("", "")
                        Exit Sub
                    End If
                Next

                C1FlexGrid1.AddItem("")
                For i = 0 To NumVor - 1
                    For j = 0 To NumVor - 1
                        pfad(i, j) = CInt(INF)
                        ' An entry keeps its longest-path value when it is positive, or when it is
                        ' 0 and the reverse path is negative. Every other pair stays at INF.
                        If LongestPath(i, j) > 0 Then
                            pfad(i, j) = LongestPath(i, j)
                        End If
                        If LongestPath(i, j) = 0 AndAlso LongestPath(j, i) < 0 Then
                            pfad(i, j) = LongestPath(i, j)
                        End If
                    Next
                Next

                zeile = ""
                For i = 0 To NumVor - 1
                    zeile = zeile & "" & CStr(Module1.KnotBez(i + 1))
                Next
                C1FlexGrid1.AddItem(zeile)
                For i = 0 To NumVor - 1
                    pfadZeile = CStr(Module1.KnotBez(i + 1))
                    For j = 0 To NumVor - 1
                        pfadWert = Strings.Left(pfad(i, j).ToString(), 5)
                        pfadZeile = pfadZeile & "" & pfadWert
                    Next
                    C1FlexGrid1.AddItem(pfadZeile)
                Next

                ' For each column j, the rows still at INF in pfad are gathered. A node gets a
                ' dictionary entry only when that list is non-empty.
                VorgaengerListe = New Dictionary(Of Integer, PredListe)
                For j = 0 To NumVor - 1
                    liste = New List(Of Integer)
                    For i = 0 To NumVor - 1
                        If pfad(i, j) = INF Then
                            liste.Add(i)
                        End If
                    Next
                    If liste.Count > 0 Then
                        pred = New PredListe With {.Vorgaenger = CType(liste, List(Of Integer))}
                        VorgaengerListe.Add(j, pred)
                    End If
                Next

                For i = 0 To NumVor - 1
                    Try
                        Dim vorgaengerText As String = CStr(Module1.KnotBez(i + 1)) & ""
                        ' Nodes without an entry throw on the dictionary lookup, and the empty
                        ' Catch just skips their grid row.
                        Dim vorg As PredListe = CType(VorgaengerListe(i), PredListe)
                        For Each nr In vorg.Vorgaenger
                            vorgaengerText = vorgaengerText & nr.ToString() & ""
                        Next
                        C1FlexGrid1.AddItem(vorgaengerText & "")
                    Catch ex As Exception
                    End Try
                Next

                For i = 1 To NumVor
                    ' ES and LS are 0-based, while the FAZ/SAZ arrays are 1-based. Finish times
                    ' add the duration, so ES = 4 with d = 3 gives FAZ 4 and FEZ 7.
                    FAZ(i) = ES(i - 1)
                    SAZ(i) = LS(i - 1)
                    FEZ(i) = FAZ(i) + Module1.d(i)
                    SEZ(i) = SAZ(i) + Module1.d(i)
                    C1FlexGrid2(i, 1) = Format(FAZ(i))
                    C1FlexGrid2(i, 2) = Format(FEZ(i))
                    C1FlexGrid2(i, 3) = Format(SAZ(i))
                    C1FlexGrid2(i, 4) = Format(SEZ(i))
                    FE(i) = FEZ(i)
                    SE(i) = SEZ(i)
                    ' The earliest start is also copied into S, the start vector handed on to the
                    ' drawing routines below.
                    S(i) = CInt(FAZ(i))
                Next

                bild3(9)
                If Not unbegrenzt Then
                    gantt()
                    MaschinenGantt()
                End If

                ' When resBildFlag is -1 the next click runs the heuristic branch. If CheckBox2 is
                ' also ticked, Button1 is disabled and Button2 takes over instead.
                If resBildFlag <> -1 Then
                    Button1.Text = "" & Local.strStart
                Else
                    Button1.Text = "" & Local.strHeuristik
                    If CheckBox2.Checked Then
                        Button1.Enabled = False
                        Button2.Visible = True
                        Button2.Enabled = True
                    End If
                End If
            ElseIf Button1.Text = "" & Local.strHeuristik Then
                C1FlexGrid1.Visible = True
                ' Setting Rows.Count to 1 drops all earlier matrix and list output and keeps only
                ' the first row before the heuristic runs.
                C1FlexGrid1.Rows.Count = 1
                PSSNeumannInventory()
                bild3(9)
                ' The caption is reset so the next click starts a full computation again.
                Button1.Text = "" & Local.strStart
            End If
        End Sub

    End Class
End Namespace
