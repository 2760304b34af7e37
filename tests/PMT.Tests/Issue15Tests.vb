Imports C1.Win.C1FlexGrid
Imports System.Reflection

' Project scheduling (issue 15): each module opened through its launcher getter, its own buttons
' pressed, the results read back from its grids and its Gantt chart.
Public Class Issue15Tests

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
            ' ES, EF, LS, LF, total float by hand (the start activity's ES cell stays empty: it has
            ' no predecessor to write it):
            Dim expected = {
                {-1, 0, 0, 0, 0}, {0, 3, 6, 9, 6}, {0, 9, 0, 9, 0}, {9, 13, 9, 13, 0},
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
            Assert.Equal(f.Button1.Text, PMT.MainForm6.ResolveExternalObject(5418) & Localization.SharedState.StartCaption)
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

End Class
