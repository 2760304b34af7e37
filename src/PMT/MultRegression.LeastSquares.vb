' Fits an ordinary least-squares multiple regression of the first Ergeb data column on the
' predictor columns whose header checkbox is ticked. The statistics are written into List2,
' ComboBox1, the Ergeb header row and the last five Ergeb columns. RunRegressionAnalysis copies
' the grid into _yValues and _xData and builds X'X and X'y. After ReduceMatrix, it uses matR as
' (X'X)^-1 to derive the coefficients, the hat matrix, the ANOVA table, studentised residuals and
' t-tests. Button1 alternates between computing and clearing. The ANOVA and R² blocks appear only
' when the intercept search leaves noIntercept False.
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports Helpers
Imports Localization

Namespace PMT
    Partial Public Class MultRegression
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Handles both modes of Button1 and runs the whole fit in one pass over shared arrays
        ''' indexed from 1. The order of steps matters: _xData must be filled before the sums, X'X
        ''' and the hat matrix are built, and matR must be reduced before any coefficient is read.
        ''' </summary>
        Private Sub RunRegressionAnalysis(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
            Dim r, c, t, varNo As Integer
            Dim fitted As Double
            Dim line As String
            Dim nSel, colNo As Integer
            Dim noIntercept As Boolean
            Dim interceptCol As Integer
            Dim sums(), stdDevs(), means() As Double
            Dim corr(,) As Double
            Dim shownRows As Integer
            Dim msReg, msRes, fValue, predicted, pValue As Double
            Dim headerShown As Boolean
            Dim colSum As Double
            Dim tValue, pT As Double

            ' The caption doubles as the mode flag. After any run, successful or failed, it equals
            ' ResetCaption, so the next click restores the empty grid instead of fitting again.
            If Button1.Text = SharedState.ResetCaption Then
                ResetGrid(Nothing, Nothing)
                Button1.Text = SharedState.CalculateCaption
                bild0()
                List2.Clear()
                Exit Sub
            End If

            ' Gives one list column per independent variable plus a label column, with a floor of
            ' seven so the wider table rows still have room.
            List2.Cols.Count = 1 + CInt(TbUnabVariablen.Text)
            If List2.Cols.Count < 7 Then
                List2.Cols.Count = 7
            End If
            TabControl1.SelectedIndex = 1

            nSel = 0
            ' _pivotIndices maps a selected position k to its predictor number. Predictor c lives
            ' in grid column c+1 because column 1 holds the response. Example: with predictors 2
            ' and 5 ticked, nSel = 2, _pivotIndices(1) = 2 and _pivotIndices(2) = 5.
            Array.Clear(_pivotIndices, 0, _pivotIndices.Length)
            For c = 1 To PredictorCount
                If Ergeb.GetCellCheck(0, c + 1) = CheckEnum.Checked Then
                    nSel = nSel + 1
                    _pivotIndices(nSel) = c
                End If
            Next

            ' Response values pass through CStr and then CSng, so they are held at single
            ' precision.
            For r = 1 To _rowCount
                _yValues(r) = CSng(CStr(Ergeb(r, 1)))
            Next

            ' Selected predictors are packed into consecutive _xData columns 1..nSel in the same
            ' order as _pivotIndices, so later code can map a packed column back to its predictor
            ' number.
            Array.Clear(_xData, 0, _xData.Length)
            colNo = 0
            For c = 1 To PredictorCount
                If Ergeb.GetCellCheck(0, c + 1) = CheckEnum.Checked Then
                    colNo = colNo + 1
                    For r = 1 To _rowCount
                        _xData(r, colNo) = CSng(CStr(Ergeb(r, c + 1)))
                    Next
                End If
            Next

            ' A column counts as an intercept when its sum equals the row count and every entry is
            ' 1. interceptCol records that column's packed index so its coefficient is labelled
            ' without a variable suffix. The search stops at the first column whose sum matches,
            ' even if that column then fails the all-ones test. Example with 3 rows: [1,1,1] sums
            ' to 3 and passes; [0,1,2] also sums to 3 but fails, leaving noIntercept True. With no
            ' predictors selected, noIntercept stays False.
            noIntercept = False
            interceptCol = 0
            For c = 1 To nSel
                colSum = 0
                For r = 1 To _rowCount
                    colSum = colSum + _xData(r, c)
                Next
                If colSum = _rowCount Then
                    noIntercept = False
                    interceptCol = c
                    For r = 1 To _rowCount
                        If _xData(r, c) <> 1 Then
                            noIntercept = True
                            interceptCol = 0
                            Exit For
                        End If
                    Next
                    Exit For
                Else
                    noIntercept = True
                    interceptCol = 0
                End If
            Next

            ' _scratchVector1 is the copy of y used for X'y, for the residuals and for the mean
            ' and sum of squares of y.
            For r = 1 To _rowCount
                _scratchVector1(r) = _yValues(r)
            Next

            ' Index 0 is unused, so these arrays hold up to 50 selected predictors.
            sums = New Double(50) {}
            stdDevs = New Double(50) {}
            means = New Double(50) {}
            corr = New Double(50, 50) {}

            ' This first pass accumulates the column sums and the raw cross-products Σx_c·x_t over
            ' all rows.
            For r = 1 To _rowCount
                For c = 1 To nSel
                    sums(c) = sums(c) + _xData(r, c)
                    For t = 1 To nSel
                        corr(c, t) = corr(c, t) + _xData(r, c) * _xData(r, t)
                    Next
                Next
            Next

            For c = 1 To nSel
                means(c) = sums(c) / CSng(_rowCount)
            Next

            ' Subtracting sums(c)·sums(t)/n turns raw cross-products into centred ones. The
            ' diagonal becomes each column's centred sum of squares.
            For c = 1 To nSel
                For t = 1 To nSel
                    corr(c, t) = corr(c, t) - sums(c) * sums(t) / CSng(_rowCount)
                Next
            Next

            ' stdDevs holds the square root of the centred sum of squares, not divided by n or
            ' n-1. Dividing by it still yields Pearson correlations because the scale factors
            ' cancel. Example: x = 1, 2, 3 gives 14 − 36/3 = 2, so stdDevs = √2 ≈ 1.414.
            For c = 1 To nSel
                stdDevs(c) = Math.Sqrt(corr(c, c))
            Next

            ' Pairs involving a constant column (stdDevs 0) keep their centred value. Every
            ' diagonal entry is forced to 1, including that of a constant column.
            For c = 1 To nSel
                For t = 1 To nSel
                    If stdDevs(c) > 0 And stdDevs(t) > 0 Then
                        corr(c, t) = corr(c, t) / (stdDevs(c) * stdDevs(t))
                    End If
                    If c = t Then
                        corr(c, t) = 1
                    End If
                Next
            Next

            ' List2 is rebuilt from scratch, and each section heading row is given left alignment
            ' right after it is added.
            List2.Rows.Count = 0
            line = SharedState.DescriptiveHeader
            List2.AddItem(line)
            With List2
                .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1).StyleNew.TextAlign = TextAlignEnum.LeftCenter
            End With
            line = CStr(GetResourceObject(2248))
            ' Column headings use the original predictor numbers from _pivotIndices, not the
            ' packed positions.
            For t = 1 To nSel
                varNo = _pivotIndices(t)
                line = line & CStr(GetResourceObject(199842)) & Format(varNo, CStr(GetResourceObject(2254))) & CStr(GetResourceObject(5740))
            Next
            List2.AddItem(line)
            line = SharedState.MeanText
            For t = 1 To nSel
                line = line & CStr(GetResourceObject(5522)) & Format(means(t), CStr(GetResourceObject(6982)))
            Next
            List2.AddItem(line)
            line = SharedState.ErrorText
            For t = 1 To nSel
                line = line & CStr(GetResourceObject(5522)) & Format(stdDevs(t), CStr(GetResourceObject(6982)))
            Next
            List2.AddItem(line)

            ' The correlation matrix is listed only for two or more predictors. Rows and columns
            ' of constant predictors are left out, since their correlations were not normalised.
            If nSel > 1 Then
                List2.AddItem(CStr(GetResourceObject(2248)))
                line = SharedState.CorrelationHeader
                List2.AddItem(line)
                With List2
                    .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1).StyleNew.TextAlign = TextAlignEnum.LeftCenter
                End With
                line = CStr(GetResourceObject(2248))
                line = CStr(GetResourceObject(199852))
                For t = 1 To nSel
                    If stdDevs(t) > 0 Then
                        varNo = _pivotIndices(t)
                        line = line & CStr(GetResourceObject(199842)) & Format(varNo, CStr(GetResourceObject(2254))) & CStr(GetResourceObject(5740))
                    End If
                Next
                List2.AddItem(line)
                For c = 1 To nSel
                    If stdDevs(c) > 0 Then
                        varNo = _pivotIndices(c)
                        line = CStr(GetResourceObject(199874)) & Format(varNo, CStr(GetResourceObject(2254))) & CStr(GetResourceObject(5740))
                        For t = 1 To nSel
                            If stdDevs(t) > 0 Then
                                line = line & CStr(GetResourceObject(5522)) & Format(corr(c, t), CStr(GetResourceObject(6982)))
                            End If
                        Next
                        List2.AddItem(line)
                    End If
                Next
            End If

            ' _scratchMatrix3 is X transposed, so the next two loops compute X'X into
            ' _covarianceMatrix and X'y into _xtyVector.
            For r = 1 To _rowCount
                For c = 1 To nSel
                    _scratchMatrix3(c, r) = _xData(r, c)
                Next
            Next

            For r = 1 To nSel
                For c = 1 To nSel
                    _covarianceMatrix(r, c) = 0
                    For t = 1 To _rowCount
                        _covarianceMatrix(r, c) = _covarianceMatrix(r, c) + _scratchMatrix3(r, t) * _xData(t, c)
                    Next
                Next
            Next

            For r = 1 To nSel
                _xtyVector(r) = 0
                For t = 1 To _rowCount
                    _xtyVector(r) = _xtyVector(r) + _scratchMatrix3(r, t) * _scratchVector1(t)
                Next
            Next

            ' matR receives a copy of X'X for ReduceMatrix to work on. _inverseMatrix keeps
            ' another copy, and the first column of _bounds is zeroed for each row.
            For r = 1 To nSel
                For c = 1 To nSel
                    matR(r, c) = _covarianceMatrix(r, c)
                    _inverseMatrix(r, c) = matR(r, c)
                Next
                _bounds(r, 1) = 0
            Next

            ' A determinant at or below 1e-8, as with duplicated or collinear predictors, jumps to
            ' the error message before any coefficient is written. j0 and _order are set right
            ' before ReduceMatrix is called, and a positive _loadStage afterwards is also treated
            ' as failure.
            If determinant(nSel) <= 0.00000001 Then GoTo ShowMatrixError
            j0 = nSel
            _order = 1
            ReduceMatrix()
            If _loadStage > 0 Then GoTo ShowMatrixError

            ' Each coefficient is row r of matR times X'y, i.e. b = matR·X'y. It is written into
            ' the header of its predictor's grid column, with a variable suffix unless it is the
            ' intercept column. The same terms are joined into one equation line that is put on
            ' the clipboard.
            line = CStr(GetResourceObject(199882))
            For r = 1 To nSel
                c = r
                _coefficients(r) = 0
                For t = 1 To nSel
                    _coefficients(r) = _coefficients(r) + matR(r, t) * _xtyVector(t)
                Next
                c = _pivotIndices(r)
                If r <> interceptCol Then
                    Ergeb(0, c + 1) = CSng(_coefficients(r)) & CStr(GetResourceObject(199900)) & Format(c, CStr(GetResourceObject(2254))) & CStr(GetResourceObject(5740))
                Else
                    Ergeb(0, c + 1) = CSng(_coefficients(r))
                End If
                If r > 1 Then
                    line = line & CStr(GetResourceObject(118328))
                End If
                line = line & CStr(GetResourceObject(5522)) & Format(_coefficients(r), "") & CStr(GetResourceObject(199900)) & Format(c, CStr(GetResourceObject(2254))) & CStr(GetResourceObject(5740))
            Next
            Clipboard.SetText(line)

            ' _designMatrix = X·matR, and _hatMatrix = _designMatrix·X'. This gives the n-by-n hat
            ' matrix H = X(X'X)^-1X', whose diagonal h_ii is each row's leverage.
            For r = 1 To _rowCount
                For t = 1 To nSel
                    _designMatrix(r, t) = 0
                    For c = 1 To nSel
                        _designMatrix(r, t) = _designMatrix(r, t) + _xData(r, c) * matR(c, t)
                    Next
                Next
            Next

            For r = 1 To _rowCount
                For t = 1 To _rowCount
                    _hatMatrix(r, t) = 0
                    For c = 1 To nSel
                        _hatMatrix(r, t) = _hatMatrix(r, t) + _designMatrix(r, c) * _xData(t, c)
                    Next
                Next
            Next

            ' Only the top-left block of H is listed, at most six rows and columns. The heading
            ' text differs when there are more than ten rows.
            List2.AddItem("")
            shownRows = Math.Min(_rowCount, 6)
            If _rowCount > 10 Then
                line = CStr(GetResourceObject(199914))
            Else
                line = CStr(GetResourceObject(199956))
            End If
            List2.AddItem(line)
            With List2
                .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1).StyleNew.TextAlign = TextAlignEnum.LeftCenter
            End With
            line = CStr(GetResourceObject(2248))
            For t = 1 To shownRows
                line = line & CStr(GetResourceObject(5522)) & Format(t, CStr(GetResourceObject(2254)))
            Next
            List2.AddItem(line)
            For c = 1 To shownRows
                line = Format(c, CStr(GetResourceObject(2254)))
                For t = 1 To shownRows
                    line = line & CStr(GetResourceObject(5522)) & Format(_hatMatrix(c, t), CStr(GetResourceObject(31814)))
                Next
                List2.AddItem(line)
            Next

            ' For two or more predictors, matR itself is listed under its own heading.
            If nSel > 1 Then
                List2.AddItem(CStr(GetResourceObject(2248)))
                line = CStr(GetResourceObject(199980))
                List2.AddItem(line)
                With List2
                    .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1).StyleNew.TextAlign = TextAlignEnum.LeftCenter
                End With
                line = CStr(GetResourceObject(2248))
                For t = 1 To nSel
                    varNo = _pivotIndices(t)
                    line = line & CStr(GetResourceObject(199842)) & Format(varNo, CStr(GetResourceObject(2254))) & CStr(GetResourceObject(5740))
                Next
                List2.AddItem(line)
                For c = 1 To nSel
                    varNo = _pivotIndices(c)
                    line = CStr(GetResourceObject(199874)) & Format(varNo, CStr(GetResourceObject(2254))) & CStr(GetResourceObject(5740))
                    For t = 1 To nSel
                        line = line & CStr(GetResourceObject(5522)) & Format(matR(c, t), CStr(GetResourceObject(31814)))
                    Next
                    List2.AddItem(line)
                Next
            End If

            ' The last five Ergeb columns receive, per row, the fitted value, the residual, the
            ' leverage h_ii, the externally studentised residual and the internally studentised
            ' residual.
            Ergeb(0, Ergeb.Cols.Count - 5) = SharedState.FittedText & CStr(GetResourceObject(200020))
            Ergeb(0, Ergeb.Cols.Count - 4) = SharedState.ResidualText & CStr(GetResourceObject(200034))
            Ergeb(0, Ergeb.Cols.Count - 3) = CStr(GetResourceObject(200048))
            Ergeb(0, Ergeb.Cols.Count - 2) = CStr(GetResourceObject(200062))
            Ergeb(0, Ergeb.Cols.Count - 1) = CStr(GetResourceObject(200074))

            ' Fitted values and residuals are also kept in SecondaryValues and TertiaryValues,
            ' which the studentised residuals and the outlier list read later.
            For r = 1 To _rowCount
                fitted = 0
                For c = 1 To nSel
                    fitted = fitted + _coefficients(c) * _xData(r, c)
                Next
                SecondaryValues(r) = fitted
                TertiaryValues(r) = _scratchVector1(r) - SecondaryValues(r)
                Ergeb(r, Ergeb.Cols.Count - 5) = CSng(fitted)
                Ergeb(r, Ergeb.Cols.Count - 4) = CSng(TertiaryValues(r))
                Ergeb(r, Ergeb.Cols.Count - 3) = Format(_hatMatrix(r, r), CStr(GetResourceObject(6982)))
            Next

            ' _scratchDouble7 becomes the mean of y, and _scratchDouble4 the raw sum of squares of
            ' y.
            _scratchDouble7 = 0
            _scratchDouble4 = 0
            For r = 1 To _rowCount
                _scratchDouble7 = _scratchDouble7 + _scratchVector1(r)
                _scratchDouble4 = _scratchDouble4 + _scratchVector1(r) * _scratchVector1(r)
            Next
            _scratchDouble7 = _scratchDouble7 / CSng(_rowCount)

            ' ComboBox1 collects summary lines in insertion order. Sorting is switched off so the
            ' mean stays first, which is the item selected at the end.
            ComboBox1.Sorted = False
            ComboBox1.Items.Clear()
            ComboBox1.Items.Add(CStr(GetResourceObject(200086)) & Format(_scratchDouble7, CStr(GetResourceObject(5492))))

            ' The ANOVA heading and column titles are added only when an intercept is assumed,
            ' matching the ANOVA rows further down.
            If Not noIntercept Then
                ComboBox1.Items.Add(CStr(GetResourceObject(200128)))
                List2.AddItem(CStr(GetResourceObject(2248)))
                List2.AddItem(SharedState.AnovaHeader)
                With List2
                    .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1).StyleNew.TextAlign = TextAlignEnum.LeftCenter
                End With
            End If
            If Not noIntercept Then
                List2.AddItem(SharedState.AnovaSourceText & CStr(GetResourceObject(5522)) & SharedState.TotalText & CStr(GetResourceObject(5522)) & SharedState.DegreesText & CStr(GetResourceObject(5522)) & SharedState.MeanSquareText & CStr(GetResourceObject(200160)))
                With List2
                    .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1).StyleNew.TextAlign = TextAlignEnum.CenterCenter
                End With
            End If

            ' Total sum of squares SST = Σy² − n·ȳ². Example: y = 2, 4, 6 gives 56 − 3·16 = 8.
            _scratchDouble1 = _scratchDouble4 - CSng(_rowCount) * _scratchDouble7 ^ 2
            ComboBox1.Items.Add(CStr(GetResourceObject(200174)) & Format(_scratchDouble1, CStr(GetResourceObject(5492))))

            ' _scratchDouble5 accumulates b'X'y from the coefficients and X'y.
            _scratchDouble5 = 0
            For r = 1 To nSel
                _scratchDouble5 = _scratchDouble5 + _coefficients(r) * _xtyVector(r)
            Next

            ' SSR is summed as Σ(ŷ−ȳ)² and SSE as Σ(y−ŷ)², each from predictions recomputed here
            ' rather than read from SecondaryValues.
            _regressionSumOfSquares = 0
            _scratchDouble3 = 0
            For r = 1 To _rowCount
                predicted = 0
                For c = 1 To nSel
                    predicted = predicted + _coefficients(c) * _xData(r, c)
                Next
                _regressionSumOfSquares = _regressionSumOfSquares + (predicted - _scratchDouble7) ^ 2
                _scratchDouble3 = _scratchDouble3 + (_yValues(r) - predicted) ^ 2
            Next

            ComboBox1.Items.Add(CStr(GetResourceObject(200190)) & Format(_regressionSumOfSquares, CStr(GetResourceObject(2254))))
            ' nSel counts the intercept column, so the regression has nSel−1 degrees of freedom
            ' and the residuals have n−nSel. Example: n = 10 with an intercept plus two predictors
            ' gives 2 and 7, so F = (SSR/2)/(SSE/7). The value returned by FDistribution is halved
            ' before display.
            msReg = _regressionSumOfSquares / (nSel - 1)
            msRes = _scratchDouble3 / (_rowCount - nSel)
            fValue = msReg / msRes
            pValue = FDistribution(fValue, nSel - 1, _rowCount - nSel)
            pValue = pValue / 2

            ' The regression, residual and total rows of the ANOVA table, and the matching
            ' ComboBox1 entries, are added only when an intercept is assumed.
            If Not noIntercept Then
                List2.AddItem(SharedState.RegressionText & CStr(GetResourceObject(200206)) & Format(_regressionSumOfSquares, CStr(GetResourceObject(5492))) & CStr(GetResourceObject(5522)) & (nSel - 1).ToString() & CStr(GetResourceObject(5522)) & msReg.ToString(CStr(GetResourceObject(109660))) & CStr(GetResourceObject(5522)) & fValue.ToString(CStr(GetResourceObject(109652))) & CStr(GetResourceObject(5522)) & pValue.ToString(CStr(GetResourceObject(72840))))
                line = CStr(GetResourceObject(2248))
                With List2
                    .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1).StyleNew.TextAlign = TextAlignEnum.CenterCenter
                End With
                ComboBox1.Items.Add(CStr(GetResourceObject(200224)) & Format(_scratchDouble3, CStr(GetResourceObject(2254))))
                List2.AddItem(SharedState.ResidualText & CStr(GetResourceObject(200240)) & Format(_scratchDouble3, CStr(GetResourceObject(5492))) & CStr(GetResourceObject(5522)) & (_rowCount - nSel).ToString() & CStr(GetResourceObject(5522)) & msRes.ToString(CStr(GetResourceObject(109660))))
                With List2
                    .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1).StyleNew.TextAlign = TextAlignEnum.CenterCenter
                End With
                List2.AddItem(SharedState.TotalText & CStr(GetResourceObject(200258)) & Format(_scratchDouble1, CStr(GetResourceObject(5492))) & CStr(GetResourceObject(5522)) & (_rowCount - 1).ToString())
                With List2
                    .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1).StyleNew.TextAlign = TextAlignEnum.CenterCenter
                End With
                ComboBox1.Items.Add(CStr(GetResourceObject(200276)) & Format(msRes, CStr(GetResourceObject(2254))))
            End If

            ' XValues(r) = e·√((n−p−1)/(SSE·(1−h)−e²)) is the externally studentised (deleted)
            ' residual. Residuals(r) = e/√(MSE·(1−h)) is the internally studentised one, with
            ' _residuals holding its denominator. Both rely on the hat diagonal computed above.
            For r = 1 To _rowCount
                XValues(r) = TertiaryValues(r) * Math.Sqrt((_rowCount - nSel - 1) / (_scratchDouble3 * (1 - _hatMatrix(r, r)) - TertiaryValues(r) ^ 2))
                Ergeb(r, Ergeb.Cols.Count - 2) = Format(XValues(r), CStr(GetResourceObject(6982)))
                _residuals(r) = Math.Sqrt(msRes * (1 - _hatMatrix(r, r)))
                Residuals(r) = TertiaryValues(r) / _residuals(r)
                Ergeb(r, Ergeb.Cols.Count - 1) = Format(Residuals(r), CStr(GetResourceObject(6982)))
            Next

            ' The coefficient covariance matrix is MSE·matR, listed only for two or more
            ' predictors. The square roots of its diagonal are the standard errors used in the
            ' t-tests below.
            If nSel > 1 Then
                List2.AddItem(CStr(GetResourceObject(2248)))
                line = SharedState.CovarianceHeader & CStr(GetResourceObject(200292))
                List2.AddItem(line)
                With List2
                    .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1).StyleNew.TextAlign = TextAlignEnum.LeftCenter
                End With
                line = CStr(GetResourceObject(2248))
                For t = 1 To nSel
                    varNo = _pivotIndices(t)
                    line = line & CStr(GetResourceObject(199842)) & Format(varNo, CStr(GetResourceObject(2254))) & CStr(GetResourceObject(5740))
                Next
                List2.AddItem(line)
                For c = 1 To nSel
                    varNo = _pivotIndices(c)
                    line = CStr(GetResourceObject(199874)) & Format(varNo, CStr(GetResourceObject(2254))) & CStr(GetResourceObject(5740))
                    For t = 1 To nSel
                        line = line & CStr(GetResourceObject(5522)) & Format(msRes * matR(c, t), CStr(GetResourceObject(6982)))
                    Next
                    List2.AddItem(line)
                Next
                List2.AddItem(CStr(GetResourceObject(2248)))
            End If

            ' The heading of the coefficient table is drawn centred and in blue.
            List2.AddItem(CStr(GetResourceObject(2248)))
            List2.AddItem(SharedState.VariableText & CStr(GetResourceObject(5522)) & SharedState.CoefficientText & CStr(GetResourceObject(200312)) & SharedState.ErrorText & CStr(GetResourceObject(200332)))
            With List2
                With .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
                    .StyleNew.TextAlign = TextAlignEnum.CenterCenter
                    .StyleNew.ForeColor = Color.Blue
                End With
            End With
            ' Each t = b / √(MSE·matR(r,r)) with n−nSel degrees of freedom. The two-sided p-value
            ' treats the TDistribution result as the lower-tail probability, taking 2(1−F) for
            ' positive t and 2F otherwise.
            For r = 1 To nSel
                c = _pivotIndices(r)
                tValue = _coefficients(r) / Math.Sqrt(msRes * matR(r, r))
                Call TDistribution(tValue, _rowCount - nSel)
                pT = 0
                If tValue > 0 Then
                    pT = CDbl(2 * (1 - TDistribution(tValue, _rowCount - nSel)))
                Else
                    pT = CDbl(2 * TDistribution(tValue, _rowCount - nSel))
                End If
                List2.AddItem(CStr(GetResourceObject(199874)) & CStr(c) & CStr(GetResourceObject(98784)) & _coefficients(r).ToString(CStr(GetResourceObject(109960))) & CStr(GetResourceObject(5522)) & Math.Sqrt(msRes * matR(r, r)).ToString(CStr(GetResourceObject(72840))) & CStr(GetResourceObject(5522)) & tValue.ToString(CStr(GetResourceObject(72840))) & CStr(GetResourceObject(5522)) & pT.ToString(CStr(GetResourceObject(72840))))
                With List2
                    .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1).StyleNew.TextAlign = TextAlignEnum.CenterCenter
                End With
            Next

            List2.AddItem(CStr(GetResourceObject(2248)))
            ' R² = SSR/SST, falling back to 1 when SST is not positive, as with a constant
            ' response.
            If _scratchDouble1 > 0 Then
                _scratchDouble6 = _regressionSumOfSquares / _scratchDouble1
            Else
                _scratchDouble6 = 1
            End If

            If Not noIntercept Then
                ComboBox1.Items.Add(CStr(GetResourceObject(200372)) & Format(_scratchDouble6, CStr(GetResourceObject(6982))))
                List2.AddItem(SharedState.R2Text & CStr(GetResourceObject(200442)) & Format(_scratchDouble6, CStr(GetResourceObject(6982))))
                With List2
                    .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1).StyleNew.TextAlign = TextAlignEnum.LeftCenter
                End With
                ' Adjusted R² = 1 − (n−1)·SSE/((n−nSel)·SST). Example: n = 10, nSel = 3, SSE = 20
                ' and SST = 100 give 1 − 180/700 ≈ 0.743.
                If _scratchDouble1 > 0 Then
                    _scratchDouble6 = 1 - (_rowCount - 1) * _scratchDouble3 / ((_rowCount - nSel) * _scratchDouble1)
                Else
                    _scratchDouble6 = 1
                End If
                ComboBox1.Items.Add(CStr(GetResourceObject(200464)) & Format(_scratchDouble6, CStr(GetResourceObject(6982))))
                List2.AddItem(SharedState.AdjustedR2Text & CStr(GetResourceObject(200442)) & Format(_scratchDouble6, CStr(GetResourceObject(6982))))
                With List2
                    .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1).StyleNew.TextAlign = TextAlignEnum.LeftCenter
                End With
            End If
            ComboBox1.SelectedIndex = 0

            ' Rows whose externally studentised residual exceeds 3 in absolute value are listed as
            ' outliers. The heading is added once, before the first such row.
            For r = 1 To _rowCount
                If Math.Abs(XValues(r)) > 3 Then
                    If Not headerShown Then
                        List2.AddItem(SharedState.OutlierHeader)
                        With List2
                            .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1).StyleNew.TextAlign = TextAlignEnum.LeftCenter
                        End With
                        List2.AddItem(CStr(GetResourceObject(200562)) & SharedState.ResidualText & CStr(GetResourceObject(200590)))
                        headerShown = True
                    End If
                    List2.AddItem(Format(r, CStr(GetResourceObject(2254))) & CStr(GetResourceObject(5522)) & Format(_yValues(r), CStr(GetResourceObject(33018))) & CStr(GetResourceObject(5522)) & Format(XValues(r), CStr(GetResourceObject(5492))) & CStr(GetResourceObject(5522)) & Format(TertiaryValues(r), CStr(GetResourceObject(5492))))
                End If
            Next

            ' The three residual-diagnostic columns are shown or hidden according to the menu
            ' item's check state.
            For r = Ergeb.Cols.Count - 3 To Ergeb.Cols.Count - 1
                Ergeb.Cols(r).Visible = ResiduenToolStripMenuItem.Checked
            Next

            With Ergeb
                With .GetCellRange(0, 0, 0, .Cols.Count - 1)
                    .StyleNew.BackColor = FlexGridHelpers.AccentColor
                    .StyleNew.ForeColor = Color.Blue
                End With
            End With

            ' bild2 is called, the selection is cleared and the layout refreshed, and the columns
            ' are then resized to fit.
            bild2()
            _selectedRow = -1
            List2.EndUpdate()
            Button1.Text = SharedState.ResetCaption
            Me.Refresh()
            C1Sizer1.Refresh()
            TabControl1.Refresh()
            ResizeColumnsToFit(Nothing, Nothing)
            Exit Sub

' On a singular or unreduced matrix only the message is shown. The button still switches to reset
' mode, so the next click restores the grid.
ShowMatrixError:
            MsgBox(SharedState.MatrixErrorText, MsgBoxStyle.Critical, Me.Text)
            Button1.Text = SharedState.ResetCaption
            List2.EndUpdate()
        End Sub
    End Class
End Namespace
