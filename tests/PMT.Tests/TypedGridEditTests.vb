' Typed edits of the line balancing and discrete location grids, and the Gozinto menus.
Public Class TypedGridEditTests

    <Fact>
    Public Sub LineBalancingTakesTypedTimesAndRefusesANegativeOne()
        TestApp.StartWithoutArguments()
        Dim f As PMT.flabgl = DirectCast(Helpers.FlexGridHelpers.GetFlabgl(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.flabgl)
        f.Show()
        Application.DoEvents()
        Try
            Dim times = {"4", "6", "2", "5", "3", "7", "4", "-1"}
            For r = 1 To 8
                f.glsys.StartEditing(r, 1)
                f.glsys.Editor.Text = times(r - 1)
                f.glsys.FinishEditing()
            Next
            ' The negative time is refused (its message box is answered) and the editor stays open.
            Assert.NotNull(f.glsys.Editor)
            f.glsys.Editor.Text = "5"
            f.glsys.FinishEditing()
            f.Button1.PerformClick()
            ' Rank weight: the element's time plus its direct followers' (the example's graph:
            ' 2, 3, 4 follow 1; 5, 6 follow 2; 6 follows 3; 7 follows 4; 8 follows 5, 6, 7),
            ' e.g. 4 + 6 + 2 + 5 = 17 for element 1 and 6 + 3 + 7 = 16 for element 2.
            Dim weights = DirectCast(f.GetType().GetField("LabelValues", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Single())
            Assert.Equal(New Single() {17, 16, 9, 9, 8, 12, 9, 5}, weights.Skip(1).Take(8).ToArray())
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DiscreteLocationTakesATypedCapacity()
        TestApp.StartWithoutArguments()
        Dim f As PMT.MainForm4 = DirectCast(Helpers.FlexGridHelpers.GetSfLp1(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.MainForm4)
        f.Show()
        Application.DoEvents()
        Try
            ' Costs 4, 6 / 5, 3, capacities 10 and 10, fixed costs 100 and 50, demands 6 and 7.
            f.glsys(1, 1) = "4" : f.glsys(1, 2) = "6" : f.glsys(1, 3) = "10" : f.glsys(1, 4) = "100"
            f.glsys(2, 1) = "5" : f.glsys(2, 2) = "3" : f.glsys(2, 3) = "10" : f.glsys(2, 4) = "50"
            f.glsys(3, 1) = "6" : f.glsys(3, 2) = "7"
            ' Location 1's capacity is typed down to 5.
            f.glsys.StartEditing(1, 3)
            f.glsys.Editor.Text = "5"
            Assert.True(f.glsys.FinishEditing())
            f.Button1.PerformClick()
            ' Customer 1 takes 5 from location 1 and 1 from location 2, customer 2 takes 7 from
            ' location 2: 5 * 4 + 1 * 5 + 7 * 3 = 46.
            Dim flows = DirectCast(f.GetType().GetField("_cellValues2", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Integer(,))
            Assert.Equal({5, 0, 1, 7}, {flows(1, 1), flows(1, 2), flows(2, 1), flows(2, 2)})
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DiscreteLocationRefusesAnEmptiedCost()
        Dim f = Open(Of PMT.MainForm4)(AddressOf Helpers.FlexGridHelpers.GetSfLp1)
        Try
            ' A transport cost cleared with Backspace is refused and its editor stays open.
            f.glsys.StartEditing(1, 1)
            f.glsys.Editor.Text = ""
            Assert.False(f.glsys.FinishEditing())
            Assert.NotNull(f.glsys.Editor)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TaltenoGozintoMenuHandsTheQuantitiesToTheEditor()
        TestApp.StartWithoutArguments()
        Dim f As PMT.Talteno = Helpers.FlexGridHelpers.GetTalteno(Helpers.FlexGridHelpers.GetDefaultScreen())
        f.Show()
        Application.DoEvents()
        Try
            ' The editor itself stops at a hidden member name (README), after the hand-over.
            Assert.Throws(Of InvalidOperationException)(Sub() f.GozintographToolStripMenuItem.PerformClick())
            ' The sample's links 2 -> 1, 3 -> 1, 3 -> 2 carry the quantities 3, 2 and 1.
            Dim v = Geometry.UiDefaults.LinkValues
            Assert.Equal(New Single() {3, 2, 1}, New Single() {v(1, 1), v(2, 1), v(3, 1)})
        Finally
            f.Close()
        End Try
    End Sub
End Class
