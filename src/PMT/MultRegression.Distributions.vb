' Fills a results grid with generated predictor columns and provides the numerical routines for t
' and F probabilities. FillResultsGrid sizes the grid from the intercept checkbox, then writes a
' constant column, an optional row-index column, and sine, cosine and squared-row columns for each
' row. TDistribution and FDistribution both call betai, which combines LogGamma with the betacf
' continued fraction. bisectionfunc compares TDistribution with the target held in
' _scratchDouble11; SolveCriticalT bisects toward that root and BrentRootSolve widens a bracket
' around it. The line-chart menu handler switches the graph mode and redraws according to
' _selectedGraph.
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D

Namespace PMT
Partial Public Class MultRegression
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' OnLineChartClick reads this: a value of -1 redraws with bild2, and any other value redraws
    ''' with bild0.
    ''' </summary>
    Dim _selectedGraph As Integer


#Region "other help"

    Private Sub FillResultsGrid(sender As Object, e As EventArgs)
        Dim cycleLength As Integer
        Dim row As Integer
        Dim col As Integer
        Dim rng As C1.Win.C1FlexGrid.CellRange

        ' When the UseCache flag is off, nothing is reset or written.
        If Not Geometry.UiDefaults.UseCache Then
            Exit Sub
        End If

        ErgebnisReset()
        bild0()

        ' With the intercept checked, the extra row-index column shifts every later column one
        ' place to the right.
        If _includeIntercept.Checked Then
            PredictorCount = 5
            Ergeb.Cols.Count = 11
        Else
            PredictorCount = 3
            Ergeb.Cols.Count = 10
        End If

        GetUnabVariableTextBox(Me).Text = Format(PredictorCount, "")
        ' Val returns 0 for non-numeric text, so the angle below becomes infinite and the sine and
        ' cosine become NaN.
        cycleLength = CInt(Val(_sampleSizeBox.Text))

        ' Clears old content from column PredictorCount+2 to the last column over rows
        ' 0.._rowCount. With the intercept this is columns 7..10; without it, columns 5..9.
        rng = Ergeb.GetCellRange(0, PredictorCount + 2, _rowCount, Ergeb.Cols.Count - 1)
        rng.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

        col = 2
        Ergeb(0, col) = GetResourceObject(141756)
        For row = 1 To _rowCount
            Ergeb(row, col) = Format(1, GetResourceObject(2254))
        Next

        ' col ends at 3 with the intercept and at 2 without it, so col+1..col+3 match the headers
        ' written just below.
        If _includeIntercept.Checked Then
            col = 3
            Ergeb(0, col) = GetResourceObject(201334)
            For row = 1 To _rowCount
                Ergeb(row, col) = Format(row, GetResourceObject(2254))
            Next
        Else
            col = 2
        End If

        If _includeIntercept.Checked Then
            Ergeb(0, 4) = GetResourceObject(201348) & Format(cycleLength, GetResourceObject(2254)) & GetResourceObject(5740)
            Ergeb(0, 5) = GetResourceObject(201374) & Format(cycleLength, GetResourceObject(2254)) & GetResourceObject(5740)
            Ergeb(0, 6) = GetResourceObject(201400)
        Else
            Ergeb(0, 3) = GetResourceObject(201348) & Format(cycleLength, GetResourceObject(2254)) & GetResourceObject(5740)
            Ergeb(0, 4) = GetResourceObject(201374) & Format(cycleLength, GetResourceObject(2254)) & GetResourceObject(5740)
            Ergeb(0, 5) = GetResourceObject(201400)
        End If

        ' The period is cycleLength rows. For example, with cycleLength 12 and row 3 the angle is
        ' π/2, giving sine 1, cosine 0 and square 9.
        For row = 1 To _rowCount
            Ergeb(row, col + 1) = Format(Math.Sin(2 * Math.PI * CSng(row) / cycleLength), GetResourceObject(6982))
            Ergeb(row, col + 2) = Format(Math.Cos(2 * Math.PI * CSng(row) / cycleLength), GetResourceObject(6982))
            Ergeb(row, col + 3) = Format(row ^ 2, GetResourceObject(5492))
        Next

        ResizeColumnsToFit(Nothing, Nothing)
        TabControl1.SelectedIndex = 0
    End Sub


#End Region

#Region "distributionfunctions"

    ':'T '##################################################################
    ' ############################### distribution t ##################################
    ' #############################################################################
    Function LogGamma(xx As Double) As Double
        ' Lanczos-style series for ln Γ(xx); it needs xx > 0 because it takes Math.Log of x.
        Dim cof() As Double
        Dim j As Integer
        Dim ser, tmp, x, y As Double

        ReDim cof(6)
        cof(1) = 76.1800917294715
        cof(2) = -86.5053203294168
        cof(3) = 24.0140982408309
        cof(4) = -1.23173957245016
        cof(5) = 0.00120865097386618
        cof(6) = -0.000005395239384953

        x = xx
        y = xx
        tmp = x + 5.5
        tmp = (x + 0.5) * Math.Log(tmp) - tmp
        ser = 1.00000000019002

        j = 1
        While j <= 6
            y = y + 1
            ser = ser + cof(j) / y
            j += 1
        End While
        LogGamma = tmp + Math.Log(2.506628274631 * ser / x)

    End Function

    ''' <summary>
    ''' Regularized incomplete beta I_x(a,b). For a = b = 1 and x = 0.3, bt = 0.3·0.7 = 0.21 and the
    ''' continued fraction gives 1/0.7, so the result is 0.3.
    ''' </summary>
    Public Function betai(ByVal a As Double, ByVal b As Double, ByVal x As Double) As Double

        Dim bt As Double

        ' At the endpoints the prefactor is 0, which also keeps Math.Log away from zero.
        If (x = 0.0 Or x = 1.0) Then
            bt = 0.0
        Else
            bt = Math.Exp(LogGamma(a + b) - LogGamma(a) - LogGamma(b) + a * Math.Log(x) + b * Math.Log(1.0 - x))
        End If
        ' Below this threshold the fraction converges quickly as it is; above it, the symmetry
        ' I_x(a,b) = 1 − I_{1−x}(b,a) is used instead.
        If (x < (a + 1.0) / (a + b + 2.0)) Then
            betai = bt * betacf(a, b, x) / a
        Else
            betai = 1.0 - bt * betacf(b, a, 1.0 - x) / b
        End If

    End Function

    ' Continued fraction for the incomplete beta function.
    Public Function betacf(ByVal a As Double, ByVal b As Double, ByVal x As Double) As Double
        ' Up to 100 iterations stop once a step changes h by less than EPS. If that never happens,
        ' the last h is returned.
        Dim MAXIT = 100 : Dim EPS As Double = 0.0000003 : Dim FPMIN As Double = 1.0E-30
        Dim m, m2 As Integer
        Dim aa, c, d, del, h, qab, qam, qap As Double
        qab = a + b
        qap = a + 1.0
        qam = a - 1.0
        c = 1.0

        d = 1.0 - qab * x / qap
        ' FPMIN replaces near-zero denominators so that the divisions never reach zero.
        If (Math.Abs(d) < FPMIN) Then d = FPMIN
        d = 1.0 / d
        h = d
        m = 1

        While (m <= MAXIT)
            m2 = 2 * m
            aa = m * (b - m) * x / ((qam + m2) * (a + m2))
            d = 1.0 + aa * d
            If (Math.Abs(d) < FPMIN) Then d = FPMIN
            c = 1.0 + aa / c
            If (Math.Abs(c) < FPMIN) Then c = FPMIN
            d = 1.0 / d
            h = h * d * c
            aa = -(a + m) * (qab + m) * x / ((a + m2) * (qap + m2))
            d = 1.0 + aa * d
            If (Math.Abs(d) < FPMIN) Then d = FPMIN
            c = 1.0 + aa / c
            If (Math.Abs(c) < FPMIN) Then c = FPMIN
            d = 1.0 / d
            del = d * c
            h = h * del
            If (Math.Abs(del - 1.0) < EPS) Then
                Exit While
            End If
            m += 1
        End While
        betacf = h

    End Function

    Function FDistribution(ByVal F As Double, ByVal df1 As Integer, ByVal df2 As Integer) As Double
        Dim bet As Double   ' nach numerical recipes , Press , Tukolsky , Vetterling , Cambridge UP , p . 227
        Dim x As Double

        ' F = 0 gives x = 1, so betai returns 1 and bet is 2, which the fold below turns into 0.
        x = df2 / (df2 + df1 * F)

        bet = 2.0 * betai(df2 / 2.0, df1 / 2.0, x)
        If (bet > 1.0) Then
            bet = 2.0 - bet
        End If
        FDistribution = bet

    End Function

    Function TDistribution(ByVal x As Double, ByVal n As Integer)
        Dim bet As Double   ' nach numerical recipes , Press , Tukolsky , Vetterling , Cambridge UP , p . 227

        Dim n2 As Double = n / 2

        ' betai(n/2, 1/2, n/(n+x²)) is the two-sided tail. For n = 1 and x = 1 the argument is
        ' 0.5, the tail is 0.5 and the result is 0.75.
        bet = betai(n2, 0.5, 1.0 / (1.0 + x * x / n))

        ' Halving the tail and mirroring it by the sign of x gives the lower cumulative
        ' probability.
        If (x > 0) Then
            TDistribution = 1.0 - 0.5 * bet
        ElseIf (x < 0) Then
            TDistribution = 0.5 * bet
        Else
            TDistribution = 0.5
        End If

    End Function

    Function TinvDistribution(ByVal prob As Double, ByVal n As Integer)

        Dim t As Double

        Return (t)

    End Function

    ''' <summary>
    ''' This is zero where the t cumulative value equals the _scratchDouble11 target, so its sign
    ''' tells on which side of the root x lies.
    ''' </summary>
    Function bisectionfunc(ByVal x, ByVal n) As Double

        bisectionfunc = TDistribution(x, n) - _scratchDouble11
    End Function

    ''' <summary>
    ''' Bisection between x1 and x2. It returns NaN when the ends do not straddle a sign change.
    ''' </summary>
    Private Function SolveCriticalT(ByVal x1 As Double, ByVal x2 As Double, ByVal n As Integer, ByVal boolforzfind As Boolean) As Double

        Dim j As Integer

        Dim rtb, dx, xmid, fmid As Double
        Dim fl, f As Double

        boolforzfind = True
        f = bisectionfunc(x2, n)
        fl = bisectionfunc(x1, n)
        ' When both ends lie above the target, x2 is mirrored to the negative side to try to get a
        ' sign change.
        If (fl > 0 And f > 0) Then
            x2 = -x2
            f = bisectionfunc(x2, n)
            fl = bisectionfunc(x1, n)
        End If

        ' Without a sign change there is no bracket, and NaN is returned.
        If (fl * f >= 0) Then
            boolforzfind = False
            Return Double.NaN
        End If

        ' rtb is oriented so that bisectionfunc(rtb) stays ≤ 0 while dx halves toward the other
        ' end.
        If (fl < 0) Then
            rtb = x1
            dx = x2 - x1
        Else
            rtb = x2
            dx = x1 - x2
        End If
        j = 1
        While (j <= 100)
            dx = 0.5 * dx
            xmid = rtb + dx
            fmid = bisectionfunc(xmid, n)
            If (fmid <= 0) Then
                rtb = xmid
            End If
            ' It stops once the step is below 0.001. If 100 halvings pass without this, Nothing
            ' converts to 0.0.
            If (Math.Abs(dx) < 0.001 Or fmid = 0) Then
                Return (rtb)
            End If
            j += 1
        End While
        Return Nothing

    End Function

    ''' <summary>
    ''' Widens [a, b] until bisectionfunc changes sign. status is -1 when a bracket is found and 0
    ''' after 50 failed expansions.
    ''' </summary>
    Private Sub BrentRootSolve(ByRef a As Double, ByRef b As Double, ByVal n As Integer, ByRef status As Integer)
        Dim f1 As Double
        Dim f2 As Double
        Dim f3 As Integer

        f1 = bisectionfunc(a, n)
        f2 = bisectionfunc(b, n)
        status = -1

        For f3 = 1 To 50
            If (f1 * f2 < 0) Then
                Return
            End If
            ' The end whose value is nearer zero is moved 1.6 times the width further outward.
            If (Math.Abs(f1) < Math.Abs(f2)) Then
                a += 1.6 * (a - b)
                f1 = bisectionfunc(a, n)
            Else
                b += 1.6 * (b - a)
                f2 = bisectionfunc(b, n)
            End If
        Next
        status = 0
        Return
    End Sub

#End Region


#Region "mouse functions"
    Private Sub FocusCountLabel(sender As Object, e As EventArgs)
        ' Any exception from Select is swallowed.
        Try
            GetCountLabel(Me).Select()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub OnLineChartClick(sender As Object, e As EventArgs) Handles LineGraphikToolStripMenuItem.Click

        GetLineGraphMenuItem(Me).Checked = True
        GetColumnGraphMenuItem(Me).Checked = False
        ModeIndex = 0

        ' The menu checks and ModeIndex are set before the redraw.
        If _selectedGraph = -1 Then
            bild2()
        Else
            bild0()
        End If

    End Sub

#End Region


End Class
End Namespace
