' Runs one evaluation when Button1 is clicked: it reads time/probability pairs from
' FlexGridLieferant and the values rit, qit and sit, then forms the period mean ER and variance
' VR, pooled from the FlexGridDown rows when chkMehrstufig is checked. It spreads each time evenly
' over rit periods, then derives a distribution ProbW over delays 0 to 100 and publishes it
' through Module1.Lieferzeit, ProbLieferzeit and NumLieferzeit. The mean of that distribution sets
' the window used for each downstream row, whose level sunten comes from rtsafe and Efehl.
' Bestandoben and Bestandunten are priced with C1oben and C1unten, listed in FlexGridErgebnis,
' appended to the Oben/Unten/ZLPunkt history and drawn as three bars before Kostenverlauf runs.
Imports C1.Win.C1Chart

Namespace PMT
    Partial Public Class rsqtSmehrstufig
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' All computation runs only when rit and qit are both positive; Kostenverlauf and the
        ''' resize handler run afterwards either way, but the two early exits on small ER or SR skip
        ''' them as well.
        ''' </summary>
        Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Dim sTmp As String
            Dim i As Integer, j As Integer, n As Integer
            Dim wProb As Single
            Dim nAnz As Integer
            Dim g1 As Double, g2 As Double, g3 As Double, g4 As Double, dProb As Double
            Dim iAbbruch As Integer
            Dim gOben1 As Double, gOben2 As Double, pKorr As Double
            Dim ABB As C1.Win.C1FlexGrid.CellRange
            Dim strEfitDark As String
            Dim iDi() As Integer
            Dim Slt() As Single
            Dim sumProbL As Single, Kosten As Single
            Dim fEfehl As Single
            Dim fEnd As Single

            strEfitDark = Nothing
            If iAbbruch > 0 Then Exit Sub

            ' CInt and CSng on text raise an exception on non-numeric input, so a bad entry ends
            ' the click here; rows 1 to numWBZLieferant of the grid are read.
            numWBZLieferant = CInt(txtNumWBZLieferant.Text)
            ProbLieferantCum(0) = 0
            For i = 1 To numWBZLieferant
                ZeitLieferant(i) = CInt(FlexGridLieferant(i, 0))
                ProbLieferant(i) = CSng(CStr(FlexGridLieferant(i, 1)))
            Next i

            rit = CInt(txtrit.Text)
            qit = CSng(txtq.Text)
            sit = CSng(txts.Text)
            strEfitDark = Format(rit, "") & "" & Format(qit, "") & "" & Format(sit, "")

            If rit > 0 And qit > 0 Then
                FlexGridErgebnis.Rows.Count = 1

                If chkMehrstufig.Checked Then
                    ' Val turns unparsable text into 0, so AnzRet 0 leaves ER and SR at 0, and the
                    ' 0.01 check below then stops the run.
                    AnzRet = CInt(Val(txtAnzRet.Text))
                    For j = 1 To AnzRet
                        MyDown(j) = CSng(CStr(FlexGridDown(j, 1)))
                        SigDown(j) = CSng(CStr(FlexGridDown(j, 2)))
                    Next j
                    ER = 0
                    VR = 0
                    ' Row means add and row variances add, so two rows with means 5 and 3 and
                    ' deviations 3 and 4 give ER = 8 and SR = 5.
                    For j = 1 To AnzRet
                        ER = ER + MyDown(j)
                        VR = VR + SigDown(j) ^ 2
                    Next j
                    SR = Math.Sqrt(VR)
                    txtSR.Text = Format(SR, "")
                    txtER.Text = Format(ER, "")
                End If

                ' Reading back from the text boxes means the sums just written are used in
                ' multi-stage mode and typed values otherwise; the Format round trip can round
                ' them.
                ER = CSng(txtER.Text)
                SR = CSng(txtSR.Text)
                VR = SR ^ 2
                ' A value below 0.01 is replaced by 0.01 in its box and the run stops, so the user
                ' has to click again to compute with it.
                If ER < 0.01 Then
                    txtER.Text = CStr(0.01F)
                    Exit Sub
                End If
                If SR < 0.01 Then
                    txtSR.Text = CStr(0.01F)
                    Exit Sub
                End If

                ' ProbL is accumulated with += below, so it has to start at zero on every click.
                Array.Clear(ProbL, 0, ProbL.Length)
                Array.Clear(ZeitL, 0, ZeitL.Length)
                FlexGridErgebnis.Rows.Count = 0

                If chkEU.Checked Then
                    ' For ER = 10 and VR = 4 this gives EU = (100 + 4) / 20 = 5.2 and VU = 2 ·
                    ' 0.98 + 8.33 ≈ 10.29; unchecked, both are 0 and drop out of every mean and
                    ' variance below.
                    EU = (ER ^ 2 + VR) / (2 * ER)
                    VU = VR / 2 * (1 - VR / (2 * ER ^ 2)) + ER ^ 2 / 12
                Else
                    EU = 0
                    VU = 0
                End If

                sTmp = ""
                FlexGridErgebnis.AddItem(sTmp)
                ' The range covers columns 0 and 1 of the row just added, which is how marked rows
                ' get pomall.rgStyleNewBackColor.
                ABB = FlexGridErgebnis.GetCellRange(FlexGridErgebnis.Rows.Count - 1, 0, FlexGridErgebnis.Rows.Count - 1, 1)
                ABB.StyleNew.BackColor = pomall.rgStyleNewBackColor
                FlexGridErgebnis.AddItem("")
                FlexGridErgebnis.AddItem("")

                nAnz = numWBZLieferant + rit - 1
                ' Each time n with probability p is spread as p/rit over n to n+rit−1, so rit = 2
                ' and a single pair (3, 1.0) give 0.5 at 3 and 0.5 at 4; times from different rows
                ' that overlap add up.
                For j = 1 To numWBZLieferant
                    For i = 0 To rit - 1
                        n = ZeitLieferant(j)
                        ZeitL(n + i) = ZeitLieferant(j) + i
                        ProbL(n + i) = ProbL(n + i) + ProbLieferant(j) * 1 / rit
                    Next i
                Next j

                ' Only indices 1 to 100 are scanned, so mass at index 0 or above 100 is dropped;
                ' entries above 0.000001 are packed from index 1 in order, and copying the
                ' 101-element arrays back also zeroes the old tails of ZeitL and ProbL.
                ReDim iDi(100)
                ReDim Slt(100)
                nAnz = 0
                For i = 1 To 100
                    If ProbL(i) > 0.000001 Then
                        nAnz = nAnz + 1
                        iDi(nAnz) = ZeitL(i)
                        Slt(nAnz) = ProbL(i)
                    End If
                Next i
                Array.Copy(iDi, ZeitL, iDi.Length)
                Array.Copy(Slt, ProbL, iDi.Length)

                For i = 1 To nAnz
                    sTmp = Format(ZeitL(i), "") & "" & Format(ProbL(i), "")
                    FlexGridErgebnis.AddItem(sTmp)
                Next i

                ' ProbW and ZeitW are indexed by delay 0 to 100 and are rebuilt from zero on every
                ' click.
                ZeitW(0) = 0
                ProbW(0) = 0
                Array.Clear(ZeitW, 0, ZeitW.Length)
                Array.Clear(ProbW, 0, ProbW.Length)

                ' For each packed time n with weight wProb, a window of k periods has mean EU +
                ' ER·k and variance VU + VR·k; G1Verlust is evaluated at sit and at sit + qit, and
                ' the pair enters as (g1 − g2) / qit.
                For i = 1 To nAnz
                    n = ZeitL(i)
                    wProb = ProbL(i)
                    EYs = EU + ER * n
                    VYs = VU + VR * n
                    SYs = Math.Sqrt(VYs)
                    g1 = SYs * G1Verlust((sit - EYs) / SYs)
                    g2 = SYs * G1Verlust((sit + qit - EYs) / SYs)
                    ' Delay 0 takes 1 minus that term for the full window of n periods, so g1 − g2
                    ' = 0.5 with qit = 10 gives 0.95 before weighting by wProb.
                    dProb = 1 - (g1 / qit - g2 / qit)
                    ProbW(0) = ProbW(0) + dProb * wProb

                    ' Delay j takes the term for a window of n+1−j periods minus the term for n−j
                    ' periods, shrinking the window by one per step; at j = n the second window
                    ' has no periods and only EU and VU remain.
                    For j = 1 To n
                        EYs = EU + ER * (n + 1 - j)
                        VYs = VU + VR * (n + 1 - j)
                        SYs = Math.Sqrt(VYs)
                        g1 = SYs * G1Verlust((sit - EYs) / SYs)
                        g2 = SYs * G1Verlust((sit + qit - EYs) / SYs)
                        EYs = EU + ER * (n + 1 - j - 1)
                        VYs = VU + VR * (n + 1 - j - 1)
                        SYs = Math.Sqrt(VYs)
                        g3 = SYs * G1Verlust((sit - EYs) / SYs)
                        g4 = SYs * G1Verlust((sit + qit - EYs) / SYs)
                        dProb = g1 / qit - g2 / qit - (g3 / qit - g4 / qit)
                        ProbW(j) = ProbW(j) + dProb * wProb
                        ZeitW(j) = j
                    Next j

                    ' Delay n+1 joins the two ranges: its first window has mean EU and its second
                    ' mean −EU, both with variance VU.
                    j = n + 1
                    EYs = EU
                    VYs = VU
                    SYs = Math.Sqrt(VYs)
                    g1 = SYs * G1Verlust((sit - EYs) / SYs)
                    g2 = SYs * G1Verlust((sit + qit - EYs) / SYs)
                    EYs = -EU
                    VYs = VU
                    SYs = Math.Sqrt(VYs)
                    g3 = SYs * G1Verlust((sit - EYs) / SYs)
                    g4 = SYs * G1Verlust((sit + qit - EYs) / SYs)
                    dProb = g1 / qit - g2 / qit - (g3 / qit - g4 / qit)
                    ProbW(j) = ProbW(j) + dProb * wProb
                    ZeitW(j) = j

                    ' Beyond n+1 the mean keeps falling by ER and the variance rising by VR per
                    ' step, the two windows one step apart; every delay up to 100 is filled for
                    ' each n.
                    For j = n + 2 To 100
                        EYs = -EU - ER * (j - n - 2)
                        VYs = VU + VR * (j - n - 2)
                        SYs = Math.Sqrt(VYs)
                        g1 = SYs * G1Verlust((sit - EYs) / SYs)
                        g2 = SYs * G1Verlust((sit + qit - EYs) / SYs)
                        EYs = -EU - ER * (j + 1 - n - 2)
                        VYs = VU + VR * (j + 1 - n - 2)
                        SYs = Math.Sqrt(VYs)
                        g3 = SYs * G1Verlust((sit - EYs) / SYs)
                        g4 = SYs * G1Verlust((sit + qit - EYs) / SYs)
                        dProb = g1 / qit - g2 / qit - (g3 / qit - g4 / qit)
                        ProbW(j) = ProbW(j) + dProb * wProb
                        ZeitW(j) = j
                    Next j
                Next i

                ' Each value is rounded to six decimals through a string before summing, and the
                ' rounded values are then divided by their sum so ProbW totals 1; sumProbL is a
                ' local and starts at 0 on each click.
                For j = 0 To 100
                    ProbW(j) = CSng(CStr(Math.Round(ProbW(j), 6)))
                    sumProbL = sumProbL + ProbW(j)
                Next j
                For j = 0 To 100
                    ProbW(j) = ProbW(j) / sumProbL
                Next j

                Array.Clear(WertL, 0, WertL.Length)
                ' txtProbW0 shows the normalized share of delay 0.
                txtProbW0.Text = Format(ProbW(0), "")
                FlexGridErgebnis.AddItem("")
                FlexGridErgebnis.AddItem("")
                SumProbW = 0
                numLdown = 0
                Array.Clear(Module1.Lieferzeit, 0, Module1.Lieferzeit.Length)
                Array.Clear(Module1.ProbLieferzeit, 0, Module1.ProbLieferzeit.Length)

                ' Delays are listed until the running sum reaches 0.9999999, and each delay j is
                ' stored in WertL and Lieferzeit as j + 1, so delay 0 becomes 1.
                For j = 0 To 100
                    SumProbW = SumProbW + ProbW(j)
                    numLdown = numLdown + 1
                    WertL(j) = j + 1
                    sTmp = Format(j, "") & "" & Format(ProbW(j), "")
                    FlexGridErgebnis.AddItem(sTmp)
                    Module1.Lieferzeit(j) = WertL(j)
                    Module1.ProbLieferzeit(j) = ProbW(j)
                    If SumProbW >= 0.9999999 Then Exit For
                Next j
                ' After Exit For, j is the last index written and numLdown, the count written, is
                ' one more; if the loop runs out, j is 101.
                Module1.NumLieferzeit = j

                If numLdown = 0 Then
                    numLdown = 1
                End If
                LieferzeitBild()

                sTmp = ""
                FlexGridErgebnis.AddItem(sTmp)
                ABB = FlexGridErgebnis.GetCellRange(FlexGridErgebnis.Rows.Count - 1, 0, FlexGridErgebnis.Rows.Count - 1, 1)
                ABB.StyleNew.BackColor = pomall.rgStyleNewBackColor
                sTmp = "" & Format(rit, "")
                FlexGridErgebnis.AddItem(sTmp)
                sTmp = "" & Format(sit, "")
                FlexGridErgebnis.AddItem(sTmp)
                sTmp = "" & Format(qit, "")
                FlexGridErgebnis.AddItem(sTmp)

                ' Bestandoben averages, over the packed times n weighted by ProbL, qit/2 + sit −
                ' ER·(n+1) plus pKorr; e.g. qit = 20, sit = 50, ER = 10, n = 2 and a negligible
                ' pKorr give 10 + 50 − 30 = 30. EU and VU are not used here.
                Bestandoben = 0
                For i = 1 To nAnz
                    n = ZeitL(i)
                    gOben1 = G2Verlust(Normiere((sit - (ER * n + ER)) / Math.Sqrt(VR * n + VR)))
                    gOben2 = G2Verlust(Normiere((sit + qit - (ER * n + ER)) / Math.Sqrt(VR * n + VR)))
                    pKorr = (VR * n + VR) / qit * (gOben1 - gOben2)
                    Bestandoben = Bestandoben + (qit / 2 + sit - ER * n - ER + pKorr) * ProbL(i)
                Next i
                ' A negative average is shown and priced as 0.
                If Bestandoben < 0 Then
                    Bestandoben = 0
                End If

                sTmp = "" & Format(Bestandoben, "")
                FlexGridErgebnis.AddItem(sTmp)
                sTmp = "" & Format(Bestandoben * C1oben, "")
                FlexGridErgebnis.AddItem(sTmp)
                lblSoben.Text = "" & Format(sit, "")
                lblKostenOben.Text = "" & Format(Bestandoben * C1oben, "")

                ' CInt raises an exception on non-numeric text in either mode, unlike the Val
                ' reads; the single-stage branch uses this AnzRet as a multiplier.
                AnzRet = CInt(txtAnzRet.Text)
                If chkMehrstufig.Checked Then
                    AnzRet = CInt(Val(txtAnzRet.Text))
                    For j = 1 To AnzRet
                        MyDown(j) = Val(FlexGridDown(j, 1))
                        SigDown(j) = Val(FlexGridDown(j, 2))
                    Next j
                    Bestandunten = 0
                    For j = 1 To AnzRet
                        ERdown = MyDown(j)
                        SRdown = SigDown(j)
                        VRdown = SRdown ^ 2
                        BETA = CSng(txtBeta.Text)
                        topt = 1
                        ELdown = 0
                        ' ELdown is the mean of WertL weighted by ProbW, e.g. ProbW(0) = 0.8 and
                        ' ProbW(1) = 0.2 give 1·0.8 + 2·0.2 = 1.2, so with topt = 1 EZdown =
                        ' 2.2·ERdown and VZdown = 2.2·VRdown.
                        For i = 0 To numLdown - 1
                            ELdown = ELdown + WertL(i) * ProbW(i)
                        Next i
                        EZdown = (topt + ELdown) * ERdown
                        VZdown = (topt + ELdown) * VRdown
                        Xstd = Math.Sqrt(VZdown)
                        sTmp = "" & Format(j, "") & ""
                        FlexGridErgebnis.AddItem(sTmp)
                        ABB = FlexGridErgebnis.GetCellRange(FlexGridErgebnis.Rows.Count - 1, 0, FlexGridErgebnis.Rows.Count - 1, 1)
                        ABB.StyleNew.BackColor = pomall.rgStyleNewBackColor
                        sTmp = "" & Format(j, "") & "" & Format(MyDown(j), "")
                        FlexGridErgebnis.AddItem(sTmp)
                        sTmp = "" & Format(j, "") & "" & Format(SigDown(j), "")
                        FlexGridErgebnis.AddItem(sTmp)
                        ' EYdown, VYdown and Efit are module fields assigned before rtsafe runs;
                        ' rtsafe is passed only the bracket 0.001 to 4·EZdown, and Efit here is (1
                        ' − BETA)·ERdown, e.g. 0.5 for BETA 0.95 and ERdown 10.
                        VYdown = ELdown * VRdown
                        EYdown = ELdown * ERdown
                        Efit = (1 - BETA) * topt * ERdown
                        sunten = rtsafe(0.001F, 4 * EZdown)
                        sTmp = "" & Format(j, "") & "" & Format(sunten, "")
                        FlexGridErgebnis.AddItem(sTmp)
                        fEnd = Efehl(sunten, 0)
                        EfEnd = fEnd
                        ' Each row's stock is sunten minus the mean over ELdown + 1 periods plus
                        ' the Efehl value, and rows add into Bestandunten.
                        fEnd = sunten - EYdown - 1 * ERdown + EfEnd
                        sTmp = "" & Format(j, "") & "" & Format(fEnd, "")
                        FlexGridErgebnis.AddItem(sTmp)
                        Bestandunten = Bestandunten + fEnd
                        ' In this mode txtsunten is blanked because each row has its own sunten,
                        ' which is listed in the grid instead.
                        txtsunten.Text = Nothing
                    Next j
                    sTmp = "" & Format(Bestandunten, "")
                    FlexGridErgebnis.AddItem(sTmp)
                    sTmp = "" & Format(Bestandunten * C1unten, "")
                    FlexGridErgebnis.AddItem(sTmp)
                Else
                    ' Single-stage mode computes one row from txtERdown and txtSRdown and
                    ' multiplies its stock by AnzRet, treating all AnzRet rows as identical.
                    ERdown = CSng(txtERdown.Text)
                    SRdown = CSng(txtSRdown.Text)
                    VRdown = SRdown ^ 2
                    BETA = CSng(txtBeta.Text)
                    topt = 1
                    ELdown = 0
                    For i = 0 To numLdown - 1
                        ELdown = ELdown + WertL(i) * ProbW(i)
                    Next i
                    EZdown = (topt + ELdown) * ERdown
                    VZdown = (topt + ELdown) * VRdown
                    Xstd = Math.Sqrt(VZdown)
                    sTmp = "" & Format(AnzRet, "") & ""
                    FlexGridErgebnis.AddItem(sTmp)
                    ABB = FlexGridErgebnis.GetCellRange(FlexGridErgebnis.Rows.Count - 1, 0, FlexGridErgebnis.Rows.Count - 1, 1)
                    ABB.StyleNew.BackColor = pomall.rgStyleNewBackColor
                    sTmp = "" & Format(AnzRet, "")
                    FlexGridErgebnis.AddItem(sTmp)
                    sTmp = "" & Format(ERdown, "")
                    FlexGridErgebnis.AddItem(sTmp)
                    sTmp = "" & Format(Math.Sqrt(VRdown), "")
                    FlexGridErgebnis.AddItem(sTmp)
                    VYdown = ELdown * VRdown
                    EYdown = ELdown * ERdown
                    Efit = (1 - BETA) * topt * ERdown
                    sunten = rtsafe(0.001F, 4 * EZdown)
                    sTmp = "" & Format(sunten, "")
                    FlexGridErgebnis.AddItem(sTmp)
                    fEfehl = Efehl(sunten, 0)
                    EfEnd = fEfehl
                    Bestandunten = (sunten - EYdown - 1 * ERdown + EfEnd) * AnzRet
                    sTmp = "" & Format(Bestandunten, "")
                    FlexGridErgebnis.AddItem(sTmp)
                    sTmp = "" & Format(Bestandunten * C1unten, "")
                    FlexGridErgebnis.AddItem(sTmp)
                    lblSunten.Text = "" & Format(sunten, "")
                    txtsunten.Text = Format(sunten, "")
                End If

                sTmp = ""
                FlexGridErgebnis.AddItem(sTmp)
                ABB = FlexGridErgebnis.GetCellRange(FlexGridErgebnis.Rows.Count - 1, 0, FlexGridErgebnis.Rows.Count - 1, 1)
                ABB.StyleNew.BackColor = pomall.rgStyleNewBackColor
                lblKostenUnten.Text = "" & Format(Bestandunten * C1unten, "")
                ' The total is the sum of both priced stocks; the same value is drawn as bar 3.
                Kosten = Bestandoben * C1oben + Bestandunten * C1unten
                lblKostenGesamt.Text = "" & Format(Kosten, "")
                sTmp = "" & Format(Kosten, "")
                FlexGridErgebnis.AddItem(sTmp)
                FlexGridErgebnis.Row = FlexGridErgebnis.Rows.Count - 1

                ' strEfitDark gathers rit, qit, sit and both stocks for the debug output only.
                strEfitDark = strEfitDark & "" & Format(Bestandoben, "") & "" & Format(Bestandunten, "") & "" & Format(Bestandoben + Bestandunten, "")
                Debug.Print(strEfitDark)

                ' AnzPunkte grows by one per completed run and indexes from 1, so Oben, Unten and
                ' ZLPunkt keep each run's costs with its sit.
                AnzPunkte = AnzPunkte + 1
                Oben(AnzPunkte) = Bestandoben * C1oben
                Unten(AnzPunkte) = Bestandunten * C1unten
                ZLPunkt(AnzPunkte) = sit

                With C1Chart1
                    .ChartGroups(0).ChartData.SeriesList.Clear()
                    .Header.Visible = True
                    .Header.Style.Font = New Font("", 14)
                    .Header.Text = ""
                    .Header.Style.BackColor = Module1.HeaderStyleBackColor
                    .Header.Style.BackColor2 = Module1.HeaderStyleBackColor2
                    .Header.Style.ForeColor = Color.Black
                    .Header.Style.GradientStyle = CType(Module1.ChartHeaderGradient, GradientStyleEnum)
                    .Header.Style.Border.BorderStyle = CType(3, BorderStyleEnum)
                    .Header.Style.Border.Rounding.All = Module1.ChartHeaderStyleBorderRounding
                    .Header.Style.Border.Thickness = 2
                    .Header.Style.Border.Color = Module1.HeaderStyleBorderColor
                    .Legend.Visible = True
                    .Legend.Compass = CType(1, CompassEnum)
                    .ChartArea.AxisY.AutoMax = False
                End With

                ' The axis maximum grows when cost reaches it and shrinks when cost falls to half
                ' of it, both times to 1.2·Kosten; with Max 100, Kosten 30 resets it to 36 while
                ' Kosten 60 leaves 100.
                If C1Chart1.ChartArea.AxisY.Max <= Kosten Then
                    C1Chart1.ChartArea.AxisY.Max = Kosten * 1.2
                End If
                If Kosten <= 0.5 * C1Chart1.ChartArea.AxisY.Max Then
                    C1Chart1.ChartArea.AxisY.Max = Kosten * 1.2
                End If

                With C1Chart1.ChartGroups(0).ChartData.SeriesList
                    .Clear()
                    ' Only points 1 to 3 are set, matching value labels 1 to 3; point 0 keeps its
                    ' default.
                    With .AddNewSeries()
                        .PointData.Length = 4
                        .X(1) = 1
                        .Y(1) = Bestandoben * C1oben
                        .X(2) = 2
                        .Y(2) = Bestandunten * C1unten
                        .X(3) = 3
                        .Y(3) = Bestandoben * C1oben + Bestandunten * C1unten
                        .SymbolStyle.Shape = SymbolShapeEnum.None
                        .Label = Nothing
                        .SymbolStyle.Shape = SymbolShapeEnum.None
                        .FillStyle.FillType = CType(pomall.cdsFillStyleFillType, FillTypeEnum)
                        .FillStyle.Color1 = Color.LightSteelBlue
                        .FillStyle.Color2 = Color.SteelBlue
                    End With
                End With

                With C1Chart1.ChartArea.AxisX
                    .ValueLabels.Clear()
                    .ValueLabels.Add(1, "")
                    .ValueLabels.Add(2, "")
                    .ValueLabels.Add(3, "")
                    .AnnoMethod = CType(1, AnnotationMethodEnum)
                    ' Label 2, under the Bestandunten bar, is the one drawn with a fixed red
                    ' marker.
                    .ValueLabels(2).Appearance = CType(2, ValueLabelAppearanceEnum)
                    .ValueLabels(2).Moveable = False
                    .ValueLabels(2).GridLine = False
                    .ValueLabels(2).MarkerSize = 20
                    .ValueLabels(2).Color = Color.Red
                End With

                C1Chart1.Visible = True
                C1Chart1.Refresh()
            End If

            ' These run even when rit or qit is not positive, refreshing the history view and
            ' layout without adding a point.
            Kostenverlauf()
            rsqtSmehrstufig_Resize(Nothing, Nothing)
        End Sub
    End Class
End Namespace
