' Simplex pivoting on the tableau held in _sampleValues. FindPivotRow picks the leaving row for a
' given pivot column, and PivotTableau then rewrites the tableau around that element, so it must
' run after FindPivotRow has set pivotRow. Tableau row r and column c sit at array position (r +
' 1, c + 1), and array column 1 holds the constant term. The menu handler only starts the tableau
' build.
Option Explicit On
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Imports PMT.PMTGeneral
Imports PMT.modConstantsDeclares
Imports PMT.PMTDBFunktionen
Imports PMT.PMTGeneral.Language
Imports PMT.frmMain

Namespace PMT
Partial Public Class DiagramForm
    Inherits Form


    ''' <summary>
    ''' Sets pivotRow to the tableau row, via _basicIndices, with the smallest ratio -constant/entry
    ''' among rows whose pivot-column entry is below -1e-6. pivotRow stays 0 and minRatio is left
    ''' unchanged when rowCount &lt; 1 or no entry qualifies. Example: constant 6 with entry -2
    ''' gives 3, and constant 4 with entry -4 gives 1, so the second row wins.
    ''' </summary>
    Private Sub FindPivotRow(ByRef columnCount As Object, ByRef totalColumns As Object, ByRef totalRows As Object, _
           ByRef rowCount As Object, ByRef pivotRow As Object, ByRef pivotColumn As Object, ByRef minRatio As Object)

        Dim wkErr, ratio, bestQuot, candQuot As Double
        Dim row, basisRow, col, nextRow As Integer
        wkErr = 1.0E-06

        pivotRow = 0
        If rowCount < 1 Then Exit Sub

        '/* Find the first row with a negative entry in the pivot column */
        For row = 1 To rowCount
            If _sampleValues(_basicIndices(row) + 1, pivotColumn + 1) < -wkErr Then
                minRatio = -_sampleValues(_basicIndices(row) + 1, 1) / _sampleValues(_basicIndices(row) + 1, pivotColumn + 1)
                pivotRow = _basicIndices(row)
                If row + 1 > rowCount Then Exit Sub

                '/* Look for a smaller ratio in the remaining rows */
                For nextRow = row + 1 To rowCount
                    basisRow = _basicIndices(nextRow)
                    If _sampleValues(basisRow + 1, pivotColumn + 1) < -wkErr Then
                        ratio = -_sampleValues(basisRow + 1, 1) / _sampleValues(basisRow + 1, pivotColumn + 1)
                        If ratio < minRatio Then
                            pivotRow = basisRow
                            minRatio = ratio
                        ElseIf ratio = minRatio Then
                            '/* Tie: compare the rows column by column */
                            For col = 1 To columnCount
                                bestQuot = -_sampleValues(pivotRow + 1, col + 1) / _sampleValues(pivotRow + 1, pivotColumn + 1)
                                candQuot = -_sampleValues(basisRow + 1, col + 1) / _sampleValues(basisRow + 1, pivotColumn + 1)
                                If candQuot <> bestQuot Then Exit For
                            Next col
                            If candQuot < bestQuot Then
                                pivotRow = basisRow
                            End If
                        End If
                    End If
                Next nextRow
                Exit Sub
            End If
        Next row

    End Sub

    ''' <summary>
    ''' Each other row's pivot-column entry is scaled by piv before it is used as the multiplier.
    ''' The pivot row is rewritten last because the other rows need its old values. Example: a pivot
    ''' of 2 gives piv 0.5. A row with pivot-column entry 4 gets 2 there and loses 2 times the pivot
    ''' row's value in every other column. A pivot-row entry of 3 becomes -1.5.
    ''' </summary>
    Private Sub PivotTableau(ByRef sourceColumns As Object, ByRef sourceRows As Object, ByRef rowCount As Object, _
           ByRef columnCount As Object, ByRef pivotRow As Object, ByRef pivotColumn As Object)

        Dim piv As Double
        Dim row, col As Integer

        piv = 1 / _sampleValues(pivotRow + 1, pivotColumn + 1)

        '/* Update all rows except the pivot row */
        If rowCount >= 0 Then
            For row = 1 To rowCount + 1
                If row - 1 <> pivotRow Then
                    _sampleValues(row, pivotColumn + 1) = _sampleValues(row, pivotColumn + 1) * piv
                    For col = 1 To columnCount + 1
                        If col - 1 <> pivotColumn Then
                            _sampleValues(row, col) = _sampleValues(row, col) - _sampleValues(pivotRow + 1, col) * _sampleValues(row, pivotColumn + 1)
                        End If
                    Next col
                End If
            Next row
        End If

        '/* Update the pivot row */
        For col = 1 To columnCount + 1
            If col - 1 <> pivotColumn Then
                _sampleValues(pivotRow + 1, col) = -_sampleValues(pivotRow + 1, col) * piv
            End If
        Next col

        _sampleValues(pivotRow + 1, pivotColumn + 1) = piv

    End Sub

    Private Sub OnBuildTableauRequested(ByVal sender As Object, ByVal e As EventArgs) Handles OptimierenToolStripMenuItem.Click
        TableauAufbau()
    End Sub

End Class
End Namespace
