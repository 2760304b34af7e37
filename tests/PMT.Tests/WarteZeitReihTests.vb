' Mends of Warte and ZeitReih, each shown through the module's own form as the
' program opens it.
Public Class WarteZeitReihTests

#Region "Warte (queueing)"
    <Fact>
    Public Sub WarteChartEndsAtTheLastStateItComputed()
        Dim f = Open(Of PMT.Warte)(AddressOf Helpers.FlexGridHelpers.GetWarte)
        Try
            f.Option2.Checked = True
            f.ServerCount.Text = "1"
            f.MaximalCustomerCount.Text = "10"
            ' rho = 0.75 first computes states far past 9; then rho = 0.5: P(n) = 0.5 ^ (n + 1)
            ' stays above 0.002 up to n = 7, so states 0 to 8 are charted and nothing after.
            f.meblambda.Text = "3"
            f.mebmue.Text = "4"
            f.Button1.PerformClick()
            f.meblambda.Text = "2"
            f.mebmue.Text = "4"
            f.Button1.PerformClick()
            Dim y = f.FlexChart1.Series(0).GetValues(0)
            Assert.Equal(9, y.Length)
            Assert.Equal(0.5 ^ 9, y(8), 5)
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "ZeitReih (time series decomposition)"
    ' The user clicks the grid's current cell.
    Private Shared Sub ClickCell(grid As Control)
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
    End Sub

    <Fact>
    Public Sub ZeitReihBreakdownsMarkOnlyTheLastCycleAndReachTheLastPeriod()
        TestApp.StartWithoutArguments()
        Localization.SharedState.SharedSlot001 = Globalization.CultureInfo.CurrentUICulture
        Dim f = Open(Of PMT.ZeitReih)(AddressOf Helpers.FlexGridHelpers.GetTimeRange)
        Try
            ' Seven seasons of 10, 20, 30, 40, stepped on to the seasonal ratios (column 4).
            f.NTBox.Text = "4"
            f.NPBox.Text = "28"
            Dim values = {10, 20, 30, 40}
            For i = 1 To 28
                f.Ergeb(i, 1) = values((i - 1) Mod 4).ToString()
            Next
            For i = 1 To 6
                f.Button1.PerformClick()
                Application.DoEvents()
            Next
            ' Row 5 is season 1: its cycles are rows 5, 9, ..., 25; only row 25, the last cycle,
            ' carries the closing mark.
            f.Ergeb.Select(5, 4)
            ClickCell(f.Ergeb)
            Dim entries = f.ComboBox1.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToList()
            Assert.Equal(8, entries.Count)
            Assert.Equal(1, entries.Where(Function(s) s.EndsWith("<s5740>")).Count())
            Assert.EndsWith("<s5740>", entries(6))
            ' The last period, row 28, is a data row: its deseasonalised value gets its breakdown.
            f.Ergeb.Select(28, 5)
            ClickCell(f.Ergeb)
            Assert.Equal(3, f.ComboBox1.Items.Count)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub
#End Region

End Class
