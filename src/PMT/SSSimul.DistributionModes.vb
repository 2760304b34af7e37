' Handles distribution-mode selection and input checking for the simulation form. Each mode menu
' handler checks its own item, calls ResetState, stores the mode in _intValue1 (gamma 0, normal 1,
' discrete 2, external file 3), enables only the inputs that mode uses, then resets the chart and
' the start caption. ComputeResult checks the discrete probability grid and builds the cumulative
' table ShortValuesC from it. ProcessSteps and OnTimer1Tick together make a blocking wait driven
' by Timer1. Because ResetState reads _intValue1 before a handler replaces it, leaving
' external-file mode also closes file number _bufferSize.
Namespace PMT
    Partial Public Class SSSimul
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Sets result to 0 when the grid is valid, -1 when ML or Mr is not numeric, and 1 after showing
        ''' a sum or order error. The cumulative table is built only when result is 0.
        ''' </summary>
        Private Sub ComputeResult(ByRef result As Integer)

            Dim i As Integer
            Dim total As Single
            Dim unordered As Object

            result = 0
            If Not IsNumeric(ML.Text) OrElse Not IsNumeric(Mr.Text) Then
                result = -1
                Exit Sub
            End If

            ' Mr sets how many grid rows are read. Rows start at 1, so slot 0 of ShortValuesA and
            ' ShortValuesB is never filled here.
            _intValue5 = CInt(Mr.Text)
            total = 0
            For i = 1 To _intValue5
                ' Only ML and Mr pass the numeric test above, so every value cell in column 0 and
                ' probability cell in column 1 must already hold a number.
                ShortValuesA(i) = CSng(CStr(gridProbability(i, 0)))
                ShortValuesB(i) = CSng(CStr(gridProbability(i, 1)))
                total += ShortValuesB(i)
            Next

            Dim firstValue As Single = ShortValuesA(1)
            Dim lastValue As Single = ShortValuesA(_intValue5)

            unordered = 0
            ' Equal neighbours pass and only a drop sets the flag: 1, 3, 3, 5 is accepted but 1,
            ' 4, 2 is flagged.
            For i = 2 To _intValue5
                If ShortValuesA(i) < ShortValuesA(i - 1) Then
                    unordered = 1
                End If
            Next

            ' The sum is rounded to three decimal places before it is compared with 1.
            total = CSng(Math.Round(total, 3))

            ' A sum error is reported before an order error, so the user sees one message per
            ' call. Defaults 0.3 + 0.4 + 0.3 may add to slightly more than 1 as Single, and the
            ' rounding above turns that into exactly 1.
            If total <> 1 Then
                MsgBox(Localization.SharedState.ProbabilitySumMessage & "" & Format(total, ""), MsgBoxStyle.Critical, Me.Text)
                result = 1
            ElseIf unordered = 1 Then
                MsgBox(Localization.SharedState.OrderErrorMessage, MsgBoxStyle.Critical, Me.Text)
                result = 1
            ElseIf (total = 1) And (unordered <> 1) Then
                ' ShortValuesC(i) holds the running sum of probabilities up to row i, with 0 as
                ' the anchor. For 0.3, 0.4, 0.3 it becomes 0, 0.3, 0.7, 1.0.
                ShortValuesC(0) = 0
                For i = 1 To _intValue5
                    ShortValuesC(i) = ShortValuesC(i - 1) + ShortValuesB(i)
                Next
                grpSummary.Visible = True
                tabMain.SelectTab(0)
            End If

        End Sub

        Private Sub ResetState()

            Dim i As Integer
            Dim ctl As Control

            ' Clears the accumulators, tables and shown results so a new mode or run starts from
            ' zero.
            _elapsedTicks = 0
            _baseValue = 0
            _floatValue2 = 0
            _floatValue6 = 0
            _floatValue7 = 0
            _floatValue11 = 0
            _floatValue12 = 0
            _floatValue13 = 0
            Array.Clear(MediumValuesA, 0, MediumValuesA.Length)
            Array.Clear(MediumValuesB, 0, MediumValuesB.Length)
            Array.Clear(MediumValuesC, 0, MediumValuesC.Length)

            ' Only indices 1 to 50 are cleared, and index 0 of both tables is left as it was.
            For i = 1 To 50
                IntTableB(i) = 0
                IntTableA(i) = 0
            Next

            Button1.Text = GetLocalizedResource(5418) & ResourceKeys.CellText.StartText

            For Each ctl In tblStatus.Controls
                If TypeOf ctl Is TextBox Then
                    ctl.Text = ""
                End If
            Next

            For Each ctl In tblResults.Controls
                If TypeOf ctl Is TextBox Then
                    ctl.Text = ""
                End If
            Next

            grpDemand.Text = Localization.SharedState.DemandCaption

            ' The file is closed only while the stored mode is 3, and any exception from closing
            ' it is ignored.
            If _intValue1 = 3 Then
                Try
                    FileClose(_bufferSize)
                Catch ex As Exception
                End Try
            End If

        End Sub

        Private Sub ProcessSteps(ByVal steps As Integer)

            ' Any value below 1 returns at once without waiting. Otherwise steps becomes the timer
            ' interval in milliseconds.
            If steps < 1 Then Exit Sub

            If steps >= 1 Then
                Timer1.Interval = steps
            Else
                Timer1.Interval = 1
            End If

            Timer1.Start()

            ' This blocks the caller while still pumping messages, so other handlers can run
            ' inside this loop. It ends only when something disables the timer, such as
            ' OnTimer1Tick or a non-positive scale.
            Do While Timer1.Enabled
                My.Application.DoEvents()
            Loop

        End Sub

        Private Sub OnNormalDistributionClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NormalverteilungToolStripMenuItem.Click

            mnuNormalDistribution.Checked = True
            mnuDiscreteDistribution.Checked = False
            mnuGammaDistribution.Checked = False
            mnuExternalFile.Checked = False

            ResetState()

            ' Set after ResetState, so ResetState still saw the previous mode.
            _intValue1 = 1

            Evr.Enabled = True
            Svr.Enabled = True
            Mr.Enabled = False

            ChartReset()

            Button1.Text = GetLocalizedResource(5418) & ResourceKeys.CellText.StartText

        End Sub

        Private Sub OnDiscreteDistributionClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiskreteVerteilungToolStripMenuItem.Click

            mnuNormalDistribution.Checked = False
            mnuDiscreteDistribution.Checked = True
            mnuGammaDistribution.Checked = False
            mnuExternalFile.Checked = False

            ResetState()

            ' Clearing Mr makes ComputeResult return -1 until a row count is entered.
            _intValue1 = 2

            Evr.Enabled = False
            Svr.Enabled = False
            Mr.Enabled = True
            Mr.Text = ""

            ' Default probabilities 0.3, 0.4, 0.3 sum to 1, while the value cells start empty and
            ' must be filled before the grid can be converted.
            gridProbability(1, 0) = ""
            gridProbability(2, 0) = ""
            gridProbability(3, 0) = ""
            gridProbability(1, 1) = 0.3
            gridProbability(2, 1) = 0.4
            gridProbability(3, 1) = 0.3

            ChartReset()

            Button1.Text = GetLocalizedResource(5418) & ResourceKeys.CellText.StartText

        End Sub

        Private Sub OnGammaDistributionClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GammaverteilungToolStripMenuItem.Click

            mnuNormalDistribution.Checked = False
            mnuDiscreteDistribution.Checked = False
            mnuGammaDistribution.Checked = True
            mnuExternalFile.Checked = False

            ResetState()

            ' Gamma shares the normal mode's inputs and differs only in this mode number.
            _intValue1 = 0

            Evr.Enabled = True
            Svr.Enabled = True
            Mr.Enabled = False

            ChartReset()

            Button1.Text = GetLocalizedResource(5418) & ResourceKeys.CellText.StartText

        End Sub

        Private Sub OnExternalFileClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExterneDateiToolStripMenuItem.Click

            mnuNormalDistribution.Checked = False
            mnuDiscreteDistribution.Checked = False
            mnuGammaDistribution.Checked = False
            mnuExternalFile.Checked = True

            ' Set before ResetState, unlike the other handlers.
            _intValue1 = 3

            ' Mr keeps whatever enabled state it had from the previous mode.
            Evr.Enabled = False
            Svr.Enabled = False

            ResetState()
            ChartReset()

            Button1.Text = GetLocalizedResource(5418) & ResourceKeys.CellText.StartText

        End Sub

        Private Sub OnTimer1Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

            ' A single tick ends the wait in ProcessSteps, so each call waits one interval.
            Timer1.Stop()

        End Sub

        Private Sub OnScaleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text1.TextChanged

            ' Val gives 0 for non-numeric text, which disables the timer and ends any running
            ' wait. A scale of 2.5 stores 25 in _intValue7.
            If Val(TextBox1.Text) > 0 Then
                Timer1.Enabled = True
                _intValue7 = CInt(Val(TextBox1.Text) * 10)
            Else
                Timer1.Enabled = False
                _intValue7 = 0
            End If

        End Sub

    End Class
End Namespace
