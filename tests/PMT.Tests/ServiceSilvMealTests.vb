' Mends of Service and SilvMeal, each run through the module's own form as a
' person would use it.
Public Class ServiceSilvMealTests

#Region "Service (service levels of the normal distribution)"
    <Fact>
    Public Sub ServiceQuantileViewPlotsOnlyItsOwnRows()
        Dim f = Open(Of PMT.Service)(AddressOf Helpers.FlexGridHelpers.GetService)
        Try
            f.txtMu.Text = "0"
            f.txtSigma.Text = "10"
            f.VFFehlmengenToolStripMenuItem.PerformClick()
            ' The view starts at 0; a step of 0.001 is typed and the box left.
            f.txtStep.Text = "0.001"
            GetType(Control).GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.txtStep, New Object() {EventArgs.Empty})
            ' Probabilities 0.001 to 0.5: the view's 500 rows, all of them drawn and nothing more.
            Dim s = f.FlexChart1.Series(0)
            Dim x As Double() = s.GetValues(1)
            Assert.Equal(500, x.Length)
            Assert.Equal(501, f.ItemList.Rows.Count)
            Assert.Equal(0.5, x(x.Length - 1), 3)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ServiceStepBoxLeftWithTextTakesTheDefaultStep()
        Dim f = Open(Of PMT.Service)(AddressOf Helpers.FlexGridHelpers.GetService)
        Try
            ' A letter is typed as the step width and the box left: the default step replaces it.
            f.txtStep.Text = "x"
            GetType(Control).GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.txtStep, New Object() {EventArgs.Empty})
            Assert.True(IsNumeric(f.txtStep.Text))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ServiceSearchWithTheStartBoxEmptiedDrawsTheStepFromZero()
        Dim f = Open(Of PMT.Service)(AddressOf Helpers.FlexGridHelpers.GetService)
        Try
            ' Two rows as the view lists them with the real number formats (a placeholder here):
            ' key 5 with quantity 2, and 3 last. The start box is emptied and 5 searched for.
            f.ItemList.Rows.Count = 3
            f.ItemList(1, 0) = "5" : f.ItemList(1, 1) = "2" : f.ItemList(2, 1) = "3"
            f.txtStart.Text = ""
            f.txtSearch.Text = "5"
            Dim s = f.FlexChart1.Series(f.FlexChart1.Series.Count - 1)
            Assert.Equal(New Double() {0, 5, 5}, s.GetValues(1))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ServiceCalculateWithTheStartBoxEmptiedStartsTheViewAtZero()
        Dim f = Open(Of PMT.Service)(AddressOf Helpers.FlexGridHelpers.GetService)
        Try
            ' Sigma 10, step 1, the start box emptied, then Calculate: the view's rows run 1, 2, 3...
            f.txtSigma.Text = "10"
            f.txtStep.Text = "1"
            f.txtStart.Text = ""
            f.BerechnenToolStripMenuItem.PerformClick()
            Assert.Equal(1.0, f.FlexChart1.Series(0).GetValues(1)(0))
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "SilvMeal (Silver-Meal heuristic)"
    <Fact>
    Public Sub SilvMealListsTheFirstPeriodOfTheNewLot()
        Dim f = Open(Of PMT.SilvMeal)(AddressOf Helpers.FlexGridHelpers.GetSilvMeal)
        Try
            ' Setup 100, holding 1: periods 1 to 3 make the first lot, period 4 (average 75 > 60)
            ' opens the second one.
            f.Cost3TextBox.Text = "100"
            f.Cost1TextBox.Text = "1"
            Dim rows As New List(Of Integer)
            For Each d In {"50", "20", "30", "40"}
                f.DataTextBox.Text = d
                f.RunButton.PerformClick()
                rows.Add(f.ResultGrid.Rows.Count)
            Next
            ' Each period in a lot adds its row; period 4 closes the lot (one row) and, as the
            ' first period of the new lot, adds its own row as period 1 did.
            Assert.Equal(1, rows(1) - rows(0))
            Assert.Equal(1, rows(2) - rows(1))
            Assert.Equal(2, rows(3) - rows(2))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SilvMealEmptiedCostBoxRefusesTheDemandAndTakesTheFocus()
        Dim f = Open(Of PMT.SilvMeal)(AddressOf Helpers.FlexGridHelpers.GetSilvMeal)
        Try
            ' The holding cost box is emptied and a demand of 50 entered: nothing is listed, and
            ' the cost boxes stay open with the focus in the empty one.
            Dim rows = f.ResultGrid.Rows.Count
            f.Cost1TextBox.Text = ""
            f.DataTextBox.Text = "50"
            f.RunButton.PerformClick()
            Assert.Equal(rows, f.ResultGrid.Rows.Count)
            Assert.True(f.Cost1TextBox.Enabled)
            Assert.Same(f.Cost1TextBox, f.ActiveControl)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SilvMealDemandOfOnlyTheSeparatorIsRefused()
        Dim f = Open(Of PMT.SilvMeal)(AddressOf Helpers.FlexGridHelpers.GetSilvMeal)
        Try
            ' A demand of only the decimal point is entered: nothing is listed and the cost boxes
            ' stay open.
            Dim rows = f.ResultGrid.Rows.Count
            f.DataTextBox.Text = "."
            f.RunButton.PerformClick()
            Assert.Equal(rows, f.ResultGrid.Rows.Count)
            Assert.True(f.Cost1TextBox.Enabled)
        Finally
            f.Close()
        End Try
    End Sub
#End Region

End Class
