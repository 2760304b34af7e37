' Namespaces that the modules import without using a name from them (see
' shared/thirdparty/C1Chart_FlexChart.md, "Imports statements"). Each holds one public marker
' type so that the Imports resolves; the marker names are used nowhere else.

Namespace C1.Win.FlexChart
    ''' <summary>Marker: makes the namespace exist.</summary>
    Public NotInheritable Class NamespaceMarker_C1WinFlexChart
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace C1.Win.FlexChart.Printing
    Public NotInheritable Class NamespaceMarker_C1WinFlexChartPrinting
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace C1.Win.FlexChart.Util
    Public NotInheritable Class NamespaceMarker_C1WinFlexChartUtil
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace C1.Win.FlexChart.Export
    Public NotInheritable Class NamespaceMarker_C1WinFlexChartExport
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace C1.Win.FlexChart.Annotation
    Public NotInheritable Class NamespaceMarker_C1WinFlexChartAnnotation
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace C1.Win.Chart.Printing
    Public NotInheritable Class NamespaceMarker_C1WinChartPrinting
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace C1.Win.Chart.Export
    Public NotInheritable Class NamespaceMarker_C1WinChartExport
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace C1.Chart.FlexChart
    Public NotInheritable Class NamespaceMarker_C1ChartFlexChart
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace C1.Chart.FlexChart.Printing
    Public NotInheritable Class NamespaceMarker_C1ChartFlexChartPrinting
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace C1.Chart.FlexPie
    Public NotInheritable Class NamespaceMarker_C1ChartFlexPie
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace C1.Chart.Print
    Public NotInheritable Class NamespaceMarker_C1ChartPrint
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace C1.Chart.Interaction
    Public NotInheritable Class NamespaceMarker_C1ChartInteraction
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace C1.Chart.Extended
    Public NotInheritable Class NamespaceMarker_C1ChartExtended
        Private Sub New()
        End Sub
    End Class
End Namespace
