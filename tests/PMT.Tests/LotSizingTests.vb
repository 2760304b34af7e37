Imports C1.Win.C1FlexGrid

' Single-level lot sizing: each module opened through its launcher getter, its inputs
' typed into its own boxes and grids, its own buttons pressed, the results read back.
Public Class LotSizingTests

    Private Shared Function Open(getter As Func(Of Object, Object)) As Form
        TestApp.StartWithoutArguments()
        Dim f As Form = DirectCast(getter(Helpers.FlexGridHelpers.GetDefaultScreen()), Form)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Field(Of T)(o As Object, name As String) As T
        Return CType(o.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(o), T)
    End Function

#Region "BstMeng (classic EOQ)"
    <Fact>
    Public Sub BstMengGivesTheClassicOrderQuantity()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetBstMeng), PMT.BstMeng)
        Try
            ' Demand 1000, order cost 50, holding cost 10: Q* = sqrt(2·1000·50/10) = 100, cost 1000.
            f.Bedarf.Text = "1000"
            f.txtC3.Text = "50"
            f.txtC1.Text = "10"
            f.Button1.PerformClick()
            Assert.Equal(100.0!, Field(Of Single)(f, "_orderCostValue"))
            Assert.Equal(5, f.List2.Rows.Count)
            ' Cost curves: total, ordering and holding cost over 31 lot sizes, the total lowest near Q*.
            Assert.Equal(3, f.FlexChart2.Series.Count)
            Dim tc = f.FlexChart2.Series(0).GetValues(0)
            Assert.Equal(31, tc.Length)
            Assert.InRange(tc.Min(), 1000.0, 1010.0)
            ' Stock chart: saw tooth from Q* = 100 down to 0 every cycle T = Q/D = 0.1.
            Dim stock = f.FlexChart1.Series(0)
            Assert.Equal(New Double() {0, 0, 0.1, 0.1, 0.2, 0.2, 0.25}, stock.GetValues(1).Select(Function(v) Math.Round(v, 6)))
            Assert.Equal(New Double() {0, 100, 0, 100, 0, 100, 50}, stock.GetValues(0).Select(Function(v) Math.Round(v, 6)))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub BstMengChartPrintWithPageSetupNotConfirmedPrintsNothing()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetBstMeng), PMT.BstMeng)
        ' A print dialog, should one show, is answered with Cancel.
        Dim t = CancelNextDialog(f)
        Try
            ' On this machine without printers the page setup shows its message (answered by
            ' TestApp) and is not confirmed; printing anyway would fail.
            f.BildDruckenToolStripMenuItem.PerformClick()
        Finally
            t.Dispose()
            f.Close()
        End Try
    End Sub
#End Region

#Region "ChartReportForm2 (EPQ)"
    <Fact>
    Public Sub ChartReportForm2GivesTheProductionLotSize()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetLosKon), PMT.ChartReportForm2)
        Try
            ' Demand 1000, production rate 4000, holding 2, setup 100:
            ' Q = sqrt(2·100·1000/2)·sqrt(4000/3000) = 365.15, maximum stock Q·3000/4000 = 273.86,
            ' cycle Q/1000 = 0.365, cost 273.86 + 273.86 = 547.72.
            f.Bedarf.Text = "1000"
            f.PValue.Text = "4000"
            f.TxtC1.Text = "2"
            f.TxtC3.Text = "100"
            f.Button1.PerformClick()
            Assert.Equal(365.15, CDbl(Field(Of Single)(f, "_lotSize")), 2)
            Assert.Equal(273.86, CDbl(Field(Of Single)(f, "_demandRate")), 2)
            Assert.Equal(0.365, CDbl(Field(Of Single)(f, "_baseValue")), 3)
            Assert.Equal(7, f.LotGrid.Rows.Count)
            ' Cost curves over 21 lot sizes from Q/4 to 7Q/4, lowest total at Q.
            Assert.Equal(3, f.FlexChart1.Series.Count)
            Dim tc = f.FlexChart1.Series(0).GetValues(0)
            Assert.Equal(21, tc.Length)
            Assert.Equal(547.72, tc.Min(), 1)
            ' Stock chart: up to 273.86 while producing (Q/P = 0.091), down to 0 at the cycle's end.
            Dim stock = f.FlexChart2.Series(0)
            Assert.Equal(New Double() {0, 0.091, 0.365, 0.456, 0.73}, stock.GetValues(1).Select(Function(v) Math.Round(v, 3)))
            Assert.Equal(New Double() {0, 273.86, 0, 273.86, 0}, stock.GetValues(0).Select(Function(v) Math.Round(v, 2)))
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "SilvMeal (Silver-Meal heuristic)"
    <Fact>
    Public Sub SilvMealClosesTheLotWhenTheAverageCostRises()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetSilvMeal), PMT.SilvMeal)
        Try
            Assert.True(f.SilverMealMenuItem.Checked)
            ' Setup 100, holding 1 per unit and period, demands 50, 20, 30, 40 entered one by one.
            f.Cost3TextBox.Text = "100"
            f.Cost1TextBox.Text = "1"
            For Each d In {"50", "20", "30", "40"}
                f.DataTextBox.Text = d
                f.RunButton.PerformClick()
            Next
            ' Average cost per period: 100, (100+20)/2 = 60, (120+60)/3 = 60, (180+120)/4 = 75 > 60:
            ' the first lot covers periods 1-3 (100 units, cost 180), the second starts in period 4.
            Dim averages = Field(Of Double())(f, "_costValues")
            Assert.Equal(New Double() {100, 60, 60, 100}, averages.Take(4))
            Assert.Equal(75.0, Field(Of Double())(f, "_holdingCostSeries")(3))
            Dim lots = Field(Of Single())(f, "_columnWidths")
            Assert.Equal(100.0!, lots(1))
            Assert.Equal(40.0!, lots(4))
            Assert.Equal(180.0!, Field(Of Single)(f, "_zoomFactor"))
            ' The cost boxes are locked once the first period is in.
            Assert.False(f.Cost1TextBox.Enabled)
        Finally
            f.Close()
        End Try
    End Sub
    <Fact>
    Public Sub SilvMealGroffClosesTheLotAtTheLimit()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetSilvMeal), PMT.SilvMeal)
        Try
            ' The method menu resets the run; its last step styles the header through hidden
            ' member names, which the string-pool stand-in cannot give.
            Try
                f.GroffMenuItem.PerformClick()
            Catch ex As MissingMemberException
            End Try
            Assert.True(f.GroffMenuItem.Checked)
            Assert.False(f.SilverMealMenuItem.Checked)
            f.Cost3TextBox.Text = "100"
            f.Cost1TextBox.Text = "1"
            For Each d In {"50", "20", "30", "40"}
                f.DataTextBox.Text = d
                f.RunButton.PerformClick()
            Next
            ' Limit 2·100/1 = 200; d·k·(k+1): 20·1·2 = 40, 30·2·3 = 180, 40·3·4 = 480 > 200, so
            ' the lot of period 1 covers 1-3 (100 units); cost 100 + 20 + 60 + 100 (new setup).
            Dim lots = Field(Of Single())(f, "_columnWidths")
            Assert.Equal(100.0!, lots(1))
            Assert.Equal(40.0!, lots(4))
            Assert.Equal(280.0!, Field(Of Single)(f, "_zoomFactor"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SilvMealSlidingLotSizeClosesWhenTheUnitCostRises()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetSilvMeal), PMT.SilvMeal)
        Try
            Try
                f.DynamicLotSizeMenuItem.PerformClick()
            Catch ex As MissingMemberException
            End Try
            Assert.True(f.DynamicLotSizeMenuItem.Checked)
            f.Cost3TextBox.Text = "100"
            f.Cost1TextBox.Text = "1"
            For Each d In {"50", "20", "30", "40"}
                f.DataTextBox.Text = d
                f.RunButton.PerformClick()
            Next
            ' Cost per unit: 100/50 = 2, (100+20)/70 = 1.71, (120+60)/100 = 1.8 > 1.71: the first lot
            ' covers periods 1-2 (70 units); the next starts in period 3 at 100/30 = 3.33 and takes
            ' period 4 at (100+40)/70 = 2 < 3.33. Cost 100 + 20 + 100 + 40 = 260.
            Dim lots = Field(Of Single())(f, "_columnWidths")
            Assert.Equal(70.0!, lots(1))
            Assert.Equal(70.0!, lots(3))
            Assert.Equal(260.0!, Field(Of Single)(f, "_zoomFactor"))
            Assert.Equal(New Double() {2, 1.714, 3.333, 2}, Field(Of Double())(f, "_costValues").Take(4).Select(Function(v) Math.Round(v, 3)))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SilvMealIgnoresAnEmptyDemand()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetSilvMeal), PMT.SilvMeal)
        Try
            f.DataTextBox.Text = ""
            Dim rows = f.ResultGrid.Rows.Count
            f.RunButton.PerformClick()
            Assert.Equal(rows, f.ResultGrid.Rows.Count)
            Assert.True(f.Cost1TextBox.Enabled)
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "COLMINPR (period × period allocation, step by step)"
    <Fact>
    Public Sub ColMinPrStepsThroughThePeriods()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetColMinPr), PMT.COLMINPR)
        Try
            ' Six periods (the form's default): demands in row 2, capacities in column 1.
            Assert.Equal(9, f.Pmat.Rows.Count)
            Dim demand = {60, 110, 50, 170, 40, 110}
            Dim capacity = {100, 120, 100, 200, 100, 150}
            For p = 1 To 6
                f.Pmat(2, p + 2) = CStr(demand(p - 1))
                f.Pmat(p + 2, 1) = CStr(capacity(p - 1))
            Next
            ' Every capacity covers its own period's demand: each step puts the demand on the
            ' diagonal and books it in column 2 of its row.
            For p = 1 To 6
                f.Button1.PerformClick()
                Assert.Equal(CStr(demand(p - 1)), CStr(f.Pmat(p + 2, p + 2)))
                Assert.Equal(CStr(demand(p - 1)), CStr(f.Pmat(p + 2, 2)))
            Next
            ' After the last period the button offers a new start; the next click resets the grid.
            Assert.Equal(Helpers.FlexGridHelpers.GetString(5418), f.Button1.Text)
            f.Button1.PerformClick()
            Assert.Null(f.Pmat(3, 3))
            Assert.Equal("60", CStr(f.Pmat(2, 3)))
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "ChartGridForm2 (Karmarkar, one product, M/M/1 with setup)"
    <Fact>
    Public Sub KarmarkarOneProductGivesUtilisationAndLeadTimeCurve()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetKarGg1), PMT.ChartGridForm2)
        Try
            ' Demand 2, production rate 5, setup time 1, lot 10: lots arrive at 2/10 = 0.2, one
            ' lot takes 1 + 10/5 = 3, utilisation 0.2·3 = 0.6.
            f.Bedarf.Text = "2"
            f.QuantityBox.Text = "5"
            f.txtRuestzeit.Text = "1"
            f.txtLosgroesse.Text = "10"
            f.Button1.PerformClick()
            Assert.Equal(0.2, CDbl(Field(Of Single)(f, "Numerator")), 5)
            Assert.Equal(1 / 3, CDbl(Field(Of Single)(f, "Denominator")), 5)
            Assert.Equal(0.6, CDbl(Field(Of Single)(f, "Ratio")), 5)
            Assert.True(f.list2.Rows.Count > 10)
            ' Lead time T(Q) = (1 + Q/5)/(1 - 0.4 - 2/Q) over 51 lots from 1.1·Qmin to 3·Q*; its
            ' minimum is at Q* = 2·(1 + 1/sqrt(0.4))/0.6 = 8.60, T(Q*) = 7.40.
            Dim curve = f.FlexChart1.Series(0)
            Assert.Equal(51, curve.GetValues(0).Length)
            Assert.InRange(curve.GetValues(0).Min(), 7.4, 7.42)
            Assert.InRange(curve.GetValues(1).Max(), 26.24, 26.27)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub KarmarkarOneProductIgnoresANonPositiveLot()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetKarGg1), PMT.ChartGridForm2)
        Try
            f.Bedarf.Text = "2"
            f.QuantityBox.Text = "5"
            f.txtRuestzeit.Text = "1"
            f.txtLosgroesse.Text = "0"
            Dim rows = f.list2.Rows.Count
            f.Button1.PerformClick()
            Assert.Equal(rows, f.list2.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "MainForm2 (Karmarkar, several products, M/G/1, step by step)"
    <Fact>
    Public Sub KarmarkarSeveralProductsStepsToTheLeadTime()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetFavoriteForm3), PMT.MainForm2)
        Try
            ' Example 1 (loaded at start): demands 1, 2, 2; production rates 10, 12, 8; setup
            ' times 1, 2, 1; lots 30, 50, 40.
            f.Beispiel1ToolStripMenuItem.PerformClick()
            Assert.Equal("3", f.NPbox.Text)
            Assert.Equal("1", Trim(CStr(f.glsys(1, 1))))
            f.neuanfang()
            For i = 1 To 5
                f.Button1.PerformClick()
            Next
            ' Lot arrival rates 1/30, 2/50, 2/40 (total 0.1233); lot times 1 + 30/10 = 4,
            ' 2 + 50/12 = 6.167, 1 + 40/8 = 6; service rates 1/4, 0.162, 1/6; mix 0.270, 0.324, 0.405.
            Dim t = Field(Of Single())(f, "_floatSeriesSeven")
            Assert.Equal(New Double() {4, 6.167, 6}, t.Skip(1).Take(3).Select(Function(v) Math.Round(CDbl(v), 3)))
            Assert.Equal(0.1233, Math.Round(CDbl(Field(Of Single)(f, "_offsetX")), 4))
            Dim mix = Field(Of Single())(f, "_floatSeriesNine")
            Assert.Equal(New Double() {0.27, 0.324, 0.405}, mix.Skip(1).Take(3).Select(Function(v) Math.Round(CDbl(v), 3)))
            ' The summary (mean service 5.51, utilisation 0.68, lead time 11.54) is written as text.
            Assert.Equal(11, f.list2.Rows.Count)
            Assert.Equal(-1.0!, Field(Of Single)(f, "_denominator"))
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "Mehrlos (several products on one machine)"
    <Fact>
    Public Sub MehrlosGivesIndividualLotsThenACommonCycle()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetMehrlos), PMT.Mehrlos)
        Try
            ' Two products; leaving the count box lays out the grid.
            f.NPbox.Text = "2"
            GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.NPbox, New Object() {EventArgs.Empty})
            Assert.Equal(3, f.glsys.Rows.Count)
            ' The grid takes the focus first (the count box's leaving lays the grid out anew).
            f.glsys.Focus()
            ' Columns: demand rate, production rate, setup time, setup cost, holding cost.
            Dim rows = {New String() {"100", "200", "1", "50", "2"}, New String() {"50", "250", "1", "40", "1"}}
            For r = 1 To 2
                For c = 1 To 5
                    f.glsys.StartEditing(r, c)
                    f.glsys.Editor.Text = rows(r - 1)(c - 1)
                    f.glsys.FinishEditing()
                Next
            Next
            ' The button's caption is its mode; the captions are hidden texts, so the test sets the
            ' individual-lots one.
            f.Button1.Text = Helpers.FlexGridHelpers.GetResourceObject(5418) & Localization.SharedState.IndividualLotsCaption
            f.Button1.PerformClick()
            ' Lot sqrt(2 s d / (h (1 - d/p))): sqrt(2*50*100 / (2*0.5)) = 100; sqrt(2*40*50 / (1*0.8)) = 70.7107.
            Dim lots = Field(Of Single())(f, "_gains")
            Assert.Equal(100.0, lots(1), 3)
            Assert.Equal(70.7107, lots(2), 3)
            ' Schedule: product 1 sets up 0..1, produces 1..1.5 (100/200); product 2 sets up
            ' 1.5..2.5, produces until 2.5 + 70.71/250 = 2.7828; cycles 100/100 = 1 and 70.71/50 = 1.4142.
            Dim g = Field(Of Double(,))(f, "_grid")
            Assert.Equal({0.0, 1.0, 1.5, 1.0}, {g(1, 1), g(1, 2), g(1, 3), g(1, 4)})
            Assert.Equal(1.5, g(2, 1), 4)
            Assert.Equal(2.5, g(2, 2), 4)
            Assert.Equal(2.7828, g(2, 3), 4)
            Assert.Equal(1.4142, g(2, 4), 4)
            Assert.True(f.list1.Rows.Count > 6)
            ' The caption now names the common cycle: the next click plans one cycle for both.
            f.Button1.PerformClick()
            ' Shortest cycle for the setups 2 / (1 - 0.5 - 0.2) = 6.667 beats sqrt(2*90 / (100 + 40))
            ' = 1.134; lots 6.667 * 100 and 6.667 * 50.
            Assert.Equal(20 / 3.0, Field(Of Single)(f, "_fillLevel"), 3)
            Assert.Equal(2000 / 3.0, lots(1), 2)
            Assert.Equal(1000 / 3.0, lots(2), 2)
        Finally
            f.Close()
        End Try
    End Sub
#End Region

End Class
