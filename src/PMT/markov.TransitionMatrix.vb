' Builds a state model from the rates and capacity typed into the markov form, then sizes the
' glsys grid to fit it. FillCells reads three ratios and a capacity, fills _stateLabels with text
' from LookupItem, and writes _transitionMatrix one entry at a time through SetMatrixValue. With
' chkUnendlich checked it builds a tridiagonal rate matrix of capacity + 3 states whose columns
' each sum to 0. Otherwise it picks one of three fixed layouts for capacities 0, 1 or 2, whose
' columns each sum to 1, and then subtracts 1 from every diagonal entry. ColumnSplitCount carries
' the state count into the grid sizing and the diagonal loop, so each branch sets it before either
' runs.
Namespace PMT
Partial Public Class markov
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every piece of model state is rebuilt from the form controls on each run, so the method can
    ''' be called again after any input changes.
    ''' </summary>
    Private Sub FillCells(ByVal capacity As Integer)
        ' The loop counter is an Object, so the index arithmetic and Format calls are late-bound;
        ' CInt turns each index back into an Integer for SetMatrixValue.
        Dim index As Object
        ' The checked branch writes only three diagonals, so every other entry of
        ' _transitionMatrix keeps the value ResetMatrices leaves in it.
        ResetMatrices()
        ' CSng and CInt throw InvalidCastException when a box holds non-numeric text. CInt rounds
        ' a fractional capacity to the nearest integer, with halves going to the even one, so 1.5
        ' and 2.5 both give 2.
        PrimaryRatio = CSng(lamein.Text)
        SecondaryRatio = CSng(ein1.Text)
        TertiaryRatio = CSng(ein2.Text)
        ' The capacity is read from NPbox here, so the value a caller passes in has no effect on
        ' anything that follows.
        capacity = CInt(NPbox.Text)

        ' The checked branch builds a continuous-time rate matrix. The Else branch builds per-step
        ' probabilities and then turns them into the same zero-column-sum form.
        If chkUnendlich.Checked Then
            ' The model has state 1 plus capacity + 2 numbered states. For example, capacity 2
            ' gives 5 states.
            ColumnSplitCount = capacity + 3
            _stateLabels(1) = LookupItem(170120)
            ' Labels 2 through capacity + 2 get the numbers 1 through capacity + 1. With capacity
            ' 2, labels 2, 3 and 4 show the numbers 1, 2 and 3.
            For index = 1 To capacity + 1
                _stateLabels(CInt(index + 1)) = LookupItem(170134) & Format(index, LookupItem(2254)) & LookupItem(5740)
            Next
            ' The last label uses its own prefix and carries the number capacity + 2. With
            ' capacity 2, that is label 5 showing 4.
            _stateLabels(ColumnSplitCount) = LookupItem(170144) & Format(capacity + 1 + 1, LookupItem(2254)) & LookupItem(5740)

            ' Off-diagonal entries in column j are rates out of state j, and the diagonal is their
            ' negated sum. S moves a state one step up and T moves it one step down. With capacity
            ' 0, the rows are (-S, T, 0), (S, -(S+T), T) and (0, S, -T).
            SetMatrixValue(_transitionMatrix, 1, 1, -SecondaryRatio)
            SetMatrixValue(_transitionMatrix, 1, 2, TertiaryRatio)
            ' This fills rows 2 through capacity + 2. Its last pass writes column capacity + 3,
            ' which equals ColumnSplitCount, so no write falls outside the model.
            For index = 1 To capacity + 1
                SetMatrixValue(_transitionMatrix, CInt(index + 1), CInt(index), SecondaryRatio)
                SetMatrixValue(_transitionMatrix, CInt(index + 1), CInt(index + 1), -(SecondaryRatio + TertiaryRatio))
                SetMatrixValue(_transitionMatrix, CInt(index + 1), CInt(index + 2), TertiaryRatio)
            Next
            ' The last state can only step down. Its column holds T from the row above and -T on
            ' the diagonal, so it sums to 0.
            SetMatrixValue(_transitionMatrix, ColumnSplitCount, ColumnSplitCount - 1, SecondaryRatio)
            SetMatrixValue(_transitionMatrix, ColumnSplitCount, ColumnSplitCount, -TertiaryRatio)

            With glsys
                ' The grid gets one row and one column more than the state count, so grid indexes
                ' 1 to ColumnSplitCount line up with matrix indexes.
                .Rows.Count = ColumnSplitCount + 1
                .Cols.Count = ColumnSplitCount + 1
            End With
        Else
            ' The three capacity blocks are separate Ifs, but capacity does not change inside
            ' them, so at most one runs. Any other capacity matches none of them: ColumnSplitCount
            ' keeps whatever it held after ResetMatrices, and no entries are written here.
            If capacity = 0 Then
                ' This layout has five states, and each column sums to 1; for column 4, T + (1 - S
                ' - T) + S = 1. P moves state j to state j + 2: column 1 feeds row 3 and column 2
                ' feeds row 4.
                ColumnSplitCount = 5
                _stateLabels(1) = LookupItem(170154)
                _stateLabels(2) = LookupItem(170168)
                _stateLabels(3) = LookupItem(170120)
                _stateLabels(4) = LookupItem(170182)
                _stateLabels(5) = LookupItem(170196)

                ' State 1 leaves only through P, so its diagonal keeps 1 - P.
                SetMatrixValue(_transitionMatrix, 1, 1, 1 - PrimaryRatio)
                SetMatrixValue(_transitionMatrix, 1, 2, TertiaryRatio)
                SetMatrixValue(_transitionMatrix, 1, 3, 0)
                SetMatrixValue(_transitionMatrix, 1, 4, 0)
                SetMatrixValue(_transitionMatrix, 1, 5, 0)

                SetMatrixValue(_transitionMatrix, 2, 1, 0)
                SetMatrixValue(_transitionMatrix, 2, 2, 1 - TertiaryRatio - PrimaryRatio)
                SetMatrixValue(_transitionMatrix, 2, 3, SecondaryRatio)
                SetMatrixValue(_transitionMatrix, 2, 4, 0)
                SetMatrixValue(_transitionMatrix, 2, 5, TertiaryRatio)

                SetMatrixValue(_transitionMatrix, 3, 1, PrimaryRatio)
                SetMatrixValue(_transitionMatrix, 3, 2, 0)
                SetMatrixValue(_transitionMatrix, 3, 3, 1 - SecondaryRatio)
                SetMatrixValue(_transitionMatrix, 3, 4, TertiaryRatio)
                SetMatrixValue(_transitionMatrix, 3, 5, 0)

                SetMatrixValue(_transitionMatrix, 4, 1, 0)
                SetMatrixValue(_transitionMatrix, 4, 2, PrimaryRatio)
                SetMatrixValue(_transitionMatrix, 4, 3, 0)
                SetMatrixValue(_transitionMatrix, 4, 4, 1 - SecondaryRatio - TertiaryRatio)
                SetMatrixValue(_transitionMatrix, 4, 5, 0)

                SetMatrixValue(_transitionMatrix, 5, 1, 0)
                SetMatrixValue(_transitionMatrix, 5, 2, 0)
                SetMatrixValue(_transitionMatrix, 5, 3, 0)
                SetMatrixValue(_transitionMatrix, 5, 4, SecondaryRatio)
                SetMatrixValue(_transitionMatrix, 5, 5, 1 - TertiaryRatio)

                ' Column 1 of EmissionMatrix is cleared for rows 1 through 4, one fewer than the
                ' state count. Row 5 is not written here.
                SetMatrixValue(EmissionMatrix, 1, 1, 0)
                SetMatrixValue(EmissionMatrix, 2, 1, 0)
                SetMatrixValue(EmissionMatrix, 3, 1, 0)
                SetMatrixValue(EmissionMatrix, 4, 1, 0)
            End If

            If capacity = 1 Then
                ' This layout has seven states. P now jumps three states on: column 1 feeds row 4,
                ' column 2 feeds row 5, and column 3 feeds row 6.
                ColumnSplitCount = 7
                _stateLabels(1) = LookupItem(170154)
                _stateLabels(2) = LookupItem(170168)
                _stateLabels(3) = LookupItem(170196)
                _stateLabels(4) = LookupItem(170120)
                _stateLabels(5) = LookupItem(170182)
                _stateLabels(6) = LookupItem(170210)
                _stateLabels(7) = LookupItem(170224)

                ' As in the capacity 0 case, every column sums to 1. The last
                ' column gets T from row 3 as well as 1 - T on its diagonal.
                SetMatrixValue(_transitionMatrix, 1, 1, 1 - PrimaryRatio)
                SetMatrixValue(_transitionMatrix, 1, 2, TertiaryRatio)
                SetMatrixValue(_transitionMatrix, 1, 3, 0)
                SetMatrixValue(_transitionMatrix, 1, 4, 0)
                SetMatrixValue(_transitionMatrix, 1, 5, 0)
                SetMatrixValue(_transitionMatrix, 1, 6, 0)
                SetMatrixValue(_transitionMatrix, 1, 7, 0)

                SetMatrixValue(_transitionMatrix, 2, 1, 0)
                SetMatrixValue(_transitionMatrix, 2, 2, 1 - TertiaryRatio - PrimaryRatio)
                SetMatrixValue(_transitionMatrix, 2, 3, TertiaryRatio)
                SetMatrixValue(_transitionMatrix, 2, 4, SecondaryRatio)
                SetMatrixValue(_transitionMatrix, 2, 5, 0)
                SetMatrixValue(_transitionMatrix, 2, 6, 0)
                SetMatrixValue(_transitionMatrix, 2, 7, 0)

                SetMatrixValue(_transitionMatrix, 3, 1, 0)
                SetMatrixValue(_transitionMatrix, 3, 2, 0)
                SetMatrixValue(_transitionMatrix, 3, 3, 1 - TertiaryRatio - PrimaryRatio)
                SetMatrixValue(_transitionMatrix, 3, 4, 0)
                SetMatrixValue(_transitionMatrix, 3, 5, SecondaryRatio)
                SetMatrixValue(_transitionMatrix, 3, 6, 0)
                SetMatrixValue(_transitionMatrix, 3, 7, TertiaryRatio)

                ' Column 1 checks out as (1 - P) + P = 1, which matches state 1 leaving only
                ' through P.
                SetMatrixValue(_transitionMatrix, 4, 1, PrimaryRatio)
                SetMatrixValue(_transitionMatrix, 4, 2, 0)
                SetMatrixValue(_transitionMatrix, 4, 3, 0)
                SetMatrixValue(_transitionMatrix, 4, 4, 1 - SecondaryRatio)
                SetMatrixValue(_transitionMatrix, 4, 5, TertiaryRatio)
                SetMatrixValue(_transitionMatrix, 4, 6, 0)
                SetMatrixValue(_transitionMatrix, 4, 7, 0)

                SetMatrixValue(_transitionMatrix, 5, 1, 0)
                SetMatrixValue(_transitionMatrix, 5, 2, PrimaryRatio)
                SetMatrixValue(_transitionMatrix, 5, 3, 0)
                SetMatrixValue(_transitionMatrix, 5, 4, 0)
                SetMatrixValue(_transitionMatrix, 5, 5, 1 - SecondaryRatio - TertiaryRatio)
                SetMatrixValue(_transitionMatrix, 5, 6, TertiaryRatio)
                SetMatrixValue(_transitionMatrix, 5, 7, 0)

                SetMatrixValue(_transitionMatrix, 6, 1, 0)
                SetMatrixValue(_transitionMatrix, 6, 2, 0)
                SetMatrixValue(_transitionMatrix, 6, 3, PrimaryRatio)
                SetMatrixValue(_transitionMatrix, 6, 4, 0)
                SetMatrixValue(_transitionMatrix, 6, 5, 0)
                SetMatrixValue(_transitionMatrix, 6, 6, 1 - SecondaryRatio - TertiaryRatio)
                SetMatrixValue(_transitionMatrix, 6, 7, 0)

                SetMatrixValue(_transitionMatrix, 7, 1, 0)
                SetMatrixValue(_transitionMatrix, 7, 2, 0)
                SetMatrixValue(_transitionMatrix, 7, 3, 0)
                SetMatrixValue(_transitionMatrix, 7, 4, 0)
                SetMatrixValue(_transitionMatrix, 7, 5, 0)
                SetMatrixValue(_transitionMatrix, 7, 6, SecondaryRatio)
                SetMatrixValue(_transitionMatrix, 7, 7, 1 - TertiaryRatio)

                ' As in the capacity 0 case, rows 1 through n - 1 of column 1 are cleared, here
                ' rows 1 to 6.
                SetMatrixValue(EmissionMatrix, 1, 1, 0)
                SetMatrixValue(EmissionMatrix, 2, 1, 0)
                SetMatrixValue(EmissionMatrix, 3, 1, 0)
                SetMatrixValue(EmissionMatrix, 4, 1, 0)
                SetMatrixValue(EmissionMatrix, 5, 1, 0)
                SetMatrixValue(EmissionMatrix, 6, 1, 0)
            End If

            If capacity = 2 Then
                ' This layout has nine states, and P jumps four states on. For example, column 3
                ' feeds row 7.
                ColumnSplitCount = 9
                _stateLabels(1) = LookupItem(170154)
                _stateLabels(2) = LookupItem(170168)
                _stateLabels(3) = LookupItem(170196)
                _stateLabels(4) = LookupItem(170224)
                _stateLabels(5) = LookupItem(170120)
                _stateLabels(6) = LookupItem(170182)
                _stateLabels(7) = LookupItem(170210)
                _stateLabels(8) = LookupItem(170238)
                _stateLabels(9) = LookupItem(170252)

                ' Same column rule as above. Column 9 gets T from row 4 plus 1 - T on its
                ' diagonal.
                SetMatrixValue(_transitionMatrix, 1, 1, 1 - PrimaryRatio)
                SetMatrixValue(_transitionMatrix, 1, 2, TertiaryRatio)
                SetMatrixValue(_transitionMatrix, 1, 3, 0)
                SetMatrixValue(_transitionMatrix, 1, 4, 0)
                SetMatrixValue(_transitionMatrix, 1, 5, 0)
                SetMatrixValue(_transitionMatrix, 1, 6, 0)
                SetMatrixValue(_transitionMatrix, 1, 7, 0)
                SetMatrixValue(_transitionMatrix, 1, 8, 0)
                SetMatrixValue(_transitionMatrix, 1, 9, 0)

                SetMatrixValue(_transitionMatrix, 2, 1, 0)
                SetMatrixValue(_transitionMatrix, 2, 2, 1 - TertiaryRatio - PrimaryRatio)
                SetMatrixValue(_transitionMatrix, 2, 3, TertiaryRatio)
                SetMatrixValue(_transitionMatrix, 2, 4, 0)
                SetMatrixValue(_transitionMatrix, 2, 5, SecondaryRatio)
                SetMatrixValue(_transitionMatrix, 2, 6, 0)
                SetMatrixValue(_transitionMatrix, 2, 7, 0)
                SetMatrixValue(_transitionMatrix, 2, 8, 0)
                SetMatrixValue(_transitionMatrix, 2, 9, 0)

                SetMatrixValue(_transitionMatrix, 3, 1, 0)
                SetMatrixValue(_transitionMatrix, 3, 2, 0)
                SetMatrixValue(_transitionMatrix, 3, 3, 1 - TertiaryRatio - PrimaryRatio)
                SetMatrixValue(_transitionMatrix, 3, 4, TertiaryRatio)
                SetMatrixValue(_transitionMatrix, 3, 5, 0)
                SetMatrixValue(_transitionMatrix, 3, 6, SecondaryRatio)
                SetMatrixValue(_transitionMatrix, 3, 7, 0)
                SetMatrixValue(_transitionMatrix, 3, 8, 0)
                SetMatrixValue(_transitionMatrix, 3, 9, 0)

                SetMatrixValue(_transitionMatrix, 4, 1, 0)
                SetMatrixValue(_transitionMatrix, 4, 2, 0)
                SetMatrixValue(_transitionMatrix, 4, 3, 0)
                SetMatrixValue(_transitionMatrix, 4, 4, 1 - TertiaryRatio - PrimaryRatio)
                SetMatrixValue(_transitionMatrix, 4, 5, 0)
                SetMatrixValue(_transitionMatrix, 4, 6, 0)
                SetMatrixValue(_transitionMatrix, 4, 7, SecondaryRatio)
                SetMatrixValue(_transitionMatrix, 4, 8, 0)
                SetMatrixValue(_transitionMatrix, 4, 9, TertiaryRatio)

                ' Row 5 receives P from column 1, four states on, which is the offset used for
                ' every P entry in this layout.
                SetMatrixValue(_transitionMatrix, 5, 1, PrimaryRatio)
                SetMatrixValue(_transitionMatrix, 5, 2, 0)
                SetMatrixValue(_transitionMatrix, 5, 3, 0)
                SetMatrixValue(_transitionMatrix, 5, 4, 0)
                SetMatrixValue(_transitionMatrix, 5, 5, 1 - SecondaryRatio)
                SetMatrixValue(_transitionMatrix, 5, 6, TertiaryRatio)
                SetMatrixValue(_transitionMatrix, 5, 7, 0)
                SetMatrixValue(_transitionMatrix, 5, 8, 0)
                SetMatrixValue(_transitionMatrix, 5, 9, 0)

                SetMatrixValue(_transitionMatrix, 6, 1, 0)
                SetMatrixValue(_transitionMatrix, 6, 2, PrimaryRatio)
                SetMatrixValue(_transitionMatrix, 6, 3, 0)
                SetMatrixValue(_transitionMatrix, 6, 4, 0)
                SetMatrixValue(_transitionMatrix, 6, 5, 0)
                SetMatrixValue(_transitionMatrix, 6, 6, 1 - SecondaryRatio - TertiaryRatio)
                SetMatrixValue(_transitionMatrix, 6, 7, TertiaryRatio)
                SetMatrixValue(_transitionMatrix, 6, 8, 0)
                SetMatrixValue(_transitionMatrix, 6, 9, 0)

                SetMatrixValue(_transitionMatrix, 7, 1, 0)
                SetMatrixValue(_transitionMatrix, 7, 2, 0)
                SetMatrixValue(_transitionMatrix, 7, 3, PrimaryRatio)
                SetMatrixValue(_transitionMatrix, 7, 4, 0)
                SetMatrixValue(_transitionMatrix, 7, 5, 0)
                SetMatrixValue(_transitionMatrix, 7, 6, 0)
                SetMatrixValue(_transitionMatrix, 7, 7, 1 - SecondaryRatio - TertiaryRatio)
                SetMatrixValue(_transitionMatrix, 7, 8, TertiaryRatio)
                SetMatrixValue(_transitionMatrix, 7, 9, 0)

                SetMatrixValue(_transitionMatrix, 8, 1, 0)
                SetMatrixValue(_transitionMatrix, 8, 2, 0)
                SetMatrixValue(_transitionMatrix, 8, 3, 0)
                SetMatrixValue(_transitionMatrix, 8, 4, PrimaryRatio)
                SetMatrixValue(_transitionMatrix, 8, 5, 0)
                SetMatrixValue(_transitionMatrix, 8, 6, 0)
                SetMatrixValue(_transitionMatrix, 8, 7, 0)
                SetMatrixValue(_transitionMatrix, 8, 8, 1 - SecondaryRatio - TertiaryRatio)
                SetMatrixValue(_transitionMatrix, 8, 9, 0)

                SetMatrixValue(_transitionMatrix, 9, 1, 0)
                SetMatrixValue(_transitionMatrix, 9, 2, 0)
                SetMatrixValue(_transitionMatrix, 9, 3, 0)
                SetMatrixValue(_transitionMatrix, 9, 4, 0)
                SetMatrixValue(_transitionMatrix, 9, 5, 0)
                SetMatrixValue(_transitionMatrix, 9, 6, 0)
                SetMatrixValue(_transitionMatrix, 9, 7, 0)
                SetMatrixValue(_transitionMatrix, 9, 8, SecondaryRatio)
                SetMatrixValue(_transitionMatrix, 9, 9, 1 - TertiaryRatio)

                ' Rows 1 through 8 of column 1 are cleared, leaving row 9 untouched.
                SetMatrixValue(EmissionMatrix, 1, 1, 0)
                SetMatrixValue(EmissionMatrix, 2, 1, 0)
                SetMatrixValue(EmissionMatrix, 3, 1, 0)
                SetMatrixValue(EmissionMatrix, 4, 1, 0)
                SetMatrixValue(EmissionMatrix, 5, 1, 0)
                SetMatrixValue(EmissionMatrix, 6, 1, 0)
                SetMatrixValue(EmissionMatrix, 7, 1, 0)
                SetMatrixValue(EmissionMatrix, 8, 1, 0)
            End If

            ' The grid is sized from whichever ColumnSplitCount the blocks above left behind.
            With glsys
                .Rows.Count = ColumnSplitCount + 1
                .Cols.Count = ColumnSplitCount + 1
            End With

            ' Subtracting 1 from each diagonal turns every column sum from 1 to 0, giving the same
            ' form the checked branch builds directly. For capacity 0, entry (1,1) goes from 1 - P
            ' to -P.
            For index = 1 To ColumnSplitCount
                SetMatrixValue(_transitionMatrix, CInt(index), CInt(index), CSng(GetMatrixValue(_transitionMatrix, CInt(index), CInt(index)) - 1))
                ' Only the diagonal is written to the grid, at cell (index, index). The member is
                ' invoked by the name LookupItem returns, with the formatted diagonal value as the
                ' assigned value.
                CallByName(glsys, LookupItem(44844), CallType.Let, index, index, Format(GetMatrixValue(_transitionMatrix, CInt(index), CInt(index)), LookupItem(31726)))
            Next
        End If
    End Sub
End Class
End Namespace
