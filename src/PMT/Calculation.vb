' Runs an iterative decomposition of a station-and-buffer network. The constructor turns the
' buffers into Subsystems, links each one to the subsystems feeding it, and stacks them in build
' order. Each iteration then pops them one at a time: a forward pass updates upstream parameters
' and a backward pass updates downstream parameters. Forward pushes onto PendingBackward and
' Backward pushes back onto PendingForward, so the order reverses on every pass. Parallel branches
' are coupled through union probabilities kept in two two-key dictionaries. After each backward
' pass the end-station throughputs and coefficients are recomputed, and their change decides
' whether the target exactness is met; AutomaticCalculation repeats this until it is met or
' cancelled.
Namespace PMT

''' <summary>
''' A PMT calculation model
''' </summary>
Public Class Calculation

    ''' <summary>
    ''' Forward and Backward are the only named values; CurrentDirection holds 0 (neither) until the
    ''' constructor finishes, and keeps 0 if decomposition fails.
    ''' </summary>
    Public Enum Directions As Integer
        Forward = 1
        Backward = -1
    End Enum


    ''' <summary>
    ''' The current direction of the decomposition
    ''' </summary>
    Private CurrentDirection As Directions
    ''' <summary>
    ''' The decomposition list. Subsystems going to be decomposed (forward) are stored in PendingForward,
    ''' subsystems already decomposed (forward) are stored in PendingBackward
    ''' </summary>
    Private PendingForward, PendingBackward As System.Collections.Generic.Stack(Of Subsystem)
    ''' <summary>
    ''' The current subsystem under consideration
    ''' </summary>
    Private CurrentSubsystem As Subsystem
    ''' <summary>
    ''' List of stations without successor station, EndStations.Count = M
    ''' </summary>
    Private EndStations As System.Collections.Generic.List(Of Station)
    ''' <summary>
    ''' A simple list of logging messages
    ''' </summary>
    Private MessageLog As System.Collections.Generic.List(Of String)
    ''' <summary>
    ''' Iteration steps of the decomposition
    ''' </summary>
    Private IterationCount As Integer
    ''' <summary>
    ''' The strived exactness (precision) of the calculation
    ''' </summary>
    Private TargetExactness As Decimal
    ''' <summary>
    ''' The current max. difference in iterations
    ''' </summary>
    Private MaxDifference As Decimal
    ''' <summary>
    ''' Per-end-station values keyed by the stations in EndStations: current throughput estimate,
    ''' the estimate from the previous iteration, their absolute difference, and the coefficient of
    ''' variation computed in Backward.
    ''' </summary>
    Private StationServiceRates, PreviousServiceRates, Differences, StationCoefficients As System.Collections.Generic.Dictionary(Of Station, Decimal)
    ''' <summary>
    ''' Set by CancelCalculation, cleared when AutomaticCalculation starts, and read by
    ''' AutomaticCalculation only between full iterations.
    ''' </summary>
    Private CancelRequested As Boolean

    ''' <summary>
    ''' A Dictionary of the type (Station, Station, Probability)
    ''' </summary>
    Public Class Dictionary3(Of TKey1, TKey2, TValue)
        ''' <summary>
        ''' The outer key is the first station; each inner dictionary holds the values for the
        ''' second key and is created by the setter on first write.
        ''' </summary>
        Private InternalDictionary As New Dictionary(Of TKey1, Dictionary(Of TKey2, TValue))

        ''' <summary>
        ''' Default property, so callers write Unions(a, b). Reading a pair that was never set
        ''' throws KeyNotFoundException from the underlying Dictionary. Values pass through as
        ''' Object and are converted to TValue on assignment.
        ''' </summary>
        Default Public Overloads Property Value(ByVal t1 As TKey1, ByVal t2 As TKey2) As Object
            Get
                Return InternalDictionary(t1)(t2)

            End Get
            Set(ByVal value As Object)
                ' Reuses the inner dictionary for t1 or creates it on first write; the write-back
                ' after the assignment stores a newly created one under t1.
                Dim dict As Dictionary(Of TKey2, TValue)
                If InternalDictionary.ContainsKey(t1) Then
                    dict = InternalDictionary(t1)
                Else
                    dict = New Dictionary(Of TKey2, TValue)
                End If
                dict(t2) = value
                InternalDictionary(t1) = dict

            End Set
        End Property
    End Class


    ''' <summary>
    ''' the combined time oriented starving probabilities of parallel subsystems (station/station)
    ''' </summary>
    Private StarvingUnions As Dictionary3(Of Station, Station, Decimal)
    ''' <summary>
    ''' the combined time oriented blocking probabilities of stations with several successor stations
    ''' </summary>
    Private BlockingUnions As Dictionary3(Of Station, Station, Decimal)
    ''' <summary>
    ''' this is just a helper
    ''' </summary>
    Private SuccessorUnionsDone As Dictionary(Of Station, Boolean)

#Region "Conctructor"
    ''' <summary>
    ''' Decomposes a station network into subsystems.
    ''' The building of Subsystems is only possible if a buffer fulfils at least one of the following conditions
    ''' 1. PredecessorStations.Count = 0
    ''' 2. The Predecessor buffers/subsystems of the predecessor station are already built.
    ''' </summary>
    ''' <param name="Stations">All stations in the network</param>
    ''' <param name="Buffers">All buffers in the network</param>
    Public Sub New(ByVal Stations As System.Collections.Generic.List(Of Station), ByVal Buffers As System.Collections.Generic.List(Of Buffer), ByVal Exactness As Decimal)
        ' 0 matches neither Directions value; AutomaticCalculation loops only while the direction
        ' is one of them.
        CurrentDirection = 0
        PendingForward = New System.Collections.Generic.Stack(Of Subsystem)
        PendingBackward = New System.Collections.Generic.Stack(Of Subsystem)
        MessageLog = New System.Collections.Generic.List(Of String)
        IterationCount = 0
        StationServiceRates = New Dictionary(Of Station, Decimal)
        PreviousServiceRates = New Dictionary(Of Station, Decimal)
        Differences = New Dictionary(Of Station, Decimal)
        StationCoefficients = New Dictionary(Of Station, Decimal)
        StarvingUnions = New Dictionary3(Of Station, Station, Decimal)
        BlockingUnions = New Dictionary3(Of Station, Station, Decimal)
        SuccessorUnionsDone = New Dictionary(Of Station, Boolean)
        AddLog("Calculation.new", "Decomposing network into subnetworks ...")


        'Geht die Liste aller Buffer kontinuierlich durch, wenn er auf einen Buffer 
        'stößt bei dem alle vorhergehenden Stationen Vorgängerpuffer besitzen, so füge 
        ' das entsprechende Subsystem in den Stack PendingBackward ein
        Dim toDoList As New System.Collections.Generic.List(Of Buffer)
        Dim count As Integer = -1

        Dim buf, buf1 As Buffer
        Dim n As Boolean
        While toDoList.Count < Buffers.Count And count < toDoList.Count
            count = toDoList.Count
            For Each buf In Buffers

                If Not toDoList.Contains(buf) Then
                    ' n stays True when every predecessor buffer of this buffer's upstream station
                    ' is already built, including when that station has none.
                    n = True
                    For Each buf1 In buf.PredecessorStation.PredecessorBuffers

                        If Not toDoList.Contains(buf1) Then
                            n = False
                        End If
                    Next

                    ' Building in this order places every subsystem after all subsystems feeding
                    ' its upstream station, which the links below and the forward pass depend on.
                    If buf.PredecessorStation.PredecessorStations.Count = 0 Or n = True Then
                        'baue das SubSystem
                        Dim newSubsystem As New Subsystem(buf)

                        ' Pushed before the link loop, so the enumeration below also visits the
                        ' new subsystem itself.
                        Me.PendingBackward.Push(newSubsystem)
                        toDoList.Add(buf)
                        'mach deine Verbindungen...
                        For Each s In PendingBackward

                            ' Links s as a predecessor when s ends at the new subsystem's upstream
                            ' station and starts at one of that station's predecessor stations.
                            If newSubsystem.OriginatingStation1.PredecessorStations.Contains(s.OriginatingStation1) And _
                                newSubsystem.OriginatingStation1 Is s.OriginatingStation2 Then

                                newSubsystem.AddPredecessorSystem(s)
                                s.AddSuccessorSystem(newSubsystem)
                            End If
                        Next
                    End If
                End If
            Next
        End While


        ' A stall leaves buffers unplaced, e.g. when a cycle stops the predecessor buffers from
        ' ever all being built. The constructor then returns early, leaving EndStations,
        ' TargetExactness and the starting values unset.
        If toDoList.Count < Buffers.Count Then
            AddLog("Calculation.new", "Apparently our algorithm didn't (yet?) decompose the given network into subsystems.")
            MessageBox.Show("We apologize. But our network decomposition algorithm didn't yet decompose the network into subsystems. Do you want to help us to solve this problem?", "Program's variables are bad set up and/or algorithm mathematically inadequate", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Reversing puts the first-built subsystem on top, so Forward pops in build order; e.g.
        ' built A, B, C gives PendingBackward C, B, A from the top and PendingForward A, B, C.
        While PendingBackward.Count > 0
            PendingForward.Push(PendingBackward.Pop)
        End While
        AddLog("Calculation.new", "We found " & PendingForward.Count.ToString & " Subsystems")

        'Checks all Stations for availabilities with are below 1.0 (=100%)
        For Each st In Stations
            ' Only logged here; the later formulas in this class read the modified rate and
            ' coefficient.
            If st.Availability < 1 Then
                AddLog("Calculation.new", "Station " & st.Name & " is mofified for availabilities below 100 %")
                AddLog("", "  Modified service rate = " & st.ModifiedServiceRate.ToString)
                AddLog("", "  Modified coefficient of variation = " & st.ModifiedCoefficientOfVariation.ToString)
            End If
        Next

        AddLog("Calculation.new", "Calculation class set up")

        TargetExactness = Exactness
        AddLog("", "Exactness = " & TargetExactness.ToString)

        ' maxSr starts at 0 and becomes the largest modified service rate of all stations; it
        ' seeds every end station's throughput.
        Dim maxSr As Decimal
        EndStations = New System.Collections.Generic.List(Of Station)
        For Each station In Stations
            If station.ModifiedServiceRate > maxSr Then maxSr = station.ModifiedServiceRate
            ' Alle Stationen ohne Nachfolgerstation
            If station.SuccessorStations.Count = 0 Then EndStations.Add(station)
        Next
        ' Seeding each difference with the full starting rate makes MaxDifference equal maxSr, so
        ' Finished is False before the first iteration unless maxSr is below the exactness. E.g.
        ' rates 2 and 3 with exactness 0.01 give X = 3 and MaxDifference = 3.
        For Each station In EndStations
            'Setze den Startwert für die Rekursion
            StationServiceRates(station) = maxSr
            AddLog("", "X(" & station.Name & ") = " & StationServiceRates(station).ToString)
            Differences(station) = StationServiceRates(station)
            AddLog("", "Backward(" & station.Name & ") = " & Differences(station).ToString)
            If Me.MaxDifference < (Differences(station)) Then Me.MaxDifference = Differences(station)
        Next
        ' Cleared for every station so the first forward pass computes the blocking unions of each
        ' branching station once.
        For Each station In Stations
            SuccessorUnionsDone(station) = False
        Next

        'Start decomposition
        CurrentDirection = Directions.Forward
        CancelRequested = False
    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' Progress within the current iteration, from 0 to 1. The forward pass covers the first half
    ''' and the backward pass the second, counted by subsystems moved between the stacks. E.g. with
    ''' 4 subsystems, 1 done forward gives 1/8 = 0.125 and 3 done backward gives 0.5 + 3/8 = 0.875.
    ''' Between iterations (forward, PendingBackward empty) it reports 1.
    ''' </summary>
    Public ReadOnly Property FinishedPortionOfIteration As Double
        Get
            If IterationCount = 0 Then
                Return 0
            ElseIf Direction = Directions.Forward And PendingBackward.Count = 0 Then
                Return 1
            ElseIf Direction = Directions.Forward Then
                Return PendingBackward.Count / ((PendingForward.Count + PendingBackward.Count) * 2)
            Else
                Return 0.5 + PendingForward.Count / ((PendingForward.Count + PendingBackward.Count) * 2)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Strict comparison: a maximum difference equal to the exactness does not count as finished.
    ''' </summary>
    Public ReadOnly Property Finished As Boolean
        Get
            If Me.MaxDifference < TargetExactness Then
                Return True
            Else
                Return False
            End If

        End Get
    End Property
    ''' <summary>
    ''' The calculation was cancelled manually
    ''' </summary>
    Public ReadOnly Property Cancelled As Boolean
        Get
            Return CancelRequested
        End Get
    End Property
    Public ReadOnly Property Direction As Directions
        Get
            Return Me.CurrentDirection
        End Get
    End Property
    ''' <summary>
    ''' Returns the live list, so later AddLog calls show up in a reference the caller already
    ''' holds.
    ''' </summary>
    Public ReadOnly Property LogMessages As System.Collections.Generic.List(Of String)
        Get
            Return Me.MessageLog
        End Get
    End Property
    ''' <summary>
    ''' The steps of the decomposition process
    ''' </summary>
    Public ReadOnly Property NumberOfIterations As Integer
        Get
            Return Me.IterationCount
        End Get
    End Property
    ''' <summary>
    ''' The decomposed network
    ''' </summary>
    ''' <remarks>You have to decompose the network into subsystems and to include available
    ''' subsystem information before reading out the results!</remarks>
    Public ReadOnly Property ServiceRates As System.Collections.Generic.Dictionary(Of Station, Decimal)
        Get
            ' Holds entries only for end stations; until the first backward pass completes they
            ' are the maxSr seed.
            Return Me.StationServiceRates
        End Get
    End Property
    ''' <summary>
    ''' The decomposed network
    ''' </summary>
    ''' <remarks>You have to decompose the network into subsystems and to include available
    ''' subsystem information before reading out the results!
    ''' The coefficients of variation are calculated from the service rates. Thus, these should fufill the precision criterium before using them.</remarks>
    Public ReadOnly Property CoefficientsOfVariation As System.Collections.Generic.Dictionary(Of Station, Decimal)
        Get
            ' Filled only at the end of a backward pass; before the first one completes it is
            ' empty.
            Return Me.StationCoefficients
        End Get
    End Property
    ''' <summary>
    ''' The strived exactness (precision) of the calculation
    ''' </summary>
    ''' <value>Sets/Gets TargetExactness (Decimal) e.g. 0.01</value>
    ''' <returns>Gets the value as Decimal</returns>
    Public Property Exactness As Decimal
        Get
            Return Me.TargetExactness
        End Get
        Set(ByVal value As Decimal)
            'If your calculation is already at a very high precision level and you want to change it, 
            'call CancelCalculation and AutomaticCalculation again!
            Me.TargetExactness = value
        End Set
    End Property

#End Region '#Region "Properties"

#Region "Procedures"

    ''' <summary>
    ''' An empty Type marks a continuation line indented by four spaces; any other Type prefixes the
    ''' message with the type and the current time of day plus milliseconds.
    ''' </summary>
    Public Sub AddLog(ByVal Type As String, ByVal Message As String)
        If Type = "" Then
            MessageLog.Add("    " & Message)
        Else
            MessageLog.Add(Type & " (" & Date.Now.ToLongTimeString & "," & Date.Now.Millisecond.ToString & "ms) " & Message)
        End If

    End Sub

    ''' <summary>
    ''' Returns the other subsystems ending at subsys's downstream station, i.e. the parallel
    ''' branches merging there. While Forward or Backward holds a popped subsystem, the two stacks
    ''' plus CurrentSubsystem make up all subsystems, so all three are searched. Before the first
    ''' Forward call sets CurrentSubsystem, the last check throws NullReferenceException.
    ''' </summary>
    Public Function getSubsystemsWithTheSameDownstreamStation(ByVal subsys As Subsystem) As List(Of Subsystem)
        Dim result As New List(Of Subsystem)
        ' finde alle Subsysteme, welche die gleiche Stromabwärtsstation haben

        For Each s As Subsystem In Me.PendingForward
            If s.OriginatingStation2 Is subsys.OriginatingStation2 And s IsNot subsys Then
                result.Add(s)
            End If
        Next

        For Each s As Subsystem In Me.PendingBackward
            If s.OriginatingStation2 Is subsys.OriginatingStation2 And s IsNot subsys Then
                result.Add(s)
            End If
        Next

        If Me.CurrentSubsystem.OriginatingStation2 Is subsys.OriginatingStation2 And Me.CurrentSubsystem IsNot subsys Then
            result.Add(Me.CurrentSubsystem)
        End If

        Return result
    End Function

    ''' <summary>
    ''' Same search keyed on the upstream station: the sibling branches leaving the station subsys
    ''' starts at, excluding subsys.
    ''' </summary>
    Public Function getSubsystemsWithTheSameUpstreamStation(ByVal subsys As Subsystem) As List(Of Subsystem)
        Dim result As New List(Of Subsystem)
        ' finde alle Subsysteme, welche die gleiche Stromaufwärtsstation haben

        For Each s As Subsystem In Me.PendingForward
            If s.OriginatingStation1 Is subsys.OriginatingStation1 And s IsNot subsys Then
                result.Add(s)
            End If
        Next

        For Each s As Subsystem In Me.PendingBackward
            If s.OriginatingStation1 Is subsys.OriginatingStation1 And s IsNot subsys Then
                result.Add(s)
            End If
        Next

        If Me.CurrentSubsystem.OriginatingStation1 Is subsys.OriginatingStation1 And Me.CurrentSubsystem IsNot subsys Then
            result.Add(Me.CurrentSubsystem)
        End If

        Return result
    End Function

    ''' <summary>
    ''' Unlike the two searches above, exclusion is by downstream station rather than identity. For
    ''' a branching station this yields the branches toward every successor except exceptStation,
    ''' possibly including CurrentSubsystem.
    ''' </summary>
    Public Function getSubsystemsWithThisUpstreamStationWithout(ByVal upstreamStation As Station, ByVal exceptStation As Station) As List(Of Subsystem)
        Dim result As New List(Of Subsystem)
        ' finde alle Subsysteme, welche die gleiche Stromaufwärtsstation haben

        For Each s As Subsystem In Me.PendingForward
            If s.OriginatingStation1 Is upstreamStation And Not (s.OriginatingStation2 Is exceptStation) Then
                result.Add(s)
            End If
        Next

        For Each s As Subsystem In Me.PendingBackward
            If s.OriginatingStation1 Is upstreamStation And Not (s.OriginatingStation2 Is exceptStation) Then
                result.Add(s)
            End If
        Next

        If Me.CurrentSubsystem.OriginatingStation1 Is upstreamStation And Not (Me.CurrentSubsystem.OriginatingStation2 Is exceptStation) Then
            result.Add(Me.CurrentSubsystem)
        End If

        Return result
    End Function

    ''' <summary>
    ''' Union probability of independent events by inclusion-exclusion: each non-empty subset adds
    ''' (odd size) or subtracts (even size) the product of its probabilities. Example [0.5, 0.4]:
    ''' 0.4 + 0.5 - 0.2 = 0.7, matching 1 - 0.5*0.6. The loop visits 2^n - 1 subsets, so the cost
    ''' doubles with each added probability.
    ''' </summary>
    Public Function UnionProbabilities(ByVal Probabilities As System.Collections.Generic.List(Of Decimal)) As Decimal

        If Probabilities.Count = 0 Then Return 0
        If Probabilities.Count = 1 Then Return Probabilities(0)

        Dim i As Integer
        'Initialisiere das Feld
        Dim feld(Probabilities.Count) As Boolean
        For i = 0 To Probabilities.Count - 1
            feld(i) = False
        Next

        Dim result As Decimal = 0
        ' Each step clears trailing True flags from the end and sets the first False one, so after
        ' 2^n - 1 steps every non-empty subset has been seen once; for n = 2 the flags run FT, TF,
        ' TT.
        For i = 1 To 2 ^ Probabilities.Count - 1
            Dim j As Integer = Probabilities.Count - 1
            'checke in Outputnotation von hinten
            While feld(j)
                feld(j) = False
                j -= 1
            End While
            'an der i. Stelle wird dies von false als true belegt. 
            feld(j) = True

            Dim N As Integer = 0
            Dim prob As Decimal = 1
            For j = 0 To Probabilities.Count - 1
                If feld(j) Then
                    N += 1
                    prob *= Probabilities(j)
                End If
            Next
            If N Mod 2 = 1 Then
                result += prob
            Else
                result -= prob
            End If

        Next

        Return result
    End Function

    ''' <summary>
    ''' Combined time-oriented starving probability of the given parallel subsystems; none gives 0,
    ''' and one gives its own value without going through the union.
    ''' </summary>
    Public Function Calc_p_0S(ByVal ParallelSubsystems As System.Collections.Generic.List(Of Subsystem)) As Decimal

        If ParallelSubsystems.Count = 0 Then Return 0
        If ParallelSubsystems.Count = 1 Then Return ParallelSubsystems(0).TimeOrientedStarvingProbability

        'Initialisiere das Feld
        Dim feld As New System.Collections.Generic.List(Of Decimal)
        For Each sys In ParallelSubsystems
            feld.Add(sys.TimeOrientedStarvingProbability)
        Next

        Return UnionProbabilities(feld)
    End Function


    ''' <summary>
    ''' Same as Calc_p_0S, but combining time-oriented blocking probabilities.
    ''' </summary>
    Public Function Calc_p_CS(ByVal ParallelSubsystems As System.Collections.Generic.List(Of Subsystem)) As Decimal

        If ParallelSubsystems.Count = 0 Then Return 0
        If ParallelSubsystems.Count = 1 Then Return ParallelSubsystems(0).TimeOrientedBlockingProbability

        'Initialisiere das Feld
        Dim feld As New System.Collections.Generic.List(Of Decimal)
        For Each sys In ParallelSubsystems
            feld.Add(sys.TimeOrientedBlockingProbability)
        Next

        Return UnionProbabilities(feld)
    End Function

    ''' <summary>
    ''' Handles one subsystem of the forward pass per call. It pops the next subsystem in build
    ''' order, refreshes the unions it depends on, updates its upstream side and probabilities, and
    ''' hands it to PendingBackward. Returns at once while the direction is Backward.
    ''' </summary>
    Public Sub Forward()
        Dim output1 As Integer
        Dim step22str1 As String
        Dim N As Integer
        Dim step22str2 As String
        Dim strom As Station
        Dim stmStati As Integer

        If Direction = Directions.Backward Then Exit Sub

        ' An empty PendingBackward in the forward direction means no subsystem of this pass is
        ' done yet, so this call opens a new iteration.
        If PendingBackward.Count = 0 Then
            Me.IterationCount += 1
            AddLog("Calculation", "Iteration " & Me.IterationCount.ToString)
            AddLog("Calculation.Forward", "Begin forward decomposition")
        End If

        ' Stack.Pop throws InvalidOperationException on an empty stack, as for a network that
        ' produced no subsystems.
        Me.CurrentSubsystem = Me.PendingForward.Pop

        AddLog("Calculation", "Begin " & CurrentSubsystem.UpstreamStationName & " -> " & CurrentSubsystem.DownstreamStationName & " ...")

        If Me.CurrentSubsystem.OriginatingStation1.PredecessorStations.Count >= 2 Then
            ' only for stations with more than one predecessor station
            step22str1 = ""
            ' Builds the station name with a space before each character, e.g. "AB" becomes " A
            ' B", used only in the log text.
            N = Me.CurrentSubsystem.OriginatingStation1.Name.Length - 1
            For output1 = 0 To N
                step22str1 = step22str1 & " " & Me.CurrentSubsystem.OriginatingStation1.Name.Chars(output1)
            Next

            ' For a merge station, stores under (merge station, upstream station of the first
            ' predecessor subsystem) the union of starving probabilities of the other branches
            ' into this merge station. Relies on the predecessor links made in the constructor.
            Me.StarvingUnions(Me.CurrentSubsystem.OriginatingStation1, Me.CurrentSubsystem.PredecessorSystems(0).OriginatingStation1) = Me.Calc_p_0S(getSubsystemsWithTheSameDownstreamStation(Me.CurrentSubsystem.PredecessorSystems(0)))
            Me.AddLog("", "ZS(" & step22str1 & "->" & Me.CurrentSubsystem.OriginatingStation1.PredecessorStations(0).Name & ")=" & Me.StarvingUnions(Me.CurrentSubsystem.OriginatingStation1, Me.CurrentSubsystem.PredecessorSystems(0).OriginatingStation1).ToString)
        End If

        ' For each successor, the entry (station, successor) gets the union of blocking
        ' probabilities of the branches toward all other successors. This runs once per branching
        ' station per iteration, so later siblings in the same pass reuse values computed when the
        ' first sibling was popped. The flag is reset at the end of Backward.
        If Me.CurrentSubsystem.OriginatingStation1.SuccessorStations.Count >= 2 And Me.SuccessorUnionsDone(Me.CurrentSubsystem.OriginatingStation1) = False Then
            step22str2 = "Calculation"
            stmStati = Me.CurrentSubsystem.OriginatingStation1.Name.Length - 1
            For output1 = 0 To stmStati
                step22str2 = step22str2 & " " & Me.CurrentSubsystem.OriginatingStation1.Name.Chars(output1)
            Next

            'For each stromabwärts station from the set of stromabwärtsstations:
            For Each strom In Me.CurrentSubsystem.OriginatingStation1.SuccessorStations
                ' Get a subset of all subsystems
                Me.BlockingUnions(Me.CurrentSubsystem.OriginatingStation1, strom) = Me.Calc_p_CS(getSubsystemsWithThisUpstreamStationWithout(Me.CurrentSubsystem.OriginatingStation1, strom))
                Me.AddLog("", "Cs(" & step22str2 & "->" & strom.Name & ")=" & Me.BlockingUnions(Me.CurrentSubsystem.OriginatingStation1, strom).ToString)
            Next
            Me.SuccessorUnionsDone(Me.CurrentSubsystem.OriginatingStation1) = True
        End If

        ' The upstream rate is updated before its coefficient of variation, both using the unions
        ' and the sibling branches leaving the same station; the returned values are only logged
        ' here.
        AddLog("", "  Upstream service rate = " & Me.CurrentSubsystem.UpdateUpstreamServiceRate(Me.StarvingUnions, Me.BlockingUnions, Me.getSubsystemsWithTheSameUpstreamStation(Me.CurrentSubsystem)).ToString)
        AddLog("", "  Upstream coefficient of variation = " & Me.CurrentSubsystem.UpdateUpstreamCoefficientOfVariation(Me.StarvingUnions, Me.BlockingUnions, Me.getSubsystemsWithTheSameUpstreamStation(Me.CurrentSubsystem)).ToString)

        ' Scrapping corrections come after the regular upstream updates and before the
        ' probabilities are recomputed.
        If Me.CurrentSubsystem.OriginatingStation1.Scrapping > 0 Then
            AddLog("", "  Station with scrapping")
            AddLog("", "  Upstream service rate = " & Me.CurrentSubsystem.IncludeScrappingInUpstreamServiceRate().ToString)
            AddLog("", "  Upstream coefficient of variation = " & Me.CurrentSubsystem.IncludeScrappingInUpstreamCoefficientOfVariation().ToString)
        End If

        AddLog("", "  Starving probability = " & Me.CurrentSubsystem.UpdateStarvingProbability().ToString)
        AddLog("", "  Blocking probability = " & Me.CurrentSubsystem.UpdateBlockingProbability().ToString)
        AddLog("", "  Time oriented starving probability = " & Me.CurrentSubsystem.UpdateTimeOrientedStarvingProbability().ToString)
        AddLog("", "  Time oriented blocking probability = " & Me.CurrentSubsystem.UpdateTimeOrientedBlockingProbability().ToString)

        ' Pushing onto PendingBackward reverses the order, so Backward starts with the subsystem
        ' handled last here.
        PendingBackward.Push(Me.CurrentSubsystem)

        ' After the last subsystem of the pass, only Backward does any work until the direction
        ' flips back.
        If PendingForward.Count = 0 Then
            Me.CurrentDirection = Directions.Backward
            AddLog("Calculation.Forward", "Changing direction")
        End If
    End Sub

    ''' <summary>
    ''' Handles one subsystem of the backward pass per call, most downstream first. It refreshes the
    ''' unions at its downstream station, updates its downstream side and probabilities, and returns
    ''' it to PendingForward. The call that empties PendingBackward also closes the iteration.
    ''' Returns at once while the direction is Forward.
    ''' </summary>
    Public Sub Backward()
        Dim output1 As Integer
        Dim step2str1 As String
        Dim N As Integer
        Dim step24str1 As String
        Dim stmStati As Integer

        If Direction = Directions.Forward Then Exit Sub

        Me.CurrentSubsystem = PendingBackward.Pop

        AddLog("Calculation", "Begin " & CurrentSubsystem.UpstreamStationName & " -> " & CurrentSubsystem.DownstreamStationName & " ...")

        ' Log label: "Calculation" followed by each character of the downstream station name, each
        ' preceded by a space.
        step2str1 = "Calculation"
        N = Me.CurrentSubsystem.OriginatingStation2.Name.Length - 1
        For output1 = 0 To N
            step2str1 = step2str1 & " " & Me.CurrentSubsystem.OriginatingStation2.Name.Chars(output1)
        Next

        If Me.CurrentSubsystem.OriginatingStation2.PredecessorStations.Count >= 2 Then
            step24str1 = ""
            stmStati = Me.CurrentSubsystem.OriginatingStation2.Name.Length - 1
            For output1 = 0 To stmStati
                step24str1 = step24str1 & " " & Me.CurrentSubsystem.OriginatingStation2.Name.Chars(output1)
            Next

            ' Here the starving union is keyed by (merge station, this subsystem's upstream
            ' station), one entry per merging branch, holding the union over the other branches
            ' into the merge station.
            Me.StarvingUnions(Me.CurrentSubsystem.OriginatingStation2, Me.CurrentSubsystem.OriginatingStation1) = Calc_p_0S(getSubsystemsWithTheSameDownstreamStation(Me.CurrentSubsystem))
            AddLog("", "ZS(" & step24str1 & "->" & Me.CurrentSubsystem.OriginatingStation1.Name & ")=" & Me.StarvingUnions(Me.CurrentSubsystem.OriginatingStation2, Me.CurrentSubsystem.OriginatingStation1).ToString)
        End If

        If Me.CurrentSubsystem.OriginatingStation2.SuccessorStations.Count >= 2 Then
            ' For a branching downstream station, the entry keyed by the first successor
            ' subsystem's downstream station gets the union of blocking probabilities of the other
            ' branches leaving that station.
            Me.BlockingUnions(Me.CurrentSubsystem.OriginatingStation2, Me.CurrentSubsystem.SuccessorSystems(0).OriginatingStation2) = Calc_p_CS(getSubsystemsWithTheSameUpstreamStation(Me.CurrentSubsystem.SuccessorSystems(0)))
            AddLog("", "Cs(" & step2str1 & "->" & Me.CurrentSubsystem.SuccessorSystems(0).OriginatingStation2.Name & ")=" & Me.BlockingUnions(Me.CurrentSubsystem.OriginatingStation2, Me.CurrentSubsystem.SuccessorSystems(0).OriginatingStation2).ToString)
        End If

        ' Mirrors the forward update on the downstream side, using the parallel branches that
        ' merge into the same station.
        AddLog("", "  Downstream service rate = " & Me.CurrentSubsystem.UpdateDownstreamServiceRate(Me.StarvingUnions, Me.BlockingUnions, getSubsystemsWithTheSameDownstreamStation(Me.CurrentSubsystem)).ToString)
        AddLog("", "  Downstream coefficient of variation = " & Me.CurrentSubsystem.UpdateDownstreamCoefficientOfVariation(Me.StarvingUnions, Me.BlockingUnions, getSubsystemsWithTheSameDownstreamStation(Me.CurrentSubsystem)).ToString)
        AddLog("", "  Starving probability = " & Me.CurrentSubsystem.UpdateStarvingProbability().ToString)
        AddLog("", "  Blocking probability = " & Me.CurrentSubsystem.UpdateBlockingProbability().ToString)
        AddLog("", "  Time oriented starving probability = " & Me.CurrentSubsystem.UpdateTimeOrientedStarvingProbability().ToString)
        AddLog("", "  Time oriented blocking probability = " & Me.CurrentSubsystem.UpdateTimeOrientedBlockingProbability().ToString)

        ' Pushing back onto PendingForward restores build order for the next forward pass.
        PendingForward.Push(Me.CurrentSubsystem)

        ' Only the call that empties PendingBackward goes on to the end-of-iteration step.
        If PendingBackward.Count <> 0 Then Exit Sub

        AddLog("Calculation", "Backward decomposition of iteration " & Me.IterationCount.ToString & " finished")
        ' Reset so the loop below takes its maximum over this iteration's differences only.
        Me.MaxDifference = 0

        'Calculate the throughput of the stations without successor station
        For Each strom As Station In EndStations

            Dim endSubsystem As Subsystem = Nothing

            ' Uses the first subsystem found ending at the end station; if none ends there,
            ' endSubsystem stays Nothing and the next use throws NullReferenceException.
            For Each s As Subsystem In PendingForward
                If s.OriginatingStation2 Is strom Then
                    endSubsystem = s
                    Exit For
                End If
            Next

            Me.PreviousServiceRates(strom) = Me.StationServiceRates(strom)
            AddLog("", "Forward(" & strom.Name & ") = " & Me.PreviousServiceRates(strom).ToString)

            ' Throughput is the downstream rate scaled by the share of time not starving; e.g.
            ' rate 2.0 with starving probability 0.25 gives 1.5.
            Me.StationServiceRates(strom) = endSubsystem.DownstreamServiceRate * (1 - endSubsystem.StarvingProbability)

            If strom.PredecessorStations.Count = 1 Then

                ' Has the form c^2 = X^2 * E[T^2] - 1, where the bracket holds the station's own
                ' service term plus the starving-weighted upstream term. Example: X = 1, modified
                ' rate 2 with coefficient 0, starving 0.5, upstream rate 1 with coefficient 1:
                ' 0.25 + 0.5*(2 + 1) = 1.75, minus 1 is 0.75, root about 0.866. Since ^ yields
                ' Double, this is computed in Double and converted to Decimal.
                Me.StationCoefficients(strom) = Math.Sqrt(Me.StationServiceRates(strom) ^ 2 * ((strom.ModifiedCoefficientOfVariation ^ 2 + 1) / strom.ModifiedServiceRate ^ 2 + endSubsystem.TimeOrientedStarvingProbability * ((endSubsystem.UpstreamCoefficientOfVariation ^ 2 + 1) / endSubsystem.UpstreamServiceRate ^ 2 + 2 / (strom.ModifiedServiceRate * endSubsystem.UpstreamServiceRate))) - 1)

            ElseIf strom.PredecessorStations.Count > 1 Then
                ' For a merge end station, the largest of each term over the other merging
                ' branches is added on top. All three maxima start at 0, so they never go
                ' negative.
                Dim maxVariationTerm As Decimal = 0
                Dim maxRateTerm As Decimal = 0
                Dim maxInverseRate As Decimal = 0

                For Each parallelSubsystem As Subsystem In Me.getSubsystemsWithTheSameDownstreamStation(endSubsystem)

                    If (parallelSubsystem.UpstreamCoefficientOfVariation ^ 2 + 1) / parallelSubsystem.UpstreamServiceRate ^ 2 > maxVariationTerm Then
                        maxVariationTerm = (parallelSubsystem.UpstreamCoefficientOfVariation ^ 2 + 1) / parallelSubsystem.UpstreamServiceRate ^ 2
                    End If

                    If 2 / (parallelSubsystem.OriginatingStation2.ModifiedServiceRate * parallelSubsystem.UpstreamServiceRate) > maxRateTerm Then
                        maxRateTerm = 2 / (parallelSubsystem.OriginatingStation2.ModifiedServiceRate * parallelSubsystem.UpstreamServiceRate)
                    End If

                    If 1 / parallelSubsystem.UpstreamServiceRate > maxInverseRate Then
                        maxInverseRate = 1 / parallelSubsystem.UpstreamServiceRate
                    End If

                Next

                ' Union over the other branches into this station, the same set the loop above
                ' scanned.
                Dim unionStarving As Decimal = Calc_p_0S(getSubsystemsWithTheSameDownstreamStation(endSubsystem))
                ' Extends the single-predecessor formula by unionStarving times the largest
                ' variation and rate terms, plus the cross term 2 * starving * unionStarving /
                ' upstream rate * largest inverse rate.
                Me.StationCoefficients(strom) = Math.Sqrt(Me.StationServiceRates(strom) ^ 2 * ((strom.ModifiedCoefficientOfVariation ^ 2 + 1) / strom.ModifiedServiceRate ^ 2 + endSubsystem.TimeOrientedStarvingProbability * ((endSubsystem.UpstreamCoefficientOfVariation ^ 2 + 1) / endSubsystem.UpstreamServiceRate ^ 2 + 2 / (strom.ModifiedServiceRate * endSubsystem.UpstreamServiceRate)) + unionStarving * (maxVariationTerm + maxRateTerm) + 2 * endSubsystem.TimeOrientedStarvingProbability * unionStarving * 1 / endSubsystem.UpstreamServiceRate * maxInverseRate) - 1)

            End If

            ' For a control station, scrapping thins the output: X shrinks by (1 - s) and c^2
            ' becomes (1 - s)c^2 + s; e.g. s = 0.1, X = 1.5, c = 0.5 give X = 1.35 and c =
            ' sqrt(0.325), about 0.570.
            If strom.IsControlStation = True Then

                Me.StationServiceRates(strom) = (1 - strom.Scrapping) * Me.StationServiceRates(strom)
                Me.StationCoefficients(strom) = Math.Sqrt(((1 - strom.Scrapping) * Me.StationCoefficients(strom) ^ 2 + strom.Scrapping))

            End If
            AddLog("", "X(" & strom.Name & ") = " & Me.StationServiceRates(strom).ToString)
            AddLog("", "cX(" & strom.Name & ") = " & Me.StationCoefficients(strom).ToString)

            ' Absolute change against the previous iteration; e.g. 2.0 to 1.5 gives 0.5.
            ' MaxDifference keeps the largest change over all end stations.
            Me.Differences(strom) = Me.StationServiceRates(strom) - Me.PreviousServiceRates(strom)

            If Me.Differences(strom) < 0 Then
                Me.Differences(strom) *= -1
            End If

            AddLog("", "Backward(" & strom.Name & ") = " & Me.Differences(strom).ToString)

            If Me.MaxDifference < Me.Differences(strom) Then Me.MaxDifference = Me.Differences(strom)

        Next

        ' Only logs the outcome; Finished reads MaxDifference itself.
        If Me.MaxDifference > Me.TargetExactness Then
            AddLog("", "Maximum difference is above exactness " & Me.TargetExactness.ToString & ", continuing")
        Else
            AddLog("", "Maximum difference is within exactness " & Me.TargetExactness.ToString & ", finished")
        End If

        ' Every subsystem is back in PendingForward, so clearing the flag for each of their
        ' upstream stations lets the next forward pass recompute all blocking unions.
        Me.CurrentDirection = Directions.Forward
        For Each s As Subsystem In PendingForward
            SuccessorUnionsDone(s.OriginatingStation1) = False
        Next
    End Sub

    ''' <summary>
    ''' Each outer loop finishes the current forward pass and backward pass, then calls
    ''' Application.DoEvents so the UI can process events, which is where a CancelCalculation call
    ''' can arrive. Convergence and cancellation are checked only between iterations. The direction
    ''' test stops the loop after a failed decomposition, which leaves the direction at 0.
    ''' </summary>
    Public Sub AutomaticCalculation()
        Dim begin As Date
        Dim dauer As System.TimeSpan
        begin = Date.Now
        ' Cleared on entry, so a cancel raised before this call has no effect on this run.
        CancelRequested = False
        While Not Finished And Not CancelRequested And (Direction = Directions.Forward Or Direction = Directions.Backward)
            While Direction = Directions.Forward
                Forward()
            End While
            While Direction = Directions.Backward
                Backward()
            End While
            Application.DoEvents()
        End While
        ' Wall-clock time, including the time spent processing UI events.
        dauer = Date.Now - begin
        If CancelRequested Then
            AddLog("Calculation.AutomaticCalculation", "Cancelled after " & dauer.ToString & " (hh:mm:ss)")
        Else
            AddLog("Calculation.new", "Finished after " & Me.IterationCount.ToString & " iterations")
            AddLog("Calculation.new", "Duration: " & dauer.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Only raises the flag; a running AutomaticCalculation notices it at its next check, after the
    ''' iteration in progress.
    ''' </summary>
    Public Sub CancelCalculation()
        CancelRequested = True
    End Sub
#End Region

End Class
End Namespace
