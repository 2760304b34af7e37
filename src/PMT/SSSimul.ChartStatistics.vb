' During each chart render, a light band is painted across the whole x-axis range between y = 0
' and the y-axis minimum. The Rendering handler picks the corners in data units, and
' DrawSeriesStatistics turns them into pixels and fills the rectangle.
Imports C1.Chart
Imports C1.Win.Chart

Namespace PMT
    Partial Public Class SSSimul
        Inherits Form

        Private Sub OnChartRender(sender As Object, e As RenderEventArgs) Handles FlexChart1.Rendering
            Dim engine As Object = e.Engine
            Dim chart As Object = TryCast(sender, FlexChart)

            If engine Is Nothing OrElse chart Is Nothing Then Return

            Dim yTop As Object = 0
            ' The top edge is fixed at zero. An axis minimum above zero is clamped to zero, which
            ' leaves the band with no height. For example, AxisY.Min = -5 gives a band from -5 to
            ' 0.
            Dim yBottom As Object = chart.AxisY.Min
            Try
                If yBottom > 0 Then
                    yBottom = 0
                End If
            Catch ex As Exception
            End Try

            DrawSeriesStatistics(chart, engine, chart.AxisX.Min, yBottom, chart.AxisX.Max, yTop, Color.AliceBlue)

        End Sub

        Private Sub DrawSeriesStatistics(chart As FlexChart, engine As IRenderEngine, x1 As Double, y1 As Double, x2 As Double, y2 As Double, fillColor As Color)
            Dim p1a As Object, p1b As Object

            p1a = chart.DataToPoint(New PointF(x1, y1))
            p1b = chart.DataToPoint(New PointF(x2, y2))

            ' A transparent stroke keeps the rectangle from getting a visible outline.
            Using fillBrush As New SolidBrush(fillColor), strokeBrush As New SolidBrush(Color.Transparent)
                engine.SetFill(fillBrush)
                engine.SetStroke(strokeBrush)

                ' Min and Abs keep the width and height non-negative whichever corner lands higher
                ' or further left on screen.
                engine.DrawRectangle(Math.Min(p1a.X, p1b.X), Math.Min(p1a.Y, p1b.Y), Math.Abs(p1b.X - p1a.X), Math.Abs(p1b.Y - p1a.Y))
            End Using

        End Sub

        Private Sub OnHelpClick(sender As Object, e As EventArgs)
            HilfeAufrufen()
        End Sub

    End Class
End Namespace
