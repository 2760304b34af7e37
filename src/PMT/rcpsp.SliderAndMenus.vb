' Handles user interface events of the rcpsp form. A ribbon track bar sets the zoom and time-scale
' units of the Gantt control. Menu items toggle the form-level flags Protokoll and IsAnfangsfolge
' or start OPL file writing. A text box feeds NumRes, and key presses zoom the active AddFlow
' diagram. The track bar handler sets Zoom first, then reads TimeScroll and picks scale units from
' it.
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32
Imports System.IO


Namespace PMT
Partial Public Class rcpsp
    Inherits System.Windows.Forms.Form

    Private Sub RibbonTrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myval As Double
        Dim POMGantt1 As POMGantt	'My Gantt Control
        Dim time As Double

        ' Maps the track bar position to a divisor that grows by 0.1 per step. Position 1 gives 1,
        ' and position 11 gives 2, which halves the zoom relative to FEZ(NumVor).
        myval = 1 + (Me.RibbonTrackBar1.Value - 1) / 10
        POMGantt1 = CType(Me.C1Gantt1, POMGantt)
        POMGantt1.Zoom = FEZ(NumVor) / myval
        time = POMGantt1.TimeScroll

        ' Chooses the major and minor scale units from TimeScroll. For example, a value of 300
        ' falls in the band below 500, giving major 20 and minor 2. The bounds at 20 and 50
        ' include their own value; the higher bounds do not.
        If time <= 20 Then
            POMGantt1.Defaults.TimeScale.Major.Unit = 1
            POMGantt1.Defaults.TimeScale.Minor.Unit = 1
        ElseIf time <= 50 Then
            POMGantt1.Defaults.TimeScale.Major.Unit = 5
            POMGantt1.Defaults.TimeScale.Minor.Unit = 1
        ElseIf time < 200 Then
            POMGantt1.Defaults.TimeScale.Major.Unit = 10
            POMGantt1.Defaults.TimeScale.Minor.Unit = 1
        ElseIf time < 500 Then
            POMGantt1.Defaults.TimeScale.Major.Unit = 20
            POMGantt1.Defaults.TimeScale.Minor.Unit = 2
        ElseIf time < 1000 Then
            POMGantt1.Defaults.TimeScale.Major.Unit = 50
            POMGantt1.Defaults.TimeScale.Minor.Unit = 10
        Else
            POMGantt1.Defaults.TimeScale.Major.Unit = 200
            POMGantt1.Defaults.TimeScale.Minor.Unit = 10
        End If

        ' At the first position the chart goes back to zoom FEZ(NumVor) with scroll offset 0 and
        ' no scroll bars. This overrides the divided zoom set above, though the scale units chosen
        ' from TimeScroll stay.
        If Me.RibbonTrackBar1.Value = 1 Then
            POMGantt1.TimeScroll = 0
            POMGantt1.Zoom = FEZ(NumVor)
            POMGantt1.Defaults.TimeScale.ScrollBars = GanttProperties.ScrollBarMode.VisibleNever
        Else
            POMGantt1.Defaults.TimeScale.ScrollBars = GanttProperties.ScrollBarMode.VisibleIfNeeded
        End If

        POMGantt1.Crumble()
        POMGantt1 = Nothing
    End Sub

    Private Sub NRBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Any exception from this assignment is swallowed, so NumRes keeps its previous value.
            NumRes = Me.NRBox.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OPLDateilokalErzeugenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OPLDateienSchreiben()
    End Sub

    Private Sub TabControl1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Reuses the form's resize handler when the tab control gains focus, passing Nothing for
        ' sender and event args.
        rcpsp_Resize(Nothing, Nothing)
    End Sub

    Private Sub ProtokollToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ProtokollToolStripMenuItem.Checked = Not Me.ProtokollToolStripMenuItem.Checked
        ' After the toggle, Protokoll mirrors the new check state.
        Protokoll = Me.ProtokollToolStripMenuItem.Checked
    End Sub

    Private Sub AddFlow1_AfterMove(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub NetzplanInNormalfolgeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.NetzplanInNormalfolgeToolStripMenuItem.Checked = Not Me.NetzplanInNormalfolgeToolStripMenuItem.Checked
        ' IsAnfangsfolge holds the inverse of the check mark, so checking the item clears it.
        IsAnfangsfolge = Not Me.NetzplanInNormalfolgeToolStripMenuItem.Checked
    End Sub

    Private Sub AddFlow1_KeyDown(ByVal sender As System.Object, ByVal e As KeyEventArgs)
        Dim key_pressed As System.Windows.Forms.Keys
        Dim usercontrol1 As Lassalle.Flow.AddFlow = Nothing
        Dim usercontrol2 As Lassalle.Flow.AddFlow = Nothing

        key_pressed = e.KeyCode

        ' Each zoom key casts Me.ActiveControl to an AddFlow, so the focused control must be an
        ' AddFlow or the cast throws. A and B scale both axes up or down by 1.1, so A followed by
        ' B restores the zoom. L resets both axes to 1.
        Select Case key_pressed

            Case Keys.A
                usercontrol1 = CType(Me.ActiveControl, Lassalle.Flow.AddFlow)
                usercontrol1.Zoom.X = usercontrol1.Zoom.X * 1.1
                usercontrol1.Zoom.Y = usercontrol1.Zoom.Y * 1.1
                usercontrol1.Invalidate()
                usercontrol1.AutoScroll = True
                usercontrol1.Refresh()
                usercontrol1 = Nothing

            Case Keys.B
                usercontrol2 = CType(Me.ActiveControl, Lassalle.Flow.AddFlow)
                usercontrol2.Zoom.X = usercontrol2.Zoom.X / 1.1
                usercontrol2.Zoom.Y = usercontrol2.Zoom.Y / 1.1
                usercontrol2.Invalidate()
                usercontrol2.AutoScroll = True
                usercontrol2.Refresh()
                usercontrol2 = Nothing

            Case Keys.L
                With CType(Me.ActiveControl, Lassalle.Flow.AddFlow)
                    .Zoom.X = 1
                    .Zoom.Y = 1
                    .Invalidate()
                    .Refresh()
                End With

            ' Any other key is ignored.
            Case Else
                Return
        End Select

    End Sub
End Class
End Namespace
