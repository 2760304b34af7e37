Namespace Localization
Partial Module SharedState
    ' Translated texts read by the queueing and flow-line screens (issue 12).
    Public TTSBmBo8Dro
    Public vJKButEenGY
    Public BMoBVmgInKF
    Public SiCBVxsyyCZ
    Public AuqBVt4JQs6
    Public TRRByFerUnF
    Public FmDBVnIbHOU
    Public gooBVYlTEpZ
    Public CIFBuyNGQZZ
    Public YegBjFFWKwt
    Public z9gBj3QCGIH
    Public if1BjcH7TKu
    Public XNuBjsM6hXE
    Public EH9BjfS1Dmk
    Public pTqBj1nGIM8
    Public MAbBjWPchBI
    Public FirstHeader
    Public SecondHeader
    Public ThirdHeader
    Public TotalCaption
    Public ResultHeader
    Public ReportHeader
    Public InvalidIntegerMessage

    Public HeaderText
    Public ScorePrefix
    Public ResultsHeader
    Public RatioPrefix
    Public RatioLabel
    Public MeanLabel
    Public IntegerOnlyMessage

    Public ProcessText
    Public GroupBoxText
    Public BufferText
    Public TabPageText
    Public TabPageSuffixText
    Public PrintImageText
    Public MarkovTitleText
    Public ListHeader

End Module
End Namespace
