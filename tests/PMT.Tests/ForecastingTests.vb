Imports C1.Win.C1FlexGrid

' Forecasting and statistics: each module opened through its launcher getter, its inputs
' typed into its boxes and grids, its own buttons clicked, and its results read back.
Public Class ForecastingTests

    Private Shared Function Cell(grid As C1FlexGrid, row As Integer, col As Integer) As String
        Return CStr(grid(row, col))
    End Function

    Private Shared Function Num(grid As C1FlexGrid, row As Integer, col As Integer) As Double
        Return CDbl(grid(row, col))
    End Function

#Region "ExpoGl1"
    Private Shared Function OpenExpoGl1() As PMT.ExpoGl1
        TestApp.StartWithoutArguments()
        Dim f As PMT.ExpoGl1 = DirectCast(Helpers.FlexGridHelpers.GetExpoSetting(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.ExpoGl1)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Sub Observe(f As PMT.ExpoGl1, value As String)
        f.YMinTextBox.Text = value
        f.Button1.PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ExpoGl1SmoothsTheSeriesAndGivesTheMeanSquaredError()
        Dim f = OpenExpoGl1()
        Try
            ' Start value 10, alpha 0.5, actual values 20, 10, 30:
            ' forecasts 10, 15, 12.5, next 21.25; errors 10, -5, 17.5; MSE (100+25+306.25)/3.
            f.YStartTextBox.Text = "10"
            f.Alpha.Text = "0.5"
            Observe(f, "20")
            Observe(f, "10")
            Observe(f, "30")
            Dim g = f.C1FlexGrid1
            Assert.Equal(6, g.Rows.Count)
            Assert.Equal(20.0, Num(g, 1, 1))
            Assert.Equal(10.0, Num(g, 1, 2))
            Assert.Equal(15.0, Num(g, 2, 2))
            Assert.Equal(-5.0, Num(g, 2, 3))
            Assert.Equal(12.5, Num(g, 3, 2))
            Assert.Equal(17.5, Num(g, 3, 3))
            Assert.Equal(4.0, Num(g, 4, 0))
            Assert.Equal(21.25, Num(g, 4, 2))
            Assert.Equal(143.75, Num(g, 5, 1), 3)
            Assert.Equal(2, f.FlexChart1.Series.Count)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ExpoGl1ClosingHandlerRunsBeforeTheGridMenuWasOpened()
        Dim f = OpenExpoGl1()
        Try
            ' The grid's context menu was never opened, so it has no source control.
            GetType(PMT.ExpoGl1).GetMethod("OnFormClosing", BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly).Invoke(f, New Object() {f, New System.ComponentModel.CancelEventArgs()})
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub
#End Region

#Region "ExpoGl2"
    <Fact>
    Public Sub ExpoGl2SmoothsTwiceFromInterceptAndSlope()
        TestApp.StartWithoutArguments()
        Dim f As PMT.ExpoGl2 = DirectCast(Helpers.FlexGridHelpers.GetExpoGl2(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.ExpoGl2)
        f.Show()
        Application.DoEvents()
        Try
            ' a0 = 100, b0 = 10, alpha 0.5: S1(0) = 90, S2(0) = 80, forecast for period 1 = 110.
            ' y1 = 120: S1 = 105, S2 = 92.5, a = 117.5, b = 12.5, forecast 130, error 10.
            ' y2 = 125: S1 = 115, S2 = 103.75, a = 126.25, b = 11.25, forecast 137.5, error -5.
            f.BinZeroTextBox.Text = "100"
            f.BinOneTextBox.Text = "10"
            f.AlphaTextBox.Text = "0.5"
            f.YtTextBox.Text = "120"
            f.Button1.PerformClick()
            f.YtTextBox.Text = "125"
            f.Button1.PerformClick()
            Application.DoEvents()
            Dim g = f.Grid1
            Assert.Equal(4, g.Rows.Count)
            Assert.Equal(110.0, Num(g, 1, 1))
            Assert.Equal(120.0, Num(g, 1, 2))
            Assert.Equal(10.0, Num(g, 1, 3))
            Assert.Equal(130.0, Num(g, 2, 1))
            Assert.Equal(-5.0, Num(g, 2, 3))
            Assert.Equal(3.0, Num(g, 3, 0))
            Assert.Equal(137.5, Num(g, 3, 1))
            Assert.False(f.AlphaTextBox.Enabled)
            Assert.EndsWith(" 62.50", Cell(f.Grid2, f.Grid2.Rows.Count - 1, 0))
            Assert.Equal(2, f.FlexChart1.Series.Count)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub
#End Region

#Region "Holt"
    <Fact>
    Public Sub HoltSmoothsLevelAndTrend()
        TestApp.StartWithoutArguments()
        Dim f As PMT.Holt = DirectCast(Helpers.FlexGridHelpers.GetHolt(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.Holt)
        f.Show()
        Application.DoEvents()
        Try
            ' L(0) = 100, T(0) = 10, alpha 0.5, beta 0.2: forecast for period 1 = 110.
            ' y1 = 120: L = 115, T = 0.2 * 15 + 0.8 * 10 = 11, forecast 126, error 10.
            ' y2 = 130: L = 65 + 63 = 128, T = 0.2 * 13 + 0.8 * 11 = 11.4, forecast 139.4, error 4.
            f.Alpha.Text = "0.5"
            f.BETA.Text = "0.2"
            f.B00ein.Text = "100"
            f.B10ein.Text = "10"
            f.YT.Text = "120"
            f.Button1.PerformClick()
            f.YT.Text = "130"
            f.Button1.PerformClick()
            Application.DoEvents()
            Dim g = f.List1
            Assert.Equal(4, g.Rows.Count)
            Assert.Equal(110.0, Num(g, 1, 1))
            Assert.Equal(10.0, Num(g, 1, 3))
            Assert.Equal(126.0, Num(g, 2, 1))
            Assert.Equal(4.0, Num(g, 2, 3))
            Assert.Equal(139.4, Num(g, 3, 1), 3)
            Assert.EndsWith(" 58.00", Cell(f.List2, f.List2.Rows.Count - 1, 0))
            Assert.Equal(2, f.FlexChart1.Series.Count)
            Assert.Equal(1, f.FlexChart2.Series.Count)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub
#End Region

#Region "Winters"
    <Fact>
    Public Sub WintersSmoothsLevelTrendAndSeasonalFactors()
        TestApp.StartWithoutArguments()
        Dim f As PMT.Winters = DirectCast(Helpers.FlexGridHelpers.GetWinters(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.Winters)
        f.Show()
        Application.DoEvents()
        Try
            ' Season length 4, alpha = beta = gamma = 0.5, L(0) = 100, T(0) = 0, all start factors 1:
            ' forecast for period 1 = 100.
            ' y1 = 120: L = 60 + 50 = 110, T = 5, S = 0.5 * 120 / 110 + 0.5 = 1.045, forecast 115.
            ' y2 = 100: L = 50 + 57.5 = 107.5, T = -1.25 + 2.5 = 1.25, S = 0.965, forecast 108.75.
            ' Errors 20 and -15, MSE (400 + 225) / 2 = 312.5.
            Assert.Equal("0.2", f.Alpha.Text)
            f.Alpha.Text = "0.5"
            f.Beta.Text = "0.5"
            f.Gamma.Text = "0.5"
            f.B00EIN.Text = "100"
            f.B10EIN.Text = "0"
            For Each box In {f.Sf1, f.Sf2, f.Sf3, f.Sf4}
                box.Text = "1"
            Next
            f.YT.Text = "120"
            f.Button1.PerformClick()
            f.YT.Text = "100"
            f.Button1.PerformClick()
            Application.DoEvents()
            Dim g = f.List1
            Assert.Equal(4, g.Rows.Count)
            Assert.Equal(110.0, Num(g, 2, 2))
            Assert.Equal(5.0, Num(g, 2, 3))
            Assert.Equal(1.045, Num(g, 2, 4))
            Assert.Equal(100.0, Num(g, 2, 5))
            Assert.Equal(107.5, Num(g, 3, 2))
            Assert.Equal(1.25, Num(g, 3, 3))
            Assert.Equal(0.965, Num(g, 3, 4))
            Assert.Equal(115.0, Num(g, 3, 5))
            Assert.EndsWith(" 312.50", Cell(f.List2, f.List2.Rows.Count - 1, 0))
            Assert.Contains("= 108.75", Cell(f.List2, f.List2.Rows.Count - 2, 0))
            Assert.False(f.Gamma.Enabled)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub
#End Region

#Region "ZeitReih"
    <Fact>
    Public Sub ZeitReihStepsFromMomentsToSeasonalFactorsAndTrend()
        TestApp.StartWithoutArguments()
        ' The program's start (licence dialog) sets the UI culture the statistics step reads.
        Localization.SharedState.SharedSlot001 = Globalization.CultureInfo.CurrentUICulture
        Dim f As PMT.ZeitReih = DirectCast(Helpers.FlexGridHelpers.GetTimeRange(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.ZeitReih)
        f.Show()
        Application.DoEvents()
        Try
            ' The first example has 28 periods and season length 4; its values are typed over with
            ' seven seasons of 10, 20, 30, 40: mean 25, variance 750 - 625 = 125; every centred
            ' moving average is 25, so the ratios are 0.4, 0.8, 1.2, 1.6 and so are the seasonal
            ' factors (they sum to 4); the deseasonalised series is 25 throughout: trend 25 + 0 t.
            f.NTBox.Text = "4"
            f.NPBox.Text = "28"
            Dim values = {10, 20, 30, 40}
            For i = 1 To 28
                f.Ergeb(i, 1) = values((i - 1) Mod 4).ToString()
            Next
            f.Button1.PerformClick()
            Application.DoEvents()
            Assert.Equal(25.0, Geometry.UiDefaults.SeriesMean, 4)
            Assert.Equal(Math.Sqrt(125), Geometry.UiDefaults.SeriesStandardDeviation, 3)
            Assert.True(f.ComboBox1.Visible)
            For i = 1 To 5
                f.Button1.PerformClick()
                Application.DoEvents()
            Next
            Assert.Equal(0.4, Num(f.Ergeb, 1, 4), 4)
            Assert.Equal(1.6, Num(f.Ergeb, 8, 4), 4)
            Dim factors = DirectCast(Geometry.UiDefaults.SeasonFactors, Single())
            Assert.Equal(0.4, factors(1), 4)
            Assert.Equal(0.8, factors(2), 4)
            Assert.Equal(1.2, factors(3), 4)
            Assert.Equal(1.6, factors(4), 4)
            Assert.Equal(25.0, Geometry.UiDefaults.ChartMinimum, 3)
            Assert.Equal(0.0, Geometry.UiDefaults.ChartAmplitude, 3)
            Assert.Contains(f.ComboBox1.Items.Cast(Of Object)(), Function(o) CStr(o).StartsWith("[InterceptLabel]25"))
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub
#End Region

#Region "MultRegression"
    <Fact>
    Public Sub MultRegressionFitsInterceptAndTrend()
        TestApp.StartWithoutArguments()
        Dim f As PMT.MultRegression = DirectCast(Helpers.FlexGridHelpers.GetMultRegression(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.MultRegression)
        f.Show()
        Application.DoEvents()
        Try
            ' Five observations, predictors x1 = 1 (intercept) and x2 = t, y = 5, 8, 9, 10, 13:
            ' slope Sxy / Sxx = 18 / 10 = 1.8, intercept 9 - 1.8 * 3 = 3.6; fitted 5.4, 7.2, 9, 10.8,
            ' 12.6; residuals -0.4, 0.8, 0, -0.8, 0.4.
            f.TbUnabVariablen.Text = "2"
            f.TbBeobachtungen.Text = "5"
            f.TbBeobachtungen.Focus()
            f.Button1.Focus()
            Application.DoEvents()
            Dim g = f.Ergeb
            Assert.Equal(6, g.Rows.Count)
            Assert.Equal(9, g.Cols.Count)
            Dim y = {5, 8, 9, 10, 13}
            For t = 1 To 5
                g(t, 1) = y(t - 1).ToString()
                g(t, 2) = "1"
                g(t, 3) = t.ToString()
            Next
            f.Button1.PerformClick()
            Application.DoEvents()
            Assert.Equal(3.6, CDbl(g(0, 2)), 4)
            Assert.StartsWith("1.8", CStr(g(0, 3)))
            Assert.Equal(5.4, Num(g, 1, 4), 4)
            Assert.Equal(12.6, Num(g, 5, 4), 4)
            Assert.Equal(0.8, Num(g, 2, 5), 4)
            Assert.Equal(-0.8, Num(g, 4, 5), 4)
            Assert.Equal(Localization.SharedState.ResetCaption, f.Button1.Text)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub
#End Region

#Region "Rules and branches"
    <Fact>
    Public Sub ExpoGl1WaitsForThreePeriodsAndResmoothsWhenTheSliderMoves()
        Dim f = OpenExpoGl1()
        Try
            f.YStartTextBox.Text = "10"
            f.Alpha.Text = "0.5"
            Dim rowsBefore = f.C1FlexGrid1.Rows.Count
            Observe(f, "20")
            Observe(f, "10")
            ' Fewer than three periods: nothing is smoothed or shown yet.
            Assert.Equal(rowsBefore, f.C1FlexGrid1.Rows.Count)
            Observe(f, "30")
            Assert.Equal(6, f.C1FlexGrid1.Rows.Count)
            ' The sensitivity option shows the alpha slider, which starts at 15 (alpha 0.15).
            Assert.Equal(15, f.HScrollBar1.Value)
            Assert.False(f.HScrollBar1.Visible)
            f.SensitivitaetsanalyseMenuItem.PerformClick()
            Assert.True(f.HScrollBar1.Visible)
            ' The slider gives alpha in hundredths: 100 is alpha 1, so each forecast is the last
            ' actual value: 10, 20, 10, next 30; errors 10, -10, 20; MSE 600 / 3 = 200.
            f.HScrollBar1.Value = 100
            Application.DoEvents()
            Assert.Equal("1", f.Alpha.Text)
            Assert.Equal(20.0, Num(f.C1FlexGrid1, 2, 2))
            Assert.Equal(30.0, Num(f.C1FlexGrid1, 4, 2))
            Assert.Equal(200.0, Num(f.C1FlexGrid1, 5, 1), 3)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ExpoGl1AlphaBoxLeftEmptyTakesTheSliderAlpha()
        Dim f = OpenExpoGl1()
        Try
            f.HScrollBar1.Value = 30
            f.Alpha.Text = ""
            GetType(PMT.ExpoGl1).GetMethod("OnAlphaLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
            Assert.Equal(Format(0.3F, ""), f.Alpha.Text)
            Assert.Equal(30, f.HScrollBar1.Value)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ExpoGl2CountsErrorsInClassesOfTheChosenWidth()
        TestApp.StartWithoutArguments()
        Dim f As PMT.ExpoGl2 = DirectCast(Helpers.FlexGridHelpers.GetExpoGl2(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.ExpoGl2)
        f.Show()
        Application.DoEvents()
        Try
            f.BinZeroTextBox.Text = "100"
            f.BinOneTextBox.Text = "10"
            f.AlphaTextBox.Text = "0.5"
            f.YtTextBox.Text = "120"
            f.Button1.PerformClick()
            ' Error 10 in classes of width 5: one class [10, 15), centre 12.5.
            Assert.Equal(New Double() {12.5}, f.FlexChart2.Series(0).GetValues(1))
            ' Bin width plus doubles the width to 10; errors 10 and -5 fall in [-10, 0) and [10, 20).
            f.BinWidthPlusMenuItem.PerformClick()
            f.YtTextBox.Text = "125"
            f.Button1.PerformClick()
            Assert.Equal(New Double() {-5, 5, 15}, f.FlexChart2.Series(0).GetValues(1))
            Assert.Equal(New Double() {1, 0, 1}, f.FlexChart2.Series(0).GetValues(0))
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub WintersTakesOnlySeasonsOfFourOrTwelve()
        TestApp.StartWithoutArguments()
        Dim f As PMT.Winters = DirectCast(Helpers.FlexGridHelpers.GetWinters(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.Winters)
        f.Show()
        Application.DoEvents()
        Try
            f.NZein.Focus()
            f.NZein.Text = "7"
            f.YT.Focus()
            Application.DoEvents()
            Assert.Equal("4", f.NZein.Text)
            Assert.False(f.Sf5.Visible)
            f.NZein.Focus()
            f.NZein.Text = "12"
            f.YT.Focus()
            Application.DoEvents()
            Assert.True(f.Sf12.Visible)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ZeitReihExampleTwoLoadsThreeYearsOfMonths()
        TestApp.StartWithoutArguments()
        Dim f As PMT.ZeitReih = DirectCast(Helpers.FlexGridHelpers.GetTimeRange(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.ZeitReih)
        f.Show()
        Application.DoEvents()
        Try
            f.Beispiel2ToolStripMenuItem.PerformClick()
            Application.DoEvents()
            Assert.Equal(37, f.Ergeb.Rows.Count)
            ' The button starts the step sequence again at its first step.
            Assert.Equal(Helpers.FlexGridHelpers.BoxInt(5418) & Localization.SharedState.DetailTitle, f.Button1.Text)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MultRegressionSecondClickResets()
        TestApp.StartWithoutArguments()
        Dim f As PMT.MultRegression = DirectCast(Helpers.FlexGridHelpers.GetMultRegression(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.MultRegression)
        f.Show()
        Application.DoEvents()
        Try
            f.TbUnabVariablen.Text = "2"
            f.TbBeobachtungen.Text = "4"
            f.TbBeobachtungen.Focus()
            f.Button1.Focus()
            Application.DoEvents()
            Dim y = {3, 5, 8, 8}
            For t = 1 To 4
                f.Ergeb(t, 1) = y(t - 1).ToString()
                f.Ergeb(t, 2) = "1"
                f.Ergeb(t, 3) = t.ToString()
            Next
            f.Button1.PerformClick()
            ' Slope (Sxy / Sxx) = 9 / 5 = 1.8, intercept 6 - 1.8 * 2.5 = 1.5.
            Assert.Equal(1.5, CDbl(f.Ergeb(0, 2)), 4)
            Assert.Equal(Localization.SharedState.ResetCaption, f.Button1.Text)
            f.Button1.PerformClick()
            Assert.Equal(Localization.SharedState.CalculateCaption, f.Button1.Text)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    ' A cleared predictor box takes the default of 2 predictors: the box shows it, the grid gets
    ' its 9 columns, and the fit (intercept 1.5, see above) and the reset run on it.
    <Fact>
    Public Sub MultRegressionTakesTwoPredictorsForAClearedBox()
        Dim f = Open(Of PMT.MultRegression)(AddressOf Helpers.FlexGridHelpers.GetMultRegression)
        Try
            f.TbUnabVariablen.Text = ""
            f.TbBeobachtungen.Text = "4"
            f.TbBeobachtungen.Focus()
            f.Button1.Focus()
            Application.DoEvents()
            Assert.Equal("2", f.TbUnabVariablen.Text)
            Assert.Equal(9, f.Ergeb.Cols.Count)
            Dim y = {3, 5, 8, 8}
            For t = 1 To 4
                f.Ergeb(t, 1) = y(t - 1).ToString()
                f.Ergeb(t, 2) = "1"
                f.Ergeb(t, 3) = t.ToString()
            Next
            f.Button1.PerformClick()
            Assert.Equal(1.5, CDbl(f.Ergeb(0, 2)), 4)
            f.Button1.PerformClick()
            Assert.Equal(Localization.SharedState.CalculateCaption, f.Button1.Text)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub
#End Region

#Region "Launcher"
    ''' <summary>
    ''' Each forecasting and statistics tile opens its module; the module's window is closed again
    ''' as soon as it shows.
    ''' </summary>
    <Fact>
    Public Sub TheirTilesOpenTheModules()
        TestApp.StartWithoutArguments()
        Localization.SharedState.SharedSlot001 = Globalization.CultureInfo.CurrentUICulture
        Dim cases As New Dictionary(Of Integer, Type) From {
            {239214, GetType(PMT.ExpoGl1)}, {239196, GetType(PMT.ExpoGl2)}, {239184, GetType(PMT.Holt)},
            {239166, GetType(PMT.Winters)}, {239232, GetType(PMT.ZeitReih)}, {239584, GetType(PMT.MultRegression)}}
        Using main As New PMT.PMTMain()
            main.Show()
            Application.DoEvents()
            Dim tiles = main.C1TileControl1.Groups.Cast(Of C1.Win.C1Tile.Group)().SelectMany(Function(g) g.Tiles.Cast(Of C1.Win.C1Tile.Tile)()).ToList()
            For Each c In cases
                Dim opened As Form = Nothing
                Dim wanted = c.Value
                Dim closer As New Timer With {.Interval = 100}
                AddHandler closer.Tick, Sub()
                                            Dim found = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) wanted.IsInstanceOfType(f))
                                            If found IsNot Nothing Then
                                                opened = found
                                                found.Close()
                                            End If
                                        End Sub
                closer.Start()
                tiles.First(Function(t) t.Text = Helpers.FlexGridHelpers.GetItemByIndex(c.Key)).PerformClick()
                closer.Stop()
                Assert.IsType(wanted, opened)
            Next
        End Using
    End Sub
#End Region

End Class
