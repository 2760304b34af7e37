' Handles input and drawing on the simulation form: pausing the run, redrawing the simulation
' picture box when it is scrolled or clicked, and painting the speed colour legend. Clicks are
' hit-tested in simulation coordinates by adding the scroll bar values to the mouse position. The
' hit is kept in _selectedStation or _selectedBuffer for the next repaint of pbSimulation.
' Stations take priority over buffers, so at most one of the two is set after a click.
Imports Lassalle.Flow
Imports C1.Win.FlexChart
Imports System.Drawing.Drawing2D

Namespace PMT
Partial Public Class frmSimulation
    Inherits System.Windows.Forms.Form

    Private Sub OnPauseButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPause.Click

        ProcessPendingMessages()

        InvokePauseSimulation(_simulation)

        ' Start and pause are toggled so that only the start button can be used while the
        ' simulation is paused.
        btnStart.Enabled = True

        btnPause.Enabled = False

    End Sub

    Private Sub OnSimulationScrollV(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles scrlSimulationV.Scroll
        ' Scrolling shifts the drawn view, so the picture box is redrawn using the new scroll
        ' offsets.
        InvalidateControl(pbSimulation)
    End Sub

    Private Sub OnSimulationScrollH(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles scrlSimulationH.Scroll
        InvalidateControl(pbSimulation)
    End Sub

    Private Sub OnCopyReportClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyReportToClipboard.Click
        ErgebnisTabelledrucken(Nothing, Nothing)
    End Sub

    Private Sub OnSimulationMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbSimulation.MouseDown

        ' Both selections are cleared first, so a click on empty space leaves nothing selected.
        _selectedStation = Nothing
        _selectedBuffer = Nothing

        For Each currentStation As Station In frmMain.Stations
            Dim loc = currentStation.Location
            ' Each station occupies an 80 by 60 box from its location; for example, with no
            ' scroll, a station at (100, 50) is hit by a click at (150, 90). The loop does not
            ' stop on a match, so where boxes overlap the last matching station wins.
            If loc.X <= e.X + scrlSimulationH.Value And
               loc.Y <= e.Y + scrlSimulationV.Value And
               loc.X + 80 >= e.X + scrlSimulationH.Value And
               loc.Y + 60 >= e.Y + scrlSimulationV.Value Then
                _selectedStation = currentStation
            End If
        Next

        If _selectedStation Is Nothing Then

            For Each currentBuffer As Buffer In frmMain.Buffers
                Dim loc = GetStationPosition(GetBufferSuccessorStation(currentBuffer))
                ' A buffer's box lies left of its successor station: for a station at X = 200 it
                ' spans X 104 to 168, and it is 16 pixels high starting at the station's Y plus
                ' the buffer's vertical offset.
                If loc.X - 64 - 32 <= e.X + scrlSimulationH.Value And
                   loc.Y + GetBufferVerticalOffsetPosition(currentBuffer) <= e.Y + scrlSimulationV.Value And
                   loc.X - 32 >= e.X + scrlSimulationH.Value And
                   loc.Y + GetBufferVerticalOffsetPosition(currentBuffer) + 16 >= e.Y + scrlSimulationV.Value Then
                    _selectedBuffer = currentBuffer
                End If
            Next

        End If

        InvalidateControl(pbSimulation)

    End Sub

    Private Sub OnSpeedColorsPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlSpeedColors.Paint

        ' The legend is split at half the panel width: the left half fades from green to yellow,
        ' and the right half, starting one pixel further on, fades from yellow to red.
        Using leftBrush As New LinearGradientBrush(New Point(0, 0), New Point(CInt(RoundValue(GetControlWidth(GetSpeedColorsPanel(Me)) / 2)), 0), GetGreenColor(), GetYellowColor())
            FillGraphicsRectangle(GetPaintGraphics(e), leftBrush, 0, 0, ConvertToShort(GetControlWidth(GetSpeedColorsPanel(Me)) / 2), GetControlHeight(GetSpeedColorsPanel(Me)))
        End Using
        Using rightBrush As New LinearGradientBrush(New Point(CInt(RoundValue(GetControlWidth(GetSpeedColorsPanel(Me)) / 2)), 0), New Point(GetControlWidth(GetSpeedColorsPanel(Me)), 0), GetYellowColor(), GetRedColor())
            FillGraphicsRectangle(GetPaintGraphics(e), rightBrush, ConvertToShort(GetControlWidth(GetSpeedColorsPanel(Me)) / 2) + 1, 0, ConvertToShort(GetControlWidth(GetSpeedColorsPanel(Me)) / 2), GetControlHeight(GetSpeedColorsPanel(Me)))
        End Using
    End Sub

    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub nudResetStatisticsAt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudResetStatisticsAt.ValueChanged

    End Sub
End Class
End Namespace
