' Paints the background of the Gantt chart area and the resource rows on the canvas.
' PaintResourceBars first fills alternating odd/even bands, one per minor tick step, and lets an
' optional format-period handler adjust each band. It then draws, for each visible resource, an
' optional separator line and a gradient bar for each time span inside the visible window. A
' default indexed property looks up operation types by id.
Imports System.Collections.ObjectModel
Imports System.Drawing.Drawing2D
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class POMGantt
    Inherits UserControl

#Region "Declares"
    ''' <summary>
    ''' Optional per-band hook. When set, it is invoked for each background band with that band's
    ''' brush and its period position.
    ''' </summary>
    Private _formatPeriodHandler As FormatPeriodEventHandler


#End Region

#Region "Functions and subs"
    ''' <summary>
    ''' start is the first visible period. Every band and span position is measured relative to it
    ''' and scaled by the horizontal tick spacing.
    ''' </summary>
    Private Sub PaintResourceBars(ByRef areainfo As CanvasInfo, start As Double)
        Dim position As Single
        Dim resIndex, spanIndex As Long
        Dim res As Resource
        Dim span As TimeSpan
        Dim spanStart, spanEnd As Single
        Dim brush As Brush
        Dim odd As Boolean
        Dim offset As Single
        Dim handler As FormatPeriodEventHandler
        Dim rect1 As RectangleF
        Dim lg As LinearGradientBrush

        odd = False
        ' With no visible periods there is no width to paint, so nothing is drawn.
        If GetCurrentPeriod() <= 0 Then Return

        With areainfo
            ' Offset is how far start sits past a tick boundary. For example, start 7.5 with a
            ' tick step of 2 gives an offset of 1.5.
            offset = CSng(GetAbsoluteDouble(start) Mod GetTickStepTime(Defaults.ChartStore.MinorTickStepStore))
            ' Sets the starting parity. With start 7.5, the remainder is 1.5, which is not 1, so
            ' painting begins with the even brush.
            odd = GetAbsoluteDouble(start) Mod 2 = 1

            'Period background
            For position = 0 To CSng(GetCurrentPeriod() - GetTickStepTime(Defaults.ChartStore.MinorTickStepStore)) Step GetTickStepTime(Defaults.ChartStore.MinorTickStepStore)
                If odd Then
                    brush = Defaults.ChartStore.OddPeriodBrushStore
                Else
                    brush = Defaults.ChartStore.EvenPeriodBrushStore
                End If
                handler = _formatPeriodHandler
                If handler IsNot Nothing Then
                    ' The handler receives the period index (position + start - 1) together with
                    ' the brush chosen by parity.
                    handler.Invoke(brush, position + start - 1)
                End If
                If brush IsNot Nothing Then
                    ' The first band is shortened by offset and its left edge is clamped to the
                    ' chart edge. With offset 1.5 and a step of 2, it covers 0.5 tick widths.
                    FillGraphicsRectangle(.Canvas, brush, .ChartArea.Left + GetLargerSingle(position - offset, 0F) * GetTickSpacingX(areainfo), .ChartArea.Top, ConvertToSingle(MultiplyValues(GetTickSpacingX(areainfo), SubtractValues(GetTickStepTime(Defaults.ChartStore.MinorTickStepStore), SelectByCondition(position = 0F, offset, 0)))), .ChartArea.Height)
                End If
                ' Flips parity so that neighbouring bands alternate brushes.
                odd = Not odd
            Next

            If CType(GetChartProperties(Defaults), GanttProperties.ChartProperties).ResourceLabelsStore Then
                DrawLineSegment(areainfo.Canvas, GetGrayPen(), areainfo.ChartArea.Left, areainfo.ChartArea.Bottom, areainfo.ChartArea.Right, areainfo.ChartArea.Bottom)
            End If

            'Resource rows
            For resIndex = 1 To GetCollectionCount(VisibleResources)
                ' Items are fetched by 1-based index.
                res = CType(GetCollectionItem(VisibleResources, resIndex), Resource)
                If IsResourceVisible(res) Then
                    With res
                        If CType(GetChartProperties(Defaults), GanttProperties.ChartProperties).ResourceSeparatorsStore Then
                            DrawLineSegment(areainfo.Canvas, GetGrayPen(), areainfo.ChartArea.Left, GetResourceRectangle(res).Top, areainfo.ChartArea.Right, GetResourceRectangle(res).Top)
                        End If
                        For spanIndex = 0 To GetResourceTimeSpanCount(res) - 1
                            span = CType(GetResourceTimeSpan(res, CInt(spanIndex)), TimeSpan)
                            ' The loop stops at the first span that starts at or past the window's
                            ' end, which relies on spans being ordered by start.
                            If GetTimeSpanStartPeriod(span) - start >= GetCurrentPeriod() Then Exit For
                            ' Spans that end at or before start are skipped.
                            If GetTimeSpanEndPeriod(span) > start Then
                                ' Clamps the span to the window. With start 10, a period of 20 and
                                ' a span from 8 to 15, the bar runs from 0 to 5.
                                spanStart = GetLargerSingle(CSng(GetTimeSpanStartPeriod(span) - start), 0F)
                                spanEnd = CSng(GetSmallerDouble(GetTimeSpanEndPeriod(span) - start, GetCurrentPeriod()))
                                rect1 = New RectangleF(areainfo.ChartArea.Left + spanStart * GetTickSpacingX(areainfo), GetResourceRectangle(res).Top, (spanEnd - spanStart) * GetTickSpacingX(areainfo), GetResourceRectangle(res).Height)
                                ' The gradient runs from transparent to red. Its blend comes from
                                ' the span's own style, or from the default time-span properties
                                ' when the span has no style.
                                lg = New LinearGradientBrush(rect1, GetTransparentColor(), GetRedColor(), LinearGradientMode.ForwardDiagonal)
                                If GetTimeSpanStyle(span) IsNot Nothing Then
                                    SetLinearGradientInterpolation(lg, GetTimeSpanFillBlend(GetTimeSpanStyle(span)))
                                Else
                                    SetLinearGradientInterpolation(lg, GetTimeSpanFillBlend(GetGanttTimeSpanProperties(Defaults)))
                                End If
                                FillRectangleFWithBrush(areainfo.Canvas, lg, rect1)
                                ' A new brush is created for each span, so it is disposed right
                                ' after the fill.
                                lg.Dispose()
                            End If
                        Next
                    End With
                End If
            Next
        End With
    End Sub

    Default Public ReadOnly Property [Type](ByVal id As Integer) As GanttProperties.OperationType
        Get
            ' Any exception from the lookup, such as an unknown id, makes the property return
            ' Nothing instead of throwing.
            Try
                [Type] = _operationTypes(id)
            Catch ex As Exception
                [Type] = Nothing
            End Try
        End Get
    End Property


#End Region
End Class
End Namespace
