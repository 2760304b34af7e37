' Mutable record of a span from StartingPeriod to EndingPeriod, with a Count that callers set
' freely; no member checks the order of the bounds.
Namespace PMT
Class Overlapping

    Private m_StartingPeriod As Double
    Private m_EndingPeriod As Double
    Private m_Count As Integer

    Public Sub New()
        MyBase.New()
        ' The default instance has a count of zero and NaN bounds, which compare false against
        ' every number until real bounds are set.
        Me.m_Count = 0
        Me.m_StartingPeriod = [Double].NaN
        Me.m_EndingPeriod = [Double].NaN
    End Sub

    Public Sub New(thisStart As Double, thisEnd As Double)
        MyBase.New()
        Me.m_Count = 0
        Me.m_StartingPeriod = thisStart
        Me.m_EndingPeriod = thisEnd
    End Sub

    Public Property StartingPeriod As Double
        Get
            Return Me.m_StartingPeriod
        End Get
        Set(value As Double)
            Me.m_StartingPeriod = value
        End Set
    End Property

    Public Property EndingPeriod As Double
        Get
            Return Me.m_EndingPeriod
        End Get
        Set(value As Double)
            Me.m_EndingPeriod = value
        End Set
    End Property

    Public Property Count As Integer
        Get
            Return Me.m_Count
        End Get
        Set(value As Integer)
            Me.m_Count = value
        End Set
    End Property

End Class
End Namespace
