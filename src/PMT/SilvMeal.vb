' Switches the form to the sliding lot-size method when its menu item is clicked by marking that
' choice and resetting the layout arrays, counters and grids. It then rebuilds the chart title,
' header captions and period label from lookup values and tints the header row.
Namespace PMT
Partial Class SilvMeal
    Inherits System.Windows.Forms.Form

    Private Sub SelectSlidingLotSizeMethod(sender As Object, e As EventArgs) Handles DynamicLotSizeMenuItem.Click
        ' The three menu items are set together so that only the sliding choice is checked.
        GetSlidingLotSizeMenuItem(Me).Checked = True
        GetGroffMenuItem(Me).Checked = False
        GetSilverMealMenuItem(Me).Checked = False

        ' Array.Clear zeroes every element but keeps each array's length.
        Array.Clear(_rowHeights, 0, _rowHeights.Length)
        Array.Clear(_columnWidths, 0, _columnWidths.Length)
        _lastIndex = -1
        _currentPeriod = 0

        GetFirstTextBox(Me).Enabled = True
        GetThirdTextBox(Me).Enabled = True

        _columnIndex = 0
        ' With the count at zero, the period label below shows 1.
        _clickCount = 0
        _zoomFactor = 0

        ' Two rows remain, so row 1 is free for the captions written below.
        GetFirstList(Me).Rows.Count = 2
        GetSecondList(Me).Rows.Count = 1

        Dim chart As C1.Win.Chart.FlexChart = GetChartView(Me)
        chart.Series.Clear()
        chart.Header.Content = Localization.SharedState.ChartTitle1 & CreateLookupValue(2248) & Localization.SharedState.ChartTitle2 & CreateLookupValue(2248) & Localization.SharedState.ChartTitle3 & CreateLookupValue(276576) & Localization.SharedState.ChartTitle4

        GetFirstList(Me)(1, 0) = CreateLookupValue(7742)
        GetFirstList(Me)(1, 1) = CreateLookupValue(276618)
        GetFirstList(Me)(1, 2) = CreateLookupValue(51028)
        GetFirstList(Me)(1, 3) = CreateLookupValue(50830) & Localization.SharedState.UnitCaption & CreateLookupValue(276630)

        GetPeriodLabel(Me).Text = Localization.SharedState.PeriodCaption & CreateLookupValue(276646) & Format(_clickCount + 1, CreateLookupValue(2254)) & CreateLookupValue(2656)

        Dim headerRange As Object = GetFirstList(Me).GetCellRange(1, 0, 1, 3)
        ' Both property names are resolved at runtime, so a wrong name fails only when this line
        ' runs.
        CallByName(CallByName(headerRange, CreateLookupValue(276656), CallType.Get), CreateLookupValue(276676), CallType.Let, Helpers.FlexGridHelpers.AccentColor)
    End Sub
End Class
End Namespace
