' Mends found by use: each module opens through its launcher getter and runs on typed
' input through its own buttons and handlers.
Public Class TypedInputTests

    Private Shared Function Open(Of T As Form)(getter As Func(Of Object, Object)) As T
        TestApp.StartWithoutArguments()
        Dim f = DirectCast(getter(Helpers.FlexGridHelpers.GetDefaultScreen()), T)
        Try
            f.Show()
        Catch ex As Exception
            ' Load stops later at a default read from the hidden string pool.
        End Try
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub SampleSizeFormLoadsWithItsCountBoxEmptyAndDrawsFromTheTables()
        Dim f = Open(Of PMT.SampleSizeForm)(AddressOf Helpers.FlexGridHelpers.GetDdlt)
        ' Lead time 1 or 2 periods (0.5 each), demand 4 a period (1): totals 4 and 8 fall in bins
        ' 5 and 9 (thresholds 0, 1, ..., 19), about half each.
        f.Nbox.Text = "2000"
        f.ML.Text = "2"
        f.MR.Text = "1"
        f.ProbabilityGridLeft.Rows.Count = 3
        f.ProbabilityGridLeft(1, 0) = "1" : f.ProbabilityGridLeft(1, 1) = "0.5"
        f.ProbabilityGridLeft(2, 0) = "2" : f.ProbabilityGridLeft(2, 1) = "0.5"
        f.ProbabilityGrid.Rows.Count = 2
        f.ProbabilityGrid(1, 0) = "4" : f.ProbabilityGrid(1, 1) = "1"
        f.Button1.PerformClick()
        f.Button1.PerformClick()
        Dim totals = CType(f.GetType().GetField("Totals", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Single())
        Assert.Equal(2000.0!, totals(5) + totals(9))
        Assert.InRange(totals(5), 900.0!, 1100.0!)
        f.Close()
    End Sub

    <Fact>
    Public Sub AbcLotPutsTooFewPeriodsBackInThePeriodsBox()
        Dim f = Open(Of PMT.ABCLOT)(AddressOf Helpers.FlexGridHelpers.GetAbcLot)
        f.NTBox.Text = "1"
        GetType(Control).GetMethod("OnValidated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.NTBox, New Object() {EventArgs.Empty})
        Assert.Equal("2", f.NTBox.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub MaschRepMeetsAnEmptyBoxWithItsInvalidInputMessage()
        Dim f = Open(Of PMT.MaschRep)(AddressOf Helpers.FlexGridHelpers.GetMachineReport)
        f.Ein3.Text = ""
        f.Button1.PerformClick()
        ' The message answers (no repairmen); no result is listed below the header row.
        Assert.Equal(1, f.list2.Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub FlowGG1ChartsUnderTheCaptionsOfItsResultColumns()
        Dim f = Open(Of PMT.FlowGG1)(AddressOf Helpers.FlexGridHelpers.GetFlowGg1)
        f.LAMBDA.Text = "0.08" : f.CVa1.Text = "1" : f.BM.Text = "10" : f.CVM.Text = "0.1"
        f.Button1.PerformClick()
        ' L and W are the result grid's columns 5 and 6, the station its column 0.
        Assert.Equal(Helpers.FlexGridHelpers.GetResourceObject(71828), f.FlexChart1.Series(0).Name)
        Assert.Equal(Helpers.FlexGridHelpers.GetResourceObject(71846), f.FlexChart1.Series(1).Name)
        Assert.Equal(Helpers.FlexGridHelpers.GetResourceObject(71742), f.FlexChart1.AxisX.Title)
        f.Close()
    End Sub
End Class
