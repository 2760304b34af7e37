' Draws three cost curves on chart FE1 and finds the argument s at which two probability-weighted
' sums differ by Efit. Kostenverlauf reads only AnzPunkte, Oben, Unten, ZLPunkt, C1oben and
' C1unten, so these must be filled first. rtsafe brackets a root through zbrac, then refines it
' using values and slopes from funcd2. funcd and funcd2 both build on Efehl, which reads numLdown,
' WertL, ProbW, topt, ERdown and VRdown. Failures are reported only through the shared field ier.
Imports C1.Win.C1Chart
Imports System.Math

Namespace PMT
Partial Public Class rsqtSmehrstufig
    Inherits System.Windows.Forms.Form

#Region "Variablendefinitionen"
    ''' <summary>
    ''' Oben and Unten hold per-point curve values that are scaled by C1oben and C1unten. ProbW
    ''' holds one weight per WertL entry for Efehl.
    ''' </summary>
    Dim ProbW() As Single, C1oben As Single, Oben() As Single, Unten() As Single
    Dim ZLPunkt() As Single, AnzPunkte As Integer, ERdown As Single, VRdown As Single
    Dim C1unten As Single, numLdown As Object, topt As Integer, WertL() As Integer
    ''' <summary>
    ''' rtsafe sets ier to 1 when no sign change can be bracketed and to 2 when 100 iterations do
    ''' not converge. Efit is the target difference that funcd subtracts.
    ''' </summary>
    Dim ier As Integer, Efit As Single
#End Region

    ''' <summary>
    ''' Replaces every series in the first chart group with three lines over points 1..AnzPunkte:
    ''' the red upper cost, the blue lower cost and their green sum.
    ''' </summary>
    Sub Kostenverlauf()
        Dim i As Integer, j As Integer, yy1() As Single, yy2() As Single, YS() As Single
        Dim PanZone As ChartDataSeriesCollection, Ax As Axis, Zeit As ChartDataSeries

        ReDim yy1(200), yy2(200), YS(200)
        ' The work arrays run from 0 to 200 and the loops use indices 1 to j, so more than 199
        ' points leaves the chart unchanged.
        If AnzPunkte > 199 Then Exit Sub
        j = AnzPunkte

        For i = 1 To j
            yy1(i) = C1oben * Oben(i)
            yy2(i) = C1unten * Unten(i)
            ' For example, C1oben=2, Oben(3)=5, C1unten=1 and Unten(3)=4 give red 10, blue 4 and
            ' green 14 at point 3.
            YS(i) = (C1oben * Oben(i)) + (C1unten * Unten(i))
        Next i

        With FE1
            PanZone = .ChartGroups(0).ChartData.SeriesList
            PanZone.Clear()
            Ax = .ChartArea.AxisX
        End With
        Ax.ValueLabels.Clear()
        For i = 1 To j
            Ax.ValueLabels.Add(i, Format(ZLPunkt(i), ""))
            Ax.AnnotationMethod = AnnotationMethodEnum.ValueLabels
        Next i

        Zeit = PanZone.AddNewSeries()
        With Zeit
            .PointData.Length = j
            For i = 1 To j
                ' X positions 1..j match the value labels added above, so point i is labelled with
                ' ZLPunkt(i).
                .X(i - 1) = i
                .Y(i - 1) = yy1(i)
            Next i
            .SymbolStyle.Shape = SymbolShapeEnum.None
            .Label = ""
            .LineStyle.Color = Color.Red
            .LineStyle.Thickness = 2
        End With

        Zeit = PanZone.AddNewSeries()
        With Zeit
            .PointData.Length = j
            For i = 1 To j
                .X(i - 1) = i
                .Y(i - 1) = yy2(i)
            Next i
            .SymbolStyle.Shape = SymbolShapeEnum.None
            .Label = ""
            .LineStyle.Color = Color.Blue
            .LineStyle.Thickness = 2
        End With

        Zeit = PanZone.AddNewSeries()
        With Zeit
            .PointData.Length = j
            For i = 1 To j
                .X(i - 1) = i
                .Y(i - 1) = YS(i)
            Next i
            .SymbolStyle.Shape = SymbolShapeEnum.None
            .Label = ""
            .LineStyle.Color = Color.Green
            .LineStyle.Thickness = 2
        End With

        If j > 10 Then
            FE1.ChartArea.Axes("").UnitMajor = 10
        Else
            FE1.ChartArea.Axes("").UnitMajor = 1
        End If

        If j > 20 Then
            ' Zeit now refers to the last series added, the green sum, and its X range is 1 to j.
            ' A scale of 0.5 shows about half of that range at once.
            FE1.ChartArea.AxisX.ScrollBar.Min = Zeit.MinX
            FE1.ChartArea.AxisX.ScrollBar.Max = Zeit.MaxX
            FE1.ChartArea.AxisX.ScrollBar.Appearance = ScrollBarAppearanceEnum.Flat
            FE1.ChartArea.AxisX.ScrollBar.Visible = True
            FE1.ChartArea.AxisX.ScrollBar.Scale = 0.5
            FE1.ChartArea.AxisX.ScrollBar.Value = 1
        Else
            FE1.ChartArea.AxisX.ScrollBar.Min = 1
            FE1.ChartArea.AxisX.ScrollBar.Max = 10
            FE1.ChartArea.AxisX.ScrollBar.Scale = 1
            FE1.ChartArea.AxisX.ScrollBar.Value = 0
        End If

    End Sub
    ''' <summary>
    ''' Finds a root of funcd between x1 and x2 by mixing Newton steps with bisection. The bracket
    ''' [xl, xh] always keeps f(xl)&lt;0 and f(xh)&gt;0.
    ''' </summary>
    Private Function rtsafe(ByVal x1 As Single, ByVal x2 As Single) As Single
        Dim j As Integer, df As Single, dx As Single, dxold As Single
        Dim ff As Single, fl As Single, fh As Single, xh As Single, xl As Single, fcheck As Integer, fmaxcheck As Single
        Dim rts As Single, MaxIt As Integer, xacc As Single

        xacc = 0.1
        MaxIt = 100
        Call funcd2(x1, fl, df)
        Call funcd2(x2, fh, df)
        If ((fl > 0.0 And fh > 0.0) Or (fl < 0.0 And fh < 0.0)) Then
            ' kein startintervall
            Call zbrac(x1, x2, fcheck)
            If Not (fcheck <> 0) Then
                ier = 1
                Exit Function
            End If
            Call funcd2(x1, fl, df)
            Call funcd2(x2, fh, df)
        End If
        If (fl = 0.0) Then
            rtsafe = x1
            Exit Function
        End If
        If (fh = 0.0) Then
            rtsafe = x2
            Exit Function
        End If
        ' Orients the bracket so that xl holds the negative end. For example, f(x1)=3 and f(x2)=-2
        ' give xl=x2 and xh=x1.
        If (fl < 0.0) Then
            xl = x1
            xh = x2
        Else
            xh = x1
            xl = x2
        End If
        rts = 0.5 * (x1 + x2)
        dxold = Abs(x2 - x1)
        dx = dxold
        Call funcd2(rts, ff, df)
        For j = 1 To MaxIt
            ' Bisects when a Newton step would land outside the bracket, or when it would not at
            ' least halve the previous step.
            If ((((rts - xh) * df - ff) * ((rts - xl) * df - ff) >= 0.0) Or (Abs(2.0 * ff) > Abs(dxold * df))) Then
                dxold = dx
                dx = 0.5 * (xh - xl)
                rts = xl + dx
                If (xl = rts) Then
                    rtsafe = rts
                    Exit Function
                End If
            Else
                dxold = dx
                dx = ff / df
                fmaxcheck = rts
                rts = rts - dx
                ' In Single precision the update can round away entirely, which counts as
                ' convergence.
                If (fmaxcheck = rts) Then
                    rtsafe = rts
                    Exit Function
                End If
            End If

            ' Accepts a step shorter than 0.1 in s as convergence.
            If (Abs(dx) < xacc) Then
                rtsafe = rts
                Exit Function
            End If
            Call funcd2(rts, ff, df)
            If (ff < 0.0) Then
                xl = rts
            Else
                xh = rts
            End If

        Next j
        ' No return value is assigned on this path, so the function returns 0.
        ier = 2
    End Function

    Private Sub zbrac(ByRef x1 As Single, ByRef x2 As Single, ByRef succes As Integer)
        Dim j As Integer, fu1 As Single, fu2 As Single
        fu1 = funcd(x1)
        fu2 = funcd(x2)
        succes = -1
        j = 1
        ' Widens the interval by moving the end with the smaller |f| outward. For example, x1=0,
        ' x2=10 and |f(0)|<|f(10)| give x1 = 0 + 1.6*(0-10) = -16.
        Do Until (fu1 * fu2 < 0) 'kein Vorzeichenwechsel
            If (Abs(fu1) < Abs(fu2)) Then
                x1 = x1 + 1.6 * (x1 - x2)
                fu1 = funcd(x1)
            Else
                x2 = x2 + 1.6 * (x2 - x1)
                fu2 = funcd(x2)
            End If

            j = j + 1
            ' Gives up after 50 expansions and sets succes to 0. The caller treats a nonzero
            ' succes, here -1, as success.
            If (j > 50) Then
                succes = 0
                Exit Sub
            End If
        Loop

    End Sub

    Private Function funcd(ByVal x0 As Single) As Single
        Dim fillfu As Single, fillfud As Single

        fillfu = Efehl(x0, 0)
        fillfud = Efehl(x0, 1)

        ' The root is the s where the sum with topt exceeds the sum without it by exactly Efit.
        funcd = fillfu - fillfud - Efit

    End Function

    Private Sub funcd2(ByRef x0 As Single, ByRef fn As Single, ByRef df As Single)
        Dim fillfu As Single, fillfud As Single
        Dim fillfueps As Single, fillfudeps As Single

        fillfu = Efehl(x0, 0)
        fillfud = Efehl(x0, 1)

        fn = fillfu - fillfud - Efit

        fillfueps = Efehl(x0 + 0.001, 0)
        fillfudeps = Efehl(x0 + 0.001, 1)

        ' Forward-difference slope with a step of 0.001, which costs two extra Efehl evaluations
        ' per call.
        df = ((fillfueps - fillfudeps - Efit) - fn) / 0.001

    End Sub

    Private Function Efehl(ByVal s As Single, ByVal Flag As Integer) As Single
        Dim ii As Integer, fehl As Single
        Dim MW As Single, Streu As Single, z As Single
        Dim MW1 As Single, Streu1 As Single, z1 As Single

        If Flag = 0 Then
            Efehl = 0.0
            ' Sums over indices 0..numLdown(1) inclusive, so WertL and ProbW need at least that
            ' many plus one entries. Flag 0 shifts each count by topt.
            For ii = 0 To CInt(numLdown(1))
                MW = (WertL(ii) + topt) * ERdown
                Streu = Sqrt((WertL(ii) + topt) * VRdown)
                z = (s - MW) / Streu
                fehl = Streu * Verlustfunktion(z)
                Efehl = Efehl + fehl * ProbW(ii)
            Next ii
        Else
            Efehl = 0.0
            For ii = 0 To CInt(numLdown(1))
                MW1 = WertL(ii) * ERdown
                Streu1 = Sqrt(WertL(ii) * VRdown)
                ' A zero spread would make z divide by zero, so a term is computed only when
                ' Streu1 is positive.
                If Streu1 > 0 Then
                    z1 = (s - MW1) / Streu1
                    fehl = Streu1 * Verlustfunktion(z1)
                    Efehl = Efehl + fehl * ProbW(ii)
                Else
                    Efehl = 0.0
                End If
            Next ii
        End If
    End Function
End Class
End Namespace
