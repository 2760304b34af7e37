' Models one two-station subsystem of a line, built around a single Buffer between its predecessor
' and successor stations, and recomputes the effective service rate and coefficient of variation
' of each side from its neighbours. Subsystems link to each other through predecessor and
' successor lists. The rate and CV updates read the first predecessor's time-oriented starving
' probability or the first successor's time-oriented blocking probability, along with merge and
' split factors and whatever subsystems the caller passes as parallel. P gives the probability of
' n items for capacity Z, and the starving and blocking probabilities, and then their
' time-oriented forms, are derived from it. Each rate update must run before the matching CV
' update, and the plain probabilities before the time-oriented ones, because the later step reads
' the field the earlier step just wrote.
Namespace PMT
Public Class Subsystem
    ''' <summary>
    ''' Neighbouring subsystems. The update methods treat index 0 of each list differently from the
    ''' rest, so the order of AddPredecessorSystem and AddSuccessorSystem calls matters.
    ''' </summary>
    Private _predecessorSystems As List(Of Subsystem)
    Private _successorSystems As List(Of Subsystem)

    ''' <summary>
    ''' The buffer this subsystem was built from and its two end stations. Station1 is the upstream
    ''' end and station2 the downstream end, and their predecessor and successor counts choose the
    ''' update branch.
    ''' </summary>
    Private _originatingBuffer As Buffer
    Private _station1 As Station
    Private _station2 As Station
    Private _upstreamStationName As String
    Private _downstreamStationName As String
    ''' <summary>
    ''' Effective rates and CVs of each side. They start as the stations' modified values and are
    ''' overwritten by every Update and IncludeScrapping call.
    ''' </summary>
    Private _upstreamRate As Decimal
    Private _downstreamRate As Decimal
    Private _upstreamCV As Decimal
    Private _downstreamCV As Decimal
    ''' <summary>
    ''' The capacity passed to P is this value plus 2, so a buffer with 0 spaces still gives Z = 2.
    ''' </summary>
    Private _bufferSpaces As Integer
    ''' <summary>
    ''' These stay 0 (the Decimal default) until their Update method runs, so on a first pass the
    ''' neighbours' time-oriented terms add nothing to the rates.
    ''' </summary>
    Private _starvingProbability As Decimal
    Private _timeOrientedStarvingProbability As Decimal
    Private _blockingProbability As Decimal
    Private _timeOrientedBlockingProbability As Decimal

    ''' <summary>
    ''' Copies the buffer's stations and their modified rates and CVs, so before any update the
    ''' subsystem describes the two stations as if they were isolated. The buffer and both of its
    ''' stations must be non-null, because their members are read directly.
    ''' </summary>
    Public Sub New(ByVal b As Buffer)
        'Initializing of attributes
        _originatingBuffer = b

        'Originating Stations
        _station1 = b.PredecessorStation
        _station2 = b.SuccessorStation

        'Naming of subsystem
        _upstreamStationName = b.PredecessorStation.Name
        _downstreamStationName = b.SuccessorStation.Name

        ' Both lists start empty. The branches that index element 0 need them filled through the
        ' Add methods first.
        _predecessorSystems = New List(Of Subsystem)
        _successorSystems = New List(Of Subsystem)

        'Initializing of service rates
        _upstreamRate = b.PredecessorStation.ModifiedServiceRate
        _downstreamRate = b.SuccessorStation.ModifiedServiceRate
        _upstreamCV = b.PredecessorStation.ModifiedCoefficientOfVariation
        _downstreamCV = b.SuccessorStation.ModifiedCoefficientOfVariation

        'Initializing of decoupling buffer space
        _bufferSpaces = b.BufferSpaces
    End Sub

    ''' <summary>
    ''' The setters replace the whole list, so later Add calls go to the new list and the old one is
    ''' no longer read.
    ''' </summary>
    Public Property PredecessorSystems() As List(Of Subsystem)
        Get
            Return _predecessorSystems
        End Get
        Set(ByVal Value As List(Of Subsystem))
            _predecessorSystems = Value
        End Set
    End Property
    Public Property SuccessorSystems() As List(Of Subsystem)
        Get
            Return _successorSystems
        End Get
        Set(ByVal Value As List(Of Subsystem))
            _successorSystems = Value
        End Set
    End Property

    Public ReadOnly Property UpstreamStationName As String
        Get
            Return _upstreamStationName
        End Get
    End Property
    Public ReadOnly Property DownstreamStationName As String
        Get
            Return _downstreamStationName
        End Get
    End Property
    Public ReadOnly Property UpstreamServiceRate As Decimal
        Get
            Return _upstreamRate
        End Get
    End Property
    Public ReadOnly Property DownstreamServiceRate As Decimal
        Get
            Return _downstreamRate
        End Get
    End Property
    Public ReadOnly Property UpstreamCoefficientOfVariation As Decimal
        Get
            Return _upstreamCV
        End Get
    End Property
    Public ReadOnly Property DownstreamCoefficientOfVariation As Decimal
        Get
            Return _downstreamCV
        End Get
    End Property

    ''' <summary>
    ''' Fixed at construction. The update methods read OriginatingStation1 and OriginatingStation2
    ''' of neighbours as keys into the merge and split factor tables.
    ''' </summary>
    Public ReadOnly Property OriginatingBuffer As Buffer
        Get
            Return _originatingBuffer
        End Get
    End Property
    Public ReadOnly Property OriginatingStation1 As Station
        Get
            Return _station1
        End Get
    End Property
    Public ReadOnly Property OriginatingStation2 As Station
        Get
            Return _station2
        End Get
    End Property

    ''' <summary>
    ''' These four values read 0 until the matching Update method has run.
    ''' </summary>
    Public ReadOnly Property StarvingProbability As Decimal
        Get
            Return _starvingProbability
        End Get
    End Property
    Public ReadOnly Property BlockingProbability As Decimal
        Get
            Return _blockingProbability
        End Get
    End Property

    Public ReadOnly Property TimeOrientedStarvingProbability As Decimal
        Get
            Return _timeOrientedStarvingProbability
        End Get
    End Property
    Public ReadOnly Property TimeOrientedBlockingProbability As Decimal
        Get
            Return _timeOrientedBlockingProbability
        End Get
    End Property

    ''' <summary>
    ''' There is no duplicate check. A repeated entry leaves the max loops unchanged but can still
    ''' change which subsystem sits at index 0.
    ''' </summary>
    Public Sub AddPredecessorSystem(ByVal subs As Subsystem)
        _predecessorSystems.Add(subs)
    End Sub
    Public Sub AddSuccessorSystem(ByVal subs As Subsystem)
        _successorSystems.Add(subs)
    End Sub

    ''' <summary>
    ''' Rebuilds the upstream rate as 1 over an effective service time. That time is station1's own
    ''' time, plus the first predecessor's time-oriented starving probability times its mean time
    ''' when station1 has predecessors, plus a merge-weighted longest time of the other
    ''' predecessors, plus a split-weighted longest downstream time of the parallel subsystems when
    ''' station1 feeds several. Station1's counts choose the branch, and if none fits, the previous
    ''' rate is kept and returned.
    ''' </summary>
    Public Function UpdateUpstreamServiceRate(ByRef mergeFactors As Calculation.Dictionary3(Of Station, Station, Decimal), ByRef splitFactors As Calculation.Dictionary3(Of Station, Station, Decimal), ByVal ParallelSubsystems As List(Of Subsystem)) As Decimal
        If _station1.PredecessorStations.Count = 0 And _station1.SuccessorStations.Count = 1 Then 'Equation (4.11)
            _upstreamRate = _station1.ModifiedServiceRate
        ElseIf _station1.PredecessorStations.Count = 0 And _station1.SuccessorStations.Count > 1 Then 'Equation (4.14)
            ' Longest mean downstream time among the parallel subsystems. It starts at 0, so an
            ' empty list adds nothing, and a zero rate in any of them raises
            ' DivideByZeroException.
            Dim maxParallelServiceTime As Decimal = 0
            For Each n As Subsystem In ParallelSubsystems
                If (1 / n.DownstreamServiceRate) > maxParallelServiceTime Then maxParallelServiceTime = (1 / n.DownstreamServiceRate)
            Next
            ' Example: station1 rate 2 (time 0.5), split factor 0.5 and parallel downstream rates
            ' 4 and 2 give a max time of 0.5, so the rate becomes 1 / (0.5 + 0.25) ≈ 1.333.
            _upstreamRate = 1 / ((1 / _station1.ModifiedServiceRate) + splitFactors(_station1, _station2) * maxParallelServiceTime)
        ElseIf _station1.PredecessorStations.Count = 1 And _station1.SuccessorStations.Count = 1 Then 'Equation (4.15)
            ' Example: station1 rate 2, a first-predecessor starving probability of 0.2 and an
            ' upstream rate of 1 give 1 / (0.5 + 0.2) ≈ 1.429. While that probability is still 0,
            ' the result is just station1's rate. The predecessor list needs at least one entry.
            _upstreamRate = 1 / ((1 / _station1.ModifiedServiceRate) + (_predecessorSystems(0).TimeOrientedStarvingProbability * 1 / _predecessorSystems(0).UpstreamServiceRate))
        ElseIf _station1.PredecessorStations.Count = 1 And _station1.SuccessorStations.Count > 1 Then 'Equation (4.16)
            Dim maxParallelServiceTime As Decimal = 0
            For Each n As Subsystem In ParallelSubsystems
                If (1 / n.DownstreamServiceRate) > maxParallelServiceTime Then maxParallelServiceTime = (1 / n.DownstreamServiceRate)
            Next
            _upstreamRate = 1 / ((1 / _station1.ModifiedServiceRate) + (_predecessorSystems(0).TimeOrientedStarvingProbability * 1 / _predecessorSystems(0).UpstreamServiceRate) + splitFactors(_station1, _station2) * maxParallelServiceTime)
        ElseIf _station1.PredecessorStations.Count > 1 And _station1.SuccessorStations.Count = 1 Then 'Equation (4.17)
            Dim maxPredecessorServiceTime As Decimal = 0
            ' The loop starts at 1 because predecessor 0 already enters through its starving term.
            ' With a single predecessor subsystem the loop does not run and the merge term is 0.
            For i As Integer = 1 To _predecessorSystems.Count - 1
                If (1 / _predecessorSystems(i).UpstreamServiceRate) > maxPredecessorServiceTime Then maxPredecessorServiceTime = (1 / _predecessorSystems(i).UpstreamServiceRate)
            Next
            ' The merge factor is looked up by station1 and predecessor 0's upstream station, so
            ' that pair must exist in mergeFactors.
            _upstreamRate = 1 / ((1 / _station1.ModifiedServiceRate) + (_predecessorSystems(0).TimeOrientedStarvingProbability * 1 / _predecessorSystems(0).UpstreamServiceRate) + mergeFactors(_station1, _predecessorSystems(0).OriginatingStation1) * maxPredecessorServiceTime)
        ElseIf _station1.PredecessorStations.Count > 1 And _station1.SuccessorStations.Count > 1 Then 'Equation (4.18)
            Dim maxPredecessorServiceTime As Decimal = 0
            For i As Integer = 1 To _predecessorSystems.Count - 1
                If (1 / _predecessorSystems(i).UpstreamServiceRate) > maxPredecessorServiceTime Then maxPredecessorServiceTime = (1 / _predecessorSystems(i).UpstreamServiceRate)
            Next
            Dim maxParallelServiceTime As Decimal = 0
            For Each n As Subsystem In ParallelSubsystems
                If (1 / n.DownstreamServiceRate) > maxParallelServiceTime Then maxParallelServiceTime = (1 / n.DownstreamServiceRate)
            Next
            ' The predecessor maximum and the parallel maximum are computed independently and
            ' simply added, each with its own factor.
            _upstreamRate = 1 / ((1 / _station1.ModifiedServiceRate) + (_predecessorSystems(0).TimeOrientedStarvingProbability * 1 / _predecessorSystems(0).UpstreamServiceRate) + mergeFactors(_station1, _predecessorSystems(0).OriginatingStation1) * maxPredecessorServiceTime + splitFactors(_station1, _station2) * maxParallelServiceTime)
        End If

        Return _upstreamRate
    End Function

    ''' <summary>
    ''' Example: rate 10 with scrapping 0.1 gives 9. Each call scales the rate again, so it should
    ''' run once after each UpdateUpstreamServiceRate.
    ''' </summary>
    Public Function IncludeScrappingInUpstreamServiceRate() As Decimal
        _upstreamRate *= (1 - _station1.Scrapping)
        Return _upstreamRate
    End Function
    ''' <summary>
    ''' Uses c² = µ²·E[T²] − 1, where a time with rate µ and CV c has E[T²] = (c²+1)/µ². It sums the
    ''' second moments of the same components as the rate update, adds cross terms 2/(µa·µb) between
    ''' station1 and each added delay, scales by the square of the current _upstreamRate and takes
    ''' the root. Running IncludeScrappingInUpstreamServiceRate first would change the rate squared
    ''' here.
    ''' </summary>
    Public Function UpdateUpstreamCoefficientOfVariation(ByRef mergeFactors As Calculation.Dictionary3(Of Station, Station, Decimal), ByRef splitFactors As Calculation.Dictionary3(Of Station, Station, Decimal), ByVal ParallelSubsystems As List(Of Subsystem)) As Decimal
        If _station1.PredecessorStations.Count = 0 And _station1.SuccessorStations.Count = 1 Then 'Equation (4.12)
            ' With a starving probability of 0, the one-predecessor branch reduces to this value
            ' too: rate 2 and CV 1 give sqrt(4·0.5 − 1) = 1.
            _upstreamCV = _station1.ModifiedCoefficientOfVariation
        ElseIf _station1.PredecessorStations.Count = 0 And _station1.SuccessorStations.Count > 1 Then 'Equation (4.22)
            ' The maximum second moment and the maximum cross term are tracked separately, so they
            ' may come from different parallel subsystems.
            Dim maxParallelSecondMoment As Decimal = 0
            Dim maxParallelCrossTerm As Decimal = 0
            For Each n As Subsystem In ParallelSubsystems
                If ((n.DownstreamCoefficientOfVariation^2 + 1)/n.DownstreamServiceRate^2) > maxParallelSecondMoment Then maxParallelSecondMoment = ((n.DownstreamCoefficientOfVariation^2 + 1)/n.DownstreamServiceRate^2)
                If (2/(_station1.ModifiedServiceRate * n.DownstreamServiceRate)) > maxParallelCrossTerm Then maxParallelCrossTerm = (2/(_station1.ModifiedServiceRate * n.DownstreamServiceRate))
            Next
            ' Math.Sqrt works in Double, so a negative radicand yields NaN rather than a number
            ' for the Decimal field.
            _upstreamCV = Math.Sqrt((_upstreamRate^2) * ((_station1.ModifiedCoefficientOfVariation^2 + 1)/_station1.ModifiedServiceRate^2 + splitFactors(_station1, _station2) * (maxParallelSecondMoment + maxParallelCrossTerm)) - 1)
        ElseIf _station1.PredecessorStations.Count = 1 And _station1.SuccessorStations.Count = 1 Then 'Equation (4.23)
            _upstreamCV = Math.Sqrt((_upstreamRate^2) * ((_station1.ModifiedCoefficientOfVariation^2 + 1)/_station1.ModifiedServiceRate^2 + (_predecessorSystems(0).TimeOrientedStarvingProbability * ((_predecessorSystems(0).UpstreamCoefficientOfVariation^2 + 1)/_predecessorSystems(0).UpstreamServiceRate^2 + 2/(_station1.ModifiedServiceRate * _predecessorSystems(0).UpstreamServiceRate)))) - 1)
        ElseIf _station1.PredecessorStations.Count = 1 And _station1.SuccessorStations.Count > 1 Then 'Equation (4.24)
            Dim maxParallelSecondMoment As Decimal = 0
            Dim maxParallelCrossTerm As Decimal = 0
            Dim maxParallelServiceTime As Decimal = 0
            For Each n As Subsystem In ParallelSubsystems
                If ((n.DownstreamCoefficientOfVariation^2 + 1)/n.DownstreamServiceRate^2) > maxParallelSecondMoment Then maxParallelSecondMoment = ((n.DownstreamCoefficientOfVariation^2 + 1)/n.DownstreamServiceRate^2)
                If (2/(_station1.ModifiedServiceRate * n.DownstreamServiceRate)) > maxParallelCrossTerm Then maxParallelCrossTerm = (2/(_station1.ModifiedServiceRate * n.DownstreamServiceRate))
                If (1/n.DownstreamServiceRate) > maxParallelServiceTime Then maxParallelServiceTime = (1/n.DownstreamServiceRate)
            Next
            ' The last summand couples the starving delay with the split delay: 2 · starving
            ' probability · split factor / predecessor rate · longest parallel time.
            _upstreamCV = Math.Sqrt((_upstreamRate^2) * ((_station1.ModifiedCoefficientOfVariation^2 + 1)/_station1.ModifiedServiceRate^2 + (_predecessorSystems(0).TimeOrientedStarvingProbability * ((_predecessorSystems(0).UpstreamCoefficientOfVariation^2 + 1)/_predecessorSystems(0).UpstreamServiceRate^2 + 2/(_station1.ModifiedServiceRate * _predecessorSystems(0).UpstreamServiceRate))) + splitFactors(_station1, _station2) * (maxParallelSecondMoment + maxParallelCrossTerm) + (_predecessorSystems(0).TimeOrientedStarvingProbability * splitFactors(_station1, _station2) * 2 / _predecessorSystems(0).UpstreamServiceRate * maxParallelServiceTime)) - 1)
        ElseIf _station1.PredecessorStations.Count > 1 And _station1.SuccessorStations.Count = 1 Then 'Equation (4.25)
            Dim maxPredecessorSecondMoment As Decimal = 0
            Dim maxPredecessorCrossTerm As Decimal = 0
            Dim maxPredecessorServiceTime As Decimal = 0
            ' Index 0 is skipped again because it enters only through its starving term. The three
            ' maxima are taken over the remaining predecessor subsystems.
            For i As Integer = 1 To _predecessorSystems.Count - 1
                If ((_predecessorSystems(i).UpstreamCoefficientOfVariation^2 + 1)/_predecessorSystems(i).UpstreamServiceRate^2) > maxPredecessorSecondMoment Then maxPredecessorSecondMoment = ((_predecessorSystems(i).UpstreamCoefficientOfVariation^2 + 1)/_predecessorSystems(i).UpstreamServiceRate^2)
                If (2/(_station1.ModifiedServiceRate * _predecessorSystems(i).UpstreamServiceRate)) > maxPredecessorCrossTerm Then maxPredecessorCrossTerm = (2/(_station1.ModifiedServiceRate * _predecessorSystems(i).UpstreamServiceRate))
                If (1/_predecessorSystems(i).UpstreamServiceRate) > maxPredecessorServiceTime Then maxPredecessorServiceTime = (1/_predecessorSystems(i).UpstreamServiceRate)
            Next
            _upstreamCV = Math.Sqrt((_upstreamRate^2) * ((_station1.ModifiedCoefficientOfVariation^2 + 1)/_station1.ModifiedServiceRate^2 + (_predecessorSystems(0).TimeOrientedStarvingProbability * ((_predecessorSystems(0).UpstreamCoefficientOfVariation^2 + 1)/_predecessorSystems(0).UpstreamServiceRate^2 + 2/(_station1.ModifiedServiceRate * _predecessorSystems(0).UpstreamServiceRate))) + mergeFactors(_station1, _predecessorSystems(0).OriginatingStation1) * (maxPredecessorSecondMoment + maxPredecessorCrossTerm) + 2 * _predecessorSystems(0).TimeOrientedStarvingProbability * mergeFactors(_station1, _predecessorSystems(0).OriginatingStation1) * 1 / _predecessorSystems(0).UpstreamServiceRate * maxPredecessorServiceTime) - 1)
        ElseIf _station1.PredecessorStations.Count > 1 And _station1.SuccessorStations.Count > 1 Then 'Equation (4.26)
            Dim maxPredecessorSecondMoment As Decimal = 0
            Dim maxPredecessorCrossTerm As Decimal = 0
            Dim maxPredecessorServiceTime As Decimal = 0
            For i As Integer = 1 To _predecessorSystems.Count - 1
                If ((_predecessorSystems(i).UpstreamCoefficientOfVariation^2 + 1)/_predecessorSystems(i).UpstreamServiceRate^2) > maxPredecessorSecondMoment Then maxPredecessorSecondMoment = ((_predecessorSystems(i).UpstreamCoefficientOfVariation^2 + 1)/_predecessorSystems(i).UpstreamServiceRate^2)
                If (2/(_station1.ModifiedServiceRate * _predecessorSystems(i).UpstreamServiceRate)) > maxPredecessorCrossTerm Then maxPredecessorCrossTerm = (2/(_station1.ModifiedServiceRate * _predecessorSystems(i).UpstreamServiceRate))
                If (1/_predecessorSystems(i).UpstreamServiceRate) > maxPredecessorServiceTime Then maxPredecessorServiceTime = (1/_predecessorSystems(i).UpstreamServiceRate)
            Next
            Dim maxParallelSecondMoment As Decimal = 0
            Dim maxParallelCrossTerm As Decimal = 0
            Dim maxParallelServiceTime As Decimal = 0
            For Each n As Subsystem In ParallelSubsystems
                If ((n.DownstreamCoefficientOfVariation^2 + 1)/n.DownstreamServiceRate^2) > maxParallelSecondMoment Then maxParallelSecondMoment = ((n.DownstreamCoefficientOfVariation^2 + 1)/n.DownstreamServiceRate^2)
                If (2/(_station1.ModifiedServiceRate * n.DownstreamServiceRate)) > maxParallelCrossTerm Then maxParallelCrossTerm = (2/(_station1.ModifiedServiceRate * n.DownstreamServiceRate))
                If (1/n.DownstreamServiceRate) > maxParallelServiceTime Then maxParallelServiceTime = (1/n.DownstreamServiceRate)
            Next
            ' Besides the separate merge and split second-moment terms, three doubled cross
            ' products appear: starving with merge, starving with split, and merge with split.
            _upstreamCV = Math.Sqrt((_upstreamRate^2) * ((_station1.ModifiedCoefficientOfVariation^2 + 1)/_station1.ModifiedServiceRate^2 + (_predecessorSystems(0).TimeOrientedStarvingProbability * ((_predecessorSystems(0).UpstreamCoefficientOfVariation^2 + 1)/_predecessorSystems(0).UpstreamServiceRate^2 + 2/(_station1.ModifiedServiceRate * _predecessorSystems(0).UpstreamServiceRate))) + mergeFactors(_station1, _predecessorSystems(0).OriginatingStation1) * (maxPredecessorSecondMoment + maxPredecessorCrossTerm) + splitFactors(_station1, _station2) * (maxParallelSecondMoment + maxParallelCrossTerm) + (_predecessorSystems(0).TimeOrientedStarvingProbability * mergeFactors(_station1, _predecessorSystems(0).OriginatingStation1) * 2 / _predecessorSystems(0).UpstreamServiceRate * maxPredecessorServiceTime) + (_predecessorSystems(0).TimeOrientedStarvingProbability * splitFactors(_station1, _station2) * 2 / _predecessorSystems(0).UpstreamServiceRate * maxParallelServiceTime) + (mergeFactors(_station1, _predecessorSystems(0).OriginatingStation1) * splitFactors(_station1, _station2) * 2 * maxPredecessorServiceTime * maxParallelServiceTime)) - 1)
        End If

        Return _upstreamCV
    End Function
    Public Function IncludeScrappingInUpstreamCoefficientOfVariation() As Decimal
        ' Example: CV 0.5 with scrapping 0.1 gives sqrt(0.9·0.25 + 0.1) = sqrt(0.325) ≈ 0.570.
        ' Scrapping 0 leaves the CV as it is, and each call applies the blend again.
        _upstreamCV = Math.Sqrt((1 - _station1.Scrapping) * _upstreamCV^2 + _station1.Scrapping)
        Return _upstreamCV
    End Function

    ''' <summary>
    ''' Mirror of the upstream rate update for station2. The first successor's time-oriented
    ''' blocking probability times its downstream mean time, a split-weighted longest time of the
    ''' other successors, and a merge-weighted longest upstream time of the parallel subsystems are
    ''' added to station2's own time. Count combinations not listed leave the rate unchanged.
    ''' </summary>
    Public Function UpdateDownstreamServiceRate(ByRef mergeFactors As Calculation.Dictionary3(Of Station, Station, Decimal), ByRef splitFactors As Calculation.Dictionary3(Of Station, Station, Decimal), ByVal ParallelSubsystems As List(Of Subsystem)) As Decimal
        If _station2.PredecessorStations.Count = 1 And _station2.SuccessorStations.Count = 0 Then 'Equation (4.13)
            _downstreamRate = _station2.ModifiedServiceRate
        ElseIf _station2.PredecessorStations.Count = 1 And _station2.SuccessorStations.Count = 1 Then 'Equation (4.31)
            ' Example: station2 rate 4 (time 0.25), a first-successor blocking probability of 0.5
            ' and a downstream rate of 2 give 1 / (0.25 + 0.25) = 2.
            _downstreamRate = 1 / ((1 / _station2.ModifiedServiceRate) + (_successorSystems(0).TimeOrientedBlockingProbability * 1 / _successorSystems(0).DownstreamServiceRate))
        ElseIf _station2.PredecessorStations.Count = 1 And _station2.SuccessorStations.Count > 1 Then 'Equation (4.32)
            Dim maxSuccessorServiceTime As Decimal = 0
            ' Successor 0 is skipped because it already enters through its blocking term.
            For i As Integer = 1 To _successorSystems.Count - 1
                If (1 / _successorSystems(i).DownstreamServiceRate) > maxSuccessorServiceTime Then maxSuccessorServiceTime = (1 / _successorSystems(i).DownstreamServiceRate)
            Next
            ' The split factor is keyed by station2 and successor 0's downstream station, so that
            ' pair must exist in splitFactors.
            _downstreamRate = 1 / ((1 / _station2.ModifiedServiceRate) + (_successorSystems(0).TimeOrientedBlockingProbability * 1 / _successorSystems(0).DownstreamServiceRate) + splitFactors(_station2, _successorSystems(0).OriginatingStation2) * maxSuccessorServiceTime)
        ElseIf _station2.PredecessorStations.Count > 1 And _station2.SuccessorStations.Count = 0 Then 'Equation (4.33)
            Dim maxParallelServiceTime As Decimal = 0
            For Each n As Subsystem In ParallelSubsystems
                ' On this side the parallel subsystems are measured by their UpstreamServiceRate,
                ' and the merge factor key is (station2, station1).
                If (1 / n.UpstreamServiceRate) > maxParallelServiceTime Then maxParallelServiceTime = (1 / n.UpstreamServiceRate)
            Next
            _downstreamRate = 1 / ((1 / _station2.ModifiedServiceRate) + mergeFactors(_station2, _station1) * maxParallelServiceTime)
        ElseIf _station2.PredecessorStations.Count > 1 And _station2.SuccessorStations.Count = 1 Then 'Equation (4.34)
            Dim maxParallelServiceTime As Decimal = 0
            For Each n As Subsystem In ParallelSubsystems
                If (1 / n.UpstreamServiceRate) > maxParallelServiceTime Then maxParallelServiceTime = (1 / n.UpstreamServiceRate)
            Next
            _downstreamRate = 1 / ((1 / _station2.ModifiedServiceRate) + (_successorSystems(0).TimeOrientedBlockingProbability * 1 / _successorSystems(0).DownstreamServiceRate) + mergeFactors(_station2, _station1) * maxParallelServiceTime)
        ElseIf _station2.PredecessorStations.Count > 1 And _station2.SuccessorStations.Count > 1 Then 'Equation (4.35)
            Dim maxParallelServiceTime As Decimal = 0
            For Each n As Subsystem In ParallelSubsystems
                If (1 / n.UpstreamServiceRate) > maxParallelServiceTime Then maxParallelServiceTime = (1 / n.UpstreamServiceRate)
            Next
            Dim maxSuccessorServiceTime As Decimal = 0
            For i As Integer = 1 To _successorSystems.Count - 1
                If (1 / _successorSystems(i).DownstreamServiceRate) > maxSuccessorServiceTime Then maxSuccessorServiceTime = (1 / _successorSystems(i).DownstreamServiceRate)
            Next
            _downstreamRate = 1 / ((1 / _station2.ModifiedServiceRate) + (_successorSystems(0).TimeOrientedBlockingProbability * 1 / _successorSystems(0).DownstreamServiceRate) + splitFactors(_station2, _successorSystems(0).OriginatingStation2) * maxSuccessorServiceTime + mergeFactors(_station2, _station1) * maxParallelServiceTime)
        End If

        Return _downstreamRate
    End Function
    ''' <summary>
    ''' Same second-moment construction as the upstream CV, built from station2, successor 0's
    ''' blocking probability and the downstream rate just set by UpdateDownstreamServiceRate, which
    ''' therefore must run first.
    ''' </summary>
    Public Function UpdateDownstreamCoefficientOfVariation(ByRef mergeFactors As Calculation.Dictionary3(Of Station, Station, Decimal), ByRef splitFactors As Calculation.Dictionary3(Of Station, Station, Decimal), ByVal ParallelSubsystems As List(Of Subsystem)) As Decimal
        If _station2.PredecessorStations.Count = 1 And _station2.SuccessorStations.Count = 0 Then 'Equation (4.13)
            _downstreamCV = _station2.ModifiedCoefficientOfVariation
        ElseIf _station2.PredecessorStations.Count = 1 And _station2.SuccessorStations.Count = 1 Then 'Equation (4.37)
            _downstreamCV = Math.Sqrt((_downstreamRate^2) * ((_station2.ModifiedCoefficientOfVariation^2 + 1)/_station2.ModifiedServiceRate^2 + (_successorSystems(0).TimeOrientedBlockingProbability * ((_successorSystems(0).DownstreamCoefficientOfVariation^2 + 1)/_successorSystems(0).DownstreamServiceRate^2 + 2/(_station2.ModifiedServiceRate * _successorSystems(0).DownstreamServiceRate)))) - 1)
        ElseIf _station2.PredecessorStations.Count = 1 And _station2.SuccessorStations.Count > 1 Then 'Equation (4.38)
            Dim maxSuccessorSecondMoment As Decimal = 0
            Dim maxSuccessorCrossTerm As Decimal = 0
            Dim maxSuccessorServiceTime As Decimal = 0
            For i As Integer = 1 To _successorSystems.Count - 1
                If (_successorSystems(i).DownstreamCoefficientOfVariation^2 + 1)/_successorSystems(i).DownstreamServiceRate^2 > maxSuccessorSecondMoment Then maxSuccessorSecondMoment = (_successorSystems(i).DownstreamCoefficientOfVariation^2 + 1)/_successorSystems(i).DownstreamServiceRate^2
                If 2/(_station2.ModifiedServiceRate * _successorSystems(i).DownstreamServiceRate) > maxSuccessorCrossTerm Then maxSuccessorCrossTerm = 2/(_station2.ModifiedServiceRate * _successorSystems(i).DownstreamServiceRate)
                If (1/_successorSystems(i).DownstreamServiceRate) > maxSuccessorServiceTime Then maxSuccessorServiceTime = (1/_successorSystems(i).DownstreamServiceRate)
            Next
            _downstreamCV = Math.Sqrt((_downstreamRate^2) * ((_station2.ModifiedCoefficientOfVariation^2 + 1)/_station2.ModifiedServiceRate^2 + (_successorSystems(0).TimeOrientedBlockingProbability * ((_successorSystems(0).DownstreamCoefficientOfVariation^2 + 1)/_successorSystems(0).DownstreamServiceRate^2 + 2/(_station2.ModifiedServiceRate * _successorSystems(0).DownstreamServiceRate))) + splitFactors(_station2, _successorSystems(0).OriginatingStation2) * (maxSuccessorSecondMoment + maxSuccessorCrossTerm) + (_successorSystems(0).TimeOrientedBlockingProbability * splitFactors(_station2, _successorSystems(0).OriginatingStation2) * 2 / _successorSystems(0).DownstreamServiceRate * maxSuccessorServiceTime)) - 1)
        ElseIf _station2.PredecessorStations.Count > 1 And _station2.SuccessorStations.Count = 0 Then 'Equation (4.39)
            Dim maxParallelSecondMoment As Decimal = 0
            Dim maxParallelCrossTerm As Decimal = 0
            For Each n As Subsystem In ParallelSubsystems
                If (n.UpstreamCoefficientOfVariation^2 + 1)/n.UpstreamServiceRate^2 > maxParallelSecondMoment Then maxParallelSecondMoment = (n.UpstreamCoefficientOfVariation^2 + 1)/n.UpstreamServiceRate^2
                If 2/(_station2.ModifiedServiceRate * n.UpstreamServiceRate) > maxParallelCrossTerm Then maxParallelCrossTerm = 2/(_station2.ModifiedServiceRate * n.UpstreamServiceRate)
            Next
            ' With no successors only the merge term is added. The parallel maxima again may come
            ' from different subsystems.
            _downstreamCV = Math.Sqrt((_downstreamRate^2) * ((_station2.ModifiedCoefficientOfVariation^2 + 1)/_station2.ModifiedServiceRate^2 + (mergeFactors(_station2, _station1) * (maxParallelSecondMoment + maxParallelCrossTerm))) - 1)
        ElseIf _station2.PredecessorStations.Count > 1 And _station2.SuccessorStations.Count = 1 Then 'Equation (4.40)
            Dim maxParallelSecondMoment As Decimal = 0
            Dim maxParallelCrossTerm As Decimal = 0
            Dim maxParallelServiceTime As Decimal = 0
            For Each n As Subsystem In ParallelSubsystems
                If (n.UpstreamCoefficientOfVariation^2 + 1)/n.UpstreamServiceRate^2 > maxParallelSecondMoment Then maxParallelSecondMoment = (n.UpstreamCoefficientOfVariation^2 + 1)/n.UpstreamServiceRate^2
                If 2/(_station2.ModifiedServiceRate * n.UpstreamServiceRate) > maxParallelCrossTerm Then maxParallelCrossTerm = 2/(_station2.ModifiedServiceRate * n.UpstreamServiceRate)
                If (1/n.UpstreamServiceRate) > maxParallelServiceTime Then maxParallelServiceTime = (1/n.UpstreamServiceRate)
            Next
            _downstreamCV = Math.Sqrt((_downstreamRate^2) * ((_station2.ModifiedCoefficientOfVariation^2 + 1)/_station2.ModifiedServiceRate^2 + (_successorSystems(0).TimeOrientedBlockingProbability * ((_successorSystems(0).DownstreamCoefficientOfVariation^2 + 1)/_successorSystems(0).DownstreamServiceRate^2 + 2/(_station2.ModifiedServiceRate * _successorSystems(0).DownstreamServiceRate))) + mergeFactors(_station2, _station1) * (maxParallelSecondMoment + maxParallelCrossTerm) + 2 * _successorSystems(0).TimeOrientedBlockingProbability * mergeFactors(_station2, _station1) * 1 / _successorSystems(0).DownstreamServiceRate * maxParallelServiceTime) - 1)
        ElseIf _station2.PredecessorStations.Count > 1 And _station2.SuccessorStations.Count > 1 Then 'Equation (4.41)
            Dim maxSuccessorSecondMoment As Decimal = 0
            Dim maxSuccessorCrossTerm As Decimal = 0
            Dim maxParallelCrossTerm As Decimal = 0
            Dim maxParallelSecondMoment As Decimal = 0
            ' Holds the longest mean time 1/µ among successors after index 0. The factor 2 is
            ' applied in the final formula.
            Dim maxSuccessorDoubleServiceTime As Decimal = 0
            Dim maxParallelServiceTime As Decimal = 0
            For i As Integer = 1 To _successorSystems.Count - 1
                If (_successorSystems(i).DownstreamCoefficientOfVariation^2 + 1)/_successorSystems(i).DownstreamServiceRate^2 > maxSuccessorSecondMoment Then maxSuccessorSecondMoment = (_successorSystems(i).DownstreamCoefficientOfVariation^2 + 1)/_successorSystems(i).DownstreamServiceRate^2
                If 2/(_station2.ModifiedServiceRate * _successorSystems(i).DownstreamServiceRate) > maxSuccessorCrossTerm Then maxSuccessorCrossTerm = 2/(_station2.ModifiedServiceRate * _successorSystems(i).DownstreamServiceRate)
                If 1/_successorSystems(i).DownstreamServiceRate > maxSuccessorDoubleServiceTime Then maxSuccessorDoubleServiceTime = 1/_successorSystems(i).DownstreamServiceRate
            Next
            For Each n As Subsystem In ParallelSubsystems
                If (n.UpstreamCoefficientOfVariation^2 + 1)/n.UpstreamServiceRate^2 > maxParallelSecondMoment Then maxParallelSecondMoment = (n.UpstreamCoefficientOfVariation^2 + 1)/n.UpstreamServiceRate^2
                If 2/(_station2.ModifiedServiceRate * n.UpstreamServiceRate) > maxParallelCrossTerm Then maxParallelCrossTerm = 2/(_station2.ModifiedServiceRate * n.UpstreamServiceRate)
                If (1/n.UpstreamServiceRate) > maxParallelServiceTime Then maxParallelServiceTime = (1/n.UpstreamServiceRate)
            Next
            ' The blocking cross terms share one factor, 2·p/µ of successor 0, which multiplies
            ' the split- and merge-weighted maxima. A final doubled split·merge product couples
            ' the two.
            _downstreamCV = Math.Sqrt((_downstreamRate^2) * ((_station2.ModifiedCoefficientOfVariation^2 + 1)/_station2.ModifiedServiceRate^2 + (_successorSystems(0).TimeOrientedBlockingProbability * ((_successorSystems(0).DownstreamCoefficientOfVariation^2 + 1)/_successorSystems(0).DownstreamServiceRate^2 + 2/(_station2.ModifiedServiceRate * _successorSystems(0).DownstreamServiceRate))) + splitFactors(_station2, _successorSystems(0).OriginatingStation2) * (maxSuccessorSecondMoment + maxSuccessorCrossTerm) + mergeFactors(_station2, _station1) * (maxParallelSecondMoment + maxParallelCrossTerm) + ((_successorSystems(0).TimeOrientedBlockingProbability * 2 / _successorSystems(0).DownstreamServiceRate) * (splitFactors(_station2, _successorSystems(0).OriginatingStation2) * maxSuccessorDoubleServiceTime + mergeFactors(_station2, _station1) * maxParallelServiceTime)) + (2 * splitFactors(_station2, _successorSystems(0).OriginatingStation2) * mergeFactors(_station2, _station1) * maxSuccessorDoubleServiceTime * maxParallelServiceTime)) - 1)
        End If

        Return _downstreamCV
    End Function

    ''' <summary>
    ''' Returns the probability of n items in a two-station system with capacity Z, upstream rate
    ''' µ1, downstream rate µ2 and CVs CV1 and CV2. For rho ≠ 1 the states fall off geometrically
    ''' with ratio alpha and are normalised by 1 − rho²·alpha^(Z−1). For rho = 1 the interior states
    ''' share weight theta and the two ends weight 1. In both cases the values for n = 0..Z sum to
    ''' 1.
    ''' </summary>
    Public Function P(ByVal n As Integer, ByVal µ1 As Decimal, ByVal CV1 As Decimal, ByVal µ2 As Decimal, ByVal CV2 As Decimal, ByVal Z As Integer) As Decimal
        Dim result As Decimal

        Dim rho As Decimal
        Dim theta As Decimal
        Dim lowRhoTerm As Decimal
        Dim highRhoTerm As Decimal
        Dim alpha As Decimal

        ' A µ2 of 0 raises DivideByZeroException.
        rho = µ1/µ2

        If rho <> 1 Then
            ' Both terms are computed, but only one is used: lowRhoTerm when rho < 1 and
            ' highRhoTerm when rho > 1, since rho = 1 never reaches here. Example with CV1 = CV2 =
            ' 1 and rho = 0.5: lowRhoTerm = 0.25·2/1.25·1.25/1 + 0.5 = 1, so alpha = 0.5.
            lowRhoTerm = rho^2*(CV2^2+1)/(1+rho^2*CV2^2)*(CV1^2+rho^2*CV2^2)/(2*(1-rho))+rho
            highRhoTerm = 1/rho^2*(CV1^2+1)/(1+1/rho^2*CV1^2)*(CV2^2+1/rho^2*CV1^2)/(2*(1-1/rho))+1/rho

            If rho >= 1 Then
                alpha = highRhoTerm/(highRhoTerm-1/rho)
            Else
                alpha = (lowRhoTerm-rho)/lowRhoTerm
            End If

            ' Continuing with rho = alpha = 0.5 and Z = 3, the denominator is 1 − 0.25·0.25 =
            ' 0.9375. That gives P(0) ≈ 0.533, P(1) ≈ 0.267, P(2) ≈ 0.133 and P(3) ≈ 0.067, which
            ' sum to 1.
            If n=0 Then
                result = (1-rho)/(1-rho^2*alpha^(Z-1))
            ElseIf n=Z Then
                result = (1-rho)*rho*alpha^(n-1)/(1-rho^2*alpha^(Z-1))
            Else
                result = rho*(1-alpha)*alpha^(n-1)/(1-rho^2*alpha^(Z-1))
            End If
        Else
            ' CV1 = CV2 = 0 divides by zero here. Example: CV1 = CV2 = 1 gives theta = 1, so with
            ' Z = 3 each of the four states gets 1/4.
            theta = 2/(CV1^2+CV2^2)

            If n=0 Or n=Z Then
                result = 1/(2+(Z-1)*theta)
            Else
                result = theta/(2+(Z-1)*theta)
            End If
        End If

        Return result
    End Function

    Public Function UpdateStarvingProbability() As Decimal
        ' Starving is the empty state n = 0 at capacity bufferSpaces + 2. It uses the current
        ' rates and CVs, so it reflects whatever Update and IncludeScrapping calls ran before.
        _starvingProbability = P(0, _upstreamRate, _upstreamCV, _downstreamRate, _downstreamCV, _bufferSpaces + 2) 'Equation (4.8)
        Return _starvingProbability
    End Function
    Public Function UpdateBlockingProbability() As Decimal
        ' Blocking is the full state, with n equal to the capacity.
        _blockingProbability = P(_bufferSpaces + 2, _upstreamRate, _upstreamCV, _downstreamRate, _downstreamCV, _bufferSpaces + 2) 'Equation (4.9)
        Return _blockingProbability
    End Function

    Public Function UpdateTimeOrientedStarvingProbability() As Decimal
        ' Example: upstream rate 1, downstream rate 2 and starving probability 0.2 give 0.5 · 0.2
        ' / 0.8 = 0.125. This must follow UpdateStarvingProbability, and a starving probability of
        ' 1 divides by zero.
        _timeOrientedStarvingProbability = (_upstreamRate / _downstreamRate) * _starvingProbability / (1 - _starvingProbability)
        Return _timeOrientedStarvingProbability
    End Function
    Public Function UpdateTimeOrientedBlockingProbability() As Decimal
        ' Mirror of the starving case with the rates swapped. It reads _blockingProbability, so
        ' UpdateBlockingProbability must run first, and a blocking probability of 1 divides by
        ' zero.
        _timeOrientedBlockingProbability = (_downstreamRate / _upstreamRate) * _blockingProbability / (1 - _blockingProbability)
        Return _timeOrientedBlockingProbability
    End Function
End Class
End Namespace
