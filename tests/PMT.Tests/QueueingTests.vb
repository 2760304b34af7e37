Imports C1.Win.C1FlexGrid

' Queueing and flow-line modules: each opens through its launcher getter and is run
' through its own buttons and option handlers.
Public Class QueueingTests

    Private Shared Function Field(f As Object, name As String) As Object
        Return f.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    ' The box loses the focus as when the user leaves it (the form's LostFocus wiring runs).
    Private Shared Sub LeaveBox(box As Control)
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, New Object() {EventArgs.Empty})
    End Sub

    ' Opens a form whose Load stops on a hidden example text, as a person who answers the
    ' program's error dialog with Continue: the window stays open and takes typed input.
    Private Shared Function OpenPastLoadError(Of T As Form)(getter As Func(Of Object, Object)) As T
        Dim goOn As Threading.ThreadExceptionEventHandler = Sub(s, e)
                                                            End Sub
        AddHandler Application.ThreadException, goOn
        Try
            Return Open(Of T)(getter)
        Finally
            RemoveHandler Application.ThreadException, goOn
        End Try
    End Function

    ' ---- Warte ----

    Private Shared Sub WarteInput(f As PMT.Warte, lambda As String, mu As String, c As String, n As String)
        f.meblambda.Text = lambda
        f.mebmue.Text = mu
        f.ServerCount.Text = c
        f.MaximalCustomerCount.Text = n
    End Sub

    <Fact>
    Public Sub WarteMM1GivesQueueMeasuresAndGeometricChart()
        Dim f = Open(Of PMT.Warte)(AddressOf Helpers.FlexGridHelpers.GetWarte)
        Try
            f.Option2.Checked = True
            WarteInput(f, "2", "4", "1", "10")
            f.Button1.PerformClick()
            ' rho = 0.5: L = 1, Lq = 0.5, W = 0.5, Wq = 0.25, P0 = 0.5.
            Assert.Equal(1.0F, CSng(Field(f, "_deltaTotal")), 4)
            Assert.Equal(0.5F, CSng(Field(f, "_difference")), 4)
            Assert.Equal(0.5F, CSng(Field(f, "_normalizedValue")), 4)
            Assert.Equal(0.25F, CSng(Field(f, "_averageValue")), 4)
            Dim y = f.FlexChart1.Series(0).GetValues(0)
            Assert.Equal(0.5, y(0), 4)
            Assert.Equal(0.25, y(1), 4)
            Assert.Equal(0.125, y(2), 4)
            Assert.Equal(2, f.FlexGrid1.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub WarteMMcAndMG1()
        Dim f = Open(Of PMT.Warte)(AddressOf Helpers.FlexGridHelpers.GetWarte)
        Try
            ' M/M/2, lambda 2, mu 2 (a = 1): P0 = 1/3, Lq = 1/3, L = 4/3.
            f.Option3.Checked = True
            Assert.True(f.ServerCount.Enabled)
            WarteInput(f, "2", "2", "2", "10")
            f.Button1.PerformClick()
            Assert.Equal(1 / 3.0F, CSng(Field(f, "_accumulator")), 4)
            Assert.Equal(1 / 3.0F, CSng(Field(f, "_difference")), 4)
            Assert.Equal(4 / 3.0F, CSng(Field(f, "_deltaTotal")), 4)
            ' M/G/1 (M/D/1: variance 0), lambda 2, mu 4: L = 0.75, Lq = 0.25.
            f.Option4.Checked = True
            Assert.True(f.mebvart.Enabled)
            Assert.False(f.FlexChart1.Visible)
            WarteInput(f, "2", "4", "1", "10")
            f.mebvart.Text = "0"
            f.Button1.PerformClick()
            Assert.Equal(0.75F, CSng(Field(f, "_deltaTotal")), 4)
            Assert.Equal(0.25F, CSng(Field(f, "_difference")), 4)
        Finally
            f.Close()
        End Try
    End Sub

    ' ---- MaschRep ----

    <Fact>
    Public Sub MaschRepFiveMachinesOneRepairman()
        Dim f = Open(Of PMT.MaschRep)(AddressOf Helpers.FlexGridHelpers.GetMachineReport)
        Try
            ' Repair time 2, running time 10 (r = 0.2), 5 machines, 1 repairman: unnormalised
            ' P(n) = 1, 1, 0.8, 0.48, 0.192, 0.0384 (sum 3.5104), so P0 = 0.28487, L = 5/3.5104.
            f.Ein1.Text = "2"
            f.Ein2.Text = "10"
            f.Ein3.Text = "1"
            f.Ein4.Text = "5"
            f.Button1.PerformClick()
            Assert.Equal(10, f.list2.Rows.Count)
            Assert.Equal(Format(1 / 3.5104, "0.0000"), CStr(f.list2(1, 1)))
            Assert.Equal(Format(5 / 3.5104, "0.0000"), CStr(f.list2(2, 1)))
            Assert.Equal(Format(2.4896 / 3.5104, "0.0000"), CStr(f.list2(3, 1)))
            ' Throughput of the repair shop = (N - L)/running time = (1 - P0)/repair time.
            Assert.Equal(Format((1 - 1 / 3.5104) / 2, "0.0000"), CStr(f.list2(5, 1)))
            Assert.Equal(Format(1 - 1 / 3.5104, "0.0000"), CStr(f.list2(8, 1)))
            Dim y = f.FlexChart1.Series(0).GetValues(0)
            Assert.Equal(6, y.Length)
            Assert.Equal(0.0384 / 3.5104, y(5), 5)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MaschRepTwoRepairmenShareTheQueue()
        Dim f = Open(Of PMT.MaschRep)(AddressOf Helpers.FlexGridHelpers.GetMachineReport)
        Try
            ' 3 machines, 2 repairmen, r = 1: unnormalised P = 1, 3, 3, 1.5 (state 3 waits: 3*1/2).
            f.Ein1.Text = "1"
            f.Ein2.Text = "1"
            f.Ein3.Text = "2"
            f.Ein4.Text = "3"
            f.Button1.PerformClick()
            Assert.Equal(Format(1 / 8.5, "0.0000"), CStr(f.list2(1, 1)))
            Assert.Equal(Format((3 + 6 + 4.5) / 8.5, "0.0000"), CStr(f.list2(2, 1)))
            Assert.Equal(Format(1.5 / 8.5, "0.0000"), CStr(f.list2(3, 1)))
        Finally
            f.Close()
        End Try
    End Sub

    ' ---- Trasub1 ----

    <Fact>
    Public Sub Trasub1FillsTheTransitionTableThenSolvesIt()
        Dim f = Open(Of PMT.Trasub1)(AddressOf Helpers.FlexGridHelpers.GetTrasub)
        Try
            Assert.True(f.radVereinfacht.Checked)
            f.Button1.PerformClick()
            ' Buffer 0: four states (both blocks of one level each).
            Assert.Equal(4, CInt(Field(f, "_columnCount2")))
            f.Button1.PerformClick()
            Dim a = DirectCast(Field(f, "_augmented"), Single(,))
            Dim sum As Double = 0
            For i = 1 To 4
                Assert.True(a(i, 1) >= 0)
                sum += a(i, 1)
            Next
            Assert.Equal(1.0, sum, 4)
            Assert.Equal(1 + 1 + 4 + 1, f.list2.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub


    ' ---- markov ----

    <Fact>
    Public Sub MarkovTwoStationsNoBufferSaturated()
        Dim f = Open(Of PMT.markov)(AddressOf Helpers.FlexGridHelpers.GetMarkov)
        Try
            Assert.True(f.chkUnendlich.Checked)
            f.Ein1.Text = "1"
            f.Ein2.Text = "2"
            f.NPbox.Text = "0"
            ' The designer's caption is neither of the button's two states; any change of the
            ' inputs (here the option) resets it to "fill the table".
            f.chkUnendlich.Checked = False
            f.chkUnendlich.Checked = True
            f.Button1.PerformClick()
            f.Button1.PerformClick()
            ' States: station 2 idle, both busy, station 1 blocked; a birth-death chain with
            ' rates 1 up and 2 down: P = 4/7, 2/7, 1/7. Throughput (1 - P1) * mu2 = 6/7.
            Dim p = DirectCast(Field(f, "EmissionMatrix"), Single(,))
            Assert.Equal(4 / 7.0, p(1, 1), 4)
            Assert.Equal(2 / 7.0, p(2, 1), 4)
            Assert.Equal(1 / 7.0, p(3, 1), 4)
            Assert.Equal(1 + 1 + 3 + 2, f.list2.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub


    ' ---- Markov3 ----

    <Fact>
    Public Sub Markov3ThreeStationsNoBuffers()
        Dim f = Open(Of PMT.Markov3)(AddressOf Helpers.FlexGridHelpers.GetMarkov3)
        Try
            f.InputBox1.Text = "1"
            f.InputBox2.Text = "1"
            f.InputBox3.Text = "1"
            f.NPbox2.Text = "0"
            f.NPBox3.Text = "0"
            ' Leaving an input box resets the button to its first step (fill the table).
            f.Activate()
            f.InputBox1.Focus()
            Application.DoEvents()
            f.InputBox2.Focus()
            Application.DoEvents()
            f.Button1.PerformClick()
            f.Button1.PerformClick()
            ' Saturated line of three exponential stations (rate 1), no buffers: 8 states,
            ' throughput 22/39 (the rate of station 3 times the share of time it is busy).
            Dim n = CInt(Field(f, "StateCount"))
            Dim p = DirectCast(Field(f, "InitialProbabilities"), Single(,))
            Dim pairs = DirectCast(Field(f, "StatePairs"), Object(,))
            Dim sum As Double = 0, idle3 As Double = 0
            For a = 1 To n
                sum += p(a, 1)
                If CInt(pairs(a, 2)) = 0 Then idle3 += p(a, 1)
            Next
            Assert.Equal(8, n)
            Assert.Equal(1.0, sum, 4)
            Assert.Equal(22 / 39.0, 1 - idle3, 4)
        Finally
            f.Close()
        End Try
    End Sub


    ' ---- FlowMMC ----

    <Fact>
    Public Sub FlowMMCRunsAreChartedOneAfterAnother()
        Dim f = Open(Of PMT.FlowMMC)(AddressOf Helpers.FlexGridHelpers.GetFlowMmc)
        Try
            ' Arrival rate 0.5, service time 1.2: rho = 0.6, Lq = 0.36/0.4 = 0.9, time in system
            ' 1.2/0.4 = 3.
            f.LAMBDA.Text = "0.5"
            f.BmTextBox.Text = "1.2"
            f.Button1.PerformClick()
            Assert.False(f.LAMBDA.Enabled)
            Assert.Equal(4, f.list2.Rows.Count)
            ' Second run, service time 1.5: rho = 0.75, Lq = 2.25, time 6.
            f.BmTextBox.Text = "1.5"
            f.Button1.PerformClick()
            Dim wait = f.FlexChart1.Series(0).GetValues(0)
            Dim queue = f.FlexChart1.Series(1).GetValues(0)
            Assert.Equal(2, wait.Length)
            Assert.Equal(3.0, wait(0), 4)
            Assert.Equal(6.0, wait(1), 4)
            Assert.Equal(0.9, queue(0), 4)
            Assert.Equal(2.25, queue(1), 4)
        Finally
            f.Close()
        End Try
    End Sub


    ' ---- FlowGG1 ----

    <Fact>
    Public Sub FlowGG1TwoStationsInSeries()
        Dim f = Open(Of PMT.FlowGG1)(AddressOf Helpers.FlexGridHelpers.GetFlowGg1)
        Try
            ' Arrival rate 0.08, ca^2 = 1. Station 1: b = 10 (rho 0.8), cs = 0.1:
            ' cd^2 = 0.36 + 0.0064 = 0.3664, L = 0.64*1.01/0.4 + 0.8 = 2.416, W = L/0.08 = 30.2.
            f.LAMBDA.Text = "0.08"
            f.CVa1.Text = "1"
            f.BM.Text = "10"
            f.CVM.Text = "0.1"
            f.Button1.PerformClick()
            Assert.False(f.LAMBDA.Enabled)
            ' Station 2: b = 5 (rho 0.4), cs = 0.5, ca^2 = 0.3664:
            ' L = 0.16*1.25/1.04 * 0.4064/1.2 + 0.4 = 0.465128, W = 5.8141.
            f.BM.Text = "5"
            f.CVM.Text = "0.5"
            f.Button1.PerformClick()
            Dim wip = f.FlexChart1.Series(0).GetValues(0)
            Dim lead = f.FlexChart1.Series(1).GetValues(0)
            Assert.Equal(2.416, wip(0), 4)
            Assert.Equal(30.2, lead(0), 3)
            Assert.Equal(0.465128, wip(1), 4)
            Assert.Equal(5.8141, lead(1), 3)
            Assert.Equal(2.881128, CSng(Field(f, "TotalValue")), 3)
            Assert.Equal(3, f.list1.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub


    ' ---- FLBlumen ----

    <Fact>
    Public Sub FLBlumenThreeStationsApproximations()
        Dim f = Open(Of PMT.FLBlumen)(AddressOf Helpers.FlexGridHelpers.GetFlBlumen)
        Try
            f.Mstat.Text = "3"
            f.Nmax.Text = "2"
            f.VK.Text = "0.4"
            f.Button1.PerformClick()
            ' Header row, caption row and one row per buffer size 0..2.
            Assert.Equal(1 + 1 + 3, f.List1.Rows.Count)
            Dim v = DirectCast(Field(f, "_cellValues"), Single(,))
            ' Blumenfeld: (N+1)M/((N+3)M-2) = 3/7, 6/10, 9/13.
            Assert.Equal(3 / 7.0, v(2, 0), 5)
            Assert.Equal(0.6, v(2, 1), 5)
            Assert.Equal(9 / 13.0, v(2, 2), 5)
            ' Knott, N = 0: 1/(1 + 1.67*2*0.4/(4 + 0.31*0.4)) = 0.755312.
            Assert.Equal(0.755312, v(3, 0), 5)
            ' Martin, N = 1: 1 - 0.18*2/(3 + 0.5319*3) = 0.921666.
            Assert.Equal(0.921666, v(4, 1), 5)
        Finally
            f.Close()
        End Try
    End Sub


    ' ---- CONWIP ----

    <Fact>
    Public Sub ConwipMeanValueAnalysisTwoStations()
        Dim f = Open(Of PMT.CONWIP)(AddressOf Helpers.FlexGridHelpers.GetConWip)
        Try
            ' Two stations (leaving the box applies the count and copies row 2's value, 1, to every
            ' station), three cards. MVA: X(1) = 1/2, X(2) = 2/3, X(3) = 3/4.
            f.glsys(2, 1) = "1"
            f.NPbox.Text = "2"
            LeaveBox(f.NPbox)
            f.KartenTextbox.Text = "3"
            f.Button1.PerformClick()
            Dim x = DirectCast(Field(f, "_gridValuesA"), Single())
            Assert.Equal(0.5, x(1), 5)
            Assert.Equal(2 / 3.0, x(2), 5)
            Assert.Equal(0.75, x(3), 5)
            Assert.Equal(0.75F, CSng(Field(f, "_peakValue")), 5)
            ' Header, caption and per card one line plus one line per station.
            Assert.Equal(1 + 1 + 3 * (1 + 2), f.List1.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub


    ' ---- MainForm (FMS, mean-value analysis) ----

    <Fact>
    Public Sub FmsMeanValueAnalysisStepsOneWorkpieceAtATime()
        ' The example's station count is written with a hidden format and reads as no count, so
        ' Load stops; the count typed into its box lays the stations out again.
        Dim f = OpenPastLoadError(Of PMT.MainForm)(AddressOf Helpers.FlexGridHelpers.GetMainForm)
        Try
            Dim run = DirectCast(PMT.MainForm.GetButton1(f), Button)
            f.NPbox.Text = "3"
            LeaveBox(f.NPbox)
            ' Two machines (2 and 4 time units, each visited with probability 0.5) and the transport
            ' station (1 time unit, every trip); one pallet each.
            f.TextBox1.Text = "2" : f.TextBox11.Text = "0.5" : f.TextBox21.Text = "1"
            f.TextBox2.Text = "4" : f.TextBox12.Text = "0.5" : f.TextBox22.Text = "1"
            f.TextBox3.Text = "1" : f.TextBox13.Text = "1" : f.TextBox23.Text = "1"
            run.PerformClick()
            ' One workpiece: cycle 2*0.5 + 4*0.5 + 1 = 4, throughputs 0.5/4 = 0.125 and 1/4 = 0.25,
            ' queue lengths 0.25, 0.5, 0.25.
            Dim x = DirectCast(Field(f, "Ratios"), Single())
            Dim q = DirectCast(Field(f, "Feedback"), Single())
            Assert.Equal({0.125, 0.125, 0.25}, {CDbl(x(1)), CDbl(x(2)), CDbl(x(3))})
            Assert.Equal({0.25, 0.5, 0.25}, {CDbl(q(1)), CDbl(q(2)), CDbl(q(3))})
            run.PerformClick()
            ' Two: times 2*1.25, 4*1.5, 1*1.25; cycle 1.25 + 3 + 1.25 = 5.5; throughputs
            ' 0.5*2/5.5 = 0.1818 and 2/5.5 = 0.3636; queues 0.4545, 1.0909, 0.4545 (adding up to 2).
            Assert.Equal(1 / 5.5, x(1), 5)
            Assert.Equal(2 / 5.5, x(3), 5)
            Assert.Equal(2.5 / 5.5, q(1), 5)
            Assert.Equal(6 / 5.5, q(2), 5)
            Assert.Equal(2.0, q(1) + q(2) + q(3), 5)
        Finally
            f.Close()
        End Try
    End Sub


    ' ---- FMSStat (FMS, bottleneck analysis) ----

    <Fact>
    Public Sub FmsBottleneckGivesThroughputsAndUtilisations()
        Dim f = OpenPastLoadError(Of PMT.FMSStat)(AddressOf Helpers.FlexGridHelpers.GetFmsStatus)
        Try
            f.NPbox.Text = "3"
            LeaveBox(f.NPbox)
            ' Machines of 2 and 4 time units, each visited with probability 0.5, one server each;
            ' the transport station (1 time unit, every trip, one server). Its locked visit box and
            ' the button's start caption are hidden texts, so the test writes them.
            f.TextBox1.Text = "2" : f.TextBox11.Text = "0.5" : f.TextBox21.Text = "1"
            f.TextBox2.Text = "4" : f.TextBox12.Text = "0.5" : f.TextBox22.Text = "1"
            f.TextBox3.Text = "1" : f.TextBox13.Text = "1" : f.TextBox23.Text = "1"
            f.Button1.Text = Helpers.FlexGridHelpers.GetLookupEntry(5418) & Localization.SharedState.StartButtonText
            ' Loads 0.5*2 = 1, 0.5*4 = 2, 1*1 = 1: station 2 is the bottleneck.
            f.Button1.PerformClick()
            Assert.Equal(2, CInt(Field(f, "_updateCounter")))
            ' Its throughput 1 server / 4 = 0.25; the others by their visits: 0.25, 0.25, 0.5.
            f.Button1.PerformClick()
            f.Button1.PerformClick()
            Dim x = DirectCast(Field(f, "_fifthBuckets"), Single())
            Assert.Equal({0.25, 0.25, 0.5}, {CDbl(x(1)), CDbl(x(2)), CDbl(x(3))})
            ' Utilisations X t / servers: 0.5, 1, 0.5.
            f.Button1.PerformClick()
            Dim u = DirectCast(Field(f, "_fourthBuckets"), Single())
            Assert.Equal({0.5, 1.0, 0.5}, {CDbl(u(1)), CDbl(u(2)), CDbl(u(3))})
            Assert.Equal(1 + 1 + 3, f.List2.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub


    ' ---- KANBAN (flow line controlled by kanbans) ----

    <Fact>
    Public Sub KanbanTwoStationsOneCardBetween()
        Dim f = OpenPastLoadError(Of PMT.KANBAN)(AddressOf Helpers.FlexGridHelpers.GetKanban)
        Try
            f.NPbox.Text = "2"
            LeaveBox(f.NPbox)
            f.glsys.Focus()
            ' One card between the stations; rates 1 and 2.
            For Each cell In {(1, 1, "1"), (1, 2, "1"), (2, 2, "2")}
                f.glsys.StartEditing(cell.Item1, cell.Item2)
                f.glsys.Editor.Text = cell.Item3
                f.glsys.FinishEditing()
            Next
            f.Button1.PerformClick()
            ' Ratio r = 1/2, N = 1: X = 1 - (1 - r) r^2 / (1 - r^3) = 1 - 0.125/0.875 = 6/7.
            Assert.Equal(6 / 7.0, CSng(Field(f, "LoadValue")), 5)
        Finally
            f.Close()
        End Try
    End Sub


    ' ---- GridEditorForm (flow line, M/M/1 stations with blocking) ----

    <Fact>
    Public Sub FlowLineWithBlockingTwoStations()
        Dim f = OpenPastLoadError(Of PMT.GridEditorForm)(AddressOf Helpers.FlexGridHelpers.GetFlmm1Bl)
        Try
            ' The grid's edit check reads the editor through hidden member names, so the values
            ' go into row 2, which leaving the count box copies to every station.
            f.glsys(2, 1) = "1"
            f.glsys(2, 2) = "2"
            f.NPbox.Text = "2"
            LeaveBox(f.NPbox)
            f.Button1.PerformClick()
            ' Two stations of rate 2, N = 1 between them: equal rates give X = mu (1 - 1/(N + 2))
            ' = 2 * 2/3.
            Assert.Equal(4 / 3.0, CSng(Field(f, "_currentValue")), 5)
            Assert.True(f.N3ncolCad.Rows.Count > 1)
        Finally
            f.Close()
        End Try
    End Sub


    ' ---- launcher getters and rules ----

    <Fact>
    Public Sub LauncherGettersOpenTheQueueingForms()
        TestApp.StartWithoutArguments()
        Dim forms = Helpers.FlexGridHelpers.GetDefaultScreen()
        Dim expected As New Dictionary(Of Func(Of Object, Object), Type) From {
            {AddressOf Helpers.FlexGridHelpers.GetWarte, GetType(PMT.Warte)},
            {AddressOf Helpers.FlexGridHelpers.GetMachineReport, GetType(PMT.MaschRep)},
            {AddressOf Helpers.FlexGridHelpers.GetTrasub, GetType(PMT.Trasub1)},
            {AddressOf Helpers.FlexGridHelpers.GetMarkov, GetType(PMT.markov)},
            {AddressOf Helpers.FlexGridHelpers.GetMarkov3, GetType(PMT.Markov3)},
            {AddressOf Helpers.FlexGridHelpers.GetFlowMmc, GetType(PMT.FlowMMC)},
            {AddressOf Helpers.FlexGridHelpers.GetFlowGg1, GetType(PMT.FlowGG1)},
            {AddressOf Helpers.FlexGridHelpers.GetFlmm1Bl, GetType(PMT.GridEditorForm)},
            {AddressOf Helpers.FlexGridHelpers.GetFlBlumen, GetType(PMT.FLBlumen)},
            {AddressOf Helpers.FlexGridHelpers.GetKanban, GetType(PMT.KANBAN)},
            {AddressOf Helpers.FlexGridHelpers.GetConWip, GetType(PMT.CONWIP)},
            {AddressOf Helpers.FlexGridHelpers.GetFmsStatus, GetType(PMT.FMSStat)},
            {AddressOf Helpers.FlexGridHelpers.GetMainForm, GetType(PMT.MainForm)},
            {AddressOf Helpers.FlexGridHelpers.GetFmsMva, GetType(PMT.MainForm)}}
        For Each pair In expected
            Dim f = DirectCast(pair.Key(forms), Form)
            Assert.IsType(pair.Value, f)
            f.Dispose()
        Next
    End Sub


    <Fact>
    Public Sub WarteFiniteCapacityAtLoadOneUsesTheEqualTermsBranch()
        Dim f = Open(Of PMT.Warte)(AddressOf Helpers.FlexGridHelpers.GetWarte)
        Try
            ' M/M/1/2 with lambda = mu = 1: the three states are equally likely, so P0 = 1/3 and
            ' Lq = P2 = 1/3; a load of 1 is not refused for finite capacity.
            f.Option1.Checked = True
            Assert.True(f.MaximalCustomerCount.Enabled)
            WarteInput(f, "1", "1", "1", "2")
            f.Button1.PerformClick()
            Assert.Equal(1 / 3.0F, CSng(Field(f, "_accumulator")), 4)
            Assert.Equal(1 / 3.0F, CSng(Field(f, "_difference")), 4)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub WarteFiniteCapacityAboveLoadOneShowsTheStatesUpToTheCapacity()
        Dim f = Open(Of PMT.Warte)(AddressOf Helpers.FlexGridHelpers.GetWarte)
        Try
            ' M/M/1/5 with lambda 10, mu 1: P(n) = 10^n * P0, so P0 and P1 are tiny and P5 = 0.9.
            f.Option1.Checked = True
            WarteInput(f, "10", "1", "1", "5")
            f.Button1.PerformClick()
            Dim y = f.FlexChart1.Series(0).GetValues(0)
            Assert.Equal(6, y.Length)
            Assert.Equal(0.9, y(5), 4)
            ' The list holds P0 and the states 1 to 5 below its header.
            Assert.Equal(7, f.FlexGrid2.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MarkovOneBufferPlaceGivesThreeQuartersThroughput()
        Dim f = Open(Of PMT.markov)(AddressOf Helpers.FlexGridHelpers.GetMarkov)
        Try
            ' Equal rates 1, one buffer place: four states of a birth-death chain with equal
            ' rates, each 1/4; throughput (1 - 1/4) * 1 = 3/4 = (B+2)/(B+3).
            f.Ein1.Text = "1"
            f.Ein2.Text = "1"
            f.NPbox.Text = "1"
            f.chkUnendlich.Checked = False
            f.chkUnendlich.Checked = True
            f.Button1.PerformClick()
            f.Button1.PerformClick()
            Assert.Equal(4, CInt(Field(f, "ColumnSplitCount")))
            Dim p = DirectCast(Field(f, "EmissionMatrix"), Single(,))
            For i = 1 To 4
                Assert.Equal(0.25, p(i, 1), 4)
            Next
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Trasub1CompleteModelAlsoSumsToOne()
        Dim f = Open(Of PMT.Trasub1)(AddressOf Helpers.FlexGridHelpers.GetTrasub)
        Try
            f.radVollstaendig.Checked = True
            f.PufBox.Text = "1"
            LeaveBox(f.PufBox)
            f.Button1.PerformClick()
            ' Buffer 1: four blocks of two levels.
            Assert.Equal(8, CInt(Field(f, "_columnCount2")))
            f.Button1.PerformClick()
            Dim a = DirectCast(Field(f, "_augmented"), Single(,))
            Dim sum As Double = 0
            For i = 1 To 8
                Assert.True(a(i, 1) >= -0.000001)
                sum += a(i, 1)
            Next
            Assert.Equal(1.0, sum, 4)
        Finally
            f.Close()
        End Try
    End Sub


End Class
