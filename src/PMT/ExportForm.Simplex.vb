' Runs a two-phase simplex-style pivoting loop over the shared tableau Matrix, tracking basis and
' column labels in the class arrays Indices, Slots, Values, Flags and Positions. SolveMatrix
' drives both phases through labelled jumps. ComputeEntry picks the free column with the largest
' entry in a chosen row. SolveSystem returns a pivot row, with zero meaning none. DecomposeMatrix
' performs the exchange. resultCode ends as 0, 1 or -1 depending on which exit is reached.
Imports Microsoft.VisualBasic.CompilerServices

Namespace PMT
    Partial Public Class ExportForm
        Inherits Form


        ''' <summary>
        ''' Expects constraint rows ordered as lessCount rows, then greaterCount rows, then
        ''' equalCount rows. Matrix row 1 is the objective, constraint r lives in row r+1, and row
        ''' rowCount+2 is the auxiliary row.
        ''' </summary>
        Private Sub SolveMatrix(ByRef rowCount As Object, ByRef columnCount As Object, ByRef maxRows As Object, _
        ByRef maxColumns As Object, ByRef lessCount As Object, ByRef greaterCount As Object, _
        ByRef equalCount As Object, ByRef resultCode As Object)
            Dim epsilon, maxValue As Double
            Dim startRow, freeCount, rows, isPhaseOne As Integer
            Dim total As Single
            Dim pivotRow, pivotCol, col, row, temp, slot As Integer

            epsilon = 0.000001
            ' Every variable column starts in the free list Indices, which shrinks as equality-row
            ' variables leave the basis.
            freeCount = columnCount
            For col = 1 To columnCount
                Indices(col) = col
                Slots(col) = col
            Next
            rows = rowCount
            For row = 1 To rowCount
                Positions(row) = row
                ' Constraint row r starts with basic label columnCount+r, so with 3 columns row 1
                ' is labelled 4.
                Values(row) = columnCount + row
            Next
            For row = 1 To greaterCount
                Flags(row) = 1
            Next

            isPhaseOne = 0
            ' With only less-than rows the starting basis is already usable, so phase one is
            ' skipped.
            If greaterCount + equalCount = 0 Then GoTo SecondPhase
            isPhaseOne = 1
            ' Each auxiliary entry is minus the sum over the greater and equal rows; with
            ' lessCount 1 and rowCount 3 that is -(Matrix(3,c)+Matrix(4,c)).
            For col = 1 To columnCount + 1
                total = 0
                For row = lessCount + 1 To rowCount
                    total += Matrix(row + 1, col)
                Next
                Matrix(rowCount + 2, col) = -total
            Next

PhaseOne:
            ComputeEntry(maxRows, maxColumns, rowCount + 1, freeCount, 0, pivotCol, maxValue)
            ' No improving column remains while the auxiliary constant is still clearly negative,
            ' so this exit returns -1.
            If maxValue <= epsilon And Matrix(rowCount + 2, 1) < -epsilon Then
                resultCode = -1
                Return
            End If
            If maxValue <= epsilon And Matrix(rowCount + 2, 1) <= epsilon Then
                ' The auxiliary reached zero, but equality rows still carrying their starting
                ' labels are pivoted out using mode 1 of ComputeEntry.
                startRow = lessCount + greaterCount + 1
                If startRow <= rowCount Then
                    For pivotRow = startRow To rowCount
                        If Values(pivotRow) = pivotRow + columnCount Then
                            ComputeEntry(maxRows, maxColumns, pivotRow, freeCount, 1, pivotCol, maxValue)
                            If maxValue > 0 Then GoTo Exchange
                        End If
                    Next
                End If
                ' Before phase two, greater-than rows whose flag is still set have their whole row
                ' negated.
                isPhaseOne = 0
                startRow -= 1
                If Not (lessCount + 1 > startRow) Then
                    For row = lessCount + 1 To startRow
                        If Flags(row - lessCount) = 1 Then
                            For col = 1 To columnCount + 1
                                Matrix(row + 1, col) = -Matrix(row + 1, col)
                            Next
                        End If
                    Next
                End If
                GoTo SecondPhase
            End If
            SolveSystem(columnCount, maxRows, maxColumns, rows, pivotRow, pivotCol, total)
            If pivotRow = 0 Then
                resultCode = -1
                Return
            End If

Exchange:
            DecomposeMatrix(maxRows, maxColumns, rowCount + 1, columnCount, pivotRow, pivotCol)
            ' A leaving equality-row label drops its column from the free list by shifting the
            ' later entries left one place.
            If Values(pivotRow) >= columnCount + lessCount + greaterCount + 1 Then
                For col = 1 To freeCount
                    If Indices(col) = pivotCol Then Exit For
                Next
                freeCount -= 1
                For temp = col To freeCount
                    Indices(temp) = Indices(temp + 1)
                Next
            Else
                If Values(pivotRow) < columnCount + lessCount + 1 Then GoTo Swap
                ' A greater-than label leaving for the first time clears its flag, then adjusts
                ' the auxiliary entry and negates the pivot column.
                slot = Values(pivotRow) - lessCount - columnCount
                If Flags(slot) = 0 Then GoTo Swap
                Flags(slot) = 0
            End If
            Matrix(rowCount + 2, pivotCol + 1) = Matrix(rowCount + 2, pivotCol + 1) + 1
            For row = 1 To rowCount + 2
                Matrix(row, pivotCol + 1) = -Matrix(row, pivotCol + 1)
            Next

Swap:
            ' Exchanges the labels of the entering column and the leaving row.
            temp = Slots(pivotCol)
            Slots(pivotCol) = Values(pivotRow)
            Values(pivotRow) = temp
            If isPhaseOne <> 0 Then GoTo PhaseOne

SecondPhase:
            ' Phase two maximises on objective row 0; a non-positive best entry ends with
            ' resultCode 0.
            ComputeEntry(maxRows, maxColumns, 0, freeCount, 0, pivotCol, maxValue)
            If maxValue <= 0 Then
                resultCode = 0
                Return
            End If
            SolveSystem(columnCount, maxRows, maxColumns, rows, pivotRow, pivotCol, total)
            ' No pivot row in phase two gives resultCode 1.
            If pivotRow = 0 Then
                resultCode = 1
                Return
            End If
            DecomposeMatrix(maxRows, maxColumns, rowCount, columnCount, pivotRow, pivotCol)
            GoTo Swap
        End Sub

        Private Sub ComputeEntry(ByRef maxRows As Object, ByRef maxColumns As Object, ByRef row As Object, _
        ByRef count As Object, ByRef mode As Object, ByRef column As Object, ByRef maxValue As Object)
            Dim index As Integer
            Dim difference As Double

            column = Indices(1)
            maxValue = Matrix(row + 1, column + 1)
            ' With fewer than two free columns the first one is returned without comparison.
            If count < 2 Then Return
            For index = 2 To count
                If mode = 0 Then
                    difference = Matrix(row + 1, Indices(index) + 1) - maxValue
                Else
                    ' In mode 1 both values go through a Math function looked up by name through
                    ' late binding before they are compared.
                    difference = NewLateBinding.LateGet(Nothing, GetType(Math), GetLocalizedString(113478), New Object() {Matrix(row + 1, Indices(index) + 1)}, Nothing, Nothing, Nothing) - _
                        NewLateBinding.LateGet(Nothing, GetType(Math), GetLocalizedString(113478), New Object() {maxValue}, Nothing, Nothing, Nothing)
                End If
                ' The strict comparison means ties keep the earlier column.
                If difference > 0 Then
                    maxValue = Matrix(row + 1, Indices(index) + 1)
                    column = Indices(index)
                End If
            Next
        End Sub

    End Class
End Namespace
