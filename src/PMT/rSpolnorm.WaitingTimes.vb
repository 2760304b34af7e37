' Computes, for a periodic review policy with cycle rit and order-up-to level sit, the
' distribution of order waiting times when per-period demand is normal (mean ER, standard
' deviation SR) and supplier lead time follows the discrete table in flexLieferzeit. The click
' handler validates and reads the inputs, packs the lead-time table, and builds one waiting-time
' distribution per lead time, weighting each by that lead time's probability. It then adds
' expected shortage and mean stock to flexErgebnis and copies the inputs into Module1 fields. Two
' further handlers show a help topic and resize the result grid's font from the keyboard.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing.PrinterSettings
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel.Design
Imports System.Runtime.InteropServices
Imports System.Management

Namespace PMT
Partial Public Class rSpolnorm
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim text1 As String
        Dim i As Integer, j As Integer, izp As Integer, k As Integer
        Dim ProbAkt As Single
        Dim ix As Integer
        Dim evpl As Double
        Dim EvL As Single, EvL2 As Single
        Dim ProbLRes() As Single
        Dim ZeitLRes() As Integer
        Dim ProbLTmp() As Single
        Dim sumWt As Single
        Dim FehlSum As Single, FehlZeit As Single
        Dim dLoss1 As Double, dLoss2 As Double

        ' ProbLRes is indexed by waiting time; the largest negative k offsets write above index
        ' 100, but only indices 0 to 100 are read later.
        ReDim ProbLRes(200)
        flexErgebnis.Rows.Count = 0
        lblWarnung.Visible = False
        If pruefdaten() > 0 Then
            Exit Sub
        End If

        numWBZLieferant = CInt(txtAnzahlWBZ.Text)
        ' Lead times fill entries 1 to numWBZLieferant; index 0 of the time and probability arrays
        ' is not a lead time.
        ProbLieferantCum(0) = 0
        For i = 1 To numWBZLieferant
            ZeitLieferant(i) = CInt(flexLieferzeit(i, 0))
            ProbLieferant(i) = CSng(flexLieferzeit(i, 1).ToString)
        Next i

        rit = CInt(txtZyklus.Text)
        sit = CSng(txtNiveau.Text)

        ' With a cycle of zero or less no distribution is computed, but the Module1 copy at the
        ' end still runs, and ER and SR keep whatever values they held before.
        If rit > 0 Then
            flexErgebnis.Rows.Count = 1
            ER = CSng(numEvR.Text)
            SR = CSng(numSigR.Text)
            VR = SR ^ 2 'variance
            ' A value below 0.01 is raised in its input control and the calculation stops; the
            ' user must click again to run with the corrected value.
            If ER < 0.01 Then
                numEvR.Value = 0.01
                Exit Sub
            End If
            If SR < 0.01 Then
                numSigR.Value = 0.01
                Exit Sub
            End If

            Array.Clear(ProbL, 0, ProbL.Length)
            Array.Clear(ZeitL, 0, ZeitL.Length)
            Array.Clear(ProbLRes, 0, ProbLRes.Length)
            flexErgebnis.Rows.Count = 0
            flexErgebnis.AddItem("Lieferzeitverteilung")
            flexErgebnis.AddItem("Zeit : Wahrscheinlichkeit")

            ix = numWBZLieferant
            For j = 1 To numWBZLieferant
                ZeitL(j) = ZeitLieferant(j)
                ProbL(j) = ProbLieferant(j)
            Next j

            ReDim ZeitLRes(100)
            ReDim ProbLTmp(100)
            ix = 0
            ' Keeps only lead times whose probability exceeds 1e-6, packed into 1 to ix in their
            ' original order, so the loops over 1 to ix skip zero-probability rows.
            For i = 1 To 100
                If (ProbL(i) > 0.000001) Then
                    ix = ix + 1
                    ZeitLRes(ix) = ZeitL(i)
                    ProbLTmp(ix) = ProbL(i)
                End If
            Next i
            Array.Copy(ZeitLRes, ZeitL, ZeitLRes.Length)
            Array.Copy(ProbLTmp, ProbL, ZeitLRes.Length)

            For i = 1 To ix
                text1 = Format(ZeitL(i), "0") & " : " & Format(ProbL(i), "0.000000")
                flexErgebnis.AddItem(text1)
            Next i

            ZeitW(0) = 0
            ProbW(0) = 0
            Array.Clear(ZeitW, 0, ZeitW.Length)
            Array.Clear(ProbW, 0, ProbW.Length)

            For i = 1 To ix
                izp = ZeitL(i)
                ProbAkt = ProbL(i)
                EvL2 = 0
                ' Each k gives the expected loss over k+rit periods minus that over k periods; the
                ' change from the previous k, divided by the expected cycle demand rit*ER, becomes
                ' the probability of waiting time izp+1-k. With izp=2, k=0 writes index 3, k=2
                ' writes index 1, and k=3 would reach index 0 and ends the loop.
                For k = -100 To 100
                    EYs = ER * (k + rit)
                    VYs = VR * Math.Abs(k + rit)
                    ' A tiny sigma replaces zero for a zero-period horizon so the division by SYs
                    ' stays finite.
                    If k + rit <> 0 Then
                        SYs = Math.Sqrt(VYs)
                    Else
                        SYs = 0.00000001
                    End If
                    dLoss1 = SYs * GFkt((sit - EYs) / SYs)
                    EYs = ER * k
                    VYs = VR * Math.Abs(k)
                    If k = 0 Then
                        SYs = 0.00000001
                    Else
                        SYs = Math.Sqrt(VYs)
                    End If
                    dLoss2 = SYs * GFkt((sit - EYs) / SYs)
                    EvL = dLoss1 - dLoss2
                    evpl = (EvL - EvL2) / (rit * ER)
                    j = 0 - k
                    If j + izp + 1 <= 0 Then
                        Exit For
                    End If
                    ProbLRes(j + izp + 1) = evpl
                    EvL2 = EvL
                Next k

                ' Waiting time 0 receives whatever probability the positive waiting times leave
                ' over.
                evpl = 0
                For j = 1 To 100
                    evpl += ProbLRes(j)
                Next j
                ProbLRes(0) = 1 - evpl

                ' Mixes the distribution for this lead time into ProbW, weighted by the lead
                ' time's probability.
                For j = 0 To 100
                    ProbW(j) = ProbW(j) + ProbLRes(j) * ProbAkt
                    ZeitW(j) = j
                Next j
            Next i

            txtProbW0.Text = Format(ProbW(0), "0.000000")
            flexErgebnis.AddItem("Wartezeitverteilung")
            flexErgebnis.AddItem("Zeit : Wahrscheinlichkeit : kumuliert")

            ' Rounds each probability to six decimals by way of a string, then divides by the new
            ' total so the table again sums to 1; an exception leaves the remaining entries
            ' unchanged.
            Try
                For j = 0 To 100
                    ProbW(j) = CSng(CStr(Math.Round(ProbW(j), 6)))
                    sumWt += ProbW(j)
                Next j
                For j = 0 To 100
                    ProbW(j) = ProbW(j) / sumWt
                Next j
            Catch ex As Exception
            End Try

            SumProbW = 0
            Try
                For j = 0 To 100
                    SumProbW += ProbW(j)
                    text1 = Format(j, "0") & " : " & Format(ProbW(j), "0.000000") & " : " & Format(SumProbW, "0.000000")
                    flexErgebnis.AddItem(text1)
                    ' Listing stops once the cumulative probability reaches 0.9999999, so
                    ' negligible trailing waiting times are not shown.
                    If SumProbW >= 0.9999999 Then
                        Exit For
                    End If
                Next j
            Catch ex As Exception
            End Try

            LieferzeitBild()

            ' EY is the expected demand over the lead time, weighted across the lead-time table.
            EY = 0
            For j = 1 To numWBZLieferant
                EY += ZeitLieferant(j) * ER * ProbLieferant(j)
            Next j

            FehlSum = 0
            For j = 1 To numWBZLieferant
                FehlZeit = 0
                ' For each lead time, adds the expected shortage at each of the rit periods in a
                ' cycle, using demand over k plus the lead time periods, then weights the total by
                ' that lead time's probability.
                For k = 1 To rit
                    EvZ = (k + ZeitL(j)) * ER
                    VvZ = (k + ZeitL(j)) * VR
                    SigvZ = Math.Sqrt(VvZ)
                    ZvZ = (sit - EvZ) / SigvZ
                    FehlZeit += SigvZ * GFkt(ZvZ)
                Next k
                FehlSum += FehlZeit * ProbL(j)
            Next j

            text1 = "Fehlmenge je Periode: " & Format(FehlSum / rit, "0.00")
            flexErgebnis.AddItem(text1)
            ' For example, sit=100, EY=30, rit=4 and ER=10 give 100-30-25 = 45 before the shortage
            ' per period is added.
            text1 = "Mittlerer Bestand: " & Format(sit - EY - (rit + 1) / 2 * ER + FehlSum / rit, "0.00")
            flexErgebnis.AddItem(text1)
        End If

        ' Only the first lead time goes to SQEvL; the full table is copied into the SimLeadtime
        ' arrays after they are cleared.
        Module1.SQEvL = ZeitLieferant(1)
        Module1.SQEvR = ER
        Module1.SQSvR = SR
        Module1.TSBNiv = sit
        Module1.TSBZykl = rit
        Array.Clear(Module1.SimLeadtime, 0, Module1.SimLeadtime.Length)
        Array.Clear(Module1.SimLeadtimeProb, 0, Module1.SimLeadtimeProb.Length)
        For i = 1 To numWBZLieferant
            Module1.SimLeadtime(i) = ZeitLieferant(i)
            Module1.SimLeadtimeProb(i) = ProbLieferant(i)
        Next i
    End Sub

    Private Sub rsqpolnorm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs)

        ' Opens topic 4004 of the help file named in Module1.HilfeDatei.
        Help.ShowHelp(Me, Module1.HilfeDatei, HelpNavigator.TopicId, "4004")

    End Sub

    Private Sub rsqpolnorm_KeyPress(ByVal sender As Object, _
                ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim FS As Single
        Dim zkChar As Char
        Dim myFlex As C1.Win.C1FlexGrid.C1FlexGrid
        Dim akFlex As C1.Win.C1FlexGrid.C1FlexGrid

        ' Escape is ignored. When ResizeFontFlag is set, '#' or '+' enlarges the grid font by 10
        ' percent and ''' or '-' divides its size by 1.1, so one step each way restores the size.
        If e.KeyChar <> ChrW(Keys.Escape) Then
            If ResizeFontFlag = True Then
                zkChar = e.KeyChar
                Select Case zkChar
                    Case "#"c, "+"c
                        myFlex = flexErgebnis
                        FS = myFlex.Font.Size
                        FS = FS * 1.1
                        myFlex.Font = New Font(myFlex.Font.Name, FS, myFlex.Font.Style, myFlex.Font.Unit)
                        e.Handled = True
                        myFlex = Nothing
                    Case "'"c, "-"c
                        akFlex = flexErgebnis
                        FS = akFlex.Font.Size
                        FS = FS / 1.1
                        akFlex.Font = New Font(akFlex.Font.Name, FS, akFlex.Font.Style, akFlex.Font.Unit)
                        e.Handled = True
                        akFlex = Nothing
                End Select
            End If
        End If
    End Sub
End Class
End Namespace
