' Builds single-sampling plans from the Poisson approximation and lists them in the list2 grid.
' The same form also has handlers for grid layout and export. ComputeSamplingPlans reads AQL,
' LTPD, alpha and beta from four text boxes. For each risk it finds the acceptance number whose
' sample size best balances both risks, then scans the sample sizes between the two risk plans to
' settle on one compromise plan. That plan is written to AppResources.FontDefaults. Resizing list2
' redistributes its column widths, and the context-menu item passes the grid it was opened on to
' SaveGridToFile.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class NCForm
    Inherits System.Windows.Forms.Form

#Region "Method"

    ''' <summary>
    ''' Searches the sample size and acceptance number for both risks and lists the plans in the grid.
    ''' </summary>
    Private Sub ComputeSamplingPlans()

        Dim index, riskIndex, acceptCount, acceptNumber As Integer
        Dim stopFlag, lambdaStep, firstTerm As Single
        Dim divisor, power As Integer
        Dim firstNext, residual, lastResidual, candidate, firstMean, secondMean, secondTerm, secondNext, searchStep As Single
        Dim firstSum, secondSum, bestIndex As Object
        Dim aql, alpha, ltpd, beta, lambda As Single
        Dim acceptAtAql(), acceptAtLtpd() As Single
        Dim sampleSizes(,) As Integer
        Dim deviation(), bestAcceptNumber(), bestSampleSize(), bestAcceptAql(), bestAcceptLtpd(), bestDeviation() As Single
        Dim rowRange As CellRange
        Dim searchPending As Boolean

        ' Per-acceptance-number arrays hold indices 0 to 50, matching the c loop. The best* arrays
        ' are indexed by riskIndex: 0 for the producer's risk alpha, 1 for the consumer's risk
        ' beta.
        acceptAtAql = New Single(50) {}
        acceptAtLtpd = New Single(50) {}
        sampleSizes = New Integer(50, 2) {}
        deviation = New Single(50) {}
        bestAcceptNumber = New Single(2) {}
        bestSampleSize = New Single(2) {}
        bestAcceptAql = New Single(2) {}
        bestAcceptLtpd = New Single(2) {}
        bestDeviation = New Single(2) {}

        ' AQL and LTPD are scaled by 100 here and divided by 100 wherever they become a defect
        ' rate, so a box value of 0.01 gives a rate of 0.01. CSng raises InvalidCastException on
        ' non-numeric text.
        aql = CSng(Me.txtein1.Text) * 100
        ltpd = CSng(Me.txtein2.Text) * 100
        alpha = CSng(Me.txtein3.Text)
        beta = CSng(Me.txtein4.Text)

        ' Keeps only the header row, so each run replaces the previous listing.
        Me.list2.Rows.Count = 1

        ' Pass 0 fits the producer's risk (acceptance probability 1 - alpha at AQL); pass 1 fits
        ' the consumer's risk (acceptance probability beta at LTPD).
        For riskIndex = 0 To 1

            If riskIndex = 0 Then
                Me.list2.AddItem("")
                Me.list2.AddItem("" & Format(alpha, ""))
            Else
                Me.list2.AddItem("")
                Me.list2.AddItem("" & Format(beta, ""))
            End If

            ' lambda is reset only per risk, not per acceptance number. At a fixed mean the
            ' Poisson CDF grows with c, so each c resumes the upward search from the previous c's
            ' mean.
            lambda = 0
            stopFlag = 0

            ' Once stopFlag is set, every remaining c is skipped, so the rows end at the first c
            ' whose combined deviation rises.
            For acceptNumber = 0 To 50

                If stopFlag < 1 Then

                    ' Coarse 0.1 steps raise lambda while the CDF still meets the target. On the
                    ' first miss, lambda backs off one coarse step and refines in 0.01 steps until
                    ' it misses again. Example for c = 0, alpha = 0.05: lambda 0 meets 0.95, and
                    ' 0.1 gives 0.905 and misses. lambda returns to 0, climbs to 0.05 (0.951,
                    ' residual 0.0012), then reaches 0.06 (0.942, residual -0.0082), where the
                    ' loop exits.
                    lambdaStep = 0.1F

                    'Search the Poisson mean that meets the risk
                    Do
                        acceptAtAql(acceptNumber) = 0
                        acceptAtLtpd(acceptNumber) = 0
                        ' Terms are built recursively: term 0 is e^-lambda, and term i is lambda
                        ' times term i-1 divided by i, so the running sum is P(X <= c). Math.Pow
                        ' with power 0 gives 1, which leaves term 0 as e^-lambda.
                        firstTerm = CSng(1 / Math.Exp(lambda))

                        For index = 0 To acceptNumber
                            If index = 0 Then
                                divisor = 1
                                power = 0
                            Else
                                divisor = index
                                power = 1
                            End If
                            firstNext = CSng(Math.Pow(lambda, power) * firstTerm / divisor)
                            firstTerm = firstNext
                            If riskIndex >= 1 Then
                                acceptAtLtpd(acceptNumber) += firstNext
                            Else
                                acceptAtAql(acceptNumber) += firstNext
                            End If
                        Next

                        If riskIndex >= 1 Then
                            residual = acceptAtLtpd(acceptNumber) - beta
                        Else
                            residual = CSng(acceptAtAql(acceptNumber) - (1.0 - alpha))
                        End If

                        If residual >= 0 Then
                            lastResidual = residual
                            lambda += lambdaStep
                        ElseIf lambdaStep > 0.01 Then
                            lambda -= lambdaStep
                            lambdaStep = 0.01F
                        Else
                            Exit Do
                        End If
                    Loop

                    ' Keeps whichever of the last passing and first failing means lies closer to
                    ' the target. In the c = 0 example 0.0012 < 0.0082, so lambda drops back to
                    ' about 0.05.
                    residual = Math.Abs(residual)
                    If lastResidual < residual Then
                        lambda = CSng(lambda - 0.01)
                    End If

                    ' n = lambda / rate, rounded by CInt; with an AQL of 1 percent the example
                    ' gives n = 5. A zero rate makes the quotient infinite, and CInt then raises
                    ' OverflowException.
                    If riskIndex >= 1 Then
                        sampleSizes(acceptNumber, riskIndex) = CInt(lambda / (ltpd / 100.0))
                    Else
                        sampleSizes(acceptNumber, riskIndex) = CInt(lambda / (aql / 100.0))
                    End If

                    'Probability of acceptance at both quality levels
                    firstMean = CSng(sampleSizes(acceptNumber, riskIndex) * ltpd / 100.0)
                    ' Re-evaluates the rounded n at both quality levels, because rounding moves it
                    ' off the fitted mean. In this block first* is at LTPD and second* is at AQL.
                    secondMean = CSng(sampleSizes(acceptNumber, riskIndex) * aql / 100.0)
                    firstTerm = CSng(1 / Math.Exp(firstMean))
                    secondTerm = CSng(1 / Math.Exp(secondMean))
                    acceptAtLtpd(acceptNumber) = 0
                    acceptAtAql(acceptNumber) = 0

                    For index = 0 To acceptNumber
                        If index = 0 Then
                            divisor = 1
                            power = 0
                        Else
                            divisor = index
                            power = 1
                        End If
                        firstNext = CSng(Math.Pow(firstMean, power) * firstTerm / divisor)
                        secondNext = CSng(Math.Pow(secondMean, power) * secondTerm / divisor)
                        firstTerm = firstNext
                        secondTerm = secondNext
                        acceptAtLtpd(acceptNumber) += firstNext
                        acceptAtAql(acceptNumber) += secondNext
                    Next

                    ' Sum of the relative misses of both risks. Example: Pa(AQL) 0.93 against 0.95
                    ' with alpha 0.05 adds 0.4, and Pa(LTPD) 0.12 against beta 0.10 adds 0.2,
                    ' giving 0.6. A zero alpha or beta produces an infinite or NaN deviation
                    ' rather than an exception.
                    deviation(acceptNumber) = CSng(Math.Abs(acceptAtAql(acceptNumber) - (1.0 - alpha)) / alpha + Math.Abs(acceptAtLtpd(acceptNumber) - beta) / beta)

                    ' The c whose deviation first rises is not listed, so the listing ends at a
                    ' local minimum.
                    If acceptNumber <> 0 AndAlso deviation(acceptNumber) > deviation(acceptNumber - 1) Then
                        stopFlag = 1
                    Else
                        Me.list2.AddItem(Format(acceptNumber, "") & "" & Format(sampleSizes(acceptNumber, riskIndex), "") & "" & Format(1 - acceptAtAql(acceptNumber), "") & "" & Format(acceptAtLtpd(acceptNumber), "") & "" & Format(deviation(acceptNumber), ""))

                        ' Every listed row is highlighted, and the best* slots are overwritten
                        ' each time, so they end holding the last listed, lowest-deviation c for
                        ' this risk.
                        rowRange = Me.list2.GetCellRange(Me.list2.Rows.Count - 1, 0, Me.list2.Rows.Count - 1, 4)
                        rowRange.StyleNew.BackColor = SystemColors.Highlight
                        rowRange.StyleNew.ForeColor = SystemColors.HighlightText

                        bestAcceptNumber(riskIndex) = acceptNumber
                        bestSampleSize(riskIndex) = sampleSizes(acceptNumber, riskIndex)
                        bestAcceptAql(riskIndex) = 1 - acceptAtAql(acceptNumber)
                        bestAcceptLtpd(riskIndex) = acceptAtLtpd(acceptNumber)
                        bestDeviation(riskIndex) = deviation(acceptNumber)
                    End If

                End If

            Next

        Next

        'Search the sample size between both plans
        searchPending = (bestSampleSize(0) <> bestSampleSize(1))

        ' When the two risk plans disagree on n, every n between them is tried with the slot-0
        ' acceptance number. Any n whose deviation is no worse than the current best is kept.
        Do
            If searchPending Then

                If bestSampleSize(0) > bestSampleSize(1) Then
                    searchStep = -1
                Else
                    searchStep = 1
                End If

                ' The For bounds are evaluated once, so overwriting bestSampleSize(0) inside the
                ' loop does not change the range being scanned.
                For index = CInt(bestSampleSize(0)) To CInt(bestSampleSize(1)) Step CInt(searchStep)

                    firstSum = 0.0
                    secondSum = 0.0
                    ' Here first* is at AQL and second* is at LTPD, the reverse of the per-c pass.
                    firstMean = CSng(index * aql / 100.0)
                    secondMean = CSng(index * ltpd / 100.0)
                    firstTerm = CSng(1 / Math.Exp(firstMean))
                    secondTerm = CSng(1 / Math.Exp(secondMean))

                    For acceptCount = 0 To CInt(bestAcceptNumber(0))
                        If acceptCount = 0 Then
                            divisor = 1
                            power = 0
                        Else
                            divisor = acceptCount
                            power = 1
                        End If
                        firstNext = CSng(Math.Pow(firstMean, power) * firstTerm / divisor)
                        firstTerm = firstNext
                        firstSum = firstSum + firstNext
                        secondNext = CSng(Math.Pow(secondMean, power) * secondTerm / divisor)
                        secondTerm = secondNext
                        secondSum = secondSum + secondNext
                    Next

                    candidate = CSng(Math.Abs(1 - firstSum - alpha) / alpha + Math.Abs(beta - secondSum) / beta)

                    ' Not (>) also accepts equal values, so a later n with the same deviation
                    ' replaces the earlier one.
                    If Not (candidate > bestDeviation(0)) Then
                        bestSampleSize(0) = index
                        bestAcceptAql(0) = CSng(1 - firstSum)
                        bestAcceptLtpd(0) = CSng(secondSum)
                        bestDeviation(0) = candidate
                    End If

                Next

            End If

            ' If slot 0 needs a larger c, it takes the consumer plan's c and restarts n from the
            ' producer-risk size already computed for that smaller c. The deviation is set to
            ' infinity so the first scanned n is accepted. The next check then exits, because both
            ' c values now match.
            If bestAcceptNumber(0) > bestAcceptNumber(1) Then
                bestIndex = bestAcceptNumber(1)
                bestSampleSize(0) = sampleSizes(CInt(bestIndex), 0)
                bestAcceptNumber(0) = bestAcceptNumber(1)
                bestDeviation(0) = Single.PositiveInfinity
                searchPending = True
            Else
                Exit Do
            End If
        Loop

        ' Three spacer rows separate the per-c listing from the final plan; only the last spacer
        ' is highlighted.
        Me.list2.AddItem("")
        Me.list2.AddItem("")
        Me.list2.AddItem("")

        rowRange = Me.list2.GetCellRange(Me.list2.Rows.Count - 1, 0, Me.list2.Rows.Count - 1, 4)
        rowRange.StyleNew.BackColor = SystemColors.Highlight
        rowRange.StyleNew.ForeColor = SystemColors.HighlightText

        ' Only slot 0 is reported, because the scan folds the compromise plan into slot 0.
        Me.list2.AddItem(Format(bestAcceptNumber(0), "") & "" & Format(bestSampleSize(0), "") & "" & Format(bestAcceptAql(0), "") & "" & Format(bestAcceptLtpd(0), "") & "" & Format(bestDeviation(0), ""))

        rowRange = Me.list2.GetCellRange(Me.list2.Rows.Count - 1, 0, Me.list2.Rows.Count - 1, 4)
        rowRange.StyleNew.BackColor = SystemColors.Highlight
        rowRange.StyleNew.ForeColor = SystemColors.HighlightText

        ' Stores the chosen c and n in AppResources.FontDefaults.
        AppResources.FontDefaults.AcceptanceNumber = CInt(bestAcceptNumber(0))
        AppResources.FontDefaults.SampleSize = CInt(bestSampleSize(0))

    End Sub

#End Region

#Region "Event"

    ''' <summary>
    ''' Aligns the columns and spreads them evenly over the grid width.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AdjustColumnWidths(ByVal sender As Object, ByVal e As System.EventArgs) Handles list2.Resize
        ' Runs on every resize of list2. Each column, including its fixed cells, is left-aligned
        ' and given an equal share of the width; for example, 500 pixels over 5 columns gives 100
        ' each. CInt rounds each share, so the total can differ slightly from the width.
        Dim g As C1.Win.C1FlexGrid.C1FlexGrid
        g = CType(Me.list2, C1.Win.C1FlexGrid.C1FlexGrid)
        For i As Integer = 0 To g.Cols.Count - 1
            g.Cols(i).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            g.Cols(i).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            g.Cols(i).Width = CInt(g.Size.Width / g.Cols.Count)
        Next
        g = Nothing
    End Sub

    Private Sub OnExcelSaveClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' Uses the control the context menu was opened over. CType raises InvalidCastException if
        ' that control is not a C1FlexGrid.
        SaveGridToFile(CType(Me.ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

#End Region

End Class
End Namespace
