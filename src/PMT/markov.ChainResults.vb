' ComputeChain writes a report into List2 from the first column of EmissionMatrix, using the
' integer in NPbox as RetryCount to choose among three fixed groupings of states 1 to 9. It lists
' each state's value, then a weighted score, then two sets of grouped sums that it also stores in
' prob, and finally a ratio scaled by PrimaryRatio. Any RetryCount other than 0, 1 or 2 leaves dx
' at its initial zero, so the score and ratio lines show zero and prob is untouched.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class markov
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the grouped sums ComputeChain produces. Column 1 always fills rows 0 and 1, and column
    ''' 2 fills rows 0 through RetryCount + 1. The array must already be sized for these indices
    ''' before ComputeChain runs.
    ''' </summary>
    Private prob(,) As Single

    Private Sub ComputeChain()

        Dim sum2, dx As Single
        Dim i As Integer
        List2.AddItem("" & Localization.SharedState.HeaderText & "")
        ' Labels and values are both read from index 1 upward, so _stateLabels and EmissionMatrix
        ' need at least ColumnSplitCount entries from 1.
        For i = 1 To ColumnSplitCount
            List2.AddItem("" & _stateLabels(i) & "" & Format(EmissionMatrix(i, 1), ""))
        Next
        ' CInt throws if the box text is not numeric, so nothing after this point runs in that
        ' case.
        RetryCount = CInt(NPbox.Text)
        If RetryCount = 0 Then
            ' Each state is weighted by its fixed position. For example, with E2=0.1, E3=0.2,
            ' E4=0.3 and E5=0.1, the score is 1×0.3 + 2×0.4 = 1.1.
            dx = 1.0F * (EmissionMatrix(2, 1) + EmissionMatrix(3, 1)) + 2.0F * (EmissionMatrix(4, 1) + EmissionMatrix(5, 1))
        ElseIf RetryCount = 1 Then
            dx = 1.0F * (EmissionMatrix(2, 1) + EmissionMatrix(4, 1)) + 2.0F * (EmissionMatrix(3, 1) + EmissionMatrix(5, 1)) + 3.0F * (EmissionMatrix(6, 1) + EmissionMatrix(7, 1))
        ElseIf RetryCount = 2 Then
            dx = 1.0F * (EmissionMatrix(2, 1) + EmissionMatrix(5, 1)) + 2.0F * (EmissionMatrix(3, 1) + EmissionMatrix(6, 1)) + 3.0F * (EmissionMatrix(4, 1) + EmissionMatrix(7, 1)) + 4.0F * (EmissionMatrix(8, 1) + EmissionMatrix(9, 1))
        End If
        List2.AddItem(Localization.SharedState.ScorePrefix & "" & Format(dx, ""))

        If RetryCount = 0 Then
            List2.AddItem("")
            dx = EmissionMatrix(1, 1) + EmissionMatrix(2, 1)
            prob(0, 1) = dx
            List2.AddItem("" & Format(dx, ""))
            dx = EmissionMatrix(3, 1) + EmissionMatrix(4, 1) + EmissionMatrix(5, 1)
            prob(1, 1) = dx
            List2.AddItem("" & Format(dx, ""))
            List2.AddItem("" & Format(dx, ""))
            List2.AddItem("")
            dx = EmissionMatrix(1, 1) + EmissionMatrix(3, 1)
            prob(0, 2) = dx
            List2.AddItem("" & Format(dx, ""))
            dx = EmissionMatrix(2, 1) + EmissionMatrix(4, 1) + EmissionMatrix(5, 1)
            prob(1, 2) = dx
            List2.AddItem("" & Format(dx, ""))
            List2.AddItem("" & Format(dx, ""))
        ElseIf RetryCount = 1 Then
            List2.AddItem("")
            dx = EmissionMatrix(1, 1) + EmissionMatrix(2, 1) + EmissionMatrix(3, 1)
            List2.AddItem("" & Format(dx, ""))
            prob(0, 1) = dx
            dx = EmissionMatrix(4, 1) + EmissionMatrix(5, 1) + EmissionMatrix(6, 1) + EmissionMatrix(7, 1)
            List2.AddItem("" & Format(dx, ""))
            prob(1, 1) = dx
            List2.AddItem("" & Format(dx, ""))
            List2.AddItem("")
            dx = EmissionMatrix(1, 1) + EmissionMatrix(4, 1)
            List2.AddItem("" & Format(dx, ""))
            prob(0, 2) = dx
            dx = EmissionMatrix(2, 1) + EmissionMatrix(5, 1)
            sum2 = dx
            prob(1, 2) = dx
            List2.AddItem("" & Format(dx, ""))
            dx = EmissionMatrix(3, 1) + EmissionMatrix(6, 1) + EmissionMatrix(7, 1)
            prob(2, 2) = dx
            List2.AddItem("" & Format(dx, ""))
            sum2 += 2.0F * dx
            List2.AddItem("" & Format(sum2, ""))
        ElseIf RetryCount = 2 Then
            List2.AddItem("")
            dx = EmissionMatrix(1, 1) + EmissionMatrix(2, 1) + EmissionMatrix(3, 1) + EmissionMatrix(4, 1)
            prob(0, 1) = dx
            List2.AddItem("" & Format(dx, ""))
            dx = EmissionMatrix(5, 1) + EmissionMatrix(6, 1) + EmissionMatrix(7, 1) + EmissionMatrix(8, 1) + EmissionMatrix(9, 1)
            prob(1, 1) = dx
            List2.AddItem("" & Format(dx, ""))
            List2.AddItem("" & Format(dx, ""))
            List2.AddItem("")
            dx = EmissionMatrix(1, 1) + EmissionMatrix(5, 1)
            prob(0, 2) = dx
            List2.AddItem("" & Format(dx, ""))
            dx = EmissionMatrix(2, 1) + EmissionMatrix(6, 1)
            sum2 = dx
            prob(1, 2) = dx
            List2.AddItem("" & Format(dx, ""))
            dx = EmissionMatrix(3, 1) + EmissionMatrix(7, 1)
            prob(2, 2) = dx
            List2.AddItem("" & Format(dx, ""))
            sum2 += 2.0F * dx
            ' The last group gets weight 3, which extends the same pattern used for case 1 by one
            ' more row.
            dx = EmissionMatrix(4, 1) + EmissionMatrix(8, 1) + EmissionMatrix(9, 1)
            prob(3, 2) = dx
            List2.AddItem("" & Format(dx, ""))
            sum2 += 3.0F * dx
            List2.AddItem("" & Format(sum2, ""))
        End If

        ' Each case sums the same states as its prob(0, 1) group before scaling by PrimaryRatio.
        If RetryCount = 0 Then
            dx = (EmissionMatrix(1, 1) + EmissionMatrix(2, 1)) * PrimaryRatio
        ElseIf RetryCount = 1 Then
            dx = (EmissionMatrix(1, 1) + EmissionMatrix(2, 1) + EmissionMatrix(3, 1)) * PrimaryRatio
        ElseIf RetryCount = 2 Then
            dx = (EmissionMatrix(1, 1) + EmissionMatrix(2, 1) + EmissionMatrix(3, 1) + EmissionMatrix(4, 1)) * PrimaryRatio
        End If
        List2.AddItem(Localization.SharedState.RatioPrefix & "" & Format(dx, ""))
    End Sub

End Class
End Namespace
