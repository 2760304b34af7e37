' Measures the Gantt chart's axis labels, captions and resource labels on a Graphics surface, then
' works out the rectangle the bars are drawn in and the summed resource heights. The constructor
' calls LayoutChart and then ComputeResourceHeights. That order is required: LayoutChart gets
' label sizes from MeasureLabels before subtracting them, and ComputeResourceHeights divides
' ChartArea.Width, which LayoutChart sets. Results are read through the read-only properties and
' the public fields.
Namespace PMT

	Public Class CanvasInfo

        ''' <summary>
        ''' Every field here except _tickSpacingX and _totalResourceHeight is filled by
        ''' MeasureLabels; those two are set by ComputeResourceHeights.
        ''' </summary>
        Private _tickSpacingX, _totalResourceHeight, _minorTickLabelHeight, _majorTickLabelHeight, _captionHeightX, _
                 _labelWidthY, _captionWidthY, _resourceScaleWidth As Single
        Private _totalRowHeight As Double

        ''' <summary>
        ''' UL and LR are the outer corners inside the chart spacing margin; LR already excludes any
        ''' visible scroll bar.
        ''' </summary>
        Public UL, LR As PointF
        Public Canvas As Graphics
		Public ChartArea As RectangleF

        Public Sub New(ByRef g As Graphics, ByRef parent As POMGantt)
            Canvas = g
            LayoutChart(parent)
            ComputeResourceHeights(parent)
        End Sub

		''' <summary>
        ''' Given the canvas and parent sets the UL and LR coordinates of the chartArea.
		''' </summary>
		''' <remarks>
		''' </remarks>
        Friend Sub LayoutChart(ByRef parent As POMGantt)
            Dim leftMargin As Single
            Dim chartLeft, chartTop, chartWidth, chartHeight, maxHeight As Single

            leftMargin = 0
            ' This is reset because MeasureLabels only raises its ByRef scale width through
            ' Math.Max, so a repeated layout would otherwise keep an earlier maximum.
            _resourceScaleWidth = 0
            MeasureLabels(Canvas, parent, _resourceScaleWidth)

            UL.X = parent.Defaults.Chart.Spacing
            UL.Y = parent.Defaults.Chart.Spacing
            ' For example, a clip width of 800 with a visible 17-wide vertical scroll bar and
            ' Spacing 5 gives LR.X = 800 - 17 - 10 = 773.
            LR.X = Canvas.VisibleClipBounds.Width - IIf(parent.vsbGantt.Visible, parent.vsbGantt.Width, 0) - 2 * parent.Defaults.Chart.Spacing
            LR.Y = Canvas.VisibleClipBounds.Height - IIf(parent.hsbGantt.Visible, parent.hsbGantt.ClientRectangle.Height, 0) - 2 * parent.Defaults.Chart.Spacing

            ' The left margin is the tick length plus label spacing when resource labels are on,
            ' then the widest label, then the Y caption and its spacing when a caption exists,
            ' then the load scale. For example, tick 5, spacing 3, label 60, no caption and no
            ' scale give 68.
            leftMargin = IIf(parent.Defaults.Chart.ResourceLabelsStore, parent.Defaults.ChartStore.TickLengthYStore + parent.Defaults.ChartStore.TickLabelSpacingStore, 0) _
                         + _labelWidthY _
                         + IIf(parent.Defaults.ChartStore.CaptionYStore.Length = 0, 0, parent.Defaults.ChartStore.TickLabelSpacingStore + _captionWidthY) _
                         + _resourceScaleWidth

            chartLeft = UL.X + leftMargin
            chartTop = UL.Y
            ' LR.X already removed two Spacings, so one is added back here after the arrow width
            ' is taken off.
            chartWidth = LR.X - UL.X - leftMargin - parent.Defaults.ChartStore.ArrowWidthStore + parent.Defaults.Chart.Spacing
            ' Room is left below the plot for the X ticks, the minor and major label rows, the
            ' optional X caption and twice the black pen width.
            chartHeight = LR.Y - UL.Y - parent.Defaults.ChartStore.TickLengthYStore - parent.Defaults.ChartStore.TickLabelSpacingStore _
                          - _minorTickLabelHeight - parent.Defaults.Chart.TickLabelVerticalSpacing - _majorTickLabelHeight _
                          - IIf(parent.Defaults.ChartStore.CaptionXStore.Length = 0, 0, parent.Defaults.ChartStore.TickLabelSpacingStore + _captionHeightX) _
                          - 2 * Pens.Black.Width + parent.Defaults.Chart.Spacing

            ' A NaN maximum means the height is uncapped. Otherwise the cap is RealResourceSpan
            ' times the per-resource maximum. When the cap is smaller, the freed space is split by
            ' TopStretchStore. For example, height 400, cap 300 and stretch 0.5 move the top down
            ' 50 and give a height of 300.
            If Not Single.IsNaN(parent.Defaults.Chart.MaxResourceHeightStore) Then
                maxHeight = parent.RealResourceSpan * parent.Defaults.Chart.MaxResourceHeightStore
                If maxHeight < chartHeight Then
                    chartTop += (chartHeight - maxHeight) * parent.Defaults.Chart.TopStretchStore
                    chartHeight = maxHeight
                End If
            End If

            ' With a background box, left and top move in by two border widths plus padding. Width
            ' and height lose four border widths, the shadow and twice the padding, which leaves
            ' room on both sides.
            If parent.Defaults.Chart.Background IsNot Nothing Then
                chartLeft += 2 * parent.Defaults.Chart.Background.BorderPen.Width + parent.Defaults.Chart.Padding
                chartTop += 2 * parent.Defaults.Chart.Background.BorderPen.Width + parent.Defaults.Chart.Padding
                chartWidth -= 4 * parent.Defaults.Chart.Background.BorderPen.Width + parent.Defaults.Chart.Background.ShadowWidth + 2 * parent.Defaults.Chart.Padding
                chartHeight -= 4 * parent.Defaults.Chart.Background.BorderPen.Width + parent.Defaults.Chart.Background.ShadowWidth + 2 * parent.Defaults.Chart.Padding
            End If

            ChartArea = New RectangleF(chartLeft, chartTop, chartWidth, chartHeight)
        End Sub

        Friend Sub ComputeResourceHeights(ByVal parent As POMGantt)
            Dim resProperties As GanttProperties.ResourceProperties
            Dim r As Resource

            ' This is the width of one period unit; a width of 730 over a period of 10 gives 73. A
            ' period of zero or less yields 0 instead of dividing.
            If parent.GetCurrentPeriod() > 0 Then
                _tickSpacingX = ChartArea.Width / parent.GetCurrentPeriod()
            Else
                _tickSpacingX = 0
            End If

            _totalResourceHeight = 0
            _totalRowHeight = 0

            ' VisibleResources is indexed from 1 to Count. Entries whose Visible flag is False
            ' still add nothing here. A resource without its own Style uses Defaults.Resource.
            For i As Int32 = 1 To parent.VisibleResources.Count
                r = parent.VisibleResources.Item(i)
                If r.Visible Then
                    If r.Style Is Nothing Then
                        resProperties = parent.Defaults.Resource
                    Else
                        resProperties = r.Style
                    End If

                    ' Absolute heights are summed separately from all other modes, so callers get
                    ' both totals from one pass.
                    If resProperties.Height.Mode = GanttProperties.HeightModes.Absolute Then
                        _totalResourceHeight += resProperties.Height.Value
                    Else
                        _totalRowHeight += resProperties.Height.Value
                    End If
                End If
            Next
        End Sub

        Public ReadOnly Property TickSpacingX() As Single
            Get
                Return _tickSpacingX
            End Get
        End Property

        Public ReadOnly Property MinorTickLabelHeight() As Single
            Get
                Return _minorTickLabelHeight
            End Get
        End Property

        Public ReadOnly Property MajorTickLabelHeight() As Single
            Get
                Return _majorTickLabelHeight
            End Get
        End Property

        Public ReadOnly Property CaptionWidthY() As Single
            Get
                Return _captionWidthY
            End Get
        End Property

        Public ReadOnly Property LabelWidthY() As Single
            Get
                Return _labelWidthY
            End Get
        End Property

        Public ReadOnly Property ResourceScaleWidth() As Single
            Get
                Return _resourceScaleWidth
            End Get
        End Property

        Private Sub MeasureLabels(ByRef g As Graphics, ByRef parent As POMGantt, ByRef scaleWidth As Single)
            Dim resProperties As GanttProperties.ResourceProperties
            Dim r As Resource
            Dim labelSize As SizeF, maxHeight As Double

            ' A minor label row is measured only when a date format is set and neither MinDate nor
            ' EndPeriod is NaN. Its height is the taller of the labels at those two ends.
            If parent.Defaults.ChartStore.MinorTickStep.DateFormat.Length > 0 And _
                    Not (Double.IsNaN(parent.MinDate) Or Double.IsNaN(parent.EndPeriod)) Then
                labelSize = g.MeasureString(parent.GetLabel(parent.MinDate, GanttProperties.TickTypes.Minor), parent.Defaults.ChartStore.MinorTickStep.LabelFont)
                maxHeight = Math.Max(labelSize.Height, g.MeasureString(parent.GetLabel(parent.EndPeriod, GanttProperties.TickTypes.Minor), parent.Defaults.ChartStore.MinorTickStep.LabelFont).Height)
            Else
                maxHeight = 0
            End If
            _minorTickLabelHeight = maxHeight

            If parent.Defaults.ChartStore.MajorTickStep.DateFormat.Length > 0 And _
                    Not (Double.IsNaN(parent.MinDate) Or Double.IsNaN(parent.EndPeriod)) Then
                labelSize = g.MeasureString(parent.GetLabel(parent.MinDate, GanttProperties.TickTypes.Major), parent.Defaults.ChartStore.MajorTickStep.LabelFont)
                maxHeight = Math.Max(labelSize.Height, g.MeasureString(parent.GetLabel(parent.EndPeriod, GanttProperties.TickTypes.Major), parent.Defaults.ChartStore.MajorTickStep.LabelFont).Height)
            Else
                maxHeight = 0
            End If
            _majorTickLabelHeight = maxHeight

            If parent.Defaults.ChartStore.CaptionXStore.Length > 0 Then
                _captionHeightX = g.MeasureString(parent.Defaults.ChartStore.CaptionXStore, parent.Defaults.ChartStore.CaptionFontXStore).Height
            Else
                _captionHeightX = 0
            End If

            ' It is the measured Height of the Y caption that becomes _captionWidthY, and
            ' LayoutChart adds that value to the left margin.
            If parent.Defaults.ChartStore.CaptionYStore.Length > 0 Then
                _captionWidthY = g.MeasureString(parent.Defaults.ChartStore.CaptionYStore, parent.Defaults.ChartStore.CaptionFontYStore).Height
            Else
                _captionWidthY = 0
            End If

            ' The label width is the widest caption over every entry in VisibleResources,
            ' including ones whose Visible flag is False.
            _labelWidthY = 0
            If parent.Defaults.Chart.ResourceLabelsStore Then
                For i As Int32 = 1 To parent.VisibleResources.Count
                    r = parent.VisibleResources.Item(i)

                    If r.Style Is Nothing Then
                        _labelWidthY = Math.Max(_labelWidthY, g.MeasureString(r.Caption, parent.Defaults.m_Resource.LabelFont).Width)
                    Else
                        _labelWidthY = Math.Max(_labelWidthY, g.MeasureString(r.Caption, r.Style.LabelFont).Width)
                    End If

                    ' For resources shown as loads, the label for _maxValue is formatted with
                    ' LoadFormatText in the Y caption font, then tick spacing and tick length are
                    ' added. scaleWidth keeps the largest such value and is written back to the
                    ' caller's field through ByRef.
                    If r.ViewType = Resource.ViewTypes.Loads Then
                        If r.Style Is Nothing Then
                            resProperties = parent.Defaults.Resource
                        Else
                            resProperties = r.Style
                        End If

                        scaleWidth = Math.Max(scaleWidth, g.MeasureString(parent.GetResourceLabel(r, resProperties.LoadFormatText, r._maxValue, r._maxValue), parent.Defaults.ChartStore.CaptionFontYStore).Width _
                                      + parent.Defaults.Chart.TickLabelSpacing _
                                      + parent.Defaults.Chart.TickLengthY)
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' The total is returned boxed as Object, so callers must convert it. It reflects the last
        ''' ComputeResourceHeights call.
        ''' </summary>
        Friend ReadOnly Property GetTotalResourceHeight() As Object
            Get
                Return _totalResourceHeight
            End Get
        End Property

        ''' <summary>
        ''' This is the sum of non-absolute height values, boxed from a Double.
        ''' </summary>
        Friend ReadOnly Property GetTotalRowHeight() As Object
            Get
                Return _totalRowHeight
            End Get
        End Property

    End Class

End Namespace
