' Sequencing and machine scheduling with the Gantt control.
Public Class SchedulingTests

    <Fact>
    Public Sub GanttControlDrawsResourcesAndOperations()
        TestApp.StartWithoutArguments()
        Using f As New Form()
            f.Size = New Size(700, 400)
            Dim g As New PMT.POMGantt()
            g.Dock = DockStyle.Fill
            f.Controls.Add(g)
            f.Show()
            g.CreateResource("M1", "Machine 1")
            g.CreateResource("M2", "Machine 2")
            g.CreateJob("J1")
            g.CreateOperation("O1", "M1", "J1", "A", 0, 3)
            g.CreateOperation("O2", "M2", "J1", "B", 3, 7)
            g.Refresh()
            Application.DoEvents()
            Assert.Equal(2, g.ResourceSpan)
            Assert.Equal(3.0, g.Operations("O2").StartDate)
            Assert.Equal(7.0, g.Operations("O2").EndDate)
            Assert.True(g.Operations("O1").Rectangle.Width > 0)
            Assert.True(g.Operations("O2").Rectangle.Left > g.Operations("O1").Rectangle.Left)
            Using bmp As New Bitmap(g.Width, g.Height)
                g.DrawToBitmap(bmp, New Rectangle(0, 0, g.Width, g.Height))
            End Using
        End Using
    End Sub

    Private Shared Function Cell(grid As C1.Win.C1FlexGrid.C1FlexGrid, r As Integer, c As Integer) As String
        Return CStr(grid(r, c)).Trim()
    End Function

    ' Example 2 of the single-machine screen, earliest due date first: processing times 4 7 1 6 3,
    ' due dates 8 12 4 13 14. Order 3 1 2 4 5, completions 1 5 12 18 21, jobs 4 and 5 late.
    <Fact>
    Public Sub ScheduleOrdersJobsByDueDate()
        TestApp.StartWithoutArguments()
        Dim f = DirectCast(Helpers.FlexGridHelpers.GetSchedule(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.Ablauf)
        f.Show()
        Application.DoEvents()
        f.Beispiel2ToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Assert.True(f.radLiefertermin.Checked)
        Assert.Equal(New String() {"3", "1", "2", "4", "5"}, Enumerable.Range(1, 5).Select(Function(r) Cell(f.ergeb, r, 0)).ToArray())
        Assert.Equal(New String() {"1", "5", "12", "18", "21"}, Enumerable.Range(1, 5).Select(Function(r) Cell(f.ergeb, r, 3)).ToArray())
        Assert.Equal("0", Cell(f.ergeb, 3, 4))
        Assert.Equal(12.0, f.PomGantt1.Operations("4").StartDate)
        Assert.Equal(18.0, f.PomGantt1.Operations("4").EndDate)
        f.Close()
    End Sub

    ' Example 1 of the two-machine screen, times on machine 1 / 2: 4/6 8/3 7/6 8/4 2/6 1/5 3/7 9/2.
    ' Johnson's rule, one job a click: 6 5 _ _ _ _ _ _, then 6 5 _ _ _ _ _ 8, ... and finally
    ' 6 5 7 1 3 4 2 8, whose makespan is 44 (machine 1 ends at 42, job 8 then needs 2 on machine 2).
    <Fact>
    Public Sub JohnsonPlacesOneJobAClick()
        TestApp.StartWithoutArguments()
        Dim f = DirectCast(Helpers.FlexGridHelpers.GetJohn2(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.GanttChartForm3)
        f.Show()
        Application.DoEvents()
        f.Beispiel1ToolStripMenuItem.PerformClick()
        f.Button1.PerformClick()
        For i = 1 To 8
            f.Button1.PerformClick()
        Next
        Assert.Equal(8, f.list1.Rows.Count)
        Assert.Same(f.TabPage2, f.TabControl1.SelectedTab)
        Assert.Equal(New String() {"6", "5", "7", "1", "3", "4", "2", "8"}, Enumerable.Range(1, 8).Select(Function(k) f.PomGantt1.Operations(CStr(k)).Caption).ToArray())
        Assert.Equal(42.0, f.PomGantt1.Operations("8").EndDate)
        Assert.Equal(44.0, f.PomGantt1.Operations("16").EndDate)
        f.Close()
    End Sub

    ' Example 1 of the NEH screen: 4 jobs on 5 machines, total times 33 31 32 29, so the jobs go in
    ' as 1 3 2 4. Best partial orders: 3 1 (42), 3 1 2 (50), 4 3 1 2 (54): the first click orders
    ' the jobs and places two, each further click inserts one.
    <Fact>
    Public Sub NehInsertsJobsOneAClick()
        TestApp.StartWithoutArguments()
        Dim f = DirectCast(Helpers.FlexGridHelpers.GetNeh(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.GanttChartForm)
        f.Show()
        Application.DoEvents()
        f.Beispiel1ToolStripMenuItem.PerformClick()
        For i = 1 To 3
            f.Button1.PerformClick()
        Next
        Dim ops = Enumerable.Range(1, 20).Select(Function(k) f.PomGantt1.Operations(CStr(k))).ToList()
        Assert.Equal(New String() {"4", "3", "1", "2"}, ops.Where(Function(o) o.Resource = "1").OrderBy(Function(o) o.StartDate).Select(Function(o) o.Caption).ToArray())
        Assert.Equal(0.0, ops.Min(Function(o) o.StartDate))
        Assert.Equal(54.0, ops.Max(Function(o) o.EndDate))
        f.Close()
    End Sub

    ' Minimizing the NEH screen leaves its chart 0 high (done here by hand: Xvfb has no window
    ' manager to minimize); restored, the chart's fonts still grow with a taller window.
    <Fact>
    Public Sub NehChartFontsStillScaleAfterMinimize()
        TestApp.StartWithoutArguments()
        Dim f = DirectCast(Helpers.FlexGridHelpers.GetNeh(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.GanttChartForm)
        f.Show()
        Application.DoEvents()
        f.PomGantt1.Dock = DockStyle.None
        f.PomGantt1.Height = 0
        f.PomGantt1.Dock = DockStyle.Fill
        Dim before = f.PomGantt1.Defaults.Operation.CaptionFont.Size
        f.Height += 200
        Application.DoEvents()
        Assert.True(f.PomGantt1.Defaults.Operation.CaptionFont.Size > before)
        f.Close()
    End Sub

    ' A file that is not well-formed XML is rejected on the NEH screen with its message (answered
    ' by the test app) instead of ending the open; the example's counts stay.
    <Fact>
    Public Sub NehOpeningAMalformedFileIsRejected()
        Dim f = TestApp.Open(Of PMT.GanttChartForm)(AddressOf Helpers.FlexGridHelpers.GetNeh)
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "neh-chart-broken.xml")
        Try
            f.Beispiel1ToolStripMenuItem.PerformClick()
            IO.File.WriteAllText(file, "<a><b></a>")
            f.OpenXMLFile(file)
            Assert.Equal("4", f._orderCountTextBox.Text)
        Finally
            f.Close()
            IO.File.Delete(file)
        End Try
    End Sub

    ' The same example on the NEH screen without perturbation gives the same order and makespan.
    <Fact>
    Public Sub NehWithoutPerturbationInsertsJobsOneAClick()
        TestApp.StartWithoutArguments()
        Dim f = DirectCast(Helpers.FlexGridHelpers.GetNehNoPerturb(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.NEHnonPertub)
        f.Show()
        Application.DoEvents()
        f.Beispiel1ToolStripMenuItem.PerformClick()
        For i = 1 To 3
            f.Button1.PerformClick()
        Next
        Dim ops = Enumerable.Range(1, 20).Select(Function(k) f.PomGantt1.Operations(CStr(k))).ToList()
        Assert.Equal(New String() {"4", "3", "1", "2"}, ops.Where(Function(o) o.Resource = "1").OrderBy(Function(o) o.StartDate).Select(Function(o) o.Caption).ToArray())
        Assert.Equal(0.0, ops.Min(Function(o) o.StartDate))
        Assert.Equal(54.0, ops.Max(Function(o) o.EndDate))
        f.Close()
    End Sub

    ' A result file: machine 1 makes product 1 (3 h) in period 1 and product 2 (5 h) in period 2,
    ' machine 2 makes product 1 (4 h) in period 1; periods are 8 h long (first line), so period 2
    ' starts at 8.
    <Fact>
    Public Sub GanttViewerDrawsAResultFile()
        TestApp.StartWithoutArguments()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "schedule-result.dat")
        IO.File.WriteAllText(file, "8" & vbCrLf & "1" & vbTab & "1" & vbTab & "1" & vbTab & "3" & vbTab & "0" & vbTab & "1" & vbTab & "1" & vbTab & "1" & vbCrLf &
                                   "1" & vbTab & "2" & vbTab & "2" & vbTab & "5" & vbTab & "0" & vbTab & "1" & vbTab & "1" & vbTab & "1" & vbCrLf &
                                   "2" & vbTab & "1" & vbTab & "1" & vbTab & "4" & vbTab & "0" & vbTab & "1" & vbTab & "1" & vbTab & "1" & vbCrLf & vbCrLf)
        Dim f = DirectCast(Helpers.FlexGridHelpers.GetGanttView(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.Gantt)
        f.Show()
        Application.DoEvents()
        f.OpenDATFile(file)
        f.NeuZeichnenToolStripMenuItem.PerformClick()
        Assert.Equal("2", f.txtFenster.Text)
        Assert.Equal("8", f.txtPeriodenlaenge.Text)
        Dim o1 = f.PomGantt1.Operations("1"), o2 = f.PomGantt1.Operations("2"), o3 = f.PomGantt1.Operations("3")
        Assert.Equal(New Object() {"1", 0.0, 3.0}, New Object() {o1.Resource, o1.StartDate, o1.EndDate})
        Assert.Equal(New Object() {"2", 0.0, 4.0}, New Object() {o2.Resource, o2.StartDate, o2.EndDate})
        Assert.Equal(New Object() {"1", 8.0, 13.0}, New Object() {o3.Resource, o3.StartDate, o3.EndDate})
        f.Close()
    End Sub

    ' Four cities, d(1,2)=2 d(1,3)=9 d(1,4)=10 d(2,3)=6 d(2,4)=4 d(3,4)=3, closest insertion from
    ' city 1: 2 goes in (tour 1-2-1), then 4 (1-4-2-1, +12), then 3 between 1 and 4 (+2):
    ' 1 3 4 2 with legs 9 3 4, listed as a tour of 16 (the way back to city 1 is not counted).
    <Fact>
    Public Sub TspInsertsTheClosestCity()
        TestApp.StartWithoutArguments()
        Using f As New PMT.TspForm()
            f.Show()
            Application.DoEvents()
            f.NaTextBox.Text = "4"
            f.NaTextBox.Focus()
            f.NbTextBox.Focus()
            Application.DoEvents()
            f.NbTextBox.Text = "1"
            f.NaTextBox.Focus()
            Application.DoEvents()
            Dim d = {{0, 2, 9, 10}, {2, 0, 6, 4}, {9, 6, 0, 3}, {10, 4, 3, 0}}
            For i = 1 To 4
                For j = 1 To 4
                    f.SystemGrid(i, j) = d(i - 1, j - 1).ToString()
                Next
            Next
            f.Button1.PerformClick()
            Dim rows = Enumerable.Range(0, f.ListGrid.Rows.Count).Select(Function(r) CStr(f.ListGrid(r, 0))).ToList()
            Assert.Equal(New String() {"1", "3 of cost 9", "4 of cost 3", "2 of cost 4", "Tour: 16"}, rows.Skip(rows.Count - 5).ToArray())
        End Using
    End Sub

    ' Operations 0-3 (machine 1) and 3-7 (machine 2). A zoom from 2 over 3 periods onto machine 2
    ' shows 2..5 and reports it; a span past the last date is cut to what is left (7 - 2 = 5).
    <Fact>
    Public Sub GanttControlZoomsIntoAWindow()
        TestApp.StartWithoutArguments()
        Using f As New Form()
            f.Size = New Size(700, 400)
            Dim g As New PMT.POMGantt()
            g.Dock = DockStyle.Fill
            f.Controls.Add(g)
            f.Show()
            g.CreateResource("M1", "Machine 1")
            g.CreateResource("M2", "Machine 2")
            g.CreateOperation("O1", "M1", "J1", "A", 0, 3)
            g.CreateOperation("O2", "M2", "J1", "B", 3, 7)
            g.Refresh()
            Dim reported As Double() = Nothing
            AddHandler g.OnZoom, Sub(s1 As Double, e1 As Double, r1 As Integer, r2 As Integer) reported = {s1, e1, r1, r2}
            g.Zoom(2, 3, 2, 1)
            Application.DoEvents()
            Assert.Equal(New Double() {2, 5, 2, 3}, reported)
            Assert.Equal(2.0, g.StartDate)
            Assert.Equal(3.0, g.TimeSpan)
            Assert.Equal(1, g.ResourceSpan)
            g.Zoom(2, 10, 1, 2)
            Assert.Equal(5.0, g.TimeSpan)
        End Using
    End Sub

    ' Shortest processing time first on example 2: 3 5 1 4 2, completions 1 4 8 14 21.
    ' Hodgson/Moore: in due-date order 3 1 2 4 5 job 4 is the first late one, the longest job up
    ' to it (2, 7 h) goes to the end: 3 1 4 5 2, completions 1 5 11 14 21, only job 2 late.
    <Fact>
    Public Sub ScheduleRulesShortestFirstAndHodgson()
        TestApp.StartWithoutArguments()
        Dim f = DirectCast(Helpers.FlexGridHelpers.GetSchedule(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.Ablauf)
        f.Show()
        Application.DoEvents()
        f.Beispiel2ToolStripMenuItem.PerformClick()
        f.radKOZ.PerformClick()
        Assert.Equal(New String() {"3", "5", "1", "4", "2"}, Enumerable.Range(1, 5).Select(Function(r) Cell(f.ergeb, r, 0)).ToArray())
        Assert.Equal(New String() {"1", "4", "8", "14", "21"}, Enumerable.Range(1, 5).Select(Function(r) Cell(f.ergeb, r, 3)).ToArray())
        f.radHodgson.PerformClick()
        Assert.Equal(New String() {"3", "1", "4", "5", "2"}, Enumerable.Range(1, 5).Select(Function(r) Cell(f.ergeb, r, 0)).ToArray())
        Assert.Equal(New String() {"1", "5", "11", "14", "21"}, Enumerable.Range(1, 5).Select(Function(r) Cell(f.ergeb, r, 3)).ToArray())
        Assert.Equal(New String() {"0", "0", "0", "0"}, Enumerable.Range(1, 4).Select(Function(r) Cell(f.ergeb, r, 4)).ToArray())
        f.Close()
    End Sub

End Class
