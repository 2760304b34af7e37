' Builds a discrete end-to-end time distribution for a multi-stage queue from a fixed interarrival
' table pA and a fixed service table pS. Each intermediate table is logged to fgProtokoll and the
' final one goes to fgErgebnis. The stage count from txtStufen and a Yes/No prompt decide which
' side is convolved over the stages: arrivals are self-convolved for 2 to 5 stages, and service
' only when No is chosen. Falten combines two tables into a third and is reused at every step, and
' GIG1Queue_calc turns the padded arrival and service tables into pW. Each table's near-zero tail
' is trimmed before the next step relies on its length.
Imports C1.Win.C1FlexGrid


Namespace PMT
Partial Public Class rsqtSmehrstufig
    Inherits System.Windows.Forms.Form

#Region " Berechnungen "

    ''' <summary>
    ''' Index k of each probability array is a time in whole units. Trimming keeps one slot past the
    ''' last entry at or above the threshold: [0, 0.2, 0.8, 0, 0] stops at idx 3 and is cut to
    ''' indices 0..3, so loops running 1 To maxA stay in bounds. If no entry reaches the threshold,
    ''' the array shrinks to a single slot.
    ''' </summary>
    Private Sub btnGG1_Click(sender As Object, e As EventArgs)
        Dim idx As Integer, nr As Integer, maxA As Integer, maxB As Integer, anzS As Integer
        Dim erg(10) As Double, tmp(10) As Double, pA(100) As Double, pB(100) As Double, pW(100) As Double
        Dim pS(10) As Double, pA1(10) As Double
        Dim stufen As Integer
        Dim auswahlJa As Boolean
        Dim ankunftsrate As Single, auslastung As Single, mittelA As Single, mittelB As Single
        Dim verteil(,) As Double
        Dim faltung() As Double, faltTmp() As Double
        Dim stufe As Integer
        Dim pD() As Double
        Dim summe As Double
        Dim pV() As Double, pE() As Double
        Dim zeilen As Integer

        anzS = 75
        ReDim pS(anzS)

        ' Ankunftsverteilung
        maxA = 21
        ReDim pA(maxA)
        pA(0) = 0.0
        pA(1) = 0.0
        pA(2) = 0.0
        pA(3) = 0.0
        pA(4) = 0.0
        pA(5) = 0.0
        pA(6) = 0.0
        pA(7) = 0.0
        pA(8) = 0.0
        pA(9) = 0.0
        pA(10) = 0.0
        pA(11) = 0.0
        pA(12) = 0.0
        pA(13) = 0.0
        ' The nonzero entries sum to 1 and give a single-stage mean of about 17.14 (14*0.0006 +
        ' 15*0.0258 + ... + 21*0.0002).
        pA(14) = 0.0006
        pA(15) = 0.0258
        pA(16) = 0.2085
        pA(17) = 0.4301
        pA(18) = 0.2705
        pA(19) = 0.0592
        pA(20) = 0.0051
        pA(21) = 0.0002

        ' Bedienzeitverteilung
        anzS = 18
        ReDim pS(anzS)
        pS(0) = 0.0
        pS(1) = 0.0
        pS(2) = 0.0
        pS(3) = 0.0
        pS(4) = 0.0
        pS(5) = 0.0
        pS(6) = 0.0
        pS(7) = 0.0
        pS(8) = 0.0
        pS(9) = 0.0
        pS(10) = 0.0
        pS(11) = 0.0
        pS(12) = 0.0
        pS(13) = 0.0
        pS(14) = 0.0
        pS(15) = 0.0
        ' Service takes 16 or 17 units with equal chance, so its mean is 16.5; against the arrival
        ' mean of 17.14, one stage gives a utilization of about 0.96.
        pS(16) = 0.5
        pS(17) = 0.5
        pS(18) = 0.0

        ' pA1 keeps the single-stage arrivals because pA is overwritten by the stage convolution
        ' below; index 0 stays zero.
        ReDim pA1(maxA)
        For idx = 1 To maxA
            pA1(idx) = pA(idx)
        Next

        With fgBedienung
            .Visible = True
            .Cols.Count = 2
            .Rows.Count = anzS + 1
            ' The time column gets one third of the grid width and the probability column two
            ' thirds.
            .Cols(0).Width = CInt(.Size.Width / 3)
            .Cols(1).Width = CInt(.Size.Width / 3 * 2)
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            fgKopf(0, 0) = ""
            fgKopf(0, 1) = ""
            For nr = 1 To anzS
                fgBedienung(nr, 0) = Format(nr, "")
                fgBedienung(nr, 1) = Format(pS(nr), "")
            Next
        End With

        fgProtokoll.Rows.Count = 0
        ' Non-numeric or zero input gives 0 from Val and ends the handler after the service grid
        ' is shown. Values above 5 match no case, so pA stays single-stage.
        stufen = CInt(Val(txtStufen.Text))
        If stufen < 1 Then Exit Sub

        Select Case stufen
            Case 2
                Falten(pA, pA, erg)
                ReDim pA(erg.Length - 1)
                Array.Copy(erg, pA, erg.Length)
                For idx = pA.Length To 1 Step -1
                    If pA(idx - 1) >= 0.0000001 Then Exit For
                Next
                ReDim Preserve pA(idx)
                maxA = idx
            Case 3
                Falten(pA, pA, erg)
                ' tmp is one slot longer than erg, so its last entry stays zero; each further
                ' Falten call adds one more copy of pA, giving the stufen-fold table of summed
                ' interarrival times.
                ReDim tmp(erg.Length)
                Array.Copy(erg, tmp, erg.Length)
                Falten(tmp, pA, erg)
                ReDim pA(erg.Length - 1)
                Array.Copy(erg, pA, erg.Length)
                For idx = pA.Length To 1 Step -1
                    If pA(idx - 1) >= 0.0000001 Then Exit For
                Next
                ReDim Preserve pA(idx)
                maxA = idx
            Case 4
                Falten(pA, pA, erg)
                ReDim tmp(erg.Length)
                Array.Copy(erg, tmp, erg.Length)
                Falten(tmp, pA, erg)
                ReDim tmp(erg.Length)
                Array.Copy(erg, tmp, erg.Length)
                Falten(tmp, pA, erg)
                ReDim pA(erg.Length - 1)
                Array.Copy(erg, pA, erg.Length)
                For idx = pA.Length To 1 Step -1
                    If pA(idx - 1) >= 0.0000001 Then Exit For
                Next
                ReDim Preserve pA(idx)
                maxA = idx
            Case 5
                Falten(pA, pA, erg)
                ReDim tmp(erg.Length)
                Array.Copy(erg, tmp, erg.Length)
                Falten(tmp, pA, erg)
                ReDim tmp(erg.Length)
                Array.Copy(erg, tmp, erg.Length)
                Falten(tmp, pA, erg)
                ReDim tmp(erg.Length)
                Array.Copy(erg, tmp, erg.Length)
                Falten(tmp, pA, erg)
                ReDim pA(erg.Length - 1)
                Array.Copy(erg, pA, erg.Length)
                For idx = pA.Length To 1 Step -1
                    If pA(idx - 1) >= 0.0000001 Then Exit For
                Next
                ReDim Preserve pA(idx)
                maxA = idx
        End Select

        fgProtokoll.AddItem("")
        For idx = 1 To maxA
            If pA(idx) > 0.000001 Then
                fgProtokoll.AddItem(Format(idx, "") & "" & Format(pA(idx), ""))
            End If
        Next

        maxB = 12
        ReDim pB(maxB)
        ' The size set from maxB is discarded and pB takes the length of pS; erg is reset to 11
        ' slots before the service convolutions.
        ReDim pB(pS.Length - 1)
        ReDim erg(10)
        Array.Copy(pS, pB, pS.Length)

        ' Yes keeps a single service distribution and uses arrival rate 1/mittelA. No convolves
        ' service over all stages and uses stufen/mittelA while pA is still single-stage.
        If MsgBox("", MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes Then
            auswahlJa = True
            fgProtokoll.AddItem("")
        Else
            auswahlJa = False
            fgProtokoll.AddItem("")
        End If

        If Not auswahlJa Then
            For idx = 1 To stufen - 1
                Falten(pB, pS, erg)
                ReDim pB(erg.Length)
                Array.Copy(erg, pB, erg.Length)
                ' Clears erg so that no values from the previous pass remain when Falten writes
                ' the next one.
                Array.Clear(erg, 0, erg.Length)
            Next
        End If

        For idx = pB.Length To 1 Step -1
            If pB(idx - 1) >= 0.0000001 Then Exit For
        Next
        ReDim Preserve pB(idx)
        maxB = idx

        fgProtokoll.AddItem("")
        For idx = 1 To maxB
            If pB(idx) > 0.000001 Then
                fgProtokoll.AddItem(Format(idx, "") & "" & Format(pB(idx), ""))
            End If
        Next

        For idx = 1 To maxA
            mittelA = mittelA + idx * pA(idx)
        Next
        For idx = 1 To maxB
            mittelB = mittelB + idx * pB(idx)
        Next

        fgProtokoll.AddItem("" & Format(mittelA, ""))
        fgProtokoll.AddItem("" & Format(mittelB, ""))

        ' For 2 to 5 stages pA already spans every stage, so its mean is about stufen times 17.14
        ' and 1/mittelA is the rate. Above 5, pA is single-stage and the rate is scaled by stufen
        ' instead. With one stage, both branches give 1/mittelA.
        If auswahlJa OrElse (stufen >= 2 AndAlso stufen <= 5) Then
            ankunftsrate = 1 / mittelA
        Else
            ankunftsrate = stufen / mittelA
        End If

        fgProtokoll.AddItem("" & Format(stufen / mittelA, ""))
        fgProtokoll.AddItem("" & Format(1 / mittelB, ""))
        ' With 2 stages, Yes gives 16.5/34.29 ≈ 0.48, while No uses the convolved service mean and
        ' gives 33/34.29 ≈ 0.96.
        auslastung = ankunftsrate * mittelB
        fgProtokoll.AddItem("" & Format(auslastung, ""))

        ' Row k holds the k-fold convolution of pA1, and rows up to stufen+1 are written. Both
        ' bounds grow with the number of stages: each convolution adds up to pA1.Length entries.
        ReDim verteil(Math.Max(10, stufen + 1), Math.Max(1000, (stufen + 1) * pA1.Length))
        ' faltTmp starts as a copy of pA1, and each pass replaces it with the latest result, so
        ' after the loop faltung holds the (stufen+1)-fold table.
        ReDim faltung(pA1.Length)
        ReDim faltTmp(pA1.Length)
        Array.Copy(pA1, faltTmp, pA1.Length)
        For idx = 1 To pA1.Length - 1
            verteil(1, idx) = pA1(idx)
        Next

        For stufe = 1 To stufen
            Falten(faltTmp, pA1, faltung)
            For idx = 1 To faltung.Length - 1
                verteil(stufe + 1, idx) = faltung(idx)
            Next
            ReDim faltTmp(faltung.Length)
            Array.Copy(faltung, faltTmp, faltung.Length)
        Next

        ' pD weights zero with 1/stufen and each k-fold row for k = 1 to stufen-1 with 1/stufen.
        ' With 3 stages, pD(0) = 1/3 and pD(i) = (verteil(2,i) + verteil(1,i))/3. With 1 stage the
        ' inner loop is empty, so pD is 1 at index 0 and 0 elsewhere.
        ReDim pD(faltung.Length)
        For idx = 1 To faltung.Length
            summe = 0.0
            For nr = 1 To stufen - 1
                summe += verteil(stufen - nr, idx)
            Next
            pD(idx) = summe / stufen
        Next
        pD(0) = 1 / stufen

        For idx = pD.Length To 1 Step -1
            If pD(idx - 1) >= 0.0000001 Then Exit For
        Next
        ReDim Preserve pD(idx)

        fgProtokoll.AddItem("")
        For idx = 0 To pD.Length - 1
            fgProtokoll.AddItem(Format(idx, "") & "" & Format(pD(idx), ""))
        Next

        ' Pads pA with zeros up to maxA+maxB so that GIG1Queue_calc can read that whole range; pW,
        ' which it fills, is trimmed with the looser 1e-6 threshold.
        ReDim Preserve pA(maxA + maxB)
        GIG1Queue_calc(pA, pB, maxA, maxB, pW)

        For idx = pW.Length To 1 Step -1
            If pW(idx - 1) >= 0.000001 Then Exit For
        Next
        ReDim Preserve pW(idx)

        fgProtokoll.AddItem("")
        For idx = 0 To pW.Length - 1
            fgProtokoll.AddItem(Format(idx, "") & "" & Format(pW(idx), ""))
        Next

        ReDim pV(100)
        ' pV combines pW with the service table pB, and pE then combines pV with pD; both targets
        ' start with 101 slots.
        Falten(pW, pB, pV)
        For idx = pV.Length To 1 Step -1
            If pV(idx - 1) >= 0.0000001 Then Exit For
        Next

        ReDim pE(100)
        Falten(pV, pD, pE)

        fgProtokoll.AddItem("")
        For idx = 0 To pE.Length - 1
            If pE(idx) > 0.000001 Then
                fgProtokoll.AddItem(Format(idx, "") & "" & Format(pE(idx), ""))
            End If
        Next

        fgErgebnis(0, 0) = ""
        fgErgebnis(0, 1) = ""
        zeilen = 0
        ' Only entries above 1e-6 become rows, and the row count grows one at a time, so
        ' fgErgebnis ends with its header plus exactly the listed entries, whose number lblZeilen
        ' shows.
        For idx = 0 To pE.Length - 1
            If pE(idx) > 0.000001 Then
                zeilen += 1
                fgErgebnis.Rows.Count = zeilen + 1
                fgErgebnis(zeilen, 0) = Format(idx, "")
                fgErgebnis(zeilen, 1) = Format(pE(idx), "")
            End If
        Next

        lblZeilen.Text = CStr(zeilen)

    End Sub


#End Region


End Class
End Namespace
