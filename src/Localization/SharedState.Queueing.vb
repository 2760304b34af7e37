Namespace Localization
Partial Module SharedState
    ' Translated texts read by the queueing and flow-line screens.
    Public TTSBmBo8Dro As String
    Public vJKButEenGY As String
    Public BMoBVmgInKF As String
    Public SiCBVxsyyCZ As String
    Public AuqBVt4JQs6 As String
    Public TRRByFerUnF As String
    Public FmDBVnIbHOU As String
    Public gooBVYlTEpZ As String
    Public CIFBuyNGQZZ As String
    Public YegBjFFWKwt As String
    Public z9gBj3QCGIH As String
    Public if1BjcH7TKu As String
    Public XNuBjsM6hXE As String
    Public EH9BjfS1Dmk As String
    Public pTqBj1nGIM8 As String
    Public MAbBjWPchBI As String
    Public FirstHeader As String
    Public SecondHeader As String
    Public ThirdHeader As String
    Public TotalCaption As String
    Public ResultHeader As String
    Public ReportHeader As String
    Public InvalidIntegerMessage As String

    Public HeaderText As String
    Public ScorePrefix As String
    Public ResultsHeader As String
    Public RatioPrefix As String
    Public RatioLabel As String
    Public MeanLabel As String
    Public IntegerOnlyMessage As String

    Public ProcessText As String
    Public GroupBoxText As String
    Public BufferText As String
    Public TabPageText As String
    Public TabPageSuffixText As String
    Public PrintImageText As String
    Public MarkovTitleText As String
    Public ListHeader As String

    Public SummaryTitle As String
    Public WindowTitle As String

    Public AverageSeriesName As String
    Public BoundsHeader As String
    Public CenterSeriesName As String
    Public FirstRowSymbol As String
    Public FormulaPrefix As String
    Public IndentText As String
    Public InvalidInputMessage As String
    Public IterationTitle As String
    Public LastRowSymbol As String
    Public LeftSeriesName As String
    Public LimitPrefix As String
    Public ResultTitle As String
    Public RowCaption As String
    Public SeriesCountHint As String
    Public StationCountLabelText As String
    Public StatusPrefix As String
    Public StepPrefix As String
    Public StepSuffix As String
    Public ThirdTabText As String

    Public AnzahlStationenText As String
    Public CaptionText As String
    Public MaxPuffergroesseText As String
    Public MstatRangeMessage As String
    Public NmaxRangeMessage As String
    Public TableHeader As String
    Public VariationskoeffizientText As String
    Public XAxisCaption As String
    Public YAxisCaption As String

    Public ArrivalProbability As String
    Public GridCaption As String
    Public GridTitle As String
    Public LimitMessage As String
    Public MeanProcessingTime As String
    Public RateHeaderText As String
    Public RatioSumError As String
    Public ResetGridTitle As String
    Public RestartButtonText As String
    Public ResultPrefix As String
    Public ServerCount As String
    Public StartButtonText As String
    Public StationCount As String
    Public StatisticsTitle As String
    Public Step2GridTitle As String
    Public Step3GridTitle As String
    Public Step3ListTitle As String
    Public Step4GridTitle As String
    Public Step4ListTitle As String
    Public ValueHeaderText As String
    Public ZeroRateError As String

    Public ColumnRangeMessage As String
    ''' <summary>MaschRep, KANBAN and SSSimul set DigitsOnly where the other screens set DigitsOnlyMessage: one message.</summary>
    Public ReadOnly Property DigitsOnly As String
        Get
            Return DigitsOnlyMessage
        End Get
    End Property
    Public StationCountText As String
    Public StationHeader As String
    Public TabPage1Line1 As String
    Public TabPage1Line2 As String
    Public TabPage1Line3 As String
    Public TabPage4Line1 As String
    Public TabPage4Line2 As String
    Public TabPage4Line3 As String

    Public Caption1 As String
    Public Caption4 As String
    Public CardCountLabelText As String
    Public CardCountMessage As String
    Public HeaderJoinText As String
    Public NumericMessage As String
    Public StationCountMessage As String
    Public Tab1Caption1 As String
    Public Tab1Caption2 As String
    Public Tab1Caption3 As String
    Public Tab2Caption As String
    Public Tab3Caption1 As String
    Public Tab3Caption2 As String
    Public Tab3Caption3 As String

    Public ChartCaption As String
    Public NQhBuTJegsL As String
    Public PDGBT3wlirB As String
    Public RangeHint As String
    Public TitleText As String
    Public WGSBIZcbiuO As String
    Public WKrBjPgBgEx As String
    Public WeightSumError As String
    Public XAxisLabel As String
    Public YAxisLabel As String
    Public YMgBjJ7bE6r As String
    Public Yy5Bxj6nqP5 As String
    Public c0PBITsOsas As String
    Public fFtBIjg9yIW As String
    Public gOHBxZLuRW5 As String
    Public lDDBxGjyOnV As String
    Public ri5BIrwcgjK As String
    Public svdBIVwgJ3M As String
    Public vrABtzTJ1w2 As String

End Module
End Namespace
