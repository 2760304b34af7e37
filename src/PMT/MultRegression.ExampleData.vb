' Loads one of the built-in example data sets into the multiple-regression form. It zeros the
' working arrays, fills the response values and a design matrix of intercept, trend and seasonal
' indicator columns, then copies that matrix into _coefficientMatrix and resizes the result grid
' to match. ClearMatrices has to run first, because each example writes only selected cells and
' relies on all others being zero. Grid changes are bracketed by BeginGridUpdate and
' EndGridUpdate. Afterwards the output, button caption and selected tab are reset, so nothing from
' a previous data set stays on screen.
Imports System.Management
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class MultRegression
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Design matrix with observations as 1-based rows: column 1 holds 1 for the intercept, column
    ''' 2 the observation number as a linear trend, and higher columns hold 0/1 seasonal indicators.
    ''' Bounds are inclusive, so 2001 by 51 cells exist.
    ''' </summary>
    Dim AI(2000, 50) As Double
    ''' <summary>
    ''' Response value per observation, 1-based up to _rowCount; index 0 is never written or cleared
    ''' in this code.
    ''' </summary>
    Dim _yValues(2000) As Double
    ''' <summary>
    ''' Both counters are only reset to zero here, each time an example loads.
    ''' </summary>
    Dim _scratchInt9 As Integer
    Dim _scratchInt10 As Integer

    'Lädt ein Beispiel und baut die Datenmatrix auf
    Private Sub LoadExample(ByVal auswahl As Integer)
        Dim k As Long

        ' Zeroing first matters because the indicator loops below set only the cells that should
        ' be 1 and never write the zeros.
        ClearMatrices()
        BeginGridUpdate(GetErgeb(Me))
        ClearGrid(GetErgeb(Me), ClearFlags.Content)
        ClearComboItems(GetComboItems(GetComboBox1(Me)))

        Select Case auswahl
            Case 1
                _rowCount = 28
                SetTextBoxText(GetObservationsTextBox(Me), GetResourceObject(199720))
                _mode = 5
                SetTextBoxText(GetUnabVariableTextBox(Me), GetResourceObject(21934))
                _yValues(1) = 289
                _yValues(2) = 410
                _yValues(3) = 301
                _yValues(4) = 213
                _yValues(5) = 212
                _yValues(6) = 371
                _yValues(7) = 374
                _yValues(8) = 333
                _yValues(9) = 293
                _yValues(10) = 441
                _yValues(11) = 411
                _yValues(12) = 363
                _yValues(13) = 324
                _yValues(14) = 462
                _yValues(15) = 379
                _yValues(16) = 301
                _yValues(17) = 347
                _yValues(18) = 520
                _yValues(19) = 540
                _yValues(20) = 521
                _yValues(21) = 381
                _yValues(22) = 594
                _yValues(23) = 573
                _yValues(24) = 504
                _yValues(25) = 444
                _yValues(26) = 592
                _yValues(27) = 571
                _yValues(28) = 507
                PredictorCount = 5
                ' k starts at 2 so the first row gets column 3, then runs 3, 4, 5 and wraps,
                ' giving a four-period cycle with three indicators. For example, row 1 sets column
                ' 3, row 2 column 4 and row 3 column 5. Row 4 pushes k to 6, which resets it to 2
                ' without setting any indicator, so every fourth row is the base season.
                k = 2
                ' The parameter auswahl is reused as the row counter once the case has been
                ' chosen.
                For auswahl = 1 To _rowCount
                    AI(auswahl, 1) = 1
                    AI(auswahl, 2) = auswahl
                    k = k + 1
                    If k > 5 Then
                        k = 2
                    Else
                        AI(auswahl, CInt(k)) = 1
                    End If
                Next
                _scratchInt11 = -1

            Case 2
                _rowCount = 36
                SetTextBoxText(GetObservationsTextBox(Me), GetResourceObject(199728))
                SetTextBoxText(GetUnabVariableTextBox(Me), GetResourceObject(42264))
                _yValues(1) = 42
                _yValues(2) = 59
                _yValues(3) = 57
                _yValues(4) = 55
                _yValues(5) = 60
                _yValues(6) = 71
                _yValues(7) = 95
                _yValues(8) = 107
                _yValues(9) = 58
                _yValues(10) = 77
                _yValues(11) = 64
                _yValues(12) = 124
                _yValues(13) = 66
                _yValues(14) = 61
                _yValues(15) = 84
                _yValues(16) = 76
                _yValues(17) = 84
                _yValues(18) = 123
                _yValues(19) = 37
                _yValues(20) = 153
                _yValues(21) = 80
                _yValues(22) = 103
                _yValues(23) = 63
                _yValues(24) = 137
                _yValues(25) = 75
                _yValues(26) = 58
                _yValues(27) = 72
                _yValues(28) = 88
                _yValues(29) = 82
                _yValues(30) = 127
                _yValues(31) = 165
                _yValues(32) = 165
                _yValues(33) = 92
                _yValues(34) = 222
                _yValues(35) = 65
                _yValues(36) = 144
                _scratchInt11 = -1
                PredictorCount = 13
                ' Same scheme as example 1 but wrapping at PredictorCount 13. Columns 3 to 13 give
                ' eleven indicators, and rows 12, 24 and 36 carry none.
                k = 2
                For auswahl = 1 To _rowCount
                    AI(auswahl, 1) = 1
                    AI(auswahl, 2) = auswahl
                    k = k + 1
                    If k > PredictorCount Then
                        k = 2
                    Else
                        AI(auswahl, CInt(k)) = 1
                    End If
                Next
                _scratchInt11 = -1

            ' This case assigns three data sets in sequence, and each later block overwrites the
            ' row count, mode and captions. Only the last block, with 7 observations and mode 2,
            ' is in effect when the case ends.
            Case 3
                _rowCount = 16
                _mode = 4
                SetTextBoxText(GetObservationsTextBox(Me), GetResourceObject(44636))
                SetTextBoxText(GetUnabVariableTextBox(Me), GetResourceObject(5348))
                _yValues(1) = 43
                _yValues(2) = 57
                _yValues(3) = 71
                _yValues(4) = 46
                _yValues(5) = 50
                _yValues(6) = 61
                _yValues(7) = 85
                _yValues(8) = 47
                _yValues(9) = 62
                _yValues(10) = 74
                _yValues(11) = 86
                _yValues(12) = 48
                _yValues(13) = 57
                _yValues(14) = 78
                _yValues(15) = 102
                _yValues(16) = 61
                _scratchInt11 = -1

                _rowCount = 14
                _mode = 4
                SetTextBoxText(GetObservationsTextBox(Me), GetResourceObject(31788))
                SetTextBoxText(GetUnabVariableTextBox(Me), GetResourceObject(5348))
                _yValues(1) = 3.5
                _yValues(2) = 8
                _yValues(3) = 5.5
                _yValues(4) = 10
                _yValues(5) = 9.5
                _yValues(6) = 14
                _yValues(7) = 11.5
                _yValues(8) = 16
                _yValues(9) = 15.5
                _yValues(10) = 20
                _yValues(11) = 17.5
                _yValues(12) = 22
                _yValues(13) = 21.5
                _yValues(14) = 26
                _yValues(15) = 102
                _yValues(16) = 61
                _scratchInt11 = -1

                _rowCount = 7
                SetTextBoxText(GetObservationsTextBox(Me), GetResourceObject(21928))
                _mode = 2
                SetTextBoxText(GetUnabVariableTextBox(Me), GetResourceObject(5342))
                _yValues(1) = 15
                _yValues(2) = 20
                _yValues(3) = 35
                _yValues(4) = 40
                _yValues(5) = 55
                _yValues(6) = 70
                _yValues(7) = 80
                ' Only the intercept and trend columns are filled, so this set is a straight-line
                ' fit against observation number.
                For auswahl = 1 To _rowCount
                    AI(auswahl, 1) = 1
                    AI(auswahl, 2) = auswahl
                Next
        End Select

        'Datenmatrix übernehmen
        For auswahl = 1 To 2000
            ' Copies the whole array, column 0 included, so cells that an earlier example left in
            ' _coefficientMatrix are replaced by the freshly cleared values.
            For k = 0 To 50
                _coefficientMatrix(auswahl, CInt(k)) = AI(auswahl, CInt(k))
            Next
        Next

        ' The grid gets one row more than there are observations, e.g. 29 rows for the 28
        ' observations of example 1.
        SetRowCount(GetGridRows(GetErgeb(Me)), _rowCount + 1)
        FormatGridColumns()
        EndGridUpdate(GetErgeb(Me))
        bild0()
        _scratchInt9 = 0
        _scratchInt10 = 0
        SetControlVisible(GetCoordInfoLabel(Me), False)

        'Ausgabeparameter zurücksetzen
        ErgebnisReset()
        ' Restores the start caption and shows the first tab, so the form looks ready for a new
        ' run on the loaded data.
        SetButtonText(GetButton1(Me), ResourceKeys.CellText.ButtonStartText)
        SelectTabIndex(GetTabControl1(Me), 0)
    End Sub

    'Feld zurücksetzen
    Private Sub ClearMatrices()
        Dim i As Integer, j As Integer

        ' Only indices from 1 upward are cleared; row and column 0 are left as they are.
        For i = 1 To 2000
            _yValues(i) = 0
        Next
        For j = 1 To 50
            ' Clearing _coefficients here means loading an example also drops whatever values it
            ' held in positions 1 to 50.
            _coefficients(j) = 0
        Next
        For i = 1 To 2000
            _yValues(i) = 0
        Next
        ' AI is cleared cell by cell over rows 1 to 2000 and columns 1 to 50, which is 100000
        ' assignments on every load.
        For i = 1 To 2000
            For j = 1 To 50
                AI(i, j) = 0
            Next
        Next
    End Sub
End Class
End Namespace
