' Runs a multi-step calculation over per-row series arrays, one step per click of a single button
' whose caption marks which step comes next. Each step fills one column of the result grid from
' arrays computed in earlier steps, so the steps must run in caption order. The last step writes
' weighted sums and a final result into the product grid and puts the button back on its first
' caption. Other routines reset the grids and open help.
Namespace PMT
    Partial Public Class MainForm2
        Inherits Form


        Private Sub NextStep_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
            Dim row As Integer
            Dim sumWeighted As Single, sumSquares As Single, product As Single
            Dim line As String
            Dim hasError As Boolean
            Dim result As Single, difference As Single

            ' The first caption starts a run. Inputs are validated first, because that also loads
            ' _columnCount, which bounds every later loop.
            If CompareStrings(GetButtonText(GetButton1(Me)), BoxValue(122574), False) = 0 Then
                ValidateInputs(hasError)
                If hasError Then
                    ShowMessageBox(BoxValue(6796), MsgBoxStyle.Critical, GetFormText(Me))
                    Exit Sub
                End If
                ' The product grid is cut back to its header row so that output from an earlier
                ' run does not stay visible while the new one builds.
                SetGridRowCount(GetGridRows(GetProductGrid(Me)), 1)
                SetGridCell(GetResultGrid(Me), 0, 1, BoxValue(122864))
                For row = 1 To _columnCount
                    ' Validation guarantees a positive divisor. For example, 3 / 6 gives 0.5.
                    _floatSeriesTwo(row) = _floatSeriesOne(row) / _divisorValues(row)
                    SetGridCell(GetResultGrid(Me), row, 1, FormatValue(_floatSeriesTwo(row), BoxValue(31726)))
                Next
                SetButtonBaseText(GetButton1(Me), BoxValue(122886))

            ElseIf CompareStrings(GetButtonText(GetButton1(Me)), BoxValue(122886), False) = 0 Then
                SetGridCell(GetResultGrid(Me), 0, 2, BoxValue(122928))
                For row = 1 To _columnCount
                    ' Base values and divisors were validated as positive, so this division is
                    ' defined. _baseValues2 is not checked.
                    _floatSeriesSeven(row) = _baseValues2(row) + _divisorValues(row) / _baseValues(row)
                    SetGridCell(GetResultGrid(Me), row, 2, FormatValue(_floatSeriesSeven(row), BoxValue(31726)))
                Next
                SetButtonBaseText(GetButton1(Me), BoxValue(122954))

            ElseIf CompareStrings(GetButtonText(GetButton1(Me)), BoxValue(122954), False) = 0 Then
                SetGridCell(GetResultGrid(Me), 0, 3, BoxValue(122994))
                For row = 1 To _columnCount
                    ' Each entry is the reciprocal of the value from the previous step. It is not
                    ' used later in this routine.
                    _balanceSteps(row) = 1 / _floatSeriesSeven(row)
                    SetGridCell(GetResultGrid(Me), row, 3, FormatValue(_balanceSteps(row), BoxValue(31726)))
                Next
                SetButtonBaseText(GetButton1(Me), BoxValue(123020))

            ElseIf CompareStrings(GetButtonText(GetButton1(Me)), BoxValue(123020), False) = 0 Then
                ' _offsetX must be zeroed before summing, or the total from a previous run would
                ' carry over into this one.
                _offsetX = 0
                For row = 1 To _columnCount
                    _offsetX += _floatSeriesTwo(row)
                Next
                SetGridCell(GetResultGrid(Me), 0, 4, BoxValue(123056))
                For row = 1 To _columnCount
                    ' Normalises the step-one series by its total, so the column sums to 1. For
                    ' example, values 0.5 and 1.5 have a total of 2 and give 0.25 and 0.75. The
                    ' total is positive because every term is positive.
                    _floatSeriesNine(row) = _floatSeriesTwo(row) / _offsetX
                    SetGridCell(GetResultGrid(Me), row, 4, FormatValue(_floatSeriesNine(row), BoxValue(31726)))
                Next
                SetButtonBaseText(GetButton1(Me), BoxValue(672))

            ElseIf CompareStrings(GetButtonText(GetButton1(Me)), BoxValue(672), False) = 0 Then
                ' The final step builds its report line by line in the product grid. Each label is
                ' added as its own item, followed by a labelled value.
                InitializeGridLayout()
                SetGridRowCount(GetGridRows(GetProductGrid(Me)), 1)
                line = CStr(BoxValue(123074))
                AddGridItem(GetProductGrid(Me), line)
                sumWeighted = 0
                sumSquares = 0
                For row = 1 To _columnCount
                    ' sumWeighted is the normalised weighted mean of the step-two series.
                    ' sumSquares weights the squares of that series the same way.
                    sumWeighted += _floatSeriesNine(row) * _floatSeriesSeven(row)
                    sumSquares = CSng(sumSquares + _floatSeriesNine(row) * RaiseToPower(_floatSeriesSeven(row), 2))
                Next
                line = CStr(ConcatStrings(BoxValue(123136), FormatValue(sumWeighted, BoxValue(31726))))
                AddGridItem(GetProductGrid(Me), line)
                line = CStr(BoxValue(123154))
                AddGridItem(GetProductGrid(Me), line)
                line = CStr(ConcatStrings(BoxValue(123238), FormatValue(sumSquares, BoxValue(31726))))
                AddGridItem(GetProductGrid(Me), line)
                line = CStr(BoxValue(123260))
                AddGridItem(GetProductGrid(Me), line)
                product = _offsetX * sumWeighted
                line = CStr(ConcatStrings(BoxValue(123302), FormatValue(product, BoxValue(31726))))
                AddGridItem(GetProductGrid(Me), line)
                ' The formula below divides by 1 - product, so a product of 1 or more would give a
                ' zero or negative denominator. In that case the run stops here, and the button
                ' returns to its first caption.
                If product >= 1 Then
                    ShowMessageBox(BoxValue(123318), MsgBoxStyle.Critical, GetFormText(Me))
                    SetButtonBaseText(GetButton1(Me), BoxValue(122574))
                    _denominator = -1
                    Exit Sub
                End If
                line = CStr(BoxValue(123376))
                AddGridItem(GetProductGrid(Me), line)
                ' Worked example: _offsetX = 0.5, sumWeighted = 1 and sumSquares = 2 give 1 +
                ' 0.5·2 / (2·(1 − 0.5)) = 2. The difference then becomes 1.
                result = sumWeighted + _offsetX * sumSquares / (2 * (1 - _offsetX * sumWeighted))
                line = CStr(ConcatStrings(BoxValue(123426), FormatValue(result, BoxValue(31726))))
                AddGridItem(GetProductGrid(Me), line)
                line = CStr(BoxValue(123440))
                AddGridItem(GetProductGrid(Me), line)
                difference = result - sumWeighted
                line = CStr(ConcatStrings(BoxValue(123482), FormatValue(difference, BoxValue(31726))))
                AddGridItem(GetProductGrid(Me), line)
                ' A finished run and an aborted run both end with the first caption and
                ' _denominator set to −1.
                SetButtonBaseText(GetButton1(Me), BoxValue(122574))
                _denominator = -1
            End If
        End Sub

        ''' <summary>
        ''' Reports failure through hasError instead of throwing. A failed conversion or an index
        ''' past the array bounds lands in the Catch block. A non-positive value in any of the three
        ''' validated series also sets the flag. All rows are still checked after a failure.
        ''' </summary>
        Private Sub ValidateInputs(ByRef hasError As Boolean)
            Dim row As Integer
            hasError = False
            Try
                _columnCount = ConvertToInteger(GetTextBoxText(GetNPbox(Me)))
                For row = 1 To _columnCount
                    If _floatSeriesOne(row) <= 0 Then hasError = True
                    If _baseValues(row) <= 0 Then hasError = True
                    If _divisorValues(row) <= 0 Then hasError = True
                Next
            Catch ex As Exception
                hasError = True
            End Try
        End Sub

        ''' <summary>
        ''' Returns the form to its starting state. It clears the result grid's content, writes row
        ''' numbers in column 0 up to the current _columnCount, empties the product grid down to its
        ''' header, and resets and enables the button.
        ''' </summary>
        Public Sub neuanfang()
            Dim row As Integer
            ClearGrid(GetResultGrid(Me), C1.Win.C1FlexGrid.ClearFlags.Content)
            SetGridCell(GetResultGrid(Me), 0, 0, BoxValue(6358))
            For row = 1 To _columnCount
                SetGridCell(GetResultGrid(Me), row, 0, FormatValue(row, BoxValue(2254)))
            Next
            SetGridRowCount(GetGridRows(GetProductGrid(Me)), 1)
            SetButtonBaseText(GetButton1(Me), BoxValue(122574))
            SetControlEnabled(GetButton1(Me), True)
        End Sub

        ''' <summary>
        ''' Builds the help path from the helper's base path and a fixed entry of its name table,
        ''' then shows it.
        ''' </summary>
        Public Sub HilfeAufrufen()
            Dim helpPath As String = CStr(ConcatStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(24520)))
            ShowControlHelp(Me, helpPath)
        End Sub

        Private Overloads Sub OnHelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles Me.HelpRequested
            Dim helpPath As String
            ' This uses the same path as HilfeAufrufen when the helper is ready. Otherwise it
            ' falls back to opening a fixed topic by id.
            If Helpers.FlexGridHelpers.IsReady Then
                helpPath = CStr(ConcatStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(24520)))
                ShowControlHelp(Me, helpPath)
            Else
                ShowHelpWithNavigator(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, BoxValue(123496))
            End If
        End Sub

    End Class
End Namespace
