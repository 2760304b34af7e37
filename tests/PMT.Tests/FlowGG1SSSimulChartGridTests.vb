' Mends of FlowGG1, SSSimul and ChartGridForm, each run through its form as the
' module's own tests open it.
Public Class FlowGG1SSSimulChartGridTests

    <Fact>
    Public Sub FlowGG1RefusesAStepWithAnEmptyServiceTimeBox()
        Dim f = OpenPastLoadErrors(Of PMT.FlowGG1)(AddressOf Helpers.FlexGridHelpers.GetFlowGg1)
        Try
            f.LAMBDA.Text = "0.08"
            f.CVa1.Text = "1"
            f.BM.Text = ""
            f.CVM.Text = "0.1"
            ' The empty box is refused with the step's message (answered by TestApp); no step is
            ' added and Lambda stays open.
            f.Button1.PerformClick()
            Assert.True(f.LAMBDA.Enabled)
            Assert.Equal(0, CInt(GetType(PMT.FlowGG1).GetField("CurrentIndex", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
            f.BM.Text = "10"
            f.Button1.PerformClick()
            Assert.False(f.LAMBDA.Enabled)
            Assert.Equal(2.416, f.FlexChart1.Series(0).GetValues(0)(0), 4)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The start click reaches the discrete table's check only after a check through a hidden
    ''' format string (see InventorySimulationTests), so the test calls the check itself, as that click does.
    ''' </summary>
    <Fact>
    Public Sub SsSimulDiscreteCheckReportsAnEmptyCountAsNotNumeric()
        Dim f = OpenPastLoadErrors(Of PMT.SSSimul)(AddressOf Helpers.FlexGridHelpers.GetSsSimul)
        Try
            ' The discrete mode empties the count box; the lead-time count is 1.
            f.DiskreteVerteilungToolStripMenuItem.PerformClick()
            f.ML.Text = "1"
            Assert.Equal("", f.MR.Text)
            Dim args As Object() = {99}
            GetType(PMT.SSSimul).GetMethod("ComputeResult", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
            Assert.Equal(-1, CInt(args(0)))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LoadFactorsRefuseANegativeEntryInBothMatrices()
        Dim f = OpenPastLoadErrors(Of PMT.ChartGridForm)(AddressOf Helpers.FlexGridHelpers.GetHpprGr)
        Try
            ' Sample: resource 1 needs 0.4 of product 1, whose program is 100 in period 1: 104.
            Assert.Equal(104.0, f.FlexChart1.Series(0).GetValues(0)(0), 3)
            For Each g In {f.FormatGrid2, f.PreviewGrid}
                Dim before = CStr(g(1, 1))
                g.StartEditing(1, 1)
                g.Editor.Text = "-1"
                ' The negative entry is not taken: the cell keeps the value the matrix holds.
                Assert.False(g.FinishEditing())
                g.FinishEditing(True)
                Assert.Equal(before, CStr(g(1, 1)))
            Next
            f.Button1.PerformClick()
            Assert.Equal(104.0, f.FlexChart1.Series(0).GetValues(0)(0), 3)
        Finally
            f.Close()
        End Try
    End Sub

End Class
