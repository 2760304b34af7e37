Namespace PMT
Partial Public Class Simulation

    ''' <summary>
    ''' The simulation clock as frmSimulation uses it: setting it runs the simulation up to that
    ''' time (GoToTime).
    ''' </summary>
    Public Property SimulationTime As Decimal
        Get
            Return Time
        End Get
        Set(value As Decimal)
            GoToTime(value)
        End Set
    End Property

    ''' <summary>
    ''' Starts (or continues) the run: the state becomes Running.
    ''' </summary>
    Public Sub Start()
        ContinueSimulation()
    End Sub

End Class
End Namespace
