' Shared helpers that cast loosely typed Object arguments to C1 FlexChart types to read an axis
' title style, set a style font or axis label alignment, or end a chart update, plus Single max
' and min wrappers.
Namespace PMT
Partial Public Class StaticUncertainty
    Inherits Form

    Friend Shared Function GetAxisTitleStyle(axisObject As Object) As Object
        ' DirectCast throws InvalidCastException when the argument is not an Axis.
        Return DirectCast(axisObject, C1.Win.Chart.Axis).TitleStyle
    End Function

    Friend Shared Sub SetChartStyleFont(styleObject As Object, fontObject As Object)
        DirectCast(styleObject, C1.Win.Chart.ChartStyle).Font = DirectCast(fontObject, Font)
    End Sub

    Friend Shared Sub SetAxisLabelAlignment(axisObject As Object, alignment As C1.Chart.AxisLabelAlignment)
        DirectCast(axisObject, C1.Win.Chart.Axis).LabelAlignment = alignment
    End Sub

    Friend Shared Sub EndChartUpdate(chartObject As Object)
        DirectCast(chartObject, C1.Win.Chart.FlexChartBase).EndUpdate()
    End Sub

    Friend Shared Function MaxOfFloats(first As Single, second As Single) As Single
        ' If either argument is NaN, Math.Max returns NaN.
        Return Math.Max(first, second)
    End Function

    Friend Shared Function MinOfFloats(first As Single, second As Single) As Single
        Return Math.Min(first, second)
    End Function
End Class
End Namespace
