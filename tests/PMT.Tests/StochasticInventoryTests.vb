' Stochastic inventory, analytic modules. Each form is opened through the launcher's
' getter and run through its own buttons and menus. The program writes its numbers with format
' strings from the hidden string pool, which the stand-in answers with placeholders, so the tests
' read the figures where the program keeps them as numbers: chart series, shared results, fields.
' Service, sqPoisson, EFDiskr and Inst1 fill their example inputs from the pool at Load and read
' them as numbers; the placeholders are the keys themselves, so they open. frmCompPoisson's
' example texts are blank in the tree: its Load fails, Mono closes the window, and its test runs
' the form's handlers on the form object all the same.
Public Class StochasticInventoryTests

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

    ' --- tspol: (t,S) policy, periodic review ---

    <Fact>
    Public Sub TsPolFindsTheCycleAndOrderLevel()
        Dim f = Open(Of PMT.tspol)(AddressOf Helpers.FlexGridHelpers.GetTsPol)
        Try
            ' Demand 100 a period (deviation 20), lead time 2, holding cost 1, order cost 50,
            ' fill rate 0.95.
            f.EvRTextBox.Text = "100"
            f.SvRTextBox.Text = "20"
            f.EvLTextBox.Text = "2"
            f.HoldTextBox.Text = "1"
            f.SetupTextBox.Text = "50"
            f.ServiceLevelTextBox.Text = "0.95"
            f.Button1.PerformClick()
            ' EOQ sqrt(2 * 100 * 50 / 1) = 100, cycle 1. Over T + L = 3: mean 300, deviation
            ' sqrt(1200) = 34.64. G(z) = 0.05 * 100 / 34.64 = 0.1443 gives z = 0.694, so
            ' S = 300 + 0.694 * 34.64 = 324.04.
            Assert.Equal(1, Geometry.UiDefaults.SavedCycle)
            Assert.Equal(324.04F, Geometry.UiDefaults.LevelValue, 1)
            Assert.Equal(100.0F, Geometry.UiDefaults.EvRValue)
            Assert.Equal(2.0F, Geometry.UiDefaults.LeadtimeEvValue)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TsPolGivenLevelTakesTheEoqCycleForTheDemand()
        Dim f = Open(Of PMT.tspol)(AddressOf Helpers.FlexGridHelpers.GetTsPol)
        Try
            ' Level 324 given, cycle box unchecked over a typed 3: the EOQ cycle 1 is used, so
            ' the demand over T + L is (1 + 2) * 100 = 300, not (3 + 2) * 100.
            f.EvRTextBox.Text = "100" : f.SvRTextBox.Text = "20" : f.EvLTextBox.Text = "2"
            f.HoldTextBox.Text = "1" : f.SetupTextBox.Text = "50" : f.ServiceLevelTextBox.Text = "0.95"
            f.CycleCheckBox.Checked = False : f.CycleTextBox.Text = "3"
            f.LevelCheckBox.Checked = True : f.LevelTextBox.Text = "324"
            f.Button1.PerformClick()
            Assert.Equal(300.0F, Field(Of Single)(f, "ExpectedDemand"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TsPolZeroHoldingCostWithTheEoqCycleIsRefused()
        Dim f = Open(Of PMT.tspol)(AddressOf Helpers.FlexGridHelpers.GetTsPol)
        Try
            ' Holding cost left empty reads as 0, which gives no EOQ cycle: the message (answered),
            ' the inputs stay open.
            f.EvRTextBox.Text = "100" : f.SvRTextBox.Text = "20" : f.EvLTextBox.Text = "2"
            f.HoldTextBox.Text = "" : f.SetupTextBox.Text = "50" : f.ServiceLevelTextBox.Text = "0.95"
            f.CycleCheckBox.Checked = False : f.LevelCheckBox.Checked = False
            f.Button1.PerformClick()
            Assert.True(f.HoldTextBox.Enabled)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TsPolZeroHoldingCostUnderAFixedCycleOfZeroIsRefused()
        Dim f = Open(Of PMT.tspol)(AddressOf Helpers.FlexGridHelpers.GetTsPol)
        Try
            ' A fixed cycle of 0 falls back to the EOQ, which holding cost 0 does not give.
            f.EvRTextBox.Text = "100" : f.SvRTextBox.Text = "20" : f.EvLTextBox.Text = "2"
            f.HoldTextBox.Text = "0" : f.SetupTextBox.Text = "50" : f.ServiceLevelTextBox.Text = "0.95"
            f.CycleCheckBox.Checked = True : f.CycleTextBox.Text = "0" : f.LevelCheckBox.Checked = False
            f.Button1.PerformClick()
            Assert.True(f.EvRTextBox.Enabled)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TsPolNormalCdfAndLossFunction()
        TestApp.StartWithoutArguments()
        Using f As New PMT.tspol()
            ' P(Z <= 1) = 0.8413, P(Z <= -1) = 0.1587; G(0) = 0.3989, G(1) = 0.0833.
            Assert.Equal(0.8413, f.NormalCdf(1.0), 3)
            Assert.Equal(0.1587, f.NormalCdf(-1.0), 3)
            Assert.Equal(0.3989, f.NormalLossFunction(0.0), 3)
            Assert.Equal(0.0833, f.NormalLossFunction(1.0), 3)
        End Using
    End Sub

    <Fact>
    Public Sub NormalQuantileHelperGivesTheTailProbabilityInMode1()
        ' Mode 1 takes x and gives P(Z > x): 0.1587 for x = 1.
        Dim x As Double = 1, p As Double
        Helpers.FlexGridHelpers.ComputeNormalQuantile(1, x, p)
        Assert.Equal(0.1587, p, 3)
    End Sub

    ' --- sspol: (s,S) policy ---

    <Fact>
    Public Sub SsPolFindsTheReorderPointAndOrderUpToLevel()
        Dim f = Open(Of PMT.sspol)(AddressOf Helpers.FlexGridHelpers.GetSsPol)
        Try
            ' Demand 100 a period (deviation 30), lead time 2, holding cost 1, order cost 50,
            ' fill rate 0.95; the quantity is the EOQ sqrt(2 * 100 * 50 / 1) = 100.
            f.chkDiffSs.Checked = False
            f.ResultInput.Text = "100"
            f.UpperBoundInput.Text = "30"
            f.LowerBoundInput.Text = "2"
            f.HoldingInput.Text = "1"
            f.SetupInput.Text = "50"
            f.ServiceInput.Text = "0.95"
            f.Button1.PerformClick()
            ' Shortage allowed 0.05 * 2 * 100 * (100 + (100^2 + 30^2) / 200) = 1545 solves
            ' 2700 H((s - 300) / 51.96) - 1800 H((s - 200) / 42.43) = 1545 with
            ' H(x) = (1 + x^2) P(Z > x) - x phi(x): s = 295.4, S = s + 100 = 395.4.
            Assert.Equal(100.0F, Geometry.UiDefaults.OrderQuantity, 1)
            Assert.InRange(Geometry.UiDefaults.ReorderPoint, 294.4F, 296.4F)
            Assert.InRange(Geometry.UiDefaults.OrderUpToLevel, 394.4F, 396.4F)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SsPolCheckBoxWithAnEmptyCostBoxShowsNoQuantity()
        Dim f = Open(Of PMT.sspol)(AddressOf Helpers.FlexGridHelpers.GetSsPol)
        Try
            ' Holding cost emptied, then the quantity box ticked: no EOQ, the box says so.
            f.chkDiffSs.Checked = False
            f.HoldingInput.Text = ""
            f.chkDiffSs.Checked = True
            Assert.Equal(Helpers.FlexGridHelpers.LookupResource(286944), f.QeinInput.Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SsPolCalculateBeforeAQuantityIsTypedListsNothing()
        Dim f = Open(Of PMT.sspol)(AddressOf Helpers.FlexGridHelpers.GetSsPol)
        Try
            ' Load leaves the quantity box shown and empty: Calculate gives its message only.
            Dim rows = f.ServiceLevelGrid.Rows.Count
            f.Button1.PerformClick()
            Assert.Equal(rows, f.ServiceLevelGrid.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SsPolEmptiedDeviationBoxKeepsItsSize()
        Dim f = Open(Of PMT.sspol)(AddressOf Helpers.FlexGridHelpers.GetSsPol)
        Try
            ' Deviation box emptied and left: it is sent back for a value at its own size.
            Dim size = f.UpperBoundInput.Size
            f.UpperBoundInput.Text = ""
            Raise(f, "OnUpperBoundInputLeave")
            Assert.Equal(size, f.UpperBoundInput.Size)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SsPolZeroDemandBoxKeepsItsSize()
        Dim f = Open(Of PMT.sspol)(AddressOf Helpers.FlexGridHelpers.GetSsPol)
        Try
            Dim size = f.ResultInput.Size
            f.ResultInput.Text = "0"
            Raise(f, "OnResultInputLeave")
            Assert.Equal(size, f.ResultInput.Size)
        Finally
            f.Close()
        End Try
    End Sub

    ' --- frmCompPoisson: compound Poisson demand ---

    <Fact>
    Public Sub CompoundPoissonGivesTheDemandDistribution()
        Dim f = Open(Of PMT.frmCompPoisson)(AddressOf Helpers.FlexGridHelpers.GetFrmCompPoisson)
        Try
            ' Two orders a period on average, each of size 1 or 2 with probability 0.5.
            f.Lambda.Text = "2"
            f.MR.Text = "2"
            f.fgProb(1, 0) = 1
            f.fgProb(1, 1) = 0.5
            f.fgProb(2, 0) = 2
            f.fgProb(2, 1) = 0.5
            f.Button1.PerformClick()
            ' P(0) = e^-2 = 0.1353; P(1) = 2 * 0.5 * P(0) = 0.1353; P(2) = (0.5 * P(1) + 2 * 0.5 *
            ' P(0)) = 0.2030. Mean 2 * 1.5 = 3, variance 2 * (0.5 + 2) = 5; E[(Y - 1)+] =
            ' 3 - (1 - 0.1353) = 2.1353.
            Dim row = Function(r As Integer) Enumerable.Range(0, 4).Select(Function(c) CStr(f.List1(r, c))).ToArray()
            Assert.Equal({"0", "0.1353", "0.1353", "3.0000"}, row(1))
            Assert.Equal({"1", "0.1353", "0.2707", "2.1353"}, row(2))
            Assert.Equal({"2", "0.2030", "0.4737", "1.4060"}, row(3))
            Dim n = f.List1.Rows.Count
            Assert.Equal("3.0000", CStr(f.List1(n - 2, 1)))
            Assert.Equal("5.0000", CStr(f.List1(n - 1, 1)))
            Assert.True(CDbl(f.List1(n - 3, 2)) >= 0.9999)
            Assert.Equal(0.203, Points(f.FlexChart1).Y(2), 3)
        Finally
            f.Close()
        End Try
    End Sub

    ' --- EFDiskr: expected shortage for a discrete demand distribution ---

    Private Shared Sub SetField(target As Object, name As String, value As Object)
        target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(target, value)
    End Sub

    <Fact>
    Public Sub EFDiskrTabulatesTheExpectedShortagePerReorderPoint()
        Dim f = Open(Of PMT.EFDiskr)(AddressOf Helpers.FlexGridHelpers.GetEfDiskr)
        Try
            ' The check of the grid rounds its sum with a format string from the hidden pool, so
            ' the demand distribution goes in where the check leaves it: 1, 2 and 4 units with
            ' probabilities 0.2, 0.5 and 0.3.
            SetField(f, "PeriodCount", 3)
            Dim demands = Field(Of Single())(f, "Demands")
            Dim probs = Field(Of Single())(f, "PLi")
            demands(1) = 1 : demands(2) = 2 : demands(3) = 4
            probs(1) = 0.2F : probs(2) = 0.5F : probs(3) = 0.3F
            f.BestellpunktSMenuItem.PerformClick()
            ' EF(s) = sum over x > s of (x - s) P(x): EF(0) = 0.2 + 1.0 + 1.2 = 2.4, EF(1) = 1.4,
            ' EF(2) = 0.6, EF(3) = 0.3, EF(4) = 0.
            Dim ef = Field(Of Double())(f, "StockLevels")
            Assert.Equal({2.4, 1.4, 0.6, 0.3, 0.0}, ef.Select(Function(v) Math.Round(v, 4)).ToArray())
            Assert.True(f.BestellpunktSMenuItem.Checked)
            Assert.Equal(7, f.List1.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub

    ' --- NewsVenderVertragRuecknahme: newsvendor with a buy-back contract ---

    <Fact>
    Public Sub NewsVendorBuybackContractCoordinatesTheChain()
        Dim f = Open(Of PMT.NewsVenderVertragRuecknahme)(AddressOf Helpers.FlexGridHelpers.GetNewsVendorReturn)
        Try
            ' Demand N(100, 20), price 10, wholesale price 6, production cost 2, salvage value 1.
            f.tbEvonD.Text = "100"
            f.tbSigD.Text = "20"
            f.tbPreis.Text = "10"
            f.tbProduktionskosten.Text = "2"
            f.tbRestwert.Text = "1"
            f.tbEinstandspreis.Maximum = 9
            f.tbEinstandspreis.Minimum = 2
            f.tbEinstandspreis.Value = 6
            f.berechnen()
            ' Retailer alone: critical ratio (10 - 6) / (10 - 1) = 0.4444. With the buy-back
            ' contract the retailer's ratio becomes the chain's (10 - 2) / (10 - 1) = 0.8889,
            ' z = 1.2206, so it orders 100 + 1.2206 * 20 = 124.41.
            Assert.Equal(4.0 / 9.0, Field(Of Double)(f, "CriticalRatio"), 4)
            Dim order = Field(Of Double)(f, "_margin")
            Assert.Equal(124.41, order, 1)
            ' Chain profit at that order: 100 * 8 - (1 * 24.41 + 9 * 20 * G(1.2206)) = 765.91.
            Assert.Equal(765.91, f.GewinnSupplyChain(order), 0)
            ' The producer earns (6 - 2) per unit ordered.
            Assert.Equal(4 * order, f.GewinnProduzent(order), 6)
            Assert.True(f.List1.Rows.Count > 10)
        Finally
            f.Close()
        End Try
    End Sub

    ' --- DDLTFALT: demand during a random lead time, by convolution ---

    <Fact>
    Public Sub DemandDuringLeadTimeIsTheMixtureOfConvolutions()
        Dim f = Open(Of PMT.DDLTFALT)(AddressOf Helpers.FlexGridHelpers.GetDdlTfalt)
        Try
            ' Lead time 1 or 2 periods (0.5 each); demand a period 0 or 1 (0.5 each).
            f.MlTextBox.Text = "2"
            f.MrTextBox.Text = "2"
            f.fgProbL.Rows.Count = Math.Max(f.fgProbL.Rows.Count, 3)
            f.fgProb.Rows.Count = Math.Max(f.fgProb.Rows.Count, 3)
            f.fgProbL(1, 0) = 1 : f.fgProbL(1, 1) = 0.5
            f.fgProbL(2, 0) = 2 : f.fgProbL(2, 1) = 0.5
            f.fgProb(1, 0) = 0 : f.fgProb(1, 1) = 0.5
            f.fgProb(2, 0) = 1 : f.fgProb(2, 1) = 0.5
            ' The button's caption is its state (check, then solve); the pool's captions are
            ' hidden, so the test sets each state's caption itself.
            f.Button1.Text = Helpers.FlexGridHelpers.LookupResource(5418) & ResourceKeys.CellText.CalculateCaption
            f.Button1.PerformClick()
            Assert.Equal(Helpers.FlexGridHelpers.LookupResource(5418) & ResourceKeys.CellText.CIFBuyNGQZZ, f.Button1.Text)
            f.Button1.Text = Helpers.FlexGridHelpers.LookupResource(5418) & ResourceKeys.CellText.SolveCaption
            f.Button1.PerformClick()
            ' L = 1: 0 and 1 with 0.5; L = 2: 0, 1, 2 with 0.25, 0.5, 0.25. Mixed: 0.375, 0.5,
            ' 0.125. P(Y > y): 0.625, 0.125, 0; E[(Y - y)+]: 0.75, 0.125, 0.
            Dim p = Points(f.FlexChart1)
            Assert.Equal({0.0, 1.0, 2.0}, p.X)
            Assert.Equal({0.375, 0.5, 0.125}, p.Y)
            Assert.Equal({0.625, 0.125, 0.0}, Field(Of Double())(f, "Totals").Skip(1).ToArray())
            Assert.Equal({0.75, 0.125, 0.0}, Field(Of Double())(f, "Accumulated").Skip(1).ToArray())
            Assert.Equal(3, AppResources.FontDefaults.ResultCount)
            Assert.Equal(0.5F, AppResources.FontDefaults.ResultValues(2))
            Assert.Equal(Helpers.FlexGridHelpers.LookupResource(5418) & ResourceKeys.CellText.NewCaption, f.Button1.Text)
        Finally
            f.Close()
        End Try
    End Sub

    ' --- Inst1: preventive maintenance by renewal recursion ---

    Private Shared Sub Raise(target As Object, handler As String)
        target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {target, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub MaintenanceCostPerPeriodByRenewalRecursion()
        Dim f = Open(Of PMT.Inst1)(AddressOf Helpers.FlexGridHelpers.GetInst1)
        Try
            ' Lifetimes 1, 2, 3 periods with 0.2, 0.3, 0.5; 10 units; preventive cost 1 a unit,
            ' repair cost 5 a failure. The boxes take their values when they are left.
            f.MlTextBox.Text = "3"
            f.fgProb.Rows.Count = Math.Max(f.fgProb.Rows.Count, 4)
            f.fgProb(1, 0) = 1 : f.fgProb(1, 1) = 0.2
            f.fgProb(2, 0) = 2 : f.fgProb(2, 1) = 0.3
            f.fgProb(3, 0) = 3 : f.fgProb(3, 1) = 0.5
            f.NAggregateBox.Text = "10"
            f.cVorbox.Text = "1"
            f.CRepBox.Text = "5"
            Raise(f, "OnNAggregateBoxLeave")
            Raise(f, "OnLowerBoundChanged")
            Raise(f, "OnUpperBoundChanged")
            ' The button's caption is its state; the start caption is a hidden text.
            f.Button1.Text = Localization.SharedState.StartCaption
            f.Button1.PerformClick()
            Assert.Equal("1", f.Button1.Text)
            For i = 1 To 3
                f.Button1.PerformClick()
            Next
            ' Failures R(1) = 10 * 0.2 = 2, R(2) = 10 * 0.5 + 0.2 * 2 = 5.4, R(3) = 10 + 0.2 * 5.4 +
            ' 0.3 * 2 = 11.68; cost a period (5 R(t) + 1 * 10) / t = 20, 18.5, 22.8.
            Dim p = Points(f.FlexChart1)
            Assert.Equal({1.0, 2.0, 3.0}, p.X)
            Assert.Equal({20.0, 18.5, 22.8}, p.Y.Select(Function(v) Math.Round(v, 3)).ToArray())
            Assert.Equal("", f.Button1.Text)
        Finally
            f.Close()
        End Try
    End Sub

    ' --- Rules and branches ---

    <Fact>
    Public Sub StockPolicyEvaluatesAGivenReorderPointAndQuantity()
        Dim f = Open(Of PMT.StockPolicyForm)(AddressOf Helpers.FlexGridHelpers.GetSqPolicy)
        Try
            ' With both boxes checked the typed s = 800 and Q = 1000 are evaluated once: lead-time
            ' demand 800, deviation 84.85, so the shortage a cycle is 84.85 * (G(0) - G(11.79)) =
            ' 33.85 and the fill rate 1 - 33.85 / 1000 = 0.9661.
            f.OrderQuantityCheckBox.Checked = True
            f.OrderQuantityTextBox.Text = "1000"
            f.ReorderPointCheckBox.Checked = True
            f.ReorderPointTextBox.Text = "800"
            f.Button1.PerformClick()
            Assert.Equal(1000.0F, Geometry.UiDefaults.OrderQuantity)
            Assert.Equal(800.0F, Geometry.UiDefaults.ReorderPoint)
            Dim g0 = Field(Of Single)(f, "_minHeight")
            Dim gq = Field(Of Single)(f, "_maxWidth")
            Assert.Equal(0.3989, g0, 3)
            Assert.Equal(0.0, gq, 4)
            Assert.Equal(0.9661, 1 - Math.Sqrt(7200) * (g0 - gq) / 1000, 3)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SqPoissonCapsTheShortageAtTheOrderQuantity()
        Dim f = Open(Of PMT.sqPoisson)(AddressOf Helpers.FlexGridHelpers.GetSqPoisson)
        Try
            ' One period, demand Poisson(2), s = 0 and Q = 1 given: the shortage of a cycle is
            ' at most Q, so E[min(Y, 1)] = 1 - e^-2 = 0.8647 and the fill rate 0.1353.
            f.ProbabilityGrid(1, 0) = 1
            f.ProbabilityGrid(1, 1) = 1
            f.MlTextBox.Text = "1"
            f.EvrTextBox.Text = "2"
            f.OrderQuantityTextBox.Text = "1"
            f.ServTextBox.Text = "0.95"
            f.ReorderPointCheckBox.Checked = True
            f.OrderQuantityCheckBox.Checked = True
            f.PeinTextBox.Text = "0"
            f.Button1.PerformClick()
            Dim cells = Enumerable.Range(1, f.List2.Rows.Count - 1).Select(Function(r) CStr(f.List2(r, 1))).ToList()
            Assert.Contains("0.8647", cells)
            Assert.Contains("0.1353", cells)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ServiceQuantilesRestartAtThreeQuartersForAStartOfOneOrMore()
        Dim f = Open(Of PMT.Service)(AddressOf Helpers.FlexGridHelpers.GetService)
        Try
            f.txtMu.Text = "0"
            f.txtSigma.Text = "1"
            f.VFFehlmengenToolStripMenuItem.PerformClick()
            ' The menu sets start 0 and step 0.01; a start of 2 with step 0.05 restarts at 0.75,
            ' so the table begins at 0.8 with z = -0.8416 (P(Z > z) = 0.8).
            f.txtStart.Text = "2"
            f.txtStep.Text = "0.05"
            f.BerechnenToolStripMenuItem.PerformClick()
            Dim p = Points(f.FlexChart1)
            Assert.Equal(0.8, p.X(0), 4)
            Assert.Equal(-0.8416, p.Y(0), 2)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DemandDuringLeadTimeNewCaptionStartsOver()
        Dim f = Open(Of PMT.DDLTFALT)(AddressOf Helpers.FlexGridHelpers.GetDdlTfalt)
        Try
            f.MlTextBox.Text = "1"
            f.MrTextBox.Text = "1"
            f.fgProbL(1, 0) = 1 : f.fgProbL(1, 1) = 1
            f.fgProb(1, 0) = 3 : f.fgProb(1, 1) = 1
            f.List1.Rows.Count = 5
            f.Button1.Text = Helpers.FlexGridHelpers.LookupResource(5418) & ResourceKeys.CellText.NewCaption
            f.Button1.PerformClick()
            Assert.Equal(0, f.List1.Rows.Count)
            Assert.Equal(Helpers.FlexGridHelpers.LookupResource(5418) & ResourceKeys.CellText.CalculateCaption, f.Button1.Text)
            Assert.True(f.MlTextBox.Enabled And f.MrTextBox.Enabled)
        Finally
            f.Close()
        End Try
    End Sub

End Class
