' Each click of Button1 runs one step of an iterative weight and ratio calculation and writes the
' intermediate values into three grids. A computing click increments IterationIndex, scales
' BaseWeights by the previous step's Feedback, and sums the results against Rates into Total. From
' these it derives Ratios and a new Feedback that the next click reads, and it grows a per-sample
' WeightCube from the previous iteration's layer. The run stops when the last sample's ratio
' changes by a relative 0.0001 or less, when Total is near zero, or when the index reaches 50.
' IsConverged then makes the next click reload inputs through ReadControlValues.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MainForm
    Inherits Form

    Private Sub RunSimulation(sender As Object, e As EventArgs) Handles Button1.Click
        Dim I, J, Estilo As Integer
        Dim FINAL As String
        Dim SS As CellRange
        Dim APOY As Single
        Dim MSJ As String

        ' After a finished run, the next click reloads the inputs first, and if that leaves
        ' IsPaused set, nothing else happens.
        If IsConverged Then
            ReadControlValues()
            If IsPaused Then Exit Sub
            IsConverged = False
        End If

        ' When the button is disabled, the click only trims both lists to their header row and
        ' re-enables the button. It also marks the run finished, so the next enabled click starts
        ' from reloaded inputs.
        If Not IsControlEnabled(GetButton1(Me)) Then
            SetRowCount(GetGridRows(GetList1(Me)), 1)
            SetRowCount(GetGridRows(GetList2(Me)), 1)
            IsConverged = True
            SetControlEnabled(GetButton1(Me), True)
            Exit Sub
        End If

        SetRowCount(GetGridRows(GetList2(Me)), 1)
        ClearClipboard()
        ' Redraw is suspended for all three lists here and resumed only at the end of the method,
        ' so every branch below must fall through to the EndGridUpdate calls rather than exit
        ' early.
        BeginGridUpdate(GetList1(Me))
        BeginGridUpdate(GetList2(Me))
        BeginGridUpdate(GetList3(Me))
        IterationIndex += 1

        ' At 50 iterations the maximum-iterations message is shown instead of computing another
        ' step.
        If IterationIndex < 50 Then
            SetGridCell(GetList2(Me), 0, 0, ConcatStringArray(New String() {ResourceKeys.CellText.IterationHeader, CreateFromIndex(2248), ResourceKeys.CellText.IterationLabel, CreateFromIndex(41142), FormatValue(IterationIndex, CreateFromIndex(2254))}))
            AddGridItem(GetList2(Me), CreateFromIndex(2248))
            AddGridItem(GetList1(Me), ConcatTwoStrings(CreateFromIndex(31714), FormatValue(IterationIndex, CreateFromIndex(2254))))
            ' The header row just added to List1 is checked, marking where this iteration's output
            ' begins.
            SetGridCellCheck(GetList1(Me), GetRowCount(GetGridRows(GetList1(Me))) - 1, 0, CheckEnum.Checked)
            AddGridItem(GetList2(Me), ConcatTwoStrings(ResourceKeys.CellText.WeightsTitle, CreateFromIndex(2656)))
            SS = GetGridCellRange(GetList2(Me), GetRowCount(GetGridRows(GetList2(Me))) - 1, 0, GetRowCount(GetGridRows(GetList2(Me))) - 1, 1)
            SS.Style = GetNamedCellStyle(GetGridStyles(GetList2(Me)), CreateFromIndex(21908))
            AddGridItem(GetList1(Me), ConcatTwoStrings(ResourceKeys.CellText.WeightsTitle, CreateFromIndex(2656)))
            ' For example, with BaseWeights(1)=2, Feedback(1)=0.5 and Rates(1)=3,
            ' AdjustedWeights(1) becomes 3 and Total gains 9. Snapshot keeps each feedback value
            ' before this step replaces it.
            Total = 0
            For I = 1 To SampleCount
                Snapshot(I) = Feedback(I)
                AdjustedWeights(I) = BaseWeights(I) * (1 + Feedback(I))
                Total += AdjustedWeights(I) * Rates(I)
                FINAL = ConcatThreeStrings(CreateFromIndex(59314), FormatValue(I, CreateFromIndex(2254)), CreateFromIndex(21766))
                FINAL = ConcatTwoStrings(FINAL, FormatValue(AdjustedWeights(I), CreateFromIndex(31726)))
                AddGridItem(GetList2(Me), FINAL)
                AddGridItem(GetList1(Me), FINAL)
            Next

            ' The ratios below divide by Total, so a Total at or near zero stops the run and
            ' resets the button text to iteration 1.
            If Total <= 0.000001 Then
                ShowMessageBox(ResourceKeys.CellText.ZeroTotalMessage, MsgBoxStyle.Critical, GetFormTitle(Me))
                SetRowCount(GetGridRows(GetList1(Me)), 1)
                SetRowCount(GetGridRows(GetList2(Me)), 1)
                IsConverged = True
                SetButtonText(GetButton1(Me), ConcatTwoStrings(CreateFromIndex(74986), FormatValue(1, CreateFromIndex(2254))))
            Else
                FINAL = ConcatThreeStrings(ResourceKeys.CellText.TotalLabel, CreateFromIndex(2432), FormatValue(Total, CreateFromIndex(31726)))
                AddGridItem(GetList1(Me), FINAL)
                AddGridItem(GetList2(Me), ConcatTwoStrings(ResourceKeys.CellText.RatiosTitle, CreateFromIndex(2656)))
                SS = GetGridCellRange(GetList2(Me), GetRowCount(GetGridRows(GetList2(Me))) - 1, 0, GetRowCount(GetGridRows(GetList2(Me))) - 1, 1)
                SS.Style = GetNamedCellStyle(GetGridStyles(GetList2(Me)), CreateFromIndex(21908))
                AddGridItem(GetList1(Me), ConcatTwoStrings(ResourceKeys.CellText.RatiosTitle, CreateFromIndex(2656)))
                For I = 1 To SampleCount
                    ' Ratios grow with the iteration count and are normalized by Total. The
                    ' Feedback set here is what the next click folds into AdjustedWeights.
                    Ratios(I) = Rates(I) * IterationIndex / Total
                    Feedback(I) = AdjustedWeights(I) * Ratios(I)
                    FINAL = ConcatThreeStrings(CreateFromIndex(59314), FormatValue(I, CreateFromIndex(2254)), CreateFromIndex(21766))
                    FINAL = ConcatTwoStrings(FINAL, FormatValue(Ratios(I), CreateFromIndex(31814)))
                    AddGridItem(GetList2(Me), FINAL)
                    AddGridItem(GetList1(Me), FINAL)
                Next

                For I = 1 To SampleCount
                    ' Entry (I,0,0) is the seed that every later layer reaches through the J-1,
                    ' IterationIndex-1 lookup.
                    WeightCube(I, 0, 0) = 1.0F
                Next

                For I = 1 To SampleCount
                    APOY = 0
                    For J = 1 To IterationIndex
                        ' Each depth-J entry comes from the previous iteration's depth J-1 entry,
                        ' so the cube must be filled one iteration per click, in order. For
                        ' example, at iteration 1 with Ratios(I)=0.5 and BaseWeights(I)=2, entry
                        ' (I,1,1) is 0.5*2*1=1.
                        WeightCube(I, J, IterationIndex) = Ratios(I) * BaseWeights(I) * WeightCube(I, J - 1, IterationIndex - 1)
                        APOY += WeightCube(I, J, IterationIndex)
                    Next
                    ' Depth 0 takes the remainder, so this iteration's column sums to 1; in the
                    ' example above it becomes 0.
                    WeightCube(I, 0, IterationIndex) = CSng(1.0 - APOY)
                Next

                For I = 1 To SampleCount
                    APOY = 0
                    For J = 0 To IterationIndex
                        APOY += J * WeightCube(I, J, IterationIndex)
                    Next
                Next

                ' List3 is rebuilt every iteration: a header row listing the sample numbers, then
                ' one row for each depth from 0 to IterationIndex with each sample's cube value.
                SetRowCount(GetGridRows(GetList3(Me)), 0)
                MSJ = CreateFromIndex(74996)
                For I = 1 To SampleCount
                    MSJ = ConcatThreeStrings(MSJ, CreateFromIndex(75002), FormatValue(I, CreateFromIndex(2254)))
                Next
                AddGridItem(GetList3(Me), MSJ)
                For J = 0 To IterationIndex
                    MSJ = FormatValue(J, CreateFromIndex(2254))
                    For I = 1 To SampleCount
                        MSJ = ConcatThreeStrings(MSJ, CreateFromIndex(5522), FormatValue(WeightCube(I, J, IterationIndex), CreateFromIndex(6982)))
                    Next
                    AddGridItem(GetList3(Me), MSJ)
                Next

                AddGridItem(GetList2(Me), ConcatTwoStrings(ResourceKeys.CellText.FeedbackTitle, CreateFromIndex(2656)))
                SS = GetGridCellRange(GetList2(Me), GetRowCount(GetGridRows(GetList2(Me))) - 1, 0, GetRowCount(GetGridRows(GetList2(Me))) - 1, 1)
                SS.Style = GetNamedCellStyle(GetGridStyles(GetList2(Me)), CreateFromIndex(21908))
                AddGridItem(GetList1(Me), ConcatTwoStrings(ResourceKeys.CellText.FeedbackTitle, CreateFromIndex(2656)))
                For I = 1 To SampleCount
                    FINAL = ConcatThreeStrings(CreateFromIndex(59314), FormatValue(I, CreateFromIndex(2254)), CreateFromIndex(21766))
                    FINAL = ConcatTwoStrings(FINAL, FormatValue(Feedback(I), CreateFromIndex(31726)))
                    AddGridItem(GetList2(Me), FINAL)
                    AddGridItem(GetList1(Me), FINAL)
                Next

                If IterationIndex < 50 Then
                    ' History holds the last sample's ratio for each iteration. The check below
                    ' compares it with the prior entry, and History(0) serves as the baseline on
                    ' the first step.
                    History(IterationIndex) = Ratios(SampleCount)
                End If

                ' A relative change at or below 0.0001 counts as converged; for example, 1.0
                ' following 0.99995 gives 0.00005 and ends the run. Style 16 is
                ' MsgBoxStyle.Critical.
                If (History(IterationIndex) - History(IterationIndex - 1)) / History(IterationIndex) <= 0.0001 Then
                    Estilo = 16
                    ShowMessageBox(ConcatStringArray(New String() {ResourceKeys.CellText.ConvergedMessage, CreateFromIndex(75024), ResourceKeys.CellText.IterationsLabel, CreateFromIndex(75034), FormatValue(IterationIndex, CreateFromIndex(2254)), CreateFromIndex(5690), FormatValue(History(IterationIndex), CreateFromIndex(31814))}), CType(Estilo, MsgBoxStyle), GetFormTitle(Me))
                    IsConverged = True
                Else
                    ' Otherwise List1 scrolls to its last row and the button shows the next
                    ' iteration number.
                    SetGridTopRow(GetList1(Me), GetRowCount(GetGridRows(GetList1(Me))) - 1)
                    SetButtonText(GetButton1(Me), ConcatTwoStrings(CreateFromIndex(74986), FormatValue(IterationIndex + 1, CreateFromIndex(2254))))
                    If IterationIndex > 1 Then
                        Bild(IterationIndex)
                    End If
                End If
            End If
        Else
            Estilo = 16
            ShowMessageBox(ConcatTwoStrings(ResourceKeys.CellText.MaxIterationsMessage, CreateFromIndex(28152)), CType(Estilo, MsgBoxStyle), GetFormTitle(Me))
            IsConverged = True
        End If

        EndGridUpdate(GetList1(Me))
        EndGridUpdate(GetList2(Me))
        EndGridUpdate(GetList3(Me))
        ' Called without arguments to rerun the splitter layout after the grids have changed.
        OnSplitterMoved(Nothing, Nothing)
    End Sub

End Class
End Namespace
