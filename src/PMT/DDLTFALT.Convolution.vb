' Builds a bucketed distribution from per-input weighted values and shows it as a column chart and
' a results grid. One button handler acts as a three-state switch keyed on its own caption:
' Calculate, then Solve, then New, which resets the inputs and returns to Calculate. The Solve
' pass runs in stages that must stay in this order: fill one column per input in
' `_countMatrix`/`_valueMatrix`, flatten the nonzero cells, merge equal keys into
' `NodeMap`/`_nodeValues`, then derive the tail sums. `NodeMap`, `_nodeValues`, `ElementCount` and
' `MaxIndex` are form-level state, rewritten at each stage and read by the helpers called between
' stages.
Imports C1.Chart
Imports C1.Win.Chart

Namespace PMT
    Partial Public Class DDLTFALT
        Inherits Form

        Private Sub OnCalculateClick(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
            Dim rowText As String
            Dim demand As Integer
            Dim maxRows As Integer
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            Dim keys As Integer()
            Dim order As Integer()
            Dim buttonText As String
            Dim series As Series
            Dim xValues As Double()
            Dim yValues As Double()

            keys = New Integer(10) {}
            order = New Integer(10) {}
            buttonText = GetButton1(Me).Text
            ' Each branch compares the full caption, the resource prefix plus the state suffix, so
            ' any change to either part must be made in all of these places.
            If buttonText = LookupResource(5418) & ResourceKeys.CellText.CalculateCaption Then
                GetListGrid(Me).Rows.Count = 0
                Calculate()
            ElseIf buttonText = LookupResource(5418) & ResourceKeys.CellText.SolveCaption Then
                For i = 1 To _inputCount
                    ' The arrays are rebuilt for each input so that one input's results never
                    ' carry over into the next. Index 0 is unused, as in every array here.
                    NodeMap = New Integer(CurrentStep) {}
                    _nodeValues = New Double(CurrentStep) {}
                    For j = 1 To CurrentStep
                        NodeMap(j) = Connectivity(j)
                        _nodeValues(j) = Weights(j)
                    Next
                    ElementCount = CurrentStep
                    demand = _demandCounts(i)
                    ' With a demand of 0 or 1 the base `Connectivity`/`Weights` row goes straight
                    ' into column i, and `MaxIndex` is set so that `maxRows` still counts it.
                    If demand <= 1 Then
                        MaxIndex = CurrentStep
                        For j = 1 To MaxIndex
                            _countMatrix(j, i) = Connectivity(j)
                            _valueMatrix(j, i) = Weights(j)
                        Next
                    Else
                        ' `AssembleMatrix` runs demand−1 times with `MaxIndex` reset before each
                        ' call. The code below then reads `NodeMap`/`_nodeValues` up to `MaxIndex`
                        ' as that input's result.
                        For j = 2 To demand
                            MaxIndex = 0
                            AssembleMatrix()
                        Next
                        ' Above 1001 rows the run is abandoned: the inputs are revalidated and the
                        ' caption moves to New, so the next click resets rather than solves.
                        If MaxIndex > 1001 Then
                            MsgBox(LookupResource(42294), MsgBoxStyle.Critical, Text)
                            ValidateMlBox(Nothing, Nothing)
                            ValidateMrBox(Nothing, Nothing)
                            GetButton1(Me).Text = LookupResource(5418) & ResourceKeys.CellText.NewCaption
                            Exit Sub
                        End If
                        ' `order` starts as the identity 0..`MaxIndex`, and `keys` holds the node
                        ' values that `ForwardThreeArgsToHelper` receives with it.
                        order = New Integer(MaxIndex) {}
                        For j = 0 To MaxIndex
                            order(j) = j
                        Next
                        keys = New Integer(MaxIndex) {}
                        For j = 1 To MaxIndex
                            keys(j) = NodeMap(j)
                        Next
                        ForwardThreeArgsToHelper(MaxIndex, keys, order)
                        For j = 1 To MaxIndex
                            _countMatrix(j, i) = NodeMap(j)
                            _valueMatrix(j, i) = _nodeValues(j)
                        Next
                    End If
                    ' `maxRows` is the largest row count of any input and bounds the flatten scan.
                    maxRows = Math.Max(maxRows, MaxIndex)
                Next

                ' Setting the arrays to Nothing before `ReDim Preserve` leaves two zeroed slots.
                ' `NodeMap(1)` = 0 then acts as the first bucket key in the merge.
                NodeMap = Nothing
                _nodeValues = Nothing
                ReDim Preserve NodeMap(1)
                ReDim Preserve _nodeValues(1)
                j = 0
                For i = 1 To _inputCount
                    For k = 1 To maxRows
                        ' Cells at or below 1e-5 are skipped, so rows past an input's own
                        ' `MaxIndex` add nothing unless they hold a value. Each kept value is
                        ' scaled by that input's `_levelValues` entry.
                        If _valueMatrix(k, i) > 0.00001 Then
                            j += 1
                            ReDim Preserve _bucketCounts(j)
                            ReDim Preserve _partialSums(j)
                            _bucketCounts(j) = _countMatrix(k, i)
                            _partialSums(j) = _valueMatrix(k, i) * _levelValues(i)
                        End If
                    Next
                Next
                ElementCount = j

                order = New Integer(ElementCount) {}
                For j = 0 To ElementCount
                    order(j) = j
                Next
                keys = New Integer(ElementCount) {}
                For j = 1 To ElementCount
                    keys(j) = _bucketCounts(j)
                Next
                ' The merge below needs `order(1..ElementCount)` to list the indices in ascending
                ' `_bucketCounts` order.
                ForwardThreeArgsToHelper(ElementCount, keys, order)

                ' A key larger than the current bucket opens a new bucket; an equal or smaller key
                ' is added to the current one. Example: sorted keys 0,2,2,5 with values
                ' .1,.2,.3,.4 give buckets (0,.1), (2,.5), (5,.4) and `k` = 3.
                k = 1
                For i = 1 To ElementCount
                    j = order(i)
                    If _bucketCounts(j) > NodeMap(k) Then
                        k += 1
                        ReDim Preserve NodeMap(k)
                        ReDim Preserve _nodeValues(k)
                        NodeMap(k) = _bucketCounts(j)
                        _nodeValues(k) = _partialSums(j)
                    Else
                        _nodeValues(k) = _nodeValues(k) + _partialSums(j)
                    End If
                Next
                ElementCount = k

                ' `ComputeSolution` runs after the merge and before the chart reads
                ' `NodeMap`/`_nodeValues`.
                If _isModified Then
                    ComputeSolution()
                End If

                With CType(GetFlexChart(Me), FlexChart)
                    .BeginUpdate()
                    .Series.Clear()
                    series = New Series()
                    ' The chart arrays are zero-based, so bucket j goes into slot j−1.
                    xValues = New Double(ElementCount - 1) {}
                    yValues = New Double(ElementCount - 1) {}
                    For j = 1 To ElementCount
                        xValues(j - 1) = NodeMap(j)
                        yValues(j - 1) = _nodeValues(j)
                    Next
                    With series
                        .ChartType = ChartType.Column
                        .SetData(xValues, yValues)
                        .Style.StrokeColor = Color.OrangeRed
                        .Style.StrokeWidth = 3.0F
                        .Style.FillColor = Color.OrangeRed
                    End With
                    .Series.Add(series)
                    .ContextMenuStrip = GetSecondContextMenu(Me)
                    .Margin = New Padding(50)
                    With .AxisX
                        .Title = ResourceKeys.CellText.QuantityLabel & LookupResource(41156)
                        .Format = LookupResource(2254)
                        .AxisLine = True
                        .MajorGrid = False
                        .MajorTickMarks = TickMark.Outside
                    End With
                    With .AxisY
                        .Title = LookupResource(42400)
                        .Format = LookupResource(6572)
                        .AxisLine = True
                        .LabelAlignment = AxisLabelAlignment.Center
                        .MajorGrid = False
                        .MajorTickMarks = TickMark.Outside
                    End With
                    .EndUpdate()
                End With

                ' `Totals(j)` sums `_nodeValues` strictly above bucket j, and the last bucket gets
                ' 0. For buckets (0,.1), (2,.5), (5,.4) this gives `Totals` = .9, .4, 0.
                Totals = New Double(ElementCount) {}
                Totals(ElementCount) = 0
                For j = ElementCount - 1 To 1 Step -1
                    Totals(j) = Totals(j + 1) + _nodeValues(j + 1)
                Next
                ' `Accumulated(j)` equals the sum over higher buckets m of (`NodeMap(m)` −
                ' `NodeMap(j)`) × `_nodeValues(m)`. It is built from the top down with `Totals`.
                ' In the example: `Accumulated(2)` = 3×.4 = 1.2, and `Accumulated(1)` = 1.2 + 2×.9
                ' = 3.0.
                Accumulated = New Double(ElementCount) {}
                Accumulated(ElementCount) = 0
                For j = ElementCount - 1 To 1 Step -1
                    Accumulated(j) = Accumulated(j + 1) + (NodeMap(j + 1) - NodeMap(j)) * Totals(j)
                Next

                GetListGrid(Me).AddItem(LookupResource(42416))
                ' The header row is the last row added, so its range is taken at `Rows.Count` − 1
                ' across all columns and shaded green.
                SummaryRange = GetListGrid(Me).GetCellRange(GetListGrid(Me).Rows.Count - 1, 0, GetListGrid(Me).Rows.Count - 1, GetListGrid(Me).Cols.Count - 1)
                SummaryRange.StyleNew.BackColor = Color.PaleGreen
                GetListGrid(Me).Visible = True
                For i = 1 To ElementCount
                    ' Each grid row joins the key, value, tail sum and accumulated value into one
                    ' string, separated by a resource string, for `AddItem` to split into columns.
                    rowText = Format(NodeMap(i), LookupResource(2254)) & LookupResource(5522) & Format(_nodeValues(i), LookupResource(42464)) & LookupResource(5522) & Format(Totals(i), LookupResource(31814)) & LookupResource(5522) & Format(Accumulated(i), LookupResource(31814))
                    GetListGrid(Me).AddItem(rowText)
                Next
                GetButton1(Me).Text = LookupResource(5418) & ResourceKeys.CellText.NewCaption

                ' Results are copied to `AppResources.FontDefaults` only in mode 0 and only when
                ' there are no more than 10 buckets.
                If ActiveMode = 0 AndAlso ElementCount <= 10 Then
                    AppResources.FontDefaults.ResultCount = ElementCount
                    For i = 1 To ElementCount
                        AppResources.FontDefaults.ResultNodes(i) = NodeMap(i)
                        AppResources.FontDefaults.ResultValues(i) = CSng(_nodeValues(i))
                    Next
                End If
                ' The input count is parsed from the MR control's text. `CInt` throws if that text
                ' is not numeric, and the loop copies that many `Connectivity`/`Weights` entries.
                AppResources.FontDefaults.InputCount = CInt(GetMRControl(Me).Text)
                For i = 1 To CInt(GetMRControl(Me).Text)
                    AppResources.FontDefaults.InputNodes(i) = Connectivity(i)
                    AppResources.FontDefaults.InputWeights(i) = CSng(Weights(i))
                Next
            ElseIf buttonText = LookupResource(5418) & ResourceKeys.CellText.NewCaption Then
                ' New re-enables both input controls, revalidates them, clears the grid and
                ' switches the caption back to Calculate.
                GetMLControl(Me).Enabled = True
                GetMRControl(Me).Enabled = True
                ValidateMlBox(Nothing, Nothing)
                ValidateMrBox(Nothing, Nothing)
                GetListGrid(Me).Rows.Count = 0
                GetButton1(Me).Text = LookupResource(5418) & ResourceKeys.CellText.CalculateCaption
            End If
        End Sub
    End Class
End Namespace
