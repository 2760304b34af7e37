' Part of the Gantt user control that paints the chart frame around the resource bars. PaintChart
' draws everything in one pass, in a fixed order, because later layers are drawn on top of earlier
' ones: background, bars, axes, time ticks and labels, the X caption, resource labels and load
' scales, the selection highlight, the Y caption and the fixed-area shading. All sizes, fonts,
' pens and steps come from the shared Defaults properties. Rows are taken from VisibleResources,
' and the fixed area from _resources and _cursor.
Namespace PMT
Partial Public Class POMGantt
    Inherits System.Windows.Forms.UserControl

#Region " ResourceProperties "

#End Region

#Region " PaintChart "

    ''' <summary>
    ''' Paints onto aci.Canvas inside aci.ChartArea, with StartDate as the time shown at the chart's
    ''' left edge. Time maps to pixels as ChartArea.Left plus (time minus StartDate minus a
    ''' step-alignment offset) times GetTickSpacingX.
    ''' </summary>
    Private Sub PaintChart(ByRef aci As CanvasInfo, ByVal StartDate As Double)
        Dim TickDate As Single
        Dim R As Resource
        Dim X As Single
        Dim ResIndex As Integer
        Dim Offset As Single
        Dim Info As CanvasInfo
        Dim Arrow() As PointF
        Dim LabelX As Single
        Dim ResourceInfo As GanttProperties.ResourceProperties
        Dim LabelLeft, LabelWidth As Single
        Dim Label As String
        Dim NumResources As Integer
        Dim LoadStep, Y, StepY, LoadValue As Single
        Dim FirstFixed As Resource
        Dim ShadowRect As Rectangle
        Dim ShadowBrush As System.Drawing.Drawing2D.LinearGradientBrush
        Dim LastResource As Resource
        Dim FixedRect As Rectangle

        Info = aci
        Info.Canvas.FillRectangle(Defaults.ChartStore.ChartAreaBrushStore, Info.ChartArea)
        ' The bars are painted right after the background fill, so the grid lines, highlights and
        ' fixed-area fill drawn below all land on top of them.
        PaintResourceBars(aci, StartDate)

        ' Axes
        Info.Canvas.DrawLine(Pens.Black, Info.ChartArea.Left, Info.ChartArea.Top, Info.ChartArea.Left, Info.ChartArea.Bottom)
        Info.Canvas.DrawLine(Pens.Black, Info.ChartArea.Left, Info.ChartArea.Bottom, Info.ChartArea.Right, Info.ChartArea.Bottom)
        ' A filled triangle at the right end of the X axis. Its tip sits ArrowWidth past
        ' ChartArea.Right, and its base straddles the axis with ArrowHeight/2 above and below.
        Arrow = New PointF() {New PointF(CSng(Info.ChartArea.Right + Defaults.ChartStore.ArrowWidthStore), Info.ChartArea.Bottom), New PointF(Info.ChartArea.Right, CSng(Info.ChartArea.Bottom - Defaults.ChartStore.ArrowHeightStore / 2.0)), New PointF(Info.ChartArea.Right, CSng(Info.ChartArea.Bottom + Defaults.ChartStore.ArrowHeightStore / 2.0))}
        Info.Canvas.FillPolygon(Brushes.Black, Arrow)

        ' Major ticks
        TickDate = CSng(IIf(Single.IsNaN(CSng(StartDate)), 0, StartDate))
        ' Offset is how far StartDate lies past the previous major-step boundary, less the
        ' configured tick offset. Subtracting it in the X formula puts each major tick on a step
        ' boundary. For example, with StartDate 10, step 7 and tick offset 0, Offset is 3.
        Offset = TickDate Mod GetTickStepTime(Defaults.ChartStore.MajorTickStepStore) - CType(GetChartProperties(Defaults), GanttProperties.ChartProperties).TickOffsetStore
        ' The step is added before drawing, so the first tick drawn is one step past TickDate.
        ' Looping stops once the rounded-down step boundary passes the end of the visible period
        ' (StartDate plus GetCurrentPeriod).
        Do While (CLng(TickDate) \ CLng(GetTickStepTime(Defaults.ChartStore.MajorTickStepStore))) * GetTickStepTime(Defaults.ChartStore.MajorTickStepStore) <= StartDate + GetCurrentPeriod()
            TickDate += GetTickStepTime(Defaults.ChartStore.MajorTickStepStore)
            ' Continuing the example, the first pass has TickDate 17 and X = Left + (17 - 10 - 3)
            ' * spacing, which is time 14, the next multiple of 7.
            X = CSng(Info.ChartArea.Left + (TickDate - StartDate - Offset) * GetTickSpacingX(Info))
            ' LabelX is the previous major tick, so each label covers the interval that ends at X.
            ' In the example this is Left - 3 * spacing, which lies left of the chart.
            LabelX = CSng(Info.ChartArea.Left + (TickDate - StartDate - Offset - GetTickStepTime(Defaults.ChartStore.MajorTickStepStore)) * GetTickSpacingX(Info))
            If X < Info.ChartArea.Right Then
                Info.Canvas.DrawLine(GetTickStepGridPen(Defaults.ChartStore.MajorTickStepStore), X, Info.ChartArea.Bottom, X, Info.ChartArea.Top)
                Info.Canvas.DrawLine(Pens.Black, X, Info.ChartArea.Bottom, X, Info.ChartArea.Bottom + Defaults.ChartStore.TickLengthXStore)
            End If
            If LabelX < Info.ChartArea.Right Then
                If Len(GetTickStepDateFormat(GetChartMajorTickStep(Defaults.ChartStore))) > 0 Then
                    ' The label box is clamped to the chart on both sides. A partly visible first
                    ' or last interval still gets its label inside the plot, and in the example
                    ' LabelLeft becomes ChartArea.Left.
                    LabelLeft = Math.Max(Info.ChartArea.Left, LabelX)
                    LabelWidth = Math.Min(X - LabelLeft, Info.ChartArea.Right - LabelLeft)
                    ' The label shows the start of the interval. In the example this is 17 - 3 - 7
                    ' = 7, the boundary at or before StartDate.
                    Label = GetLabel(TickDate - Offset - GetTickStepTime(Defaults.ChartStore.MajorTickStepStore), GanttProperties.TickTypes.Major)
                    ' The major label row sits below the minor label row, pushed down by the tick
                    ' length, the label spacing, the minor label height and the extra vertical
                    ' spacing. GetTickStepLabelShift places the text at a fraction of the interval
                    ' width.
                    Info.Canvas.DrawString(Label, GetTickStepLabelFont(GetChartMajorTickStep(Defaults.ChartStore)), Brushes.Black, LabelLeft + LabelWidth * GetTickStepLabelShift(GetChartMajorTickStep(GetChartProperties(Defaults))), Info.ChartArea.Bottom + Defaults.ChartStore.TickLengthXStore + Defaults.ChartStore.TickLabelSpacingStore + GetMinorTickLabelHeight(aci) + GetChartTickLabelVerticalSpacing(GetChartProperties(Defaults)), GetTickStepLabelFormat(GetChartMajorTickStep(Defaults.ChartStore)))
                End If
            End If
        Loop

        ' Minor ticks
        TickDate = CSng(StartDate)
        ' Minor ticks use the same alignment as major ticks, but they start from StartDate itself
        ' and the loop condition compares raw times. There are no labels for partial intervals
        ' here.
        Offset = CSng(StartDate Mod GetTickStepTime(Defaults.ChartStore.MinorTickStepStore) - CType(GetChartProperties(Defaults), GanttProperties.ChartProperties).TickOffsetStore)
        Do While TickDate <= StartDate + GetCurrentPeriod()
            TickDate += GetTickStepTime(Defaults.ChartStore.MinorTickStepStore)
            X = CSng(Info.ChartArea.Left + (TickDate - StartDate - Offset) * GetTickSpacingX(Info))
            ' The minor label anchor is one time unit before the tick, not one step. The shift in
            ' the DrawString call below is likewise scaled by a single GetTickSpacingX.
            LabelX = CSng(Info.ChartArea.Left + (TickDate - StartDate - Offset - 1) * GetTickSpacingX(Info))
            If X <= Info.ChartArea.Right Then
                Info.Canvas.DrawLine(GetTickStepGridPen(Defaults.ChartStore.MinorTickStepStore), X, Info.ChartArea.Bottom, X, Info.ChartArea.Top)
                Info.Canvas.DrawLine(Pens.Black, X, Info.ChartArea.Bottom, X, Info.ChartArea.Bottom + Defaults.ChartStore.TickLengthXStore)
                If Len(GetTickStepDateFormat(GetChartMinorTickStep(Defaults.ChartStore))) > 0 Then
                    ' Minor labels are drawn only for ticks inside the chart. This differs from
                    ' major labels, which use their own bound and clamping. They sit directly
                    ' under the tick marks, above the major row.
                    Info.Canvas.DrawString(GetLabel(TickDate - Offset, GanttProperties.TickTypes.Minor), GetTickStepLabelFont(GetChartMinorTickStep(Defaults.ChartStore)), Brushes.Black, LabelX + GetTickSpacingX(Info) * GetTickStepLabelShift(GetChartMinorTickStep(GetChartProperties(Defaults))), Info.ChartArea.Bottom + Defaults.ChartStore.TickLengthXStore + Defaults.ChartStore.TickLabelSpacingStore, GetTickStepLabelFormat(GetChartMinorTickStep(Defaults.ChartStore)))
                End If
            End If
        Loop

        ' X caption
        If Len(Defaults.ChartStore.CaptionXStore) > 0 Then
            ' The X caption is centred horizontally and placed below both label rows, with two
            ' label spacings in its vertical offset.
            Info.Canvas.DrawString(Defaults.ChartStore.CaptionXStore, Defaults.ChartStore.CaptionFontXStore, Brushes.Black, Info.ChartArea.Left + Info.ChartArea.Width / 2, Info.ChartArea.Bottom + Defaults.ChartStore.TickLengthXStore + 2 * Defaults.ChartStore.TickLabelSpacingStore + GetMinorTickLabelHeight(Info) + GetChartTickLabelVerticalSpacing(GetChartProperties(Defaults)) + GetMajorTickLabelHeight(Info), Defaults.ChartStore.CaptionFormatXStore)
        End If

        ' Resources
        NumResources = VisibleResources.Count
        ' VisibleResources is indexed from 1 to Count.
        For ResIndex = 1 To NumResources
            R = CType(VisibleResources(ResIndex), Resource)
            If IsResourceVisible(R) Then
                If CType(GetChartProperties(Defaults), GanttProperties.ChartProperties).ResourceLabelsStore Then
                    ' A Y-axis tick marks the top edge of each resource row. One more tick, at the
                    ' chart bottom, closes the last row after the loop.
                    Info.Canvas.DrawLine(Pens.Black, Info.ChartArea.Left - Defaults.ChartStore.TickLengthYStore, GetResourceRectangle(R).Top, Info.ChartArea.Left, GetResourceRectangle(R).Top)
                    If IsResourceVisible(R) Then
                        ' The load step defaults to the chart's major tick capacity. A resource
                        ' with its own style uses that style's major tick step and label settings
                        ' instead; otherwise the default resource properties apply.
                        LoadStep = GetTickStepCapacity(GetChartMajorTickStep(GetChartProperties(Defaults)))
                        If GetResourceStyle(R) IsNot Nothing Then
                            ResourceInfo = CType(GetResourceStyle(R), GanttProperties.ResourceProperties)
                            LoadStep = GetResourceMajorTickStep(ResourceInfo)
                        Else
                            ResourceInfo = Defaults.m_Resource
                        End If
                        ' The caption is vertically centred on the row. It is drawn left of the
                        ' axis, clear of the tick, the label spacing and the space kept for the
                        ' load scale.
                        Info.Canvas.DrawString(GetResourceCaption(R), GetResourceLabelFont(ResourceInfo), ResourceInfo.LabelBrushStore, Info.ChartArea.Left - Defaults.ChartStore.TickLengthYStore - Defaults.ChartStore.TickLabelSpacingStore - GetResourceScaleWidth(Info), GetResourceRectangle(R).Top + GetResourceRectangle(R).Height / 2, GetResourceLabelFormat(ResourceInfo))
                        If GetResourceViewType(R) = Resource.ViewTypes.Loads Then
                            Y = GetResourceInnerRectangle(R).Bottom
                            ' StepY is the pixel height of one LoadStep. For example, an inner
                            ' height of 100 with _maxValue 50 and LoadStep 10 gives StepY 20, so
                            ' half-length ticks fall at every 20 pixels from the bottom up to the
                            ' top.
                            StepY = GetResourceInnerRectangle(R).Height / (R._maxValue / LoadStep)
                            Do While Y >= GetResourceInnerRectangle(R).Top
                                Info.Canvas.DrawLine(Pens.Black, Info.ChartArea.Left - Defaults.ChartStore.TickLengthYStore * 0.5F, Y, Info.ChartArea.Left, Y)
                                Y -= StepY
                            Loop
                            Y = GetResourceInnerRectangle(R).Bottom
                            StepY = GetResourceInnerRectangle(R).Height / (R._maxValue / LoadStep)
                            LoadValue = 0
                            ' This second pass repeats the ticks and adds a value label to each
                            ' one, counting from 0 to _maxValue in LoadStep increments. In the
                            ' example it draws the labels 0, 10, 20, 30, 40 and 50.
                            Do While LoadValue <= R._maxValue
                                Info.Canvas.DrawLine(Pens.Black, Info.ChartArea.Left - Defaults.ChartStore.TickLengthYStore * 0.5F, Y, Info.ChartArea.Left, Y)
                                Info.Canvas.DrawString(GetResourceLabel(R, ResourceInfo.LoadFormatText, LoadValue, R._maxValue), GetResourceLoadLabelFont(ResourceInfo), ResourceInfo.LoadLabelBrushStore, Info.ChartArea.Left - Defaults.ChartStore.TickLengthYStore * 0.5F - Defaults.ChartStore.TickLabelSpacingStore, Y, GetResourceLoadLabelFormat(ResourceInfo))
                                Y -= StepY
                                LoadValue += LoadStep
                            Loop
                        End If
                    End If
                End If
                ' The highlight fill is painted over the whole resource rectangle after the bars
                ' and labels, so it overlays them.
                If IsResourceSelected(R) Then
                    Info.Canvas.FillRectangle(GetResourceHighlightBackgroundBrush(GetChartResourceHighlighting(GetChartProperties(Defaults))), GetResourceRectangle(R))
                End If
            End If
        Next

        If CType(GetChartProperties(Defaults), GanttProperties.ChartProperties).ResourceLabelsStore Then
            Info.Canvas.DrawLine(Pens.Black, Info.ChartArea.Left - Defaults.ChartStore.TickLengthYStore, Info.ChartArea.Bottom, Info.ChartArea.Left, Info.ChartArea.Bottom)
        End If

        ' Y caption
        If Len(Defaults.ChartStore.CaptionYStore) > 0 Then
            ' The origin moves to the vertical centre of the chart, left of the resource labels
            ' and load scale, and is then rotated 270 degrees so the caption reads bottom to top.
            Info.Canvas.TranslateTransform(Info.ChartArea.Left - 2 * Defaults.ChartStore.TickLabelSpacingStore - Defaults.ChartStore.TickLengthYStore - GetLabelWidthY(Info) - GetResourceScaleWidth(Info), Info.ChartArea.Top + Info.ChartArea.Height / 2)
            Info.Canvas.RotateTransform(270)
            Info.Canvas.DrawString(Defaults.ChartStore.CaptionYStore, Defaults.ChartStore.CaptionFontYStore, Brushes.Black, 0, 0, Defaults.ChartStore.CaptionFormatYStore)
            ' ResetTransform restores the identity transform, so the fixed-area drawing below uses
            ' plain chart coordinates again.
            Info.Canvas.ResetTransform()
        End If

        ' Fixed area
        If _cursor.Count2 > 0 Then
            ' _cursor.Count2 is used as a 1-based index into _resources for the first row of the
            ' fixed area. Nothing is shaded when it is 0.
            FirstFixed = CType(_resources(_cursor.Count2), Resource)
            If GetFixedAreaShadowLength(GetChartFixedArea(GetChartProperties(Defaults))) > 1 Then
                ' The shadow band is GetFixedAreaShadowLength pixels tall and ends on the top
                ' pixel row of the first fixed resource, with the same horizontal extent as that
                ' row.
                ShadowRect = New Rectangle(CInt(GetResourceRectangle(FirstFixed).Left), CInt(GetResourceRectangle(FirstFixed).Top - GetFixedAreaShadowLength(GetChartFixedArea(GetChartProperties(Defaults))) + 1), CInt(GetResourceRectangle(FirstFixed).Right - GetResourceRectangle(FirstFixed).Left), CInt(GetFixedAreaShadowLength(GetChartFixedArea(GetChartProperties(Defaults)))))
                ' With vertical mode, the first colour is at the top of the band. The end colour
                ' therefore fades into the start colour nearest the fixed area.
                ShadowBrush = New System.Drawing.Drawing2D.LinearGradientBrush(ShadowRect, GetFixedAreaShadowEndColor(GetChartFixedArea(GetChartProperties(Defaults))), GetFixedAreaShadowStartColor(GetChartFixedArea(GetChartProperties(Defaults))), System.Drawing.Drawing2D.LinearGradientMode.Vertical)
                Info.Canvas.FillRectangle(ShadowBrush, ShadowRect)
                ShadowBrush.Dispose()
            End If
            If GetFixedAreaBackgroundBrush(GetChartFixedArea(GetChartProperties(Defaults))) IsNot Nothing Then
                ' The fixed background runs from the top of the first fixed resource to the bottom
                ' of the last entry in _resources, covering every row from FirstFixed to the end.
                LastResource = CType(_resources(_resources.Count), Resource)
                FixedRect = New Rectangle(CInt(GetResourceRectangle(FirstFixed).Left), CInt(GetResourceRectangle(FirstFixed).Top), CInt(GetResourceRectangle(FirstFixed).Width), CInt(GetResourceRectangle(LastResource).Bottom - GetResourceRectangle(FirstFixed).Top))
                Info.Canvas.FillRectangle(GetFixedAreaBackgroundBrush(GetChartFixedArea(GetChartProperties(Defaults))), FixedRect)
            End If
        End If

        ' Only the local reference is cleared here. The caller's aci is left unchanged.
        Info = Nothing
    End Sub
#End Region

#Region " OnDrawContents "

#End Region


End Class
End Namespace
