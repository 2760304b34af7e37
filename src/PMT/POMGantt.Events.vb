' Declares the chart's public events and the API for building operations. CreateOperation checks
' the dates against the current view and finds or creates the resource. It then registers the
' operation in the chart-wide keyed collection and attaches it to its resource and to the job that
' CreateJob finds or creates. Each new operation widens MinDate and EndPeriod so that together
' they span all operations created here.
Imports PMT
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Namespace PMT
Partial Public Class POMGantt
  Inherits UserControl

#Region "Events"

  Public Event FormatLoadTooltip As FormatLoadTooltipEventHandler
  Public Event FormatLineTooltip As FormatLineTooltipEventHandler


  ''' <summary>
  ''' Event triggered after an operation was moved
  ''' </summary>
  Public Event AfterOperationMove As AfterOperationMoveEventHandler
  Public Event OperationMoveInProgress As OperationMoveInProgressEventHandler


  Public Event OnZoom As OnZoomEventHandler


  Public Event ValidateOperationPosition As ValidateOperationPositionEventHandler

  Public Event NewMousePosition As NewMousePositionEventHandler
#End Region

#Region "Objects"
#End Region

#Region "Exported information"
#End Region

#Region "Public Properties"
  ''' <summary>
  ''' Retrieve the selected resources
  ''' </summary>

  Public ReadOnly Property SelectedReources As Collection
    Get
      Dim SelectedResources As Collection
      Dim n As Integer
      ' Copies each item of _connectorItems, by index 1 through Count, into a new Collection, so
      ' adding to or removing from the result leaves _connectorItems unchanged.
      SelectedResources = New Collection
      For n = 1 To _connectorItems.Count
        SelectedResources.Add(_connectorItems.Item(n))
      Next
      Return SelectedResources
    End Get
  End Property

#End Region

#Region "Public methods"
  ''' <summary>
  ''' Create a new operation
  ''' </summary>
  Public Function CreateOperation(operationKey As String, resourceKey As String, jobKey As String,
                              Optional operationName As String = "",
                              Optional operationStartDate As Double = 0,
                              Optional operationEndDate As Double = 0) As Operation


    ' Forwards to the full overload with typeId -1; the default dates of 0 pass the start check
    ' only when ViewStart is NaN or at most 0.
    Return CreateOperation(operationKey, resourceKey, jobKey, operationName, operationStartDate, operationEndDate, -1)

  End Function

  ''' <summary>
  ''' Create a new operation
  ''' </summary>
  Public Function CreateOperation(operationKey As String, resourceKey As String, jobKey As String,
                              operationName As String,
                              operationStartDate As Double,
                              operationEndDate As Double,
                              typeId As Integer) As Operation

    Dim resource As Resource
    Dim nOperation As Operation

    ' Only the job and resource keys are trimmed; operationKey is stored as given, so keys that
    ' differ only by spaces are distinct operations.
    jobKey = Trim(jobKey)
    resourceKey = Trim(resourceKey)
    If operationStartDate > operationEndDate Then
      Throw New GanttError(GanttError.ErrorTypes.InvalidParameters)
    End If
    ' A NaN ViewStart means there is no view bound, so any start is accepted.
    If Not Double.IsNaN(ViewStart) AndAlso operationStartDate < ViewStart Then
      Throw New GanttError(GanttError.ErrorTypes.InvalidParameters, "operationStartDate < BlankDelimiterEnd")
    End If
    If Not Double.IsNaN(ChartHeight) AndAlso ChartHeight < operationEndDate Then
      Throw New GanttError(GanttError.ErrorTypes.InvalidParameters, "operationEndDate > DelimiterEnd")
    End If
    ' An unknown resource key is created on the fly; UnknownResource is raised only when
    ' CreateResource returns Nothing.
    If _resources.Contains(resourceKey) Then
      resource = _resources.Item(resourceKey)
    Else
      resource = CreateResource(resourceKey)
      If resource Is Nothing Then Throw New GanttError(GanttError.ErrorTypes.UnknownResource)
    End If

    nOperation = New Operation

    With nOperation
      .Key = operationKey
      .Job = jobKey
      ._resource = resourceKey
      .Caption = operationName
      .StartDate = operationStartDate
      ' Stores a duration rather than the end date, so a start of 10 and an end of 25 give a
      ' ProcessingTime of 15.
      .ProcessingTime = operationEndDate - operationStartDate
      .TypeId = typeId
    End With
    ' Adding to _operations first makes a duplicate key throw before the operation reaches the
    ' resource or job, though a resource created above remains.
    Try
      _operations.Add(nOperation, nOperation.Key)
    Catch ex As Exception
      Throw New GanttError(GanttError.ErrorTypes.DuplicateOperation)
    End Try
    resource.AddOperation(nOperation)
    Me.CreateJob(jobKey)._operations.Add(nOperation)

    ' NaN marks an unset bound, so the first operation sets both MinDate and EndPeriod; later
    ' operations only extend them.
    If Double.IsNaN(MinDate) Or MinDate > nOperation.StartDate Then
      MinDate = nOperation.StartDate
    End If
    If Double.IsNaN(EndPeriod) Or EndPeriod < nOperation.EndDate Then
      EndPeriod = nOperation.EndDate
    End If

    Return nOperation
  End Function


  ''' <summary>
  ''' Returns the existing Job for jobKey or registers a new one under that key, so repeated calls
  ''' share one instance.
  ''' </summary>
  Public Function CreateJob(jobKey As String) As Job

    Dim Job As Job

    If _jobs.Contains(jobKey) Then
      Job = _jobs.Item(jobKey)
    Else
      Job = New Job
      Job.Key = jobKey
      Me._jobs.Add(Job, jobKey)
    End If
    Return Job
  End Function


#End Region

End Class

End Namespace
