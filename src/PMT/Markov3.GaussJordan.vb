' Runs Gauss-Jordan elimination with full pivoting, in place, on TransitionMatrix, and applies
' each row operation to columns 1 to Iterations of InitialProbabilities. After a full run,
' TransitionMatrix holds the inverse of its starting value and those InitialProbabilities columns
' hold the matching solutions. InitializeModel zeroes both arrays and clears the chart.
' FindStatePair maps a from/to pair to its row in StatePairs.
Namespace PMT
Partial Public Class Markov3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column 1 holds the from-state and column 2 the to-state; lookups read rows 1 to StateCount
    ''' only.
    ''' </summary>
    Dim StatePairs(65, 2) As Object

    ''' <summary>
    ''' Clears indices 1 to 65, leaving index 0 untouched, and only column 1 of
    ''' InitialProbabilities.
    ''' </summary>
    Private Sub InitializeModel()

        Dim i, index As Object

        For i = 1 To 65
            For index = 1 To 65
                TransitionMatrix(i, index) = 0
            Next index
            InitialProbabilities(i, 1) = 0
            Labels(i) = ""
        Next i

        With FlexChart1
            .Series.Clear()
        End With
    End Sub

    ''' <summary>
    ''' Linear search; 0 means not found, which cannot clash with a real row because rows start at
    ''' 1.
    ''' </summary>
    Private Function FindStatePair(fromState As Integer, toState As Integer) As Integer

        Dim index As Integer

        For index = 1 To StateCount
            If StatePairs(index, 1) = fromState And StatePairs(index, 2) = toState Then
                Return index
            End If
        Next index

        Return 0
    End Function

    ''' <summary>
    ''' The Static locals keep their values between calls, so OffsetBuffer is zeroed first; the
    ''' other buffers are overwritten for 1 to StateCount on every pass.
    ''' </summary>
    Private Sub SolveGaussJordan()

        Static IndexBuffer(65) As Integer
        Static SeedBuffer(65) As Integer
        Static OffsetBuffer(65) As Integer
        Static ValueOne, ValueTwo, ValueThree, ValueFour, ValueFive, ValueSix, ValueSeven As Integer
        Static FirstRatio, SecondRatio, ThirdRatio As Single

        For ValueFour = 1 To StateCount
            OffsetBuffer(ValueFour) = 0
        Next ValueFour

        ' Each pass takes the largest absolute entry among rows and columns not yet used as
        ' pivots; OffsetBuffer counts how often each column has been chosen.
        For ValueOne = 1 To StateCount
            FirstRatio = 0
            For ValueFour = 1 To StateCount
                If OffsetBuffer(ValueFour) <> 1 Then
                    For ValueFive = 1 To StateCount
                        If OffsetBuffer(ValueFive) = 0 Then
                            ' Because of >=, ties go to the last entry found, so an all-zero block
                            ' still yields a pivot, which the zero check below then rejects.
                            If Math.Abs(TransitionMatrix(ValueFour, ValueFive)) >= FirstRatio Then
                                FirstRatio = Math.Abs(TransitionMatrix(ValueFour, ValueFive))
                                ValueThree = ValueFour
                                ValueTwo = ValueFive
                            End If
                        ElseIf OffsetBuffer(ValueFive) > 1 Then
                            MsgBox(24013)
                            Exit Sub
                        End If
                    Next ValueFive
                End If
            Next ValueFour

            OffsetBuffer(ValueTwo) = OffsetBuffer(ValueTwo) + 1

            ' Swaps the pivot onto the diagonal, for example row 3 with row 5 when the pivot sits
            ' at (3,5).
            If ValueThree <> ValueTwo Then
                For ValueSix = 1 To StateCount
                    SecondRatio = TransitionMatrix(ValueThree, ValueSix)
                    TransitionMatrix(ValueThree, ValueSix) = TransitionMatrix(ValueTwo, ValueSix)
                    TransitionMatrix(ValueTwo, ValueSix) = SecondRatio
                Next ValueSix
                For ValueSix = 1 To Iterations
                    SecondRatio = InitialProbabilities(ValueThree, ValueSix)
                    InitialProbabilities(ValueThree, ValueSix) = InitialProbabilities(ValueTwo, ValueSix)
                    InitialProbabilities(ValueTwo, ValueSix) = SecondRatio
                Next ValueSix
            End If

            ' Records each swap so the final loop can undo it on the columns.
            SeedBuffer(ValueOne) = ValueThree
            IndexBuffer(ValueOne) = ValueTwo

            If TransitionMatrix(ValueTwo, ValueTwo) = 0 Then
                MsgBox(24014)
                Exit Sub
            End If

            ' Setting the pivot to 1 before scaling leaves its reciprocal in place, which builds
            ' the inverse inside the same array.
            ThirdRatio = 1.0 / TransitionMatrix(ValueTwo, ValueTwo)
            TransitionMatrix(ValueTwo, ValueTwo) = 1

            For ValueSix = 1 To StateCount
                TransitionMatrix(ValueTwo, ValueSix) = TransitionMatrix(ValueTwo, ValueSix) * ThirdRatio
            Next ValueSix
            For ValueSix = 1 To Iterations
                InitialProbabilities(ValueTwo, ValueSix) = InitialProbabilities(ValueTwo, ValueSix) * ThirdRatio
            Next ValueSix

            For ValueSeven = 1 To StateCount
                If ValueSeven <> ValueTwo Then
                    ' The pivot-column entry is saved and zeroed before elimination, so after the
                    ' subtraction that slot holds its inverse-column value.
                    SecondRatio = TransitionMatrix(ValueSeven, ValueTwo)
                    TransitionMatrix(ValueSeven, ValueTwo) = 0
                    For ValueSix = 1 To StateCount
                        TransitionMatrix(ValueSeven, ValueSix) = TransitionMatrix(ValueSeven, ValueSix) - TransitionMatrix(ValueTwo, ValueSix) * SecondRatio
                    Next ValueSix
                    For ValueSix = 1 To Iterations
                        InitialProbabilities(ValueSeven, ValueSix) = InitialProbabilities(ValueSeven, ValueSix) - InitialProbabilities(ValueTwo, ValueSix) * SecondRatio
                    Next ValueSix
                End If
            Next ValueSeven
        Next ValueOne

        ' Column swaps are undone in reverse order of the row swaps, restoring the original
        ' variable order in the inverse.
        For ValueSix = StateCount To 1 Step -1
            If SeedBuffer(ValueSix) <> IndexBuffer(ValueSix) Then
                For ValueFive = 1 To StateCount
                    SecondRatio = TransitionMatrix(ValueFive, SeedBuffer(ValueSix))
                    TransitionMatrix(ValueFive, SeedBuffer(ValueSix)) = TransitionMatrix(ValueFive, IndexBuffer(ValueSix))
                    TransitionMatrix(ValueFive, IndexBuffer(ValueSix)) = SecondRatio
                Next ValueFive
            End If
        Next ValueSix
    End Sub

End Class
End Namespace
