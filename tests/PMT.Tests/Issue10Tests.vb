Imports System.Reflection

' Stochastic inventory, analytic modules (issue 10). Each form is opened through the launcher's
' getter and run through its own buttons and menus. The program writes its numbers with format
' strings from the hidden string pool, which the stand-in answers with placeholders, so the tests
' read the figures where the program keeps them as numbers: chart series, shared results, fields.
Public Class Issue10Tests

    Private Shared Function Open(Of T As Form)(getter As Func(Of Object, Object)) As T
        TestApp.StartWithoutArguments()
        Dim f = DirectCast(getter(Helpers.FlexGridHelpers.GetDefaultScreen()), T)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Field(Of T)(target As Object, name As String) As T
        Return CType(target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target), T)
    End Function

    Private Shared Function Points(chart As C1.Win.Chart.FlexChart, Optional series As Integer = 0) As (X As Double(), Y As Double())
        Dim s = chart.Series(series)
        Return (s.GetValues(1), s.GetValues(0))
    End Function

    ' --- Service: service levels of the normal distribution ---

    <Fact>
    Public Sub ServiceTabulatesTheShortageProbability()
        Dim f = Open(Of PMT.Service)(AddressOf Helpers.FlexGridHelpers.GetService)
        Try
            f.txtMu.Text = "0"
            f.txtSigma.Text = "1"
            f.FehlmengenwahrscheinlichkeitToolStripMenuItem.PerformClick()
            Dim p = Points(f.FlexChart1)
            ' Start 0, step 0.01: x = 0 has P(Z > 0) = 0.5; x = 1 has 1 - 0.8413 = 0.1587 (four
            ' decimals, cut down); the table stops at the first probability of 0.00011 or less.
            Assert.Equal(0.0, p.X(0), 6)
            Assert.Equal(0.5, p.Y(0), 4)
            Assert.Equal(1.0, p.X(100), 4)
            Assert.Equal(0.1587, p.Y(100), 4)
            Assert.True(p.Y(p.Y.Length - 1) <= 0.00011)
            Assert.True(p.Y(p.Y.Length - 2) > 0.00011)
            Assert.Equal(p.Y.Length + 1, f.ItemList.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ServiceTabulatesTheExpectedShortageAndItsInverse()
        Dim f = Open(Of PMT.Service)(AddressOf Helpers.FlexGridHelpers.GetService)
        Try
            f.txtMu.Text = "0"
            f.txtSigma.Text = "2"
            ' This view keeps the start and step as typed.
            f.txtStart.Text = "0"
            f.txtStep.Text = "0.01"
            f.ErwartungswertToolStripMenuItem.PerformClick()
            Dim p = Points(f.FlexChart1)
            ' Expected shortage sigma * G(x / sigma): G(0) = 0.39894, G(1) = 0.08332.
            Assert.Equal(2 * 0.39894, p.Y(0), 3)
            Assert.Equal(2.0, p.X(200), 3)
            Assert.Equal(2 * 0.08332, p.Y(200), 3)

            f.VFErwartungswertToolStripMenuItem.PerformClick()
            p = Points(f.FlexChart1)
            ' Inverse: a shortage of sigma * 0.3989 needs a quantity of about 0 (z = 0); a shortage
            ' of 0.1666 (G = 0.0833) needs z = 1, i.e. a quantity of 2.
            Dim i0 = Array.FindIndex(p.X, Function(v) Math.Abs(v - 0.8) < 0.001)
            Assert.Equal(0.0, p.Y(i0), 1)
            Dim i1 = Array.FindIndex(p.X, Function(v) Math.Abs(v - 0.17) < 0.001)
            Assert.Equal(2.0, p.Y(i1), 1)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ServiceTabulatesTheQuantileForAShortageProbability()
        Dim f = Open(Of PMT.Service)(AddressOf Helpers.FlexGridHelpers.GetService)
        Try
            f.txtMu.Text = "0"
            f.txtSigma.Text = "10"
            f.VFFehlmengenToolStripMenuItem.PerformClick()
            Dim p = Points(f.FlexChart1)
            ' P(Z > z) = 0.05 at z = 1.645, so sigma 10 gives 16.45; 0.5 gives 0.
            Dim i05 = Array.FindIndex(p.X, Function(v) Math.Abs(v - 0.05) < 0.0001)
            Assert.Equal(16.45, p.Y(i05), 1)
            Dim i5 = Array.FindIndex(p.X, Function(v) Math.Abs(v - 0.5) < 0.0001)
            Assert.Equal(0.0, p.Y(i5), 2)
        Finally
            f.Close()
        End Try
    End Sub

    ' --- StockPolicyForm: (s,q) policy for a fill rate ---

    <Fact>
    Public Sub StockPolicyStepsTowardsTheOrderQuantityAndReorderPoint()
        Dim f = Open(Of PMT.StockPolicyForm)(AddressOf Helpers.FlexGridHelpers.GetSqPolicy)
        Try
            ' The form's own defaults: demand 100 a period, deviation 30, lead time 8, holding
            ' cost 0.024, order cost 120, fill rate 0.95.
            f.Button1.PerformClick()
            ' First step: EOQ sqrt(2 * 100 * 120 / 0.024) = 1000. Lead-time demand 800 with
            ' deviation sqrt(8 * 900) = 84.85; G(z) = 0.05 * 1000 / 84.85 = 0.589 gives z = -0.336,
            ' so s = 800 - 0.336 * 84.85 = 771.5.
            Assert.Equal(1000.0F, Geometry.UiDefaults.OrderQuantity, 1)
            Assert.InRange(Geometry.UiDefaults.ReorderPoint, 770.5F, 772.5F)
            Assert.Equal(800.0F, Geometry.UiDefaults.Demand * Geometry.UiDefaults.LeadTime, 1)
            ' Not converged yet: the button now offers the next step.
            Assert.Equal(Helpers.FlexGridHelpers.GetItemByIndex(5418) & Localization.SharedState.TextNextIteration, f.Button1.Text)
        Finally
            f.Close()
        End Try
    End Sub

    ' --- sqPoisson: (s,q) policy, Poisson demand per period, random lead time ---

    <Fact>
    Public Sub SqPoissonFindsTheReorderPointForAFillRate()
        Dim f = Open(Of PMT.sqPoisson)(AddressOf Helpers.FlexGridHelpers.GetSqPoisson)
        Try
            ' Lead time 1 period for sure, demand Poisson(2) a period, Q = 10, fill rate 0.95.
            f.ProbabilityGrid(1, 0) = 1
            f.ProbabilityGrid(1, 1) = 1
            f.MlTextBox.Text = "1"
            f.EvrTextBox.Text = "2"
            f.OrderQuantityTextBox.Text = "10"
            f.ServTextBox.Text = "0.95"
            f.PeinTextBox.Text = "0"
            f.Button1.PerformClick()
            ' Target shortage (1 - 0.95) * 10 = 0.5. E[(Y - s)+] for Y ~ Poisson(2): s = 2 gives
            ' 0.5413, s = 3 gives 0.2180, so the reorder point is 3 and the fill rate
            ' 1 - 0.2180 / 10 = 0.9782.
            Assert.Equal("3", f.PeinTextBox.Text)
            Dim cells = Enumerable.Range(1, f.List2.Rows.Count - 1).Select(Function(r) CStr(f.List2(r, 1))).ToList()
            Assert.Contains("0.2180", cells)
            Assert.Contains("0.9782", cells)
            ' The chart shows the Poisson(2) probabilities: P(0) = e^-2 = 0.1353.
            Assert.Equal(0.1353, Points(f.FlexChart1).Y(0), 4)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SqPoissonUsesAGivenReorderPointAndQuantity()
        Dim f = Open(Of PMT.sqPoisson)(AddressOf Helpers.FlexGridHelpers.GetSqPoisson)
        Try
            ' Lead time 1 or 2 periods with 0.5 each, demand Poisson(1): with s and Q given
            ' (both boxes checked) the reorder point stays and only the shortage is worked out.
            f.ProbabilityGrid(1, 0) = 1
            f.ProbabilityGrid(1, 1) = 0.5
            f.ProbabilityGrid(2, 0) = 2
            f.ProbabilityGrid(2, 1) = 0.5
            f.MlTextBox.Text = "2"
            f.EvrTextBox.Text = "1"
            f.OrderQuantityTextBox.Text = "20"
            f.ServTextBox.Text = "0.95"
            f.ReorderPointCheckBox.Checked = True
            f.OrderQuantityCheckBox.Checked = True
            f.PeinTextBox.Text = "1"
            f.Button1.PerformClick()
            ' E[(Y - 1)+]: Poisson(1) gives 1 - 1 + e^-1 = 0.3679, Poisson(2) gives 2 - 1 + e^-2 =
            ' 1.1353; half each is 0.7516. Fill rate 1 - 0.7516 / 20 = 0.9624.
            Assert.Equal("1", f.PeinTextBox.Text)
            Dim cells = Enumerable.Range(1, f.List2.Rows.Count - 1).Select(Function(r) CStr(f.List2(r, 1))).ToList()
            Assert.Contains("0.7516", cells)
            Assert.Contains("0.9624", cells)
        Finally
            f.Close()
        End Try
    End Sub

End Class
