Namespace PMT
Partial Public Class frmSimulation
    Inherits System.Windows.Forms.Form

    Private Function ComputeAllocation(ByVal amount As Decimal, ByVal count As Integer, ByVal values() As Decimal) As Integer()
        Dim result() As Integer
        Dim maxIndex As Integer
        Dim sum As Integer
        Dim index As Integer
        Dim lastIndex As Integer

        ReDim result(values.Length - 1)
        maxIndex = 0
        lastIndex = values.Length - 1

        For index = 0 To lastIndex
            ' CLng rounds halves to even, so 100 * 25 / 200 = 12.5 gives 12.
            result(index) = CInt(CLng(count * values(index) / amount))
            ' Values above 0.5% of amount get at least 2, which can push sum over count.
            If result(index) < 2 And CDbl(values(index)) > 0.005 * CDbl(amount) Then
                result(index) = 2
            End If
            If result(index) > result(maxIndex) Then
                maxIndex = index
            End If
            sum += result(index)
        Next

        ' An excess is taken one at a time from the current largest share; a shortfall goes
        ' to the largest share. Either way the shares add up to count.
        If sum > count Then
            Do While sum > count
                maxIndex = 0
                For index = 1 To lastIndex
                    If result(index) > result(maxIndex) Then
                        maxIndex = index
                    End If
                Next
                result(maxIndex) -= 1
                sum -= 1
            Loop
        ElseIf sum < count Then
            result(maxIndex) += count - sum
        End If

        Return result
    End Function

End Class
End Namespace
