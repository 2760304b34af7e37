' Capacitated and multi-level lot sizing, MRP, the graph editor, load factors, ABC analysis.
Public Class MultiLevelLotSizingTests

    Private Shared Function Forms() As Object
        TestApp.StartWithoutArguments()
        Return Helpers.FlexGridHelpers.GetDefaultScreen()
    End Function

    ' The MRP screens share the product structure (Geometry.UiDefaults) as the program does;
    ' a test starts from the state of a fresh start.
    Private Shared Sub FreshStructure()
        For i = 0 To 30
            For j = 0 To 30
                Geometry.UiDefaults.Slots(i, j) = 0
            Next
            Geometry.UiDefaults.Factors(i) = 0
            Geometry.UiDefaults.ChildCounts(i) = 0
            Geometry.UiDefaults.Durations(i) = 0
        Next
        For k = 0 To 900
            Geometry.UiDefaults.LinkTable(k, 1) = 0
            Geometry.UiDefaults.LinkTable(k, 2) = 0
        Next
        Geometry.UiDefaults.MaxIndex = 0
        Geometry.UiDefaults.LinkCount = 0
    End Sub

    Private Shared Sub ShowForm(f As Form)
        Try
            f.Show()
        Catch ex As InvalidCastException
            ' A sample count read from the hidden string pool is a placeholder, not a number.
        End Try
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub AbcAnalysisSortsValuesAndCumulatesShares()
        Dim f As PMT.ChartReportForm = Helpers.FlexGridHelpers.GetAbc(Forms())
        ShowForm(f)
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, "20" & vbCrLf & "50" & vbCrLf & "30" & vbCrLf)
        f.DatenLesen(file)
        Dim g = f.glsys
        Assert.Equal("3", f.NPbox.Text)
        ' Sorted by value: item 2 (50), item 3 (30), item 1 (20).
        Assert.Equal({"2", "3", "1"}, {CStr(g(1, 2)), CStr(g(2, 2)), CStr(g(3, 2))})
        Assert.Equal({"50", "80", "100"}, {CStr(g(1, 5)), CStr(g(2, 5)), CStr(g(3, 5))})
        Assert.Equal(0.5, CDbl(g(1, 6)), 6)
        Assert.Equal(0.8, CDbl(g(2, 6)), 6)
        Assert.Equal(1.0, CDbl(g(3, 6)), 6)
        Assert.Equal(1 / 3, CDbl(g(1, 4)), 5)
        f.Close()
    End Sub

    <Fact>
    Public Sub LoadFactorsMultiplyCoefficientsByTheProgram()
        Dim f As PMT.ChartGridForm = Helpers.FlexGridHelpers.GetHpprGr(Forms())
        f.Show()
        Application.DoEvents()
        ' Sample: 3 resources x 2 products (0.4 1.6 / 0.6 2.4 / 2 2), program 2 products x 6 periods.
        Dim r = f.ResultGrid
        Assert.Equal(4, r.Rows.Count)
        Assert.Equal(7, r.Cols.Count)
        ' 0.4*100 + 1.6*40 = 104; 2*100 + 2*40 = 280; 2.4*0 + 0.6*80 = 48.
        Assert.Equal(3, f.FlexChart1.Series.Count)
        Assert.Equal(104.0, f.FlexChart1.Series(0).GetValues(0)(0), 3)
        ' A new coefficient typed into the left matrix: resource 1 needs 1.0 of product 1.
        Dim g = f.FormatGrid2
        g.StartEditing(1, 1)
        g.Editor.Text = "1"
        g.FinishEditing()
        f.Button1.PerformClick()
        Assert.Equal(164.0, f.FlexChart1.Series(0).GetValues(0)(0), 3)
        f.Close()
    End Sub

    <Fact>
    Public Sub GrossRequirementsSolveTheGozintoEquations()
        Forms()
        FreshStructure()
        Dim f As PMT.Talteno = Helpers.FlexGridHelpers.GetTalteno(Forms())
        f.Show()
        Application.DoEvents()
        ' Sample: product 1 (demand 10) needs 3 of part 2; part 3 goes 2 into 1 and 1 into 2.
        ' x1 = 10, x2 = 3*x1 = 30, x3 = 2*x1 + x2 = 50.
        f.Button1.PerformClick()
        f.Button1.PerformClick()
        Dim r = f.ergeb
        Assert.Equal(10.0, CDbl(r(1, 4)), 3)
        Assert.Equal(30.0, CDbl(r(2, 4)), 3)
        Assert.Equal(50.0, CDbl(r(3, 4)), 3)
        f.Close()
    End Sub

    <Fact>
    Public Sub PlspOpensWithItsSampleCosts()
        Dim f As PMT.GanttChartForm2 = Helpers.FlexGridHelpers.GetPlsp(Forms())
        ' The count boxes show the hidden number format, so leaving them warns; the box is closed.
        Dim shown As New List(Of String)
        Dim closer = CloseMessageBoxes(shown)
        ' The sizers' layouts are hidden pool strings; the test gives each one of three rows.
        f.C1Sizer1.GridDefinition = "10:False:False;45:False:False;45:False:False" & vbTab & "100:False:False"
        f.C1Sizer2.GridDefinition = "10:False:False;45:False:False;45:False:False" & vbTab & "100:False:False"
        f.Show()
        Application.DoEvents()
        ' Sample 1: three products with setup costs 400, 150, 100 and holding costs 2, 1.5, 1.
        Dim c = f.fgKosten
        Assert.Equal({"400", "150", "100"}, {CStr(c(1, 1)), CStr(c(2, 1)), CStr(c(3, 1))})
        Assert.Equal({"2", "1.5", "1"}, {CStr(c(1, 2)), CStr(c(2, 2)), CStr(c(3, 2))})
        f.Close()
        Application.DoEvents()
        closer.Stop()
    End Sub

    ' Closes the message boxes a calculation shows at its end (a modal box would block the test).
    Private Shared Function CloseMessageBoxes(texts As List(Of String)) As Timer
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each o As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If o.GetType().Name = "MessageBoxForm" Then texts.Add(o.Text) : o.Close()
                                    Next
                                End Sub
        closer.Start()
        Return closer
    End Function

    Private Shared Function Field(Of T)(o As Object, name As String) As T
        Return CType(o.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(o), T)
    End Function

    <Fact>
    Public Sub MrpLotForLotOffsetsNetRequirementsByLeadTime()
        Forms()
        FreshStructure()
        Dim f As PMT.DISPOSTF = Helpers.FlexGridHelpers.GetDisposTf(Forms())
        f.Show()
        Application.DoEvents()
        f.Beispiel1MenuItem.PerformClick()
        ' The sample's period count comes from the hidden string pool: type it.
        f.NpBox.Text = "8"
        f.LotForLotMenuItem.PerformClick()
        Dim shown As New List(Of String)
        Dim closer = CloseMessageBoxes(shown)
        ' Steps: low-level codes, demand, stock, safety stock, two more inputs, then the run.
        For k = 1 To 7
            f.Button1.PerformClick()
        Next
        closer.Stop()
        Assert.Single(shown)
        ' Planned orders (the grid shows them in a hidden format): item 1 needs 35 in period 8,
        ' has 10 - 5 safety = 5, lead time 1: 30 in period 7. Item 2 (2 per item 1, stock 15 - 5,
        ' lead time 2): 60 - 10 = 50 in period 5. Item 6 (2 per item 3, lead time 3): 2 * 75 - 5
        ' = 145 in period 3. Item 4 (2 per item 2 and 2 per item 6): 290 - 5 = 285 in period 2 and
        ' 100 in period 4.
        Dim orders = Field(Of Long(,))(f, "CostMatrix")
        Assert.Equal(30L, orders(1, 7))
        Assert.Equal(50L, orders(2, 5))
        Assert.Equal(75L, orders(3, 6))
        Assert.Equal(285L, orders(4, 2))
        Assert.Equal(100L, orders(4, 4))
        Assert.Equal(145L, orders(5, 3))
        Assert.Equal(75L, orders(5, 4))
        Assert.Equal(145L, orders(6, 3))
        Assert.Equal(120L, orders(7, 1))
        f.Close()
    End Sub

    <Fact>
    Public Sub MultiLevelLotSizingMergesTheCheapestLotFirst()
        Forms()
        FreshStructure()
        Dim f As PMT.NIPPA = Helpers.FlexGridHelpers.GetFavoriteForm1(Forms())
        Dim shown As New List(Of String)
        Dim closer = CloseMessageBoxes(shown)
        f.Show()
        Application.DoEvents()
        ' Sample: item 1 (setup 400, holding 1) has lots 5 12 8 9 7 19 11 9 in periods 1-8; item 3
        ' needs one per item 1 on top of its own 38 45 34 40 42 48 35 38.
        f.Button1.PerformClick()
        Dim g = f.glsys
        Assert.Equal(Helpers.FlexGridHelpers.GetObjectByIndex(5418) & Localization.SharedState.ButtonSuffix3, f.Button1.Text)
        ' The next step shows the lots; then each step merges one lot. First: the lot of 7 in
        ' period 5 goes into period 4 (7 units held one period, the cheapest merge); item 3
        ' follows it: 49 + 7 and 49 - 7.
        f.Button1.PerformClick()
        Assert.Equal({"9", "7"}, {CStr(g(1, 4)), CStr(g(1, 5))})
        f.Button1.PerformClick()
        Assert.Equal({"16", "0"}, {CStr(g(1, 4)), CStr(g(1, 5))})
        Assert.Equal({"56", "42"}, {CStr(g(3, 4)), CStr(g(3, 5))})
        ' Second step: the lot of 8 in period 3 goes into period 2 (12 + 8).
        f.Button1.PerformClick()
        Assert.Equal({"20", "0"}, {CStr(g(1, 2)), CStr(g(1, 3))})
        closer.Stop()
        f.Close()
    End Sub

    <Fact>
    Public Sub CapacitatedLotSizingAbcHeuristicKeepsCapacityAndMergesCheapLots()
        Dim f As PMT.ABCLOT = Helpers.FlexGridHelpers.GetAbcLot(Forms())
        ' The sizer's layout is a hidden pool string; the test gives it one of three rows.
        f.C1Sizer1.GridDefinition = "10:False:False;45:False:False;45:False:False" & vbTab & "100:False:False"
        f.Show()
        Application.DoEvents()
        ' Sample 1: product 1 (setup 100, holding 4) needs 110 49 0 82 40 65, product 2 (setup 50,
        ' holding 1) 48 75 15 10 15 70; capacity 160 in periods 1-4 and 120 in 5-6, one unit each.
        Assert.Equal("110", CStr(f.glsys(1, 1)))
        f.BearbeitenToolStripMenuItem.PerformClick()
        Dim lots = Field(Of Single(,))(f, "_costMatrix")
        ' Product 1 stays lot-for-lot: holding 49 units a period (196) costs more than a setup.
        Assert.Equal({110.0F, 49, 0, 82, 40, 65}, {lots(1, 1), lots(1, 2), lots(1, 3), lots(1, 4), lots(1, 5), lots(1, 6)})
        ' Product 2: periods 3 and 4 join period 2 (holding 15 + 2 * 10 = 35 < setup 50), and 15 of
        ' period 6 move to period 5, as period 6 needs 65 + 70 = 135 > 120.
        Assert.Equal({48.0F, 100, 0, 0, 30, 55}, {lots(2, 1), lots(2, 2), lots(2, 3), lots(2, 4), lots(2, 5), lots(2, 6)})
        f.Close()
    End Sub

    <Fact>
    Public Sub MrpInteractiveModeShowsEachLevelInItsMessageBox()
        Forms()
        FreshStructure()
        Dim f As PMT.DISPOSTF = Helpers.FlexGridHelpers.GetDisposTf(Forms())
        f.Show()
        Application.DoEvents()
        f.Beispiel1MenuItem.PerformClick()
        f.NpBox.Text = "8"
        f.InteraktivCheckBox.Checked = True
        ' The low-level code step shows diaMessage for each link it walks; close each one.
        Dim shown As New List(Of String)
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each o As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If TypeOf o Is PMT.diaMessage Then shown.Add(CType(o, PMT.diaMessage).Label1.Text) : o.Close()
                                    Next
                                End Sub
        closer.Start()
        f.Button1.PerformClick()
        closer.Stop()
        ' A message for each link walked, at least one per link of the graph.
        Assert.True(shown.Count >= 7)
        Assert.All(shown, Sub(t) Assert.Contains(Localization.SharedState.LevelLabel, t))
        ' Low-level codes (longest path from the end product): 1 at 0; 2 and 3 at 1; 5 and 6
        ' at 2 (5 goes into 3 and into 2); 4 at 3 (4 goes into 6); 7 at 3 (7 goes into 6).
        Dim codes = Field(Of Integer())(f, "_demandQuantities")
        Assert.Equal({0, 1, 1, 3, 2, 2, 3}, {codes(1), codes(2), codes(3), codes(4), codes(5), codes(6), codes(7)})
        f.InteraktivCheckBox.Checked = False
        f.Close()
    End Sub

    <Fact>
    Public Sub MrpSampleOneKeepsEveryLinkThroughTheGozintoHandOver()
        Forms()
        FreshStructure()
        Dim f As PMT.DISPOSTF = Helpers.FlexGridHelpers.GetDisposTf(Forms())
        f.Show()
        Application.DoEvents()
        f.Beispiel1MenuItem.PerformClick()
        ' The Gozinto menu hands the links to the graph editor and takes them back; the editor
        ' stops on a hidden font name, so the hand-over and the take-back run here alone. Item 7
        ' goes once into item 6 before and after.
        f.DatenUebergabe()
        f.DatenUebernahme()
        Assert.Equal(1.0F, CSng(Geometry.UiDefaults.Slots(7, 6)))
        Assert.Equal(2.0F, CSng(Geometry.UiDefaults.Slots(4, 6)))
        f.Close()
    End Sub

    <Fact>
    Public Sub AbcAnalysisOfZeroValuesKeepsSharesAtZero()
        Dim f As PMT.ChartReportForm = Helpers.FlexGridHelpers.GetAbc(Forms())
        ShowForm(f)
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, "0" & vbCrLf & "0" & vbCrLf)
        f.DatenLesen(file)
        ' A zero total gives each item a value share of 0 (no division by zero); the item share
        ' still grows by a half per item.
        Assert.Equal({0.0, 0.0}, {CDbl(f.glsys(1, 6)), CDbl(f.glsys(2, 6))})
        Assert.Equal(0.5, CDbl(f.glsys(1, 4)), 5)
        f.Close()
    End Sub

    <Fact>
    Public Sub GozintoEquationsAlternateBetweenSetupAndSolve()
        Forms()
        FreshStructure()
        Dim f As PMT.Talteno = Helpers.FlexGridHelpers.GetTalteno(Forms())
        f.Show()
        Application.DoEvents()
        Assert.Equal(Localization.SharedState.SetupText, f.Button1.Text)
        ' Setup: the result grid shows I - A (diagonal 1, the quantities negated).
        f.Button1.PerformClick()
        Assert.Equal(Localization.SharedState.SolveText, f.Button1.Text)
        Assert.Equal({1.0, -3.0, -2.0}, {CDbl(f.ergeb(1, 1)), CDbl(f.ergeb(2, 1)), CDbl(f.ergeb(3, 1))})
        f.Button1.PerformClick()
        Assert.Equal(Localization.SharedState.SetupText, f.Button1.Text)
        f.Close()
    End Sub
End Class
