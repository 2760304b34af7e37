' Acceptance sampling (QualKon, NCForm), process control (prozkon) and the support screens.
Public Class QualityTests

    Private Shared Function OpenQualKon() As PMT.QualKon
        TestApp.StartWithoutArguments()
        Dim f = DirectCast(Helpers.FlexGridHelpers.GetQualKon(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.QualKon)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' The plan 2 of 50: p runs to 10 (c + 1) / n = 0.6 in 200 steps, so grid row 11 is p = 0.03,
    ' n p = 1.5. Poisson: e^-1.5 (1 + 1.5 + 1.125) = 0.80885. Binomial: 0.97^50 + 50 0.03 0.97^49
    ' + 1225 0.0009 0.97^48 = 0.81080. AOQ from lots of 1000: 0.03 * 0.81080 * 950 / 1000 = 0.023107.
    <Fact>
    Public Sub QualKonDrawsTheOcCurveAndTheAoqOfThePlan()
        Dim f = OpenQualKon()
        Try
            Assert.Equal(50D, f.NumericUpDown2.Value)
            Assert.Equal(2D, f.NumericUpDown1.Value)
            Assert.Equal(0.03, CDbl(f.list1(11, 0)), 6)
            Assert.Equal(0.80885, CDbl(f.list1(11, 1)), 4)
            Assert.Equal(1.0, CDbl(f.list1(1, 1)), 6)
            Assert.Equal(201, f.FlexChart1.Series(0).Length)
            f.BinomialverteilungToolStripMenuItem.PerformClick()
            Assert.Equal(0.8108, CDbl(f.list1(11, 1)), 4)
            f.DurchschlupfAOQToolStripMenuItem.PerformClick()
            Assert.Equal(0.023107, CDbl(f.list1(11, 1)), 5)
            Assert.Equal(0.0, CDbl(f.list1(1, 1)), 6)
        Finally
            f.Close()
        End Try
    End Sub

    ' AQL 1 %, LTPD 6 %, alpha 5 %, beta 10 %: c = 2 meets alpha at n = 82 (n p = 0.82) and beta at
    ' n = 89 (n p = 5.34); between them n = 88 has the smallest sum of relative risk errors:
    ' P(X > 2 | 0.88) = 0.0596, P(X <= 2 | 5.28) = 0.1030, |0.0596-0.05|/0.05 + |0.1030-0.1|/0.1 = 0.22.
    <Fact>
    Public Sub NCFormFindsThePlanForBothRisks()
        TestApp.StartWithoutArguments()
        Dim nc = DirectCast(PMT.QualKon.GetFormHostForm(PMT.QualKon.GetSharedInstance()), PMT.NCForm)
        nc.Show()
        Application.DoEvents()
        Try
            Assert.Equal("0.01", nc.txtein1.Text)
            nc.Button1.PerformClick()
            Assert.Equal(2, AppResources.FontDefaults.AcceptanceNumber)
            Assert.Equal(88, AppResources.FontDefaults.SampleSize)
        Finally
            nc.Close()
        End Try
    End Sub

    <Fact>
    Public Sub QualKonRulesOfThePlanAndTheLot()
        Dim f = OpenQualKon()
        Try
            ' c may not exceed n.
            f.NumericUpDown2.Value = 1
            Assert.Equal(1D, f.NumericUpDown1.Value)
            ' c = n accepts every lot under the binomial, not under Poisson: e^-0.745 1.745 = 0.8284.
            Assert.Equal(0.82841, CDbl(f.list1(150, 1)), 5)
            f.BinomialverteilungToolStripMenuItem.PerformClick()
            Assert.Equal(1.0, CDbl(f.list1(150, 1)), 6)
            ' A lot smaller than the sample draws no AOQ curve and marks the lot size.
            f.NumericUpDown2.Value = 50
            f.NumericUpDown1.Value = 2
            f.lgbox.Text = "10"
            f.DurchschlupfAOQToolStripMenuItem.PerformClick()
            Assert.NotEqual("", f.ErrorProvider1.GetError(f.lgbox))
            Assert.Equal(0.8108, CDbl(f.list1(11, 1)), 4)
        Finally
            f.Close()
        End Try
        ' Poisson acceptance with c = 0 is e^-lambda.
        Assert.Equal(Math.Exp(-2), PMT.QualKon.PoissonAcceptance(0, 2), 12)
    End Sub

    <Fact>
    Public Sub NCFormHoldsProbabilitiesBetweenZeroAndOne()
        TestApp.StartWithoutArguments()
        Using nc As New PMT.NCForm()
            nc.Show()
            Application.DoEvents()
            nc.txtein1.Text = "1.5"
            nc.txtein2.Text = "-2"
            GetType(PMT.NCForm).GetMethod("OnAqlLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(nc, {nc, EventArgs.Empty})
            GetType(PMT.NCForm).GetMethod("OnLtpdLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(nc, {nc, EventArgs.Empty})
            Assert.Equal("1", nc.txtein1.Text)
            Assert.Equal("0", nc.txtein2.Text)
        End Using
    End Sub

    ' An emptied first box is left empty on leaving it, and calculating then searches no plan.
    <Fact>
    Public Sub NCFormLeavesAnEmptiedBoxAndSearchesNoPlan()
        TestApp.StartWithoutArguments()
        Using nc As New PMT.NCForm()
            nc.Show()
            Application.DoEvents()
            nc.txtein1.Text = ""
            GetType(PMT.NCForm).GetMethod("OnAqlLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(nc, {nc, EventArgs.Empty})
            nc.Button1.PerformClick()
            Assert.Equal("", nc.txtein1.Text)
            Assert.Equal(1, nc.list2.Rows.Count)
        End Using
    End Sub

    ' Three samples of five: 10 12 11 13 14 (mean 12, range 4), 11 11 12 10 11 (11, 2), 13 12 14 12
    ' 14 (13, 2). Grand mean 12, mean range 8/3. X chart: 12 +- 0.577 * 8/3 = 13.5387 / 10.4613;
    ' R chart: 2.114 * 8/3 = 5.6373 and 0 * 8/3 = 0.
    <Fact>
    Public Sub ProzkonDrawsTheControlChartsOfSamplesFromAFile()
        TestApp.StartWithoutArguments()
        Dim path = IO.Path.GetTempFileName()
        IO.File.WriteAllText(path, "7" & vbCrLf & "3;5" & vbCrLf & "10;11;13" & vbCrLf & "12;11;12" & vbCrLf & "11;12;14" & vbCrLf & "13;10;12" & vbCrLf & "14;11;14" & vbCrLf)
        Dim f = DirectCast(Helpers.FlexGridHelpers.GetProzkon(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.prozkon)
        f.Show()
        Application.DoEvents()
        Try
            f.Lesen(path)
            Assert.Equal("5", f.NPBox.Text)
            Assert.Equal(8, f.glsys.Rows.Count)
            Assert.Equal(5, f.glsys.Cols.Count)
            f.XKarteToolStripMenuItem.PerformClick()
            Assert.Equal(4, f.FlexChart1.Series.Count)
            Assert.Equal(13.0, f.FlexChart1.Series(0).GetValues(0)(3), 6)
            Assert.Equal(12.0, f.FlexChart1.Series(1).GetValues(0)(1), 6)
            Assert.Equal(10.4613, f.FlexChart1.Series(2).GetValues(0)(1), 4)
            Assert.Equal(13.5387, f.FlexChart1.Series(3).GetValues(0)(1), 4)
            f.RKarteToolStripMenuItem.PerformClick()
            Assert.False(f.XKarteToolStripMenuItem.Checked)
            Assert.Equal(2.0, f.FlexChart1.Series(0).GetValues(0)(2), 6)
            Assert.Equal(0.0, f.FlexChart1.Series(2).GetValues(0)(1), 6)
            Assert.Equal(5.6373, f.FlexChart1.Series(3).GetValues(0)(1), 4)
        Finally
            f.Close()
            IO.File.Delete(path)
        End Try
    End Sub

    ' The options dialog shows the settings and stores what is changed: menu font size, scaling of
    ' the network pictures, solver choice, the print scale choice and the tile colour on closing.
    <Fact>
    Public Sub OptionenShowsAndStoresTheSettings()
        TestApp.StartWithoutArguments()
        Helpers.FlexGridHelpers.FillTileColorNames()
        Geometry.UiDefaults.Scale10 = 12
        Geometry.UiDefaults.PaddingValue = Helpers.FlexGridHelpers.History.IndexOf("Red")
        Dim f = DirectCast(Helpers.FlexGridHelpers.GetOptionen(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.Optionen)
        ' The opener chooses the page (the launcher's options handler the third) before it opens.
        f.OptionTabs.SelectedIndex = 2
        f.Show()
        Application.DoEvents()
        Try
            Assert.Same(f.TabPage3, f.TabControl1.SelectedTab)
            Assert.Equal("12", f.txtMenuFontsize.Text)
            Assert.Equal("Red", CStr(f.CB_Tilecolor.SelectedItem))
            Assert.Equal(Color.White.ToArgb(), f.lblFarbTest.ForeColor.ToArgb())
            f.txtMenuFontsize.Text = "11"
            Assert.Equal(11.0, Geometry.UiDefaults.Scale10)
            f.rbSkalierungJa.PerformClick()
            Assert.True(PMT.Module1.afSkalierung)
            f.chkGAMS.Checked = Not Geometry.UiDefaults.IsActiveFlag
            Assert.Equal(f.chkGAMS.Checked, Geometry.UiDefaults.IsActiveFlag)
            f.rbFit.Checked = True
            Assert.True(Geometry.UiDefaults.ScaleToFitFlag)
            Assert.False(Geometry.UiDefaults.ScaleNoneFlag)
            f.CB_Tilecolor.SelectedItem = "LightYellow"
            Assert.Equal(Color.Black.ToArgb(), f.lblFarbTest.ForeColor.ToArgb())
        Finally
            f.Close()
        End Try
        Assert.Equal(Color.LightYellow.ToArgb(), Helpers.FlexGridHelpers.HighlightColor.ToArgb())
        Assert.Equal(Helpers.FlexGridHelpers.History.IndexOf("LightYellow"), Geometry.UiDefaults.PaddingValue)
        Assert.True(Geometry.UiDefaults.ScaleToFitFlag)
    End Sub

    ' A font size box cleared with Backspace keeps the size held until a number is typed.
    <Fact>
    Public Sub OptionenKeepsTheFontSizeOfAClearedBox()
        TestApp.StartWithoutArguments()
        Helpers.FlexGridHelpers.FillTileColorNames()
        Geometry.UiDefaults.Scale10 = 12
        Geometry.UiDefaults.PaddingValue = Helpers.FlexGridHelpers.History.IndexOf("Red")
        Dim f = Open(Of PMT.Optionen)(AddressOf Helpers.FlexGridHelpers.GetOptionen)
        Try
            f.txtMenuFontsize.Text = ""
            Assert.Equal(12.0, Geometry.UiDefaults.Scale10)
        Finally
            f.Close()
        End Try
    End Sub

    ' The help screen: a navigation group (back, language) and a help group (about, tutorials,
    ' support, user guide); the back tile closes it.
    <Fact>
    Public Sub HelpTilesShowTheirGroupsAndBackCloses()
        TestApp.StartWithoutArguments()
        Dim f = DirectCast(Helpers.FlexGridHelpers.GetHelpTile(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.frmHilfeKachel)
        f.Show()
        Application.DoEvents()
        Assert.Equal(2, f.C1TileControl1.Groups.Count)
        Assert.Equal(2, f.C1TileControl1.Groups(0).Tiles.Count)
        Assert.Equal(4, f.C1TileControl1.Groups(1).Tiles.Count)
        Assert.Equal("Info", f.C1TileControl1.Groups(1).Tiles(0).Text)
        Assert.Equal(Geometry.UiDefaults.RedColor.ToArgb(), f.C1TileControl1.Groups(1).Tiles(3).BackColor.ToArgb())
        f.C1TileControl1.Groups(0).Tiles(0).PerformClick()
        Application.DoEvents()
        Assert.True(f.IsDisposed OrElse Not f.Visible)
    End Sub

    ' About box and splash show the version of the program (1.0.0.0).
    <Fact>
    Public Sub AboutBoxAndSplashShowTheVersion()
        TestApp.StartWithoutArguments()
        Using about = DirectCast(Helpers.FlexGridHelpers.GetAboutBox1(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.AboutBox1)
            about.Show()
            Application.DoEvents()
            Assert.Equal("Version 1.0.0.0", about.LabelVersion.Text)
            Assert.False(about.TextBoxDescription.Visible)
        End Using
        Using splash As New PMT.SplashScreen1()
            splash.Show()
            Application.DoEvents()
            Assert.StartsWith("Version 1.0.0.0", splash.Version.Text)
            Assert.Equal("Label1", splash.ApplicationTitle1.Text)
        End Using
    End Sub

    ' Help opens the help file at the module's topic: HelpFilePath and the topic's entry of the
    ' topic table, which the launcher's start fills. Mono hands them to the help viewer that
    ' MONO_HELP_VIEWER names; here a script that writes down what it was given.
    <Fact>
    Public Sub HelpOpensTheModulesTopic()
        TestApp.StartWithoutArguments()
        Helpers.FlexGridHelpers.FillColorNames()
        Assert.Equal(Helpers.FlexGridHelpers.GetResourceString(245554), Helpers.FlexGridHelpers.ColorNames(31100))
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "pmt-help-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim viewer = IO.Path.Combine(dir, "viewer.sh")
        Dim seen = IO.Path.Combine(dir, "seen.txt")
        IO.File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$1"" > '" & seen & "'" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & viewer).WaitForExit()
        Dim before = Environment.GetEnvironmentVariable("MONO_HELP_VIEWER")
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        Dim f = OpenQualKon()
        Try
            f.HilfeAufrufen()
            For i = 1 To 50
                If IO.File.Exists(seen) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.Equal(CStr(Helpers.FlexGridHelpers.HelpFilePath) & Helpers.FlexGridHelpers.ColorNames(31100), IO.File.ReadAllText(seen).Trim())
        Finally
            f.Close()
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", before)
            IO.Directory.Delete(dir, True)
        End Try
    End Sub

    ' QualKon's "parameters n and c" opens NCForm as its dialog; the plan found there (c = 2,
    ' n = 88, see above) becomes QualKon's plan. A timer plays the user in the modal dialog.
    <Fact>
    Public Sub QualKonTakesThePlanFoundInNCForm()
        Dim f = OpenQualKon()
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each open As Form In Application.OpenForms
                                   If TypeOf open Is PMT.NCForm AndAlso open.Visible Then
                                       t.Stop()
                                       DirectCast(open, PMT.NCForm).Button1.PerformClick()
                                       open.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        Try
            t.Start()
            f.ParameterNUndCToolStripMenuItem.PerformClick()
            Assert.Equal(88D, f.NumericUpDown2.Value)
            Assert.Equal(2D, f.NumericUpDown1.Value)
            ' p = 10 * 3 / 88 * 10 / 200 at row 11; n p = 1.5 again, so Pa is e^-1.5 * 3.625.
            Assert.Equal(0.80885, CDbl(f.list1(11, 1)), 4)
        Finally
            t.Dispose()
            f.Close()
        End Try
    End Sub

    ' A sample size outside 2 to 10 is put back to the nearest bound and marked; data saved with
    ' Speichern reads back with Lesen.
    <Fact>
    Public Sub ProzkonRulesOfSampleSizeAndDataFiles()
        TestApp.StartWithoutArguments()
        Dim f = DirectCast(Helpers.FlexGridHelpers.GetProzkon(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.prozkon)
        f.Show()
        Application.DoEvents()
        Dim path = IO.Path.GetTempFileName()
        Dim again = IO.Path.GetTempFileName()
        Try
            f.NPBox.Text = "12"
            f.Button1.PerformClick()
            Assert.Equal("10", f.NPBox.Text)
            Assert.NotEqual("", f.ErrorProvider1.GetError(f.NPBox))
            f.NPBox.Text = "1"
            f.Button1.PerformClick()
            Assert.Equal("2", f.NPBox.Text)
            IO.File.WriteAllText(path, "7" & vbCrLf & "2;3" & vbCrLf & "1.5;4" & vbCrLf & "2.5;6" & vbCrLf & "3.5;5" & vbCrLf)
            f.Lesen(path)
            f.Speichern(again)
            Assert.Equal("7" & vbCrLf & "2;3" & vbCrLf & "1.500000;4.000000" & vbCrLf & "2.500000;6.000000" & vbCrLf & "3.500000;5.000000" & vbCrLf, IO.File.ReadAllText(again))
        Finally
            f.Close()
            IO.File.Delete(path)
            IO.File.Delete(again)
        End Try
    End Sub
End Class
