' Draws a Gantt chart on PomGantt1 for the first _currentIndex entries of _rowIndices, with one
' resource for each of the ColumnCount columns. Each bar runs from the value in ForwardMatrix to
' the value in ResultMatrix for that row and column. The last drawn row's value in the last column
' sets the tick spacing. ColumnCount, _currentIndex, _rowIndices and both matrices must be filled
' before gantt is called. Each call resets the control and adds everything again.
Imports Lassalle.Flow

Namespace PMT
Partial Public Class NEHnonPertub
    Inherits System.Windows.Forms.Form
#Region "gantta nga pertubation"
    ''' <summary>
    ''' Both the number of resources drawn and the last matrix column read, so matrix columns are
    ''' used from 1 up to ColumnCount.
    ''' </summary>
    Dim ColumnCount As Integer
    ''' <summary>
    ''' Position in _rowIndices up to which rows are drawn; positions 1 through _currentIndex are
    ''' used, so it must be at least 1 for any bar to appear.
    ''' </summary>
    Dim _currentIndex As Integer
    ''' <summary>
    ''' The three fonts are built on the first call only and reused on later calls.
    ''' </summary>
    Dim _captionFont As System.Drawing.Font
    Dim _axisCaptionFont As System.Drawing.Font
    Dim _tickLabelFont As System.Drawing.Font

#Region "gant"

    Sub gantt()
        Dim k As Integer
        Dim j As Integer
        Dim opn As Integer
        Dim sfac As Single
        Dim print As GanttProperties.OperationType
        Dim toolbox As POMGantt
        Dim tmax As Single
        Dim ltm1 As Single
        Dim ltm2 As Single
        Dim JB As Operation

        PomGantt1.Reset()
        PomGantt1.Refresh()
        ' Scale factor applied to every start and end time; at 1 the matrix times are drawn
        ' unchanged.
        sfac = 1

        ' Ipapilit yung chart and bars
        toolbox = CType(PomGantt1, POMGantt)
        toolbox.Defaults.Chart.MajorTickStep.LabelShift = 99999
        toolbox.Defaults.Chart.MinorTickStep.DateFormat = ""
        toolbox.Defaults.Operation.ShadowWidth = 0

        ''SET YUNG ORAS /THIS INDICATES HOURS
        toolbox.Defaults.Chart.Units = GanttProperties.DateUnits.Hours
        toolbox.Defaults.Chart.MajorTickStep.DateFormat = ""
        toolbox.Defaults.Chart.TickLabelSpacing = 7
        toolbox.Defaults.Chart.CaptionX = Localization.SharedState.XCaption
        toolbox.Defaults.Chart.ChartAreaBrush = Brushes.AliceBlue
        toolbox.Defaults.Chart.CaptionY = Localization.SharedState.YCaption
        toolbox.Defaults.Chart.ArrowWidth = 10
        toolbox.Defaults.Chart.TickLengthX = 4
        toolbox.Defaults.Chart.OddPeriodBrush = Helpers.FlexGridHelpers.Context
        toolbox.Defaults.Chart.EvenPeriodBrush = Brushes.White
        toolbox.Defaults.Resource.CapacityPen = Pens.YellowGreen
        toolbox.Defaults.Resource.LoadPen = Pens.Red
        toolbox.Defaults.Resource.LoadFormat = ""
        ' All three fonts are created together, so checking only the caption font is enough to
        ' know whether the others exist.
        If _captionFont Is Nothing Then
            _captionFont = New System.Drawing.Font(toolbox.Font.Name, 12, toolbox.Font.Style, toolbox.Font.Unit)
            _axisCaptionFont = New System.Drawing.Font(toolbox.Font.Name, 10, toolbox.Font.Style, toolbox.Font.Unit)
            _tickLabelFont = New System.Drawing.Font(toolbox.Font.Name, 9, toolbox.Font.Style, toolbox.Font.Unit)
        End If
        toolbox.Defaults.Operation.CaptionFont = _captionFont
        toolbox.Defaults.Resource.LoadBrush = Brushes.Red
        toolbox.Defaults.Resource.InvalidLoadPen = Pens.Red
        toolbox.Defaults.Resource.InvalidLoadBrush = Brushes.Red
        toolbox.Defaults.Operation.AllowDragging = POMGantt.DragTypes.NotAllowed
        toolbox.Defaults.Chart.CaptionFontX = _axisCaptionFont
        toolbox.Defaults.Chart.CaptionFontY = _axisCaptionFont
        toolbox.Defaults.Chart.MajorTickStep.LabelFont = _tickLabelFont
        toolbox.Defaults.Chart.MinorTickStep.LabelFont = _tickLabelFont
        toolbox.Defaults.Chart.LabelFontY = _tickLabelFont

        ' With colors off, bars, the even periods and the chart area are all white.
        If Geometry.UiDefaults.UseColors Then
            toolbox.Defaults.Operation.FillColors(0) = Color.Blue
            toolbox.Defaults.Operation.FillColors(1) = Color.Blue
        Else
            toolbox.Defaults.Operation.FillColors(0) = Color.White
            toolbox.Defaults.Operation.FillColors(1) = Color.White
            toolbox.Defaults.Chart.EvenPeriodBrush = Brushes.White
            toolbox.Defaults.Chart.OddPeriodBrush = Helpers.FlexGridHelpers.Context
            toolbox.Defaults.Chart.ChartAreaBrush = Brushes.White
            toolbox.Defaults.Chart.MinorTickStep.GridPen.Width = 0.1
            toolbox.Defaults.Chart.MinorTickStep.GridPen.Color = Nothing
        End If

        ' Bars are placed from time 0, matching the matrix times.
        toolbox.StartDate = 0

        ' The completion time of the last drawn row in the last column picks the tick steps. For
        ' example, 35 gives major 5 and minor 1, and 150 gives major 20 and minor 4. Exactly 50
        ' stays in the 5/1 band, and exactly 100 falls into the 20/4 band.
        tmax = ResultMatrix(_rowIndices(_currentIndex), ColumnCount)
        If tmax <= 10 Then
            toolbox.Defaults.Chart.MajorTickStep.Time = 1
            toolbox.Defaults.Chart.MinorTickStep.Time = 1
        ElseIf tmax <= 20 Then
            toolbox.Defaults.Chart.MajorTickStep.Time = 1
            toolbox.Defaults.Chart.MinorTickStep.Time = 1
        ElseIf tmax <= 50 Then
            toolbox.Defaults.Chart.MajorTickStep.Time = 5
            toolbox.Defaults.Chart.MinorTickStep.Time = 1
        ElseIf tmax < 100 Then
            toolbox.Defaults.Chart.MajorTickStep.Time = 10
            toolbox.Defaults.Chart.MinorTickStep.Time = 1
        ElseIf tmax < 200 Then
            toolbox.Defaults.Chart.MajorTickStep.Time = 20
            toolbox.Defaults.Chart.MinorTickStep.Time = 4
        Else
            toolbox.Defaults.Chart.MajorTickStep.Time = 20
            toolbox.Defaults.Chart.MinorTickStep.Time = 4
        End If

        ' One resource per column, with the column number as both its id and its caption, so bars
        ' can refer to a column by CStr(j).
        For k = 1 To ColumnCount
            toolbox.AddResource(CStr(k), "" & k.ToString())
        Next

        ' Every bar below uses this type's Id.
        print = toolbox.AddOperationType()
        With print
            .FillColors(0) = Color.Lime
            .FillColors(1) = Color.Lime
            .Height = 1
            .ShadowWidth = 0
        End With

        With toolbox.AddOperationType()
            .FillColors(0) = Color.Aquamarine
            .FillColors(1) = Color.Aquamarine
            .Height = 1
            .ShadowWidth = 0
        End With

        ' Running counter, so each added bar gets a distinct id 1, 2, 3 and so on, across all
        ' columns.
        opn = 0

        ' Ipapasok yung mga time
        For j = 1 To ColumnCount
            For k = 1 To _currentIndex
                Try
                    ' Only positive durations become bars. For example, start 4 and finish 7 draw
                    ' a bar of length 3, while start 4 and finish 4 draw nothing and use no id.
                    If ResultMatrix(_rowIndices(k), j) - ForwardMatrix(_rowIndices(k), j) > 0 Then
                        opn = opn + 1
                        ' Matrix times are start and completion times on an axis that starts at 0;
                        ' e.g. start 1 and finish 4 give a bar from 1 to 4.
                        ltm1 = ForwardMatrix(_rowIndices(k), j)
                        ltm2 = ResultMatrix(_rowIndices(k), j)
                        ' The resource is CStr(j), matching the resources added above. The bar
                        ' spans ltm1 to ltm2 scaled by sfac.
                        JB = toolbox.AddOperation(CStr(opn), CStr(j), CStr(k), _rowIndices(k).ToString(), ltm1 * sfac, ltm2 * sfac, print.Id)
                        ' Each bar gets its own style object, so the colors set next apply to that
                        ' bar alone.
                        JB.Style = New GanttProperties.OperationProperties
                        If Geometry.UiDefaults.UseColors Then
                            ' The color is picked by the row index rather than by k, so one row
                            ' keeps the same color in every column.
                            JB.Style.FillColors(0) = Helpers.FlexGridHelpers.Palette(_rowIndices(k))
                            JB.Style.FillColors(1) = Helpers.FlexGridHelpers.Palette(_rowIndices(k))
                        Else
                            JB.Style.FillColors(0) = Color.White
                            JB.Style.FillColors(1) = Color.White
                        End If
                        JB.Style.ShadowWidth = 0
                        JB = Nothing
                    End If
                Catch ex As Exception
                    ' A bar that cannot be built is left out and the chart is still shown.
                End Try
            Next
        Next

        ' The control is shown and repainted once all bars are added.
        PomGantt1.Visible = True
        toolbox = Nothing
        PomGantt1.Refresh()

    End Sub

#End Region
#End Region

End Class
End Namespace
