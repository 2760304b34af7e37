' Sequencing and machine scheduling with the Gantt control (issue 14).
Public Class Issue14Tests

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

End Class
