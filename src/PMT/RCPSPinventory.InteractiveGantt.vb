' Builds a Gantt view of a computed schedule in collG and handles the context-menu actions for
' this form's grids. gantt2 first resets the chart and sets its default fonts, colours and tick
' steps. It then adds one resource row per activity and three operation types. Last, it draws one
' bar per activity, styled by ResourceTypes and timed from the 1-based _startTimes, _finishTimes
' and Factors arrays. The print, Excel and copy handlers act on whichever control opened
' ContextMenuStrip1.
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid.Util
Imports C1.Win.FlexChart
Imports C1.Win.FlexChart.Util
Imports C1.Chart
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports C1.Win.FlexChart.Printing
Imports C1.Util.Licensing

Namespace PMT
Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the chart from scratch on each call, so the schedule arrays must be filled for
    ''' indices 1 through _activityCount before it runs.
    ''' </summary>
    Public Sub gantt2()
        collG.Reset()
        collG.Refresh()
        ' Scales start and finish times before they are passed to CreateOperation. At 1 a bar from
        ' 3 to 7 stays at 3 to 7. TimeSpan below uses the unscaled finish times.
        Dim perc As Single = 1
        ' Lets the first drawn activity set TimeSpan whatever value the control held before, so
        ' later activities only ever widen it.
        Dim spanSet As Boolean = False
        With collG
            .Defaults.Chart.MinorTickStep.LabelShift = 999999
            .Defaults.Operation.ShadowWidth = 0
            .Defaults.Chart.Units = GanttProperties.DateUnits.Hours
            .Defaults.Chart.MajorTickStep.DateFormat = GetResourceByIndex(21776)
            .Defaults.Chart.TickLabelSpacing = 7
            .Defaults.Chart.CaptionX = Localization.SharedState.AxisXCaption
            .Defaults.Chart.MajorTickStep.LabelShift = 0
            .Defaults.Chart.ChartAreaBrush = Brushes.White
            .Defaults.Chart.CaptionY = Localization.SharedState.AxisYCaption
            .Defaults.Chart.ArrowWidth = 10
            .Defaults.Chart.TickLengthX = 4
            .Defaults.Chart.OddPeriodBrush = CType(Helpers.FlexGridHelpers.Context, SolidBrush)
            .Defaults.Chart.EvenPeriodBrush = CType(Brushes.White, SolidBrush)
            .Defaults.Resource.CapacityPen = Pens.YellowGreen
            .Defaults.Resource.CapacityBrush = Brushes.YellowGreen
            .Defaults.Resource.LoadPen = Pens.Red
            .Defaults.Resource.LoadFormat = GetResourceByIndex(2254)
            .Defaults.Resource.LoadBrush = Brushes.Yellow
            .Defaults.Resource.InvalidLoadPen = Pens.Red
            .Defaults.Resource.InvalidLoadBrush = Brushes.Red
            .Defaults.Operation.AllowDragging = POMGantt.DragTypes.NotAllowed
            .Defaults.Chart.CaptionFontX = New Font(.Font.Name, 10.0F, .Font.Style, .Font.Unit)
            .Defaults.Chart.CaptionFontY = New Font(.Font.Name, 10.0F, .Font.Style, .Font.Unit)
            .Defaults.Chart.MajorTickStep.LabelFont = New Font(.Font.Name, 9.0F, .Font.Style, .Font.Unit)
            .Defaults.Chart.LabelFontY = New Font(.Font.Name, 9.0F, .Font.Style, .Font.Unit)
            ' Fewer activities get larger bar captions: 4 activities give 12pt, 7 give 11pt, and
            ' 10 or more give 9pt. Each case is tested in order, so Is < 10 only sees counts from
            ' 5 to 9.
            Select Case _activityCount
                Case Is < 5
                    .Defaults.Operation.CaptionFont = New Font(.Font.Name, 12.0F, .Font.Style, .Font.Unit)
                Case Is < 10
                    .Defaults.Operation.CaptionFont = New Font(.Font.Name, 11.0F, .Font.Style, .Font.Unit)
                Case Else
                    .Defaults.Operation.CaptionFont = New Font(.Font.Name, 9.0F, .Font.Style, .Font.Unit)
            End Select
            .StartDate = 0
            ' Tick spacing follows the finish time of the highest-numbered activity. For example,
            ' 35 gives a major step of 5 and a minor step of 1, and 150 gives 20 and 5. A value of
            ' 200 or more matches no case and leaves both steps at their defaults.
            Select Case _finishTimes(_activityCount)
                Case Is <= 5
                    .Defaults.Chart.MajorTickStep.Time = 1
                    .Defaults.Chart.MinorTickStep.Time = 1
                Case Is <= 10
                    .Defaults.Chart.MajorTickStep.Time = 1
                    .Defaults.Chart.MinorTickStep.Time = 1
                Case Is <= 20
                    .Defaults.Chart.MajorTickStep.Time = 1
                    .Defaults.Chart.MinorTickStep.Time = 1
                Case Is <= 50
                    .Defaults.Chart.MajorTickStep.Time = 5
                    .Defaults.Chart.MinorTickStep.Time = 1
                Case Is < 100
                    .Defaults.Chart.MajorTickStep.Time = 10
                    .Defaults.Chart.MinorTickStep.Time = 5
                Case Is < 200
                    .Defaults.Chart.MajorTickStep.Time = 20
                    .Defaults.Chart.MinorTickStep.Time = 5
            End Select
            ' Each resource key is the activity index as a string, which the CreateOperation calls
            ' below reuse to place each bar on its own row.
            For i As Int32 = 1 To _activityCount
                .CreateResource(CStr(i), Geometry.UiDefaults.LabelTexts(i))
            Next
            ' The three operation types differ only in fill colour. Their Ids tie each bar's
            ' colour to ResourceTypes 1, 2 and 3 in the loop below.
            Dim gTask1 As GanttProperties.OperationType = .CreateType()
            With gTask1
                .FillColors(0) = Color.Orange
                .FillColors(1) = Color.Orange
                .ShadowWidth = 0
                .Height = 1
                .ShadowWidth = 0
            End With
            Dim gTask2 As GanttProperties.OperationType = .CreateType()
            With gTask2
                .FillColors(0) = Color.Aqua
                .FillColors(1) = Color.Aqua
                .ShadowWidth = 0
                .Height = 1
                .ShadowWidth = 0
            End With
            Dim gTask3 As GanttProperties.OperationType = .CreateType()
            With gTask3
                .FillColors(0) = Color.DarkSeaGreen
                .FillColors(1) = Color.DarkSeaGreen
                .ShadowWidth = 0
                .Height = 1
                .ShadowWidth = 0
            End With
            ' An activity whose start is not before its finish gets no bar and does not affect
            ' TimeSpan. A ResourceTypes value other than 1, 2 or 3 is skipped the same way.
            For i As Int32 = 1 To _activityCount
                If _startTimes(i) < _finishTimes(i) Then
                    If ResourceTypes(i) = 1 Then
                        ' The caption joins resource strings, the activity label and Amounts(i),
                        ' and the bar runs from the start time to the finish time.
                        .CreateOperation(CStr(i), CStr(i), CStr(i), GetResourceByIndex(181990) & CStr(Geometry.UiDefaults.LabelTexts(i)) & GetResourceByIndex(182004) & Amounts(i).ToString() & GetResourceByIndex(5740), _
                                         _startTimes(i) * perc, _finishTimes(i) * perc, gTask1.Id)
                        ' TimeSpan follows the latest finish among the drawn activities. A finish
                        ' of 12 gives 12.3, leaving a small margin after the bar.
                        If Not spanSet OrElse _finishTimes(i) + 0.3 > collG.TimeSpan Then collG.TimeSpan = _finishTimes(i) + 0.3
                        spanSet = True
                    ElseIf ResourceTypes(i) = 2 Then
                        ' Type 2 captions carry only the label, with no amount.
                        .CreateOperation(CStr(i), CStr(i), CStr(i), GetResourceByIndex(182026) & Geometry.UiDefaults.LabelTexts(i), _
                                         _startTimes(i) * perc, _finishTimes(i) * perc, gTask2.Id)
                        If Not spanSet OrElse _finishTimes(i) + 0.3 > collG.TimeSpan Then collG.TimeSpan = _finishTimes(i) + 0.3
                        spanSet = True
                    ElseIf ResourceTypes(i) = 3 Then
                        ' The bar ends at start plus Factors(i), not at the finish time. For
                        ' example, start 4 with factor 2 draws 4 to 6, while TimeSpan below still
                        ' follows the finish time.
                        .CreateOperation(CStr(i), CStr(i), CStr(i), GetResourceByIndex(182040) & CStr(Geometry.UiDefaults.LabelTexts(i)) & GetResourceByIndex(182004) & Amounts(i).ToString() & GetResourceByIndex(5740), _
                                         _startTimes(i) * perc, (_startTimes(i) + Geometry.UiDefaults.Factors(i)) * perc, gTask3.Id)
                        If Not spanSet OrElse _finishTimes(i) + 0.3 > collG.TimeSpan Then collG.TimeSpan = _finishTimes(i) + 0.3
                        spanSet = True
                    End If
                End If
            Next
            ' The chart is shown only after every resource and operation exists, followed by one
            ' final Refresh.
            collG.Visible = True
        End With
        collG.Refresh()
    End Sub

    Public Sub RessourcenBelastung()
        For i As Int32 = 1 To _activityCount
        Next
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs)
        ' The source control is cast to C1FlexGrid, so a menu opened from any other control type
        ' raises InvalidCastException.
        PrintGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetResourceByIndex(2540))
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs)
        ExportGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetResourceByIndex(2540))
    End Sub

    ''' <summary>
    ''' Row and column counts come from whichever known grid matches the source control's name. If
    ''' no name matches, both stay 0 and are passed to CopyGridReport as 0.
    ''' </summary>
    Private Sub OnCopyClick(sender As Object, e As EventArgs)
        Dim rowCount As Integer
        Dim colCount As Integer
        If ContextMenuStrip1.SourceControl.Name = GetResourceByIndex(32454) Then
            rowCount = List2Grid.Rows.Count
            colCount = List2Grid.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = GetResourceByIndex(1318) Then
            rowCount = SystemGrid.Rows.Count
            colCount = SystemGrid.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = GetResourceByIndex(4756) Then
            rowCount = ResultGrid.Rows.Count
            colCount = ResultGrid.Cols.Count
        End If
        CopyGridReport(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub

End Class
End Namespace
