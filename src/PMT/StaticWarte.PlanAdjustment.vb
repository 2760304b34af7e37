' Evaluates a production plan held in LastColumnValues and lets the user move quantities between a
' selected period and a later period. BewerteProduktionsPlan walks each replication block's period
' range taken from _counts and keeps running totals in _bestSolution. Each period's figures come
' from a standardized distance, (cumulative quantity − minimum stock) / lower limit, passed to
' ComputeStandardNormalLoss. The results are written into Grid3 columns 7–9. The edit handlers
' read the period from PeriodenAuswahl, find the next later period with a positive quantity,
' adjust the values, and redraw through CalculateResultGrid between BeginUpdate and EndUpdate.
Namespace PMT
Partial Public Class StaticWarte
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Number of blocks to evaluate; block b spans _counts(b) to _counts(b+1)−1, so _counts needs
    ''' _replicationCount+1 entries.
    ''' </summary>
    Dim _replicationCount As Integer
    Dim _priorBacklog As Single
    Dim _currentOutput As Single
    ''' <summary>
    ''' Scratch standardized value, recomputed up to three times per period.
    ''' </summary>
    Dim _penalty As Single
    ''' <summary>
    ''' Set by every edit handler to the later period that was found, or to one past the last period
    ''' searched when none qualified.
    ''' </summary>
    Dim SelectedIndex As Integer

    ''' <summary>
    ''' Both branches leave exactly one of the two menu items checked, then clear the buffer levels,
    ''' reset, and return to the first tab.
    ''' </summary>
    Private Sub OnBetaServiceLevelClick(sender As Object, e As EventArgs) Handles BetaServicegradToolStripMenuItem.Click
        If AlphaServicegradToolStripMenuItem.Checked Then
            AlphaServicegradToolStripMenuItem.Checked = False
            BetaServicegradToolStripMenuItem.Checked = True
            BetaLabel.Text = ""
        Else
            AlphaServicegradToolStripMenuItem.Checked = True
            BetaServicegradToolStripMenuItem.Checked = False
            BetaLabel.Text = ""
        End If
        Array.Clear(_bufferLevels, 0, _bufferLevels.Length)
        Reset()
        TabControlMain.SelectedIndex = 0
        BetaLabel.Text = ""
    End Sub

    Public Sub BewerteProduktionsPlan()
        Dim iBlock As Integer, iM As Integer, iBs As Integer, iBe As Integer
        Dim rgTabelle As C1.Win.C1FlexGrid.CellRange

        ' Element 0 of each cleared array stays zero and is the base for the iM−1 running sums in
        ' the first period.
        _priorBacklog = 0
        Array.Clear(_bestSolution, 0, _bestSolution.Length)
        Array.Clear(_adjustedValues, 0, _adjustedValues.Length)
        Array.Clear(_delays, 0, _delays.Length)
        Array.Clear(_cumulativeSurplus, 0, _cumulativeSurplus.Length)

        For iBlock = 1 To _replicationCount

            ' With _counts 1, 4, 7, block 1 covers periods 1–3 and block 2 covers periods 4–6.
            iBs = _counts(iBlock)
            iBe = _counts(iBlock + 1) - 1

            For iM = iBs To iBe
                ' _bestSolution is not reset between blocks, so the cumulative quantity carries
                ' over from one block into the next.
                _bestSolution(iM) = _bestSolution(iM - 1) + LastColumnValues(iM)
                ' For example, cumulative 120, minimum stock 100 and limit 20 give a penalty of 1,
                ' so the output is the loss value for 1 times 20.
                _penalty = (_bestSolution(iM) - _minimumStock(iM)) / _lowerLimits(iM)
                _currentOutput = CSng(ComputeStandardNormalLoss(_penalty)) * _lowerLimits(iM)
                _errors(iM) = _currentOutput

                ' The backlog uses the previous period's minimum stock and limit, and period 1 has
                ' no predecessor.
                If iM > 1 Then
                    _penalty = (_bestSolution(iM) - _minimumStock(iM - 1)) / _lowerLimits(iM - 1)
                    _backlog(iM) = CSng(ComputeStandardNormalLoss(_penalty)) * _lowerLimits(iM - 1)
                Else
                    _backlog(iM) = 0
                End If
                _priorBacklog = _backlog(iM)

                _delays(iM) = _currentOutput - _priorBacklog
                ' A nonzero code starts a new running sum at this period; code 0 adds to the
                ' previous sum.
                If ThirdColumnCodes(iM) = 0 Then
                    _cumulativeSurplus(iM) = _cumulativeSurplus(iM - 1) + _delays(iM)
                Else
                    _cumulativeSurplus(iM) = _delays(iM)
                End If

                _penalty = (_bestSolution(iM) - _minimumStock(iM)) / _lowerLimits(iM)
                _adjustedValues(iM) = _bestSolution(iM) - _minimumStock(iM) + CSng(ComputeStandardNormalLoss(_penalty)) * _lowerLimits(iM)
            Next iM
        Next

        ' Column 9 shows 1 − surplus / scale; a surplus of 5 on a scale of 100 shows 0.95.
        For iM = 1 To _periodCount
            Grid3(iM, 7) = Format(_adjustedValues(iM), "")
            Grid3(iM, 8) = Format(_delays(iM), "")
            Grid3(iM, 9) = Format(1 - _cumulativeSurplus(iM) / Scales(iM), "")

            rgTabelle = Grid3.GetCellRange(iM, 9, iM, 9)
            ' Green marks a period whose next period has code 1, and also the final period.
            If ThirdColumnCodes(iM + 1) = 1 Or iM = _periodCount Then
                rgTabelle.StyleNew.BackColor = Color.LightGreen
            Else
                rgTabelle.StyleNew.BackColor = Color.White
            End If
        Next
    End Sub

    Private Function FormatValue(ByVal xWert As Single) As String
        ' Values below 0.0001, including negatives, give an empty string.
        If xWert >= 0.0001 Then
            FormatValue = Format$(xWert, StrF6)
        Else
            FormatValue = vbNullString
        End If
    End Function

    Private Sub OnUnusedEvent(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Moves the TxtIncrement amount from the selected period to the found later period. For
    ''' example, period 3 holding 50 with increment 10 drops to 40, and the later period gains 10.
    ''' </summary>
    Private Sub PushIncrementToLaterPeriod(sender As Object, e As EventArgs) Handles NumericUpDnWithUpDnBtnEventHandlers1.DownButtonClicked
        Dim iZ As Integer
        Dim iR As Integer

        Grid3.BeginUpdate()
        iZ = CInt(Val(PeriodenAuswahl.Text))

        For iR = iZ + 1 To _periodCount
            If LastColumnValues(iR) > 0 Then Exit For
        Next
        SelectedIndex = iR

        ' Stops when no later period qualifies or when the selected period would drop below zero.
        If iR > _periodCount OrElse LastColumnValues(iZ) - Val(TxtIncrement.Text) < 0 Then
            Grid3.EndUpdate()
            Exit Sub
        End If

        LastColumnValues(iZ) -= Val(TxtIncrement.Text)
        LastColumnValues(iR) += Val(TxtIncrement.Text)
        CalculateResultGrid(Nothing, Nothing)
        Grid3.EndUpdate()
    End Sub

    Private Sub PullIncrementFromLaterPeriod(sender As Object, e As EventArgs) Handles NumericUpDnWithUpDnBtnEventHandlers1.UpButtonClicked
        Dim iZ As Integer
        Dim iR As Integer

        Grid3.BeginUpdate()
        iZ = CInt(Val(PeriodenAuswahl.Text))

        For iR = iZ + 1 To _periodCount
            If LastColumnValues(iR) > 0 Then Exit For
        Next
        SelectedIndex = iR

        ' Only the later period is kept from going negative here.
        If LastColumnValues(iR) - Val(TxtIncrement.Text) < 0 Then
            Grid3.EndUpdate()
            Exit Sub
        End If

        LastColumnValues(iZ) += Val(TxtIncrement.Text)
        LastColumnValues(iR) -= Val(TxtIncrement.Text)
        CalculateResultGrid(Nothing, Nothing)
        Grid3.EndUpdate()
    End Sub

    ''' <summary>
    ''' Changes only the selected period, so the plan total changes; the search only updates
    ''' SelectedIndex.
    ''' </summary>
    Private Sub IncreaseSelectedPeriod(sender As Object, e As EventArgs) Handles NumericUpIsoliert.ValueChanged
        Dim iZ As Integer
        Dim iR As Integer

        Grid3.BeginUpdate()
        iZ = CInt(Val(PeriodenAuswahl.Text))

        For iR = iZ + 1 To _periodCount
            If LastColumnValues(iR) > 0 Then Exit For
        Next
        SelectedIndex = iR

        LastColumnValues(iZ) += 1
        CalculateResultGrid(Nothing, Nothing)
        Grid3.EndUpdate()
    End Sub

    Private Sub DecreaseSelectedPeriod(sender As Object, e As EventArgs) Handles NumericDownIsoliert.ValueChanged
        Dim iZ As Integer
        Dim iR As Integer

        Grid3.BeginUpdate()
        iZ = CInt(Val(PeriodenAuswahl.Text))

        For iR = iZ + 1 To _periodCount
            If LastColumnValues(iR) > 0 Then Exit For
        Next
        SelectedIndex = iR

        LastColumnValues(iZ) -= 1
        CalculateResultGrid(Nothing, Nothing)
        Grid3.EndUpdate()
    End Sub

    ''' <summary>
    ''' Moves one unit so the total stays the same, and only when a later positive period exists.
    ''' </summary>
    Private Sub PullUnitFromLaterPeriod(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        Dim iZ As Integer
        Dim iR As Integer

        Grid3.BeginUpdate()
        iZ = CInt(Val(PeriodenAuswahl.Text))

        For iR = iZ + 1 To _periodCount
            If LastColumnValues(iR) > 0 Then Exit For
        Next
        SelectedIndex = iR

        If iR > _periodCount Then
            Grid3.EndUpdate()
            Exit Sub
        End If
        LastColumnValues(iZ) += 1
        LastColumnValues(iR) -= 1
        CalculateResultGrid(Nothing, Nothing)
        Grid3.EndUpdate()
    End Sub

    Private Sub PushUnitToLaterPeriod(sender As Object, e As EventArgs) Handles NumericUpDown2.ValueChanged
        Dim iZ As Integer
        Dim iR As Integer

        Grid3.BeginUpdate()
        iZ = CInt(Val(PeriodenAuswahl.Text))

        For iR = iZ + 1 To _periodCount
            If LastColumnValues(iR) > 0 Then Exit For
        Next
        SelectedIndex = iR

        If iR > _periodCount Then
            Grid3.EndUpdate()
            Exit Sub
        End If
        LastColumnValues(iZ) -= 1
        LastColumnValues(iR) += 1
        CalculateResultGrid(Nothing, Nothing)
        Grid3.EndUpdate()
    End Sub

End Class

End Namespace
