' Checks whether an activity can be placed in a time window without exceeding any resource
' capacity, and computes all-pairs longest paths between activities with two Floyd-Warshall
' variants. Triple stores its matrix in LongestPath, fills ES and LS, logs the matrix through
' Zeile into the rtbProtokoll grid, and sets the shared fehler flag on a positive cycle.
' FloydWarshall reaches the same longest-path values by negating weights and only prints them to
' the console. The remaining handlers switch the toolbar between full and step-by-step
' calculation.
Namespace PMT
Partial Public Class rcpsp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False as soon as any resource is overloaded in any period of the window. If the
    ''' window reaches Planungshorizont, it sets fehler and returns False at once.
    ''' </summary>
    Public Function IsFeasible(ByVal vorgang As Integer, ByVal tmin As Integer, ByVal tmax As Integer) As Boolean
        ' Is the vorgang feasible in the tmin to tmax time period.
        Dim SummeRK
        Dim Zulaessig As Boolean
        Dim RESSOURCE As Integer
        Dim zeit As Integer, Protokolltext As String

        Zulaessig = True
        ' The caller's index is zero-based, but KnotBez and kjr are indexed from 1.
        vorgang = vorgang + 1

        Protokolltext = strVersucheinzuplanen & " (" & CStr(KnotBez(vorgang)) & "): " & tmin.ToString & " - " & tmax.ToString & " " & strEinzuplanen
        If Me.Protokoll = True Then
            Zeile(rtbProtokoll, Protokolltext)
        End If

        For RESSOURCE = 1 To NumRes
            If Me.Protokoll = True Then
                Protokolltext = strNeueBelastung & ", " & strRessource & ", " & RESSOURCE.ToString & "): " & tmin.ToString & " - " & tmax.ToString & ") "
            End If
            ' The window is checked from tmin+1 to tmax, so tmin=2 and tmax=5 checks periods 3, 4
            ' and 5.
            For zeit = (tmin + 1) To tmax
                If (zeit >= Planungshorizont) Then
                    fehler = True
                    Return False
                End If
                SummeRK = (rk(RESSOURCE, zeit) + kjr(vorgang, RESSOURCE))
                Protokolltext = Protokolltext & ", " & SummeRK.ToString
                ' A period fails when the current load plus the activity's demand exceeds
                ' capacity. For example, a load of 3 plus a demand of 2 against a capacity of 4
                ' fails. Exit For leaves only the time loop, so the remaining resources are still
                ' checked and logged, while Zulaessig stays False.
                If (rk(RESSOURCE, zeit) + kjr(vorgang, RESSOURCE)) > ResKap(RESSOURCE) Then
                    Zulaessig = False
                    Exit For
                End If
            Next
            If Me.Protokoll = True Then
                If (Zulaessig = False) Then
                    Protokolltext = Protokolltext & ": " & strnichtzulaessig
                Else
                    Protokolltext = Protokolltext & " -> " & strzulaessig
                End If
                Zeile(rtbProtokoll, Protokolltext)
            End If
        Next

        Return Zulaessig
    End Function


    ''' <summary>
    ''' Maximizing Floyd-Warshall: dist(i,j) grows whenever a route through k is longer. For
    ''' example, with dist(0,1)=3, dist(1,2)=4 and dist(0,2)=5, taking k=1 raises dist(0,2) to 7.
    ''' </summary>
    Private Sub Triple(ByVal graph(,) As Integer, ByVal verticesCount As Integer)
        Dim namemit As String

        Dim dist(verticesCount - 1, verticesCount - 1) As Integer

        Dim Row As Integer, Col As Integer
        Dim i As Integer, j As Integer, k As Integer

        For Row = 0 To verticesCount - 1
            For Col = 0 To verticesCount - 1
                dist(Row, Col) = graph(Row, Col)
            Next
        Next

        ' Floyd Warshall Algorithm for the longest path
        For k = 0 To verticesCount - 1
            For i = 0 To verticesCount - 1
                ' Rows with no arc into the intermediate node k are skipped, because adding INF
                ' would produce a meaningless sum.
                If dist(i, k) <> INF Then
                    For j = 0 To verticesCount - 1
                        If dist(i, j) < dist(i, k) + dist(k, j) Then
                            dist(i, j) = dist(i, k) + dist(k, j)
                        End If
                    Next j
                End If

                ' On the Diagonal of the Distance Matrix > 0: cycle detected
                If dist(i, i) > 0 Then
                    MessageBox.Show("Zyklus erkannt")
                    fehler = True
                    Exit Sub
                End If
            Next i
        Next k

        Dim n As Integer, r As Integer

        For n = 0 To verticesCount - 1
            For r = 0 To verticesCount - 1
                LongestPath(n, r) = dist(n, r)
            Next
        Next

        Dim sp As Integer, ni As Integer, Vorg As Integer, ziel As Integer
        Dim NodeName As String, Knotenname As String

        Zeile(rtbProtokoll, "Longest Path:")
        ' Widens the log grid to one label column plus one column per vertex.
        rtbProtokoll.Cols.Count = verticesCount + 1
        For sp = 0 To rtbProtokoll.Cols.Count - 1
            rtbProtokoll.Cols(sp).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            rtbProtokoll.Cols(sp).Format = "0"
        Next

        namemit = ""
        ' The header uses NumVor labels, so it lines up with the matrix only when NumVor equals
        ' verticesCount.
        For ni = 0 To NumVor - 1
            namemit = namemit & "    " & CStr(KnotBez(ni + 1))
        Next
        Zeile(rtbProtokoll, namemit)

        ' Print the longest-path matrix
        For Vorg = 0 To verticesCount - 1
            Knotenname = CStr(KnotBez(Vorg + 1))
            For ziel = 0 To verticesCount - 1
                NodeName = dist(Vorg, ziel).ToString().PadLeft(5)
                Knotenname = Knotenname & "    " & NodeName
            Next
            Zeile(rtbProtokoll, Knotenname)
            ' Node 0 is the start, so the longest path from it gives the earliest start time of
            ' each activity.
            ES(Vorg) = dist(0, Vorg)    ' Die frühste Zeit von Start 0 zum Knoten Vorg.
            ' The longest path from Vorg back to the start is negated, so dist(Vorg,0)=-10 gives
            ' LS=10.
            LS(Vorg) = -dist(Vorg, 0)
        Next Vorg
    End Sub

    ''' <summary>
    ''' Negating every weight turns the minimizing relaxation into a longest-path search. No cycle
    ''' check is made, and the result is only printed to the console.
    ''' </summary>
    Private Sub FloydWarshall(ByVal graph(,) As Integer, ByVal v As Integer)
        'Initialize The Distance Matrix
        Dim i As Integer, j As Integer, k As Integer
        Dim dist(v - 1, v - 1) As Integer

        'First, we will initialize the matrix
        'dist[][] equal to the negated graph given in
        'the form of an adjacency matrix. 

        For i = 0 To v - 1
            For j = 0 To v - 1
                dist(i, j) = -graph(i, j)
            Next
        Next

        'The outermost for-loop of the code will take 
        'a node of the graph as the intermediary node. 
        'The middle and innermost for-loop of the code 
        'will check, for each node pair whether an 
        'intermediate node can improve the minimum cost 
        'path for that node pair. After everything is 

        'calculated, we will print our All-pair shortest path matrix.
        For k = 0 To v - 1
            For i = 0 To v - 1
                For j = 0 To v - 1

                    If dist(i, j) > dist(i, k) + dist(k, j) Then
                        dist(i, j) = dist(i, k) + dist(k, j)
                    End If
                Next j
            Next i
        Next k

        Call printSolution(dist)

    End Sub

    ' Prints the solution found
    Private Sub printSolution(ByVal dist(,) As Integer)
        Console.WriteLine("Longest-Path Ergebnis in Protokoll ")
        Dim verticesCount As Integer
        ' The print size is taken from NumVor rather than from dist, so dist must be at least
        ' NumVor by NumVor.
        verticesCount = NumVor
        Dim row As Integer, col As Integer

        For row = 0 To verticesCount - 1
            For col = 0 To verticesCount - 1
                ' Entries equal to INF or -INF are printed as INF; the negation in FloydWarshall
                ' can produce either sign.
                If dist(row, col) = INF OrElse dist(row, col) = -INF Then
                    Console.Write("INF    ")
                Else
                    Console.Write(CStr(dist(row, col)) & ", ")
                End If
            Next
            Console.WriteLine()
        Next
    End Sub

    ''' <summary>
    ''' Blanks every cell from row r and column c to the bottom-right corner of the grid, leaving
    ''' earlier rows and columns untouched.
    ''' </summary>
    Private Sub Matloesch(ByVal Ctrl As C1.Win.C1FlexGrid.C1FlexGrid, ByVal r As Integer, ByVal c As Integer)
        Dim col As Integer, row As Integer
        For row = r To Ctrl.Rows.Count - 1
            For col = c To Ctrl.Cols.Count - 1
                Ctrl.SetData(row, col, "")
            Next
        Next

    End Sub

    ''' <summary>
    ''' Switches to full calculation: the CPM-schedule log option is checked, the project-plan
    ''' button is shown and enabled, and the step counter is hidden.
    ''' </summary>
    Private Sub VollstToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        tsbtnProtokollzurCPMtermin.Checked = True

        tsbtnProtokollzurPufferBerechnung.Checked = False

        btProjektplan.Visible = True
        btProjektplan.Enabled = True

        tstbSchritte.Visible = False

    End Sub

    ''' <summary>
    ''' Switches to step-by-step mode: the buffer-calculation log option is checked, and the button
    ''' is relabelled as the start step. The step counter is shown but disabled.
    ''' </summary>
    Private Sub SchrittweiseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        tsbtnProtokollzurCPMtermin.Checked = False

        tsbtnProtokollzurPufferBerechnung.Checked = True

        Me.cbCalculation.Text = strStart
        btProjektplan.Text = "Schritt: " & strStart
        btProjektplan.Enabled = True
        btProjektplan.Visible = True

        tstbSchritte.Visible = True
        tstbSchritte.Enabled = False
    End Sub


End Class
End Namespace
