' Computes a newsvendor comparison between trading without a contract, the integrated supply chain
' and a buyback contract, and writes each step as a formatted row into the grid List1. The single
' method reads the prices, costs and demand figures from the form's text boxes into shared fields.
' It then derives a critical ratio, a z-value via norminv and an order quantity for each scenario.
' The profit helpers KostenHANDEL, GewinnHANDEL, GewinnProduzent, GewinnSupplyChain and
' GewinnHANDELmitVertrag are called between these steps. Fields such as ZScore, _margin and
' SalvageValue are overwritten from section to section, so the helpers see whichever scenario was
' computed last.
Namespace PMT
Partial Public Class NewsVenderVertragRuecknahme
    Inherits Form

    ''' <summary>
    ''' Runs top to bottom with no early exit; the statement order is significant because each
    ''' section recomputes ZScore, _margin and SalvageValue before its profit helpers read them.
    ''' </summary>
    Public Sub berechnen()

        Dim signText, zScoreText As String
        Dim profit, lossFactor, totalProfit, retailerProfit As Double
        Dim formula As String
        Dim contractCost, contractRatio As Double
        ' These strings hold values formatted with resource-supplied formats, mostly with a
        ' resource-supplied substring removed, so that the contract formulas can be built from
        ' them.
        Dim orderQuantityText, stdDeviationText, retailPriceText, wholesalePriceText, productionCostText, salvageValueText, contractCostText, marginText, overageCostText, buybackShareText, buybackPriceText As String
        Dim contractRetailerProfit, expectedLeftover, contractProducerProfit As Double

        'Eingabewerte einlesen
        SetRowCount(GetGridRows(GetList1(Me)), 0)
        ' Every input is parsed again on each call, so the results always reflect the current text
        ' box contents rather than earlier values.
        OrderQuantity = ParseNumericValue(GetTextBoxText(GetTbEvonD(Me)))
        DemandStdDeviation = ParseNumericValue(GetTextBoxText(GetTbSigD(Me)))
        BuybackShare = ParseNumericValue(GetTextBoxText(GetTbRestwert(Me)))
        ' The wholesale price is read through GetNumericText, while the other five inputs go
        ' through GetTextBoxText.
        WholesalePrice = ParseNumericValue(GetNumericText(GetTbEinstandspreis(Me)))
        ProductionCost = ParseNumericValue(GetTextBoxText(GetTbProduktionskosten(Me)))
        RetailPrice = ParseNumericValue(GetTextBoxText(GetTbPreis(Me)))

        ' Example: RetailPrice 10, WholesalePrice 6 and BuybackShare 2 give OverageCost 4,
        ' UnitCost 4 and CriticalRatio 4 / (4 + 4) = 0.5.
        OverageCost = RetailPrice - WholesalePrice
        UnitCost = WholesalePrice - BuybackShare
        ' The operands are Doubles, so if RetailPrice equals BuybackShare the denominator is zero
        ' and the ratio becomes NaN or Infinity instead of raising an exception.
        CriticalRatio = OverageCost / (OverageCost + UnitCost)

        'Handel ohne Vertrag
        ClearGrid(GetList1(Me))
        AddGridItem(GetList1(Me), Localization.SharedState.RetailerSection)
        ' The row just appended is the last one, so rows minus one together with columns 0 through
        ' count minus one select that whole row for colouring; this has to happen after
        ' AddGridItem.
        _selectedRange = GetGridCellRange(GetList1(Me), GetRowCount(GetGridRows(GetList1(Me))) - 1, 0, GetRowCount(GetGridRows(GetList1(Me))) - 1, GetColumnCount(GetGridColumns2(GetList1(Me))) - 1)
        SetCellBackColor(_selectedRange.StyleNew, GetYellowColor())
        AddGridItem(GetList1(Me), Localization.SharedState.OptimalOrderSection)
        _selectedRange = GetGridCellRange(GetList1(Me), GetRowCount(GetGridRows(GetList1(Me))) - 1, 0, GetRowCount(GetGridRows(GetList1(Me))) - 1, GetColumnCount(GetGridColumns2(GetList1(Me))) - 1)
        SetCellBackColor(_selectedRange.StyleNew, GetSkyBlueColor())
        AddGridItem(GetList1(Me), ConcatStringArray(New String() {Localization.SharedState.CriticalRatioLabel, ResolveResource(19244), OverageCost.ToString(), ResolveResource(205584), OverageCost.ToString(), ResolveResource(118328), UnitCost.ToString(), ResolveResource(98784), CriticalRatio.ToString(CStr(ResolveResource(72840)))}))
        ' ZScore is a shared field, and later sections overwrite it with their own ratios.
        ZScore = norminv(CriticalRatio)
        AddGridItem(GetList1(Me), ConcatThreeStrings(Localization.SharedState.ZScoreLabel, ResolveResource(205596), ZScore.ToString(CStr(ResolveResource(72840)))))
        ' The order quantity is the input OrderQuantity shifted by ZScore standard deviations; for
        ' example, OrderQuantity 100, ZScore 1.2 and DemandStdDeviation 20 give 124.
        _margin = OrderQuantity + ZScore * DemandStdDeviation
        signText = ResolveResource(118328)
        ' The token placed before the z-value depends only on whether ZScore is negative; the
        ' formatted z-value then has the resource substring at 33012 stripped out.
        If ZScore < 0 Then
            signText = ResolveResource(2414)
        End If
        zScoreText = ReplaceText(ZScore.ToString(CStr(ResolveResource(72840))), ResolveResource(33012), "", 1, -1, CompareMethod.Binary)
        AddGridItem(GetList1(Me), ConcatStringArray(New String() {Localization.SharedState.OrderQuantityLabel, ResolveResource(205616), OrderQuantity.ToString(), signText, zScoreText, ResolveResource(118318), DemandStdDeviation.ToString(), ResolveResource(5522), _margin.ToString(CStr(ResolveResource(109660)))}))

        'Kosten und Gewinn Handel
        profit = KostenHANDEL(_margin)
        ' The loss factor feeds the expected-loss row, where the grid shows DemandStdDeviation
        ' times the factor.
        lossFactor = StandardNormalLoss(ZScore)
        AddGridItem(GetList1(Me), ConcatStringArray(New String() {Localization.SharedState.LossFunctionLabel, ResolveResource(19244), lossFactor.ToString(CStr(ResolveResource(72840))), ResolveResource(118318), DemandStdDeviation.ToString(), ResolveResource(5522), (DemandStdDeviation * lossFactor).ToString(CStr(ResolveResource(72840)))}))
        AddGridItem(GetList1(Me), ConcatThreeStrings(Localization.SharedState.Caption2, ResolveResource(205640), profit.ToString(CStr(ResolveResource(109660)))))
        AddGridItem(GetList1(Me), ConcatStringArray(New String() {ResolveResource(70528), UnitCost.ToString(), ResolveResource(205666), _margin.ToString(CStr(ResolveResource(109660))), ResolveResource(2414), OrderQuantity.ToString(), ResolveResource(205678), UnitCost.ToString(), ResolveResource(118328), OverageCost.ToString(), ResolveResource(205694), DemandStdDeviation.ToString(), ResolveResource(118318), lossFactor.ToString(CStr(ResolveResource(72840)))}))
        profit = GewinnHANDEL(_margin)
        ' profit is reused for the producer below, so the retailer result is kept here both as the
        ' running total and for the summary row.
        totalProfit = profit
        retailerProfit = profit
        AddGridItem(GetList1(Me), ConcatThreeStrings(Localization.SharedState.ProfitLabel, ResolveResource(205706), profit.ToString(CStr(ResolveResource(109660)))))
        AddGridItem(GetList1(Me), ConcatStringArray(New String() {ResolveResource(70528), OrderQuantity.ToString(), ResolveResource(205666), RetailPrice.ToString(), ResolveResource(2414), WholesalePrice.ToString(), ResolveResource(205734), UnitCost.ToString(), ResolveResource(205666), _margin.ToString(CStr(ResolveResource(109660))), ResolveResource(2414), OrderQuantity.ToString(), ResolveResource(205748), UnitCost.ToString(), ResolveResource(118328), OverageCost.ToString(), ResolveResource(205694), DemandStdDeviation.ToString(), ResolveResource(118318), lossFactor.ToString(CStr(ResolveResource(72840))), ResolveResource(205762)}))

        'Gewinn Hersteller
        AddGridItem(GetList1(Me), Localization.SharedState.ProducerSection)
        _selectedRange = GetGridCellRange(GetList1(Me), GetRowCount(GetGridRows(GetList1(Me))) - 1, 0, GetRowCount(GetGridRows(GetList1(Me))) - 1, GetColumnCount(GetGridColumns2(GetList1(Me))) - 1)
        SetCellBackColor(_selectedRange.StyleNew, GetLightSalmonColor())
        ' Producer profit is computed at the same _margin that the retailer orders without a
        ' contract.
        profit = GewinnProduzent(_margin)
        AddGridItem(GetList1(Me), ConcatStringArray(New String() {Localization.SharedState.ProfitLabel, ResolveResource(205770), _margin.ToString(CStr(ResolveResource(109660))), ResolveResource(205666), WholesalePrice.ToString(), ResolveResource(2414), ProductionCost.ToString(), ResolveResource(98784), profit.ToString(CStr(ResolveResource(109660)))}))
        totalProfit += profit

        'Gewinn gesamt
        AddGridItem(GetList1(Me), Localization.SharedState.TotalSection)
        _selectedRange = GetGridCellRange(GetList1(Me), GetRowCount(GetGridRows(GetList1(Me))) - 1, 0, GetRowCount(GetGridRows(GetList1(Me))) - 1, GetColumnCount(GetGridColumns2(GetList1(Me))) - 1)
        SetCellBackColor(_selectedRange.StyleNew, GetLightGreenColor())
        ' This row relies on profit still holding the producer value from GewinnProduzent, because
        ' nothing reassigns it after that call.
        AddGridItem(GetList1(Me), ConcatStringArray(New String() {Localization.SharedState.TotalProfitLabel, ResolveResource(205796), retailerProfit.ToString(CStr(ResolveResource(109660))), ResolveResource(118328), profit.ToString(CStr(ResolveResource(109660))), ResolveResource(5522), totalProfit.ToString(CStr(ResolveResource(109660)))}))
        AddGridItem(GetList1(Me), "")

        'Supply Chain
        AddGridItem(GetList1(Me), Localization.SharedState.SupplyChainSection)
        _selectedRange = GetGridCellRange(GetList1(Me), GetRowCount(GetGridRows(GetList1(Me))) - 1, 0, GetRowCount(GetGridRows(GetList1(Me))) - 1, GetColumnCount(GetGridColumns2(GetList1(Me))) - 1)
        SetCellBackColor(_selectedRange.StyleNew, GetYellowColor())
        ' SalvageValue is reused here as the integrated supply chain's critical ratio, which
        ' reduces to (RetailPrice − ProductionCost) / (RetailPrice − BuybackShare); with prices
        ' 10, cost 3 and share 2 this gives 7 / 8 = 0.875.
        SalvageValue = (RetailPrice - ProductionCost) / (RetailPrice - ProductionCost + (ProductionCost - BuybackShare))
        formula = ConcatStringArray(New String() {ResolveResource(205822), RetailPrice.ToString(), ResolveResource(2414), ProductionCost.ToString(), ResolveResource(205834), RetailPrice.ToString(), ResolveResource(2414), ProductionCost.ToString(), ResolveResource(205748), ProductionCost.ToString(), ResolveResource(2414), BuybackShare.ToString(), ResolveResource(205762)})
        AddGridItem(GetList1(Me), ConcatFourStrings(Localization.SharedState.CriticalRatioLabel, formula, ResolveResource(5522), SalvageValue.ToString(CStr(ResolveResource(72840)))))
        ' This overwrites the retailer ZScore, so GewinnSupplyChain below works with the supply
        ' chain order quantity.
        ZScore = norminv(SalvageValue)
        AddGridItem(GetList1(Me), ConcatThreeStrings(Localization.SharedState.ZScoreLabel, ResolveResource(205596), ZScore.ToString(CStr(ResolveResource(72840)))))
        _margin = OrderQuantity + ZScore * DemandStdDeviation
        signText = ResolveResource(118328)
        If ZScore < 0 Then
            signText = ResolveResource(2414)
        End If
        zScoreText = ReplaceText(ZScore.ToString(CStr(ResolveResource(72840))), ResolveResource(33012), "", 1, -1, CompareMethod.Binary)
        AddGridItem(GetList1(Me), ConcatStringArray(New String() {Localization.SharedState.OrderQuantityLabel, ResolveResource(205616), OrderQuantity.ToString(), signText, zScoreText, ResolveResource(118318), DemandStdDeviation.ToString(), ResolveResource(5522), _margin.ToString(CStr(ResolveResource(109660)))}))
        profit = GewinnSupplyChain(_margin)
        AddGridItem(GetList1(Me), ConcatStrings(ResolveResource(2248), profit.ToString(CStr(ResolveResource(109660)))))

        'Ruecknahmevertrag
        SalvageValue = RetailPrice + BuybackPrice - (RetailPrice - WholesalePrice) * (RetailPrice - BuybackShare) / (RetailPrice - ProductionCost)
        AddGridItem(GetList1(Me), Localization.SharedState.BuybackContractSection)
        _selectedRange = GetGridCellRange(GetList1(Me), GetRowCount(GetGridRows(GetList1(Me))) - 1, 0, GetRowCount(GetGridRows(GetList1(Me))) - 1, GetColumnCount(GetGridColumns2(GetList1(Me))) - 1)
        SetCellBackColor(_selectedRange.StyleNew, GetYellowColor())
        AddGridItem(GetList1(Me), ConcatThreeStrings(Localization.SharedState.BuybackPriceLabel, ResolveResource(5522), SalvageValue.ToString(CStr(ResolveResource(109660)))))
        formula = ConcatStringArray(New String() {ResolveResource(205850), RetailPrice.ToString(), ResolveResource(118328), BuybackPrice.ToString(), ResolveResource(205860), RetailPrice.ToString(), ResolveResource(2414), WholesalePrice.ToString(), ResolveResource(205872), RetailPrice.ToString(), ResolveResource(2414), BuybackShare.ToString(), ResolveResource(205886), RetailPrice.ToString(), ResolveResource(2414), ProductionCost.ToString(), ResolveResource(5740)})
        AddGridItem(GetList1(Me), formula)
        AddGridItem(GetList1(Me), ResolveResource(205900))
        _selectedRange = GetGridCellRange(GetList1(Me), GetRowCount(GetGridRows(GetList1(Me))) - 1, 0, GetRowCount(GetGridRows(GetList1(Me))) - 1, GetColumnCount(GetGridColumns2(GetList1(Me))) - 1)
        SetCellBackColor(_selectedRange.StyleNew, GetSkyBlueColor())
        ' Algebraically, contractCost equals (RetailPrice − WholesalePrice)(ProductionCost −
        ' BuybackShare) / (RetailPrice − ProductionCost), so contractRatio equals the supply chain
        ' ratio for any BuybackPrice. With the numbers above, contractCost ≈ 0.57 and the ratio is
        ' 4 / 4.57 ≈ 0.875.
        contractCost = BuybackPrice + WholesalePrice - SalvageValue
        contractRatio = OverageCost / (contractCost + OverageCost)
        AddGridItem(GetList1(Me), ConcatStringArray(New String() {Localization.SharedState.CriticalRatioLabel, ResolveResource(19244), OverageCost.ToString(), ResolveResource(205918), BuybackPrice.ToString(), ResolveResource(118328), WholesalePrice.ToString(), ResolveResource(2414), SalvageValue.ToString(CStr(ResolveResource(109660))), ResolveResource(205932), OverageCost.ToString(), ResolveResource(205944), contractRatio.ToString(CStr(ResolveResource(72840)))}))
        ' Because the ratio matches the supply chain ratio, this ZScore and the _margin below
        ' reproduce the supply chain order quantity, up to rounding.
        ZScore = norminv(contractRatio)
        AddGridItem(GetList1(Me), ConcatThreeStrings(Localization.SharedState.ZScoreLabel, ResolveResource(205596), ZScore.ToString(CStr(ResolveResource(72840)))))
        _margin = OrderQuantity + ZScore * DemandStdDeviation
        ' OrderQuantity text uses the default ToString here, while the row below formats it with
        ' the resource format.
        orderQuantityText = OrderQuantity.ToString()
        stdDeviationText = DemandStdDeviation.ToString(CStr(ResolveResource(109660)))
        signText = If(ZScore < 0, ResolveResource(2414), ResolveResource(118328))
        zScoreText = ReplaceText(ZScore.ToString(CStr(ResolveResource(72840))), ResolveResource(33012), "", 1, -1, CompareMethod.Binary)
        AddGridItem(GetList1(Me), ConcatStringArray(New String() {Localization.SharedState.OrderQuantityLabel, ResolveResource(205616), OrderQuantity.ToString(CStr(ResolveResource(109660))), signText, zScoreText, ResolveResource(118318), stdDeviationText, ResolveResource(5522), _margin.ToString(CStr(ResolveResource(109660)))}))

        'Werte fuer die Formeln aufbereiten
        retailPriceText = RetailPrice.ToString(CStr(ResolveResource(109660)))
        ' Each value is formatted and then has every occurrence of the resource string at 205952
        ' removed before it is used in the formula rows.
        retailPriceText = ReplaceText(retailPriceText, ResolveResource(205952), "", 1, -1, CompareMethod.Binary)
        wholesalePriceText = WholesalePrice.ToString(CStr(ResolveResource(109660)))
        wholesalePriceText = ReplaceText(wholesalePriceText, ResolveResource(205952), "", 1, -1, CompareMethod.Binary)
        productionCostText = ProductionCost.ToString(CStr(ResolveResource(109660)))
        productionCostText = ReplaceText(productionCostText, ResolveResource(205952), "", 1, -1, CompareMethod.Binary)
        salvageValueText = SalvageValue.ToString(CStr(ResolveResource(109660)))
        salvageValueText = ReplaceText(salvageValueText, ResolveResource(205952), "", 1, -1, CompareMethod.Binary)
        contractCostText = contractCost.ToString(CStr(ResolveResource(109660)))
        contractCostText = ReplaceText(contractCostText, ResolveResource(205952), "", 1, -1, CompareMethod.Binary)
        marginText = _margin.ToString(CStr(ResolveResource(109660)))
        marginText = ReplaceText(marginText, ResolveResource(205952), "", 1, -1, CompareMethod.Binary)
        overageCostText = OverageCost.ToString(CStr(ResolveResource(109660)))
        overageCostText = ReplaceText(overageCostText, ResolveResource(205952), "", 1, -1, CompareMethod.Binary)
        buybackShareText = BuybackShare.ToString(CStr(ResolveResource(109660)))
        buybackShareText = ReplaceText(buybackShareText, ResolveResource(205952), "", 1, -1, CompareMethod.Binary)
        buybackPriceText = BuybackPrice.ToString(CStr(ResolveResource(109660)))
        buybackPriceText = ReplaceText(buybackPriceText, ResolveResource(205952), "", 1, -1, CompareMethod.Binary)

        'Gewinn Handel mit Vertrag
        contractRetailerProfit = GewinnHANDELmitVertrag(_margin)
        ' GewinnHANDELmitVertrag is called after _margin has been set to the contract order
        ' quantity, so it evaluates the retailer under the buyback contract.
        AddGridItem(GetList1(Me), ConcatStrings(ResolveResource(205962), contractRetailerProfit.ToString(CStr(ResolveResource(109660)))))
        AddGridItem(GetList1(Me), ConcatStringArray(New String() {ResolveResource(70528), orderQuantityText, ResolveResource(205666), retailPriceText, ResolveResource(2414), wholesalePriceText, ResolveResource(205996), contractCostText, ResolveResource(205666), marginText, ResolveResource(2414), orderQuantityText, ResolveResource(205748), contractCostText, ResolveResource(118328), overageCostText, ResolveResource(205694), stdDeviationText, ResolveResource(118318), StandardNormalLoss(ZScore).ToString(CStr(ResolveResource(72840)))}))

        'Gewinn Hersteller mit Vertrag
        AddGridItem(GetList1(Me), Localization.SharedState.ProducerSection)
        _selectedRange = GetGridCellRange(GetList1(Me), GetRowCount(GetGridRows(GetList1(Me))) - 1, 0, GetRowCount(GetGridRows(GetList1(Me))) - 1, GetColumnCount(GetGridColumns2(GetList1(Me))) - 1)
        SetCellBackColor(_selectedRange.StyleNew, GetLightSalmonColor())
        ' StandardNormalLoss is evaluated again at the contract ZScore, and its product with
        ' DemandStdDeviation is the expected shortfall shown in the next two rows.
        AddGridItem(GetList1(Me), ConcatStringArray(New String() {Localization.SharedState.LossFunctionLabel, ResolveResource(206008), StandardNormalLoss(ZScore).ToString(CStr(ResolveResource(72840))), ResolveResource(118318), stdDeviationText, ResolveResource(5522), (StandardNormalLoss(ZScore) * DemandStdDeviation).ToString(CStr(ResolveResource(72840)))}))
        AddGridItem(GetList1(Me), ConcatStringArray(New String() {Localization.SharedState.ExpectedSalesLabel, ResolveResource(206028), orderQuantityText, ResolveResource(2414), (StandardNormalLoss(ZScore) * DemandStdDeviation).ToString(CStr(ResolveResource(72840))), ResolveResource(5522), (OrderQuantity - StandardNormalLoss(ZScore) * DemandStdDeviation).ToString(CStr(ResolveResource(109660)))}))
        StandardNormalLoss(ZScore)
        ' Expected sales are taken as OrderQuantity minus loss times deviation, and the leftover
        ' is the contract order quantity minus those sales. For example, _margin 123,
        ' OrderQuantity 100 and a shortfall of 2 give sales of 98 and a leftover of 25.
        expectedLeftover = _margin - (OrderQuantity - StandardNormalLoss(ZScore) * DemandStdDeviation)
        AddGridItem(GetList1(Me), ConcatStringArray(New String() {Localization.SharedState.ExpectedLeftoverLabel, ResolveResource(206048), marginText, ResolveResource(2414), (OrderQuantity - StandardNormalLoss(ZScore) * DemandStdDeviation).ToString(CStr(ResolveResource(109660))), ResolveResource(5522), expectedLeftover.ToString(CStr(ResolveResource(109660)))}))
        ' The producer earns WholesalePrice − ProductionCost on every unit ordered and pays
        ' SalvageValue + BuybackPrice − BuybackShare on each expected leftover unit.
        contractProducerProfit = _margin * (WholesalePrice - ProductionCost) - expectedLeftover * (SalvageValue + BuybackPrice - BuybackShare)
        AddGridItem(GetList1(Me), ConcatStrings(ResolveResource(205962), contractProducerProfit.ToString(CStr(ResolveResource(109660)))))
        AddGridItem(GetList1(Me), ConcatStringArray(New String() {ResolveResource(70528), marginText, ResolveResource(205666), wholesalePriceText, ResolveResource(2414), productionCostText, ResolveResource(205996), expectedLeftover.ToString(CStr(ResolveResource(109660))), ResolveResource(205666), salvageValueText, ResolveResource(118328), buybackPriceText, ResolveResource(2414), buybackShareText, ResolveResource(5740)}))

        'Gewinn gesamt mit Vertrag
        AddGridItem(GetList1(Me), Localization.SharedState.TotalSection)
        _selectedRange = GetGridCellRange(GetList1(Me), GetRowCount(GetGridRows(GetList1(Me))) - 1, 0, GetRowCount(GetGridRows(GetList1(Me))) - 1, GetColumnCount(GetGridColumns2(GetList1(Me))) - 1)
        SetCellBackColor(_selectedRange.StyleNew, GetLightGreenColor())
        ' The contract total is computed inline from the two contract profits, unlike the
        ' no-contract total, which was accumulated in totalProfit.
        AddGridItem(GetList1(Me), ConcatStringArray(New String() {Localization.SharedState.TotalProfitLabel, ResolveResource(205796), contractRetailerProfit.ToString(CStr(ResolveResource(109660))), ResolveResource(118328), contractProducerProfit.ToString(CStr(ResolveResource(109660))), ResolveResource(5522), (contractRetailerProfit + contractProducerProfit).ToString(CStr(ResolveResource(109660)))}))

        ' The resize handler is invoked directly with no sender or event arguments after all rows
        ' are added, so it must work when both are Nothing.
        OnList1Resize(Nothing, Nothing)

    End Sub

End Class
End Namespace
