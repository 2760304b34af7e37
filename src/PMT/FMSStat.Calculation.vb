' Runs a click-driven, four-step statistics walkthrough over per-index station arrays, showing the
' working in two C1FlexGrid grids. Button1's caption is the only step marker: each Select Case
' branch ends by writing the caption that picks the next branch. Inputs are loaded once by
' ReadStationInputs while _selectedRow is -1. Step one finds the index with the highest rate and
' keeps it in _updateCounter. Later steps fill _fifthBuckets and then _fourthBuckets from that
' index.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class FMSStat
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Each click clears List2 to its first row, runs the branch whose text matches Button1's
        ''' caption, and appends rows to List2 and usually List1. A caption matching no branch
        ''' leaves the form with an emptied List2.
        ''' </summary>
        Private Sub RefreshStatistics(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
            Dim ratioSum As Single
            Dim maxRate As Single
            Dim rate As Single
            Dim lineStr As String
            Dim idx As Integer
            Dim caption As String
            Dim firstRow As Integer
            Dim lastRow As Integer
            Dim rateCol As Column
            Dim markRange As CellRange

            ' _selectedRow = -1 marks a fresh cycle. Every reset path below sets it back, so the
            ' inputs are read again on the first click after a reset.
            If _selectedRow = -1 Then
                ReadStationInputs()
                _selectedRow = 0
            End If
            List2.Rows.Count = 1
            ' If the handler is entered while Button1 is disabled, it clears both grids, restores
            ' the start caption, re-enables the button and does no calculation.
            If Not Button1.Enabled Then
                List1.Rows.Count = 1
                List2.Rows.Count = 1
                _selectedRow = -1
                Button1.Text = GetLookupEntry(5418) & Localization.SharedState.StartButtonText
                Button1.Enabled = True
                Exit Sub
            End If
            caption = Button1.Text
            Select Case caption
                Case GetLookupEntry(5418) & Localization.SharedState.StartButtonText
                    ratioSum = 0
                    ' The summed ratios must be within 0.00001 of 1, allowing for Single rounding.
                    ' Otherwise the grids and caption are reset to the start state.
                    For idx = 1 To _currentIndex - 1
                        ratioSum += _columnRatios(idx)
                    Next
                    If ratioSum > 1.00001 Or ratioSum < 0.99999 Then
                        MsgBox(Localization.SharedState.RatioSumError, MsgBoxStyle.Critical, Me.Text)
                        List1.Rows.Count = 1
                        List2.Rows.Count = 1
                        _selectedRow = -1
                        Button1.Text = GetLookupEntry(5418) & Localization.SharedState.StartButtonText
                        Exit Sub
                    End If
                    List2.AddItem(GetLookupEntry(75544) & Localization.SharedState.RateHeaderText & GetLookupEntry(5522) & Localization.SharedState.ValueHeaderText)
                    ' Finds the largest ratio * arrival / hits and records its index in
                    ' _updateCounter. The -999999 seed makes the first index always replace it.
                    maxRate = -999999
                    For idx = 1 To _currentIndex
                        ' Example: ratios 0.5 and 0.3, arrivals 10 and 20, hits 2 and 3 give rates
                        ' 2.5 and 2.0, so maxRate is 2.5 and _updateCounter is 1.
                        rate = _columnRatios(idx) * _arrivalRates(idx) / _bucketHits(idx)
                        If rate > maxRate Then
                            maxRate = rate
                            _updateCounter = idx
                        End If
                    Next
                    ' A top rate at or below 0.000001 would make every later step meaningless, so
                    ' the cycle is abandoned and reset.
                    If maxRate <= 0.000001 Then
                        MsgBox(Localization.SharedState.ZeroRateError, MsgBoxStyle.Critical, Me.Text)
                        List1.Rows.Count = 1
                        List2.Rows.Count = 1
                        _selectedRow = -1
                        Button1.Text = GetLookupEntry(5418) & Localization.SharedState.StartButtonText
                        Exit Sub
                    End If
                    ' Rebuilds one row per index with the same rate formula as the search above,
                    ' so the highlighted row matches the chosen index.
                    For idx = 1 To _currentIndex
                        rate = _columnRatios(idx) * _arrivalRates(idx) / _bucketHits(idx)
                        lineStr = GetLookupEntry(59314) & Format(idx, GetLookupEntry(2254)) & GetLookupEntry(75552) & Format(idx, GetLookupEntry(2254)) & GetLookupEntry(75566)
                        lineStr = lineStr & Format(_columnRatios(idx), GetLookupEntry(31726)) & GetLookupEntry(5354)
                        lineStr = lineStr & Format(_arrivalRates(idx), GetLookupEntry(31726)) & GetLookupEntry(57710)
                        lineStr = lineStr & Format(_bucketHits(idx), GetLookupEntry(2254)) & GetLookupEntry(75580) & Format(rate, GetLookupEntry(31726))
                        List2.AddItem(lineStr)
                        ' Only the newly added row's column 2 cell at the chosen index gets the
                        ' named highlight style.
                        If idx = _updateCounter Then
                            markRange = List2.GetCellRange(List2.Rows.Count - 1, 2, List2.Rows.Count - 1, 2)
                            markRange.Style = List2.Styles(GetLookupEntry(21862))
                        End If
                        If rate > maxRate Then
                            maxRate = rate
                            _updateCounter = idx
                        End If
                    Next
                    lineStr = Localization.SharedState.ResultPrefix & GetLookupEntry(75590) & Format(_updateCounter, GetLookupEntry(2254))
                    List1.AddItem(lineStr)
                    firstRow = List2.Rows.Fixed
                    lastRow = List2.Rows.Count - 1
                    rateCol = List2.Cols(2)
                    List2.Aggregate(AggregateEnum.Min, firstRow, rateCol.Index, lastRow, rateCol.Index)
                    ' Column 2 keeps maxRate in its UserData while List2 is switched to owner
                    ' drawing.
                    rateCol.UserData = maxRate
                    List2.DrawMode = DrawModeEnum.OwnerDraw
                    Button1.Text = GetLookupEntry(75614)

                Case GetLookupEntry(75614)
                    List2(0, 0) = Localization.SharedState.Step2GridTitle & GetLookupEntry(2656)
                    List2.AddItem(GetLookupEntry(75544) & Localization.SharedState.RateHeaderText & GetLookupEntry(5522) & Localization.SharedState.ValueHeaderText)
                    ' Step two applies only to the chosen index k: hits(k) / arrivals(k). With
                    ' hits 2 and arrivals 10 this stores 0.2. This value anchors steps three and
                    ' four.
                    _fifthBuckets(_updateCounter) = _bucketHits(_updateCounter) / _arrivalRates(_updateCounter)
                    lineStr = GetLookupEntry(59314) & Format(_updateCounter, GetLookupEntry(2254)) & GetLookupEntry(75628) & Format(_updateCounter, GetLookupEntry(2254)) & GetLookupEntry(6116)
                    lineStr = lineStr & Format(_bucketHits(_updateCounter), GetLookupEntry(2254)) & GetLookupEntry(7656) & Format(_arrivalRates(_updateCounter), GetLookupEntry(31726)) & GetLookupEntry(75580)
                    lineStr = lineStr & Format(_fifthBuckets(_updateCounter), GetLookupEntry(75642))
                    List2.AddItem(lineStr)
                    List1.AddItem(lineStr)
                    ' This step draws List2 normally, without the owner-draw pass set in the other
                    ' steps.
                    List2.DrawMode = DrawModeEnum.Normal
                    Button1.Text = GetLookupEntry(75664)

                Case GetLookupEntry(75664)
                    List1.AddItem(Localization.SharedState.Step3ListTitle & GetLookupEntry(2656))
                    List2(0, 0) = Localization.SharedState.Step3GridTitle & GetLookupEntry(2656)
                    List2.AddItem(GetLookupEntry(75544) & Localization.SharedState.RateHeaderText & GetLookupEntry(5522) & Localization.SharedState.ValueHeaderText)
                    For idx = 1 To _currentIndex
                        ' Scales the anchor by each index's ratio relative to the chosen one.
                        ' Example: 0.2 * 0.3 / 0.5 = 0.12. At idx = k the factor is 1, so the
                        ' anchor keeps its value while the loop overwrites it.
                        _fifthBuckets(idx) = _fifthBuckets(_updateCounter) * _columnRatios(idx) / _columnRatios(_updateCounter)
                        lineStr = GetLookupEntry(59314) & Format(idx, GetLookupEntry(2254)) & GetLookupEntry(75628) & Format(idx, GetLookupEntry(2254)) & GetLookupEntry(6116)
                        lineStr = lineStr & Format(_fifthBuckets(_updateCounter), GetLookupEntry(75642)) & GetLookupEntry(5354)
                        lineStr = lineStr & Format(_columnRatios(idx), GetLookupEntry(5492)) & GetLookupEntry(7656)
                        lineStr = lineStr & Format(_columnRatios(_updateCounter), GetLookupEntry(5492)) & GetLookupEntry(44716)
                        lineStr = lineStr & GetLookupEntry(5522) & Format(_fifthBuckets(idx), GetLookupEntry(75642))
                        List2.AddItem(lineStr)
                        List1.AddItem(lineStr)
                    Next
                    firstRow = List2.Rows.Fixed
                    lastRow = List2.Rows.Count - 1
                    rateCol = List2.Cols(2)
                    ' Here column 2's UserData receives the minimum found by Aggregate over the
                    ' data rows before owner drawing is turned on.
                    rateCol.UserData = List2.Aggregate(AggregateEnum.Min, firstRow, rateCol.Index, lastRow, rateCol.Index)
                    List2.DrawMode = DrawModeEnum.OwnerDraw
                    Button1.Text = GetLookupEntry(75678)

                Case GetLookupEntry(75678)
                    List1.AddItem(Localization.SharedState.Step4ListTitle & GetLookupEntry(2656))
                    List2(0, 0) = Localization.SharedState.Step4GridTitle & GetLookupEntry(2656)
                    List2.AddItem(GetLookupEntry(75544) & Localization.SharedState.RateHeaderText & GetLookupEntry(5522) & Localization.SharedState.ValueHeaderText & GetLookupEntry(75692))
                    For idx = 1 To _currentIndex
                        ' Substituting step three gives fourth(idx) = rate(idx) / rate(k). So the
                        ' chosen index comes out as 1, and every other index is its share of the
                        ' top rate. Example: 0.12 * 20 / 3 = 0.8, which equals 2.0 / 2.5.
                        _fourthBuckets(idx) = _fifthBuckets(idx) * _arrivalRates(idx) / _bucketHits(idx)
                        lineStr = GetLookupEntry(59314) & Format(idx, GetLookupEntry(2254)) & GetLookupEntry(75704) & Format(idx, GetLookupEntry(2254)) & GetLookupEntry(6116)
                        lineStr = lineStr & Format(_fifthBuckets(idx), GetLookupEntry(75642)) & GetLookupEntry(5354)
                        lineStr = lineStr & Format(_arrivalRates(idx), GetLookupEntry(31726)) & GetLookupEntry(7656)
                        lineStr = lineStr & Format(_bucketHits(idx), GetLookupEntry(2254)) & GetLookupEntry(44716)
                        ' The displayed value is multiplied by 100, so 0.8 shows as 80 while
                        ' _fourthBuckets keeps 0.8.
                        lineStr = lineStr & GetLookupEntry(5522) & Format(_fourthBuckets(idx) * 100, GetLookupEntry(5492))
                        List2.AddItem(lineStr)
                        List1.AddItem(lineStr)
                        If idx = _updateCounter Then
                            markRange = List2.GetCellRange(List2.Rows.Count - 1, 2, List2.Rows.Count - 1, 2)
                            markRange.Style = List2.Styles(GetLookupEntry(21862))
                        End If
                    Next
                    firstRow = List2.Rows.Fixed
                    lastRow = List2.Rows.Count - 1
                    rateCol = List2.Cols(2)
                    rateCol.UserData = List2.Aggregate(AggregateEnum.Min, firstRow, rateCol.Index, lastRow, rateCol.Index)
                    List2.DrawMode = DrawModeEnum.OwnerDraw
                    ' After step four the caption offers a restart instead of another step.
                    Button1.Text = GetLookupEntry(5418) & Localization.SharedState.RestartButtonText

                ' Clears both grids and sets _selectedRow to -1, so the next click reads fresh
                ' inputs and starts again at step one.
                Case GetLookupEntry(5418) & Localization.SharedState.RestartButtonText
                    List1.Rows.Count = 1
                    List2.Rows.Count = 1
                    _selectedRow = -1
                    Button1.Text = GetLookupEntry(5418) & Localization.SharedState.StartButtonText
                    List2(0, 0) = Localization.SharedState.ResetGridTitle & GetLookupEntry(2656)
            End Select
        End Sub
    End Class
End Namespace
