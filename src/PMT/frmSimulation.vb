' Runs a timed simulation of the stations and buffers held by frmMain, drawing its progress in a
' picture box and then presenting a results table. Loading the form or clicking btnReset goes
' through ResetView, which clears the selection, sets up the text formats and calls
' ResetSimulation. ResetSimulation builds a fresh Simulation from the seed and fits the scroll
' bars to the station layout. The start button drives a loop that advances simulated time, resets
' statistics once at the warm-up time, and yields to the UI on each pass. When the duration is
' reached, the shared report grid from Geometry.UiDefaults is filled, copied to the clipboard and
' shown in a modal form.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class frmSimulation
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Rebuilds the simulation from the current seed and re-enables the inputs. It clears
    ''' _isRunning, which marks whether the one-time statistics reset has happened yet.
    ''' </summary>
    Private Sub ResetSimulation(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim minX, maxX, minY, maxY As Integer

        _simulation = New Simulation(frmMain.Stations, frmMain.Buffers, CInt(nudSeed.Value))
        btnPause.Enabled = False
        btnStart.Enabled = True
        nudResetStatistics.Enabled = True
        nudSimulationDuration.Enabled = True
        nudSeed.Enabled = True
        _elapsedTime = 0
        _isRunning = False

        ' Sentinels that the first station's coordinates replace, so station positions are
        ' expected to lie within plus or minus 1,000,000.
        minX = 1000000
        minY = 1000000
        maxX = -1000000
        maxY = -1000000
        For Each currentStation As Station In frmMain.Stations
            If currentStation.Position.X < minX Then
                minX = currentStation.Position.X
            End If
            If currentStation.Position.X > maxX Then
                maxX = currentStation.Position.X
            End If
            If currentStation.Position.Y < minY Then
                minY = currentStation.Position.Y
            End If
            If currentStation.Position.Y > maxY Then
                maxY = currentStation.Position.Y
            End If
        Next
        ' Extends the scroll range 20 units left and 40 units up of the outermost stations. For
        ' example, stations at X 100 to 500 give a horizontal range of 80 to 500.
        minX -= 20
        minY -= 40

        hsbSimulation.Minimum = minX
        hsbSimulation.Maximum = maxX
        vsbSimulation.Minimum = minY
        vsbSimulation.Maximum = maxY
        hsbSimulation.Value = minX
        vsbSimulation.Value = minY

        mnuCopyReport.Enabled = False
        picSimulation.Invalidate()
    End Sub

    ''' <summary>
    ''' ResetSimulation runs last, so btnStart ends up enabled even though it is disabled here.
    ''' </summary>
    Private Sub ResetView(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load, btnReset.Click
        RefreshViewHelper(Me)
        btnStart.Enabled = False
        btnPause.Enabled = False
        _simulation = Nothing
        _selectedStation = Nothing
        _selectedBuffer = Nothing
        mnuCopyReport.Enabled = False

        _centeredFormat.Alignment = StringAlignment.Center
        _centeredFormat.Trimming = StringTrimming.EllipsisCharacter
        _farFormat.Alignment = StringAlignment.Far
        _farFormat.Trimming = StringTrimming.EllipsisCharacter

        ResetSimulation(Nothing, Nothing)
    End Sub

    Private Sub OnStartButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStart.Click
        nudResetStatistics.Enabled = False
        nudSimulationDuration.Enabled = False
        nudSeed.Enabled = False
        btnStart.Enabled = False
        btnPause.Enabled = True

        ' A time of zero means the run has not started since the last reset. The simulation is
        ' rebuilt so a seed changed in the meantime takes effect, while resuming at a later time
        ' keeps the existing state.
        If _simulation.SimulationTime = 0 Then
            _simulation = New Simulation(frmMain.Stations, frmMain.Buffers, CInt(nudSeed.Value))
        End If
        _simulation.Start()
        Me.Focus()

        Do While _simulation.State = Simulation.SimulationStates.Running And _simulation.SimulationTime < nudSimulationDuration.Value
            ' Each pass advances the target time by 2 to the power of the speed slider. For
            ' example, a slider value of 3 adds 8 time units, and the result is clamped to the
            ' duration.
            _elapsedTime = CDec(_simulation.SimulationTime + 2 ^ tbSpeed.Value)
            If _elapsedTime > nudSimulationDuration.Value Then
                _elapsedTime = nudSimulationDuration.Value
            End If
            ' The first time the target passes the warm-up value, time stops exactly there and
            ' statistics are cleared. With warm-up 100, time 96 and speed 3, the target of 104
            ' becomes 100, and the next pass goes to 108.
            If _elapsedTime > nudResetStatistics.Value And Not _isRunning Then
                _elapsedTime = nudResetStatistics.Value
                _simulation.SimulationTime = _elapsedTime
                _simulation.ResetStatistics()
                _isRunning = True
            Else
                _simulation.SimulationTime = _elapsedTime
            End If
            picSimulation.Invalidate()
            ' Lets repaints and other clicks run inside the loop; the loop condition rechecks
            ' State on every pass.
            Application.DoEvents()
        Loop

        ' The report is produced only when the duration is reached, not when the loop ends for
        ' another reason.
        If _simulation.SimulationTime >= nudSimulationDuration.Value Then
            btnStart.Enabled = False
            btnPause.Enabled = False
            nudResetStatistics.Enabled = True
            nudSimulationDuration.Enabled = True
            nudSeed.Enabled = True
            mnuCopyReport.Enabled = True

            Dim reportForm As New Form
            ' The grid is a shared instance. It is removed again before the form is disposed,
            ' because Form.Dispose would otherwise dispose it with the form's child controls.
            reportForm.Controls.Add(Geometry.UiDefaults.C1TableReport)
            reportForm.Text = ""
            reportForm.ShowInTaskbar = False
            reportForm.FormBorderStyle = FormBorderStyle.Sizable
            reportForm.Width = 800
            reportForm.Width = 400

            With Geometry.UiDefaults.C1TableReport
                .Dock = DockStyle.Fill
                .Rows.Count = 0
                .Cols.Fixed = 0
                .Cols.Count = 5
                .Cols(0).Width = 200
                .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(1).Width = 100
                .Cols(2).Width = 100
                .Cols(3).Width = 100
                .Cols(4).Width = 100
                .Cols(1).TextAlign = TextAlignEnum.CenterCenter
                .Cols(2).TextAlign = TextAlignEnum.CenterCenter
                .Cols(3).TextAlign = TextAlignEnum.CenterCenter
                .Cols(4).TextAlign = TextAlignEnum.CenterCenter
                .Styles.EmptyArea.BackColor = SystemColors.Window
                .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
                .Styles.EmptyArea.BackColor = SystemColors.Window
                .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Nodes
                .AutoClipboard = True
                ' Removing before adding keeps exactly one handler attached, however many reports
                ' are shown.
                RemoveHandler .MouseDown, AddressOf ErgebnisTabelledrucken
                AddHandler .MouseDown, AddressOf ErgebnisTabelledrucken
            End With

            _simulation.getReport(frmMain.Stations, frmMain.Buffers)

            ' Sizes the form to the rows that getReport filled plus three rows of space. For
            ' example, 10 rows of 20 pixels give a height of 260.
            reportForm.Height = Geometry.UiDefaults.C1TableReport.Rows.DefaultSize * (Geometry.UiDefaults.C1TableReport.Rows.Count + 3)
            reportForm.Width = 700

            With Geometry.UiDefaults.C1TableReport
                ' Selecting every cell makes Clip return the whole table as text; the selection
                ' then collapses to the first cell.
                .Select(0, 0, .Rows.Count - 1, .Cols.Count - 1)
            End With
            Clipboard.SetText(Geometry.UiDefaults.C1TableReport.Clip)
            Geometry.UiDefaults.C1TableReport.Select(0, 0)

            reportForm.KeyPreview = True
            reportForm.ShowDialog(Me)
            reportForm.Controls.Remove(Geometry.UiDefaults.C1TableReport)
            reportForm.Dispose()
        End If
    End Sub

    ' The handler for the MouseDown events for the grid.
    Public Sub ErgebnisTabelledrucken(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Any mouse press on the grid both prints it and copies it.
        PrintGrid(Geometry.UiDefaults.C1TableReport, "Ergebnis")
        CopyGrid(Geometry.UiDefaults.C1TableReport, Geometry.UiDefaults.C1TableReport.Rows.Count, Geometry.UiDefaults.C1TableReport.Cols.Count)
    End Sub

    ''' <summary>
    ''' Reapplies the same column widths and alignment that the report setup assigns.
    ''' </summary>
    Public Sub frmReport_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        With Geometry.UiDefaults.C1TableReport
            .Cols(0).Width = 200
            .Cols(1).Width = 100
            .Cols(2).Width = 100
            .Cols(3).Width = 100
            .Cols(4).Width = 100

            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter

            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(4).TextAlign = TextAlignEnum.CenterCenter
        End With

    End Sub

End Class
End Namespace
