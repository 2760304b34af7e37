' Computes the quantity that minimizes a cost made of a linear term and an inverse term, and plots
' that cost over a range of quantities. A lost-focus check keeps the Bedarf entry positive and
' numeric. The button handler reads three text boxes into shared fields and writes four result
' lines to List2. It then samples the three cost curves into arrays and rebuilds FlexChart2's
' series and axes before calling bestandbild.
Imports C1.Chart

Namespace PMT
Partial Public Class BstMeng
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lower bound of the sampled quantity range, reset to 1 on each recalculation.
    ''' </summary>
    Private Grmn As Single

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ValidateDemand(sender As System.Object, e As System.EventArgs) Handles Bedarf.LostFocus
        If Not IsNumeric(Me.Bedarf.Text) OrElse CSng(Me.Bedarf.Text) <= 0 Then
            MsgBox(Localization.SharedState.DemandErrorMessage, MsgBoxStyle.Critical, Me.Text)
            Me.Bedarf.Text = GetLocalizedText(28086)
        End If
    End Sub

    Private Sub RecalculateCharts(sender As Object, e As EventArgs) Handles Button1.Click
        Dim y As String
        Dim total_cost As Single
        Dim step_size As Single

        Dim p As Single
        Dim lfx As C1.Win.Chart.FlexChart

        Dim t_Data As Double()
        Dim y_Data_VBM As Double()
        Dim y_Data_BstZM As Double()
        Dim y_Data_GzZM As Double()

        Dim ser1 As C1.Win.Chart.Series
        Dim ser2 As C1.Win.Chart.Series
        Dim ser3 As C1.Win.Chart.Series

        Dim min_cost As Double
        Dim count As Integer

        ' Only Bedarf is checked on lost focus, so CSng here fails on non-numeric text in txtC3 or
        ' txtC1.
        _orderCost = CSng(Me.Bedarf.Text)
        _annualDemand = CSng(Me.txtC3.Text)
        _holdingCostRate = CSng(Me.txtC1.Text)

        ' This minimizes txtC1*p/2 + txtC3*Bedarf/p. Example: txtC3=1000, Bedarf=50, txtC1=4 gives
        ' sqrt(2*1000*50/4) ≈ 158.11.
        _orderCostValue = CSng(Math.Sqrt(2 * _annualDemand * _orderCost / _holdingCostRate))

        ' Cutting the grid back to one row drops lines from an earlier run before the four new
        ' ones are added.
        Me.List2.Rows.Count = 1

        y = GetLocalizedText(28092) & Me.txtC3.Text & GetLocalizedText(5354) & Me.Bedarf.Text & GetLocalizedText(7656) & Me.txtC1.Text & GetLocalizedText(5690) & Format(_orderCostValue, GetLocalizedText(5492))
        Me.List2.AddItem(y)

        ' At the optimum both terms are equal. With the example values this is 316.23 + 316.23 =
        ' 632.46.
        total_cost = _holdingCostRate * _orderCostValue / 2 + _annualDemand * _orderCost / _orderCostValue
        y = Localization.SharedState.Caption2 & GetLocalizedText(2656) & Format(total_cost, GetLocalizedText(5492))
        Me.List2.AddItem(y)

        _baseValue = _orderCostValue
        y = Localization.SharedState.BaseValueCaption & GetLocalizedText(2432) & Format(_baseValue, GetLocalizedText(5492))
        Me.List2.AddItem(y)

        ' With the example values, 158.11 / 50 ≈ 3.16.
        _quantityRatio = _orderCostValue / _orderCost
        y = Localization.SharedState.RatioCaption & GetLocalizedText(2432) & Format(_quantityRatio, GetLocalizedText(5492))
        Me.List2.AddItem(y)

        Grmn = 1

        ' The plotted range runs from Grmn to 2.5 times the optimum, so the minimum lies well
        ' inside the curve.
        _maximumQuantity = _orderCostValue * 2.5

        step_size = (_maximumQuantity - Grmn) / Val(_pointCount)

        p = Grmn

        lfx = Me.FlexChart2

        lfx.Series.Clear()
        ser1 = New C1.Win.Chart.Series() 'VBM
        ser2 = New C1.Win.Chart.Series() 'BstZM
        ser3 = New C1.Win.Chart.Series() 'GzZM

        ' The arrays use _pointCount as the upper bound, so they hold _pointCount+1 entries, one
        ' for each iteration of the inclusive loops below.
        t_Data = New Double(CInt(_pointCount)) {}
        y_Data_VBM = New Double(CInt(_pointCount)) {}
        y_Data_BstZM = New Double(CInt(_pointCount)) {}
        y_Data_GzZM = New Double(CInt(_pointCount)) {}

        For _orderQuantity = 0 To _pointCount
            ' p is advanced before it is used, so the first sample is at 1 + step_size and p stays
            ' above zero for the division.
            p += step_size
            total_cost = _holdingCostRate * p / 2 + _annualDemand * _orderCost / p
            t_Data(_orderQuantity) = p
            y_Data_VBM(_orderQuantity) = total_cost
            y_Data_BstZM(_orderQuantity) = _annualDemand * _orderCost / p
            y_Data_GzZM(_orderQuantity) = _holdingCostRate * p / 2
        Next

        ' The sentinel is larger than any expected total. Strict < keeps the first index when
        ' equal minima occur.
        min_cost = 999999999.0

        For _orderQuantity = 0 To _pointCount
            If y_Data_VBM(_orderQuantity) < min_cost Then
                min_cost = y_Data_VBM(_orderQuantity)
                count = _orderQuantity
            End If
        Next

        With ser1
            .ChartType = ChartType.Line
            .SetData(t_Data, y_Data_VBM)
            .Name = Localization.SharedState.TotalCostSeriesName
            .Style.StrokeColor = Color.Black
            .Style.StrokeWidth = 3
        End With

        With ser2
            .ChartType = ChartType.Line
            .SetData(t_Data, y_Data_BstZM)
            .Name = Localization.SharedState.OrderCostSeriesName
            .Style.StrokeColor = Color.LightGreen
            .Style.StrokeWidth = 3
        End With

        With ser3
            .ChartType = ChartType.Line
            .SetData(t_Data, y_Data_GzZM)
            .Name = Localization.SharedState.HoldingCostSeriesName
            .Style.StrokeColor = Color.Red
            .Style.StrokeWidth = 3
        End With

        ' Any exception while setting up the header, series or axes is discarded, and the method
        ' still goes on to bestandbild.
        Try
            lfx.Header.Content = Localization.SharedState.Caption2 & GetLocalizedText(2248) & Localization.SharedState.HeaderCaption & GetLocalizedText(2248) & Localization.SharedState.AxisXCaption
            lfx.ContextMenuStrip = Me.ContextMenuStrip2

            lfx.Series.Add(ser1)
            lfx.Series.Add(ser2)
            lfx.Series.Add(ser3)

            lfx.Margin = New Padding(50)

            With lfx.AxisX
                .AxisLine = True
                .TitleStyle.Font = New Font(GetLocalizedText(2466), 12.0F, FontStyle.Regular)
                .MajorGrid = True
                .Title = Localization.SharedState.AxisXCaption
            End With

            With lfx.AxisY
                .AxisLine = True
                .TitleStyle.Font = New Font(GetLocalizedText(2466), 12.0F, FontStyle.Regular)
                .MajorGrid = True
                .Title = Localization.SharedState.Caption2
            End With
        Catch ex As Exception
        End Try

        lfx = Nothing

        ' This runs only after the chart has been rebuilt with the new series.
        bestandbild()
    End Sub

End Class
End Namespace
