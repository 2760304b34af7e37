' Handles the choice of input distribution for the simulation form and prepares the state that a
' run reads. Each menu handler checks one of four menu items, calls ResetBuffers, stores a mode
' code in _currentPeriod (1, 2 or 0), enables only the input controls that mode uses, and resets
' the chart. For the discrete mode, ScanSeries reads the value and probability grid, rejects it if
' the probabilities do not sum to one or the values decrease, and builds cumulative probabilities.
' SetPlaybackSpeed starts the form timer and keeps pumping messages until the timer stops.
Namespace PMT
    Partial Public Class sqsimul
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Reports through retval: 0 when the table is accepted, -1 when the row count is not
        ''' numeric, and 1 after showing an error box for a bad sum or ordering.
        ''' </summary>
        Private Sub ScanSeries(ByRef retval As Integer)
            Dim row As Integer
            Dim total As Single
            Dim outOfOrder As Object
            retval = 0
            If Not IsNumeric(GetMrControl(Me).Text) Then
                retval = -1
                Return
            End If
            ' The row count in this control sets how many grid rows are read, so the arrays must
            ' hold at least _bestRun + 1 entries.
            _bestRun = CInt(GetMrControl(Me).Text)
            total = 0
            ' Grid column 0 gives each outcome value and column 1 its probability, both stored
            ' from index 1 upward.
            For row = 1 To _bestRun
                PeakLevels(row) = CSng(CStr(GetFgProb(Me)(row, 0)))
                TrendLevels(row) = CSng(CStr(GetFgProb(Me)(row, 1)))
                total = total + TrendLevels(row)
            Next
            Dim firstPeak As Single = PeakLevels(1)
            Dim lastPeak As Single = PeakLevels(_bestRun)
            outOfOrder = 0
            ' controlla che l' ultimo tempo sia maggiore del penultimo
            For row = 2 To _bestRun
                If PeakLevels(row) < PeakLevels(row - 1) Then
                    outOfOrder = 1
                End If
            Next
            ' The sum goes through a format pattern and keeps its first five characters before the
            ' comparison with 1, so the test uses that shortened text value and not the raw Single
            ' sum.
            total = CSng(Strings.Left(Format(total, GetCaqrcObject(6982)), 5))
            If total <> 1 Then
                MsgBox(Localization.SharedState.PwjBImAcbpU & GetCaqrcObject(2248) & Format(total, GetCaqrcObject(6982)), MsgBoxStyle.Critical, Me.Text)
                retval = 1
                Return
            End If
            If outOfOrder = 1 Then
                MsgBox(Localization.SharedState.DbbBtSP7kpf, MsgBoxStyle.Critical, Me.Text)
                retval = 1
                Return
            End If
            If total = 1 And outOfOrder <> 1 Then
                ' Index 0 is a zero base, so each entry is a running total: probabilities 0.1,
                ' 0.4, 0.5 give cumulative values 0.1, 0.5 and 1.0.
                RecoveryLevels(0) = 0
                For row = 1 To _bestRun
                    RecoveryLevels(row) = RecoveryLevels(row - 1) + TrendLevels(row)
                Next
                GetGroupBox5(Me).Visible = True
                GetTabControl1(Me).SelectedIndex = 0
            End If
        End Sub

        ''' <summary>
        ''' Clears the counters, level arrays, slot tallies, result text boxes and records, so that
        ''' a change of distribution starts from empty statistics.
        ''' </summary>
        Private Sub ResetBuffers()
            Dim index As Integer
            Dim ctrl As Control
            _elapsedTicks2 = 0
            _peakLoad = 0
            _accumulator = 0
            _serviceLevel = 0
            _demandVariance = 0
            _lowestLevel = 0
            _maxDemand = 0
            _gammaShape = 0
            Array.Clear(LoadLevels, 0, LoadLevels.Length)
            Array.Clear(DemandLevels, 0, DemandLevels.Length)
            Array.Clear(SupplyLevels, 0, SupplyLevels.Length)
            ' Only slots 1 through 50 are zeroed, and entry 0 of both arrays is left unchanged.
            For index = 1 To 50
                SlotIndexes(index) = 0
                SlotCounts(index) = 0
            Next
            GetFirstButton(Me).Text = GetCaqrcObject(5418) & Localization.SharedState.StartCaption
            ' Any exception from clearing the record list or the waiting histogram is discarded,
            ' so the reset continues.
            Try
                RecordList.Clear()
                Array.Clear(Geometry.UiDefaults.WaitingHistogram, 0, CType(Geometry.UiDefaults.WaitingHistogram, Array).Length)
            Catch ex As Exception
            End Try
            For Each ctrl In GetTableLayoutPanel4(Me).Controls
                If TypeOf ctrl Is TextBox Then
                    ctrl.Text = ""
                End If
            Next
            For Each ctrl In GetTableLayoutPanel5(Me).Controls
                If TypeOf ctrl Is TextBox Then
                    ctrl.Text = ""
                End If
            Next
            GetGroupBox3(Me).Text = Localization.SharedState.eK6Bty7l3YH
            ' In mode 3 a file opened under the number held in _initialSize is closed, and an
            ' error from that close is ignored.
            If _currentPeriod = 3 Then
                Try
                    FileClose(_initialSize)
                Catch
                End Try
            End If
        End Sub

        ''' <summary>
        ''' An interval below 1 returns at once without starting the timer, because a Windows Forms
        ''' timer rejects intervals that are not positive.
        ''' </summary>
        Private Sub SetPlaybackSpeed(ByVal interval As Integer)
            If interval < 1 Then
                Return
            End If
            GetTimer(Me).Interval = interval
            GetTimer(Me).Start()
            ' Nothing in this loop stops the timer, so the call blocks until Enabled turns False,
            ' and DoEvents keeps the form processing messages meanwhile.
            Do While GetTimer(Me).Enabled
                My.Application.DoEvents()
            Loop
        End Sub

        ''' <summary>
        ''' Normal mode uses the two parameter inputs and disables the row-count control used by the
        ''' discrete table.
        ''' </summary>
        Private Sub SelectNormalDistribution(ByVal sender As Object, ByVal e As EventArgs) Handles NormalverteilungToolStripMenuItem.Click
            GetNormalDistributionMenuItem(Me).Checked = True
            GetDiskreteDistributionMenuItem(Me).Checked = False
            GetGammaDistributionMenuItem(Me).Checked = False
            GetExternalFileMenuItem(Me).Checked = False
            ResetBuffers()
            _currentPeriod = 1
            GetEvRControl(Me).Enabled = True
            GetParameterControl(Me).Enabled = True
            GetMrControl(Me).Enabled = False
            ChartReset()
            GetFirstButton(Me).Text = GetCaqrcObject(5418) & Localization.SharedState.StartCaption
        End Sub

        ''' <summary>
        ''' Discrete mode disables the parameter inputs and fills the grid with a default table that
        ''' ScanSeries can later validate.
        ''' </summary>
        Private Sub SelectDiscreteDistribution(ByVal sender As Object, ByVal e As EventArgs) Handles DiskreteVerteilungToolStripMenuItem.Click
            GetNormalDistributionMenuItem(Me).Checked = False
            GetDiskreteDistributionMenuItem(Me).Checked = True
            GetGammaDistributionMenuItem(Me).Checked = False
            GetExternalFileMenuItem(Me).Checked = False
            ResetBuffers()
            _currentPeriod = 2
            GetEvRControl(Me).Enabled = False
            GetParameterControl(Me).Enabled = False
            GetMrControl(Me).Enabled = True
            GetMrControl(Me).Text = GetCaqrcObject(41182)
            GetFgProb(Me)(1, 0) = GetCaqrcObject(2254)
            GetFgProb(Me)(2, 0) = GetCaqrcObject(28086)
            GetFgProb(Me)(3, 0) = GetCaqrcObject(5342)
            GetFgProb(Me)(1, 1) = 0.1
            GetFgProb(Me)(2, 1) = 0.4
            GetFgProb(Me)(3, 1) = 0.5
            GetMrControl(Me).Enabled = True
            GetMrControl(Me).Text = GetCaqrcObject(21934)
            ' These assignments overwrite the first three rows and the row count set just above,
            ' so the grid ends with five value and probability rows.
            GetFgProb(Me)(1, 0) = GetCaqrcObject(28086)
            GetFgProb(Me)(2, 0) = GetCaqrcObject(5342)
            GetFgProb(Me)(3, 0) = GetCaqrcObject(41182)
            GetFgProb(Me)(4, 0) = GetCaqrcObject(5348)
            GetFgProb(Me)(5, 0) = GetCaqrcObject(21934)
            GetFgProb(Me)(1, 1) = GetCaqrcObject(285912)
            GetFgProb(Me)(2, 1) = GetCaqrcObject(285912)
            GetFgProb(Me)(3, 1) = GetCaqrcObject(285922)
            GetFgProb(Me)(4, 1) = GetCaqrcObject(267572)
            GetFgProb(Me)(5, 1) = GetCaqrcObject(267572)
            ' _bestRun is parsed from the row count just written, so it matches the filled rows
            ' before any call to ScanSeries.
            _bestRun = CInt(GetMrControl(Me).Text)
            ChartReset()
            GetFirstButton(Me).Text = GetCaqrcObject(5418) & Localization.SharedState.StartCaption
        End Sub

        ''' <summary>
        ''' Gamma mode enables the same parameter inputs as normal mode and differs only in its mode
        ''' code 0.
        ''' </summary>
        Private Sub SelectGammaDistribution(ByVal sender As Object, ByVal e As EventArgs) Handles GammaverteilungToolStripMenuItem.Click
            GetNormalDistributionMenuItem(Me).Checked = False
            GetDiskreteDistributionMenuItem(Me).Checked = False
            GetGammaDistributionMenuItem(Me).Checked = True
            GetExternalFileMenuItem(Me).Checked = False
            ResetBuffers()
            _currentPeriod = 0
            GetEvRControl(Me).Enabled = True
            GetParameterControl(Me).Enabled = True
            GetMrControl(Me).Enabled = False
            ChartReset()
            GetFirstButton(Me).Text = GetCaqrcObject(5418) & Localization.SharedState.StartCaption
        End Sub

    End Class
End Namespace
