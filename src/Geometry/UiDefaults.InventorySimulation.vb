Namespace Geometry
''' <summary>Settings the stochastic inventory simulation screens read and keep.</summary>
Partial Module UiDefaults
    Public ModeText As Object = ""
    Public FormCaption As Object = ""
    ''' <summary>Font size and start state of the rolling-horizon screen.</summary>
    Public FontSize As Single = 10
    Public MaximizeOnStart As Boolean
    Public FormTitle As Object = ""
    Public CurrentModuleName As Object = ""
    Public SimulationFormOpen As Boolean
    ''' <summary>Inputs kept from an earlier run; a quantity of zero means none are kept.</summary>
    Public SavedQuantity As Single
    Public SavedEvR As Single
    Public SavedParameter As Single
    Public SavedReorderPoint As Single
    Public SavedReviewValue As Integer
    ''' <summary>Kept lead-time distribution: values and probabilities in slots 1 to 10.</summary>
    Public DistributionValues As Single() = New Single(10) {}
    Public DistributionProbabilities As Single() = New Single(10) {}
    Public SingleValue As Single
    Public ResultBuffer As Single()
    Public DataFileName As Object = ""
    Public PaymentValue As Single
    ''' <summary>Whether the waiting-time grid and its menu entry are shown.</summary>
    Public ShowWaitTimes As Boolean
    ''' <summary>Whether waiting times of backorders are recorded (menu "waiting-time distribution").</summary>
    Public RefreshWaitTimes As Boolean
    ''' <summary>Whether the waiting-time histogram counts backorders instead of summing quantities.</summary>
    Public CountOrders As Boolean
    ''' <summary>Periods waited (index) against backordered quantity or count.</summary>
    Public WaitingHistogram As Single() = New Single(0) {}

    ''' <summary>Inputs of the (s,S) simulation kept from an earlier run; an order level of zero means none.</summary>
    Public BLevelDefault As Single
    Public EvrDefault As Single
    Public SvrDefault As Single
    Public BPointDefault As Single
    Public LowProbabilityDefault As Single

    ''' <summary>Kept by the (t,S) simulation: its inputs, kept lead-time distribution and switches.</summary>
    Public SampleTable As Single() = New Single(0) {}
    Public SimulationResults As Single()
    Public WaitPerUnitEnabled As Boolean
    Public SimulationInitialized As Boolean
    Public SavedCycles As Integer
    Public SavedInitialValue As Single
    Public SavedServiceRate As Single
    Public SavedLevel As Single
    Public Quantities As Single() = New Single(10) {}
    Public Probabilities As Single() = New Single(10) {}
    Public SavedDefaultQuantity As Single
    Public WaitingTimeDistributionActive As Boolean
    Public WaitingTimeSettingsActive As Boolean

    Public ReadOnly Property TrackWaiting As Boolean
        Get
            Return RefreshWaitTimes
        End Get
    End Property
End Module
End Namespace
