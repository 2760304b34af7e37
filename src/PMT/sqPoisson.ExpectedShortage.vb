' Computes a Poisson-based expected shortage weighted over the form's demand arrays, plus a
' cumulative Poisson probability; lambda, the demand arrays and _loc must be set first.
Namespace PMT
Partial Public Class sqPoisson
    Inherits System.Windows.Forms.Form

    Dim _loc As Single

    ''' <summary>
    ''' Sums, per demand value, _demandSeries(i) times the expected excess of demand over sit, each
    ''' outcome capped at _loc units.
    ''' </summary>
    Function EFehl(ByVal sit As Integer)
        Dim i As Integer, j As Integer, prob As Single
        Dim ser As Single, sum As Single, step1 As Single
        Dim xx As Integer
        Dim cor As Single, corSum As Single
        Dim yprob(170) As Single
        sum = 0
        corSum = 0

        ' Periodic monitoring adds half a lambda to every mean.
        If PeriodicMonitoringCheckBox.Checked Then
            step1 = 0.5 * _lambda
        Else
            step1 = 0
        End If

        For i = 1 To _currentPageIndex
            Array.Clear(yprob, 0, yprob.Length)
            xx = CInt(_demandValues(i))
            _meanDemand = xx * _lambda
            _meanDemand = _meanDemand + step1
            yprob(0) = Poisson(_meanDemand, 0)

            ' Stops once terms fall below 1e-8 while decreasing; the rest stay zero from the
            ' clear.
            For j = 1 To _markerColor
                yprob(j) = Poisson(_meanDemand, j)
                If yprob(j) < yprob(j - 1) And yprob(j) < 0.00000001 Then
                    Exit For
                End If
            Next j

            ' Means of 50 or more return 99999 at once.
            If Not (_meanDemand < 50) Then
                sit = 0
                EFehl = 99999
                Exit Function
            End If

            ser = 0
            For j = sit + 1 To _markerColor
                prob = yprob(j)
                'Hier wird sum für die Faktoren k*Pr(x=k) berechnet
                ser = ser + (j - sit) * prob
            Next j

            'Berechnung des Korrekturfaktor:
            cor = 0
            ' Subtracting this tail caps each outcome at _loc: with sit=2 and _loc=1, j=5 adds 3
            ' to ser and 2 to cor, net 1.
            For j = CInt(sit + _loc + 1) To _markerColor
                prob = yprob(j)
                cor = cor + (j - sit - _loc) * prob
            Next j

            sum = sum + ser * _demandSeries(i)
            corSum = corSum + cor * _demandSeries(i)
        Next i

        EFehl = sum - corSum

    End Function
    ''' <summary>
    ''' Cumulative Poisson probability P(X &lt;= x), summing terms 0 to x.
    ''' </summary>
    Function PoisVert(ByVal mu As Single, ByVal x As Long)
        Dim sum As Single
        Dim y As Long
        sum = 0
        For y = 0 To x
            sum = sum + Poisson(mu, y)
        Next
        PoisVert = sum
    End Function
End Class
End Namespace
