' Validates two probability tables entered on the form and, from the right-hand table, builds a
' derived distribution that it lists in a results grid. Calculate reads each grid's value and
' weight columns into form-level arrays. It rejects the input if either weight column does not
' total 1 or if its values decrease. Otherwise it computes the weighted mean, a cumulative step
' function and a factor (1 − F(k)) / mean for each value k. ValidateMlBox runs when the left count
' box loses focus, keeps the count within 1..10 and sizes the left grid to match, which is the row
' layout Calculate reads.
Namespace PMT
    Partial Public Class DDLTFALT
        Inherits System.Windows.Forms.Form


        Public Sub Calculate()
            ' Variables
            Dim rowIndex, stepIndex, factorIndex As Integer
            Dim leftSum, rightSum, leftDescending, rightDescending, mean, secondMoment, thirdMoment, weightedSum As Double
            Dim cumulative() As Double

            ' Both count boxes must hold numbers; otherwise nothing is cleared or recalculated.
            If Not IsNumeric(GetTextBoxText(GetMLControl(Me))) Then
                Exit Sub
            End If
            If Not IsNumeric(GetTextBoxText(GetMRControl(Me))) Then
                Exit Sub
            End If

            ' The arrays are zeroed before reading, so entries beyond the current row counts don't
            ' keep values from an earlier run.
            ClearArray(_demandCounts, 0, _demandCounts.Length)
            ClearArray(_levelValues, 0, _levelValues.Length)
            ClearArray(Connectivity, 0, Connectivity.Length)
            ClearArray(Weights, 0, Weights.Length)
            ClearArray(NodeMap, 0, NodeMap.Length)
            ClearArray(_nodeValues, 0, _nodeValues.Length)
            ClearArray(_countMatrix, 0, GetArrayLength(_countMatrix))
            ClearArray(_valueMatrix, 0, GetArrayLength(_valueMatrix))
            ClearArray(_bucketCounts, 0, _bucketCounts.Length)
            ClearArray(_partialSums, 0, _partialSums.Length)

            ' read the left table
            _inputCount = ParseInt(GetTextBoxText(GetMLControl(Me)))
            leftSum = 0
            ' Grid row 0 is skipped and data starts at row 1, matching the count+1 rows that
            ' ValidateMlBox sets; the arrays are filled from index 1 as well.
            For rowIndex = 1 To _inputCount
                _demandCounts(rowIndex) = ToInteger(GetGridCell(GetLeftProbabilityGrid(Me), rowIndex, 0))
                _levelValues(rowIndex) = ConvertToDouble(ObjectToString(GetGridCell(GetLeftProbabilityGrid(Me), rowIndex, 1)))
                leftSum += _levelValues(rowIndex)
            Next

            ' read the right table
            CurrentStep = ParseInt(GetTextBoxText(GetMRControl(Me)))
            rightSum = 0
            For rowIndex = 1 To CurrentStep
                Connectivity(rowIndex) = ToInteger(GetGridCell(GetProbabilityGrid(Me), rowIndex, 0))
                Weights(rowIndex) = ConvertToDouble(ObjectToString(GetGridCell(GetProbabilityGrid(Me), rowIndex, 1)))
                rightSum += Weights(rowIndex)
            Next

            ' check the order of the values
            leftDescending = 0
            ' The flag is set if any value is smaller than the one above it. Equal neighbours are
            ' allowed, so repeated values pass; for example, 0,2,1 sets the flag at row 3.
            For rowIndex = 2 To _inputCount
                If _demandCounts(rowIndex) < _demandCounts(rowIndex - 1) Then
                    leftDescending = 1
                End If
            Next

            rightDescending = 0
            For rowIndex = 2 To CurrentStep
                If Connectivity(rowIndex) < Connectivity(rowIndex - 1) Then
                    rightDescending = 1
                End If
            Next

            ' check the sums
            _exportPath = CStr(Strings.Left(FormatValue(leftSum + 0.00005, ""), 5))
            leftSum = ConvertToDouble(_exportPath)
            ' The checks run in a fixed order: left sum, right sum, left order, right order. Each
            ' failure exits, so only the first problem found is reported. The failing table's
            ' count box is disabled and the button caption is changed.
            If leftSum <> 1 Then
                ShowMessageBox(ConcatThree(ResourceKeys.CellText.IkVBIYV3d7i, LookupResource(2248), FormatValue(leftSum, LookupResource(6982))), MsgBoxStyle.Critical, GetFormText(Me))
                SetControlEnabled(GetMLControl(Me), False)
                SetButtonText(GetButton1(Me), ConcatStrings(LookupResource(5418), ResourceKeys.CellText.Od4BIn2wbrL))
                Exit Sub
            End If
            SetButtonText(GetButton1(Me), ConcatStrings(LookupResource(5418), ResourceKeys.CellText.CIFBuyNGQZZ))

            _exportPath = CStr(Strings.Left(FormatValue(rightSum + 0.00005, ""), 5))
            rightSum = ConvertToDouble(_exportPath)
            If rightSum <> 1 Then
                ShowMessageBox(ConcatThree(ResourceKeys.CellText.PwjBImAcbpU, LookupResource(2248), FormatValue(rightSum, LookupResource(6982))), MsgBoxStyle.Critical, GetFormText(Me))
                SetButtonText(GetButton1(Me), ConcatStrings(LookupResource(5418), ResourceKeys.CellText.Od4BIn2wbrL))
                SetControlEnabled(GetMRControl(Me), False)
                Exit Sub
            End If
            SetButtonText(GetButton1(Me), ConcatStrings(LookupResource(5418), ResourceKeys.CellText.CIFBuyNGQZZ))

            If leftDescending = 1 Then
                ShowMessageBox(ResourceKeys.CellText.u8yBIk2KGbY, MsgBoxStyle.Critical, GetFormText(Me))
                SetControlEnabled(GetMLControl(Me), False)
                SetButtonText(GetButton1(Me), ConcatStrings(LookupResource(5418), ResourceKeys.CellText.Od4BIn2wbrL))
                Exit Sub
            End If
            SetButtonText(GetButton1(Me), ConcatStrings(LookupResource(5418), ResourceKeys.CellText.CIFBuyNGQZZ))

            If rightDescending = 1 Then
                ShowMessageBox(ResourceKeys.CellText.KOIBIQi7MBc, MsgBoxStyle.Critical, GetFormText(Me))
                SetControlEnabled(GetMRControl(Me), False)
                SetButtonText(GetButton1(Me), ConcatStrings(LookupResource(5418), ResourceKeys.CellText.Od4BIn2wbrL))
                Exit Sub
            End If
            SetButtonText(GetButton1(Me), ConcatStrings(LookupResource(5418), ResourceKeys.CellText.CIFBuyNGQZZ))

            ' With no pending change, the results grid is emptied and nothing further is computed.
            If Not _isModified Then
                SetRowCount(GetGridRows(GetListGrid(Me)), 0)
                Exit Sub
            End If

            ' weighted moments
            mean = 0
            ' This is the weighted mean of the right table's values; it is the divisor for every
            ' factor below.
            For stepIndex = 1 To CurrentStep
                mean += ConvertToDouble(IntToString(Connectivity(stepIndex))) * Weights(stepIndex)
            Next

            secondMoment = 0
            ' These are the second and third weighted moments of the same values, built the same
            ' way with squared and cubed values.
            For stepIndex = 1 To CurrentStep
                secondMoment += PowerOf(ConvertToDouble(IntToString(Connectivity(stepIndex))), 2) * Weights(stepIndex)
            Next

            thirdMoment = 0
            For stepIndex = 1 To CurrentStep
                thirdMoment += PowerOf(ConvertToDouble(IntToString(Connectivity(stepIndex))), 3) * Weights(stepIndex)
            Next

            PowerOf(mean, 2)

            ' cumulative distribution
            LimitIndex = Connectivity(CurrentStep)
            ReDim cumulative(LimitIndex)
            ' factorIndex counts how many table rows have already been added into cumulative. When
            ' the first value is 0, all leading rows with value 0 are absorbed into cumulative(0).
            ' For example, values 0,0,3 with weights 0.2,0.3,0.5 give cumulative(0)=0.5 and
            ' factorIndex=2.
            If Connectivity(1) <> 0 Then
                cumulative(0) = 0
                factorIndex = 0
            Else
                cumulative(0) = Weights(1)
                factorIndex = 1
                Do While factorIndex < CurrentStep AndAlso Connectivity(factorIndex + 1) = 0
                    factorIndex = factorIndex + 1
                    cumulative(0) = cumulative(0) + Weights(factorIndex)
                Loop
            End If

            ' This builds a step function. At each index equal to the next listed value, the
            ' weights of all entries with that value are added. For 0 and 2 with weights 0.4 and
            ' 0.6 the result is 0.4, 0.4, 1.0.
            For stepIndex = 1 To LimitIndex
                cumulative(stepIndex) = cumulative(stepIndex - 1)
                Do While factorIndex < CurrentStep AndAlso Connectivity(factorIndex + 1) <= stepIndex
                    factorIndex = factorIndex + 1
                    cumulative(stepIndex) = cumulative(stepIndex) + Weights(factorIndex)
                Loop
            Next

            ' results
            AddGridItem(GetListGrid(Me), ConcatFour(ResourceKeys.CellText.MktBuSZccij, LookupResource(42482), ResourceKeys.CellText.MktBuSZccij, LookupResource(42492)))
            ' This range is the header row just added, spanning all columns, and it is coloured
            ' pale green.
            SummaryRange = GetGridCellRange(GetListGrid(Me), GetRowCount(GetGridRows(GetListGrid(Me))) - 1, 0, GetRowCount(GetGridRows(GetListGrid(Me))) - 1, GetColumnCount(GetGridColumns(GetListGrid(Me))) - 1)
            SetCellStyleBackColor(SummaryRange.StyleNew, GetPaleGreen())

            ReDim Factors(LimitIndex)
            ReDim Offsets(LimitIndex)
            ' Each factor is the weight lying above k divided by the mean. For values 0 and 2 with
            ' weights 0.4 and 0.6, the mean is 1.2 and the factors for k=0,1,2 are 0.5, 0.5 and 0.
            ' If all weight sits on value 0, the mean is 0 and Factors(0) is 0/0, which for Double
            ' yields NaN rather than an exception.
            For factorIndex = 0 To LimitIndex
                Offsets(factorIndex) = factorIndex
                Factors(factorIndex) = (1 - cumulative(factorIndex)) / mean
                AddGridItem(GetListGrid(Me), ConcatThree(FormatValue(factorIndex, LookupResource(2254)), LookupResource(5522), FormatValue(Factors(factorIndex), LookupResource(6982))))
            Next

            ' This sums k times Factors(k) starting at k=1, since index 0 would add nothing. In
            ' the example above the result is 1×0.5 + 2×0 = 0.5.
            weightedSum = 0
            For factorIndex = 1 To LimitIndex
                weightedSum += ConvertToDouble(IntToString(factorIndex)) * Factors(factorIndex)
            Next

            AddGridItem(GetListGrid(Me), ConcatFour(LookupResource(42502), ResourceKeys.CellText.MktBuSZccij, LookupResource(42510), FormatValue(weightedSum, LookupResource(6982))))
            _lastRowIndex = -1
        End Sub

        Private Sub ValidateMlBox(sender As Object, e As EventArgs) Handles MlTextBox.Leave
            ' Non-numeric text is replaced by a resource text before parsing, so ParseInt below
            ' reads that text.
            If Not IsNumeric(GetTextBoxText(GetMLControl(Me))) Then
                SetTextBoxText(GetMLControl(Me), LookupResource(28086))
            End If

            _inputCount = ParseInt(GetTextBoxText(GetMLControl(Me)))
            ' A count from 1 to 10 resizes the left grid to count+1 rows, a header plus data rows.
            ' Larger counts are clamped to 10 and smaller ones to 1, with a warning, a refocus and
            ' both count boxes re-enabled, which undoes the disabling done by Calculate's checks.
            ' The clamping branches leave the grid row count unchanged.
            If _inputCount > 0 Then
                If _inputCount <= 10 Then
                    SetRowCount(GetGridRows(GetLeftProbabilityGrid(Me)), _inputCount + 1)
                    ' A single row must carry all the probability, so its weight is preset to 1 to
                    ' pass the sum check in Calculate.
                    If _inputCount = 1 Then
                        SetGridCell(GetLeftProbabilityGrid(Me), 1, 1, FormatValue(1.0, LookupResource(5492)))
                    End If
                    Summeausgeben()
                Else
                    ShowMessageBox(ConcatFour(ResourceKeys.CellText.MdNBIUgkfEB, LookupResource(19244), FormatValue(10, LookupResource(2254)), LookupResource(28152)), MsgBoxStyle.Exclamation, GetFormText(Me))
                    _inputCount = 10
                    SetTextBoxText(GetMLControl(Me), ToStr(10))
                    FocusControl(GetMLControl(Me))
                    SetControlEnabled(GetMLControl(Me), True)
                    SetControlEnabled(GetMRControl(Me), True)
                End If
            Else
                ShowMessageBox(ConcatStrings(ResourceKeys.CellText.l2FBIRnu5Bu, LookupResource(41212)), MsgBoxStyle.Exclamation, GetFormText(Me))
                _inputCount = 1
                SetTextBoxText(GetMLControl(Me), ToStr(1))
                FocusControl(GetMLControl(Me))
                SetControlEnabled(GetMLControl(Me), True)
                SetControlEnabled(GetMRControl(Me), True)
            End If
        End Sub
    End Class
End Namespace
