' Models one scheduled operation: its job, resource, start and processing time as Doubles, and the
' rectangle it was drawn in for hit detection. CalculateNonProductiveSpans walks the resource's
' time spans, stores each non-productive span overlapping the operation and sums their length into
' m_CapacityUsedTime. EndDate adds that sum to start plus processing time. EndDate and the span
' indexer therefore reflect StartDate and ProcessingTime only as they were at the last
' CalculateNonProductiveSpans call. GetProductiveTime does the same extension from any start value
' without storing anything.
Imports System.Drawing

Namespace PMT
Public Class Operation

    Private m_Key As String
    Private m_Job As String
    Friend _resource As String
    Private m_Name As String
    Private m_OpCaption As String
    Private m_ProcessingTime As Double
    Private m_CapacityUsedTime As Double
    Private m_StartDate As Double
    Private m_Rectangle As RectangleF
    Friend _height As Single
    Private m_Visible As Boolean
    Private m_NonProductiveSpans() As TimeSpan
    Private m_UsageCount As Integer
    Private m_CapacityUsage As Double
    Private m_TypeId As Integer

    ''' <summary>
    '''Gets or sets the Job
    ''' </summary>
    Public Property Job As String
        Get
            Return m_Job
        End Get
        Friend Set(value As String)
            ' The Microsoft.VisualBasic Trim function returns an empty string for Nothing, so a
            ' Nothing job name never reaches m_Job.
            m_Job = Trim(value)
        End Set
    End Property
    ''' <summary>
    '''Gets or sets the Resource
    ''' </summary>
    Public Property Resource As String
        Get
            Return _resource
        End Get
        Friend Set(value As String)
            _resource = value
        End Set
    End Property

    Public Property BackgroundStyle As GanttProperties.OperationProperties = Nothing

    ''' <summary>
    '''Gets or sets the ProcessingTime
    ''' </summary>
    Public Property ProcessingTime As Double
        Get
            Return m_ProcessingTime
        End Get
        Set(value As Double)
            m_ProcessingTime = value
        End Set
    End Property

    ''' <summary>
    '''Gets or sets the StartDate
    ''' </summary>
    Public Property StartDate As Double
        Get
            Return m_StartDate
        End Get
        Set(value As Double)
            m_StartDate = value
        End Set
    End Property

    ''' <summary>
    '''Gets the EndDate
    ''' </summary>
    Public ReadOnly Property EndDate As Double
        Get
            ' m_CapacityUsedTime is zero until CalculateNonProductiveSpans runs. Example: start
            ' 10, processing 5 and 2 units of non-productive overlap give 17.
            Return StartDate + ProcessingTime + m_CapacityUsedTime
        End Get
    End Property

    ''' <summary>
    '''Gets or sets the Caption
    ''' </summary>
    Public Property Caption As String
        Get
            ' A caption that is Nothing or empty makes the getter return the job name instead.
            If Len(m_OpCaption) Then
                Return m_OpCaption
            End If
            Return m_Job
        End Get
        Set(value As String)
            m_OpCaption = value
        End Set
    End Property

    ''' <summary>
    '''Gets the Rectangle in which Operation is drawn. Used for Hit detection.
    ''' </summary>
    Public Property Rectangle As RectangleF
        Get
            Return m_Rectangle
        End Get
        Friend Set(value As RectangleF)
            m_Rectangle = value
        End Set
    End Property


    ''' <summary>
    '''Gets or sets the Tag
    ''' </summary>
    Public Property Tag As Object

    Friend Property Visible As Boolean
        Get
            Return m_Visible
        End Get
        Set(value As Boolean)
            m_Visible = value
        End Set
    End Property

    Public Property Key As String
        Get
            Return m_Key
        End Get
        Friend Set(value As String)
            ' This calls the String method, so unlike the Job setter a Nothing value throws a
            ' NullReferenceException.
            m_Key = value.Trim()
        End Set
    End Property

    ''' <summary>
    '''Gets the count of non productive spans
    ''' </summary>
    Public ReadOnly Property NonProductiveSpanCount As Integer
        Get
            ' This counts the filled entries, which may be fewer than the array slots allocated by
            ' CalculateNonProductiveSpans.
            Return m_UsageCount
        End Get
    End Property

    ''' <summary>
    '''Gets a non productive span
    ''' </summary>
    ''' <param name="index">Specifies the requested index</param>
    Default Public ReadOnly Property NonProductiveSpan(index As Integer) As TimeSpan
        Get
            ' The index is not checked against NonProductiveSpanCount. Before any calculation the
            ' array is Nothing, so access throws.
            Return m_NonProductiveSpans(index)
        End Get
    End Property


    Friend Sub CalculateNonProductiveSpans(ByRef r As Resource)
        m_CapacityUsedTime = 0
        ' ReDim takes an upper bound, so this gives TimeSpanCount + 1 slots. That is enough for
        ' one entry per resource span.
        ReDim m_NonProductiveSpans(r.TimeSpanCount)
        m_UsageCount = 0
        Dim iCount As Integer
        For iCount = 0 To r.TimeSpanCount - 1
            Dim sp As TimeSpan = r(iCount)
            ' The cutoff grows as non-productive time accumulates. Example: start 0, processing 10
            ' and a span from 8 to 12 raise the end to 14. A span starting at 13 is still
            ' examined.
            If sp.StartPeriod > StartDate + ProcessingTime + m_CapacityUsedTime Then
                Exit For
            End If
            ' The span's start is clipped to StartDate, but its full end is kept, even when it
            ' runs past the operation's end.
            If sp.EndPeriod > StartDate And Not sp.Productive Then
                Dim start = If(sp.StartPeriod > Me.StartDate, sp.StartPeriod, Me.StartDate)
                Dim [end] = sp.EndPeriod

                m_NonProductiveSpans(m_UsageCount) = New TimeSpan()
                ' The fields are set through the reference just stored, so the array entry
                ' receives the period values.
                Dim resourceTimespan As TimeSpan = m_NonProductiveSpans(m_UsageCount)
                resourceTimespan.StartPeriod = start
                resourceTimespan.EndPeriod = [end]
                Me.m_UsageCount += 1
                m_CapacityUsedTime += [end] - start
            End If
        Next
    End Sub

        Public Sub New()
            Me.m_Name = ""
            Me._resource = ""
            Me.m_Job = ""
            m_Visible = True
            Me.m_UsageCount = 0
            ' Capacity usage defaults to 1.0 and TypeId to -1, which matches the -1 default of
            ' Job.OperationTypeId.
            Me.m_CapacityUsage = 1.0
            Me.m_TypeId = -1
            Me.m_StartDate = 0
            Me.m_ProcessingTime = 0.0
            m_CapacityUsedTime = 0.0
        End Sub

        ''' <summary>
        ''' This returns the end time reached from currentState after processing plus the clipped
        ''' non-productive overlap. Neither ByRef argument is modified, and nothing is stored.
        ''' Example: currentState 20, processing 5 and a non-productive span from 22 to 24 return
        ''' 27.
        ''' </summary>
        Friend Function GetProductiveTime(ByRef currentState As Double, ByRef r As Resource) As Double
            Dim sum As Double = currentState + ProcessingTime
            For index As Integer = 0 To r.TimeSpanCount - 1
                Dim sp As TimeSpan = r(index)
                If sp.StartPeriod > sum Then
                    Exit For
                End If
                If sp.EndPeriod > currentState And Not sp.Productive Then
                    Dim start = If(sp.StartPeriod > currentState, sp.StartPeriod, currentState)
                    Dim [end] = sp.EndPeriod
                    sum += ([end] - start)
                End If
            Next
            Return sum
        End Function

    Public Property TypeId As Integer
        Get
            Return m_TypeId
        End Get
        Set(value As Integer)
            m_TypeId = value
        End Set
    End Property
    Public Property Style As GanttProperties.OperationProperties
    Public Property CapacityUsage As Double
        Get
            Return m_CapacityUsage
        End Get
        Set(value As Double)
            ' Negative values are clamped to 0.0.
            m_CapacityUsage = Math.Max(0.0, value)
        End Set
    End Property

    ''' <summary>
    '''Gets or sets the Segments
    ''' </summary>
    Public Property Segments As List(Of OperationSegment)

End Class
End Namespace
