Imports C1.Win.C1FlexGrid

' Project scheduling: each module opened through its launcher getter, its own buttons
' pressed, the results read back from its grids and its Gantt chart.
Public Class ProjectSchedulingTests

    Private Shared Function Open(getter As Func(Of Object, Object)) As Form
        TestApp.StartWithoutArguments()
        Dim f As Form = DirectCast(getter(Helpers.FlexGridHelpers.GetDefaultScreen()), Form)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Closes the input box the backward pass opens for an end activity (its default stays).</summary>
    Private Shared Function CloseDialogs(owner As Form) As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If d IsNot owner AndAlso d.Modal Then d.Close()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>Answers every input box with the given text and OK.</summary>
    Private Shared Function AnswerDialogs(owner As Form, answer As String) As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If d Is owner OrElse Not d.Modal Then Continue For
                                   Dim box = FindTextBox(d)
                                   If box IsNot Nothing Then box.Text = answer
                                   If d.AcceptButton IsNot Nothing Then
                                       d.AcceptButton.PerformClick()
                                   Else
                                       d.DialogResult = DialogResult.OK
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function FindTextBox(c As Control) As TextBox
        For Each child As Control In c.Controls
            If TypeOf child Is TextBox Then Return DirectCast(child, TextBox)
            Dim inner = FindTextBox(child)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Opens a form whose load stops at a hidden pool string (the diagram's node numbers): the
    ''' program's thread-exception handler lets the form go on, as this one does.
    ''' </summary>
    Private Shared Function OpenPastLoadError(getter As Func(Of Object, Object)) As Form
        AddHandler Application.ThreadException, AddressOf IgnoreThreadException
        Try
            Dim f = Open(getter)
            Assert.False(f.IsDisposed)
            Return f
        Finally
            RemoveHandler Application.ThreadException, AddressOf IgnoreThreadException
        End Try
    End Function

    Private Shared Sub IgnoreThreadException(sender As Object, e As Threading.ThreadExceptionEventArgs)
    End Sub

#Region "MainForm6 (CPM/MPM)"
    <Fact>
    Public Sub MainForm6GivesEarliestLatestTimesAndFloatsOfTheExampleNetwork()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetMpm0), PMT.MainForm6)
        Dim t = CloseDialogs(f)
        Try
            ' Example network: durations 0,3,9,4,7,6,5,0; 2,3,5,6 follow 1; 4 follows 2 and 3;
            ' 7 follows 5 and 6; 8 follows 4 and 7. Start, 8 forward steps, 8 backward steps,
            ' the float step and the critical-path step.
            For i = 1 To 19
                f.Button1.PerformClick()
                Application.DoEvents()
            Next
            ' ES, EF, LS, LF, total float by hand:
            Dim expected = {
                {0, 0, 0, 0, 0}, {0, 3, 6, 9, 6}, {0, 9, 0, 9, 0}, {9, 13, 9, 13, 0},
                {0, 7, 1, 8, 1}, {0, 6, 2, 8, 2}, {7, 12, 8, 13, 1}, {13, 13, 13, 13, 0}}
            For r = 1 To 8
                For c = 1 To 5
                    Dim want = If(expected(r - 1, c - 1) < 0, "", CStr(expected(r - 1, c - 1)))
                    Assert.Equal(want, "" & CStr(f.ergeb(r, c)))
                Next
            Next
            ' The last step draws the Gantt chart (earliest mode: one bar per activity) and shows it;
            ' the button is back at its start caption.
            Assert.Equal(1, f.TabControl1.SelectedIndex)
            Assert.Equal(f.Button1.Text, PMT.MainForm6.LookupString(5418) & Localization.SharedState.StartCaption)
            Dim op4 = f.PomGantt1.GetOperation(4)
            Dim op8 = f.PomGantt1.GetOperation(8)
            Assert.Equal(4.0 / 13.0, (op4.EndDate - op4.StartDate) / (op8.EndDate - op4.StartDate * 0), 3)
            ' The network diagram has one node per activity.
            Assert.Equal(8, f.AddFlow1.Items.OfType(Of Lassalle.Flow.Node)().Count())
        Finally
            t.Stop()
            f.Close()
        End Try
    End Sub
#End Region

    ''' <summary>Start, one click per activity forward and backward, floats, critical path.</summary>
    Private Shared Sub RunAllSteps(f As PMT.MainForm6)
        For i = 1 To 19
            f.Button1.PerformClick()
            Application.DoEvents()
        Next
    End Sub

    <Fact>
    Public Sub MainForm6TimeLagDelaysTheSuccessorAndItsFloatsFollow()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetMpm0), PMT.MainForm6)
        Dim t = CloseDialogs(f)
        Try
            ' MPM: a minimum lag of 2 from 3 to 4. ES4 = max(3, 9 + 2) = 11, EF4 = 15, ES8 = 15;
            ' backward LF3 = LS4 - 2 = 9, so 3 stays critical; float of 2 = 11 - 3 = 8.
            Geometry.UiDefaults.Slots(3, 4) = 2.0F
            RunAllSteps(f)
            Assert.Equal("11", CStr(f.ergeb(4, 1)))
            Assert.Equal("15", CStr(f.ergeb(4, 2)))
            Assert.Equal("15", CStr(f.ergeb(8, 1)))
            Assert.Equal("9", CStr(f.ergeb(3, 4)))
            Dim floats = {0, 8, 0, 0, 3, 4, 3, 0}
            For r = 1 To 8
                Assert.Equal(CStr(floats(r - 1)), CStr(f.ergeb(r, 5)))
            Next
        Finally
            Geometry.UiDefaults.Slots(3, 4) = 0.0F
            t.Stop()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MainForm6LatestModeDrawsTheLateBars()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetMpm0), PMT.MainForm6)
        Dim t = CloseDialogs(f)
        Try
            RunAllSteps(f)
            f.SpätestzulässigToolStripMenuItem.PerformClick()
            Assert.True(f.SpätestzulässigToolStripMenuItem.Checked)
            Assert.False(f.FrühestmöglichToolStripMenuItem.Checked)
            Assert.False(f.BeidesToolStripMenuItem.Checked)
            ' Late bars: activity 2 from LS 6 to LF 9, activity 8 at 13.
            Dim op2 = f.PomGantt1.GetOperation(2)
            Dim op8 = f.PomGantt1.GetOperation(8)
            Assert.Equal(6.0 / 13.0, op2.StartDate / op8.StartDate, 3)
            Assert.Equal(9.0 / 13.0, op2.EndDate / op8.StartDate, 3)
        Finally
            t.Stop()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MainForm6RefusesAPredecessorNumberedAfterItsActivity()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetMpm0), PMT.MainForm6)
        Dim t = CloseDialogs(f)
        Try
            ' Activity 2 given predecessor 3: the start step shows its message and stays put.
            Geometry.UiDefaults.PredecessorTable(2, 1) = 3
            f.Button1.PerformClick()
            Application.DoEvents()
            Assert.Equal(PMT.MainForm6.LookupString(5418) & Localization.SharedState.StartCaption, f.Button1.Text)
        Finally
            Geometry.UiDefaults.PredecessorTable(2, 1) = 1
            t.Stop()
            f.Close()
        End Try
    End Sub

#Region "GanttForm (RCPSP, priority rules)"
    ' Its runs (full and step mode) name grid members and number the diagram's nodes through hidden
    ' pool strings, so they stop there; what is tested is what reaches no hidden name.
    <Fact>
    Public Sub GanttFormLoadsTheExampleProjectWithShortestProcessingTimeChosen()
        Dim f = DirectCast(OpenPastLoadError(AddressOf Helpers.FlexGridHelpers.GetMpm1), PMT.GanttForm)
        Try
            ' The example: the same 8 activities as MainForm6, durations 0,3,9,4,7,6,5,0;
            ' resource 1 has capacity 3, resource 2 capacity 1 (activities 3 and 6 use it).
            Dim durations = {0, 3, 9, 4, 7, 6, 5, 0}
            Assert.Equal(9, f.Glsys.Rows.Count)
            For r = 1 To 8
                Assert.Equal(CStr(durations(r - 1)), CStr(f.Glsys(r, 1)))
            Next
            Assert.Equal("1", CStr(f.Glsys(1, 4)).Trim())
            Assert.Equal("3", CStr(f.Glsys(1, 5)).Trim())
            Assert.Equal("2", CStr(f.Glsys(2, 4)).Trim())
            Assert.Equal("1", CStr(f.Glsys(2, 5)).Trim())
            ' Full mode and the shortest-processing-time rule are the defaults.
            Assert.True(f.VollstToolStripMenuItem.Checked)
            Assert.False(f.SchrittweiseToolStripMenuItem.Checked)
            Assert.True(f.KürzesteOperationszeitToolStripMenuItem.Checked)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub GanttFormRuleMenusCheckOneRuleAndStepModeShowsTheNextButton()
        Dim f = DirectCast(OpenPastLoadError(AddressOf Helpers.FlexGridHelpers.GetMpm1), PMT.GanttForm)
        Try
            f.LängsteOperationszeitToolStripMenuItem.PerformClick()
            Assert.True(f.LängsteOperationszeitToolStripMenuItem.Checked)
            Assert.False(f.KürzesteOperationszeitToolStripMenuItem.Checked)
            f.PositionswertToolStripMenuItem.PerformClick()
            Assert.True(f.PositionswertToolStripMenuItem.Checked)
            Assert.False(f.LängsteOperationszeitToolStripMenuItem.Checked)
            ' Step mode: the next button appears, disabled until the first step.
            f.SchrittweiseToolStripMenuItem.PerformClick()
            Assert.True(f.SchrittweiseToolStripMenuItem.Checked)
            Assert.False(f.VollstToolStripMenuItem.Checked)
            Assert.True(f.cmdWeiter.Visible)
            Assert.False(f.cmdWeiter.Enabled)
            f.VollstToolStripMenuItem.PerformClick()
            Assert.False(f.cmdWeiter.Visible)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub GanttFormWritesThePythonModelOfTheProject()
        Dim f = DirectCast(OpenPastLoadError(AddressOf Helpers.FlexGridHelpers.GetMpm1), PMT.GanttForm)
        Dim path = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & Helpers.FlexGridHelpers.GetResourceObject(186376)
        Try
            f.PythonModellerzeugen()
            Dim lines = IO.File.ReadAllLines(path)
            Assert.Contains("d = {1: 0, 2: 3, 3: 9, 4: 4, 5: 7, 6: 6, 7: 5, 8: 0, }", lines)
            Assert.Contains("pred = {1: [], 2: [1, ], 3: [1, ], 4: [2, 3, ], 5: [1, ], 6: [1, ], 7: [5, 6, ], 8: [4, 7, ], }", lines)
            Assert.Contains("res = {1: 1, 2: 1, 3: 2, 4: 1, 5: 1, 6: 2, 7: 1, 8: 1, }", lines)
            Assert.Contains("cap = {1: 3, 2: 1, }", lines)
            ' Horizon: the sum of all durations, 34, so periods 0 to 34.
            Assert.Contains("T = range(35)", lines)
        Finally
            f.Close()
            IO.File.Delete(path)
        End Try
    End Sub
#End Region

#Region "RCPSPinventory (RCPSP with inventory)"
    ' Its load draws the network through node numbers formatted with a hidden pool string and
    ' throws there; the program's thread-exception handler lets the form go on, as here.
    Private Shared Function OpenInventory() As PMT.RCPSPinventory
        Return DirectCast(OpenPastLoadError(AddressOf Helpers.FlexGridHelpers.GetRcpspInventory), PMT.RCPSPinventory)
    End Function

    <Fact>
    Public Sub RcpspInventoryFirstStepGivesTheTimesAndFloatsOfItsExample()
        Dim f = OpenInventory()
        ' Two resources: the start asks which one to show step by step; 1 is typed.
        Dim t = AnswerDialogs(f, "1")
        Try
            f.Button1.PerformClick()
            Application.DoEvents()
            ' The example network is MainForm6's: ES, EF, LS, LF and float worked out by hand.
            Dim expected = {
                {0, 0, 0, 0, 0}, {0, 3, 6, 9, 6}, {0, 9, 0, 9, 0}, {9, 13, 9, 13, 0},
                {0, 7, 1, 8, 1}, {0, 6, 2, 8, 2}, {7, 12, 8, 13, 1}, {13, 13, 13, 13, 0}}
            For r = 1 To 8
                For c = 1 To 5
                    Dim want = If(expected(r - 1, c - 1) < 0, "", CStr(expected(r - 1, c - 1)))
                    Assert.Equal(want, "" & CStr(f.ResultGrid(r, c)))
                Next
            Next
            ' The next step is the resource-constrained schedule with its Gantt chart.
            Assert.Equal(CStr(Helpers.FlexGridHelpers.GetResourceByIndex(5418)) & Localization.SharedState.StepGantt, f.Button1.Text)
            ' The earliest-start bars: activity 4 lasts 4 of the project's 13 periods.
            Dim op4 = f.PomGantt1.GetOperation(4)
            Assert.Equal(4.0, op4.EndDate - op4.StartDate, 3)
        Finally
            t.Stop()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RcpspInventoryRuleAndModeMenusCheckTheirItem()
        Dim f = OpenInventory()
        Try
            f.LaengsteOperationszeitToolStripMenuItem.PerformClick()
            Assert.True(f.LaengsteOperationszeitToolStripMenuItem.Checked)
            Assert.False(f.KuerzesteOperationszeitToolStripMenuItem.Checked)
            f.GesamtPufferzeitToolStripMenuItem.PerformClick()
            Assert.True(f.GesamtPufferzeitToolStripMenuItem.Checked)
            Assert.False(f.LaengsteOperationszeitToolStripMenuItem.Checked)
            f.SchrittweiseToolStripMenuItem.PerformClick()
            Assert.True(f.SchrittweiseToolStripMenuItem.Checked)
            Assert.True(f.cmdWeiter.Visible)
            Assert.False(f.cmdWeiter.Enabled)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RcpspInventorySavesTheNetworkInTheChosenImageFormat()
        Dim f = OpenInventory()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "rcpspinventory-network.jpg")
        IO.File.Delete(file)
        ' Mono's save dialog: the second file type (jpg) is picked, the name typed, Save pressed.
        Dim t = AnswerSaveDialog(file, 1)
        Try
            ' Load stops before its last lines show the tabs; they are shown, on the network page.
            f.TabControl1.Visible = True
            f.TabControl1.SelectedIndex = 2
            f.AddflowSpeichernImWMFToolStripMenuItem.PerformClick()
            Dim bytes = IO.File.ReadAllBytes(file)
            Assert.Equal({&HFF, &HD8}, {CInt(bytes(0)), CInt(bytes(1))})
        Finally
            t.Stop()
            f.Close()
        End Try
    End Sub
#End Region

End Class
