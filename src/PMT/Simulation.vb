' Runs a discrete-event simulation of stations joined by finite buffers, jumping a clock from
' event to event and keeping time-weighted statistics. The constructor creates one state object
' per station and per buffer and starts every station without predecessors. GoToTime then takes
' the earliest event before the target time and decides whether it is a job end, a failure or a
' repair end by comparing the station's stored times with the clock. Finished parts go to a
' waiting successor or a buffer, or else block the sender, and released stations restart through a
' stack. ResetStatistics moves every counter baseline, and the report methods write the properties
' into the form's grid.
Namespace PMT
Partial Public Class Simulation
    ''' <summary>
    ''' Pending events, each a time and a station. Several may exist for one station, and GoToTime
    ''' decides what an event means only when it is taken out.
    ''' </summary>
    Private FutureEventList As New EventQueue
    ''' <summary>
    ''' Current clock. It starts at 0 and is set to each processed event time, and to the target
    ''' itself once no event lies before the target.
    ''' </summary>
    Private _SimulationTime As Decimal = 0
    ''' <summary>
    ''' Clock value at the last ResetStatistics call; the time-averaged properties divide by the
    ''' time elapsed since it.
    ''' </summary>
    Private _LastResetTime As Decimal
    Private _Seed As Integer
    ''' <summary>
    ''' Single generator for every random draw, seeded in the constructor, so two runs with the same
    ''' seed and the same sequence of calls give the same results.
    ''' </summary>
    Private RNG As Random
    Public Enum SimulationStates
        Paused = 0
        Running = 1
    End Enum
    ''' <summary>
    ''' GoToTime keeps taking events only while this is Running; in any other state it stops after
    ''' the event it is handling.
    ''' </summary>
    Private _State As SimulationStates = SimulationStates.Paused

    ''' <summary>
    ''' Runtime state per station and per buffer, keyed by the model objects. The properties below
    ''' throw KeyNotFoundException for a station or buffer that was not passed to the constructor.
    ''' </summary>
    Private StationInterfaces As New Dictionary(Of Station, StationState)
    Private BufferInterfaces As New Dictionary(Of Buffer, BufferState)
    ''' <summary>
    ''' Builds the state objects and the initial events in one pass over the stations and then one
    ''' pass over the buffers. The clock is still 0, so every first job starts at time 0.
    ''' </summary>
    Sub New(OriginatingStations As List(Of Station), OriginatingBuffers As List(Of Buffer), seed As Integer)
        _Seed = seed
        RNG = New Random(_Seed)
        'create the station interfaces
        For Each s As Station In OriginatingStations
            StationInterfaces(s) = New StationState(s)
            If s.Availability < 1 Then
                ' Calling EndFailure at time 0 sets the servicing budget until the first failure;
                ' with coefficient of variation 1 the draw is exponential with mean
                ' MeanTimeToFailure. The returned time is discarded, so no event is scheduled
                ' here, and StartServicing turns the budget into a failure event once a job would
                ' exceed it.
                StationInterfaces(s).EndFailure(0, getGammaDistributedRandomNumber(s.MeanTimeToFailure, 1))
            End If
            If s.PredecessorStations.Count = 0 Then
                ' A station with no inputs starts at once, with a gamma-distributed service time
                ' of mean 1/ServiceRate. The returned time is a job end, or an earlier failure if
                ' the budget runs out first.
                Dim t As Decimal = StationInterfaces(s).StartServicing(_SimulationTime, getGammaDistributedRandomNumber(1 / s.ServiceRate, s.CoefficientOfVariation))
                FutureEventList.AddEvent(t, s)
            Else
                ' Every other station starts starved, waiting for one part from each predecessor;
                ' StationStarvedItemsWaiting counts how many of these parts have arrived.
                For Each p As Station In s.PredecessorStations
                    StationInterfaces(s).AddPendingPredecessor(p)
                Next
            End If
        Next
        'create the buffer interfaces
        For Each b As Buffer In OriginatingBuffers
            BufferInterfaces(b) = New BufferState(b)
        Next
    End Sub
    ReadOnly Property State As SimulationStates
        Get
            Return _State
        End Get
    End Property
    ReadOnly Property Time As Decimal
        Get
            Return _SimulationTime
        End Get
    End Property
    ReadOnly Property LastResetTime As Decimal
        Get
            Return _LastResetTime
        End Get
    End Property
    ReadOnly Property Seed As Decimal
        Get
            Return _Seed
        End Get
    End Property

    ''' <summary>
    ''' Default property, so sim(b) gives the current number of parts in buffer b.
    ''' </summary>
    Default ReadOnly Property UsedBufferSpaces(b As Buffer) As Integer
        Get
            Return BufferInterfaces(b).GetUsedSpaces
        End Get
    End Property
    ReadOnly Property UsedBufferSpacesByTime(b As Buffer) As Decimal
        Get
            ' Time-average occupancy since the last reset: the integral of used spaces over time
            ' divided by the elapsed time, so an integral of 30 over 10 time units gives 3. It
            ' returns 0 when no time has passed, which avoids dividing by zero.
            Return If(_SimulationTime - _LastResetTime > 0, BufferInterfaces(b).GetUsedSpacesTimeIntegral(_SimulationTime) / (_SimulationTime - _LastResetTime), 0)
        End Get
    End Property
    ReadOnly Property UsedBufferSpacesDistribution(b As Buffer) As Decimal()
        Get
            ' One entry per occupancy level from 0 to the capacity, each holding the time spent at
            ' that level since the reset, with the still-open interval up to now included. Each
            ' read builds a new array.
            Return BufferInterfaces(b).CopyDistribution(_SimulationTime)
        End Get
    End Property
    ReadOnly Property StationFinishedParts(s As Station) As Integer
        Get
            Return StationInterfaces(s).GetFinishedParts
        End Get
    End Property
    ReadOnly Property StationDefectPartsRemoved(s As Station) As Integer
        Get
            Return StationInterfaces(s).GetDefectPartsRemoved
        End Get
    End Property
    ReadOnly Property StationServiceRate(s As Station) As Decimal
        Get
            ' GetServiceRateValue returns an Object holding finished parts per unit time since the
            ' reset; CDec converts it back to Decimal.
            Return CDec(StationInterfaces(s).GetServiceRateValue(_SimulationTime))
        End Get
    End Property

    ReadOnly Property StationDurationTotalServicing(s As Station) As Decimal
        Get
            Return StationInterfaces(s).GetTotalServicing(_SimulationTime)
        End Get
    End Property
    ReadOnly Property StationDurationTotalServicingAndFailure(s As Station) As Decimal
        Get
            ' Unlike StationDurationTotalServicing, this includes repair time that fell inside
            ' jobs; getReport takes the difference between the two as the failure share.
            Return StationInterfaces(s).GetTotalServicingAndFailure(_SimulationTime)
        End Get
    End Property
    ReadOnly Property StationDurationTotalStarving(s As Station) As Decimal
        Get
            Return StationInterfaces(s).GetTotalStarving(_SimulationTime)
        End Get
    End Property
    ReadOnly Property StationDurationTotalBlocking(s As Station) As Decimal
        Get
            Return StationInterfaces(s).GetTotalBlocking(_SimulationTime)
        End Get
    End Property
    ReadOnly Property StationBlockedItemsWaiting(s As Station) As Integer
        Get
            ' Number of successor stations that currently hold this station blocked because it
            ' could not hand a part to them.
            Return StationInterfaces(s).GetBlockingStations.Count
        End Get
    End Property
    ReadOnly Property StationStarvedItemsWaiting(s As Station) As Integer
        Get
            ' Parts already received for the next job, found as predecessors minus those still
            ' pending; three predecessors with one pending gives 2.
            Return s.PredecessorStations.Count - StationInterfaces(s).GetPendingPredecessors.Count
        End Get
    End Property
    ReadOnly Property StationFailure(s As Station) As Boolean
        Get
            Return StationInterfaces(s).HasFailureMode
        End Get
    End Property
    ReadOnly Property StationServicing(s As Station) As Boolean
        Get
            Return StationInterfaces(s).IsServicing
        End Get
    End Property
    ReadOnly Property StationStarved(s As Station) As Boolean
        Get
            Return StationInterfaces(s).Starved
        End Get
    End Property
    ReadOnly Property StationBlocked(s As Station) As Boolean
        Get
            Return StationInterfaces(s).IsBlocked
        End Get
    End Property
    ''' <summary>
    ''' Uses shape Alpha = 1/zeta² and scale Beta = zeta²·mu, which give mean Alpha·Beta = mu; mu 2
    ''' and zeta 0.5 give Alpha 4 and Beta 0.5. Zeta 0 returns mu exactly and shape 1 inverts an
    ''' exponential. Shapes above and below 1 use separate accept-reject loops that repeat until a
    ''' candidate passes.
    ''' </summary>
    Function getGammaDistributedRandomNumber(mu As Decimal, zeta As Decimal) As Decimal
        'returns a random number which is gamma-distributed with mean mu and coefficient of variation zeta
        Dim Result As Decimal
        If zeta = 0 Then
            Result = mu
        Else
            ' Alpha is compared with 1 exactly, so only a coefficient whose inverse square comes
            ' out as exactly 1 takes the exponential branch; values near 1 go to the rejection
            ' loops.
            Dim Alpha As Decimal = CDec(Math.Pow(CDbl(1 / zeta), 2))
            ' Beta reduces to zeta squared times mu; the shape-1 branch uses mu directly because
            ' Beta equals mu there.
            Dim Beta As Decimal = CDec(Math.Pow(CDbl(zeta * mu), 2) / CDbl(mu))
            If Alpha = 1 Then
                'exponential distribution
                Dim Uniform1 As Decimal = 0
                ' Zero is redrawn so that 1 - U stays below 1 and the draw -ln(1-U)·mu is
                ' positive.
                While Uniform1 = 0
                    Uniform1 = CDec(RNG.NextDouble)
                End While
                Result = CDec(-Math.Log(CDbl(1 - Uniform1)) * CDbl(mu))
            ElseIf Alpha > 1 Then
                ' Each pass draws two nonzero uniforms and builds candidate W. Zero is excluded
                ' because U2 divides W and is logged, and W itself is inverted in the test.
                Do
                    Dim U1 As Decimal = 0
                    Dim U2 As Decimal = 0
                    While U1 = 0 Or U2 = 0
                        U1 = CDec(RNG.NextDouble)
                        U2 = CDec(RNG.NextDouble)
                    End While
                    Dim W As Decimal = (Alpha - 1 / (6 * Alpha)) * U1 / ((Alpha - 1) * U2)
                    ' Cheap acceptance test without a logarithm. A candidate that fails it gets
                    ' the exact logarithmic test below, and one that fails both starts a new pass.
                    If 2 * (U2 - 1) / (Alpha - 1) + W + 1 / W <= 2 Then
                        Result = Beta * (Alpha - 1) * W
                        Exit Do
                    End If
                    If 2 * Math.Log(CDbl(U2)) / CDbl(Alpha - 1) - Math.Log(CDbl(W)) + CDbl(W) <= 1 Then
                        Result = Beta * (Alpha - 1) * W
                        Exit Do
                    End If
                Loop
            ElseIf Alpha < 1 Then
                ' N and O are computed once before the loop. O exceeds 1, so U = O·P lands on
                ' either side of 1 and chooses which of two candidate forms is tried.
                Dim N As Decimal = CDec(0.07 + 0.75 * Math.Sqrt(CDbl(1 - Alpha)))
                Dim O As Decimal = CDec(1 + Math.Pow(Math.E, CDbl(-N)) * CDbl(Alpha) / CDbl(N))
                Do
                    Dim P As Decimal = 0
                    Dim S As Decimal = 0
                    While P = 0 Or S = 0
                        P = CDec(RNG.NextDouble)
                        S = CDec(RNG.NextDouble)
                    End While
                    Dim U As Decimal = O * P
                    ' When U ≤ 1 the candidate is V = N·U^(1/Alpha). It is accepted by a cheap
                    ' bound or else by the exact test S ≤ e^-V.
                    If U <= 1 Then
                        Dim V As Decimal = CDec(CDbl(N) * Math.Pow(CDbl(U), CDbl(1 / Alpha)))
                        If S <= (2 - V) / (2 + V) Then
                            Result = Beta * V
                            Exit Do
                        End If
                        If CDbl(S) <= Math.Pow(Math.E, CDbl(-V)) Then
                            Result = Beta * V
                            Exit Do
                        End If
                    Else
                        ' When U > 1 the candidate is W = -ln(N(O-U)/Alpha). X = W/N feeds a cheap
                        ' bound and then the exact test S ≤ X^(Alpha-1).
                        Dim W As Decimal = CDec(-Math.Log(CDbl(N * (O - U) / Alpha)))
                        Dim X As Decimal = W / N
                        If S * (Alpha + X * (1 - Alpha)) <= 1 Then
                            Result = Beta * W
                            Exit Do
                        End If
                        If CDbl(S) <= Math.Pow(CDbl(X), CDbl(Alpha - 1)) Then
                            Result = Beta * W
                            Exit Do
                        End If
                    End If
                Loop
            End If
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Processes, in time order, every pending event strictly before NewTime and then sets the
    ''' clock to NewTime; an event at exactly NewTime stays queued for a later call. The first event
    ''' is handled before the state is checked, so a call made while Paused handles at most one
    ''' event.
    ''' </summary>
    Sub GoToTime(NewTime As Decimal)
        Dim CurrentReportingStation As Station
        Dim NextEvent As EventQueue.ScheduledEvent
        Dim LoopCounter As Integer = 0
        Dim UpdateStack As Stack(Of Station)

        NextEvent = FutureEventList.FindNextEvent(NewTime)
        If NextEvent Is Nothing Then
            'all events processed
            _SimulationTime = NewTime
        End If
        While NextEvent IsNot Nothing
            _SimulationTime = NextEvent._eventTime
            ' The event's meaning comes from comparing the station's stored times with the clock,
            ' in the order job end, failure, repair end. An event whose time matches none of them
            ' falls through and changes nothing.
            If StationInterfaces(NextEvent._targetStation).GetEndOfServicingTime = _SimulationTime Then
                'servicing event
                StationInterfaces(NextEvent._targetStation).EndServicing(_SimulationTime)
                ' Scrapping is the probability that the finished part is defective. A defect is
                ' counted and handed to no successor, so downstream stations keep waiting.
                If RNG.NextDouble < CDbl(NextEvent._targetStation.Scrapping) Then
                    'the part is removed as defect
                    StationInterfaces(NextEvent._targetStation).RecordDefectPart()
                ElseIf NextEvent._targetStation.SuccessorStations.Count > 0 Then
                    'hand the part on to the successors
                    For Each CurrentReportingStation In NextEvent._targetStation.SuccessorStations
                        ' Each successor has one of three outcomes. A successor still waiting for
                        ' this station takes the part directly, a full buffer leaves this station
                        ' blocked, and otherwise the part goes into the buffer. A buffer with zero
                        ' spaces always counts as full, so parts cross it only by direct handover.
                        If StationInterfaces(CurrentReportingStation).GetPendingPredecessors.Contains(NextEvent._targetStation) Then
                            StationInterfaces(CurrentReportingStation).GetPendingPredecessors.Remove(NextEvent._targetStation)
                            If StationInterfaces(CurrentReportingStation).GetPendingPredecessors.Count = 0 Then
                                ' The successor begins its job only once its last pending
                                ' predecessor has delivered.
                                Dim nextServicingEvent As Decimal = StationInterfaces(CurrentReportingStation).StartServicing(_SimulationTime, getGammaDistributedRandomNumber(1 / CurrentReportingStation.ServiceRate, CurrentReportingStation.CoefficientOfVariation))
                                FutureEventList.AddEvent(nextServicingEvent, CurrentReportingStation)
                            End If
                        ElseIf BufferInterfaces(CurrentReportingStation.getBufferAfterPredecessorStation(NextEvent._targetStation)).GetUsedSpaces >= CurrentReportingStation.getBufferAfterPredecessorStation(NextEvent._targetStation).BufferSpaces Then
                            'the buffer is full, so the station is blocked
                            StationInterfaces(NextEvent._targetStation).AddBlockingStation(CurrentReportingStation)
                            ' StartBlocking keeps the first start time, so several full successors
                            ' count as one blocking period.
                            StationInterfaces(NextEvent._targetStation).StartBlocking(_SimulationTime)
                        Else
                            BufferInterfaces(CurrentReportingStation.getBufferAfterPredecessorStation(NextEvent._targetStation)).SetUsedSpaces(BufferInterfaces(CurrentReportingStation.getBufferAfterPredecessorStation(NextEvent._targetStation)).GetUsedSpaces + 1, _SimulationTime)
                        End If
                    Next
                End If

                ' Restart phase, where the stack holds stations that may have become free. A
                ' station with no blocking successors left starts its next job or requests parts.
                ' Any blocked predecessor it releases is pushed, so that predecessor's restart is
                ' handled in the same event and releases cascade upstream.
                UpdateStack = New Stack(Of Station)
                UpdateStack.Push(NextEvent._targetStation)
                While UpdateStack.Count > 0
                    CurrentReportingStation = UpdateStack.Pop
                    ' A station still blocked by any successor keeps its finished part and is not
                    ' restarted.
                    If StationInterfaces(CurrentReportingStation).GetBlockingStations.Count = 0 Then
                        StationInterfaces(CurrentReportingStation).EndBlocking(_SimulationTime)
                        If CurrentReportingStation.PredecessorStations.Count = 0 Then
                            Dim nextInterval As Decimal = StationInterfaces(CurrentReportingStation).StartServicing(_SimulationTime, getGammaDistributedRandomNumber(1 / CurrentReportingStation.ServiceRate, CurrentReportingStation.CoefficientOfVariation))
                            FutureEventList.AddEvent(nextInterval, CurrentReportingStation)
                        Else
                            ' Every predecessor becomes pending again for the next job. A
                            ' predecessor blocked on this station hands over its held part before
                            ' the buffer is consulted; otherwise one part is taken from the buffer
                            ' if it holds any.
                            For Each PredecessorStation As Station In CurrentReportingStation.PredecessorStations
                                StationInterfaces(CurrentReportingStation).GetPendingPredecessors.Add(PredecessorStation)
                                ' StartStarving returns early once the flag is set, so calling it
                                ' once per predecessor opens a single starving period.
                                StationInterfaces(CurrentReportingStation).StartStarving(_SimulationTime)
                                If StationInterfaces(PredecessorStation).GetBlockingStations.Contains(CurrentReportingStation) Then
                                    'the blocked predecessor hands over its part
                                    StationInterfaces(PredecessorStation).GetBlockingStations.Remove(CurrentReportingStation)
                                    StationInterfaces(CurrentReportingStation).GetPendingPredecessors.Remove(PredecessorStation)
                                    ' The released predecessor no longer holds a part, so it is
                                    ' pushed to be restarted in turn.
                                    UpdateStack.Push(PredecessorStation)
                                ElseIf BufferInterfaces(CurrentReportingStation.getBufferAfterPredecessorStation(PredecessorStation)).GetUsedSpaces > 0 Then
                                    'take a part from the buffer
                                    BufferInterfaces(CurrentReportingStation.getBufferAfterPredecessorStation(PredecessorStation)).SetUsedSpaces(BufferInterfaces(CurrentReportingStation.getBufferAfterPredecessorStation(PredecessorStation)).GetUsedSpaces - 1, _SimulationTime)
                                    StationInterfaces(CurrentReportingStation).GetPendingPredecessors.Remove(PredecessorStation)
                                End If
                            Next
                            ' If every input was already available, the next job starts at the
                            ' same clock time.
                            If StationInterfaces(CurrentReportingStation).GetPendingPredecessors.Count = 0 Then
                                Dim nextArrival As Decimal = StationInterfaces(CurrentReportingStation).StartServicing(_SimulationTime, getGammaDistributedRandomNumber(1 / CurrentReportingStation.ServiceRate, CurrentReportingStation.CoefficientOfVariation))
                                FutureEventList.AddEvent(nextArrival, CurrentReportingStation)
                            End If
                        End If
                    End If
                End While
            ElseIf StationInterfaces(NextEvent._targetStation).GetNextFailureTime = _SimulationTime Then
                'failure event
                Dim repairEnd As Decimal = StationInterfaces(NextEvent._targetStation).StartFailure(_SimulationTime, getGammaDistributedRandomNumber(NextEvent._targetStation.MeanTimeToRepair, NextEvent._targetStation.CoefficientOfVariationOfRepairTime))
                FutureEventList.AddEvent(repairEnd, NextEvent._targetStation)
            ElseIf StationInterfaces(NextEvent._targetStation).GetEndOfRepairTime = _SimulationTime Then
                'repair finished event
                Dim nextEventTime As Decimal = StationInterfaces(NextEvent._targetStation).EndFailure(_SimulationTime, getGammaDistributedRandomNumber(NextEvent._targetStation.MeanTimeToFailure, 1))
                FutureEventList.AddEvent(nextEventTime, NextEvent._targetStation)
            End If

            LoopCounter += 1
            'update the GUI every 100th loop
            If LoopCounter Mod 100 = 0 Then
                ' Lets the form handle pending messages every 100 events; a handler that runs here
                ' can change the state checked below.
                Application.DoEvents()
            End If
            ' Stopping on a pause leaves the clock at the last processed event rather than at
            ' NewTime, so a later call continues from there.
            If _State <> SimulationStates.Running Then
                NextEvent = Nothing
            Else
                NextEvent = FutureEventList.FindNextEvent(NewTime)
                If NextEvent Is Nothing Then
                    'all events processed
                    _SimulationTime = NewTime
                End If
            End If
        End While
    End Sub

    Sub PauseSimulation()
        _State = SimulationStates.Paused
    End Sub

    Sub ContinueSimulation()
        _State = SimulationStates.Running
    End Sub

    ''' <summary>
    ''' Moves every station and buffer baseline to the current clock, so later statistics cover only
    ''' time after this call. Ongoing jobs, blocks, starving periods and buffer levels are kept.
    ''' </summary>
    Sub ResetStatistics()
        _LastResetTime = _SimulationTime
        For Each s As Station In StationInterfaces.Keys
            StationInterfaces(s).ResetStatistics(_SimulationTime)
        Next
        For Each b As Buffer In BufferInterfaces.Keys
            BufferInterfaces(b).ResetStatistics2(_SimulationTime)
        Next
    End Sub

    ''' <summary>
    ''' Writes rows straight into frmSimulation.Grid and returns an empty string.
    ''' </summary>
    Function getReport(Stations As List(Of Station), Buffers As List(Of Buffer)) As String
        Dim s As String = ""
        Dim currentStation As Station
        frmSimulation.Grid.AddItem("Simulation Time : " + _SimulationTime.ToString)
        frmSimulation.Grid.AddItem("Last Reset : " + _LastResetTime.ToString)
        frmSimulation.Grid.AddItem("")
        frmSimulation.Grid.AddItem("Station Status")
        For Each currentStation In Stations
            ' Shares of servicing, failure, blocking and starving, as percentages of their sum. If
            ' all four are zero, each share is shown as 0.
            Dim totalDuration As Decimal = StationDurationTotalServicingAndFailure(currentStation) + StationDurationTotalBlocking(currentStation) + StationDurationTotalStarving(currentStation)
            frmSimulation.Grid.AddItem(
                currentStation.Name + vbTab +
                If(totalDuration > 0, StationDurationTotalServicing(currentStation) * 100 / totalDuration, 0D).ToString("0.00") + vbTab +
                If(totalDuration > 0, (StationDurationTotalServicingAndFailure(currentStation) - StationDurationTotalServicing(currentStation)) * 100 / totalDuration, 0D).ToString("0.00") + vbTab +
                If(totalDuration > 0, StationDurationTotalBlocking(currentStation) * 100 / totalDuration, 0D).ToString("0.00") + vbTab +
             If(totalDuration > 0, StationDurationTotalStarving(currentStation) * 100 / totalDuration, 0D).ToString("0.00") + vbTab)
        Next
        frmSimulation.Grid.AddItem("")
        frmSimulation.Grid.AddItem("Finished Parts")
        frmSimulation.Grid.AddItem(vbTab + "Finished Parts" + vbTab + vbTab)
        For Each currentStation In Stations
            ' One row per station: its name, the parts finished since the reset, and parts per
            ' unit time since the reset shown with up to four decimals.
            frmSimulation.Grid.AddItem(currentStation.Name + vbTab + StationFinishedParts(currentStation).ToString + vbTab + StationServiceRate(currentStation).ToString("0.####"))
        Next
        frmSimulation.Grid.AddItem("")
        frmSimulation.Grid.AddItem("Buffers")
        For Each currentBuffer As Buffer In Buffers
            ' Buffers with no spaces are left out of the report.
            If currentBuffer.BufferSpaces > 0 Then
                frmSimulation.Grid.AddItem("From " + currentBuffer.PredecessorStation.Name + " to " + currentBuffer.SuccessorStation.Name)
                frmSimulation.Grid.AddItem(vbTab + UsedBufferSpacesByTime(currentBuffer).ToString("#,##0.00"))
                frmSimulation.Grid.AddItem(vbTab + "Buffer usage: " + vbTab + "fraction of time" + vbTab + vbTab + "fraction of buffers used")

                ' One row per occupancy level, showing the share of time since the reset spent
                ' with that many parts stored. Each read of UsedBufferSpacesDistribution builds a
                ' fresh copy.
                For I As Integer = 0 To UsedBufferSpacesDistribution(currentBuffer).Length - 1
                    frmSimulation.Grid.AddItem(vbTab + I.ToString + vbTab + If(_SimulationTime - _LastResetTime > 0, UsedBufferSpacesDistribution(currentBuffer)(I) / (_SimulationTime - _LastResetTime), 0D).ToString("0.00"))
                Next
            End If
        Next
        Return s
    End Function
    ''' <summary>
    ''' Writes the station rows to the grid and builds a tab-separated text of them. It then
    ''' replaces that text with the finished-part count of Stations(1), the second list entry, which
    ''' is all it returns, so the list needs at least two stations.
    ''' </summary>
    Function getReportforFLMMMBL(Stations As List(Of Station), Buffers As List(Of Buffer)) As String
        Dim s As String = ""
        Dim currentStation As Station

        s = s + vbCrLf + "Finished Parts" + vbTab

        frmSimulation.Grid.AddItem(vbTab + "Finished Parts" + vbTab + vbTab)

        s = s + vbCrLf + vbTab

        For Each currentStation In Stations
            frmSimulation.Grid.AddItem(currentStation.Name + vbTab + StationFinishedParts(currentStation).ToString + vbTab + StationServiceRate(currentStation).ToString("0.####"))

            s = s + currentStation.Name + vbTab + StationFinishedParts(currentStation).ToString + vbTab + StationServiceRate(currentStation).ToString("0.####") + vbTab

        Next


        currentStation = Stations(1)
        s = StationFinishedParts(currentStation).ToString

        Return s
    End Function

    ''' <summary>
    ''' Tracks one buffer's current level and its time-weighted statistics. Each level holds from
    ''' _TimeOfCurrentBufferSpaces until the next SetUsedSpaces call closes the interval, and
    ''' readers add the still-open interval themselves.
    ''' </summary>
    Private Class BufferState
        Private _buffer As Buffer
        Private _UsedBufferSpaces As Integer = 0
        Private _UsedBufferSpacesTimeIntegral As Decimal = 0
        ''' <summary>
        ''' Length is capacity + 1, so the level must stay between 0 and BufferSpaces or the
        ''' indexing in SetUsedSpaces and CopyDistribution goes out of range. GoToTime adds a part
        ''' only below capacity and removes one only above 0.
        ''' </summary>
        Private _UsedBufferSpacesDistribution As Decimal() 'distribution with index = number of used buffers
        Private _TimeOfCurrentBufferSpaces As Decimal = 0
        Private _LastResetTime As Decimal = 0
        Public Sub New(b As Buffer)
            Dim I As Integer
            _buffer = b
            ReDim _UsedBufferSpacesDistribution(b.BufferSpaces)
            For I = 0 To _UsedBufferSpacesDistribution.Length - 1
                _UsedBufferSpacesDistribution(I) = 0
            Next
        End Sub
        ReadOnly Property GetUsedSpaces As Integer
            Get
                Return _UsedBufferSpaces
            End Get
        End Property
        ReadOnly Property GetUsedSpacesTimeIntegral(currTime As Decimal) As Decimal
            Get
                ' Closed intervals plus the open one; 20 stored plus 2 parts held for 5 more time
                ' units gives 30.
                Return _UsedBufferSpacesTimeIntegral + (currTime - _TimeOfCurrentBufferSpaces) * _UsedBufferSpaces
            End Get
        End Property
        ReadOnly Property CopyDistribution(currTime As Decimal) As Decimal()
            Get
                Dim Result() As Decimal
                ReDim Result(_UsedBufferSpacesDistribution.Length - 1)
                For I As Integer = 0 To _UsedBufferSpacesDistribution.Length - 1
                    Result(I) = _UsedBufferSpacesDistribution(I)
                Next
                ' The open interval is added to the current level in the copy only, so reading
                ' leaves the stored array unchanged.
                Result(_UsedBufferSpaces) += (currTime - _TimeOfCurrentBufferSpaces)
                Return Result
            End Get
        End Property
        ReadOnly Property GetBuffer As Buffer
            Get
                Return _buffer
            End Get
        End Property
        Public Sub SetUsedSpaces(BufferSpaces As Integer, ByVal T As Decimal)
            ' Closes the interval at the old level before switching. With 2 parts held from time
            ' 10 to 14, the integral grows by 8 and entry 2 grows by 4.
            _UsedBufferSpacesTimeIntegral += _UsedBufferSpaces * (T - _TimeOfCurrentBufferSpaces)
            _UsedBufferSpacesDistribution(_UsedBufferSpaces) += (T - _TimeOfCurrentBufferSpaces)
            _UsedBufferSpaces = BufferSpaces
            _TimeOfCurrentBufferSpaces = T
        End Sub
        ''' <summary>
        ''' Zeroes the integral and the distribution and restarts the open interval at T. The
        ''' current level is kept, so the buffer's contents survive the reset.
        ''' </summary>
        Public Sub ResetStatistics2(T As Decimal)
            Dim I As Integer
            _UsedBufferSpacesTimeIntegral = 0
            _TimeOfCurrentBufferSpaces = T
            _LastResetTime = T
            For I = 0 To _UsedBufferSpacesDistribution.Length - 1
                _UsedBufferSpacesDistribution(I) = 0
            Next
        End Sub
    End Class
    ''' <summary>
    ''' Holds one station's modes, its blocking and starving flags, and the clock values needed to
    ''' schedule jobs around failures. Failures are measured in servicing time:
    ''' _ServicingAtNextFailure is the total servicing at which the next failure occurs, and
    ''' StartServicing and EndFailure convert it into a clock time. Totals are cumulative, and the
    ''' *AtReset fields hold baselines that are subtracted on read.
    ''' </summary>
    Private Class StationState
        Private Enum FailureMode
            Operating = 1
            Failed = 2
        End Enum
        Private Enum ServiceMode
            Servicing = 1
            Idle = 2
        End Enum

        Private _station As Station
        ''' <summary>
        ''' Holds the successors currently blocking this station, as returned by
        ''' GetBlockingStations; GoToTime adds and removes entries through that reference.
        ''' </summary>
        Private _Successors As New List(Of Station)
        ''' <summary>
        ''' Holds the predecessors whose part is still missing for the next job. GoToTime edits it
        ''' through GetPendingPredecessors, and an empty list means the job can start.
        ''' </summary>
        Private _Predecessors As New List(Of Station)
        Private _FailureMode As FailureMode = FailureMode.Operating
        Private _ServiceMode As ServiceMode = ServiceMode.Idle
        Private _Blocked As Boolean = False
        ''' <summary>
        ''' Starts true with _BeginOfCurrentStarving at 0, so a station waiting for its first parts
        ''' counts starving from time 0. A source clears the flag when its first job starts at time
        ''' 0.
        ''' </summary>
        Private _Starved As Boolean = True

        Private _BeginOfCurrentServicing As Decimal = -1
        Private _TotalServicingAtBeginOfCurrentServicing As Decimal = -1
        ''' <summary>
        ''' Nominal service time of the current job, not counting repairs.
        ''' </summary>
        Private _CurrentServiceDuration As Decimal = 0
        ''' <summary>
        ''' Repair time accumulated inside the current job. EndFailure adds each repair, and
        ''' EndServicing moves the sum into _TotalServicingAndFailure and clears it.
        ''' </summary>
        Private _FailureDurationInCurrentServicing As Decimal = 0
        Private _ServicingAtFailureBegin As Decimal = 0
        Private _BeginOfCurrentFailure As Decimal = -1
        Private _EndOfLastFailure As Decimal = -1
        Private _CurrentRepairDuration As Decimal = 0
        Private _ServicingAtLastRepairEnd As Decimal = -1
        ''' <summary>
        ''' Total servicing at which the next failure occurs. It stays -1 until the constructor sets
        ''' it, which it does only for stations with Availability below 1.
        ''' </summary>
        Private _ServicingAtNextFailure As Decimal = -1
        Private _NextFailureTime As Decimal = -1
        Private _EndOfServicingTime As Decimal = -1
        Private _EndOfFailureTime As Decimal = -1
        Private _BeginOfCurrentBlocking As Decimal = -1
        Private _BeginOfCurrentStarving As Decimal = 0

        Private _TotalBlocking As Decimal = 0
        Private _TotalStarving As Decimal = 0
        Private _TotalServicing As Decimal = 0
        Private _TotalServicingAndFailure As Decimal = 0
        Private _TotalServicingAtReset As Decimal = 0
        Private _TotalServicingAndFailureAtReset As Decimal = 0

        Private _ProcessedPartsAtReset As Integer = 0
        Private _DefectPartsAtReset As Integer = 0
        Private _TotalProcessedParts As Integer = 0
        Private _DefectParts As Integer = 0
        Private _LastResetTime As Decimal = 0
        Public Sub New(a As Station)
            _station = a
        End Sub
        ReadOnly Property GetBlockingStations As List(Of Station)
            Get
                Return _Successors
            End Get
        End Property
        ReadOnly Property GetPendingPredecessors As List(Of Station)
            Get
                Return _Predecessors
            End Get
        End Property
        Public Sub AddBlockingStation(a As Station)
            _Successors.Add(a)
        End Sub
        Public Sub AddPendingPredecessor(a As Station)
            _Predecessors.Add(a)
        End Sub
        ''' <summary>
        ''' Starts a job of length NextInterval at T and returns the clock time of this station's
        ''' next event. If the job would carry total servicing past the failure budget, the failure
        ''' time is returned instead and _EndOfServicingTime keeps its old value. For example, 10
        ''' units served, a failure due at 12 and a 5-unit job started at 100 give a failure at 102.
        ''' </summary>
        Public Function StartServicing(T As Decimal, NextInterval As Decimal) As Decimal
            _BeginOfCurrentServicing = T
            _TotalServicingAtBeginOfCurrentServicing = _TotalServicing
            _CurrentServiceDuration = NextInterval
            _ServiceMode = ServiceMode.Servicing
            ' Starving must be closed before blocking. Otherwise EndBlocking would reopen
            ' starving at T while the station is servicing.
            If _Starved Then EndStarving(T)
            If _Blocked Then EndBlocking(T)
            ' Stations with Availability 1 skip this check and never get a failure event.
            If _TotalServicing + NextInterval > _ServicingAtNextFailure And _station.Availability < 1 Then
                'the next failure interrupts this servicing
                _NextFailureTime = T + (_ServicingAtNextFailure - _TotalServicingAtBeginOfCurrentServicing)
                Return _NextFailureTime
            End If
            _EndOfServicingTime = T + NextInterval
            Return _EndOfServicingTime
        End Function
        Public Function StartFailure(T As Decimal, NextInterval As Decimal) As Decimal
            ' Servicing time at the failure: finished jobs, plus the elapsed part of this job,
            ' minus its earlier repairs. With 10 finished, a job begun at 100 and a failure at 102
            ' with no earlier repair, this gives 12.
            _ServicingAtFailureBegin = _TotalServicing + (T - _BeginOfCurrentServicing) - _FailureDurationInCurrentServicing
            _BeginOfCurrentFailure = T
            _CurrentRepairDuration = NextInterval
            _FailureMode = FailureMode.Failed
            _EndOfServicingTime = Decimal.MaxValue
            _EndOfFailureTime = T + NextInterval
            Return _EndOfFailureTime
        End Function
        ''' <summary>
        ''' Ends a repair at T, sets the next failure budget from there and returns the next event
        ''' time. The job end is pushed back by all repairs in this job, so a 5-unit job begun at
        ''' 100 with a 3-unit repair ends at 108. If the new budget runs out first, the next failure
        ''' falls at T + NextInterval.
        ''' </summary>
        Public Function EndFailure(T As Decimal, NextInterval As Decimal) As Decimal
            _FailureDurationInCurrentServicing += _CurrentRepairDuration
            _ServicingAtLastRepairEnd = _ServicingAtFailureBegin
            _EndOfLastFailure = T
            _ServicingAtNextFailure = _ServicingAtLastRepairEnd + NextInterval
            _FailureMode = FailureMode.Operating
            If _TotalServicing + _CurrentServiceDuration <= _ServicingAtNextFailure Then
                'the servicing completes before the next failure
                _EndOfServicingTime = _BeginOfCurrentServicing + _CurrentServiceDuration + _FailureDurationInCurrentServicing
                Return _EndOfServicingTime
            End If
            _NextFailureTime = _EndOfLastFailure + (_ServicingAtNextFailure - _ServicingAtLastRepairEnd)
            Return _NextFailureTime
        End Function
        ''' <summary>
        ''' Moves the finished job into the totals, counts the part and sets the station idle. The
        ''' return value is always 0, and GoToTime does not use it.
        ''' </summary>
        Public Function EndServicing(T As Decimal) As Decimal
            _TotalServicing += _CurrentServiceDuration
            _TotalServicingAndFailure += _CurrentServiceDuration + _FailureDurationInCurrentServicing
            _FailureDurationInCurrentServicing = 0
            _TotalProcessedParts += 1
            _ServiceMode = ServiceMode.Idle
            Return 0
        End Function
        ReadOnly Property GetEndOfServicingTime As Decimal
            Get
                Return _EndOfServicingTime
            End Get
        End Property
        ReadOnly Property GetEndOfRepairTime As Decimal
            Get
                Dim Result As Decimal
                ' A station with Availability 1 reports -1 here, so GoToTime's repair and failure
                ' checks do not match its event times.
                If _station.Availability <> 1 Then
                    Result = _EndOfFailureTime
                Else
                    Result = -1
                End If
                Return Result
            End Get
        End Property
        ReadOnly Property GetNextFailureTime As Decimal
            Get
                Dim Result As Decimal
                If _station.Availability <> 1 Then
                    Result = _NextFailureTime
                Else
                    Result = -1
                End If
                Return Result
            End Get
        End Property
        ReadOnly Property GetFinishedParts As Integer
            Get
                ' Counts parts since the last reset. RecordDefectPart subtracts each scrapped
                ' part, so scrapped parts are not included here.
                Return _TotalProcessedParts - _ProcessedPartsAtReset
            End Get
        End Property
        ReadOnly Property GetDefectPartsRemoved As Integer
            Get
                Return _DefectParts - _DefectPartsAtReset
            End Get
        End Property
        ReadOnly Property HasFailureMode As Boolean
            Get
                Return _FailureMode = FailureMode.Failed
            End Get
        End Property
        ReadOnly Property IsServicing As Boolean
            Get
                Return _ServiceMode = ServiceMode.Servicing
            End Get
        End Property
        ReadOnly Property GetTotalServicing(T As Decimal) As Decimal
            Get
                Dim Result As Decimal = _TotalServicing
                If _ServiceMode = ServiceMode.Servicing Then
                    ' Adds the running job's elapsed time minus its finished repairs, and while
                    ' the station is down also removes the repair in progress. For a job begun at
                    ' 100 with a repair from 102 to 104, down again since 105 and read at 106,
                    ' this adds 6 − 2 − 1 = 3 units.
                    Result += T - _BeginOfCurrentServicing - _FailureDurationInCurrentServicing
                    If _FailureMode = FailureMode.Failed Then Result -= T - _BeginOfCurrentFailure
                End If
                Return Result - _TotalServicingAtReset
            End Get
        End Property
        ReadOnly Property GetTotalServicingAndFailure(T As Decimal) As Decimal
            Get
                Dim Result As Decimal = _TotalServicingAndFailure
                ' The running job's full elapsed time counts here, repairs included.
                If _ServiceMode = ServiceMode.Servicing Then Result += T - _BeginOfCurrentServicing
                Return Result - _TotalServicingAndFailureAtReset
            End Get
        End Property
        ReadOnly Property GetServiceRateValue(T As Decimal) As Object
            Get
                Dim Result As Object
                ' Parts finished since the reset divided by the time since the reset, or 0 right
                ' at the reset.
                If T - _LastResetTime > 0 Then
                    Result = (_TotalProcessedParts - _ProcessedPartsAtReset) / (T - _LastResetTime)
                Else
                    Result = 0
                End If
                Return Result
            End Get
        End Property
        ''' <summary>
        ''' Marks the station blocked from T, and a repeated call keeps the first start time. If the
        ''' station was starving, its starving time is closed at T but the flag stays set, so
        ''' EndBlocking reopens starving when the block ends.
        ''' </summary>
        Public Sub StartBlocking(T As Decimal)
            If _Blocked Then Return
            If _Starved Then
                EndStarving(T)
                _Starved = True
            End If
            _Blocked = True
            _BeginOfCurrentBlocking = T
        End Sub
        ''' <summary>
        ''' Adds the blocked interval to the total. If starving was pending during the block,
        ''' starving restarts at T.
        ''' </summary>
        Public Sub EndBlocking(T As Decimal)
            If Not _Blocked Then Return
            _Blocked = False
            _TotalBlocking += T - _BeginOfCurrentBlocking
            If _Starved Then
                _Starved = False
                StartStarving(T)
            End If
        End Sub
        ''' <summary>
        ''' While the station is blocked only the flag is set, so blocked time is never also counted
        ''' as starving; EndBlocking opens the starving interval later.
        ''' </summary>
        Public Sub StartStarving(T As Decimal)
            If _Starved Then Return
            If _Blocked Then
                _Starved = True
                Return
            End If
            _Starved = True
            _BeginOfCurrentStarving = T
        End Sub
        ''' <summary>
        ''' While the station is blocked no starving interval is open, so only the flag is cleared.
        ''' </summary>
        Public Sub EndStarving(T As Decimal)
            If Not _Starved Then Return
            If _Blocked Then
                _Starved = False
            Else
                _Starved = False
                _TotalStarving += T - _BeginOfCurrentStarving
            End If
        End Sub
        ''' <summary>
        ''' Returns the blocked flag set by StartBlocking and cleared by EndBlocking.
        ''' </summary>
        ReadOnly Property IsBlocked As Boolean
            Get
                Return _Blocked
            End Get
        End Property
        ReadOnly Property Starved As Boolean
            Get
                Return _Starved
            End Get
        End Property
        ReadOnly Property GetTotalBlocking(T As Decimal) As Decimal
            Get
                Dim Result As Decimal
                If _Blocked Then
                    Result = _TotalBlocking + T - _BeginOfCurrentBlocking
                Else
                    Result = _TotalBlocking
                End If
                Return Result
            End Get
        End Property
        ReadOnly Property GetTotalStarving(T As Decimal) As Decimal
            Get
                Dim Result As Decimal
                ' Only an open starving period that no block covers is added, matching how
                ' StartBlocking closes starving time.
                If _Starved And Not _Blocked Then
                    Result = _TotalStarving + T - _BeginOfCurrentStarving
                Else
                    Result = _TotalStarving
                End If
                Return Result
            End Get
        End Property
        ''' <summary>
        ''' Undoes the count EndServicing just made, so a scrapped part appears only as a defect.
        ''' </summary>
        Public Sub RecordDefectPart()
            _DefectParts += 1
            _TotalProcessedParts -= 1
        End Sub
        Public Sub ResetStatistics(T As Decimal)
            'preserve Servicing and InFailure
            _TotalServicingAndFailureAtReset = _TotalServicingAndFailure
            ' Baselines include the running job's elapsed part, using the same arithmetic as
            ' GetTotalServicingAndFailure and GetTotalServicing, so totals read after the reset
            ' count only time after T.
            If _ServiceMode = ServiceMode.Servicing Then _TotalServicingAndFailureAtReset += T - _BeginOfCurrentServicing
            _TotalServicingAtReset = _TotalServicing
            If _ServiceMode = ServiceMode.Servicing Then
                _TotalServicingAtReset += T - _BeginOfCurrentServicing - _FailureDurationInCurrentServicing
                If _FailureMode = FailureMode.Failed Then _TotalServicingAtReset -= T - _BeginOfCurrentFailure
            End If
            ' Ending and then starting splits an open block or starving period at T. Zeroing the
            ' total afterwards drops the part before T and keeps the part after it.
            If _Blocked Then
                EndBlocking(T)
                StartBlocking(T)
            End If
            _TotalBlocking = 0
            If _Starved Then
                EndStarving(T)
                StartStarving(T)
            End If
            _TotalStarving = 0
            _ProcessedPartsAtReset = _TotalProcessedParts
            _DefectPartsAtReset = _DefectParts
            _LastResetTime = T
        End Sub
    End Class
    ''' <summary>
    ''' Unsorted list of events. FindNextEvent scans all of it on each call, so a lookup costs time
    ''' in proportion to the number of pending events.
    ''' </summary>
    Private Class EventQueue
        Public _events As New List(Of ScheduledEvent)
        Public Function FindNextEvent(T As Decimal) As ScheduledEvent
            'returns and removes the earliest event before T
            Dim Result As ScheduledEvent = Nothing
            For Each e As ScheduledEvent In _events
                If Result Is Nothing Then
                    If e._eventTime < T Then Result = e
                Else
                    ' Strict comparisons keep the first of several equal-time events in insertion
                    ' order and exclude events at exactly T.
                    If e._eventTime < T And e._eventTime < Result._eventTime Then Result = e
                End If
            Next
            ' The chosen event is removed, so it is processed only once.
            If Result IsNot Nothing Then _events.Remove(Result)
            Return Result
        End Function
        Public Sub AddEvent(T As Decimal, s As Station)
            _events.Add(New ScheduledEvent(T, s))
        End Sub
        Public Class ScheduledEvent
            Public _eventTime As Decimal
            Public _targetStation As Station
            Public Sub New(T As Decimal, s As Station)
                _eventTime = T
                _targetStation = s
            End Sub
        End Class
    End Class

End Class
End Namespace
