' Loads one of several built-in example data sets into the form's shared arrays and counts, then
' redraws the display from them. Beispiel picks the preset by its argument j and sets _columnCount
' and _productCount. It fills Thresholds, Values and VectorB for each product row, and _cellValues
' for each row and column. It also fills VectorC for each column and zeroes the active part of
' CostMatrix. After the matching preset, or after none if j matches no block, it clears the chart
' series, writes both counts into NtBox and NpBox, and calls DatenAufbereitung and then
' PopulateGrid(0) on the new state.
Namespace PMT
Partial Public Class ABCLOT
    Inherits Form

    ''' <summary>
    ''' The If blocks are separate tests, not ElseIf, so j is checked against every block in turn. A
    ''' value that matches none, for example 4, changes no data and only runs the refresh at the
    ''' end. All arrays are used from index 1 and must reach at least row 30 and column 50, the size
    ''' of preset 8, or its assignments fail.
    ''' </summary>
    Sub Beispiel(ByVal j As Integer)
        Dim a, b As Integer

        If j = 1 Then
            ' _columnCount and _productCount fix the active range first, because the CostMatrix
            ' loop at the end of the block reads them as its bounds.
            _columnCount = 6
            _productCount = 2
            Thresholds(1) = 100
            Thresholds(2) = 50
            Values(1) = 4
            Values(2) = 1
            ' Only preset 8 clears _cellValues first. Here any cell not assigned keeps its value
            ' from an earlier preset or edit.
            _cellValues(1, 1) = 110
            _cellValues(1, 2) = 49
            _cellValues(1, 3) = 0
            _cellValues(1, 4) = 82
            _cellValues(1, 5) = 40
            _cellValues(1, 6) = 65
            _cellValues(2, 1) = 48
            _cellValues(2, 2) = 75
            _cellValues(2, 3) = 15
            _cellValues(2, 4) = 10
            _cellValues(2, 5) = 15
            _cellValues(2, 6) = 70
            VectorB(1) = 1
            VectorB(2) = 1
            ' Presets 1, 2 and 3 set WeightsC; presets 8 and 9 never touch it, so after them it
            ' holds whatever an earlier preset or edit left.
            WeightsC(1) = 0
            WeightsC(2) = 0
            VectorC(1) = 160
            VectorC(2) = 160
            VectorC(3) = 160
            VectorC(4) = 160
            VectorC(5) = 120
            VectorC(6) = 120
            ' Only rows 1 to _productCount and columns 1 to _columnCount are zeroed. If preset 8
            ' loaded 50 columns earlier, CostMatrix columns 7 to 50 keep their older values after
            ' this preset.
            For a = 1 To _productCount
                For b = 1 To _columnCount
                    CostMatrix(a, b) = 0
                Next
            Next
        End If

        ' Preset 3 has the same two rows, thresholds and values as preset 1 but only four columns,
        ' and cell (2, 4) is 120 instead of 10.
        If j = 3 Then
            _columnCount = 4
            _productCount = 2
            Thresholds(1) = 100
            Thresholds(2) = 50
            Values(1) = 4
            Values(2) = 1
            _cellValues(1, 1) = 110
            _cellValues(1, 2) = 49
            _cellValues(1, 3) = 0
            _cellValues(1, 4) = 82
            _cellValues(2, 1) = 48
            _cellValues(2, 2) = 75
            _cellValues(2, 3) = 15
            _cellValues(2, 4) = 120
            VectorB(1) = 1
            VectorB(2) = 1
            WeightsC(1) = 0
            WeightsC(2) = 0
            ' This preset zeroes the active range of CostMatrix after setting VectorC.
            VectorC(1) = 160
            VectorC(2) = 160
            VectorC(3) = 160
            VectorC(4) = 160
            For a = 1 To _productCount
                For b = 1 To _columnCount
                    CostMatrix(a, b) = 0
                Next
            Next
        End If

        ' Preset 2 is the only fixed preset with three rows whose thresholds differ (100, 120,
        ' 110). Some cells are zero, such as (2, 2), (3, 5) and (3, 6).
        If j = 2 Then
            _columnCount = 6
            _productCount = 3
            Thresholds(1) = 100
            Thresholds(2) = 120
            Thresholds(3) = 110
            Values(1) = 3
            Values(2) = 2
            Values(3) = 1
            _cellValues(1, 1) = 10
            _cellValues(1, 2) = 20
            _cellValues(1, 3) = 20
            _cellValues(1, 4) = 0
            _cellValues(1, 5) = 40
            _cellValues(1, 6) = 65
            _cellValues(2, 1) = 20
            _cellValues(2, 2) = 0
            _cellValues(2, 3) = 3
            _cellValues(2, 4) = 20
            _cellValues(2, 5) = 15
            _cellValues(2, 6) = 70
            _cellValues(3, 1) = 2
            _cellValues(3, 2) = 10
            _cellValues(3, 3) = 12
            _cellValues(3, 4) = 30
            _cellValues(3, 5) = 0
            _cellValues(3, 6) = 0
            VectorB(1) = 1
            VectorB(2) = 1
            VectorB(3) = 1
            WeightsC(1) = 0
            WeightsC(2) = 0
            WeightsC(3) = 0
            VectorC(1) = 60
            VectorC(2) = 50
            VectorC(3) = 60
            VectorC(4) = 50
            VectorC(5) = 60
            VectorC(6) = 60
            For a = 1 To _productCount
                For b = 1 To _columnCount
                    CostMatrix(a, b) = 0
                Next
            Next
        End If

        ' Preset 8 is the only preset that draws on Rnd. Each row's Threshold comes from Rnd() *
        ' 50 and its Value from Rnd() * 2, each from 0 up to but not including that factor before
        ' storing, so these two arrays change on every call. VectorB is 1 for all 30 rows.
        If j = 8 Then
            _columnCount = 50
            _productCount = 30
            For a = 1 To _productCount
                Thresholds(a) = Rnd() * 50
                Values(a) = Rnd() * 2
                VectorB(a) = 1
            Next
            ' The 30 x 50 table is zeroed first, then only a few cells are set.
            For a = 1 To _productCount
                For b = 1 To _columnCount
                    _cellValues(a, b) = 0
                Next
            Next
            ' Only rows 1, 2, 3, 5, 6, 7, 8, 15, 19, 20 and 24 receive nonzero cells. Every other
            ' row of the 30 stays all zero from the loop above.
            _cellValues(1, 1) = 1
            _cellValues(1, 2) = 7
            _cellValues(1, 3) = 5
            _cellValues(1, 4) = 2
            _cellValues(1, 11) = 10
            _cellValues(1, 22) = 7
            _cellValues(1, 33) = 50
            _cellValues(1, 44) = 13
            _cellValues(2, 1) = 20
            _cellValues(2, 2) = 0
            _cellValues(2, 3) = 34
            _cellValues(2, 4) = 20
            _cellValues(3, 1) = 2
            _cellValues(3, 2) = 10
            _cellValues(3, 3) = 12
            _cellValues(3, 4) = 30
            _cellValues(5, 1) = 10
            _cellValues(5, 2) = 17
            _cellValues(5, 3) = 15
            _cellValues(5, 4) = 12
            _cellValues(6, 1) = 20
            _cellValues(6, 2) = 16
            _cellValues(6, 3) = 34
            _cellValues(6, 4) = 20
            _cellValues(7, 12) = 17
            _cellValues(7, 22) = 6
            _cellValues(7, 32) = 4
            _cellValues(7, 42) = 14
            _cellValues(8, 19) = 30
            _cellValues(8, 24) = 30
            _cellValues(8, 38) = 20
            _cellValues(8, 39) = 30
            ' Rows 7 and 8 get their first four columns after their scattered cells. No cell of
            ' this preset is assigned twice, so the order of these lines does not change the
            ' result.
            _cellValues(7, 1) = 2
            _cellValues(7, 2) = 10
            _cellValues(7, 3) = 12
            _cellValues(7, 4) = 30
            _cellValues(8, 1) = 2
            _cellValues(8, 2) = 10
            _cellValues(8, 3) = 12
            _cellValues(8, 4) = 30
            _cellValues(8, 6) = 30
            _cellValues(8, 9) = 30
            _cellValues(8, 14) = 30
            _cellValues(8, 25) = 20
            _cellValues(8, 44) = 30
            _cellValues(15, 8) = 2
            _cellValues(15, 18) = 20
            _cellValues(15, 31) = 12
            _cellValues(15, 49) = 30
            _cellValues(19, 8) = 2
            _cellValues(19, 12) = 10
            _cellValues(19, 33) = 12
            _cellValues(19, 40) = 30
            _cellValues(20, 50) = 12
            _cellValues(24, 3) = 2
            _cellValues(24, 18) = 100
            _cellValues(24, 25) = 17
            _cellValues(24, 45) = 12
            ' Columns 1 and 2 are 300 and 0. From column 3 on, VectorC repeats every ten columns
            ' the run 60, 50, 100, 0, 60, 50, 100, 0, 100, 0, so column 43 is 60 and column 50 is
            ' 0.
            VectorC(1) = 300
            VectorC(2) = 0
            VectorC(3) = 60
            VectorC(4) = 50
            VectorC(5) = 100
            VectorC(6) = 0
            VectorC(7) = 60
            VectorC(8) = 50
            VectorC(9) = 100
            VectorC(10) = 0
            VectorC(11) = 100
            VectorC(12) = 0
            VectorC(13) = 60
            VectorC(14) = 50
            VectorC(15) = 100
            VectorC(16) = 0
            VectorC(17) = 60
            VectorC(18) = 50
            VectorC(19) = 100
            VectorC(20) = 0
            VectorC(21) = 100
            VectorC(22) = 0
            VectorC(23) = 60
            VectorC(24) = 50
            VectorC(25) = 100
            VectorC(26) = 0
            VectorC(27) = 60
            VectorC(28) = 50
            VectorC(29) = 100
            VectorC(30) = 0
            VectorC(31) = 100
            VectorC(32) = 0
            VectorC(33) = 60
            VectorC(34) = 50
            VectorC(35) = 100
            VectorC(36) = 0
            VectorC(37) = 60
            VectorC(38) = 50
            VectorC(39) = 100
            VectorC(40) = 0
            VectorC(41) = 100
            VectorC(42) = 0
            VectorC(43) = 60
            VectorC(44) = 50
            VectorC(45) = 100
            VectorC(46) = 0
            VectorC(47) = 60
            VectorC(48) = 50
            VectorC(49) = 100
            VectorC(50) = 0
            For a = 1 To _productCount
                For b = 1 To _columnCount
                    CostMatrix(a, b) = 0
                Next
            Next
        End If

        ' j = 9 enters this block and the two after it in turn, so each later block overwrites
        ' what the earlier one set. What stays in force is the last block: 3 rows and 4 columns.
        ' Cells in columns 5 and 6 and VectorC(5) and VectorC(6) written here stay in the arrays,
        ' outside the active range.
        If j = 9 Then
            _columnCount = 6
            _productCount = 3
            Thresholds(1) = 100
            Thresholds(2) = 200
            Thresholds(3) = 300
            Values(1) = 2
            Values(2) = 5
            Values(3) = 10
            _cellValues(1, 1) = 70
            _cellValues(1, 2) = 70
            _cellValues(1, 3) = 70
            _cellValues(1, 4) = 30
            _cellValues(1, 5) = 30
            _cellValues(1, 6) = 30
            _cellValues(2, 1) = 10
            _cellValues(2, 2) = 10
            _cellValues(2, 3) = 25
            _cellValues(2, 4) = 15
            _cellValues(2, 5) = 20
            _cellValues(2, 6) = 20
            _cellValues(3, 1) = 5
            _cellValues(3, 2) = 5
            _cellValues(3, 3) = 5
            _cellValues(3, 4) = 5
            _cellValues(3, 5) = 15
            _cellValues(3, 6) = 15
            VectorB(1) = 1
            VectorB(2) = 1
            VectorB(3) = 1
            VectorC(1) = 100
            VectorC(2) = 100
            VectorC(3) = 100
            VectorC(4) = 100
            VectorC(5) = 100
            VectorC(6) = 100
            For a = 1 To _productCount
                For b = 1 To _columnCount
                    CostMatrix(a, b) = 0
                Next
            Next
        End If

        ' This pass differs from the one above only in zeros at cells (1, 3), (2, 2) and (2, 4).
        If j = 9 Then
            _columnCount = 6
            _productCount = 3
            Thresholds(1) = 100
            Thresholds(2) = 200
            Thresholds(3) = 300
            Values(1) = 2
            Values(2) = 5
            Values(3) = 10
            _cellValues(1, 1) = 70
            _cellValues(1, 2) = 70
            _cellValues(1, 3) = 0
            _cellValues(1, 4) = 30
            _cellValues(1, 5) = 30
            _cellValues(1, 6) = 30
            _cellValues(2, 1) = 10
            _cellValues(2, 2) = 0
            _cellValues(2, 3) = 25
            _cellValues(2, 4) = 0
            _cellValues(2, 5) = 20
            _cellValues(2, 6) = 20
            _cellValues(3, 1) = 5
            _cellValues(3, 2) = 5
            _cellValues(3, 3) = 5
            _cellValues(3, 4) = 5
            _cellValues(3, 5) = 15
            _cellValues(3, 6) = 15
            VectorB(1) = 1
            VectorB(2) = 1
            VectorB(3) = 1
            VectorC(1) = 100
            VectorC(2) = 100
            VectorC(3) = 100
            VectorC(4) = 100
            VectorC(5) = 100
            VectorC(6) = 100
            For a = 1 To _productCount
                For b = 1 To _columnCount
                    CostMatrix(a, b) = 0
                Next
            Next
        End If

        ' This last pass shrinks the active range to 4 columns and rewrites all 12 cells, the
        ' three thresholds and values, and VectorC(1) to VectorC(4). Within that range it replaces
        ' everything the two earlier passes wrote.
        If j = 9 Then
            _columnCount = 4
            _productCount = 3
            Thresholds(1) = 200
            Thresholds(2) = 90
            Thresholds(3) = 40
            Values(1) = 1
            Values(2) = 1
            Values(3) = 5
            _cellValues(1, 1) = 60
            _cellValues(1, 2) = 20
            _cellValues(1, 3) = 30
            _cellValues(1, 4) = 110
            _cellValues(2, 1) = 50
            _cellValues(2, 2) = 20
            _cellValues(2, 3) = 70
            _cellValues(2, 4) = 100
            _cellValues(3, 1) = 80
            _cellValues(3, 2) = 10
            _cellValues(3, 3) = 60
            _cellValues(3, 4) = 80
            VectorB(1) = 1
            VectorB(2) = 1
            VectorB(3) = 1
            VectorC(1) = 250
            VectorC(2) = 40
            VectorC(3) = 250
            VectorC(4) = 200
            For a = 1 To _productCount
                For b = 1 To _columnCount
                    CostMatrix(a, b) = 0
                Next
            Next
        End If

        ' The refresh runs for every j, even one that matched no preset, so the chart and grid are
        ' rebuilt from whatever the arrays now hold.
        FlexChart1.Series.Clear()
        NtBox.Text = Format(_columnCount, "")
        NpBox.Text = Format(_productCount, "")
        ' DatenAufbereitung runs only after both counts, the arrays and the two text boxes hold
        ' the preset's values.
        DatenAufbereitung()
        ' _dataPending is cleared after DatenAufbereitung and before PopulateGrid(0), so the grid
        ' fill runs with the flag already False.
        _dataPending = False
        PopulateGrid(0)
        StatusLabel.Text = Nothing
    End Sub

End Class
End Namespace
