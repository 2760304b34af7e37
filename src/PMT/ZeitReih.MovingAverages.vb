' Loads one of four built-in example time series into the form's shared fields and the Ergeb grid,
' and computes a centred moving average over it. LoadExample sets PointCount, WindowSize and the
' 1-based _seriesValues array, and sizes the grid with one header row. It then calls FillGrid,
' bild0 and ResetBuffers and resets the scroll state. ComputeAverages reads those same fields,
' writes the smoothed values into Divisors and shows them in grid column 2. ResetBuffers zeroes
' Divisors, AltValues, Weights and ExtraValues, so averages from a previous series do not survive
' a reload.
Option Explicit On


Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class ZeitReih
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' series selects the data set. Values other than 1 to 4 match no case, so the previous
    ''' PointCount, WindowSize and values are kept and the grid is rebuilt from them.
    ''' </summary>
    Private Sub LoadExample(ByVal series As Integer)

        Ergeb.BeginUpdate()
        Ergeb.Clear()
        With Ergeb
            ' Row 0 is styled as the header row across every column.
            Dim rg As CellRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rg.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rg.StyleNew.ForeColor = Color.Blue
        End With

        Select Case series
            Case 1
                ' Each case sets the number of points, the window width used later by
                ' ComputeAverages, the two box texts, and the values from index 1 upward, then
                ' clears the selection with -1.
                PointCount = 28
                WindowSize = 4
                NPBox.Text = BoxInt(199720)
                NTBox.Text = BoxInt(5348)
                _seriesValues(1) = 289
                _seriesValues(2) = 410
                _seriesValues(3) = 301
                _seriesValues(4) = 213
                _seriesValues(5) = 212
                _seriesValues(6) = 371
                _seriesValues(7) = 374
                _seriesValues(8) = 333
                _seriesValues(9) = 293
                _seriesValues(10) = 441
                _seriesValues(11) = 411
                _seriesValues(12) = 363
                _seriesValues(13) = 324
                _seriesValues(14) = 462
                _seriesValues(15) = 379
                _seriesValues(16) = 301
                _seriesValues(17) = 347
                _seriesValues(18) = 520
                _seriesValues(19) = 540
                _seriesValues(20) = 521
                _seriesValues(21) = 381
                _seriesValues(22) = 594
                _seriesValues(23) = 573
                _seriesValues(24) = 504
                _seriesValues(25) = 444
                _seriesValues(26) = 592
                _seriesValues(27) = 571
                _seriesValues(28) = 507
                _selectedIndex = -1
            Case 2
                PointCount = 36
                WindowSize = 12
                NPBox.Text = BoxInt(199728)
                NTBox.Text = BoxInt(42286)
                _seriesValues(1) = 42
                _seriesValues(2) = 59
                _seriesValues(3) = 57
                _seriesValues(4) = 55
                _seriesValues(5) = 60
                _seriesValues(6) = 71
                _seriesValues(7) = 95
                _seriesValues(8) = 107
                _seriesValues(9) = 58
                _seriesValues(10) = 77
                _seriesValues(11) = 64
                _seriesValues(12) = 124
                _seriesValues(13) = 66
                _seriesValues(14) = 61
                _seriesValues(15) = 84
                _seriesValues(16) = 76
                _seriesValues(17) = 84
                _seriesValues(18) = 123
                _seriesValues(19) = 37
                _seriesValues(20) = 153
                _seriesValues(21) = 80
                _seriesValues(22) = 103
                _seriesValues(23) = 63
                _seriesValues(24) = 137
                _seriesValues(25) = 75
                _seriesValues(26) = 58
                _seriesValues(27) = 72
                _seriesValues(28) = 88
                _seriesValues(29) = 82
                _seriesValues(30) = 127
                _seriesValues(31) = 165
                _seriesValues(32) = 165
                _seriesValues(33) = 92
                _seriesValues(34) = 222
                _seriesValues(35) = 65
                _seriesValues(36) = 144
                _selectedIndex = -1
            Case 3
                PointCount = 16
                WindowSize = 4
                NPBox.Text = BoxInt(44636)
                NTBox.Text = BoxInt(5348)
                _seriesValues(1) = 43
                _seriesValues(2) = 57
                _seriesValues(3) = 71
                _seriesValues(4) = 46
                _seriesValues(5) = 50
                _seriesValues(6) = 61
                _seriesValues(7) = 85
                _seriesValues(8) = 47
                _seriesValues(9) = 62
                _seriesValues(10) = 74
                _seriesValues(11) = 86
                _seriesValues(12) = 48
                _seriesValues(13) = 57
                _seriesValues(14) = 78
                _seriesValues(15) = 102
                _seriesValues(16) = 61
                _selectedIndex = -1
            Case 4
                PointCount = 14
                WindowSize = 4
                NPBox.Text = BoxInt(31788)
                NTBox.Text = BoxInt(5348)
                _seriesValues(1) = 3.5
                _seriesValues(2) = 8
                _seriesValues(3) = 5.5
                _seriesValues(4) = 10
                _seriesValues(5) = 9.5
                _seriesValues(6) = 14
                _seriesValues(7) = 11.5
                _seriesValues(8) = 16
                _seriesValues(9) = 15.5
                _seriesValues(10) = 20
                _seriesValues(11) = 17.5
                _seriesValues(12) = 22
                _seriesValues(13) = 21.5
                _seriesValues(14) = 26
                _seriesValues(15) = 102
                _seriesValues(16) = 61
                _selectedIndex = -1
        End Select

        ' One extra row holds the header, so data point Z sits in grid row Z, which is the row
        ' ComputeAverages writes to.
        Ergeb.Rows.Count = PointCount + 1
        FillGrid()
        Ergeb.EndUpdate()
        bild0()
        ' Runs after the grid is filled, so Divisors holds zeros until ComputeAverages runs again.
        ResetBuffers()
        Button1.Text = BoxInt(5418) & Localization.SharedState.DetailTitle
        _startIndex = 0
        ScrollOffset = 0
        AutoSizeGridColumns(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Centred moving average for an even window: each point averages WindowSize+1 neighbours, with
    ''' the two outer ones weighted half, so the weights sum to WindowSize. For example, with series
    ''' 1 (WindowSize 4), Z = 3 gives (289*0.5 + 410 + 301 + 213 + 212*0.5) / 4 = 1174.5 / 4 =
    ''' 293.625.
    ''' </summary>
    Private Sub ComputeAverages()

        Dim Z As Integer
        Dim A As Integer
        Dim S As Single
        'Glätten des Verlaufs _seriesValues -> Divisors
        For Z = WindowSize / 2 + 1 To PointCount - WindowSize / 2
            S = _seriesValues(Z - WindowSize / 2) * 0.5
            For A = Z - WindowSize / 2 + 1 To Z + WindowSize / 2 - 1       'Einzelwerte Mittelung
                S = S + _seriesValues(A)
            Next
            S = S + _seriesValues(Z + WindowSize / 2) * 0.5
            Divisors(Z) = S / WindowSize
        Next

        Ergeb(0, 2) = BoxInt(308964)
        ' Only the rows that received an average are written, and the other rows in column 2 are
        ' left as they are.
        For Z = WindowSize / 2 + 1 To PointCount - WindowSize / 2
            Ergeb(Z, 2) = Format(Divisors(Z), BoxInt(5492))
        Next

    End Sub

    ''' <summary>
    ''' Zeroes indices 1 to 1000 of the four buffers, so each must be dimensioned to at least 1000.
    ''' </summary>
    Private Sub ResetBuffers()

        Dim Z As Object
        'Initialisierung der Arrays
        For Z = 1 To 1000
            Divisors(Z) = 0
            AltValues(Z) = 0
            Weights(Z) = 0
            ExtraValues(Z) = 0
        Next
    End Sub

End Class
End Namespace
