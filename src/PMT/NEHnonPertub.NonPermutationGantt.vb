' Draws the current schedule as a Gantt chart on POMGantt1 and keeps that chart in step with edits
' made in GridSystem. ganttnp resets and styles the chart, then sets the tick spacing from the
' completion value of the selected row. It adds a resource for each machine and then one bar for
' each scheduled entry, taking the start from ForwardMatrix and the end from ResultMatrix through
' IndexMatrix. OnGridValidateEdit stores accepted values in _cellValues or RowValues and clears
' List1 and the chart, so the chart never shows a schedule built from older data.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer
Imports C1.Win.FlexChart
Imports C1.Chart.FlexChart.Printing
Imports System.Management
Namespace PMT
Partial Public Class NEHnonPertub
    Inherits System.Windows.Forms.Form


#Region "Gantt"
    Public Sub ganttnp()
        Dim index, machine, opCount As Integer
        Dim scale As Single
        Dim opType As GanttProperties.OperationType
        Dim gantt As POMGantt
        Dim makespan As Single
        Dim startTime, endTime As Single
        Dim op As Operation

        ' The reset comes first so that resources and bars from an earlier call are not added a
        ' second time.
        POMGantt1.Reset()
        POMGantt1.Refresh()
        scale = 1
        gantt = POMGantt1
        gantt.Defaults.Chart.MajorTickStep.LabelShift = 99999
        gantt.Defaults.Chart.MinorTickStep.DateFormat = LookupByIndex(21776)
        gantt.Defaults.Operation.ShadowWidth = 0
        gantt.Defaults.Chart.Units = GanttProperties.DateUnits.Hours
        gantt.Defaults.Chart.MajorTickStep.DateFormat = LookupByIndex(2248)
        gantt.Defaults.Chart.TickLabelSpacing = 7
        gantt.Defaults.Chart.CaptionX = Localization.SharedState.ChartCaptionX
        gantt.Defaults.Chart.ChartAreaBrush = Brushes.AliceBlue
        gantt.Defaults.Chart.CaptionY = Localization.SharedState.ChartCaptionY
        gantt.Defaults.Chart.ArrowWidth = 10
        gantt.Defaults.Chart.TickLengthX = 4
        gantt.Defaults.Chart.OddPeriodBrush = Helpers.FlexGridHelpers.Context
        gantt.Defaults.Chart.EvenPeriodBrush = Brushes.White
        gantt.Defaults.Resource.CapacityPen = Pens.YellowGreen
        gantt.Defaults.Resource.LoadPen = Pens.Red
        gantt.Defaults.Resource.LoadFormat = LookupByIndex(2254)
        ' The three fonts are built only on the first call and kept in fields, so later calls
        ' reuse them.
        If _captionFont Is Nothing Then
            _captionFont = New Font(gantt.Font.Name, 12, gantt.Font.Style, gantt.Font.Unit)
            _axisCaptionFont = New Font(gantt.Font.Name, 10, gantt.Font.Style, gantt.Font.Unit)
            _tickLabelFont = New Font(gantt.Font.Name, 9, gantt.Font.Style, gantt.Font.Unit)
        End If
        gantt.Defaults.Operation.CaptionFont = _captionFont
        gantt.Defaults.Resource.LoadBrush = Brushes.Red
        gantt.Defaults.Resource.InvalidLoadPen = Pens.Red
        gantt.Defaults.Resource.InvalidLoadBrush = Brushes.Red
        gantt.Defaults.Operation.AllowDragging = POMGantt.DragTypes.NotAllowed
        gantt.Defaults.Chart.CaptionFontX = _axisCaptionFont
        gantt.Defaults.Chart.CaptionFontY = _axisCaptionFont
        gantt.Defaults.Chart.MajorTickStep.LabelFont = _tickLabelFont
        gantt.Defaults.Chart.MinorTickStep.LabelFont = _tickLabelFont
        gantt.Defaults.Chart.LabelFontY = _tickLabelFont
        If Geometry.UiDefaults.UseColors Then
            gantt.Defaults.Operation.FillColors(0) = Color.Blue
            gantt.Defaults.Operation.FillColors(1) = Color.Blue
        Else
            gantt.Defaults.Operation.FillColors(0) = Color.White
            gantt.Defaults.Operation.FillColors(1) = Color.White
            gantt.Defaults.Chart.EvenPeriodBrush = Brushes.White
            gantt.Defaults.Chart.OddPeriodBrush = Helpers.FlexGridHelpers.Context
            gantt.Defaults.Chart.ChartAreaBrush = Brushes.White
            gantt.Defaults.Chart.MinorTickStep.GridPen.Width = 0.1F
            gantt.Defaults.Chart.MinorTickStep.GridPen.Color = Nothing
        End If
        gantt.StartDate = 0

        ' The makespan is read from column ColumnCount of the row that _rowIndices gives for
        ' _currentIndex, and it is used only to choose the tick spacing.
        makespan = ResultMatrix(_rowIndices(_currentIndex), ColumnCount)
        ' The bands pick the tick steps. A makespan of 35 falls in the third band, giving major
        ' ticks every 5 and minor ticks every 1, while 150 gives 20 and 4. The first two bands set
        ' the same values, and so do the last two.
        If makespan <= 10 Then
            gantt.Defaults.Chart.MajorTickStep.Time = 1
            gantt.Defaults.Chart.MinorTickStep.Time = 1
        ElseIf makespan <= 20 Then
            gantt.Defaults.Chart.MajorTickStep.Time = 1
            gantt.Defaults.Chart.MinorTickStep.Time = 1
        ElseIf makespan <= 50 Then
            gantt.Defaults.Chart.MajorTickStep.Time = 5
            gantt.Defaults.Chart.MinorTickStep.Time = 1
        ElseIf makespan < 100 Then
            gantt.Defaults.Chart.MajorTickStep.Time = 10
            gantt.Defaults.Chart.MinorTickStep.Time = 1
        ElseIf makespan < 200 Then
            gantt.Defaults.Chart.MajorTickStep.Time = 20
            gantt.Defaults.Chart.MinorTickStep.Time = 4
        Else
            gantt.Defaults.Chart.MajorTickStep.Time = 20
            gantt.Defaults.Chart.MinorTickStep.Time = 4
        End If

        ' Resource keys run from "1" to CStr(ColumnCount), which matches the CStr(machine) key
        ' that each bar passes below.
        For index = 1 To ColumnCount
            gantt.AddResource(CStr(index), LookupByIndex(115708) & index.ToString())
        Next

        ' Only the first operation type's Id is passed to AddOperation. The second type is added
        ' to the chart, but no bar in this method refers to it.
        opType = gantt.AddOperationType()
        With opType
            .FillColors(0) = Color.Lime
            .FillColors(1) = Color.Lime
            .Height = 1
            .ShadowWidth = 0
        End With
        With gantt.AddOperationType()
            .FillColors(0) = Color.Aquamarine
            .FillColors(1) = Color.Aquamarine
            .Height = 1
            .ShadowWidth = 0
        End With

        ' opCount grows only when a bar is added, so bar keys run 1, 2, 3 without gaps even when
        ' entries are skipped.
        opCount = 0
        For machine = 1 To ColumnCount
            For index = 1 To _columnCount
                Try
                    ' IndexMatrix(machine, index) chooses the row read from both matrices. An
                    ' entry whose end does not exceed its start, such as start 4 and end 4, has no
                    ' length and gets no bar.
                    If ResultMatrix(IndexMatrix(machine, index), machine) - ForwardMatrix(IndexMatrix(machine, index), machine) > 0 Then
                        opCount = opCount + 1
                        ' Both times are start and completion times against StartDate 0. For
                        ' example, start 1 and end 4 draw from 1 to 4.
                        startTime = ForwardMatrix(IndexMatrix(machine, index), machine)
                        endTime = ResultMatrix(IndexMatrix(machine, index), machine)
                        ' Because scale is 1, the times are drawn unchanged.
                        op = gantt.AddOperation(CStr(opCount), CStr(machine), CStr(index), IndexMatrix(machine, index).ToString(), startTime * scale, endTime * scale, opType.Id)
                        op.Style = New GanttProperties.OperationProperties()
                        If Geometry.UiDefaults.UseColors Then
                            ' The palette is indexed by the IndexMatrix value, so entries that
                            ' share that value get the same colour on every machine.
                            op.Style.FillColors(0) = Helpers.FlexGridHelpers.Palette(IndexMatrix(machine, index))
                            op.Style.FillColors(1) = Helpers.FlexGridHelpers.Palette(IndexMatrix(machine, index))
                        Else
                            op.Style.FillColors(0) = Color.White
                            op.Style.FillColors(1) = Color.White
                        End If
                        op.Style.ShadowWidth = 0
                        op = Nothing
                    End If
                Catch ex As Exception
                    ' A bar that cannot be built is left out and the chart is still shown.
                End Try
            Next
        Next

        POMGantt1.Visible = True
        gantt = Nothing
        POMGantt1.Refresh()
    End Sub
#End Region

    Private Sub OnGridValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GridSystem.ValidateEdit
        Dim value As Single
        ' Only columns 1 to _columnCount and rows up to ColumnCount + 2 are checked. Edits
        ' anywhere else pass through without validation.
        If e.Col > 0 And e.Col <= _columnCount And e.Row <= ColumnCount + 2 Then
            If IsNumeric(GridSystem.Editor.Text) Then
                value = CSng(GridSystem.Editor.Text)
                ' A negative number falls through to the error message, just as non-numeric text
                ' does.
                If value >= 0 Then
                    ' Rows up to ColumnCount go to _cellValues. The next two rows, ColumnCount + 1
                    ' and ColumnCount + 2, both write to the same RowValues entry, so whichever is
                    ' edited later overwrites it.
                    If e.Row <= ColumnCount Then
                        _cellValues(e.Row, e.Col) = value
                    Else
                        RowValues(e.Col) = value
                    End If
                    ' Clearing the list and the chart after an accepted change stops results from
                    ' the old values from staying on screen.
                    List1.Clear()
                    POMGantt1.Reset()
                    POMGantt1.Refresh()
                    Exit Sub
                End If
            End If
            ' The edit is cancelled and the editor emptied, so the rejected text never reaches the
            ' cell.
            MsgBox(LookupByIndex(61152), MsgBoxStyle.Critical, Me.Text)
            GridSystem.Editor.Text = ""
            e.Cancel = True
        End If
    End Sub

End Class
End Namespace
