Imports C1.Win.C1FlexGrid

' Networks, location, routing and transport. Each test opens its form through the
' launcher's getter and drives it through its own menus and buttons. Message boxes on a tested
' path are closed by MessageBoxCloser, so the path runs on.
Public Class NetworkLocationTests

    ''' <summary>
    ''' Closes every message box that opens while it lives, and keeps their texts.
    ''' </summary>
    Private NotInheritable Class MessageBoxCloser
        Implements IDisposable
        Private ReadOnly _timer As New Timer With {.Interval = 50}
        Public ReadOnly Texts As New List(Of String)

        Public Sub New(Optional inputAnswer As String = Nothing)
            AddHandler _timer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                            If f.GetType().Name.Contains("MessageBox") Then
                                                Texts.Add(String.Join("|", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
                                                f.Close()
                                            ElseIf TypeOf f Is PMT.LoginForm1 Then
                                                ' The routing step dialog: go on to the next step.
                                                Texts.Add(DirectCast(f, PMT.LoginForm1).Label.Text)
                                                DirectCast(f, PMT.LoginForm1).OK.PerformClick()
                                            ElseIf f.GetType() Is GetType(Form) AndAlso f.Modal AndAlso inputAnswer IsNot Nothing Then
                                                ' An input box: type the answer and press its OK button.
                                                For Each box In f.Controls.OfType(Of TextBox)()
                                                    box.Text = inputAnswer
                                                Next
                                                Texts.Add(f.Text)
                                                f.DialogResult = DialogResult.OK
                                            End If
                                        Next
                                    End Sub
            _timer.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _timer.Stop()
            _timer.Dispose()
        End Sub
    End Class

    Private Shared Function Field(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public).GetValue(target)
    End Function

    Private Shared Function OpenTrprob() As PMT.TRPROB
        TestApp.StartWithoutArguments()
        Dim f As PMT.TRPROB = DirectCast(Helpers.FlexGridHelpers.GetTrprob(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.TRPROB)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Types a problem of two suppliers and three customers into the cost grid, as a person would
    ''' (the grid's own numbers show through a hidden format string).
    ''' </summary>
    Private Shared Sub TypeTransportProblem(f As PMT.TRPROB, supply As Integer(), demand As Integer())
        Dim costs = New Integer(,) {{60, 40, 30}, {20, 30, 50}}
        For r = 1 To 2
            For c = 1 To 3
                f.glsys(r, c) = costs(r - 1, c - 1).ToString()
            Next
            f.glsys(r, 4) = supply(r - 1).ToString()
        Next
        For c = 1 To 3
            f.glsys(3, c) = demand(c - 1).ToString()
        Next
    End Sub

    <Fact>
    Public Sub TransportationProblemReadsTheTableAndFindsVogelPenalties()
        Dim f = OpenTrprob()
        Try
            f.Beispiel4ToolStripMenuItem.PerformClick()
            TypeTransportProblem(f, {11, 13}, {6, 4, 14})
            f.Button1.PerformClick()
            Dim costs = DirectCast(Field(f, "CostMatrix"), Integer(,))
            Assert.Equal(60, costs(1, 1))
            Assert.Equal(50, costs(2, 3))
            ' Supply 24 = demand 24: no dummy column, and the solver stands before its first
            ' allocation.
            Assert.Equal(3, CInt(Field(f, "_columnCount")))
            Assert.Equal(1, CInt(Field(f, "_bestValue")))
            ' Vogel penalties: the gap between the two cheapest costs of each row and column.
            Dim w(29) As Integer
            f.CalculateRowPenalties({0, 1, 2}, {0, 1, 2, 3}, w, 2, 3)
            f.CalculateColumnPenalties({0, 1, 2}, {0, 1, 2, 3}, w, 2, 3)
            Assert.Equal({10, 10, 40, 10, 20}, w.Skip(1).Take(5).ToArray())
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TransportationProblemAddsADummyCustomerForSurplusSupply()
        Dim f = OpenTrprob()
        Try
            f.Beispiel4ToolStripMenuItem.PerformClick()
            TypeTransportProblem(f, {11, 13}, {6, 4, 10})
            Using closer As New MessageBoxCloser()
                f.Button1.PerformClick()
                Application.DoEvents()
                Assert.Single(closer.Texts)
            End Using
            ' 24 supplied, 20 demanded: a fourth customer takes the 4 left over, at cost 9999.
            Assert.Equal("4", f.NBBox.Text)
            Assert.Equal(4, DirectCast(Field(f, "_columnValues"), Integer())(4))
            Assert.Equal(9999, DirectCast(Field(f, "CostMatrix"), Integer(,))(2, 4))
        Finally
            f.Close()
        End Try
    End Sub
    <Fact>
    Public Sub ShortestRoutesFromNodeOneOfTheExample()
        Dim f = OpenShortestRoutes()
        Try
            ' The form opens on example 1: seven nodes, a link from each node to every higher one.
            ' A run starts when the button shows its next-run caption (the form's opening caption
            ' reads so only with the pool's real texts); the start node is typed into the prompt.
            Dim nextRun = Helpers.FlexGridHelpers.BoxInt(5418) & Localization.SharedState.NextStepCaption
            f.Button1.Text = nextRun
            Using closer As New MessageBoxCloser("1")
                For i = 1 To 40
                    f.Button1.PerformClick()
                    Application.DoEvents()
                    If f.Button1.Text = nextRun Then Exit For
                Next
                Assert.Single(closer.Texts)
            End Using
            ' Node, distance from node 1, predecessor: by hand, 3 is reached for 580 and 7 via 3
            ' for 580 + 1125 = 1705 (the direct link costs 2135, via 4 it is 900 + 820 = 1720).
            Dim sep = Helpers.FlexGridHelpers.BoxInt(5522)
            Dim rows = Enumerable.Range(f.list1.Rows.Count - 7, 7).Select(Function(r) CStr(f.list1(r, 0))).ToList()
            Assert.Equal({"1" & sep & "0" & sep, "2" & sep & "500" & sep & "1", "3" & sep & "580" & sep & "1",
                          "4" & sep & "900" & sep & "1", "5" & sep & "1155" & sep & "1",
                          "6" & sep & "1405" & sep & "3", "7" & sep & "1705" & sep & "3"}, rows)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ShortestRoutesStartAtNodeOneForAStartOutsideTheNetwork()
        Dim f = OpenShortestRoutes()
        Try
            Dim nextRun = Helpers.FlexGridHelpers.BoxInt(5418) & Localization.SharedState.NextStepCaption
            f.Button1.Text = nextRun
            ' Node 9 does not exist among seven: the run starts at node 1 instead.
            Using closer As New MessageBoxCloser("9")
                f.Button1.PerformClick()
                Application.DoEvents()
            End Using
            Assert.Equal(1, CInt(Field(f, "_edgeCount")))
        Finally
            f.Close()
        End Try
    End Sub
    <Fact>
    Public Sub ShortestRoutesDiagramExportWritesDecimalPointsUnderGermanSettings()
        Dim f = OpenShortestRoutes()
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Dim file = Path.GetTempFileName()
        Try
            ' Node 1 is moved to a fractional place, as a drag at a zoom other than 1 leaves it,
            ' and linked to node 2.
            Dim nodes = f.AddFlow1.Items.OfType(Of Lassalle.Flow.Node)().ToList()
            nodes(0).Location = New PointF(104.5F, 20.25F)
            f.AddFlow1.AddLink(New Lassalle.Flow.Link(nodes(0), nodes(1), "", f.AddFlow1))
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            f.GetType().GetMethod("ExportFlowData", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {file})
            Dim text = IO.File.ReadAllText(file)
            Assert.Contains("104.520.25", text)
            Assert.DoesNotContain(",", text)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
            f.Close()
            IO.File.Delete(file)
        End Try
    End Sub

    Private Shared Function OpenShortestRoutes() As PMT.shortrt
        TestApp.StartWithoutArguments()
        ' The program's start (the licence dialog) puts the UI culture into the shared state.
        Localization.SharedState.SharedSlot001 = Globalization.CultureInfo.CurrentUICulture
        Dim f As PMT.shortrt = DirectCast(Helpers.FlexGridHelpers.GetShortRt(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.shortrt)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function OpenUniloc() As PMT.Uniloc
        TestApp.StartWithoutArguments()
        Dim f As PMT.Uniloc = DirectCast(Helpers.FlexGridHelpers.GetUnitLocation(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.Uniloc)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Three customers of volume 1 at (0,0), (4,0) and (0,3), rate 1; the supplier at (100,100)
    ''' with rate 0 pulls nothing.
    ''' </summary>
    Private Shared Sub TypeTriangle(f As PMT.Uniloc)
        f.LLK.Text = "3" : f.XPK.Text = "100" : f.YPK.Text = "100" : f.C2K.Text = "0" : f.C3K.Text = "1"
        f.TextBox1.Text = "0" : f.TextBox11.Text = "0" : f.TextBox21.Text = "1"
        f.TextBox2.Text = "4" : f.TextBox12.Text = "0" : f.TextBox22.Text = "1"
        f.TextBox3.Text = "0" : f.TextBox13.Text = "3" : f.TextBox23.Text = "1"
    End Sub

    <Fact>
    Public Sub SingleSiteLocationIteratesToTheWeightedMedian()
        Dim f = OpenUniloc()
        Try
            TypeTriangle(f)
            Using closer As New MessageBoxCloser()
                For i = 1 To 60
                    f.Button1.PerformClick()
                    Application.DoEvents()
                    If closer.Texts.Count > 0 Then Exit For
                Next
                Assert.Single(closer.Texts)
            End Using
            ' The first click starts at the centre of gravity (4/3, 1); the steps end near the point
            ' that minimises the summed distances, (0.696, 0.751) for this triangle (worked out
            ' by the same Weiszfeld step run to convergence).
            Dim d = DirectCast(Field(f, "_demands"), Single())
            Assert.InRange(d(1), 0.686F, 0.706F)
            Assert.InRange(d(2), 0.741F, 0.761F)
            ' Converged: the next click prepares a fresh table, and the inputs are open again.
            Assert.Equal(-1, CInt(Field(f, "_iterationCount")))
            Assert.True(f.LLK.Enabled)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SingleSiteLocationStartsAtTheCentreOfGravityAndRejectsAnEmptyField()
        Dim f = OpenUniloc()
        Try
            TypeTriangle(f)
            f.Button1.PerformClick()
            Dim d = DirectCast(Field(f, "_demands"), Single())
            Assert.Equal(4.0F / 3.0F, d(1), 4)
            Assert.Equal(1.0F, d(2), 4)
            Assert.False(f.LLK.Enabled)
        Finally
            f.Close()
        End Try
        f = OpenUniloc()
        Try
            TypeTriangle(f)
            f.C3K.Text = ""
            f.Button1.PerformClick()
            ' An empty rate marks the input as rejected and computes nothing.
            Assert.Equal(-1, CInt(Field(f, "_locationCount")))
            Assert.True(f.LLK.Enabled)
        Finally
            f.Close()
        End Try
    End Sub
    <Fact>
    Public Sub VehicleRoutingMergesRoutesBySavingsWithinCapacity()
        TestApp.StartWithoutArguments()
        Dim f As PMT.MainForm5 = DirectCast(Helpers.FlexGridHelpers.GetCwvrp(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.MainForm5)
        f.Show()
        Application.DoEvents()
        Try
            ' The example: depot 1, customers 2 to 5 with demands 4, 5, 3, 6, capacity 12.
            Assert.Equal("12", f.NKapBox.Text)
            Using closer As New MessageBoxCloser()
                f.Button1.PerformClick()
                Application.DoEvents()
                ' One step dialog per merge. By hand, shortest distances give the savings
                ' s(3,5) = 12 + 11 - 7 = 16, s(2,4) = 10 + 9 - 8 = 11, s(2,3) = 2, s(4,5) = 1; the
                ' last two would load 18 > 12 and are refused.
                Assert.Equal(2, closer.Texts.Count)
            End Using
            Dim routes = DirectCast(Field(f, "_customers"), List(Of VrpModel.Customer))
            Dim summary = routes.Select(Function(r) String.Join(",", r.Stops.OrderBy(Function(s) s)) & ":" & r.Load.ToString()).OrderBy(Function(t) t).ToList()
            Assert.Equal({"2,4:7", "3,5:11"}, summary)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub VehicleRoutingKeepsSingleCustomerRoutesWhenNothingFits()
        TestApp.StartWithoutArguments()
        Dim f As PMT.MainForm5 = DirectCast(Helpers.FlexGridHelpers.GetCwvrp(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.MainForm5)
        f.Show()
        Application.DoEvents()
        Try
            ' A capacity of 6 fits no pair of customers: every customer keeps its own trip.
            f.NKapBox.Text = "6"
            Using closer As New MessageBoxCloser()
                f.Button1.PerformClick()
                Application.DoEvents()
                Assert.Empty(closer.Texts)
            End Using
            Dim routes = DirectCast(Field(f, "_customers"), List(Of VrpModel.Customer))
            Assert.Equal(4, routes.Count)
            Assert.All(routes, Sub(r) Assert.Single(r.Stops))
        Finally
            f.Close()
        End Try
    End Sub
    <Fact>
    Public Sub VehicleRoutingJoinsTheFirstStopOfOneRouteToTheLastStopOfAnother()
        Dim f = Open(Of PMT.MainForm5)(AddressOf Helpers.FlexGridHelpers.GetCwvrp)
        Try
            ' The example with a road 3-4 of 15 both ways and room for all 18 units. By hand:
            ' s(3,5) = 16 makes the trip 3-5, s(2,4) = 11 the trip 2-4, then s(3,4) = 12 + 9 - 15 = 6
            ' joins the first stop 3 of the one to the last stop 4 of the other: 1-5-3-4-2-1.
            For Each cell In {New Point(3, 4), New Point(4, 3)}
                f.glsys.StartEditing(cell.X, cell.Y)
                f.glsys.Editor.Text = "15"
                f.glsys.FinishEditing()
            Next
            f.NKapBox.Text = "18"
            Using closer As New MessageBoxCloser()
                f.Button1.PerformClick()
                Application.DoEvents()
            End Using
            Dim routes = DirectCast(Field(f, "_customers"), List(Of VrpModel.Customer))
            Assert.Equal({5, 3, 4, 2}, routes.Single().Stops)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub VehicleRoutingKeepsSingleCustomerTripsWhenNoJoinSaves()
        Dim f = Open(Of PMT.MainForm5)(AddressOf Helpers.FlexGridHelpers.GetCwvrp)
        Try
            ' The example's roads between customers are typed to 0, none: every way between two
            ' customers runs through the depot, so no join saves anything.
            For Each road In {New Point(2, 3), New Point(2, 4), New Point(3, 5), New Point(4, 5)}
                For Each cell In {road, New Point(road.Y, road.X)}
                    f.glsys.StartEditing(cell.X, cell.Y)
                    f.glsys.Editor.Text = "0"
                    f.glsys.FinishEditing()
                Next
            Next
            Using closer As New MessageBoxCloser()
                f.Button1.PerformClick()
                Application.DoEvents()
            End Using
            Dim routes = DirectCast(Field(f, "_customers"), List(Of VrpModel.Customer))
            Assert.Equal(4, routes.Count)
            Assert.All(routes, Sub(r) Assert.Single(r.Stops))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub VehicleRoutingRefusesDepotZero()
        Dim f = Open(Of PMT.MainForm5)(AddressOf Helpers.FlexGridHelpers.GetCwvrp)
        Try
            ' Depot 0 names no stop of the example: its message comes instead of a plan.
            f.txtDepot.Text = "0"
            Using closer As New MessageBoxCloser()
                f.Button1.PerformClick()
                Application.DoEvents()
                Assert.Single(closer.Texts)
            End Using
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LineBalancingOrdersTheLowestWeightTiesByTaskTime()
        Dim f = OpenLineBalancing()
        Try
            ' Element 8's time is typed up to 7: elements 3 (time 4, its only follower 6 of time 3)
            ' and 8 now share the lowest weight, 7, and take the last two places, shorter time first.
            f.glsys.StartEditing(8, 1)
            f.glsys.Editor.Text = "7"
            f.glsys.FinishEditing()
            Using closer As New MessageBoxCloser()
                f.Button1.PerformClick()
                Application.DoEvents()
            End Using
            Dim places = DirectCast(Field(f, "RowStates"), Integer())
            Assert.Equal({7, 8}, {places(3), places(8)})
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LineBalancingOrdersATieOfThreeByTaskTime()
        Dim f = OpenLineBalancing()
        Try
            ' Times 5, 3, 2, 3, 1, 8, 7, 9: elements 3 (2 + 8), 4 (3 + 7) and 5 (1 + 9) share the
            ' weight 10 and take places 5 to 7 by time: 5, then 3, then 4.
            Dim times = {5, 3, 2, 3, 1, 8, 7, 9}
            For r = 1 To 8
                f.glsys.StartEditing(r, 1)
                f.glsys.Editor.Text = times(r - 1).ToString()
                f.glsys.FinishEditing()
            Next
            Using closer As New MessageBoxCloser()
                f.Button1.PerformClick()
                Application.DoEvents()
            End Using
            Dim places = DirectCast(Field(f, "RowStates"), Integer())
            Assert.Equal({5, 6, 7}, {places(5), places(3), places(4)})
        Finally
            f.Close()
        End Try
    End Sub

    Private Shared Function OpenLineBalancing() As PMT.flabgl
        TestApp.StartWithoutArguments()
        Dim f As PMT.flabgl = DirectCast(Helpers.FlexGridHelpers.GetFlabgl(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.flabgl)
        f.Show()
        Application.DoEvents()
        ' The opening example: eight work elements; 2, 3, 4 follow 1, 5 follows 2, 6 follows 2 and
        ' 3, 7 follows 4, 8 follows 5, 6 and 7. Their times and the cycle time are typed in.
        f.TaktBox.Text = "10" : f.ZeitBox.Text = "480" : f.MengBox.Text = "48"
        Dim times = {5, 3, 4, 6, 8, 3, 8, 5}
        For r = 1 To 8
            f.glsys(r, 1) = times(r - 1).ToString()
        Next
        Return f
    End Function

    Private Shared Function Priorities(f As PMT.flabgl) As Single()
        Return DirectCast(Field(f, "LabelValues"), Single()).Skip(1).Take(8).ToArray()
    End Function

    <Fact>
    Public Sub LineBalancingRanksWorkElementsByTheirWeight()
        Dim f = OpenLineBalancing()
        Try
            Using closer As New MessageBoxCloser()
                f.Button1.PerformClick()
                Application.DoEvents()
            End Using
            ' Rank weight: an element's time plus those of its direct followers, e.g. 5 + 3 + 4 + 6
            ' = 18 for element 1 and 6 + 8 = 14 for element 4.
            Assert.Equal(New Single() {18, 14, 7, 14, 13, 8, 13, 5}, Priorities(f))
            Assert.Equal(Helpers.FlexGridHelpers.GetLookupItem(5418) & Localization.SharedState.NextStationCaption, f.Button1.Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LineBalancingCountsAllFollowersThroughTheInvertedPrecedenceMatrix()
        Dim f = OpenLineBalancing()
        Try
            f.AnzahlNachfolgerToolStripMenuItem.PerformClick()
            Using closer As New MessageBoxCloser()
                f.Button1.PerformClick()
                Application.DoEvents()
            End Using
            ' Number of followers, direct or not: 1 is followed by all seven others, 2 by 5, 6, 8.
            Assert.Equal(New Single() {7, 3, 2, 2, 1, 1, 1, 0}, Priorities(f))
        Finally
            f.Close()
        End Try
    End Sub
    <Fact>
    Public Sub TheLaunchersTilesOpenTheseModules()
        TestApp.StartWithoutArguments()
        Localization.SharedState.SharedSlot001 = Globalization.CultureInfo.CurrentUICulture
        Dim expected As New Dictionary(Of Integer, Type) From {
            {238834, GetType(PMT.TRPROB)}, {238766, GetType(PMT.shortrt)}, {239504, GetType(PMT.Uniloc)}, {239538, GetType(PMT.MainForm4)},
            {239880, GetType(PMT.MainForm5)}, {239340, GetType(PMT.flabgl)}}
        Using main As New PMT.PMTMain()
            main.Show()
            Application.DoEvents()
            Dim tiles = main.C1TileControl1.Groups.Cast(Of C1.Win.C1Tile.Group)().SelectMany(Function(g) g.Tiles.Cast(Of C1.Win.C1Tile.Tile)()).ToList()
            For Each entry In expected
                Dim opened As Form = Nothing
                Dim closer As New Timer With {.Interval = 100}
                AddHandler closer.Tick, Sub()
                                            Dim found = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType() Is entry.Value AndAlso f.Visible AndAlso (f.Modal OrElse entry.Value Is GetType(PMT.Uniloc)))
                                            If found IsNot Nothing Then
                                                opened = found
                                                found.Close()
                                            End If
                                        End Sub
                closer.Start()
                tiles.First(Function(t) t.Text = Helpers.FlexGridHelpers.GetItemByIndex(entry.Key)).PerformClick()
                ' The single-site location form opens modeless: the timer closes it here.
                Dim until = DateTime.Now.AddSeconds(5)
                While opened Is Nothing AndAlso DateTime.Now < until
                    Application.DoEvents()
                End While
                closer.Stop()
                Assert.IsType(entry.Value, opened)
            Next
        End Using
    End Sub
    Private Shared Function OpenLocation() As PMT.MainForm4
        TestApp.StartWithoutArguments()
        Dim f As PMT.MainForm4 = DirectCast(Helpers.FlexGridHelpers.GetSfLp1(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.MainForm4)
        f.Show()
        Application.DoEvents()
        ' Example 1 has two locations and two customers. Typed in: transport costs 4, 6 / 5, 3,
        ' capacities 10 and 10, fixed costs 100 and 50, demands 6 and 7; both locations open.
        f.glsys(1, 1) = "4" : f.glsys(1, 2) = "6" : f.glsys(1, 3) = "10" : f.glsys(1, 4) = "100"
        f.glsys(2, 1) = "5" : f.glsys(2, 2) = "3" : f.glsys(2, 3) = "10" : f.glsys(2, 4) = "50"
        f.glsys(3, 1) = "6" : f.glsys(3, 2) = "7"
        Return f
    End Function

    <Fact>
    Public Sub DiscreteLocationAllocatesDemandToTheOpenLocations()
        Dim f = OpenLocation()
        Try
            Using closer As New MessageBoxCloser()
                f.Button1.PerformClick()
                Application.DoEvents()
                Assert.Empty(closer.Texts)
            End Using
            ' Customer 1 is served from location 1 (cost 4), customer 2 from location 2 (cost 3):
            ' transport 6 * 4 + 7 * 3 = 45.
            Dim flows = DirectCast(Field(f, "_cellValues2"), Integer(,))
            Assert.Equal({6, 0, 0, 7}, {flows(1, 1), flows(1, 2), flows(2, 1), flows(2, 2)})
            Assert.Equal(45, CInt(f.GetType().GetMethod("SumProducts", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)))
            Assert.Equal(Helpers.FlexGridHelpers.ResolveLocalizedText(33012), CStr(f.ergeb(1, 2)))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DiscreteLocationRefusesWhenTheOpenLocationsCannotMeetDemand()
        Dim f = OpenLocation()
        Try
            ' Capacities 5 and 5 for 13 units of demand.
            f.glsys(1, 3) = "5" : f.glsys(2, 3) = "5"
            Using closer As New MessageBoxCloser()
                f.Button1.PerformClick()
                Application.DoEvents()
                Assert.Single(closer.Texts)
            End Using
            Dim flows = DirectCast(Field(f, "_cellValues2"), Integer(,))
            Assert.Equal(0, flows(2, 2))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DiscreteLocationSavesTheDiagramAsTheBitmapPickedInTheDialog()
        Dim f = OpenLocation()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "location-diagram.bmp")
        IO.File.Delete(file)
        ' Mono's save dialog opens on its first file type, Bit map: the name is typed, Save pressed.
        Dim t = AnswerSaveDialog(file)
        Try
            f.BildSpeichernImWMFFormatToolStripMenuItem.PerformClick()
            Dim bytes = IO.File.ReadAllBytes(file)
            Assert.Equal("BM", System.Text.Encoding.ASCII.GetString(bytes, 0, 2))
        Finally
            t.Stop()
            f.Close()
        End Try
    End Sub
    <Fact>
    Public Sub ProductionIslandsSumTheOverflowOfTheSequence()
        ' The example's counts are written with a hidden format and read back as no count, so Load
        ' stops (the error dialog's Continue keeps the window) and leaving a count box does the same:
        ' the counts are typed and the button pressed.
        TestApp.StartWithoutArguments()
        Dim goOn As Threading.ThreadExceptionEventHandler = Sub(s, e)
                                                            End Sub
        AddHandler Application.ThreadException, goOn
        Dim f As PMT.MainForm3 = DirectCast(Helpers.FlexGridHelpers.GetMmsView(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.MainForm3)
        Try
            f.Show()
            Application.DoEvents()
            RemoveHandler Application.ThreadException, goOn
            ' One station of length 60, takt 50; orders of 70 and 50 units of work, in that order.
            f.NAUF.Text = "2" : f.NMASCH.Text = "1" : f.txtTaktzeit.Text = "50"
            f.glsys(1, 1) = "70" : f.glsys(1, 2) = "50" : f.glsys(1, 3) = "60"
            f.glsys(2, 1) = "1" : f.glsys(2, 2) = "2"
            Try
                f.Button1.PerformClick()
            Catch ex As MissingMemberException
                ' The chart's series members are named by hidden texts.
            End Try
            ' Slot 1: 0 + 70 - 60 = 10 over the station, 70 - 50 - 10 = 10 carried on; slot 2:
            ' 10 + 50 - 60 = 0. Total 10.
            Dim over = DirectCast(Field(f, "_matrixB"), Single(,))
            Assert.Equal(10.0F, over(1, 1))
            Assert.Equal(0.0F, over(2, 1))
            Assert.Equal(10.0F, DirectCast(Field(f, "_efficiencyTable"), Single(,))(2, 1))
            Assert.Equal(10.0F, CSng(Field(f, "_runningTotal")))
        Finally
            RemoveHandler Application.ThreadException, goOn
            f.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Opens the one-stage planning form (its load shows example 1: one plant, two products, four
    ''' periods) and types a small plan into its tables: capacity 30 a period (1 unit a product,
    ''' overtime up to 10 at 5 a unit), the other capacity 1000, demands 10, 10, 30, 10 of product 1
    ''' and 10 of product 2 each period, holding costs 1 and 2, no initial stock.
    ''' </summary>
    Private Shared Function OpenSnp(holdingCost1 As String, holdingCost2 As String) As PMT.DiagramForm
        TestApp.StartWithoutArguments()
        Dim f As PMT.DiagramForm = DirectCast(Helpers.FlexGridHelpers.GetFrmSnp(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.DiagramForm)
        f.Show()
        Application.DoEvents()
        Dim demand1 = {10, 10, 30, 10}
        For t = 1 To 4
            f.Daten0(t, 1) = "1000" : f.Daten0(t, 2) = "30" : f.Daten0(t, 3) = "10"
            f.Daten0(t, 4) = CStr(demand1(t - 1)) : f.Daten0(t, 5) = "10"
        Next
        ' Per product: holding cost, shortage cost, use of the overtime capacity, use of the other
        ' capacity, initial stock, safety stock; then storage room and overtime cost.
        Dim consts = {holdingCost1, "0", "1", "1", "0", "0", "", holdingCost2, "0", "1", "1", "0", "0", "", "99999", "5"}
        For r = 1 To consts.Length
            If consts(r - 1) <> "" Then f.Konstanten0(r, 3) = consts(r - 1)
        Next
        Return f
    End Function

    <Fact>
    Public Sub OneStagePlanBuildsAheadInTheCheapestWay()
        Dim f = OpenSnp("1", "2")
        Try
            f.OptimierenToolStripMenuItem.PerformClick()
            Application.DoEvents()
            ' Period 3 needs 40 units on a capacity of 30: 10 units of product 1 are made in period
            ' 2 (spare room 10) and held one period at 1 a unit; overtime would cost 5, holding
            ' product 2 costs 2. Cost 10.
            Assert.Equal("10.00", CStr(f.List1(0, 0)))
            ' Rows: header, period 0, periods 1..4; columns: period, production 1 and 2, stock 1 and 2.
            Assert.Equal({"10", "20", "20", "10"}, Enumerable.Range(2, 4).Select(Function(r) CStr(f.List20(r, 1))).ToArray())
            Assert.Equal({"0", "10", "0", "0"}, Enumerable.Range(2, 4).Select(Function(r) CStr(f.List20(r, 3))).ToArray())
            Assert.Equal("10", CStr(f.List20(4, 2)))
            ' Capacity rows after the next header: used capacity of period 2 is the full 30.
            Assert.Equal("30", CStr(f.List20(8, 2)))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub OneStagePlanUsesOvertimeWhenHoldingCostsMore()
        ' Holding either product now costs 6 a period, more than overtime at 5: period 3 works 10
        ' units of overtime, cost 50, and nothing is held.
        Dim f = OpenSnp("6", "6")
        Try
            f.OptimierenToolStripMenuItem.PerformClick()
            Application.DoEvents()
            Assert.Equal("50.00", CStr(f.List1(0, 0)))
            Assert.Equal("30", CStr(f.List20(4, 1)))
            Assert.Equal("10", CStr(f.List20(9, 3)))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub OneStagePlanReportsNoFeasiblePlan()
        ' Overtime is capped at 0 and product 2 needs 20 a period: period 3 needs 50 units on a
        ' capacity of 30, and the periods before it have only 10 spare between them.
        Dim f = OpenSnp("1", "2")
        Try
            For t = 1 To 4
                f.Daten0(t, 3) = "0" : f.Daten0(t, 5) = "20"
            Next
            f.OptimierenToolStripMenuItem.PerformClick()
            Application.DoEvents()
            Assert.Equal("-1", CStr(f.List1(0, 0)))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the two-stage planning form (its load shows example 1: products 1 and 2 on stage 1,
    ''' each made of one unit of part 3 from stage 2, four periods) and types a small plan into its
    ''' tables. Stage 1: capacity 100 (1 unit a product, no overtime), demands of 10 a period for
    ''' products 1 and 2. Stage 2: capacity 30, 30, 10, 30 for part 3, no demand of its own.
    ''' Holding costs 1 and 3 for the products, the given one for the part; no stocks at start.
    ''' </summary>
    Private Shared Function OpenSnp2(holdingCost3 As String) As PMT.ExportForm
        TestApp.StartWithoutArguments()
        Dim f As PMT.ExportForm = DirectCast(Helpers.FlexGridHelpers.GetFrmSnp2(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.ExportForm)
        f.Show()
        Application.DoEvents()
        Dim capacity2 = {30, 30, 10, 30}
        For t = 1 To 4
            f.Daten0(t, 1) = "1000" : f.Daten0(t, 2) = "100" : f.Daten0(t, 3) = "0"
            f.Daten0(t, 4) = "10" : f.Daten0(t, 5) = "10"
            f.Daten1(t, 1) = "1000" : f.Daten1(t, 2) = CStr(capacity2(t - 1)) : f.Daten1(t, 3) = "0" : f.Daten1(t, 4) = "0"
        Next
        ' Per product: holding cost, shortage cost, use of the overtime capacity, use of the other
        ' capacity, initial stock, safety stock; then storage room and overtime cost.
        Dim consts1 = {"1", "0", "1", "1", "0", "0", "", "3", "0", "1", "1", "0", "0", "", "99999", "5"}
        For r = 1 To consts1.Length
            If consts1(r - 1) <> "" Then f.Konstanten0(r, 3) = consts1(r - 1)
        Next
        Dim consts2 = {holdingCost3, "0", "1", "1", "0", "0", "", "99999", "5"}
        For r = 1 To consts2.Length
            If consts2(r - 1) <> "" Then f.Konstanten1(r, 3) = consts2(r - 1)
        Next
        ' Gozinto: row 2 is part 3, columns 1 and 2 the products that take it.
        f.Konstanten2(2, 1) = "1" : f.Konstanten2(2, 2) = "1"
        Return f
    End Function

    <Fact>
    Public Sub TwoStagePlanBuildsAProductAhead()
        Dim f = OpenSnp2("2")
        Try
            f.OptimierenToolStripMenuItem.PerformClick()
            Application.DoEvents()
            ' Period 3 needs 20 parts but stage 2 makes only 10. Ten parts are made in period 2
            ' instead: held as parts they cost 2 each, built into product 1 and held as that
            ' product 1 each (product 2: 3). Cost 10.
            Assert.Equal("10.00", CStr(f.List1(0, 0)))
            ' Stage 1 list: header, periods 0..4; columns: period, production 1 and 2, stock 1 and 2.
            Assert.Equal({"10", "20", "0", "10"}, Enumerable.Range(2, 4).Select(Function(r) CStr(f.List20(r, 1))).ToArray())
            Assert.Equal("10", CStr(f.List20(3, 3)))
            Assert.Equal("10", CStr(f.List20(4, 2)))
            ' Stage 2 list: the part follows the products' production.
            Assert.Equal({"20", "30", "10", "20"}, Enumerable.Range(2, 4).Select(Function(r) CStr(f.List21(r, 1))).ToArray())
            Assert.Equal("0", CStr(f.List21(3, 2)))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TwoStagePlanHoldsThePartWhenThatIsCheaper()
        ' Holding the part now costs 0.5, less than product 1's 1: the ten parts wait in stock.
        Dim f = OpenSnp2("0.5")
        Try
            f.OptimierenToolStripMenuItem.PerformClick()
            Application.DoEvents()
            Assert.Equal("5.00", CStr(f.List1(0, 0)))
            Assert.Equal("10", CStr(f.List21(3, 2)))
            Assert.Equal({"10", "10", "10", "10"}, Enumerable.Range(2, 4).Select(Function(r) CStr(f.List20(r, 1))).ToArray())
        Finally
            f.Close()
        End Try
    End Sub
End Class
