' Stand-in for PMT's hidden string pool. The pool's data is not in the tree, and its strings are
' hidden from a reader: nothing here decodes them. Every lookup returns a placeholder made from the
' key alone, the same for the same key: the key itself, so captions show "2158" and a hidden default number still reads as a number.
Namespace StringResources
    Friend NotInheritable Class IndexLookup
        Friend Shared Function GetString(ByVal key As Object) As String
            Return Resources2.ResourceLookup.GetString(key)
        End Function

        Friend Shared Function GetText(ByVal key As Object) As String
            Return Resources2.ResourceLookup.GetString(key)
        End Function

        Friend Shared Function GetValue(ByVal key As Object) As String
            Return Resources2.ResourceLookup.GetString(key)
        End Function

        Friend Shared Function LBWVlwKjXnk(ByVal key As Object) As String
            Return Resources2.ResourceLookup.GetString(key)
        End Function
    End Class
End Namespace

Namespace Resources2
    Friend NotInheritable Class ResourceLookup
        Friend Shared Function GetString(ByVal key As Object) As String
            Return CStr(key)
        End Function

        Friend Shared Function GetByIndex(ByVal key As Object) As String
            Return GetString(key)
        End Function

        Friend Shared Function LBWVlwKjXnk(ByVal key As Object) As String
            Return GetString(key)
        End Function

        ''' <summary>
        ''' Hands the value through unchanged: the pool's own wrapping is not in the tree.
        ''' </summary>
        Friend Shared Function Wrap(ByVal value As Object) As Object
            Return value
        End Function
    End Class
End Namespace

Namespace ResourceKeys
    Friend NotInheritable Class StringResolver
        Friend Shared Function Resolve(ByVal key As Object) As String
            Return Resources2.ResourceLookup.GetString(key)
        End Function
    End Class

    ''' <summary>
    ''' The pool's named strings, each a placeholder made from its own name.
    ''' </summary>
    Friend NotInheritable Partial Class CellText
        Friend Shared ArrivalPeriodLabel As String = "[ArrivalPeriodLabel]"
        Friend Shared AverageSeriesName As String = "[AverageSeriesName]"
        Friend Shared AxisYTitle As String = "[AxisYTitle]"
        Friend Shared BBGBuu5pOpk As String = "[BBGBuu5pOpk]"
        Friend Shared Back As String = "[Back]"
        Friend Shared BufferSizeText As String = "[BufferSizeText]"
        Friend Shared ButtonCaption As String = "[ButtonCaption]"
        Friend Shared ButtonStartText As String = "[ButtonStartText]"
        Friend Shared ButtonSuffix As String = "[ButtonSuffix]"
        Friend Shared ButtonTenText As String = "[ButtonTenText]"
        Friend Shared ButtonText As String = "[ButtonText]"
        Friend Shared CIFBuyNGQZZ As String = "[CIFBuyNGQZZ]"
        Friend Shared CalculateButton As String = "[CalculateButton]"
        Friend Shared CalculateCaption As String = "[CalculateCaption]"
        Friend Shared Caption As String = "[Caption]"
        Friend Shared ChartSubtitle As String = "[ChartSubtitle]"
        Friend Shared ChartTitle As String = "[ChartTitle]"
        Friend Shared Column1Header As String = "[Column1Header]"
        Friend Shared Column2Header As String = "[Column2Header]"
        Friend Shared Column3Header As String = "[Column3Header]"
        Friend Shared Column4Header As String = "[Column4Header]"
        Friend Shared Column5Header As String = "[Column5Header]"
        Friend Shared Column6Header As String = "[Column6Header]"
        Friend Shared ColumnSummaryText As String = "[ColumnSummaryText]"
        Friend Shared ComparisonTitle1 As String = "[ComparisonTitle1]"
        Friend Shared ComparisonTitle2 As String = "[ComparisonTitle2]"
        Friend Shared ComparisonTitle3 As String = "[ComparisonTitle3]"
        Friend Shared CompleteText As String = "[CompleteText]"
        Friend Shared ConvergedMessage As String = "[ConvergedMessage]"
        Friend Shared CopyImageMenu As String = "[CopyImageMenu]"
        Friend Shared CopyMenu As String = "[CopyMenu]"
        Friend Shared CornerHeader As String = "[CornerHeader]"
        Friend Shared CostLabel As String = "[CostLabel]"
        Friend Shared CostText As String = "[CostText]"
        Friend Shared CountLabel As String = "[CountLabel]"
        Friend Shared CurrentPeriodText As String = "[CurrentPeriodText]"
        Friend Shared Customize As String = "[Customize]"
        Friend Shared DYjBuIWF4Dd As String = "[DYjBuIWF4Dd]"
        Friend Shared DbbBtSP7kpf As String = "[DbbBtSP7kpf]"
        Friend Shared DeleteNode As String = "[DeleteNode]"
        Friend Shared DemandLabel As String = "[DemandLabel]"
        Friend Shared DemandLocationCount As String = "[DemandLocationCount]"
        Friend Shared DemandQuantity As String = "[DemandQuantity]"
        Friend Shared DiagonalSeriesName As String = "[DiagonalSeriesName]"
        Friend Shared DruckenText As String = "[DruckenText]"
        Friend Shared Edit As String = "[Edit]"
        Friend Shared EmpiricalDistName As String = "[EmpiricalDistName]"
        Friend Shared EndMenu As String = "[EndMenu]"
        Friend Shared EndOfFileMessage As String = "[EndOfFileMessage]"
        Friend Shared EndeText As String = "[EndeText]"
        Friend Shared ErrorPrefix As String = "[ErrorPrefix]"
        Friend Shared Example1Menu As String = "[Example1Menu]"
        Friend Shared Example2Menu As String = "[Example2Menu]"
        Friend Shared Example3Menu As String = "[Example3Menu]"
        Friend Shared ExamplesMenu As String = "[ExamplesMenu]"
        Friend Shared ExcelSaveMenu As String = "[ExcelSaveMenu]"
        Friend Shared ExcelSpeichernText As String = "[ExcelSpeichernText]"
        Friend Shared ExitMenu As String = "[ExitMenu]"
        Friend Shared ExitText As String = "[ExitText]"
        Friend Shared FeedbackTitle As String = "[FeedbackTitle]"
        Friend Shared FileDistName As String = "[FileDistName]"
        Friend Shared FileFilterText As String = "[FileFilterText]"
        Friend Shared FinalHeader As String = "[FinalHeader]"
        Friend Shared FinalSuffix As String = "[FinalSuffix]"
        Friend Shared FirstRowCaption As String = "[FirstRowCaption]"
        Friend Shared FirstSeriesName As String = "[FirstSeriesName]"
        Friend Shared FormTitle As String = "[FormTitle]"
        Friend Shared GXuBuVqFQFV As String = "[GXuBuVqFQFV]"
        Friend Shared GammaDistName As String = "[GammaDistName]"
        Friend Shared GroffLabel As String = "[GroffLabel]"
        Friend Shared GroupBox2Text As String = "[GroupBox2Text]"
        Friend Shared GroupBox4Text As String = "[GroupBox4Text]"
        Friend Shared GroupBoxTitle As String = "[GroupBoxTitle]"
        Friend Shared Header1 As String = "[Header1]"
        Friend Shared Header2 As String = "[Header2]"
        Friend Shared Header3 As String = "[Header3]"
        Friend Shared Header4 As String = "[Header4]"
        Friend Shared Header5 As String = "[Header5]"
        Friend Shared HeaderCorner As String = "[HeaderCorner]"
        Friend Shared HeaderEnd As String = "[HeaderEnd]"
        Friend Shared HeaderMiddleText As String = "[HeaderMiddleText]"
        Friend Shared HeaderName As String = "[HeaderName]"
        Friend Shared HeaderStart As String = "[HeaderStart]"
        Friend Shared HeaderText As String = "[HeaderText]"
        Friend Shared Heading As String = "[Heading]"
        Friend Shared Help As String = "[Help]"
        Friend Shared HoldingCostLabel As String = "[HoldingCostLabel]"
        Friend Shared IPStockSeriesName As String = "[IPStockSeriesName]"
        Friend Shared IkVBIYV3d7i As String = "[IkVBIYV3d7i]"
        Friend Shared Indent As String = "[Indent]"
        Friend Shared InitialHeader As String = "[InitialHeader]"
        Friend Shared InitialSuffix As String = "[InitialSuffix]"
        Friend Shared InputGroupText As String = "[InputGroupText]"
        Friend Shared InputHeader As String = "[InputHeader]"
        Friend Shared InputLabel As String = "[InputLabel]"
        Friend Shared InsertArrow As String = "[InsertArrow]"
        Friend Shared InsertNode As String = "[InsertNode]"
        Friend Shared InvalidDataHint As String = "[InvalidDataHint]"
        Friend Shared InvalidDataIntro As String = "[InvalidDataIntro]"
        Friend Shared InvalidDataTitle As String = "[InvalidDataTitle]"
        Friend Shared InvalidSuffix As String = "[InvalidSuffix]"
        Friend Shared InvalidValueText As String = "[InvalidValueText]"
        Friend Shared InverseWeightHeader As String = "[InverseWeightHeader]"
        Friend Shared ItemName As String = "[ItemName]"
        Friend Shared IterationHeader As String = "[IterationHeader]"
        Friend Shared IterationLabel As String = "[IterationLabel]"
        Friend Shared IterationsLabel As String = "[IterationsLabel]"
        Friend Shared KOIBIQi7MBc As String = "[KOIBIQi7MBc]"
        Friend Shared KopierenText As String = "[KopierenText]"
        Friend Shared Label As String = "[Label]"
        Friend Shared Larger As String = "[Larger]"
        Friend Shared LeadTimeLabel As String = "[LeadTimeLabel]"
        Friend Shared LeftOrderMessage As String = "[LeftOrderMessage]"
        Friend Shared LeftSumMessage As String = "[LeftSumMessage]"
        Friend Shared LgIBV8PF0cw As String = "[LgIBV8PF0cw]"
        Friend Shared LotSizeLabel As String = "[LotSizeLabel]"
        Friend Shared LotText As String = "[LotText]"
        Friend Shared LowerBoundLabel As String = "[LowerBoundLabel]"
        Friend Shared LowerLimitPrefix As String = "[LowerLimitPrefix]"
        Friend Shared MachinePrefix As String = "[MachinePrefix]"
        Friend Shared MainCaption As String = "[MainCaption]"
        Friend Shared MarkovTitle As String = "[MarkovTitle]"
        Friend Shared MaxIterationsMessage As String = "[MaxIterationsMessage]"
        Friend Shared MdNBIUgkfEB As String = "[MdNBIUgkfEB]"
        Friend Shared MethodLabel As String = "[MethodLabel]"
        Friend Shared MinimumLabel As String = "[MinimumLabel]"
        Friend Shared MktBuSZccij As String = "[MktBuSZccij]"
        Friend Shared N7IBVvthj7w As String = "[N7IBVvthj7w]"
        Friend Shared NQhBuTJegsL As String = "[NQhBuTJegsL]"
        Friend Shared NameHeader As String = "[NameHeader]"
        Friend Shared NewCaption As String = "[NewCaption]"
        Friend Shared NewItem As String = "[NewItem]"
        Friend Shared NextText As String = "[NextText]"
        Friend Shared Normal As String = "[Normal]"
        Friend Shared NotNumericText As String = "[NotNumericText]"
        Friend Shared NumberHeader As String = "[NumberHeader]"
        Friend Shared Od4BIn2wbrL As String = "[Od4BIn2wbrL]"
        Friend Shared OptionsGroupText As String = "[OptionsGroupText]"
        Friend Shared OrderQuantityLabel As String = "[OrderQuantityLabel]"
        Friend Shared OrderQuantityOption As String = "[OrderQuantityOption]"
        Friend Shared OrderText As String = "[OrderText]"
        Friend Shared OutputLabel As String = "[OutputLabel]"
        Friend Shared OutputText As String = "[OutputText]"
        Friend Shared PerPeriodLabel As String = "[PerPeriodLabel]"
        Friend Shared PeriodAxisTitle As String = "[PeriodAxisTitle]"
        Friend Shared PeriodCaption As String = "[PeriodCaption]"
        Friend Shared PeriodLabel As String = "[PeriodLabel]"
        Friend Shared PeriodLimitMessage As String = "[PeriodLimitMessage]"
        Friend Shared PeriodicMonitoringOption As String = "[PeriodicMonitoringOption]"
        Friend Shared Prefix As String = "[Prefix]"
        Friend Shared PrimaryChartTitle As String = "[PrimaryChartTitle]"
        Friend Shared PrimarySeriesPrefix As String = "[PrimarySeriesPrefix]"
        Friend Shared Print As String = "[Print]"
        Friend Shared PrintImageMenu As String = "[PrintImageMenu]"
        Friend Shared PrintMenu As String = "[PrintMenu]"
        Friend Shared ProbabilitySumError As String = "[ProbabilitySumError]"
        Friend Shared ProcText As String = "[ProcText]"
        Friend Shared ProcurementTransportRate As String = "[ProcurementTransportRate]"
        Friend Shared PuffergroesseText As String = "[PuffergroesseText]"
        Friend Shared PwjBImAcbpU As String = "[PwjBImAcbpU]"
        Friend Shared QuantityAxisTitle As String = "[QuantityAxisTitle]"
        Friend Shared QuantityLabel As String = "[QuantityLabel]"
        Friend Shared QuantityText As String = "[QuantityText]"
        Friend Shared RangeErrorText As String = "[RangeErrorText]"
        Friend Shared RateHeader As String = "[RateHeader]"
        Friend Shared RatioHeader As String = "[RatioHeader]"
        Friend Shared RatiosTitle As String = "[RatiosTitle]"
        Friend Shared ReorderPointOption As String = "[ReorderPointOption]"
        Friend Shared ReportText As String = "[ReportText]"
        Friend Shared ResidualAxisTitle As String = "[ResidualAxisTitle]"
        Friend Shared ResidualTitle As String = "[ResidualTitle]"
        Friend Shared ResultCaption As String = "[ResultCaption]"
        Friend Shared ResultHeader0 As String = "[ResultHeader0]"
        Friend Shared ResultHeader1 As String = "[ResultHeader1]"
        Friend Shared ResultHeader2 As String = "[ResultHeader2]"
        Friend Shared ResultHeader3 As String = "[ResultHeader3]"
        Friend Shared ResultHeader4 As String = "[ResultHeader4]"
        Friend Shared ResultHeader5 As String = "[ResultHeader5]"
        Friend Shared ResultHeaderText As String = "[ResultHeaderText]"
        Friend Shared ResultLabel As String = "[ResultLabel]"
        Friend Shared ResultText As String = "[ResultText]"
        Friend Shared RightOrderMessage As String = "[RightOrderMessage]"
        Friend Shared RightSumMessage As String = "[RightSumMessage]"
        Friend Shared RowPrefix As String = "[RowPrefix]"
        Friend Shared RowSummaryText As String = "[RowSummaryText]"
        Friend Shared SalesTransportRate As String = "[SalesTransportRate]"
        Friend Shared SaveImageMenu As String = "[SaveImageMenu]"
        Friend Shared SecondRowCaption As String = "[SecondRowCaption]"
        Friend Shared SecondSeriesName As String = "[SecondSeriesName]"
        Friend Shared SecondaryTitle As String = "[SecondaryTitle]"
        Friend Shared SegmentHeader As String = "[SegmentHeader]"
        Friend Shared ServiceLevelLabel As String = "[ServiceLevelLabel]"
        Friend Shared SetupCostLabel As String = "[SetupCostLabel]"
        Friend Shared SimplifiedText As String = "[SimplifiedText]"
        Friend Shared Smaller As String = "[Smaller]"
        Friend Shared SolveCaption As String = "[SolveCaption]"
        Friend Shared StageLabel As String = "[StageLabel]"
        Friend Shared StageSuffix As String = "[StageSuffix]"
        Friend Shared StartSuffix As String = "[StartSuffix]"
        Friend Shared StartText As String = "[StartText]"
        Friend Shared StepPrefix As String = "[StepPrefix]"
        Friend Shared StepSuffix As String = "[StepSuffix]"
        Friend Shared StockSeriesName As String = "[StockSeriesName]"
        Friend Shared Suffix As String = "[Suffix]"
        Friend Shared SumLabel As String = "[SumLabel]"
        Friend Shared SummaryTitle As String = "[SummaryTitle]"
        Friend Shared SupplierCoordinates As String = "[SupplierCoordinates]"
        Friend Shared TargetSeriesName As String = "[TargetSeriesName]"
        Friend Shared TeXFormatText As String = "[TeXFormatText]"
        Friend Shared TertiaryTitle As String = "[TertiaryTitle]"
        Friend Shared TexClipboardMenu As String = "[TexClipboardMenu]"
        Friend Shared TextFormatClipboardMenu As String = "[TextFormatClipboardMenu]"
        Friend Shared ThroughPeriodLabel As String = "[ThroughPeriodLabel]"
        Friend Shared TimeAxisTitle As String = "[TimeAxisTitle]"
        Friend Shared TimeHeader As String = "[TimeHeader]"
        Friend Shared TitlePrefix As String = "[TitlePrefix]"
        Friend Shared TooManyPeriodsMessage As String = "[TooManyPeriodsMessage]"
        Friend Shared TooManyText As String = "[TooManyText]"
        Friend Shared TotalLabel As String = "[TotalLabel]"
        Friend Shared TotalPrefix As String = "[TotalPrefix]"
        Friend Shared UnendlichText As String = "[UnendlichText]"
        Friend Shared UniformDistName As String = "[UniformDistName]"
        Friend Shared UnitCaption As String = "[UnitCaption]"
        Friend Shared UpperBoundLabel As String = "[UpperBoundLabel]"
        Friend Shared UpperLimitPrefix As String = "[UpperLimitPrefix]"
        Friend Shared UtilizationAxisTitle As String = "[UtilizationAxisTitle]"
        Friend Shared UtilizationTitle As String = "[UtilizationTitle]"
        Friend Shared ValidSuffix As String = "[ValidSuffix]"
        Friend Shared ValueCaption As String = "[ValueCaption]"
        Friend Shared VersusLabel As String = "[VersusLabel]"
        Friend Shared View As String = "[View]"
        Friend Shared WeightHeader As String = "[WeightHeader]"
        Friend Shared WeightsTitle As String = "[WeightsTitle]"
        Friend Shared X6lBVjyjTBx As String = "[X6lBVjyjTBx]"
        Friend Shared XAxisCaption As String = "[XAxisCaption]"
        Friend Shared XAxisTitle As String = "[XAxisTitle]"
        Friend Shared XAxisTitleSuffix As String = "[XAxisTitleSuffix]"
        Friend Shared XCoordinates As String = "[XCoordinates]"
        Friend Shared XRfBuxOOhxQ As String = "[XRfBuxOOhxQ]"
        Friend Shared XValuesTitle As String = "[XValuesTitle]"
        Friend Shared XmlFilter As String = "[XmlFilter]"
        Friend Shared YAxisCaption As String = "[YAxisCaption]"
        Friend Shared YAxisTitle As String = "[YAxisTitle]"
        Friend Shared YCoordinates As String = "[YCoordinates]"
        Friend Shared ZeroTotalMessage As String = "[ZeroTotalMessage]"
        Friend Shared acxBurvQCLg As String = "[acxBurvQCLg]"
        Friend Shared efWByQ8x6rC As String = "[efWByQ8x6rC]"
        Friend Shared iNUBykasOba As String = "[iNUBykasOba]"
        Friend Shared ixSBjzHF3O6 As String = "[ixSBjzHF3O6]"
        Friend Shared l2FBIRnu5Bu As String = "[l2FBIRnu5Bu]"
        Friend Shared locDiagramXAchse As String = "[locDiagramXAchse]"
        Friend Shared locDiagramYAchse As String = "[locDiagramYAchse]"
        Friend Shared locReiheMenge As String = "[locReiheMenge]"
        Friend Shared locReiheNegativ As String = "[locReiheNegativ]"
        Friend Shared locReihePositiv As String = "[locReihePositiv]"
        Friend Shared nnhBVXZcXUf As String = "[nnhBVXZcXUf]"
        Friend Shared r1pBuGA1IPN As String = "[r1pBuGA1IPN]"
        Friend Shared u8yBIk2KGbY As String = "[u8yBIk2KGbY]"
        Friend Shared zvFBjaSJJh2 As String = "[zvFBjaSJJh2]"
    End Class
End Namespace

Namespace Bootstrap
    Friend NotInheritable Class Bootstrapper
        ''' <summary>
        ''' Readies the string pool before its first read. The stand-in pool needs no set-up.
        ''' </summary>
        Friend Shared Sub WarmUp()
        End Sub
    End Class
End Namespace

Namespace PMT
    ''' <summary>
    ''' pomall's message texts, from the same pool: placeholders made from their names.
    ''' </summary>
    Friend NotInheritable Class Messages
        Friend Shared strLeer As String = "[strLeer]"
        Friend Shared strMinimalerWert As String = "[strMinimalerWert]"
        Friend Shared strwurdeumerschritten As String = "[strwurdeumerschritten]"
        Friend Shared strwurdeunterschritten As String = "[strwurdeunterschritten]"
    End Class

    Friend NotInheritable Class MessageText
        Friend Shared maxZ As String = "[maxZ]"
    End Class
End Namespace
