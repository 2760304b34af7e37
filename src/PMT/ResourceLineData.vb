Namespace PMT
''' <summary>
''' Holds one resource's series as a two-row array, with times in row 0 and amounts in row 1. It
''' also holds the pen, the caption and the pixel points last computed.
''' </summary>
Public Class ResourceLineData

    Public Sub New()
        LineStyle = New Pen(Color.Black, 1)
        m_Caption = Nothing
    End Sub

    Public Property LineData() As Double(,)
        Get
            Return vData
        End Get
        Set(ByVal value As Double(,))
            vData = value
        End Set
    End Property
    Private vData(,) As Double
    Friend Function GetPixelPoints() As Point()
        Return m_LineP2
    End Function
    Friend Sub SetPixelPoints(ByVal Value As Point())
        m_LineP2 = Value
    End Sub
    Private m_LineP2() As Point
    Public Property LineStyle() As Pen
        Get
            Return m_pen
        End Get
        Set(ByVal Value As Pen)
            m_pen = Value
        End Set
    End Property
    Private m_pen As Pen
    Public Property Caption() As String
        Get
            Return m_Caption
        End Get
        Set(ByVal Value As String)
            m_Caption = Value
        End Set
    End Property
    Private m_Caption As String

    ''' <summary>
    ''' Creates the line points between slicerStart and slicerEnd
    ''' </summary>
    Friend Sub ComputePixelPoints(ByVal slicerStart As Double, _
                                  ByVal slicerEnd As Double, _
                                  ByVal chartMinimum As Double, _
                                  ByVal chartMaximum As Double, _
                                  info As CanvasInfo, _
                                  ByVal chartBottom As Double, _
                                  ByVal chartTop As Double, _
                                  ByVal maxExtreme As Double)

        Dim iLinepoint1 As Integer
        Dim startingValue, endingValue As Double
        Dim lastVisibleIndex As Integer
        Dim arrayIndex As Object
        Dim vLinePoints As List(Of Point)
        Dim currentIndex As Integer
        Dim iLinePointIndex As Integer

        iLinepoint1 = 0

        ' A NaN slicer bound falls back to the series' first or last time, and a non-NaN chart
        ' limit then narrows the range further.
        startingValue = IIf(Double.IsNaN(slicerStart), vData(0, 0), slicerStart)
        startingValue = IIf(Double.IsNaN(chartMinimum), startingValue, Math.Max(startingValue, chartMinimum))

        endingValue = IIf(Double.IsNaN(slicerEnd), vData(0, vData.GetUpperBound(1)), slicerEnd)
        endingValue = IIf(Double.IsNaN(chartMaximum), endingValue, Math.Min(endingValue, chartMaximum))

        lastVisibleIndex = -1
        arrayIndex = vData.GetUpperBound(1)

        ' count the points in the current visible area and remember the last one
        For currentIndex = 0 To arrayIndex
            If vData(0, currentIndex) >= startingValue And vData(0, currentIndex) <= endingValue Then
                iLinepoint1 += 1
                ' This index decides which sample gets the closing segment to the right edge.
                lastVisibleIndex = currentIndex
            End If
        Next

        ' Pixel mapping is x = Left + (time - startingValue) * TickSpacingX and y = chartTop +
        ' chartBottom * (1 - amount / maxExtreme). With chartTop 10, chartBottom 200, maxExtreme
        ' 100 and amount 25, y = 160. The Double results are rounded to Integer when passed to
        ' Point.
        vLinePoints = New List(Of Point)

        For iLinePointIndex = 0 To arrayIndex
            If vData(0, iLinePointIndex) >= startingValue And vData(0, iLinePointIndex) <= endingValue Then

                ' A sample exactly at the right edge, other than the first, is not drawn at its own
                ' level. The line is closed with the previous sample's level and the loop stops there.
                If vData(0, iLinePointIndex) = endingValue AndAlso iLinePointIndex > 0 Then

                    If vLinePoints.Count = 0 Then
                        ' connect the previous value and the first visible value 
                        vLinePoints.Add(New Point(info.ChartArea.Left, chartTop + chartBottom * (1 - vData(1, iLinePointIndex - 1) / maxExtreme)))
                    Else
                        vLinePoints.Add(New Point(info.ChartArea.Left + (vData(0, iLinePointIndex - 1) - startingValue) * info.TickSpacingX, chartTop + chartBottom * (1 - vData(1, iLinePointIndex - 1) / maxExtreme)))
                    End If

                    vLinePoints.Add(New Point(info.ChartArea.Left + (vData(0, iLinePointIndex) - startingValue) * info.TickSpacingX, chartTop + chartBottom * (1 - vData(1, iLinePointIndex - 1) / maxExtreme)))
                    Exit For

                Else

                    ' This gives the step shape. The line moves horizontally at the old level to
                    ' the new time, then vertically to the new amount.
                    If vLinePoints.Count > 0 Then
                        'add additional connecting point for Step charts. 
                        'interim point for new x with old y points
                        vLinePoints.Add(New Point(info.ChartArea.Left + (vData(0, iLinePointIndex) - startingValue) * info.TickSpacingX, vLinePoints(vLinePoints.Count - 1).Y))
                    ElseIf iLinePointIndex = 0 Then
                        ' A series starting inside the range rises from the baseline, which is the
                        ' y for an amount of zero.
                        vLinePoints.Add(New Point(info.ChartArea.Left + (vData(0, iLinePointIndex) - startingValue) * info.TickSpacingX, chartTop + chartBottom))
                    Else
                        ' connect the previous value and the first visible value 
                        vLinePoints.Add(New Point(info.ChartArea.Left, chartTop + chartBottom * (1 - vData(1, iLinePointIndex - 1) / maxExtreme)))
                        vLinePoints.Add(New Point(info.ChartArea.Left + (vData(0, iLinePointIndex) - startingValue) * info.TickSpacingX, chartTop + chartBottom * (1 - vData(1, iLinePointIndex - 1) / maxExtreme)))
                    End If

                    'add new point
                    vLinePoints.Add(New Point(info.ChartArea.Left + (vData(0, iLinePointIndex) - startingValue) * info.TickSpacingX, chartTop + chartBottom * (1 - vData(1, iLinePointIndex) / maxExtreme)))

                    ' creating the last point of the line
                    If iLinePointIndex = lastVisibleIndex Then
                        ' The last visible sample is extended at its own level to the right edge
                        ' of the range.
                        If vData(0, iLinePointIndex) < endingValue Then
                            vLinePoints.Add(New Point(info.ChartArea.Left + (endingValue - startingValue) * info.TickSpacingX, chartTop + chartBottom * (1 - vData(1, iLinePointIndex) / maxExtreme)))
                        End If
                    End If

                End If

            End If
        Next

        ' Handles the scenario where line data exists only before the charts visible values. 
        ' The last value is then drawn across the visible area
        If vLinePoints.Count = 0 And vData(0, arrayIndex) < endingValue Then
            vLinePoints.Add(New Point(info.ChartArea.Left, chartTop + chartBottom * (1 - vData(1, arrayIndex) / maxExtreme)))
            vLinePoints.Add(New Point(info.ChartArea.Left + (endingValue - startingValue) * info.TickSpacingX, chartTop + chartBottom * (1 - vData(1, arrayIndex) / maxExtreme)))
        End If

        ' The previous points are always replaced, possibly by an empty array.
        m_LineP2 = vLinePoints.ToArray

    End Sub

End Class
End Namespace
