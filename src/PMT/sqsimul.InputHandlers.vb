' Event handlers of the sqsimul form respond to menu clicks, text box edits, grid edits, timer
' ticks and form resizing. Most input changes end in ResetBuffers followed by ChartReset, so
' stored results and plotted series are dropped together. The ML and MR boxes set _lastColumn and
' _bestRun, which are the number of filled rows that fgProbL and fgProb keep and that
' SummeausgebenL and Summeausgeben add up. The scale box and the automatic check box share one
' timer, and each turns it on or off.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class sqsimul
        Inherits Form

        ''' <summary>
        ''' Leaves only the external file item checked among the four distribution items, and
        ''' disables the expected value, sigma and MR inputs. Buffers and chart are then cleared so
        ''' no results from the previous distribution remain.
        ''' </summary>
        Private Sub SelectExternalFileDistribution(sender As Object, e As EventArgs) Handles ExterneDateiToolStripMenuItem.Click
            SetMenuItemChecked(GetNormalDistributionMenuItem(Me), False)
            SetMenuItemChecked(GetDiskreteDistributionMenuItem(Me), False)
            SetMenuItemChecked(GetGammaDistributionMenuItem(Me), False)
            SetMenuItemChecked(GetExternalFileMenuItem(Me), True)
            _currentPeriod = 3
            SetControlEnabled(GetEvRControl(Me), False)
            SetControlEnabled(GetSigmaValueBox(Me), False)
            SetControlEnabled(GetMrControl(Me), False)
            ResetBuffers()
            ChartReset()
            SetButtonText(GetFirstButton(Me), ConcatStrings(GetCaqrcObject(5418), Localization.SharedState.StartCaption))
        End Sub

        Private Sub OnTimer1Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
            ' The tick does nothing except hand the timer to StopTimer.
            StopTimer(GetTimer(Me))
        End Sub

        Private Sub OnScaleChanged(sender As Object, e As EventArgs) Handles Text1.TextChanged
            ' A positive scale turns the timer on and stores ten times the value, rounded, in
            ' _periodCount; for example, 1.5 gives 15. Zero or a negative value turns the timer
            ' off and sets _periodCount to 0.
            If ParseDouble(GetTextBoxText(GetText1Box(Me))) > 0 Then
                SetTimerEnabled(GetTimer(Me), True)
                _periodCount = CInt(RoundValue(ParseDouble(GetTextBoxText(GetText1Box(Me))) * 10.0))
            Else
                SetTimerEnabled(GetTimer(Me), False)
                _periodCount = 0
            End If
        End Sub

        Private Sub OnAutomaticCheckedChanged(sender As Object, e As EventArgs) Handles chkAutomatisch.CheckedChanged
            ' While automatic mode is checked, _runCount is held at -1 and the timer is on;
            ' unchecking sets it to 0 and turns the timer off.
            If IsCheckBoxChecked(GetAutomaticCheckBox(Me)) Then
                _runCount = -1
                SetTimerEnabled(GetTimer(Me), True)
            Else
                _runCount = 0
                SetTimerEnabled(GetTimer(Me), False)
            End If
        End Sub

        Private Sub ToggleGraphMenuItem(sender As Object, e As EventArgs) Handles GraphikToolStripMenuItem.Click
            ' Inverts the checked state of the graph menu item.
            If IsMenuChecked(GetGraphMenuItem(Me)) Then
                SetMenuItemChecked(GetGraphMenuItem(Me), False)
            Else
                SetMenuItemChecked(GetGraphMenuItem(Me), True)
            End If
        End Sub

        ''' <summary>
        ''' On every form resize, both probability grids split their client width evenly between
        ''' columns 0 and 1. The waiting grid gives a third to column 0 and two thirds to column 1;
        ''' for example, a width of 300 gives 150 and 150, and 100 and 200.
        ''' </summary>
        Private Sub OnLayoutColumns(sender As Object, e As EventArgs) Handles MyBase.Resize
            Dim gridSize As Size
            Dim column As Object

            Dim probLGrid As C1FlexGrid = CType(GetFgProbL(Me), C1FlexGrid)
            column = GetColumnAt(GetGridColumns(probLGrid), 0)
            gridSize = GetClientSize(probLGrid)
            SetColumnWidth(column, CInt(RoundValue(gridSize.Width / 2)))
            column = GetColumnAt(GetGridColumns(probLGrid), 1)
            gridSize = GetClientSize(probLGrid)
            SetColumnWidth(column, CInt(RoundValue(gridSize.Width / 2)))
            probLGrid = Nothing

            Dim probGrid As C1FlexGrid = CType(GetFgProb(Me), C1FlexGrid)
            column = GetColumnAt(GetGridColumns(probGrid), 0)
            gridSize = GetClientSize(probGrid)
            SetColumnWidth(column, CInt(RoundValue(gridSize.Width / 2)))
            column = GetColumnAt(GetGridColumns(probGrid), 1)
            gridSize = GetClientSize(probGrid)
            SetColumnWidth(column, CInt(RoundValue(gridSize.Width / 2)))
            probGrid = Nothing

            Dim waitGrid As C1FlexGrid = CType(GetFgWarten(Me), C1FlexGrid)
            column = GetColumnAt(GetGridColumns(waitGrid), 0)
            gridSize = GetClientSize(waitGrid)
            SetColumnWidth(column, CInt(RoundValue(gridSize.Width / 3)))
            column = GetColumnAt(GetGridColumns(waitGrid), 1)
            gridSize = GetClientSize(waitGrid)
            SetColumnWidth(column, CInt(RoundValue(gridSize.Width / 3 * 2)))
            waitGrid = Nothing
        End Sub

        Private Sub OnFgProbAfterEdit(sender As Object, e As RowColEventArgs) Handles fgProb.AfterEdit
            Summeausgeben()
        End Sub

        Private Sub OnFgProbLAfterEdit(sender As Object, e As RowColEventArgs) Handles fgProbL.AfterEdit
            SummeausgebenL()
        End Sub

        ''' <summary>
        ''' Adds the column 1 values of rows 1 to _bestRun in fgProb and shows the formatted total.
        ''' If _bestRun is below 1, the loop is skipped and 0 is shown.
        ''' </summary>
        Public Sub Summeausgeben()
            Dim sum As Single
            Dim row As Integer

            sum = 0
            For row = 1 To _bestRun
                sum += ConvertToFloat(ToStringValue2(GetCellValue(GetFgProb(Me), row, 1)))
            Next
            SetTextBoxText(GetSumTextBox(Me), FormatValue(sum, GetCaqrcObject(31726)))
        End Sub

        ''' <summary>
        ''' Same total as Summeausgeben, but for fgProbL and its sum box.
        ''' </summary>
        Public Sub SummeausgebenL()
            Dim sum As Single
            Dim row As Integer

            sum = 0
            ' Only rows 1 to _lastColumn are summed, matching the rows left filled by
            ' ValidateMLCount.
            For row = 1 To _lastColumn
                sum += ConvertToFloat(ToStringValue2(GetCellValue(GetFgProbL(Me), row, 1)))
            Next
            SetTextBoxText(GetSumLTextBox(Me), FormatValue(sum, GetCaqrcObject(31726)))
        End Sub

        Private Sub ValidateMLCount(sender As Object, e As EventArgs) Handles ML.Leave
            Dim range As CellRange

            ' A count that rounds to at least 1 is accepted. Rows after _lastColumn, up to the
            ' last row, are cleared in columns 0 and 1. A single remaining row is set to 1.0, so
            ' its total comes out as 1.
            If CInt(RoundValue(ParseDouble(GetTextBoxText(GetMLControl(Me))))) >= 1 Then
                _lastColumn = ParseInt(GetTextBoxText(GetMLControl(Me)))
                range = GetCellRange15(GetFgProbL(Me), _lastColumn + 1, 0, GetRowCount(GetGridRows(GetFgProbL(Me))) - 1, 1)
                range.Clear(ClearFlags.Content)
                If _lastColumn = 1 Then
                    SetGridCell(GetFgProbL(Me), 1, 1, 1.0)
                End If
                SummeausgebenL()
                SetButtonText(GetFirstButton(Me), GetCaqrcObject(32438))
                ResetBuffers()
            Else
                ' A rejected count goes to ProcessSimulationItem, and the box is refilled with
                ' preset text that is selected so the user can type over it.
                ProcessSimulationItem(GetMLControl(Me))
                SetTextBoxText(GetMLControl(Me), GetCaqrcObject(28086))
                SelectAllText(GetMLControl(Me))
            End If
        End Sub

        Private Sub ValidateMRCount(sender As Object, e As EventArgs) Handles MarginResultBox.Leave
            Dim range As CellRange

            ' Follows the same steps as ValidateMLCount, applied to the MR box, fgProb and
            ' _bestRun.
            If CInt(RoundValue(ParseDouble(GetTextBoxText(GetMrControl(Me))))) >= 1 Then
                _bestRun = ParseInt(GetTextBoxText(GetMrControl(Me)))
                range = GetCellRange15(GetFgProb(Me), _bestRun + 1, 0, GetRowCount(GetGridRows(GetFgProb(Me))) - 1, 1)
                range.Clear(ClearFlags.Content)
                If _bestRun = 1 Then
                    SetGridCell(GetFgProb(Me), 1, 1, 1.0)
                End If
                Summeausgeben()
                SetButtonText(GetFirstButton(Me), GetCaqrcObject(32438))
                ResetBuffers()
            Else
                ProcessSimulationItem(GetMrControl(Me))
                SetTextBoxText(GetMrControl(Me), GetCaqrcObject(28086))
                SelectAllText(GetMrControl(Me))
            End If
        End Sub

        Private Sub OnExpectedValueChanged(sender As Object, e As EventArgs) Handles ExpectedValueBox.TextChanged
            ' The parsed expected value is written to the shared Geometry.UiDefaults before
            ' clearing, so later runs read the new value.
            Geometry.UiDefaults.EvRValue = ConvertToFloat(GetTextBoxText(GetEvRControl(Me)))
            ResetBuffers()
            ChartReset()
        End Sub

        Private Sub OnSigmaValueChanged(sender As Object, e As EventArgs) Handles SigmaValueBox.TextChanged
            ' The sigma box writes its value to Geometry.UiDefaults.PaymentValue.
            Geometry.UiDefaults.PaymentValue = ConvertToFloat(GetTextBoxText(GetSigmaValueBox(Me)))
            ResetBuffers()
            ChartReset()
        End Sub

        Private Sub OnReloadChart(sender As Object, e As EventArgs) Handles BMenge.TextChanged
            ' Any edit to this box makes stored results invalid, so buffers and chart are cleared.
            ResetBuffers()
            ChartReset()
        End Sub

        Private Sub OnRedrawChart(sender As Object, e As EventArgs) Handles Bpunkt.TextChanged
            ResetBuffers()
            ChartReset()
        End Sub

        ''' <summary>
        ''' Removes every series from FlexChart1; all the input handlers here call this as their
        ''' shared chart-clearing step.
        ''' </summary>
        Public Sub ChartReset()
            ClearSeries(CType(GetFlexChart1(Me), C1.Win.Chart.FlexChart).Series)
        End Sub

        Private Sub OnPanelPaint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        End Sub
    End Class
End Namespace
