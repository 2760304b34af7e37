' Adjusts one period's value in LastColumnValues until UpperBound minus LowerBound reaches zero,
' then moves the change onto the next positive period. RunSimulation picks the period, or walks
' the periods backwards. ShowSegmentResult widens a bracket with ExpandBracket and then bisects it
' with FindRoot. Every sample goes through StoreSampleAndMeasure, which writes the trial value at
' CurrentIndex and recalculates the grid, so CurrentIndex must be set before a search. HasError
' tells the caller to stop.
Namespace PMT
Partial Public Class StaticWarte
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read by StoreSampleAndMeasure on every sample.
    ''' </summary>
    Private CurrentIndex As Integer                             'period that is varied during the search

    Private Sub ShowSegmentResult(ByVal index As Integer)

        Dim found As Boolean
        Dim lower, upper As Single
        Dim bracketFound As Integer

        HasError = False
        lower = 1
        ' For Scales(index) = 5 the starting bracket is 1 to 60.
        upper = Scales(index) * 12

        ' ExpandBracket reports -1 for a bracketed sign change and 0 for none, which CBool turns
        ' into True and False.
        bracketFound = CInt(found)
        ExpandBracket(lower, upper, bracketFound)
        found = CBool(bracketFound)

        ToolStripStatusLabel1.Text = "" & lower.ToString() & "" & upper.ToString()

        If found Then

            ' The search acts through the values it writes into LastColumnValues; its return value
            ' is not used here.
            FindRoot(lower, upper, found)

            If Not found Then
                MsgBox("", MsgBoxStyle.OkOnly)
                HasError = True
            End If

        Else

            MsgBox("", MsgBoxStyle.OkOnly)
            HasError = True

        End If

    End Sub

    ''' <summary>
    ''' Keeps root on the side where the difference is zero or negative and halves the step toward
    ''' the other side. With lower 1 and upper 61 the step goes 30, 15, 7.5, 3.75, 1.875, 0.9375,
    ''' 0.46875, so it stops after seven samples.
    ''' </summary>
    Private Function FindRoot(ByVal lower As Single,
                              ByVal upper As Single,
                              ByVal converged As Boolean) As Single         'bisection

        Dim result As Single
        Dim maxSteps, stepNumber As Integer
        Dim delta, valueLower, tolerance, valueTest, testPoint, root As Single

        tolerance = 0.5
        maxSteps = 100
        converged = True

        valueTest = StoreSampleAndMeasure(upper)
        valueLower = StoreSampleAndMeasure(lower)

        While valueLower > 0 And valueTest > 0
            upper = -upper
            valueTest = StoreSampleAndMeasure(upper)
            valueLower = StoreSampleAndMeasure(lower)
        End While

        ' A product of zero or more means no sign change, so result stays 0.
        If valueLower * valueTest >= 0 Then
            converged = False
            Return result
        End If

        ' delta points from the non-positive end toward the other end.
        If valueLower < 0 Then
            root = lower
            delta = upper - lower
        Else
            root = upper
            delta = lower - upper
        End If

        For stepNumber = 1 To maxSteps

            delta = delta * 0.5
            testPoint = root + delta
            valueTest = StoreSampleAndMeasure(testPoint)

            If valueTest <= 0.0 Then
                root = testPoint
            End If

            If Math.Abs(delta) < tolerance Or valueTest = 0.0 Then
                result = root
                Exit For
            End If

        Next

        Return result

    End Function

    ''' <summary>
    ''' Moves the end whose value is closer to zero outward by 1.6 times the width; from 1 and 13,
    ''' lower becomes 1 + 1.6 * (1 - 13) = -18.2.
    ''' </summary>
    Private Sub ExpandBracket(ByRef lower As Single,
                              ByRef upper As Single,
                              ByRef found As Integer)               'widens the range until the sign changes

        Dim stepNumber As Integer
        Dim valueLower, valueUpper As Single

        valueLower = StoreSampleAndMeasure(lower)
        valueUpper = StoreSampleAndMeasure(upper)
        ' -1 stays in place on the early exit; 0 is written only after all 50 passes.
        found = -1

        For stepNumber = 1 To 50

            If valueLower * valueUpper < 0 Then Exit Sub

            If Math.Abs(valueLower) < Math.Abs(valueUpper) Then
                lower = lower + 1.6 * (lower - upper)
                valueLower = StoreSampleAndMeasure(lower)
            Else
                upper = upper + 1.6 * (upper - lower)
                valueUpper = StoreSampleAndMeasure(upper)
            End If

        Next

        found = 0

    End Sub

    Private Sub OnStatusChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnSearchClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnResizeEnd(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnLayoutUpdate(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnValueChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Returns UpperBound minus LowerBound as read after the recalculation; the searches look for
    ''' where this is zero.
    ''' </summary>
    Private Function StoreSampleAndMeasure(ByVal value As Single) As Single

        LastColumnValues(CurrentIndex) = value
        CalculateResultGrid(Nothing, Nothing)

        Return UpperBound - LowerBound

    End Function

    Private Sub OnToggleRunState(sender As Object, e As EventArgs) Handles ProtokollToolStripMenuItem.Click

        ' A checked item means paused.
        If ProtokollToolStripMenuItem.Checked Then
            ProtokollToolStripMenuItem.Checked = False
            IsPaused = False
        Else
            ProtokollToolStripMenuItem.Checked = True
            IsPaused = True
        End If

    End Sub

    Private Sub RunSimulation(sender As Object, e As EventArgs) Handles Button2.Click

        Dim nextIndex, periodIndex, index As Integer
        Dim previousValue, difference As Single

        IsReady = rbAktLosOptimieren.Checked
        ' Val gives 0 for non-numeric text, while CSng on the next line throws.
        MaxIterations = CInt(Val(txtZielw.Text))
        UpperBound = CSng(Betaziel.Text)

        ' Each exit below, including the error exits, calls EndUpdate to balance this.
        Grid3.BeginUpdate()

        periodIndex = CInt(Val(PeriodenAuswahl.Text))

        If IsReady Then

            previousValue = LastColumnValues(periodIndex)
            CurrentIndex = periodIndex

            ' If no later period is positive, the loop ends at _periodCount + 1, which the check
            ' further down skips.
            For nextIndex = periodIndex + 1 To _periodCount
                If LastColumnValues(nextIndex) > 0 Then Exit For
            Next
            SelectedIndex = nextIndex

            ShowSegmentResult(periodIndex)
            If HasError Then
                Grid3.EndUpdate()
                Exit Sub
            End If

            ' The change is moved to the next period so their sum stays the same; 100 searched
            ' down to 80 adds 20 there.
            difference = previousValue - LastColumnValues(periodIndex)

            If SelectedIndex <= _periodCount Then
                LastColumnValues(SelectedIndex) = LastColumnValues(SelectedIndex) + difference
            End If

            CalculateResultGrid(Nothing, Nothing)

        Else

            ' Starts at the second-to-last period, so the last period only receives moved amounts.
            For index = _periodCount - 1 To 1 Step -1

                If LastColumnValues(index) > 0 Then

                    periodIndex = index
                    previousValue = LastColumnValues(periodIndex)
                    CurrentIndex = periodIndex

                    For nextIndex = periodIndex + 1 To _periodCount
                        If LastColumnValues(nextIndex) > 0 Then Exit For
                    Next
                    SelectedIndex = nextIndex

                    ShowSegmentResult(periodIndex)
                    If HasError Then
                        Grid3.EndUpdate()
                        Exit Sub
                    End If

                    Grid3(periodIndex, 3) = LastColumnValues(periodIndex)

                    difference = previousValue - LastColumnValues(periodIndex)

                    If SelectedIndex <= _periodCount Then
                        LastColumnValues(SelectedIndex) = LastColumnValues(SelectedIndex) + difference
                        Grid3(SelectedIndex, 3) = LastColumnValues(SelectedIndex)
                    End If

                    CalculateResultGrid(Nothing, Nothing)

                End If

            Next

        End If

        Grid3.EndUpdate()

    End Sub

End Class
End Namespace
