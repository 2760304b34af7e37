' Loads one of three built-in example data sets into the form's shared fields, then rebuilds the
' display from them. Beispiel first resets everything through AllesInit, then fills the arrays for
' the chosen preset. It then echoes the period count and the two group sizes into the text boxes
' and resizes the List20 and List21 grids. Finally it calls BuildFlowDiagram, DatenAufbau and
' AutoSizeColumns, and clears the chart series, in that fixed order.
Imports C1.Win.Chart
Imports C1.Win.C1FlexGrid
Imports C1.Chart

Imports Lassalle.Flow
Imports Lassalle.PrnFlow

Imports System.Drawing.Drawing2D
Imports System.Management

Namespace PMT
Partial Public Class ExportForm
    Inherits Form

#Region "Beispiel"
    ''' <summary>
    ''' Index 1 to 3 selects a preset; 4, 5 and any other value skip the Select, so the display is
    ''' rebuilt from whatever AllesInit left.
    ''' </summary>
    Public Sub Beispiel(ByVal Index As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        ' The reset runs first so that entries a preset does not touch do not keep values from an
        ' earlier example.
        AllesInit()

        Select Case Index

            Case 1
                ' _lastHeight is the period count. It bounds the per-period loops below, so the
                ' third index of _cubeValues1 is filled exactly for periods 1 to 4.
                _lastHeight = 4
                _columnSum = 3
                _choiceIndex = 2
                ' _bounds(1) and _bounds(2) size two groups that share one running second index.
                ' With 2 and 1, group 1 owns indices 1 and 2 and group 2 owns index 3, which
                ' matches the (1,1), (1,2) and (2,3) pairs used below.
                _bounds(1) = 2
                _bounds(2) = 1
                ' The flag is set to True here and back to False at the end of this case, so case
                ' 1 leaves it False, as cases 2 and 3 do.
                _isDragging = True

                ' The whole 6-by-6 table is zeroed before single entries are set to 1, so only the
                ' entries listed below end up nonzero.
                For i = 1 To 6
                    For j = 1 To 6
                        _floatTable11(i, j) = 0
                    Next
                Next
                _floatTable11(3, 1) = 1
                _floatTable11(3, 2) = 1

                _cubeValues1(1, 1, 1) = 100
                _cubeValues1(1, 1, 2) = 90
                _cubeValues1(1, 1, 3) = 110
                _cubeValues1(1, 1, 4) = 100
                _cubeValues1(1, 2, 1) = 200
                _cubeValues1(1, 2, 2) = 190
                _cubeValues1(1, 2, 3) = 210
                _cubeValues1(1, 2, 4) = 200

                ' Row 1 gets the same three values in every period. The next loop does the same
                ' for row 2.
                For j = 1 To _lastHeight
                    _floatTable3(1, j) = 200
                    _floatTable1(1, j) = 160
                    _floatTable2(1, j) = 100
                Next

                For j = 1 To _lastHeight
                    _floatTable3(2, j) = 400
                    _floatTable1(2, j) = 320
                    _floatTable2(2, j) = 100
                Next

                _floatTable8(1, 1) = 36
                _floatTable8(1, 2) = 220
                _floatTable8(2, 3) = 0
                _floatTable5(1, 1) = 4
                _floatTable5(1, 2) = 4
                _floatTable5(2, 3) = 1
                _floatVector(1) = 5
                _floatVector(2) = 5
                _floatTable9(1, 1) = 1
                _floatTable9(1, 2) = 0.5
                _floatTable9(2, 3) = 1
                _floatTable10(1, 1) = 0.5
                _floatTable10(1, 2) = 1
                _floatTable10(2, 3) = 1
                _floatTable6(1, 1) = 0
                _floatTable6(1, 2) = 0
                _floatTable6(2, 3) = 0

                ' Fills every period with the same values: 500 in rows 1 to 3 of _floatTable7 and
                ' 99999 in rows 1 and 2 of _floatTable4.
                For k = 1 To _lastHeight
                    _floatTable7(1, k) = 500
                    _floatTable7(2, k) = 500
                    _floatTable7(3, k) = 500
                    _floatTable4(1, k) = 99999
                    _floatTable4(2, k) = 99999
                    _cubeValues2(1, 1, k) = 0
                    _cubeValues2(1, 2, k) = 0
                    _cubeValues2(2, 3, k) = 0
                Next

                _isDragging = False

            ' Uses the same sizes and first-row data as case 1. Row 2 takes 250, 160 and 85 in
            ' place of 400, 320 and 100, and _floatTable5(2, 3) is 1.5 in place of 1.
            Case 2
                _lastHeight = 4
                _columnSum = 3
                _choiceIndex = 2
                _bounds(1) = 2
                _bounds(2) = 1

                For i = 1 To 6
                    For j = 1 To 6
                        _floatTable11(i, j) = 0
                    Next
                Next
                _floatTable11(3, 1) = 1
                _floatTable11(3, 2) = 1

                _cubeValues1(1, 1, 1) = 100
                _cubeValues1(1, 1, 2) = 90
                _cubeValues1(1, 1, 3) = 110
                _cubeValues1(1, 1, 4) = 100
                _cubeValues1(1, 2, 1) = 200
                _cubeValues1(1, 2, 2) = 190
                _cubeValues1(1, 2, 3) = 210
                _cubeValues1(1, 2, 4) = 200

                For j = 1 To _lastHeight
                    _floatTable3(1, j) = 200
                    _floatTable1(1, j) = 160
                    _floatTable2(1, j) = 100
                Next

                For j = 1 To _lastHeight
                    _floatTable3(2, j) = 250
                    _floatTable1(2, j) = 160
                    _floatTable2(2, j) = 85
                Next

                _floatTable8(2, 3) = 0
                _floatTable5(1, 1) = 4
                _floatTable6(1, 1) = 0
                _floatTable9(1, 1) = 1
                _floatTable10(1, 1) = 0.5
                _floatTable8(1, 1) = 36
                _floatVector(1) = 5
                _floatTable5(1, 2) = 4
                _floatTable6(1, 2) = 0
                _floatTable9(1, 2) = 0.5
                _floatTable10(1, 2) = 1
                _floatTable8(1, 2) = 220
                _floatVector(2) = 5
                _floatTable5(2, 3) = 1.5
                _floatTable6(2, 3) = 0
                _floatTable9(2, 3) = 1
                _floatTable10(2, 3) = 1
                _floatTable8(2, 3) = 0
                _floatVector(2) = 5

                For k = 1 To _lastHeight
                    _floatTable7(1, k) = 500
                    _floatTable7(2, k) = 500
                    _floatTable7(3, k) = 500
                    _floatTable4(1, k) = 99999
                    _floatTable4(2, k) = 99999
                    _cubeValues2(1, 1, k) = 0
                    _cubeValues2(1, 2, k) = 0
                    _cubeValues2(2, 3, k) = 0
                Next

                _isDragging = False

            Case 3
                ' Eight periods with groups of 2 and 3, so the second index runs 1 to 5: (1,1) and
                ' (1,2) for group 1, and (2,3) to (2,5) for group 2.
                _lastHeight = 8
                _choiceIndex = 2
                _bounds(1) = 2
                _bounds(2) = 3

                For i = 1 To 6
                    For j = 1 To 6
                        _floatTable11(i, j) = 0
                    Next
                Next
                _floatTable11(3, 1) = 1
                _floatTable11(3, 2) = 1
                ' Column 2 is flagged in rows 3, 4 and 5, while column 1 is flagged only in row 3.
                _floatTable11(4, 2) = 1
                _floatTable11(5, 2) = 1

                ' Sixteen values, one per group-1 index and period, for all 8 periods.
                _cubeValues1(1, 1, 1) = 80
                _cubeValues1(1, 1, 2) = 130
                _cubeValues1(1, 1, 3) = 100
                _cubeValues1(1, 1, 4) = 80
                _cubeValues1(1, 1, 5) = 100
                _cubeValues1(1, 1, 6) = 140
                _cubeValues1(1, 1, 7) = 150
                _cubeValues1(1, 1, 8) = 90
                _cubeValues1(1, 2, 1) = 60
                _cubeValues1(1, 2, 2) = 80
                _cubeValues1(1, 2, 3) = 120
                _cubeValues1(1, 2, 4) = 80
                _cubeValues1(1, 2, 5) = 60
                _cubeValues1(1, 2, 6) = 50
                _cubeValues1(1, 2, 7) = 120
                _cubeValues1(1, 2, 8) = 100

                For j = 1 To _lastHeight
                    _floatTable3(1, j) = 300
                    _floatTable1(1, j) = 200
                    _floatTable2(1, j) = 100
                Next

                For j = 1 To _lastHeight
                    _floatTable3(2, j) = 440
                    _floatTable1(2, j) = 390
                    _floatTable2(2, j) = 50
                Next

                _floatTable5(1, 1) = 10
                _floatTable6(1, 1) = 0
                _floatTable9(1, 1) = 1
                _floatTable10(1, 1) = 1
                _floatTable8(1, 1) = 0

                _floatTable5(1, 2) = 15
                _floatTable6(1, 2) = 0
                _floatTable9(1, 2) = 1
                _floatTable10(1, 2) = 1
                _floatTable8(1, 2) = 0

                _floatTable5(2, 3) = 5
                _floatTable6(2, 3) = 0
                _floatTable9(2, 3) = 1
                _floatTable10(2, 3) = 1
                _floatTable8(2, 3) = 0

                _floatTable5(2, 4) = 6
                _floatTable6(2, 4) = 0
                _floatTable9(2, 4) = 1
                _floatTable10(2, 4) = 1
                _floatTable8(2, 4) = 0

                _floatTable5(2, 5) = 7
                _floatTable6(2, 5) = 0
                _floatTable9(2, 5) = 1
                _floatTable10(2, 5) = 1
                _floatTable8(2, 5) = 0

                ' Two entries, one for each group.
                _floatVector(1) = 20
                _floatVector(2) = 8

                For k = 1 To _lastHeight
                    _floatTable7(1, k) = 500
                    _floatTable7(2, k) = 500
                    _floatTable7(3, k) = 500
                    _floatTable4(1, k) = 99999
                    _floatTable4(2, k) = 99999
                    _cubeValues2(1, 1, k) = 0
                    _cubeValues2(1, 2, k) = 0
                    _cubeValues2(2, 3, k) = 0
                Next

                _isDragging = False

            ' Listed so that 4 and 5 are explicit cases, but no data is loaded for them.
            Case 4, 5

        End Select

        ' Format with an empty pattern turns each number into its plain string form for display.
        PerBox.Text = Format(_lastHeight, "")
        ProdBox.Text = Format(_bounds(1), "")
        ProdBox2.Text = Format(_bounds(2), "")

        ' Recomputed here for every index, so the value assigned inside cases 1 and 2 is
        ' overwritten. Case 3 gives 2 + 3 = 5.
        _columnSum = _bounds(1) + _bounds(2)

        ' One leading column plus two per index: 1 + 3 * 2 = 7 columns for cases 1 and 2, and 1 +
        ' 5 * 2 = 11 for case 3.
        List20.Cols.Count = 1 + _columnSum * 2
        List21.Cols.Count = 1 + _columnSum * 2

        ' Runs only after the fields and both grid widths are set, so the diagram and the
        ' DatenAufbau call see the new example.
        BuildFlowDiagram()

        DatenAufbau()

        ' The sizing handler is called directly with Nothing for its sender and event arguments.
        AutoSizeColumns(Nothing, Nothing)

        ' Every series is removed, so the chart is left empty after an example is loaded.
        FlexChart1.Series.Clear()
    End Sub
#End Region

End Class
End Namespace
