' Part of a Gantt chart user control: it keeps the window of visible resource rows in step with
' the vertical scrollbar and exposes chart-wide actions such as font scaling, moving operations,
' lookups and disposal. SetResourceSpan rebuilds VisibleResources from _firstResource plus the
' rows in _cursor, then derives the scrollbar limits from the result; ResourceSpan calls it only
' when the requested count changes. _resources and _operations are walked by position from 1 to
' Count and also looked up by key. MoveOperation updates the resources and the operation before
' recalculating spans and, optionally, re-rendering.
Imports System.ComponentModel


Namespace PMT
Partial Public Class POMGantt
	Inherits System.Windows.Forms.UserControl

#Region " Component Designer generated code "

	'Required by the Control object

#End Region

	Private Sub SetResourceSpan(ByVal newSpan As Integer)
		Dim currentResource As Resource
		Dim resourceIndex As Object
		Dim cursorCount As Object
		Dim largeChange As Integer

		currentResource = Nothing
		VisibleResources.Clear()
		' A zero or negative span is raised to 1, so at least one row is requested.
		newSpan = Math.Max(1, newSpan)
		resourceIndex = _firstResource
		cursorCount = _cursor.Count
		' add the resources following the first visible one
		Do While VisibleResources.Count + cursorCount < newSpan
			If resourceIndex > _resources.Count Then Exit Do
			currentResource = CType(_resources(resourceIndex), Resource)
			If currentResource.Fixed Then Exit Do
			VisibleResources.Add(currentResource, currentResource.Key)
			resourceIndex = resourceIndex + 1
		Loop
		If cursorCount > 0 Then
			' The rows from _cursor.Count2 to _cursor.End are appended after the rows filled
			' forward.
			For resourceIndex = _cursor.Count2 To _cursor.[End]
				currentResource = CType(_resources(resourceIndex), Resource)
				VisibleResources.Add(currentResource, currentResource.Key)
			Next
		End If
		' fill up with the resources before the first visible one
		Do While VisibleResources.Count + cursorCount < newSpan
			If _firstResource = 1 Then Exit Do
			_firstResource -= 1
			currentResource = CType(_resources(_firstResource), Resource)
			VisibleResources.Add(currentResource, currentResource.Key, 1)
		Loop
		With vsbGantt
			' One page is a fifth of the visible rows, rounded up; for example 7 rows give
			' Ceiling(1.4) = 2.
			largeChange = CInt(Math.Ceiling(VisibleResources.Count * 0.2))
			.Minimum = 1
			.Value = 1
			' When only the cursor rows are visible, a Maximum of 1 leaves nothing to scroll.
			If VisibleResources.Count = _cursor.Count Then
				.Maximum = 1
			Else
				' With 50 resources, 10 visible and a large change of 2, Maximum is 42; a
				' scrollbar reaches at most Maximum - LargeChange + 1 = 41, which makes resource
				' 41 the first row and shows the last 10.
				.Maximum = _resources.Count - VisibleResources.Count + largeChange
				.Value = RealFirstResource
			End If
			.SmallChange = 1
			.LargeChange = largeChange
		End With
	End Sub

	Public Property ResourceSpan() As Integer
		Get
			Return RealResourceSpan
		End Get
		Set(ByVal Value As Integer)
			' No rebuild happens when the value equals the number of rows already visible.
			If Value = VisibleResources.Count Then Exit Property
			SetResourceSpan(Value)
		End Set
	End Property

	Public Function POMGanttInfo() As VersionInfo
		Dim ret As VersionInfo
		ret = New VersionInfo()
		Try
			' Reading CodeBase can throw, in which case the text "Unknown" is used.
			ret.CodeBase = Me.GetType().Assembly.CodeBase
		Catch ex As Exception
			ret.CodeBase = "Unknown"
		End Try
		Return ret
	End Function

	Public Function FindResource(ByVal resourceKey As String) As Integer
		Dim i As Integer
		For i = 1 To _resources.Count
			' This is a linear scan that returns the first matching 1-based position, or -1 if
			' nothing matches.
			If _resources(i).tIFj3gaomjUN = resourceKey Then
				Return i
			End If
		Next
		Return -1
	End Function

	Public Property ConnectorsVisible() As ConnectorVisibility
		Get
			Return _connectorVisibility
		End Get
		Set(ByVal Value As ConnectorVisibility)
			_connectorVisibility = Value
		End Set
	End Property


	Public Sub AdjustFontSizes(ByVal sizeFactor As Double)
		Dim i As Integer
		Dim currentResource As Resource
		Dim currentOperation As Operation

		' A factor of zero or less is ignored, which keeps font sizes positive.
		If sizeFactor <= 0 Then Exit Sub

		Defaults.Chart.AdjustFontSizes(sizeFactor)
		Defaults.Resource.AdjustFontSizes(sizeFactor)
		Defaults.InvalidOperation.AdjustFontSizes(sizeFactor)
		Defaults.MovingOperation.AdjustFontSizes(sizeFactor)
		Defaults.Operation.AdjustFontSizes(sizeFactor)

		For i = 1 To _resources.Count
			currentResource = CType(_resources(i), Resource)
			If currentResource.Style IsNot Nothing Then
				currentResource.Style.AdjustFontSizes(sizeFactor)
			End If
		Next

		For i = 1 To _operations.Count
			currentOperation = CType(_operations(i), Operation)
			If currentOperation.Style IsNot Nothing Then
				currentOperation.Style.AdjustFontSizes(sizeFactor)
			End If
		Next

		For i = 0 To _hoverColumn - 1
			_operationTypes(i).AdjustFontSizes(sizeFactor)
		Next
	End Sub

	Public Sub MoveOperation(ByVal operationKey As String, ByVal newRessource As String, ByVal redrawChart As Boolean)
		' NaN tells the other overload to keep the current start date.
		MoveOperation(operationKey, Double.NaN, newRessource, redrawChart)
	End Sub

	Public Sub MoveOperation(ByVal operationKey As String, ByVal newStartPeriod As Double, ByVal newRessource As String, ByVal redrawChart As Boolean)
		Dim selectedOperation As Operation
		Dim operationResource As Resource

		selectedOperation = CType(_operations(operationKey), Operation)
		newRessource = Trim(newRessource)

		' The operation changes resource only if the trimmed name is non-empty and differs from
		' the current one. It is removed from the old resource before it is added to the new one.
		If newRessource <> selectedOperation.Resource And Len(newRessource) > 0 Then
			operationResource = CType(_resources(selectedOperation.Resource), Resource)
			operationResource.RemoveOperation(operationKey)
			' add operation to different resource
			CType(_resources(newRessource), Resource).AddOperation(selectedOperation)
			selectedOperation.Resource = newRessource
		Else
			operationResource = CType(_resources(selectedOperation.Resource), Resource)
		End If

		If Not Double.IsNaN(newStartPeriod) Then selectedOperation.StartDate = newStartPeriod
		selectedOperation.CalculateNonProductiveSpans(operationResource)

		If redrawChart Then
			RenderEntireCanvas()
		End If
	End Sub

	Public ReadOnly Property OperationsArray() As Operation()
		Get
			' Operations at positions 1 to Count are copied into array indices 0 to Count - 1.
			Dim result(_operations.Count) As Operation
			Dim i As Integer
			For i = 0 To _operations.Count - 1
				result(i) = CType(_operations(i + 1), Operation)
			Next
			Return result
		End Get
	End Property

	Public ReadOnly Property ResourceCount() As Integer
		Get
			Return _resources.Count
		End Get
	End Property

	Public ReadOnly Property FirstPeriod() As Double
		Get
			Return MinDate
		End Get
	End Property

	Public ReadOnly Property LastPeriod() As Double
		Get
			Return EndPeriod
		End Get
	End Property

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		' Reset runs before the license and components are released, whether or not disposing is
		' True.
		Reset()
		If disposing AndAlso CachedLicense IsNot Nothing Then
			CachedLicense.Dispose()
			CachedLicense = Nothing
		End If
		If disposing AndAlso Not (_components Is Nothing) Then
			_components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Public Overloads Sub InvalidateOperation(ByVal thisOperation As Operation)
		' Nothing is passed as the properties argument.
		InvalidateOperation(thisOperation, CType(Nothing, GanttProperties.OperationProperties))
	End Sub

End Class
End Namespace
