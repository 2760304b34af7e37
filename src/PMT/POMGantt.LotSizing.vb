Namespace PMT
Partial Public Class POMGantt
    ''' <summary>
    ''' The factor by which the multi-product lot-sizing screen (Mehrlos) scales the tick period
    ''' when the chart is resized. The chart's drawing does not read it.
    ''' </summary>
    Public Property FaktTickZeitraum As Double = 1
End Class
End Namespace
