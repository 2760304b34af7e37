' Moves data in both directions between the form's working arrays and the shared
' Geometry.UiDefaults store. DatenUebergabe writes link values, row offsets and the coefficients
' of rows with no off-diagonal matrix entries back to the store. DatenUebernahme reads them in and
' builds a matrix with 1 on the diagonal and negated slot values elsewhere. It then sets
' _hasChanges, _rowLimit and _solveMode just before calling SolveSystem, rounds the result and
' refreshes the grid.
Namespace PMT
    Partial Public Class NIPPA
        Inherits System.Windows.Forms.Form

        Private _solveMode As Integer

        Public Sub DatenUebergabe()
            Dim row As Integer
            Dim col As Integer
            Dim other As Integer
            Dim isolated As Integer

            For row = 1 To Geometry.UiDefaults.LinkCount
                ' Each link's value is read from Slots at the row and column pair held in
                ' LinkTable.
                Geometry.UiDefaults.LinkValues(row, 1) = Geometry.UiDefaults.Slots(Geometry.UiDefaults.LinkTable(row, 1), Geometry.UiDefaults.LinkTable(row, 2))
            Next
            For row = 1 To _currentValue
                Geometry.UiDefaults.Offsets(row, 1) = _labelXValues(row)
                Geometry.UiDefaults.Offsets(row, 2) = _columnOffsets(row)
            Next
            For row = 1 To _currentValue
                ' The row starts flagged as isolated (-1) and drops to 0 on any nonzero
                ' off-diagonal entry; for example, _valueMatrix(2,3)=0.5 means row 2's
                ' coefficients are not written back.
                isolated = -1
                For other = 1 To _currentValue
                    If row <> other AndAlso _valueMatrix(row, other) <> 0 Then
                        isolated = 0
                    End If
                Next
                If isolated = -1 Then
                    For col = 1 To _columnLimit
                        Geometry.UiDefaults.Coefficients(row, col) = _cellValues(row, col)
                    Next
                End If
            Next
        End Sub

        Public Sub DatenUebernahme()
            Dim row As Integer
            Dim col As Integer
            Dim index As Integer
            Dim entry As Integer

            ' A MaxIndex below 1 is reported and forced to 1, so the loops below cover at least
            ' one row.
            If Geometry.UiDefaults.MaxIndex < 1 Then
                ShowMessageBox(GetResourceByIndex(33038), MsgBoxStyle.Critical, GetFormText(Me))
                Geometry.UiDefaults.MaxIndex = 1
            End If
            _currentValue = Geometry.UiDefaults.MaxIndex

            For row = 1 To _currentValue
                _labelXValues(row) = Geometry.UiDefaults.Offsets(row, 1)
                _columnOffsets(row) = Geometry.UiDefaults.Offsets(row, 2)
            Next

            ' All 30x30 slots are cleared so that only the links loaded below remain set.
            For row = 1 To 30
                For col = 1 To 30
                    Geometry.UiDefaults.Slots(row, col) = 0
                Next
            Next

            For index = 1 To Geometry.UiDefaults.LinkCount
                row = Geometry.UiDefaults.LinkTable(index, 1)
                col = Geometry.UiDefaults.LinkTable(index, 2)
                Geometry.UiDefaults.Slots(row, col) = Geometry.UiDefaults.LinkValues(index, 1)
                _valueMatrix(row, col) = Geometry.UiDefaults.Slots(row, col)
            Next

            ' The diagonal gets 1 and off-diagonal cells get the negated slot; for example,
            ' slot(1,2)=0.3 becomes -0.3.
            For row = 1 To _currentValue
                _columnScores(row, 1) = 1
                For col = 1 To _currentValue
                    If col = row Then
                        _valueMatrix(row, col) = 1
                    Else
                        _valueMatrix(row, col) = -Geometry.UiDefaults.Slots(row, col)
                    End If
                Next
            Next

            _hasChanges = 1
            _rowLimit = 20
            _solveMode = 1
            SolveSystem()

            For row = 1 To _currentValue
                For col = 1 To _currentValue
                    ' Anything below 0.000001, negatives included, becomes 0; other values are
                    ' rounded to two places, so 0.4567 becomes 0.46.
                    If _valueMatrix(row, col) < 0.000001 Then
                        _valueMatrix(row, col) = 0
                    Else
                        _valueMatrix(row, col) = Math.Round(_valueMatrix(row, col), 2)
                    End If
                Next
            Next

            For row = 1 To _currentValue
                ' _decimalPlaces serves as a flag here: it becomes 0 when the row has a positive
                ' off-diagonal slot, and that row's cell values are then zeroed.
                _decimalPlaces = -1
                For index = 1 To _currentValue
                    If index <> row And Geometry.UiDefaults.Slots(row, index) > 0 Then
                        _decimalPlaces = 0
                    End If
                Next
                If _decimalPlaces = 0 Then
                    For index = 1 To _columnLimit
                        _cellValues(row, index) = 0
                    Next
                End If
            Next

            If _currentValue > 0 Then
                BeginGridUpdate(GetSystemGrid(Me))
                PopulateGrid(0)
                EndGridUpdate(GetSystemGrid(Me))
                SetButtonText(GetFirstButton(Me), ConcatStrings(GetResourceByIndex(5418), Localization.SharedState.ButtonSuffix1))
            End If

            ' The zeroed cells affect only the grid filled above, because every cell value is
            ' reloaded from Coefficients here.
            For row = 1 To _currentValue
                For entry = 1 To _columnLimit
                    _cellValues(row, entry) = Geometry.UiDefaults.Coefficients(row, entry)
                Next
            Next
        End Sub

    End Class
End Namespace
