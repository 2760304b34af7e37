Namespace PMT
Partial Public Class frmSimulation

    ' The designer code and some pieces name the declared controls differently; each alias reads
    ' and sets the declared WithEvents field.
    Friend Property SimulationPictureBox As PictureBox
        Get
            Return pbSimulation
        End Get
        Set(value As PictureBox)
            pbSimulation = value
        End Set
    End Property

    Friend Property picSimulation As PictureBox
        Get
            Return pbSimulation
        End Get
        Set(value As PictureBox)
            pbSimulation = value
        End Set
    End Property

    Friend Property ContextMenuSimulation As ContextMenuStrip
        Get
            Return mnuContextSimulation
        End Get
        Set(value As ContextMenuStrip)
            mnuContextSimulation = value
        End Set
    End Property

    Friend Property CopyReportMenuItem As ToolStripMenuItem
        Get
            Return mnuCopyReportToClipboard
        End Get
        Set(value As ToolStripMenuItem)
            mnuCopyReportToClipboard = value
        End Set
    End Property

    Friend Property mnuCopyReport As ToolStripMenuItem
        Get
            Return mnuCopyReportToClipboard
        End Get
        Set(value As ToolStripMenuItem)
            mnuCopyReportToClipboard = value
        End Set
    End Property

    Friend Property SimulationVScrollBar As VScrollBar
        Get
            Return scrlSimulationV
        End Get
        Set(value As VScrollBar)
            scrlSimulationV = value
        End Set
    End Property

    Friend Property vsbSimulation As VScrollBar
        Get
            Return scrlSimulationV
        End Get
        Set(value As VScrollBar)
            scrlSimulationV = value
        End Set
    End Property

    Friend Property SimulationHScrollBar As HScrollBar
        Get
            Return scrlSimulationH
        End Get
        Set(value As HScrollBar)
            scrlSimulationH = value
        End Set
    End Property

    Friend Property hsbSimulation As HScrollBar
        Get
            Return scrlSimulationH
        End Get
        Set(value As HScrollBar)
            scrlSimulationH = value
        End Set
    End Property

    Friend Property StartButton As Button
        Get
            Return btnStart
        End Get
        Set(value As Button)
            btnStart = value
        End Set
    End Property

    Friend Property PauseButton As Button
        Get
            Return btnPause
        End Get
        Set(value As Button)
            btnPause = value
        End Set
    End Property

    Friend Property ResetButton As Button
        Get
            Return btnReset
        End Get
        Set(value As Button)
            btnReset = value
        End Set
    End Property

    Friend Property SpeedTrackBar As TrackBar
        Get
            Return tbSpeed
        End Get
        Set(value As TrackBar)
            tbSpeed = value
        End Set
    End Property

    Friend Property SimulationDurationUpDown As NumericUpDown
        Get
            Return nudSimulationDuration
        End Get
        Set(value As NumericUpDown)
            nudSimulationDuration = value
        End Set
    End Property

    Friend Property ResetStatisticsUpDown As NumericUpDown
        Get
            Return nudResetStatisticsAt
        End Get
        Set(value As NumericUpDown)
            nudResetStatisticsAt = value
        End Set
    End Property

    Friend Property nudResetStatistics As NumericUpDown
        Get
            Return nudResetStatisticsAt
        End Get
        Set(value As NumericUpDown)
            nudResetStatisticsAt = value
        End Set
    End Property

    Friend Property SeedUpDown As NumericUpDown
        Get
            Return nudSeed
        End Get
        Set(value As NumericUpDown)
            nudSeed = value
        End Set
    End Property

    Friend Property SpeedColorsPanel As Panel
        Get
            Return pnlSpeedColors
        End Get
        Set(value As Panel)
            pnlSpeedColors = value
        End Set
    End Property

    ' Accessors GetX(Me): the form's own controls.
    Friend Shared Function GetSpeedColorsPanel(form As frmSimulation) As Panel
        Return form.pnlSpeedColors
    End Function

    Friend Shared Function GetResetStatisticsUpDown(form As frmSimulation) As NumericUpDown
        Return form.nudResetStatisticsAt
    End Function

    Friend Shared Function GetSimulationDurationUpDown(form As frmSimulation) As NumericUpDown
        Return form.nudSimulationDuration
    End Function

    Friend Shared Function GetSimulationPictureBox(form As frmSimulation) As PictureBox
        Return form.pbSimulation
    End Function

    Friend Shared Function GetSimulationVScrollBar(form As frmSimulation) As VScrollBar
        Return form.scrlSimulationV
    End Function

    Friend Shared Function GetSimulationHScrollBar(form As frmSimulation) As HScrollBar
        Return form.scrlSimulationH
    End Function

    ' The report grid Simulation.getReport fills: the one shared result grid.
    Friend Shared ReadOnly Property Grid As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return Geometry.UiDefaults.C1TableReport
        End Get
    End Property

    ' Mouse down on the report grid: print it with its title, and copy it (pomall's grid jobs).
    Friend Shared Sub PrintGrid(grid As Object, title As Object)
        fgDrucken(grid, title)
    End Sub

    Friend Shared Sub CopyGrid(grid As Object, rows As Integer, cols As Integer)
        fgKopieren(grid, rows, cols)
    End Sub

End Class
End Namespace
