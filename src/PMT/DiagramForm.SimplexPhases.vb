' Runs a two-phase simplex on the tableau in _sampleValues. In it, row i+1 holds constraint i, row
' 1 is the objective, row constraintCount+2 is an auxiliary objective, column k+1 is variable k
' and column 1 holds the constants. SolveSimplex moves between phases with labelled jumps:
' FindPivotColumn and FindPivotRow choose each pivot and PivotTableau applies it. _levels lists
' the columns still allowed to enter, and _firstCounts and _backupRow carry the row and column
' labels, swapped after every pivot.
Imports Microsoft.VisualBasic.CompilerServices

Namespace PMT
Partial Public Class DiagramForm
    Inherits Form


#Region "MAIN Part --------------------------------------------------------------------------------------"

#End Region

    Private Sub SolveSimplex(ByRef constraintCount As Object, ByRef variableCount As Object, ByRef rowLimit As Object, ByRef columnLimit As Object, ByRef lessCount As Object, ByRef greaterCount As Object, ByRef equalCount As Object, ByRef status As Object)
        Dim eps As Double
        Dim bmax As Double
        Dim m12 As Integer
        Dim nl1 As Integer
        Dim nl2 As Integer
        Dim ir As Integer
        Dim q1 As Single
        Dim ip As Integer
        Dim kp As Integer
        Dim k As Integer
        Dim i As Integer
        Dim idx As Integer
        Dim kh As Integer

        ' Tolerance for treating auxiliary values as zero.
        eps = 0.000001
        nl1 = CInt(variableCount)
        For k = 1 To CInt(variableCount)
            _levels(k) = k
            _backupRow(k) = k
        Next
        nl2 = CInt(constraintCount)
        For i = 1 To CInt(constraintCount)
            _basicIndices(i) = i
            ' Each row starts with its own slack label variableCount+i, so with 3 variables row 2
            ' holds label 5.
            _firstCounts(i) = CInt(variableCount + i)
        Next
        For i = 1 To CInt(greaterCount)
            ' The flag of a >= constraint is cleared the first time its label leaves a row.
            _fourthCounts(i) = 1
        Next
        ir = 0
        ' With only <= constraints the slack basis is used directly and phase 1 is skipped; ir
        ' stays 0 to mark phase 2.
        If greaterCount + equalCount = 0 Then GoTo Phase2
        ir = 1
        ' The auxiliary row gets the negated column sums of the >= and = rows, so constants 3 and
        ' 4 give -7 in column 1.
        For k = 1 To CInt(variableCount + 1)
            q1 = 0
            For i = CInt(lessCount + 1) To CInt(constraintCount)
                q1 = q1 + _sampleValues(i + 1, k)
            Next
            _sampleValues(CInt(constraintCount + 2), k) = -q1
        Next
Phase1Step:
        FindPivotColumn(rowLimit, columnLimit, constraintCount + 1, nl1, 0, kp, bmax)
        ' No column improves the auxiliary row, yet its constant is still below -eps, so the
        ' constraints cannot be met.
        If bmax <= eps And _sampleValues(CInt(constraintCount + 2), 1) < -eps Then
            status = -1
            Exit Sub
        ElseIf bmax <= eps And _sampleValues(CInt(constraintCount + 2), 1) <= eps Then
            m12 = CInt(lessCount + greaterCount + 1)
            If m12 <= constraintCount Then
                For ip = m12 To CInt(constraintCount)
                    ' A row still holding its original equality label is pivoted on the column
                    ' picked in mode 1, so that label leaves the basis.
                    If _firstCounts(ip) = ip + variableCount Then
                        FindPivotColumn(rowLimit, columnLimit, ip, nl1, 1, kp, bmax)
                        If bmax > 0 Then GoTo PivotStep
                    End If
                Next
            End If
            ' Phase 1 ends here, and rows of >= constraints that are still flagged have their
            ' signs reversed.
            ir = 0
            m12 = m12 - 1
            If lessCount + 1 > m12 Then GoTo Phase2
            For i = CInt(lessCount + 1) To m12
                If _fourthCounts(CInt(i - lessCount)) = 1 Then
                    For k = 1 To CInt(variableCount + 1)
                        _sampleValues(i + 1, k) = -_sampleValues(i + 1, k)
                    Next
                End If
            Next
            GoTo Phase2
        End If
        FindPivotRow(variableCount, rowLimit, columnLimit, nl2, ip, kp, q1)
        ' An ip of zero means no pivot row was found.
        If ip = 0 Then
            status = -1
            Exit Sub
        End If
PivotStep:
        PivotTableau(rowLimit, columnLimit, constraintCount + 1, variableCount, ip, kp)
        ' A leaving equality label has its column removed from _levels by shifting later entries
        ' left, so it can never re-enter.
        If _firstCounts(ip) >= variableCount + lessCount + greaterCount + 1 Then
            For k = 1 To nl1
                If _levels(k) = kp Then Exit For
            Next
            nl1 = nl1 - 1
            For idx = k To nl1
                _levels(idx) = _levels(idx + 1)
            Next
        Else
            ' A leaving <= slack needs no extra work, and a >= label is adjusted only on its first
            ' exit.
            If _firstCounts(ip) < variableCount + lessCount + 1 Then GoTo SwapStep
            kh = CInt(_firstCounts(ip) - lessCount - variableCount)
            If _fourthCounts(kh) = 0 Then GoTo SwapStep
            _fourthCounts(kh) = 0
        End If
        ' Adds one to the auxiliary entry of column kp, then negates the whole column.
        _sampleValues(CInt(constraintCount + 2), kp + 1) = _sampleValues(CInt(constraintCount + 2), kp + 1) + 1
        For i = 1 To CInt(constraintCount + 2)
            _sampleValues(i, kp + 1) = -_sampleValues(i, kp + 1)
        Next
SwapStep:
        ' Exchanges labels so column kp now names the variable that left row ip.
        idx = _backupRow(kp)
        _backupRow(kp) = _firstCounts(ip)
        _firstCounts(ip) = idx
        If ir <> 0 Then GoTo Phase1Step
Phase2:
        ' Phase 2 scans the objective row, since rowIndex 0 maps to tableau row 1.
        FindPivotColumn(rowLimit, columnLimit, 0, nl1, 0, kp, bmax)
        If bmax <= 0 Then
            status = 0
            Exit Sub
        End If
        FindPivotRow(variableCount, rowLimit, columnLimit, nl2, ip, kp, q1)
        If ip = 0 Then
            status = 1
            Exit Sub
        End If
        ' Passing constraintCount instead of constraintCount+1 leaves the auxiliary row out of the
        ' update.
        PivotTableau(rowLimit, columnLimit, constraintCount, variableCount, ip, kp)
        GoTo SwapStep
    End Sub

    ''' <summary>
    ''' Picks the largest entry of row rowIndex+1 among the first count columns in _levels; ties
    ''' keep the earlier column, so values 2, 5, 5 choose the second.
    ''' </summary>
    Private Sub FindPivotColumn(ByRef rowLimit As Object, ByRef columnLimit As Object, ByRef rowIndex As Object, ByRef count As Object, ByRef absoluteMode As Object, ByRef bestIndex As Object, ByRef bestValue As Object)
        Dim k As Integer
        Dim test As Double

        bestIndex = _levels(1)
        bestValue = _sampleValues(CInt(rowIndex + 1), CInt(bestIndex + 1))
        ' With fewer than two candidates, the first entry of _levels is returned.
        If count < 2 Then Exit Sub
        For k = 2 To CInt(count)
            If absoluteMode = 0 Then
                test = _sampleValues(CInt(rowIndex + 1), _levels(k) + 1) - bestValue
            Else
                Dim absoluteValue As Object = Math.Abs(_sampleValues(CInt(rowIndex + 1), _levels(k) + 1))
                Dim arguments As Object() = New Object() {bestValue}
                Dim copyBack As Boolean() = New Boolean() {True}
                ' The Math method is named by a resource string and called late-bound on
                ' bestValue, and copyBack lets it write its argument back.
                Dim absoluteBest As Object = NewLateBinding.LateGet(Nothing, GetType(Math), CStr(GetResourceObject(113478)), arguments, Nothing, Nothing, copyBack)
                If copyBack(0) Then
                    bestValue = arguments(0)
                End If
                test = absoluteValue - absoluteBest
            End If
            If test > 0 Then
                bestValue = _sampleValues(CInt(rowIndex + 1), _levels(k) + 1)
                bestIndex = _levels(k)
            End If
        Next
    End Sub
End Class
End Namespace
