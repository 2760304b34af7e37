' Paints a single Gantt operation onto the shared canvas and then passes its rounded rectangle to
' InvalidateRegion. It also groups each resource's operation time spans into ranges with stacking
' counts, and supplies shared helpers that cast an Object target to a control, scroll bar,
' collection or operation before reading or setting one member. InvalidateOperation chooses a
' style through a fallback chain, draws either one bar or each segment, then draws a centred
' caption. All of its drawing goes to _canvasInfo.Canvas, so that canvas has to be set before any
' operation is invalidated.
Imports C1.Win.C1FlexGrid
Imports System.IO.Compression
Imports System.Text
Imports C1.Win.C1Sizer
Imports Scheduling

Namespace PMT
Partial Public Class POMGantt
    Inherits System.Windows.Forms.UserControl

#Region "Gantt Declarations"
#End Region


#Region "Collections"

#End Region


#Region "Paint Functions"
    ''' <summary>
    ''' Redraws one operation and marks its area for repaint. A Nothing thisStyle lets the style
    ''' come from the operation, then its type id, then its job's style or type id, and last from
    ''' the chart Defaults.
    ''' </summary>
    Public Overloads Sub InvalidateOperation(thisOperation As Operation,
                      thisStyle As GanttProperties.OperationProperties)
        Dim CurrentStyle As GanttProperties.OperationProperties = Nothing
        Dim PartStyle As GanttProperties.OperationProperties
        Dim CaptionText As String
        Dim InvalidRect As Rectangle
        Dim thisJob As Job
        Dim seg As OperationSegment
        Dim counter As Integer
        Dim CaptionType As GanttProperties.CaptionTypes

        ' Hidden operations are skipped entirely: nothing is drawn and no region is invalidated.
        If Not IsOperationVisible(thisOperation) Then
            Exit Sub
        End If

        ' An explicit thisStyle wins over the operation's own style. Only when neither is set does
        ' the lookup move on to type ids and the job.
        If thisStyle IsNot Nothing Then
            CurrentStyle = thisStyle
        ElseIf GetOperationStyle(thisOperation) IsNot Nothing Then
            CurrentStyle = DirectCast(GetOperationStyle(thisOperation), GanttProperties.OperationProperties)
        Else
            ' A type id of -1 or lower means no type. Otherwise the default indexer maps the id to
            ' a style, which may itself be Nothing and so still fall through to the job.
            If GetOperationTypeId(thisOperation) > -1 Then
                CurrentStyle = Me(GetOperationTypeId(thisOperation))
            Else
                CurrentStyle = Nothing
            End If

            If CurrentStyle Is Nothing Then
                ' The job is looked up in _jobs by the operation's job key string. Collection.Item
                ' throws for a key that is not present rather than returning Nothing.
                thisJob = DirectCast(GetCollectionItem2(_jobs, GetOperationJob(thisOperation)), Job)

                If GetJobOperationStyle(thisJob) IsNot Nothing Then
                    CurrentStyle = DirectCast(GetJobOperationStyle(thisJob), GanttProperties.OperationProperties)
                Else
                    If GetJobOperationTypeId(thisJob) > -1 Then
                        CurrentStyle = Me(GetJobOperationTypeId(thisJob))
                    Else
                        CurrentStyle = Nothing
                    End If

                    ' This is the last fallback, so the chart Defaults decide the style whenever
                    ' neither the operation nor its job supplies one.
                    If CurrentStyle Is Nothing Then
                        CurrentStyle = DirectCast(GetGanttOperationProperties(Defaults), GanttProperties.OperationProperties)
                    End If
                End If
            End If
        End If

        ' An operation without a segment array is drawn as one bar over its whole rectangle.
        If thisOperation.Segments Is Nothing Then
            DrawOperationBar(_canvasInfo.Canvas, GetOperationRectangle(thisOperation), CurrentStyle)
        Else
            ' With segments, an optional background style first paints the full operation
            ' rectangle so that the segments are drawn over it. The style is then written back to
            ' the operation.
            If GetOperationBackgroundStyle(thisOperation) IsNot Nothing Then
                PartStyle = DirectCast(GetOperationBackgroundStyle(thisOperation), GanttProperties.OperationProperties)
                DrawOperationBar(_canvasInfo.Canvas, GetOperationRectangle(thisOperation), PartStyle)
                SetOperationBackgroundStyle(thisOperation, PartStyle)
            End If

            ' Segments are drawn in array order, each over its own rectangle. A segment whose half
            ' gap is NaN is not drawn. A segment with its own style uses that style instead of
            ' CurrentStyle, and the style is stored back on the segment.
            For counter = 0 To GetOperationSegmentCount(thisOperation.Segments) - 1
                If Not IsNotANumber(GetSegmentHalfGap(thisOperation.Segments(counter))) Then
                    If GetSegmentStyle(thisOperation.Segments(counter)) IsNot Nothing Then
                        seg = thisOperation.Segments(counter)
                        PartStyle = DirectCast(GetSegmentStyle(seg), GanttProperties.OperationProperties)
                        DrawOperationBar(_canvasInfo.Canvas, GetSegmentRectangle(thisOperation.Segments(counter)), PartStyle)
                        SetSegmentStyle(seg, PartStyle)
                    Else
                        DrawOperationBar(_canvasInfo.Canvas, GetSegmentRectangle(thisOperation.Segments(counter)), CurrentStyle)
                    End If
                End If
            Next
        End If

        ' The caption kind is a chart-wide setting read from Defaults, so every operation on the
        ' chart uses the same kind.
        CaptionType = GetChartCaptionType(GetChartProperties(Defaults))

        If CaptionType = GanttProperties.CaptionTypes.JobCaption Then
            ' For a job caption, the member named by the resource string is read by late binding
            ' from the job found in _jobs, and the value is converted to a string.
            CaptionText = CStr(ConvertToString3(LateGetMember(GetCollectionItem2(_jobs, GetOperationJob(thisOperation)), Nothing, LookupText(253726), New Object() {}, Nothing, Nothing, Nothing)))
        ElseIf CaptionType = GanttProperties.CaptionTypes.OperationCaption Then
            CaptionText = CStr(GetOperationCaption(thisOperation))
        Else
            ' Any other caption type yields an empty string, which the length test below turns
            ' into no caption at all.
            CaptionText = ""
        End If

        If GetStringLength(CaptionText) > 0 Then
            ' The caption is anchored at the rectangle's centre. For X 100, width 40, Y 20 and
            ' height 16, the point is (120, 28). Font, colour and format come from the default
            ' operation store.
            DrawTextString(_canvasInfo.Canvas, CaptionText, Defaults.OperationStore.CaptionFontStore, Defaults.OperationStore.CaptionColorStore,
                           GetOperationRectangle(thisOperation).Left + GetOperationRectangle(thisOperation).Width / 2.0F,
                           GetOperationRectangle(thisOperation).Top + GetOperationRectangle(thisOperation).Height / 2.0F,
                           Defaults.OperationStore.CaptionFormatStore)
        End If

        ' Each field of the floating-point rectangle goes through RoundValue and CInt on its own,
        ' giving the integer rectangle that is invalidated.
        InvalidRect = New Rectangle(CInt(RoundValue(GetOperationRectangle(thisOperation).X)),
                                    CInt(RoundValue(GetOperationRectangle(thisOperation).Y)),
                                    CInt(RoundValue(GetOperationRectangle(thisOperation).Width)),
                                    CInt(RoundValue(GetOperationRectangle(thisOperation).Height)))
        InvalidateRegion(Me, InvalidRect)

    End Sub

    ''' <summary>
    ''' Runs separately for each resource with a fresh list, taking operations in the order of the
    ''' array GetResourceOperations returns. Each range is built as (start, end) of an operation,
    ''' and GetRangeCount is read as a stacking count.
    ''' </summary>
    Private Sub MergeOverlappingRanges()
        Dim Ranges As List(Of ViewportState)
        Dim ResourceOperations() As Operation
        Dim opIndex As Integer
        Dim thisOperation As Operation
        Dim LastRange, CurrentRange As ViewportState
        Dim rangeIndex As Integer
        Dim StartValue, EndValue As Double

        For Each thisResource As Resource In _resources
            Ranges = New List(Of ViewportState)
            ResourceOperations = DirectCast(GetResourceOperations(thisResource), Operation())

            For opIndex = 0 To ResourceOperations.Length - 1
                thisOperation = ResourceOperations(opIndex)

                ' The first operation of a resource simply opens the first range.
                If GetListCount(Ranges) = 0 Then
                    Ranges.Add(New ViewportState(GetOperationStartDate(thisOperation), GetOperationEndDate(thisOperation)))
                Else
                    ' Only the last range is checked first. If its GetRangeEnd equals the
                    ' operation's start and its count is 1, SetRangeEnd extends it. For
                    ' example, last range (8, 10) and operation (10, 12) becomes one range ending
                    ' at 12. If GetRangeEnd is below the start, as with operation (11, 12), a
                    ' new range is added.
                    LastRange = Ranges(GetListCount(Ranges) - 1)

                    If GetRangeEnd(LastRange) = GetOperationStartDate(thisOperation) AndAlso GetRangeCount(LastRange) = 1 Then
                        SetRangeEnd(LastRange, GetOperationEndDate(thisOperation))
                    ElseIf GetRangeEnd(LastRange) < GetOperationStartDate(thisOperation) Then
                        Ranges.Add(New ViewportState(GetOperationStartDate(thisOperation), GetOperationEndDate(thisOperation)))
                    Else
                        ' The operation neither extends nor follows the last range, so the whole
                        ' list is scanned from the start. StartValue can move forward as parts of
                        ' the span are counted against ranges that share its start.
                        rangeIndex = 0
                        StartValue = GetOperationStartDate(thisOperation)
                        EndValue = GetOperationEndDate(thisOperation)

                        Do While rangeIndex < GetListCount(Ranges)
                            CurrentRange = Ranges(rangeIndex)

                            ' This branch is taken when the range starts at or before StartValue
                            ' and the span is not reversed. Both sides of And are always
                            ' evaluated.
                            If GetRangeStart(CurrentRange) <= StartValue And StartValue <= EndValue Then
                                ' An exact match adds one to the range's count and stops the scan.
                                ' For example, range (8, 10) with count 1 and operation (8, 10)
                                ' leaves the range at count 2.
                                If GetRangeStart(CurrentRange) = StartValue And EndValue = GetRangeEnd(CurrentRange) Then
                                    SetRangeCount(CurrentRange, GetRangeCount(CurrentRange) + 1)
                                    Exit Do
                                ElseIf GetRangeStart(CurrentRange) = StartValue And GetRangeEnd(CurrentRange) < EndValue Then
                                    SetRangeCount(CurrentRange, GetRangeCount(CurrentRange) + 1)
                                    StartValue = GetRangeEnd(CurrentRange)
                                    rangeIndex += 1
                                Else
                                    rangeIndex += 1
                                End If
                            ElseIf rangeIndex < GetListCount(Ranges) - 1 Then
                                If (GetRangeEnd(CurrentRange) = StartValue And EndValue = GetRangeStart(Ranges(rangeIndex + 1))) AndAlso
                                   (GetRangeCount(CurrentRange) = 1 And GetRangeCount(Ranges(rangeIndex + 1)) = 1) Then
                                    SetRangeEnd(CurrentRange, GetRangeEnd(Ranges(rangeIndex + 1)))
                                    RemoveListItemAt(Ranges, rangeIndex + 1)
                                    Exit Do
                                ElseIf GetRangeEnd(CurrentRange) < StartValue And EndValue < GetRangeStart(Ranges(rangeIndex + 1)) Then
                                    Ranges.Insert(rangeIndex + 1, New ViewportState(StartValue, EndValue))
                                    Exit Do
                                ElseIf GetRangeEnd(CurrentRange) = StartValue And EndValue < GetRangeStart(Ranges(rangeIndex + 1)) Then
                                    If GetRangeCount(CurrentRange) = 1 Then
                                        SetRangeEnd(CurrentRange, EndValue)
                                    Else
                                        Ranges.Insert(rangeIndex + 1, New ViewportState(StartValue, EndValue))
                                    End If
                                    Exit Do
                                ElseIf GetRangeEnd(CurrentRange) < StartValue And EndValue = GetRangeStart(Ranges(rangeIndex + 1)) Then
                                    If GetRangeCount(Ranges(rangeIndex + 1)) <> 1 Then
                                        Ranges.Insert(rangeIndex + 1, New ViewportState(StartValue, EndValue))
                                    Else
                                        SetRangeStart(Ranges(rangeIndex + 1), StartValue)
                                    End If
                                    Exit Do
                                Else
                                    rangeIndex += 1
                                End If
                            Else
                                ' On the last range, the index moves past the end of the list and
                                ' the loop finishes.
                                rangeIndex += 1
                            End If
                        Loop
                    End If
                End If
            Next
        Next

    End Sub
#End Region

    ''' <summary>
    ''' Each shared helper below casts its Object arguments with DirectCast. An argument of another
    ''' type throws InvalidCastException, while Nothing passes the cast unchanged.
    ''' </summary>
    Friend Shared Function ReadToolTip(target As Object) As Object

        Return DirectCast(target, POMGantt).ToolTip
    End Function
    Friend Shared Sub WriteToolTip(target As Object, value As Object)

        DirectCast(target, POMGantt).ToolTip = DirectCast(value, System.Windows.Forms.ToolTip)
    End Sub
    Friend Shared Sub SetVerticalScrollBar(target As Object, value As Object)

        DirectCast(target, POMGantt).vsbGantt = DirectCast(value, VScrollBar)
    End Sub
    Friend Shared Sub SetHorizontalScrollBar(target As Object, value As Object)

        DirectCast(target, POMGantt).hsbGantt = DirectCast(value, HScrollBar)
    End Sub
    Friend Shared Sub SuspendControlLayout(target As Object)

        DirectCast(target, Control).SuspendLayout()
    End Sub
    Friend Shared Function GetVerticalScrollBar(target As Object) As Object

        Return DirectCast(target, POMGantt).vsbGantt
    End Function
    Friend Shared Sub SetDock(target As Object, value As DockStyle)

        DirectCast(target, Control).Dock = value
    End Sub
    Friend Shared Sub SetLocation(target As Object, value As Point)

        DirectCast(target, Control).Location = value
    End Sub
    ''' <summary>
    ''' Returns the string at an integer index in the resource table. InvalidateOperation uses one
    ''' of these strings as the member name it reads from a job.
    ''' </summary>
    Friend Shared Function LookupText(index As Integer) As Object

        Return StringResources.IndexLookup.GetString(index)
    End Function
    Friend Shared Sub SetName(target As Object, value As Object)

        DirectCast(target, Control).Name = DirectCast(value, String)
    End Sub
    Friend Shared Sub SetSize(target As Object, value As Size)

        DirectCast(target, Control).Size = value
    End Sub
    Friend Shared Sub SetTabIndex(target As Object, value As Integer)

        DirectCast(target, Control).TabIndex = value
    End Sub
    Friend Shared Sub SetVisible(target As Object, value As Boolean)

        DirectCast(target, Control).Visible = value
    End Sub
    Friend Shared Function GetHorizontalScrollBar(target As Object) As Object

        Return DirectCast(target, POMGantt).hsbGantt
    End Function
    Friend Shared Sub SetAutoScaleDimensions(target As Object, value As SizeF)

        DirectCast(target, ContainerControl).AutoScaleDimensions = value
    End Sub
    Friend Shared Sub SetAutoScaleMode(target As Object, value As AutoScaleMode)

        DirectCast(target, ContainerControl).AutoScaleMode = value
    End Sub
    Friend Shared Function GetWindowColor() As Color

        Return SystemColors.Window
    End Function
    Friend Shared Sub SetBackColor(target As Object, value As Color)

        DirectCast(target, Control).BackColor = value
    End Sub
    Friend Shared Function GetControls(target As Object) As Object

        Return DirectCast(target, Control).Controls
    End Function
    Friend Shared Sub AddControl(target As Object, value As Object)

        DirectCast(target, Control.ControlCollection).Add(DirectCast(value, Control))
    End Sub
    Friend Shared Sub SetMargin(target As Object, value As Padding)

        DirectCast(target, Control).Margin = value
    End Sub
    Friend Shared Sub SetControlName(target As Object, value As Object)

        DirectCast(target, Control).Name = DirectCast(value, String)
    End Sub
    Friend Shared Sub SetControlSize(target As Object, value As Size)

        DirectCast(target, Control).Size = value
    End Sub
    ''' <summary>
    ''' Pairs with SuspendControlLayout. The Boolean goes straight to ResumeLayout, where True also
    ''' runs any pending layout.
    ''' </summary>
    Friend Shared Sub ResumeControlLayout(target As Object, value As Boolean)

        DirectCast(target, Control).ResumeLayout(value)
    End Sub
    ''' <summary>
    ''' Scroll handlers are attached and detached by casting the target to ScrollBar, so these work
    ''' for both the vertical and the horizontal bar.
    ''' </summary>
    Friend Shared Sub RemoveScrollHandler(target As Object, handler As Object)

        RemoveHandler DirectCast(target, ScrollBar).Scroll, DirectCast(handler, ScrollEventHandler)
    End Sub
    Friend Shared Sub AddScrollHandler(target As Object, handler As Object)

        AddHandler DirectCast(target, ScrollBar).Scroll, DirectCast(handler, ScrollEventHandler)
    End Sub
    ''' <summary>
    ''' Delegate.Combine and Delegate.Remove return a new delegate instead of changing their inputs,
    ''' so callers have to keep the result. Combine with one Nothing side returns the other side,
    ''' and Remove returns Nothing once the last invocation is removed.
    ''' </summary>
    Friend Shared Function CombineDelegates(first As Object, second As Object) As Object

        Return [Delegate].Combine(DirectCast(first, [Delegate]), DirectCast(second, [Delegate]))
    End Function
    Friend Shared Function RemoveDelegate(source As Object, value As Object) As Object

        Return [Delegate].Remove(DirectCast(source, [Delegate]), DirectCast(value, [Delegate]))
    End Function
    ''' <summary>
    ''' Trim removes leading and trailing white space. A Nothing value passes the cast and then
    ''' throws when Trim is called.
    ''' </summary>
    Friend Shared Function TrimString(value As Object) As Object

        Return DirectCast(value, String).Trim()
    End Function
    ''' <summary>
    ''' InvalidateOperation uses this to skip segments whose half gap is NaN. Every comparison with
    ''' NaN is False, even NaN = NaN, so Double.IsNaN is the reliable test.
    ''' </summary>
    Friend Shared Function IsNotANumber(value As Double) As Boolean

        Return Double.IsNaN(value)
    End Function
    ''' <summary>
    ''' Both collection helpers use string keys. Contains reports whether a key is present without
    ''' the exception that Item throws for a missing key.
    ''' </summary>
    Friend Shared Function CollectionContainsKey(target As Object, key As Object) As Boolean

        Return DirectCast(target, Collection).Contains(DirectCast(key, String))
    End Function
    Friend Shared Function GetCollectionItem2(target As Object, key As Object) As Object

        Return DirectCast(target, Collection).Item(DirectCast(key, String))
    End Function
    ''' <summary>
    ''' These set an operation's key and job strings. The job string is the key InvalidateOperation
    ''' uses to find the job in _jobs.
    ''' </summary>
    Friend Shared Sub SetOperationKey(target As Object, value As Object)

        DirectCast(target, Operation).Key = DirectCast(value, String)
    End Sub
    Friend Shared Sub SetOperationJob(target As Object, value As Object)

        DirectCast(target, Operation).Job = DirectCast(value, String)
    End Sub
End Class
End Namespace
