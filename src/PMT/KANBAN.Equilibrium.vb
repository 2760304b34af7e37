' Computes a value for each column, from the last column back to the first, and records a root and
' a weighted average for each column. For each column, IterateRoot solves a nonlinear equation by
' secant steps, and the root is folded into the value of the column before it. ColumnValues is
' filled from the highest index downward, so each step reads the value the previous step wrote.
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid.Util
Imports System.Drawing
Imports System.Drawing.Printing
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports Lassalle.PrnFlow.TeX
Imports C1.Chart
Imports C1.Win.Chart

Namespace PMT
Partial Public Class KANBAN
    Inherits System.Windows.Forms.Form

#Region " Vom Windows Form Designer generierter Code "


#End Region

#Region "VB6 Quelltext portiert"
    ''' <summary>
    ''' Closes the form.
    ''' </summary>
    Private Sub OnExitClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Column _columnCount is seeded from Inputs, and each later step relies on the value that the
    ''' step before it wrote. The method stops with IterationStep = 0 when a column value falls
    ''' below spv.
    ''' </summary>
    Private Sub ComputeEquilibrium(ByVal spv As Single)
        Dim i1 As Integer
        Dim ep As Single
        Dim sumValue As Single
        Dim ratio As Single
        If ErrorFlag = 0 Then
            ColumnValues(_columnCount) = Inputs(_columnCount)
        End If

        For i1 = _columnCount To 2 Step -1
            ' Both sides go through the same format string before they are compared, so values
            ' that are equal at that precision pass.
            If CDbl(Format(ColumnValues(i1), LookupResourceByIndex(31814))) < CDbl(Format(spv, LookupResourceByIndex(31814))) Then
                Call MsgBox(LookupResourceByIndex(70296) & Format(i1, LookupResourceByIndex(2254)))
                IterationStep = 0
                Exit Sub
            End If
            IterationStep = -1
            Call IterateRoot(spv, ep, i1, SegmentCounts(i1) + 1)
            Deflections(i1) = ep
            If ErrorFlag = 0 Then
                ' Adds reciprocals: with Inputs(i1-1) = 2, ColumnValues(i1) = 4 and a term of 0.5,
                ' sumValue is 0.625 and the new value is 1.6.
                sumValue = 1 / Inputs(i1 - 1) + 1 / ColumnValues(i1) * CalculateSeriesTerm(ep, ColumnValues(i1), SegmentCounts(i1))
                ColumnValues(i1 - 1) = 1 / sumValue
            End If
            Displacements(i1) = CalculateCumulativeTerm(ep, ColumnValues(i1), SegmentCounts(i1) + 1)
        Next i1

        If ErrorFlag = 0 Then
            ' A ratio of 0.5 gives 1 and a ratio of 0.8 gives 4.
            ratio = spv / ColumnValues(1)
            Displacements(1) = ratio / (1 - ratio)
        End If
    End Sub

    ''' <summary>
    ''' Uses the secant method to find x where x*(1 - CalculateSeriesTerm(x, ColumnValues(i1), i2))
    ''' equals spv, starting from 0 and spv, so the first step gives spv/(1 - term at spv).
    ''' </summary>
    Private Sub IterateRoot(ByRef spv As Single, ByRef ep As Single, ByRef i1 As Integer, ByRef i2 As Integer)
        Dim tolerance, iterations, factor, numerator, denominator, nextValue As Object
        Dim columnValue As Single
        Dim previousValue As Single
        Dim currentValue As Single
        tolerance = 0.0001
        columnValue = ColumnValues(i1)
        previousValue = 0
        iterations = 1
        currentValue = spv
        Do
            iterations = iterations + 1
            factor = 1 - CalculateSeriesTerm(previousValue, columnValue, i2)
            numerator = (currentValue - previousValue) * (spv - previousValue * factor)
            denominator = currentValue * (1 - CalculateSeriesTerm(currentValue, columnValue, i2)) - previousValue * factor
            nextValue = previousValue + numerator / denominator
            previousValue = currentValue
            currentValue = CSng(nextValue)
        Loop While Abs(currentValue - previousValue) >= tolerance
        ep = CSng(nextValue)
    End Sub

    ''' <summary>
    ''' With r = value/reference, returns r^count over the sum of r^k for k = 0..count: r = 0.5 and
    ''' count = 2 give about 0.143, and r = 1 gives 1/(count+1).
    ''' </summary>
    Private Function CalculateSeriesTerm(ByVal value As Single, ByVal reference As Single, ByVal count As Integer) As Single
        Dim result As Single
        Dim ratio As Single
        ratio = value / reference
        If ratio <> 1 Then
            result = (1 - ratio) * ratio ^ count / (1 - ratio ^ (count + 1))
        End If
        If ratio = 1 Then
            result = ratio ^ count / (count + 1)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns the mean of k over k = 0..count, weighted by r^k: r = 0.5 and count = 1 give about
    ''' 0.333.
    ''' </summary>
    Private Function CalculateCumulativeTerm(ByVal value As Single, ByVal reference As Single, ByVal count As Integer) As Single
        Dim result As Single
        Dim ratio As Single
        Dim power As Object
        ratio = value / reference
        power = ratio ^ (count + 1)
        result = CSng(ratio * (1 - (count + 1) * ratio ^ count + count * power) / ((1 - ratio) * (1 - power)))
        Return result
    End Function

    ''' <summary>
    ''' Returns 1 over the sum of r^k for k = 0..count, which is 1/(count+1) when r = 1.
    ''' </summary>
    Private Function CalculateAlternateTerm(ByVal value As Single, ByVal reference As Single, ByVal count As Integer) As Single
        Dim result As Single
        Dim ratio As Single
        ratio = value / reference
        If ratio <> 1 Then
            result = (1 - ratio) / (1 - ratio ^ (count + 1))
        End If
        If ratio = 1 Then
            result = 1 / (count + 1)
        End If
        Return result
    End Function
#End Region

#Region "Eigen Quelltext"

    ''' <summary>
    ''' Holds indices 0 to 20, of which ComputeEquilibrium uses 1 through _columnCount.
    ''' </summary>
    Private ColumnValues(20) As Single

#End Region

End Class
End Namespace
