' Resets the form's scheduling state, labels nodes, ranks activities by a chosen rule and resizes
' grid columns after a splitter move. AllesNeu wipes the input network (durations d, successor and
' predecessor tables with their counts) and the result arrays and grids, then calls ResetTmpWerte,
' which clears only computed values, GP, nv and the four lists. Priorit reads d, numn, nachf, kjr
' and GP, so these must be filled before it runs.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class rcpsp
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Clears indices 1 to 20 of the per-activity arrays and both 20-by-20 tables; index 0 of
        ''' the time arrays is cleared by the ResetTmpWerte call below.
        ''' </summary>
        Private Sub AllesNeu()

            For a = 1 To 20
                FAZ(a) = 0
                FEZ(a) = 0
                SAZ(a) = 0
                SEZ(a) = 0
                d(a) = 0

                numv(a) = 0
                numn(a) = 0

                For b = 1 To 20
                    vorg(a, b) = 0
                    nachf(a, b) = 0
                Next
            Next

            Array.Clear(Knotenposition, 0, Knotenposition.Length)
            Array.Clear(ES, 0, ES.Length)
            Array.Clear(LS, 0, LS.Length)
            Array.Clear(kjr, 0, kjr.Length)
            Array.Clear(Dirbed, 0, Dirbed.Length)
            Array.Clear(deltaij, 0, deltaij.Length)
            Array.Clear(LongestPath, 0, LongestPath.Length)

            AusgabeC1FlexGrid.Clear(ClearFlags.Content)
            SelectC1FlexGridCPM.Clear(ClearFlags.Content)
            SelectC1FlexGridCPM.Redraw = True
            StatusLabel.Text = "" & Local.strStart

            nv = 0


            Call ResetTmpWerte()

            ListC = New List(Of Integer)
            ListE = New List(Of Integer)
            ListG = New List(Of Integer)
            ListVohneC = New List(Of Integer)

        End Sub
        ''' <summary>
        ''' Starts at index 0 and leaves the input network untouched, so it can run between
        ''' calculations on the same network.
        ''' </summary>
        Private Sub ResetTmpWerte()

            For a = 0 To 20

                FAZ(a) = 0
                FEZ(a) = 0
                SAZ(a) = 0
                SEZ(a) = 0
                GP(a) = 0

            Next

            nv = 0

            ListC = New List(Of Integer)
            ListE = New List(Of Integer)
            ListG = New List(Of Integer)
            ListVohneC = New List(Of Integer)

        End Sub
        Sub BestAnzahlRes()

        End Sub


        Sub NamenInit()

            For a = 1 To 20

                ' Each label is the node number as text, e.g. node 7 gets "7".
                KnotBez(a) = "" & a.ToString

            Next
        End Sub
        ''' <summary>
        ''' Fills Prio with a rule-specific key, sorts it together with q, then turns the order left
        ''' in q into ranks.
        ''' </summary>
        Private Sub Priorit(ByVal Regel As Integer)

            Dim a As Integer
            Dim b As Integer
            Dim c As Integer ' counter
            Dim summe As Integer

            ' q starts as the identity 1..NumVor so that after sorting it lists activity numbers
            ' in sorted order.
            Dim q(NumVor) As Integer

            For a = 1 To NumVor
                q(a) = a
            Next

            Select Case Regel
                Case 1
                    For a = 1 To NumVor
                        ' Activities with zero duration are skipped and keep whatever Prio they
                        ' had from an earlier call.
                        If d(a) > 0 Then
                            Prio(a) = CInt(d(a))
                        End If
                    Next
                    SortiereAbsteigend(NumVor, Prio, q)

                Case 2
                    For a = 1 To NumVor
                        If d(a) > 0 Then
                            Prio(a) = CInt(d(a))
                        End If
                    Next
                    SortiereAufsteigend(NumVor, Prio, q)

                Case 3
                    For a = 1 To NumVor
                        ' Activities without successors are skipped and keep their previous Prio.
                        If numn(a) > 0 Then
                            Prio(a) = numn(a)
                        End If
                    Next
                    SortiereAufsteigend(NumVor, Prio, q)

                Case 4
                    For a = 1 To NumVor
                        Prio(a) = CInt(GP(a))
                    Next
                    SortiereAufsteigend(NumVor, Prio, q)

                Case 5
                    For a = 1 To NumVor
                        summe = 0
                        For res = 1 To NumRes
                            summe += kjr(a, res)
                        Next
                        ' Duration times total resource demand, e.g. d = 3 with demands 2 and 1
                        ' gives 9.
                        Prio(a) = CInt(d(a) * summe)
                    Next
                    SortiereAufsteigend(NumVor, Prio, q)

                Case 6
                    ' Adds durations of direct successors only, e.g. d = 2 with successors of
                    ' durations 3 and 4 gives 9.
                    For a = NumVor To 1 Step -1
                        Prio(a) = CInt(d(a))
                        For b = 1 To numn(a)
                            Prio(a) = CInt(Prio(a) + d(nachf(a, b)))
                        Next
                    Next
                    SortiereAufsteigend(NumVor, Prio, q)

                Case 7
                    ' direkt(x, y) = 1 marks x as a direct successor of y; erreichbar(a, b) marks
                    ' a as reachable from b.
                    Dim direkt(NumVor, NumVor) As Object
                    Dim erreichbar(NumVor, NumVor) As Object

                    For a = 1 To NumVor
                        For b = 1 To NumVor
                            direkt(a, b) = 0
                            erreichbar(a, b) = 0
                        Next
                    Next

                    For a = 1 To NumVor
                        For b = 1 To numn(a)
                            direkt(nachf(a, b), a) = 1
                        Next
                    Next

                    For a = 1 To NumVor
                        erreichbar(a, a) = 1
                    Next

                    ' Rows are built in rising order and only for b < a, through intermediates c
                    ' from b to a - 1, so erreichbar(c, b) is final when read; chains through a
                    ' lower-numbered activity are not found.
                    For a = 1 To NumVor
                        For b = 1 To a - 1
                            For c = b To a - 1
                                erreichbar(a, b) = erreichbar(a, b) Or (direkt(a, c) And erreichbar(c, b))
                            Next
                        Next
                    Next

                    ' Counts higher-numbered activities reachable from b, e.g. chain 1 → 2 → 3
                    ' gives Prio(1) = 2.
                    For b = 1 To NumVor
                        Prio(b) = 0
                        For a = b + 1 To NumVor
                            If erreichbar(a, b) <> 0 Then
                                Prio(b) += 1
                            End If
                        Next
                    Next
                    SortiereAufsteigend(NumVor, Prio, q)

                Case 8
                    For a = 1 To NumVor
                        ' The key is the activity number, so the order depends only on numbering.
                        Prio(a) = a
                    Next
                    SortiereAbsteigend(NumVor, Prio, q)

            End Select

            ' If q = (3, 1, 2), activity 3 gets Prio 1, activity 1 gets 2 and activity 2 gets 3.
            For a = 1 To NumVor
                Prio(q(a)) = a
            Next

        End Sub
        Private Sub C1Sizer1_SplitterMoved(sender As Object, e As C1.Win.C1Sizer.C1SizerEventArgs)

            ' Columns 0 to 3 take 15, 15, 20 and 20 percent of the width.
            AusgabeC1FlexGrid.Cols(0).Width = CInt(AusgabeC1FlexGrid.Width * 0.15)
            AusgabeC1FlexGrid.Cols(1).Width = CInt(AusgabeC1FlexGrid.Width * 0.15)
            AusgabeC1FlexGrid.Cols(2).Width = CInt(AusgabeC1FlexGrid.Width * 0.2)
            AusgabeC1FlexGrid.Cols(3).Width = CInt(AusgabeC1FlexGrid.Width * 0.2)

            ' Column 0 gets a fifth of the width and the loop copies it to columns 1 to 4, e.g.
            ' width 500 gives 100 each.
            SelectC1FlexGridCPM.Cols(0).Width = CInt(SelectC1FlexGridCPM.Width / 5)
            For i As Integer = 1 To 4 Step 1
                SelectC1FlexGridCPM.Cols(i).Width = (SelectC1FlexGridCPM.Cols(i - 1).Width)
            Next

            bild3(0)

        End Sub
    End Class
End Namespace
