Namespace PMT
''' <summary>
''' The production plan of the stochastic lot-sizing heuristics: FindProduktionsPlan is
''' called by the plan view, the Dijkstra search and the simulation but was missing from the tree.
''' It is FindLotSize (PMT/StochLosHeuristiken.LotSize.vb) for every planning range
''' Breakpoints(a) .. Breakpoints(a + 1) - 1, a = 1 .. Iterations, without its log: each range's
''' lot is raised until the range's fill rate 1 - CumulativeDemands / Capacities reaches the target
''' beta (InitialTemperature). Deltas(t) is the expected shortage new in period t,
''' CumulativeDemands(t) its sum since the range's set-up, Costs(t) the expected stock at the end
''' of period t and Buffer(set-up period) the lot.
''' </summary>
Partial Public Class StochLosHeuristiken

    ''' <summary>The set-up marks of the plan in hand; the pieces name them in turn.</summary>
    Private ReadOnly Property Marked As Integer()
        Get
            Return Markers
        End Get
    End Property

    Private ReadOnly Property SetupFlags As Integer()
        Get
            Return Markers
        End Get
    End Property

    Private ReadOnly Property OrderFlags As Integer()
        Get
            Return Markers
        End Get
    End Property

    Private ReadOnly Property integ As Integer()
        Get
            Return Markers
        End Get
    End Property

    Private ReadOnly Property PeriodMarkers As Integer()
        Get
            Return Markers
        End Get
    End Property

    Public Sub FindProduktionsPlan()
        Dim rangeIndex, period, startPeriod, endPeriod, pass As Integer
        Dim ak, FM As Single

        ClearArrayRange(Inventory2, 0, Inventory2.Length)
        ClearArrayRange(Buffer, 0, Buffer.Length)
        ClearArrayRange(Deltas, 0, Deltas.Length)
        ClearArrayRange(CumulativeDemands, 0, CumulativeDemands.Length)
        ClearArrayRange(Costs, 0, Costs.Length)

        For rangeIndex = 1 To Iterations
            startPeriod = Breakpoints(rangeIndex)
            endPeriod = Breakpoints(rangeIndex + 1) - 1
            If startPeriod < 1 OrElse endPeriod < startPeriod Then Continue For
            Buffer(startPeriod) = InitialTemperature * Capacities(endPeriod)

            For pass = 1 To 1000
                For period = startPeriod To endPeriod
                    Inventory2(period) = Inventory2(period - 1) + Buffer(period)
                    DemandRate = (Inventory2(period) - Inventory(period)) / _deviations(period)
                    CostLimit = CSng(NormalLoss(DemandRate)) * _deviations(period)
                    If period > 1 Then
                        DemandRate = (Inventory2(period) - Inventory(period - 1)) / _deviations(period - 1)
                        CostBound = CSng(NormalLoss(DemandRate)) * _deviations(period - 1)
                    Else
                        CostBound = 0.0F
                    End If
                    Deltas(period) = CostLimit - CostBound
                    If period = startPeriod Then
                        CumulativeDemands(period) = Deltas(period)
                    Else
                        CumulativeDemands(period) = CumulativeDemands(period - 1) + Deltas(period)
                    End If
                    DemandRate = (Inventory2(period) - Inventory(period)) / _deviations(period)
                    Costs(period) = Inventory2(period) - Inventory(period) + CSng(NormalLoss(DemandRate)) * _deviations(period)
                Next

                ak = 1.0F - CumulativeDemands(endPeriod) / Capacities(endPeriod)
                If Not (Math.Abs(ak - InitialTemperature) > 0.00001) Then Exit For
                FM = (InitialTemperature - ak) * Capacities(endPeriod)
                Buffer(startPeriod) = Buffer(startPeriod) + FM
            Next
        Next
    End Sub

End Class
End Namespace
