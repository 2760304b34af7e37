' Paints the simulation view onto the picture box on every Paint event. Each station is drawn as a
' box with a utilisation bar, a state strip, waiting counts and time ratios. Each buffer is drawn
' as a fill gauge, joined to its stations by lines. Optional detail panels follow for the selected
' station and buffer, and a fixed progress header comes last. All values are read through Get and
' Is helpers from the current simulation object and the station and buffer lists on frmMain.
' Buffer geometry is derived from the position of each buffer's successor station, and the order
' of the drawing passes decides what paints over what.
Imports System.Drawing.Drawing2D

Namespace PMT
    Partial Public Class frmSimulation
        Inherits Form

        ''' <summary>
        ''' Redraws the whole scene from the simulation state on each paint and keeps no drawing
        ''' state between calls. The scene is drawn in scrolled coordinates, then the transform is
        ''' reset for the header.
        ''' </summary>
        Private Sub DrawSimulation(sender As Object, e As PaintEventArgs) Handles pbSimulation.Paint

            Dim simulationTime As Decimal
            ' Reused by the buffer pass and later pointed at the selected buffer.
            Dim currentBuffer As Buffer
            ' Reused after the station loop to hold the selected station.
            Dim currentStation As Station

            With e.Graphics

                If _simulation IsNot Nothing Then

                    ' This adjusted time drives only the utilisation bar and the three ratio
                    ' texts. The header reads the simulation time again on its own.
                    simulationTime = GetSimulationTime(_simulation)
                    If _isRunning Then
                        ' _isRunning is set when the statistics are reset and stays set through
                        ' pause and end, so from then on they count only from the reset-statistics
                        ' point, and the reset value is subtracted. The result can be zero or
                        ' negative just after the reset point. The header below still shows the
                        ' raw simulation time.
                        simulationTime = simulationTime - GetResetStatisticsUpDown(Me).Value
                    End If

                    ' Shifting the origin by the negative scroll values lets every station and
                    ' buffer be drawn at its own stored position. The header later undoes this
                    ' with ResetTransform so it stays fixed.
                    .TranslateTransform(-GetSimulationHScrollBar(Me).Value, -GetSimulationVScrollBar(Me).Value)

                    ' Each station is an 80x60 box at its stored position. The top 16 pixels hold
                    ' the utilisation bar, the middle band from Y+16 to Y+32 holds the state strip
                    ' and waiting counts, and the bottom rows hold the ratios.
                    For Each currentStation In frmMain.Stations
                        ' box
                        .FillRectangle(_backgroundBrush, GetStationPosition(currentStation).X, GetStationPosition(currentStation).Y, 80, 60)
                        ' A white strip with an inset black frame forms the well the four-colour
                        ' utilisation bar is painted into.
                        .FillRectangle(Brushes.White, GetStationPosition(currentStation).X + 1, GetStationPosition(currentStation).Y + 1, 78, 14)
                        .DrawRectangle(Pens.Black, GetStationPosition(currentStation).X + 2, GetStationPosition(currentStation).Y + 2, 76, 12)

                        ' UTILISATION RATES
                        .SmoothingMode = SmoothingMode.None
                        ' With zero or negative adjusted time, such as just after the reset point,
                        ' the bar is skipped and the well stays white.
                        If simulationTime > 0 Then
                            Dim barWidth As Integer = 74
                            ' VB array bounds are inclusive, so durations(3) has four slots:
                            ' servicing, starving, blocking and failure.
                            Dim durations(3) As Decimal
                            durations(0) = GetStationServicingDuration(_simulation, currentStation)
                            durations(1) = GetStationStarvingDuration(_simulation, currentStation)
                            durations(2) = GetStationBlockingDuration(_simulation, currentStation)
                            ' Failure time is derived rather than read: servicing-plus-failure
                            ' minus servicing. For example, 70 minus 50 gives 20.
                            durations(3) = GetStationServicingAndFailureDuration(_simulation, currentStation) - GetStationServicingDuration(_simulation, currentStation)
                            Dim widths(3) As Integer
                            ' The widths(3) allocation above is replaced by the array
                            ' ComputeAllocation returns. That array is computed from the elapsed
                            ' time, the 74-pixel bar and the four durations, and the loop below
                            ' indexes it 0 to 3.
                            widths = ComputeAllocation(simulationTime, barWidth, durations)

                            ' Colour order matches durations: blue servicing, green starving, red
                            ' blocking, yellow failure. The ratio texts below reuse the same
                            ' colours.
                            Dim colorsQueue(3) As Brush
                            colorsQueue(0) = Brushes.Blue
                            colorsQueue(1) = Brushes.Green
                            colorsQueue(2) = Brushes.Red
                            colorsQueue(3) = Brushes.Yellow

                            Dim lastx As Integer = 0

                            ' Segments are laid end to end from X+4. With widths 30, 20, 10 and 5
                            ' they start at X+4, X+34, X+54 and X+64. A white separator line is
                            ' drawn over the last column of each, at X+33, X+53, X+63 and X+68.
                            For i1 As Integer = 0 To 3
                                .FillRectangle(colorsQueue(i1), GetStationPosition(currentStation).X + 3 + lastx + 1, GetStationPosition(currentStation).Y + 4, widths(i1), 9)
                                lastx = lastx + widths(i1)

                                .DrawLine(Pens.White, GetStationPosition(currentStation).X + 3 + lastx, GetStationPosition(currentStation).Y + 4,
                                          GetStationPosition(currentStation).X + 3 + lastx, GetStationPosition(currentStation).Y + 12)
                            Next i1

                        End If
                        ' Anti-aliasing is off only for the pixel-aligned bar and is restored for
                        ' the outlines, circles and text that follow.
                        .SmoothingMode = SmoothingMode.AntiAlias

                        .DrawRectangle(_borderPen, GetStationPosition(currentStation).X, GetStationPosition(currentStation).Y, 80, 60)
                        ' This second rectangle outlines the 16-pixel middle band holding the
                        ' state strip and the two waiting-count circles.
                        .DrawRectangle(_borderPen, GetStationPosition(currentStation).X, GetStationPosition(currentStation).Y + 16, 80, 16)

                        ' Failed, starved and blocked all fill the same 48x8 strip, and later
                        ' fills paint over earlier ones. When several flags are set, blocked (red)
                        ' wins over starved (green), which wins over failed (yellow).
                        If IsStationFailed(_simulation, currentStation) Then
                            .FillRectangle(Brushes.Yellow, GetStationPosition(currentStation).X + 16, GetStationPosition(currentStation).Y + 20, 48, 8)
                        End If

                        If IsStationStarved(_simulation, currentStation) Then
                            .FillRectangle(Brushes.Green, GetStationPosition(currentStation).X + 16, GetStationPosition(currentStation).Y + 20, 48, 8)
                        End If

                        If IsStationBlocked(_simulation, currentStation) Then
                            .FillRectangle(Brushes.Red, GetStationPosition(currentStation).X + 16, GetStationPosition(currentStation).Y + 20, 48, 8)
                        End If

                        ' The frame spans the full 16-pixel band, while the coloured strip inside
                        ' it covers only Y+20 to Y+28.
                        .DrawRectangle(_borderPen, GetStationPosition(currentStation).X + 16, GetStationPosition(currentStation).Y + 16, 48, 16)

                        If IsStationServicing(_simulation, currentStation) Then
                            ' The servicing dot is centred in the 48-pixel middle cell: X+34 plus
                            ' half of 12 gives X+40, the midpoint of X+16 to X+64.
                            .FillEllipse(_borderBrush, GetStationPosition(currentStation).X + 34, GetStationPosition(currentStation).Y + 18, 12, 12)
                        End If

                        ' The left circle shows items waiting only while the station is also
                        ' starved. The count is centred in the 16-pixel cell at the box's left
                        ' edge.
                        If GetStationStarvedItemsWaiting(_simulation, currentStation) > 0 And IsStationStarved(_simulation, currentStation) Then
                            .FillEllipse(_borderBrush, GetStationPosition(currentStation).X + 2, GetStationPosition(currentStation).Y + 18, 12, 12)
                            .DrawString(GetStationStarvedItemsWaiting(_simulation, currentStation).ToString(), Me.Font, Brushes.White, New RectangleF(GetStationPosition(currentStation).X, GetStationPosition(currentStation).Y + 18, 16, 12), _centeredFormat)
                        End If

                        ' The right circle depends on the blocked waiting count alone, centred in
                        ' the 16-pixel cell from X+64 to X+80.
                        If GetStationBlockedItemsWaiting(_simulation, currentStation) > 0 Then
                            .FillEllipse(_borderBrush, GetStationPosition(currentStation).X + 66, GetStationPosition(currentStation).Y + 18, 12, 12)
                            .DrawString(GetStationBlockedItemsWaiting(_simulation, currentStation).ToString(), Me.Font, Brushes.White, New RectangleF(GetStationPosition(currentStation).X + 64, GetStationPosition(currentStation).Y + 18, 16, 12), _centeredFormat)
                        End If

                        ' The tiny addend keeps the Double division from hitting exactly zero when
                        ' the time is zero. For example, 30 of 40 time units gives about 0.75, and
                        ' zero duration at zero time gives 0.
                        Dim servicingRatio As Single = CSng(CDbl(GetStationServicingDuration(_simulation, currentStation)) / (CDbl(simulationTime) + 0.000001))
                        Dim blockingRatio As Single = CSng(CDbl(GetStationBlockingDuration(_simulation, currentStation)) / (CDbl(simulationTime) + 0.000001))
                        Dim starvingRatio As Single = CSng(CDbl(GetStationStarvingDuration(_simulation, currentStation)) / (CDbl(simulationTime) + 0.000001))

                        ' The three ratios use one resource format string. Servicing goes at Y+32
                        ' on the left, blocking at Y+46 on the left, and starving at Y+46
                        ' right-aligned in the right half.
                        .DrawString(servicingRatio.ToString(CStr(GetResource(109652))), Me.Font, Brushes.Blue, New RectangleF(GetStationPosition(currentStation).X, GetStationPosition(currentStation).Y + 60 - 28, 40, 15))
                        .DrawString(blockingRatio.ToString(CStr(GetResource(109652))), Me.Font, Brushes.Red, New RectangleF(GetStationPosition(currentStation).X, GetStationPosition(currentStation).Y + 60 - 14, 40, 15))
                        .DrawString(starvingRatio.ToString(CStr(GetResource(109652))), Me.Font, Brushes.Green, New RectangleF(GetStationPosition(currentStation).X + 40, GetStationPosition(currentStation).Y + 60 - 14, 40, 15), _farFormat)

                        ' The name is drawn twice, one pixel apart, above the box. The
                        ' background-coloured copy underneath acts as a shadow for the bordered
                        ' copy on top.
                        .DrawString(GetStationName(currentStation), _regularFont, _backgroundBrush, GetStationPosition(currentStation).X + 3, GetStationPosition(currentStation).Y - 13)
                        .DrawString(GetStationName(currentStation), _regularFont, _borderBrush, GetStationPosition(currentStation).X + 2, GetStationPosition(currentStation).Y - 14)

                        ' The count of removed defect parts appears to the right of the box only
                        ' for stations with a scrapping setting above zero.
                        If GetStationScrapping(currentStation) > 0 Then
                            .DrawString(GetStationDefectPartsRemoved(_simulation, currentStation).ToString(), Me.Font, Brushes.Red, GetStationPosition(currentStation).X + 80 + 2, GetStationPosition(currentStation).Y + 2)
                        End If

                        ' Each incoming link runs from the buffer's right end at successor X-32,
                        ' at the buffer's mid-height (offset + 8), to the left edge middle of the
                        ' successor station at Y+30.
                        For Each currentBuffer In currentStation.PredecessorBuffers
                            .DrawLine(_borderPen, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).X - 32, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).Y + GetBufferVerticalOffsetPosition(currentBuffer) + CLng(16 / 2), GetStationPosition(GetBufferSuccessorStation(currentBuffer)).X, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).Y + CLng(60 / 2))
                        Next

                        ' Each outgoing link runs from the predecessor station's right edge middle
                        ' (X+80, Y+30) to the buffer's left end at successor X-96. That end
                        ' matches where the buffer box is placed below.
                        For Each currentBuffer In currentStation.SuccessorBuffers
                            .DrawLine(_borderPen, GetStationPosition(GetBufferPredecessorStation(currentBuffer)).X + 80, GetStationPosition(GetBufferPredecessorStation(currentBuffer)).Y + CLng(60 / 2), GetStationPosition(GetBufferSuccessorStation(currentBuffer)).X - 32 - 64, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).Y + GetBufferVerticalOffsetPosition(currentBuffer) + CLng(16 / 2))
                        Next
                    Next


                    ' BUFFERS
                    '---------------------------------------------------------
                    For Each currentBuffer In frmMain.Buffers

                        ' BOX OF BUFFER
                        .FillRectangle(_backgroundBrush, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).X - 64 - 32, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).Y + GetBufferVerticalOffsetPosition(currentBuffer), 64, 16)

                        ' A zero capacity skips both gauges, which also avoids dividing by it. For
                        ' example, usage 3 of capacity 8 fills CLng(64*3/8), giving 24 of the 64
                        ' pixels.
                        If GetBufferCapacity(currentBuffer) > 0 Then
                            .FillRectangle(Brushes.LightBlue, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).X - 64 - 32, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).Y + GetBufferVerticalOffsetPosition(currentBuffer),
                                           CLng(64 * GetBufferSpaceUsage(_simulation, currentBuffer) / GetBufferCapacity(currentBuffer)), 16)
                            ' A 4-pixel strip along the bottom of the box shows the by-time usage
                            ' value on the same 0 to 64 scale. CLng rounds half values to the
                            ' nearest even number.
                            .FillRectangle(Brushes.Blue, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).X - 64 - 32, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).Y + GetBufferVerticalOffsetPosition(currentBuffer) + 16 - 4,
                                           CLng(64 * GetUsedBufferSpacesByTime(_simulation, currentBuffer) / GetBufferCapacity(currentBuffer)), 4)
                        End If

                        .DrawRectangle(_borderPen, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).X - 64 - 32, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).Y + GetBufferVerticalOffsetPosition(currentBuffer), 64, 16)

                        ' Current usage and capacity, joined by a resource separator, are centred
                        ' in the top of the box. The text rectangle is only the font size plus 5
                        ' pixels high.
                        .DrawString(GetBufferSpaceUsage(_simulation, currentBuffer).ToString() & CStr(GetResource(7656)) & GetBufferCapacity(currentBuffer).ToString(), Me.Font, _borderBrush, New RectangleF(GetStationPosition(GetBufferSuccessorStation(currentBuffer)).X - 64 - 32, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).Y + GetBufferVerticalOffsetPosition(currentBuffer), 64, Me.Font.Size + 5), _centeredFormat)

                        ' The by-time value is printed centred just below the box, from Y+16, with
                        ' a resource format string.
                        .DrawString(GetUsedBufferSpacesByTime(_simulation, currentBuffer).ToString(CStr(GetResource(109660))), Me.Font, _borderBrush, New RectangleF(GetStationPosition(GetBufferSuccessorStation(currentBuffer)).X - 64 - 32, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).Y + GetBufferVerticalOffsetPosition(currentBuffer) + 16, 64, Me.Font.Size + 5), _centeredFormat)

                    Next

                    ' The station panel is drawn after the buffers so it lies over them. It is a
                    ' five-point callout starting at the station's top-right corner: 200 wide, 132
                    ' tall, with a 10-pixel notch pointing back at the box.
                    If _selectedStation IsNot Nothing Then
                        currentStation = _selectedStation

                        Dim stationPanel(4) As PointF
                        stationPanel(0) = New PointF(GetStationPosition(currentStation).X + 80, GetStationPosition(currentStation).Y)
                        stationPanel(1) = New PointF(GetStationPosition(currentStation).X + 80 + 200, GetStationPosition(currentStation).Y)
                        stationPanel(2) = New PointF(GetStationPosition(currentStation).X + 80 + 200, GetStationPosition(currentStation).Y + 132)
                        stationPanel(3) = New PointF(GetStationPosition(currentStation).X + 80 + 10, GetStationPosition(currentStation).Y + 132)
                        stationPanel(4) = New PointF(GetStationPosition(currentStation).X + 80 + 10, GetStationPosition(currentStation).Y + 5)

                        .FillPolygon(Brushes.LightYellow, stationPanel)
                        .DrawPolygon(Pens.Black, stationPanel)

                        ' The text lines step down 14 pixels from Y+4 to Y+116, fitting inside the
                        ' 132-pixel panel.
                        .DrawString(CStr(GetResource(109668)) & GetStationName(currentStation), _boldFont, Brushes.Black, GetStationPosition(currentStation).X + 80 + 14, GetStationPosition(currentStation).Y + 4)

                        Dim statusText As String = CStr(GetResource(109700))
                        ' The status text uses starved before blocked before failed. This differs
                        ' from the strip colours above, where blocked paints over starved.
                        If IsStationStarved(_simulation, currentStation) Then
                            statusText = statusText & CStr(GetResource(109742))
                        ElseIf IsStationBlocked(_simulation, currentStation) Then
                            statusText = statusText & CStr(GetResource(109760))
                        ElseIf IsStationFailed(_simulation, currentStation) Then
                            statusText = statusText & CStr(GetResource(109782))
                        Else
                            statusText = statusText & CStr(GetResource(109808))
                        End If

                        .DrawString(statusText, Me.Font, Brushes.Black, GetStationPosition(currentStation).X + 80 + 14, GetStationPosition(currentStation).Y + 18)
                        .DrawString(CStr(GetResource(109828)) & GetStationFinishedParts(_simulation, currentStation).ToString(), Me.Font, Brushes.Black, GetStationPosition(currentStation).X + 80 + 14, GetStationPosition(currentStation).Y + 32)
                        .DrawString(CStr(GetResource(109878)) & GetStationDefectPartsRemoved(_simulation, currentStation).ToString(), Me.Font, Brushes.Black, GetStationPosition(currentStation).X + 80 + 14, GetStationPosition(currentStation).Y + 46)
                        .DrawString(CStr(GetResource(109922)) & GetStationServiceRate(_simulation, currentStation).ToString(CStr(GetResource(109960))), Me.Font, Brushes.Black, GetStationPosition(currentStation).X + 80 + 14, GetStationPosition(currentStation).Y + 60)

                        ' Percentages divide by servicing-plus-failure plus blocking plus
                        ' starving, not by the simulation time. For example, 50 servicing, 60
                        ' servicing-plus-failure, 20 blocking and 20 starving give a total of 100.
                        ' That yields 50%, 20%, 20% and 10% failure.
                        If GetStationServicingAndFailureDuration(_simulation, currentStation) + GetStationBlockingDuration(_simulation, currentStation) + GetStationStarvingDuration(_simulation, currentStation) > 0 Then
                            .DrawString(CStr(GetResource(109968)) & GetStationServicingDuration(_simulation, currentStation).ToString(CStr(GetResource(109660))) & CStr(GetResource(19298)) &
                                        (GetStationServicingDuration(_simulation, currentStation) * 100 / (GetStationServicingAndFailureDuration(_simulation, currentStation) + GetStationBlockingDuration(_simulation, currentStation) + GetStationStarvingDuration(_simulation, currentStation))).ToString(CStr(GetResource(109660))) &
                                        CStr(GetResource(109998)), Me.Font, Brushes.Black, GetStationPosition(currentStation).X + 80 + 14, GetStationPosition(currentStation).Y + 74)
                            .DrawString(CStr(GetResource(110006)) & GetStationStarvingDuration(_simulation, currentStation).ToString(CStr(GetResource(109660))) & CStr(GetResource(19298)) &
                                        (GetStationStarvingDuration(_simulation, currentStation) * 100 / (GetStationServicingAndFailureDuration(_simulation, currentStation) + GetStationBlockingDuration(_simulation, currentStation) + GetStationStarvingDuration(_simulation, currentStation))).ToString(CStr(GetResource(109660))) &
                                        CStr(GetResource(109998)), Me.Font, Brushes.Black, GetStationPosition(currentStation).X + 80 + 14, GetStationPosition(currentStation).Y + 88)
                            .DrawString(CStr(GetResource(110038)) & GetStationBlockingDuration(_simulation, currentStation).ToString(CStr(GetResource(109660))) & CStr(GetResource(19298)) &
                                        (GetStationBlockingDuration(_simulation, currentStation) * 100 / (GetStationServicingAndFailureDuration(_simulation, currentStation) + GetStationBlockingDuration(_simulation, currentStation) + GetStationStarvingDuration(_simulation, currentStation))).ToString(CStr(GetResource(109660))) &
                                        CStr(GetResource(109998)), Me.Font, Brushes.Black, GetStationPosition(currentStation).X + 80 + 14, GetStationPosition(currentStation).Y + 102)
                            .DrawString(CStr(GetResource(110070)) & (GetStationServicingAndFailureDuration(_simulation, currentStation) - GetStationServicingDuration(_simulation, currentStation)).ToString(CStr(GetResource(109660))) & CStr(GetResource(19298)) &
                                        ((GetStationServicingAndFailureDuration(_simulation, currentStation) - GetStationServicingDuration(_simulation, currentStation)) * 100 / (GetStationServicingAndFailureDuration(_simulation, currentStation) + GetStationBlockingDuration(_simulation, currentStation) + GetStationStarvingDuration(_simulation, currentStation))).ToString(CStr(GetResource(109660))) &
                                        CStr(GetResource(109998)), Me.Font, Brushes.Black, GetStationPosition(currentStation).X + 80 + 14, GetStationPosition(currentStation).Y + 116)
                        Else
                            ' With no accumulated time, the four rows show fixed resource texts
                            ' instead, because Decimal division by a zero total would throw.
                            .DrawString(CStr(GetResource(110100)), Me.Font, Brushes.Black, GetStationPosition(currentStation).X + 80 + 14, GetStationPosition(currentStation).Y + 74)
                            .DrawString(CStr(GetResource(110132)), Me.Font, Brushes.Black, GetStationPosition(currentStation).X + 80 + 14, GetStationPosition(currentStation).Y + 88)
                            .DrawString(CStr(GetResource(110166)), Me.Font, Brushes.Black, GetStationPosition(currentStation).X + 80 + 14, GetStationPosition(currentStation).Y + 102)
                            .DrawString(CStr(GetResource(110200)), Me.Font, Brushes.Black, GetStationPosition(currentStation).X + 80 + 14, GetStationPosition(currentStation).Y + 116)
                        End If
                    End If

                    ' The buffer panel is drawn last among the scene items, so it covers the
                    ' station panel where they meet. It starts at the buffer's right end, is 188
                    ' wide, and its height grows by 14 pixels per distribution entry plus 6.
                    If _selectedBuffer IsNot Nothing Then
                        currentBuffer = _selectedBuffer

                        Dim bufferPanel(4) As PointF
                        bufferPanel(0) = New PointF(GetStationPosition(GetBufferSuccessorStation(currentBuffer)).X - 32, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).Y + GetBufferVerticalOffsetPosition(currentBuffer))
                        bufferPanel(1) = New PointF(GetStationPosition(GetBufferSuccessorStation(currentBuffer)).X - 32 + 188, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).Y + GetBufferVerticalOffsetPosition(currentBuffer))
                        bufferPanel(2) = New PointF(GetStationPosition(GetBufferSuccessorStation(currentBuffer)).X - 32 + 188, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).Y + GetBufferVerticalOffsetPosition(currentBuffer) + GetUsedBufferSpacesDistribution(_simulation, currentBuffer).Length * 14 + 6)
                        bufferPanel(3) = New PointF(GetStationPosition(GetBufferSuccessorStation(currentBuffer)).X - 32 + 10, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).Y + GetBufferVerticalOffsetPosition(currentBuffer) + GetUsedBufferSpacesDistribution(_simulation, currentBuffer).Length * 14 + 6)
                        bufferPanel(4) = New PointF(GetStationPosition(GetBufferSuccessorStation(currentBuffer)).X - 32 + 10, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).Y + GetBufferVerticalOffsetPosition(currentBuffer) + 5)

                        .FillPolygon(Brushes.LightYellow, bufferPanel)
                        .DrawPolygon(Pens.Black, bufferPanel)

                        ' The distribution is fetched again here. Its length must match the panel
                        ' height computed above, or rows would spill outside the panel.
                        Dim distribution() As Decimal = GetUsedBufferSpacesDistribution(_simulation, currentBuffer)
                        Dim totalUsage As Decimal = 0
                        For index As Integer = 0 To distribution.Length - 1
                            totalUsage = totalUsage + distribution(index)
                        Next

                        ' Each row shows the index, a black bar whose width in pixels equals the
                        ' percentage (so 100% spans X+2 to X+102), and the formatted percentage.
                        ' For example, {2, 6, 2} gives a total of 10 and bars of 20, 60 and 20.
                        If totalUsage > 0 Then
                            For index As Integer = 0 To distribution.Length - 1
                                .DrawString(index.ToString(), Me.Font, Brushes.Black, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).X - 32 + 14, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).Y + GetBufferVerticalOffsetPosition(currentBuffer) + 4 + index * 14)
                                .FillRectangle(Brushes.Black, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).X - 32 + 34, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).Y + GetBufferVerticalOffsetPosition(currentBuffer) + 4 + index * 14 + 2, CSng(distribution(index) * 100 / totalUsage), 8.0F)
                                .DrawString((distribution(index) * 100 / totalUsage).ToString(CStr(GetResource(109660))) & CStr(GetResource(91216)), Me.Font, Brushes.Black, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).X - 32 + 142, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).Y + GetBufferVerticalOffsetPosition(currentBuffer) + 4 + index * 14)
                            Next
                        Else
                            ' A zero total would make the Decimal percentage division throw, so
                            ' only the row indices are drawn.
                            For index As Integer = 0 To distribution.Length - 1
                                .DrawString(index.ToString(), Me.Font, Brushes.Black, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).X - 32 + 14, GetStationPosition(GetBufferSuccessorStation(currentBuffer)).Y + GetBufferVerticalOffsetPosition(currentBuffer) + 4 + index * 14)
                            Next
                        End If
                    End If

                End If

                ' HEADER
                '-----------------------------------------------------------------------
                .SmoothingMode = SmoothingMode.None
                ' The header is drawn in unscrolled coordinates and after the scene, so it always
                ' sits on top at the window's top edge.
                .ResetTransform()
                .FillRectangle(Brushes.White, 0, 0, GetSimulationPictureBox(Me).Width, 24)
                .DrawLine(Pens.Black, 0, 24, GetSimulationPictureBox(Me).Width, 24)
                ' The frame is 104 wide from x=5. The fill starts at x=7, so 101 pixels means
                ' full: time 250 of duration 1000 fills CLng(25.25), which is 25 pixels.
                .DrawRectangle(_accentPen, 5, 5, 104, 12)

                If _simulation Is Nothing Then
                    .DrawString(CStr(GetResource(110288)), Me.Font, _accentBrush, 114, 5)
                Else
                    ' The header label uses the raw simulation time, not the reset-adjusted time
                    ' used for the station bars.
                    .DrawString(CStr(GetResource(110232)) & GetSimulationTime(_simulation).ToString(CStr(GetResource(72840))), Me.Font, _accentBrush, 114, 5)
                    .FillRectangle(_accentBrush, 7, 7, CLng(GetSimulationTime(_simulation) * 101 / GetSimulationDurationUpDown(Me).Value), 9)
                    ' The red part covers the time before the reset point and stops at the reset
                    ' position once the simulation passes it.
                    .FillRectangle(Brushes.Red, 7, 7, CLng(Math.Min(GetSimulationTime(_simulation), GetResetStatisticsUpDown(Me).Value) * 101 / GetSimulationDurationUpDown(Me).Value), 9)

                    ' The white triangle runs from the bar's left edge to the reset position. It
                    ' appears only when the reset point falls before the end of the run.
                    If GetResetStatisticsUpDown(Me).Value < GetSimulationDurationUpDown(Me).Value Then
                        Dim resetMarker(2) As PointF
                        resetMarker(0) = New PointF(6, 6)
                        resetMarker(1) = New PointF(6, 15)
                        resetMarker(2) = New PointF(7 + CLng(GetResetStatisticsUpDown(Me).Value * 101 / GetSimulationDurationUpDown(Me).Value), 6)
                        .SmoothingMode = SmoothingMode.AntiAlias
                        .FillPolygon(Brushes.White, resetMarker)
                    End If

                    ' The vertical white tick at the reset position appears only once the
                    ' simulation time has gone past it.
                    If GetResetStatisticsUpDown(Me).Value < GetSimulationTime(_simulation) Then
                        .DrawLine(Pens.White, 7 + CLng(GetResetStatisticsUpDown(Me).Value * 101 / GetSimulationDurationUpDown(Me).Value), 6,
                                  7 + CLng(GetResetStatisticsUpDown(Me).Value * 101 / GetSimulationDurationUpDown(Me).Value), 15)
                    End If
                End If

            End With

        End Sub
    End Class
End Namespace
