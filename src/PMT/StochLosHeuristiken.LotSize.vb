' Sizes a lot for the first range of periods between breakpoints and logs the working to the
' fgProt grid. FindLotSize seeds Buffer(startPeriod) from InitialTemperature and Capacities, then
' repeats a pass over the range that rebuilds Inventory2, Deltas, CumulativeDemands and Costs from
' NormalLoss. After each pass, it nudges Buffer(startPeriod) until the derived ratio ak matches
' InitialTemperature. It then writes each period's intermediate values as grid rows, highlighting
' some of them. The class-level arrays it reads, such as Inventory, _deviations, Capacities and
' Breakpoints, must be filled before it is called.
Namespace PMT
Partial Public Class StochLosHeuristiken
    Inherits Form

    ''' <summary>
    ''' Per-period flags. A nonzero entry makes CumulativeDemands restart at that period instead of
    ''' adding to the previous period's value.
    ''' </summary>
    Dim Markers(51) As Integer

    ''' <summary>
    ''' Reads the range between Breakpoints(1) and Breakpoints(2) and leaves its results in
    ''' Buffer(startPeriod), Inventory2, Deltas, CumulativeDemands and Costs. Each step is also
    ''' appended to fgProt as a log row.
    ''' </summary>
    Public Sub FindLotSize()
        Dim rangeIndex, period, startPeriod, endPeriod As Integer
        Dim ak, FM As Single
        Dim wdmenge(), nMenge() As Double
        Dim FGTemp As C1.Win.C1FlexGrid.C1FlexGrid
        Dim cr As C1.Win.C1FlexGrid.CellRange
        Dim lastPeriod, lastPeriod2, lastPeriod3 As Integer
        Dim Temp, Temp2 As String
        Dim FGratio As C1.Win.C1FlexGrid.C1FlexGrid
        Dim cr2 As C1.Win.C1FlexGrid.CellRange
        Dim tempValue As Single

        ' Only the first breakpoint range is handled; endPeriod is one before the next breakpoint,
        ' so the range is inclusive at both ends.
        rangeIndex = 1
        startPeriod = Breakpoints(rangeIndex)
        endPeriod = Breakpoints(rangeIndex + 1) - 1
        ' Starting guess for the lot. For example, InitialTemperature 0.95 and
        ' Capacities(endPeriod) 100 give Buffer(startPeriod) = 95.
        Buffer(startPeriod) = InitialTemperature * Capacities(endPeriod)
        ' A range of a single period gets an extra log row whose first cell is coloured.
        If startPeriod = endPeriod Then
            fgProt.AddItem(CStr(Localization.SharedState.LogText13) & CStr(ResolveIndexedValue(2248)) & startPeriod.ToString())
            FGTemp = fgProt
            cr = FGTemp.GetCellRange(FGTemp.Rows.Count - 1, 0, FGTemp.Rows.Count - 1, 0)
            cr.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            cr.StyleNew.ForeColor = Color.Blue
            FGTemp = Nothing
        End If

        fgProt.AddItem(CStr(Localization.SharedState.LogText10) & CStr(ResolveIndexedValue(2248)) & CStr(Localization.SharedState.LogText11) & CStr(ResolveIndexedValue(2248)) & startPeriod.ToString() & CStr(ResolveIndexedValue(2248)) & CStr(Localization.SharedState.LogText12) & CStr(ResolveIndexedValue(2248)) & endPeriod.ToString())

        lastPeriod = 1
        fgProt.AddItem(CStr(Localization.SharedState.LogText5) & CStr(ResolveIndexedValue(2248)) & CStr(Localization.SharedState.LogText6) & CStr(ResolveIndexedValue(297772)) & startPeriod.ToString() & CStr(ResolveIndexedValue(5734)) & endPeriod.ToString() & CStr(ResolveIndexedValue(297786)) & Inventory(endPeriod).ToString("#,##0.00") & CStr(ResolveIndexedValue(19306)) & CStr(Localization.SharedState.ErrorText) & CStr(ResolveIndexedValue(297800)) & lastPeriod.ToString() & CStr(ResolveIndexedValue(5734)) & endPeriod.ToString() & CStr(ResolveIndexedValue(286720)) & _deviations(endPeriod).ToString("#,##0.00"))

        ' tempValue is only logged here: the share of Capacities(endPeriod) left after the
        ' InitialTemperature part.
        tempValue = Capacities(endPeriod) * (1.0F - InitialTemperature)
        fgProt.AddItem(CStr(Localization.SharedState.LogText14) & CStr(ResolveIndexedValue(2248)) & CStr(Localization.SharedState.LogText15) & CStr(ResolveIndexedValue(297810)) & startPeriod.ToString() & CStr(ResolveIndexedValue(5734)) & endPeriod.ToString() & CStr(ResolveIndexedValue(297824)) & InitialTemperature.ToString("#,##0.00") & CStr(ResolveIndexedValue(205694)) & Capacities(endPeriod).ToString("#,##0.00") & CStr(ResolveIndexedValue(19244)) & tempValue.ToString("#,##0.00"))

        Do
            ' wdmenge and nMenge are reallocated with indices 0 to 20 on every pass, so the
            ' range's periods must lie in that span.
            ReDim wdmenge(20)
            ReDim nMenge(20)
            lastPeriod = endPeriod
            For period = startPeriod To lastPeriod
                ' Inventory2 is a running sum of Buffer that starts from Inventory2(startPeriod -
                ' 1). Only Buffer(startPeriod) changes between passes, so that change shifts every
                ' later Inventory2 in the range by the same amount.
                Inventory2(period) = Inventory2(period - 1) + Buffer(period)
                ' Standardises the gap between Inventory2 and Inventory by _deviations. NormalLoss
                ' of that value times the deviation gives CostLimit.
                DemandRate = (Inventory2(period) - Inventory(period)) / _deviations(period)
                CostLimit = CSng(NormalLoss(DemandRate)) * _deviations(period)
                ' Period 1 has no predecessor, so its CostBound is zero. Later periods measure the
                ' same Inventory2 against the previous period's Inventory and deviation.
                If period > 1 Then
                    DemandRate = (Inventory2(period) - Inventory(period - 1)) / _deviations(period - 1)
                    CostBound = CSng(NormalLoss(DemandRate)) * _deviations(period - 1)
                Else
                    CostBound = 0.0F
                End If
                wdmenge(period) = CostBound
                nMenge(period) = CostLimit
                ' Deltas is the same in both branches; only the accumulation differs. A marked
                ' period starts CumulativeDemands afresh, and unmarked ones carry on from period -
                ' 1.
                If Markers(period) <> 0 Then
                    Deltas(period) = CostLimit - CostBound
                    CumulativeDemands(period) = Deltas(period)
                Else
                    Deltas(period) = CostLimit - CostBound
                    CumulativeDemands(period) = CumulativeDemands(period - 1) + Deltas(period)
                End If
                DemandRate = (Inventory2(period) - Inventory(period)) / _deviations(period)
                ' Costs adds the NormalLoss term for this period to the plain gap Inventory2 -
                ' Inventory.
                Costs(period) = Inventory2(period) - Inventory(period) + CSng(NormalLoss(DemandRate)) * _deviations(period)
            Next

            ' ak is 1 minus the accumulated Deltas at endPeriod, relative to
            ' Capacities(endPeriod). For example, CumulativeDemands(endPeriod) = 8 and
            ' Capacities(endPeriod) = 100 give ak = 0.92.
            ak = 1.0F - CumulativeDemands(endPeriod) / Capacities(endPeriod)
            ' The loop ends once ak is within 0.00001 of InitialTemperature. Otherwise it carries
            ' on with the corrected Buffer.
            If Not (Math.Abs(ak - InitialTemperature) > 0.00001) Then
                Exit Do
            End If
            ' The correction is proportional to the miss. With InitialTemperature 0.95 and ak
            ' 0.92, FM = 0.03 * 100 = 3, so Buffer(startPeriod) goes from 95 to 98 before the next
            ' pass.
            FM = (InitialTemperature - ak) * Capacities(endPeriod)
            'zugewiesene Menge + FM
            Buffer(startPeriod) = Buffer(startPeriod) + FM
        Loop

        fgProt.AddItem(CStr(Localization.SharedState.LogText5) & CStr(ResolveIndexedValue(2248)) & CStr(Localization.SharedState.LogText7) & CStr(ResolveIndexedValue(297844)) & endPeriod.ToString() & CStr(ResolveIndexedValue(6116)) & Inventory2(startPeriod).ToString("#,##0.00"))
        fgProt.AddItem(CStr(Localization.SharedState.LogText9) & CStr(ResolveIndexedValue(297854)) & startPeriod.ToString() & CStr(ResolveIndexedValue(6116)) & Inventory2(startPeriod).ToString("#,##0.00") & " *" & TotalCost.ToString("#,##0.00") & CStr(ResolveIndexedValue(19244)) & Buffer(startPeriod).ToString("#,##0.00"))

        lastPeriod2 = endPeriod
        For period = startPeriod To lastPeriod2
        Next

        lastPeriod3 = endPeriod
        ' After convergence, each period's computation is repeated only to write it out as log
        ' rows. Costs(period) is recomputed with the same inputs, so it keeps its value from the
        ' last pass.
        For period = startPeriod To lastPeriod3
            ' The first period logs a zero CostBound with no formula row, matching the loop above.
            If period > 1 Then
                DemandRate = (Inventory2(period) - Inventory(period - 1)) / _deviations(period - 1)
                CostBound = CSng(NormalLoss(DemandRate)) * _deviations(period - 1)
                Temp2 = Inventory2(period).ToString("#,##0.00") & " *" & Inventory(period - 1).ToString("#,##0.00") & " /" & _deviations(period - 1).ToString("#,##0.00")
                tempValue = CSng(NormalLoss(DemandRate))
                fgProt.AddItem(CStr(ResolveIndexedValue(297864)) & Temp2 & CStr(ResolveIndexedValue(19244)) & tempValue.ToString(CStr(ResolveIndexedValue(72840))))
                tempValue = CSng(NormalLoss(DemandRate))
                fgProt.AddItem(CStr(ResolveIndexedValue(5522)) & CStr(Localization.SharedState.LogText1) & CStr(ResolveIndexedValue(2248)) & CStr(Localization.SharedState.LogText2) & CStr(ResolveIndexedValue(2248)) & CStr(Localization.SharedState.LogText4) & CStr(ResolveIndexedValue(54468)) & period.ToString() & CStr(ResolveIndexedValue(6116)) & tempValue.ToString(CStr(ResolveIndexedValue(72840))) & CStr(ResolveIndexedValue(5354)) & _deviations(period - 1).ToString("#,##0.00") & CStr(ResolveIndexedValue(19244)) & CostBound.ToString("#,##0.00"))
            Else
                CostBound = 0.0F
                fgProt.AddItem(CStr(ResolveIndexedValue(5522)) & CStr(Localization.SharedState.LogText1) & CStr(ResolveIndexedValue(2248)) & CStr(Localization.SharedState.LogText2) & CStr(ResolveIndexedValue(2248)) & CStr(Localization.SharedState.LogText4) & CStr(ResolveIndexedValue(54468)) & period.ToString() & CStr(ResolveIndexedValue(6116)) & CostBound.ToString("#,##0.00"))
            End If

            ' CostLimit is recomputed against the current period's Inventory for logging. Its
            ' NormalLoss value and the matching nMenge entry appear in the Costs row below.
            DemandRate = (Inventory2(period) - Inventory(period)) / _deviations(period)
            CostLimit = CSng(NormalLoss(DemandRate)) * _deviations(period)
            Temp = Inventory2(period).ToString("#,##0.00") & " *" & Inventory(period).ToString("#,##0.00") & " /" & _deviations(period).ToString("#,##0.00")
            tempValue = CSng(NormalLoss(DemandRate))
            fgProt.AddItem(CStr(ResolveIndexedValue(297864)) & Temp & CStr(ResolveIndexedValue(297786)) & tempValue.ToString(CStr(ResolveIndexedValue(72840))))
            tempValue = CSng(NormalLoss(DemandRate))
            fgProt.AddItem(CStr(ResolveIndexedValue(5522)) & CStr(Localization.SharedState.LogText1) & CStr(ResolveIndexedValue(2248)) & CStr(Localization.SharedState.LogText2) & CStr(ResolveIndexedValue(2248)) & CStr(Localization.SharedState.LogText3) & CStr(ResolveIndexedValue(54468)) & period.ToString() & CStr(ResolveIndexedValue(6116)) & tempValue.ToString(CStr(ResolveIndexedValue(72840))) & CStr(ResolveIndexedValue(5354)) & _deviations(period).ToString("#,##0.00") & CStr(ResolveIndexedValue(19244)) & CostLimit.ToString("#,##0.00"))
            Costs(period) = Inventory2(period) - Inventory(period) + CSng(NormalLoss(DemandRate)) * _deviations(period)
            fgProt.AddItem(CStr(ResolveIndexedValue(5522)) & CStr(Localization.SharedState.LogText8) & CStr(ResolveIndexedValue(2248)) & CStr(Localization.SharedState.LogText2) & CStr(ResolveIndexedValue(2248)) & CStr(Localization.SharedState.LogText3) & CStr(ResolveIndexedValue(54468)) & period.ToString() & CStr(ResolveIndexedValue(6116)) & Inventory2(period).ToString("#,##0.00") & " *" & Inventory(period).ToString("#,##0.00") & CStr(ResolveIndexedValue(50796)) & nMenge(period).ToString("#,##0.00") & CStr(ResolveIndexedValue(19244)) & Costs(period).ToString("#,##0.00"))

            FGratio = fgProt
            ' Colours the last added row from column 1 to the final column, leaving column 0
            ' unstyled, so each period's Costs row stands out.
            cr2 = FGratio.GetCellRange(FGratio.Rows.Count - 1, 1, FGratio.Rows.Count - 1, FGratio.Cols.Count - 1)
            cr2.StyleNew.BackColor = Color.Yellow
            FGratio = Nothing
        Next
    End Sub
End Class
End Namespace
