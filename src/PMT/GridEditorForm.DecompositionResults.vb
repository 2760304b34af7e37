' Builds a step-by-step report of an iterative two-sweep calculation over a chain of stages in a
' C1FlexGrid, and returns the value the passes converge to. Each pass sweeps forward from stage 2
' to SeriesCount - 1, deriving _lowerBounds from the previous stage's lower bound and the current
' _marginsTop. It then sweeps backward from SeriesCount - 1 down to 2, deriving _marginsTop from
' the next stage's margin and the lower bounds just computed. _lowerBounds and _marginsTop persist
' between passes, so each pass starts from the previous pass's results, and both sweeps write rows
' to the grid as they go. Each pass ends with a stage-1 result that is compared with the last
' backward estimate; once they agree, the result goes to _currentValue and back through the ByRef
' argument.
Imports System.Runtime.CompilerServices
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class GridEditorForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Rebuilds the whole result list on each call. The incoming value of limitValue is
        ''' discarded, and on return it holds the same number written to _currentValue. Every row
        ''' goes through AddGridItem on GetList1(Me). Styled rows are colored right after they are
        ''' added, because each style lookup targets whatever row is currently last.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Private Sub FillResultGrid(ByRef limitValue As Single)
            Dim tolerance As Single
            Dim invLower As Single
            Dim invUpper As Single
            ' estimate is never reset between passes or sweeps, so it holds the last value
            ' computed. It keeps its default of 0 when SeriesCount is 2, because neither sweep
            ' runs then.
            Dim estimate As Single
            ' check only feeds displayed rows; nothing in this method reads it afterwards.
            Dim check As Single
            Dim iteration As Integer
            Dim idx As Integer
            Dim line As String
            ' ratio is shared by both sweeps and is echoed in the detail rows of the same step.
            Dim ratio As Single
            Dim range As CellRange

            ' BeginGridUpdate and EndGridUpdate bracket every row added here; the matching
            ' EndGridUpdate comes only after the loop has finished.
            BeginGridUpdate(GetList1(Me))
            ' Cutting the row count to 1 drops all rows from an earlier call, so a repeated call
            ' does not append to an old report; new rows start at index 1.
            SetRowCount(GetRows(GetList1(Me)), 1)
            limitValue = 0
            ' This tolerance is absolute, not relative. At 128 and above, one Single step (about
            ' 0.0000153) is larger than it, so for values that large the loop ends only when
            ' limitValue and estimate are exactly equal, or after 1000 passes.
            tolerance = 0.00001F
            ' Stage 1's lower bound and every top margin from stage 2 upward start as the raw
            ' weights. Neither sweep writes _lowerBounds(1) or _marginsTop(SeriesCount), so these
            ' two keep their seeded values for the whole call, while the sweeps overwrite the
            ' others.
            _lowerBounds(1) = SeriesWeights(1)
            For idx = 2 To SeriesCount
                _marginsTop(idx) = SeriesWeights(idx)
            Next
            iteration = 0
            ' Only the convergence test at the bottom or 1000 passes end this loop, or a single
            ' pass when there are only two stages (no estimate is formed then).
            Do
                ' The iteration number heads each pass's block of rows, and that header row is
                ' shaded black with white text.
                iteration = iteration + 1
                line = CStr(ConcatStrings(GetResourceObject(70394), ConvertToString(iteration)))
                AddGridItem(GetList1(Me), line)
                ' The range spans the last row from column 0 to the last column, so the style that
                ' follows covers the full width of the row just added. StyleNew gives that range
                ' its own style object.
                range = FindCellRange(GetList1(Me), GetRowCount(GetRows(GetList1(Me))) - 1, 0, GetRowCount(GetRows(GetList1(Me))) - 1, GetColumnCount(GetColumns(GetList1(Me))) - 1)
                SetCellStyleBackColor(range.StyleNew, GetBlackColor())
                SetCellForeColor(range.StyleNew, GetWhiteColor())
                AddGridItem(GetList1(Me), ConcatStrings(ResourceKeys.CellText.HeaderStart, GetResourceObject(70416)))
                range = FindCellRange(GetList1(Me), GetRowCount(GetRows(GetList1(Me))) - 1, 0, GetRowCount(GetRows(GetList1(Me))) - 1, GetColumnCount(GetColumns(GetList1(Me))) - 1)
                SetCellStyleBackColor(range.StyleNew, GetLimeGreenColor())
                AddGridItem(GetList1(Me), ResourceKeys.CellText.InitialHeader)

                ' Stage 1 has no forward calculation; its rows only display the seeded
                ' _lowerBounds(1).
                idx = 1
                line = CStr(ConcatStringArray(New String() {CStr(GetResourceObject(70450)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx + 1, GetResourceObject(2254))), CStr(GetResourceObject(14346))}))
                AddGridItem(GetList1(Me), line)
                range = FindCellRange(GetList1(Me), GetRowCount(GetRows(GetList1(Me))) - 1, 0, GetRowCount(GetRows(GetList1(Me))) - 1, GetColumnCount(GetColumns(GetList1(Me))) - 1)
                SetCellStyleBackColor(range.StyleNew, GetLightYellowColor())
                line = CStr(ConcatFourStrings(GetResourceObject(59314), FormatValue(idx, GetResourceObject(2254)), GetResourceObject(2248), ResourceKeys.CellText.InitialSuffix))
                AddGridItem(GetList1(Me), line)
                ' Each lower-bound row labels the stages idx and idx + 1 and shows the value
                ' stored at _lowerBounds(idx).
                line = CStr(ConcatStringArray(New String() {CStr(ResourceKeys.CellText.LowerBoundLabel), CStr(GetResourceObject(70476)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx + 1, GetResourceObject(2254))), CStr(GetResourceObject(70488)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx + 1, GetResourceObject(2254))), CStr(GetResourceObject(70504)), CStr(FormatValue(_lowerBounds(idx), GetResourceObject(6982)))}))
                AddGridItem(GetList1(Me), line)

                ' Forward sweep. It must run upward because each step reads _lowerBounds(idx - 1)
                ' written by the step before (or the seed when idx is 2). It pairs that with
                ' _marginsTop(idx) from the previous pass's backward sweep, or from the seed on
                ' the first pass. With SeriesCount = 2 the range is empty.
                For idx = 2 To SeriesCount - 1
                    invLower = CSng(1.0 / SeriesWeights(idx) + 1.0 / _lowerBounds(idx - 1) * ComputeLimitRatio(_lowerBounds(idx - 1), _marginsTop(idx), CellValues(idx)))
                    _lowerBounds(idx) = CSng(1.0 / invLower)
                    ' ratio uses CellValues(idx) + 1, and the estimate scales the top margin by
                    ' what is left after it: with _marginsTop(idx) = 4 and ratio = 0.5, estimate
                    ' is 2.
                    ratio = ComputeLimitRatio(_lowerBounds(idx - 1), _marginsTop(idx), CellValues(idx) + 1)
                    estimate = _marginsTop(idx) * (1 - ratio)
                    ' The stored lower bound is built from reciprocals: 1/weight plus the gap
                    ' 1/estimate - 1/margin. With weight 4, estimate 2 and margin 4 this is 0.25 +
                    ' 0.25 = 0.5, so _lowerBounds(idx) becomes 2. In floating-point division, an
                    ' estimate of 0 yields infinity rather than an exception.
                    invLower = CSng(1.0 / SeriesWeights(idx) + (1.0 / estimate - 1 / _marginsTop(idx)))
                    _lowerBounds(idx) = CSng(1.0 / invLower)
                    ' The label row of each forward step names stages idx and idx + 1 and is
                    ' shaded light yellow, like the stage 1 label row.
                    line = CStr(ConcatStringArray(New String() {CStr(GetResourceObject(70450)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx + 1, GetResourceObject(2254))), CStr(GetResourceObject(14346))}))
                    AddGridItem(GetList1(Me), line)
                    range = FindCellRange(GetList1(Me), GetRowCount(GetRows(GetList1(Me))) - 1, 0, GetRowCount(GetRows(GetList1(Me))) - 1, GetColumnCount(GetColumns(GetList1(Me))) - 1)
                    SetCellStyleBackColor(range.StyleNew, GetLightYellowColor())
                    line = CStr(ConcatStringArray(New String() {CStr(ResourceKeys.CellText.RowPrefix), CStr(GetResourceObject(2248)), CStr(ResourceKeys.CellText.Indent), CStr(GetResourceObject(70518)), CStr(FormatValue(idx - 1, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5740))}))
                    AddGridItem(GetList1(Me), line)
                    ' The last forward stage gets only its estimate row. Earlier stages also show
                    ' the three inputs to ComputeLimitRatio and how the estimate was formed from
                    ' them.
                    If idx <> SeriesCount - 1 Then
                        line = CStr(ConcatStringArray(New String() {CStr(GetResourceObject(70540)), CStr(ResourceKeys.CellText.StageLabel), CStr(GetResourceObject(2248)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(2248)), CStr(ResourceKeys.CellText.StageSuffix), CStr(GetResourceObject(70548))}))
                        AddGridItem(GetList1(Me), line)
                        line = CStr(ConcatStringArray(New String() {CStr(GetResourceObject(70566)), CStr(FormatValue(idx - 1, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5690)), CStr(FormatValue(_lowerBounds(idx - 1), GetResourceObject(6982)))}))
                        line = CStr(ConcatStringArray(New String() {line, CStr(GetResourceObject(70582)), CStr(FormatValue(idx - 1, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5690)), CStr(FormatValue(_marginsTop(idx), GetResourceObject(6982)))}))
                        line = CStr(ConcatStringArray(New String() {line, CStr(GetResourceObject(70598)), CStr(FormatValue(idx - 1, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5690)), CStr(FormatValue(CellValues(idx) + 1, GetResourceObject(2254))), CStr(GetResourceObject(14346))}))
                        ' The ratio shown here is recomputed with the same arguments used for
                        ' ratio above.
                        line = CStr(ConcatThreeStrings(line, GetResourceObject(70528), FormatValue(ComputeLimitRatio(_lowerBounds(idx - 1), _marginsTop(idx), CellValues(idx) + 1), GetResourceObject(42464))))
                        AddGridItem(GetList1(Me), line)
                        line = CStr(ConcatStringArray(New String() {CStr(GetResourceObject(29200)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx + 1, GetResourceObject(2254))), CStr(GetResourceObject(5740))}))
                        line = CStr(ConcatStringArray(New String() {line, CStr(GetResourceObject(19244)), CStr(FormatValue(_marginsTop(idx + 1), GetResourceObject(6982))), CStr(GetResourceObject(57698)), CStr(FormatValue(ratio, GetResourceObject(42464))), CStr(GetResourceObject(5740))}))
                        line = CStr(ConcatThreeStrings(line, GetResourceObject(70528), FormatValue(estimate, GetResourceObject(6982))))
                        AddGridItem(GetList1(Me), line)
                    Else
                        ' For the last forward stage, the estimate row labels idx - 1 and idx
                        ' instead of idx and idx + 1.
                        line = CStr(ConcatStringArray(New String() {CStr(GetResourceObject(29200)), CStr(FormatValue(idx - 1, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5740))}))
                        line = CStr(ConcatThreeStrings(line, GetResourceObject(70528), FormatValue(estimate, GetResourceObject(6982))))
                        AddGridItem(GetList1(Me), line)
                    End If
                    ' check repeats the reciprocal sum behind _lowerBounds(idx), so the row shows
                    ' the value before inversion. In the example above it reads 0.5 while the
                    ' bound row reads 2.
                    check = CSng(1.0 / SeriesWeights(idx) + 1.0 / estimate - 1 / _marginsTop(idx))
                    line = CStr(ConcatStringArray(New String() {CStr(GetResourceObject(70618)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx + 1, GetResourceObject(2254))), CStr(GetResourceObject(5690))}))
                    line = CStr(ConcatStringArray(New String() {line, CStr(GetResourceObject(70632)), CStr(FormatValue(SeriesWeights(idx), GetResourceObject(6982))), CStr(GetResourceObject(70640)), CStr(FormatValue(estimate, GetResourceObject(6982)))}))
                    line = CStr(ConcatFourStrings(line, GetResourceObject(70652), FormatValue(_marginsTop(idx), ""), GetResourceObject(5740)))
                    line = CStr(ConcatThreeStrings(line, GetResourceObject(70528), FormatValue(check, GetResourceObject(6982))))
                    AddGridItem(GetList1(Me), line)
                    line = CStr(ConcatStringArray(New String() {CStr(ResourceKeys.CellText.LowerBoundLabel), CStr(GetResourceObject(70476)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx + 1, GetResourceObject(2254))), CStr(GetResourceObject(70488)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx + 1, GetResourceObject(2254))), CStr(GetResourceObject(70504)), CStr(FormatValue(_lowerBounds(idx), GetResourceObject(6982)))}))
                    AddGridItem(GetList1(Me), line)
                Next

                AddGridItem(GetList1(Me), GetResourceObject(2248))
                ' The closing header of the forward half is shaded orange-red; the backward half
                ' follows it.
                AddGridItem(GetList1(Me), ConcatStrings(ResourceKeys.CellText.HeaderEnd, GetResourceObject(70416)))
                range = FindCellRange(GetList1(Me), GetRowCount(GetRows(GetList1(Me))) - 1, 0, GetRowCount(GetRows(GetList1(Me))) - 1, GetColumnCount(GetColumns(GetList1(Me))) - 1)
                SetCellStyleBackColor(range.StyleNew, GetOrangeRedColor())
                AddGridItem(GetList1(Me), ResourceKeys.CellText.FinalHeader)

                ' Stage SeriesCount opens the backward half. Its top margin is only displayed,
                ' since it keeps the seeded weight for the whole call.
                idx = SeriesCount
                line = CStr(ConcatStringArray(New String() {CStr(GetResourceObject(70450)), CStr(FormatValue(idx - 1, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(14346))}))
                AddGridItem(GetList1(Me), line)
                range = FindCellRange(GetList1(Me), GetRowCount(GetRows(GetList1(Me))) - 1, 0, GetRowCount(GetRows(GetList1(Me))) - 1, GetColumnCount(GetColumns(GetList1(Me))) - 1)
                SetCellStyleBackColor(range.StyleNew, GetLightYellowColor())
                line = CStr(ConcatStringArray(New String() {CStr(GetResourceObject(59314)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(2248)), CStr(ResourceKeys.CellText.FinalSuffix), CStr(GetResourceObject(28152))}))
                AddGridItem(GetList1(Me), line)
                ' Upper-bound rows label the pair idx - 1 and idx, one position lower than the
                ' forward lower-bound rows, although both kinds show the value stored at index
                ' idx.
                line = CStr(ConcatStringArray(New String() {CStr(ResourceKeys.CellText.UpperBoundLabel), CStr(GetResourceObject(70662)), CStr(FormatValue(idx - 1, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(70674)), CStr(FormatValue(idx - 1, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(70504)), CStr(FormatValue(_marginsTop(idx), GetResourceObject(6982)))}))
                AddGridItem(GetList1(Me), line)

                ' Backward sweep. It must run downward because each step reads _marginsTop(idx +
                ' 1) written by the step before (or the fixed last margin when idx is SeriesCount
                ' - 1), together with _lowerBounds(idx) from this pass's forward sweep. The
                ' _marginsTop(idx) it writes feeds the next pass's forward sweep and this pass's
                ' result.
                For idx = SeriesCount - 1 To 2 Step -1
                    invUpper = CSng(1.0 / SeriesWeights(idx) + 1.0 / _marginsTop(idx + 1) * ComputeFactor(_lowerBounds(idx), _marginsTop(idx + 1), CellValues(idx + 1)))
                    _marginsTop(idx) = CSng(1.0 / invUpper)
                    ' _averageValues is filled here for each stage from SeriesCount - 1 down to 2
                    ' and is not read anywhere in this method.
                    _averageValues(idx) = ComputeFactor(_lowerBounds(idx), _marginsTop(idx + 1), CellValues(idx + 1))
                    ratio = ComputeLimitRatio(_lowerBounds(idx), _marginsTop(idx + 1), CellValues(idx + 1) + 1)
                    ' This mirrors the forward estimate: the next stage's margin scaled by 1 -
                    ' ratio. When the sweep ends at idx = 2, estimate holds the value that the
                    ' convergence test compares with limitValue.
                    estimate = _marginsTop(idx + 1) * (1 - ratio)
                    ' This uses the same reciprocal rule as the forward sweep, with
                    ' _lowerBounds(idx) in place of the margin. Weight 5, estimate 2.5 and lower
                    ' bound 5 give 0.2 + 0.4 - 0.2 = 0.4, so _marginsTop(idx) becomes 2.5.
                    invUpper = CSng(1.0 / SeriesWeights(idx) + 1.0 / estimate - 1 / _lowerBounds(idx))
                    _marginsTop(idx) = CSng(1.0 / invUpper)
                    line = CStr(ConcatStringArray(New String() {CStr(GetResourceObject(70450)), CStr(FormatValue(idx - 1, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(14346))}))
                    AddGridItem(GetList1(Me), line)
                    range = FindCellRange(GetList1(Me), GetRowCount(GetRows(GetList1(Me))) - 1, 0, GetRowCount(GetRows(GetList1(Me))) - 1, GetColumnCount(GetColumns(GetList1(Me))) - 1)
                    SetCellStyleBackColor(range.StyleNew, GetLightYellowColor())
                    line = CStr(ConcatStringArray(New String() {CStr(ResourceKeys.CellText.RowPrefix), CStr(GetResourceObject(2248)), CStr(ResourceKeys.CellText.Indent), CStr(GetResourceObject(70518)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx + 1, GetResourceObject(2254))), CStr(GetResourceObject(5740))}))
                    AddGridItem(GetList1(Me), line)
                    ' The first backward step shows only its estimate row; later steps also show
                    ' the input rows.
                    If idx = SeriesCount - 1 Then
                        line = CStr(ConcatStringArray(New String() {CStr(GetResourceObject(29200)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx + 1, GetResourceObject(2254))), CStr(GetResourceObject(5740))}))
                        line = CStr(ConcatThreeStrings(line, GetResourceObject(70528), FormatValue(estimate, GetResourceObject(6982))))
                        AddGridItem(GetList1(Me), line)
                    Else
                        line = CStr(ConcatThreeStrings(GetResourceObject(70690), FormatValue(idx + 1, GetResourceObject(2254)), GetResourceObject(70736)))
                        line = CStr(ConcatStringArray(New String() {CStr(GetResourceObject(70540)), CStr(ResourceKeys.CellText.StageLabel), CStr(GetResourceObject(2248)), CStr(FormatValue(idx + 1, GetResourceObject(2254))), CStr(GetResourceObject(2248)), CStr(ResourceKeys.CellText.StageSuffix), CStr(GetResourceObject(70548))}))
                        AddGridItem(GetList1(Me), line)
                        line = CStr(ConcatStringArray(New String() {CStr(GetResourceObject(70566)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx + 1, GetResourceObject(2254))), CStr(GetResourceObject(5690)), CStr(FormatValue(_lowerBounds(idx), GetResourceObject(6982)))}))
                        line = CStr(ConcatStringArray(New String() {line, CStr(GetResourceObject(70582)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx + 1, GetResourceObject(2254))), CStr(GetResourceObject(5690)), CStr(FormatValue(_marginsTop(idx + 1), GetResourceObject(6982)))}))
                        line = CStr(ConcatStringArray(New String() {line, CStr(GetResourceObject(70598)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx + 1, GetResourceObject(2254))), CStr(GetResourceObject(5690)), CStr(FormatValue(CellValues(idx + 1) + 1, GetResourceObject(2254))), CStr(GetResourceObject(14346))}))
                        line = CStr(ConcatThreeStrings(line, GetResourceObject(70528), FormatValue(ComputeLimitRatio(_lowerBounds(idx), _marginsTop(idx + 1), CellValues(idx + 1) + 1), GetResourceObject(42464))))
                        AddGridItem(GetList1(Me), line)
                        line = CStr(ConcatStringArray(New String() {CStr(GetResourceObject(29200)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx + 1, GetResourceObject(2254))), CStr(GetResourceObject(5740))}))
                        line = CStr(ConcatStringArray(New String() {line, CStr(GetResourceObject(19244)), CStr(FormatValue(_marginsTop(idx + 1), GetResourceObject(6982))), CStr(GetResourceObject(57698)), CStr(FormatValue(ratio, GetResourceObject(42464))), CStr(GetResourceObject(5740))}))
                        line = CStr(ConcatThreeStrings(line, GetResourceObject(70528), FormatValue(estimate, GetResourceObject(6982))))
                        AddGridItem(GetList1(Me), line)
                    End If
                    ' check is the sum before inversion behind the new _marginsTop(idx) and is
                    ' shown for the record only.
                    check = CSng(1.0 / SeriesWeights(idx) + 1.0 / estimate - 1 / _lowerBounds(idx))
                    line = CStr(ConcatStringArray(New String() {CStr(GetResourceObject(70772)), CStr(FormatValue(idx - 1, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(5690))}))
                    line = CStr(ConcatStringArray(New String() {line, CStr(GetResourceObject(70632)), CStr(FormatValue(SeriesWeights(idx), GetResourceObject(6982))), CStr(GetResourceObject(70640)), CStr(FormatValue(estimate, GetResourceObject(6982)))}))
                    line = CStr(ConcatFourStrings(line, GetResourceObject(70652), FormatValue(_lowerBounds(idx), GetResourceObject(6982)), GetResourceObject(5740)))
                    line = CStr(ConcatThreeStrings(line, GetResourceObject(70528), FormatValue(check, GetResourceObject(6982))))
                    AddGridItem(GetList1(Me), line)
                    ' Each backward step closes with the new _marginsTop(idx), which the next step
                    ' down reads as its idx + 1 margin.
                    line = CStr(ConcatStringArray(New String() {CStr(ResourceKeys.CellText.UpperBoundLabel), CStr(GetResourceObject(70662)), CStr(FormatValue(idx - 1, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(70674)), CStr(FormatValue(idx - 1, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(idx, GetResourceObject(2254))), CStr(GetResourceObject(70504)), CStr(FormatValue(_marginsTop(idx), GetResourceObject(6982)))}))
                    AddGridItem(GetList1(Me), line)
                Next

                ' The pass result combines stage 1's weight with the _marginsTop(2) just updated,
                ' through ComputeFactor with CellValues(2) + 1. Because _lowerBounds(1) equals
                ' SeriesWeights(1) for the whole call, this uses the same stage-1 value the
                ' forward sweep starts from.
                limitValue = SeriesWeights(1) * (1 - ComputeFactor(SeriesWeights(1), _marginsTop(2), CellValues(2) + 1))
                line = CStr(ConcatThreeStrings(ResourceKeys.CellText.Indent, GetResourceObject(70786), FormatValue(limitValue, GetResourceObject(42464))))
                AddGridItem(GetList1(Me), line)
                ' The estimate shown here comes from the idx = 2 step of the backward sweep; with
                ' two stages it is still 0.
                line = CStr(ConcatThreeStrings(ResourceKeys.CellText.Indent, GetResourceObject(70816), FormatValue(estimate, GetResourceObject(42464))))
                AddGridItem(GetList1(Me), line)
            Loop While SeriesCount > 2 AndAlso AbsoluteValue(limitValue - estimate) >= tolerance AndAlso iteration < 1000

            ' The result is clamped so it never exceeds the final backward estimate; the smaller
            ' of the two is kept. With two stages there is no estimate, so nothing is clamped.
            If SeriesCount > 2 AndAlso limitValue > estimate Then
                limitValue = estimate
            End If
            ' _currentValue and the ByRef argument end the call holding the same value.
            _currentValue = limitValue
            ' Grid updating ends once for the whole report, and the columns are resized
            ' afterwards, with both arguments passed as Nothing.
            EndGridUpdate(GetList1(Me))
            ResizeGridColumns(Nothing, Nothing)
        End Sub
    End Class
End Namespace
