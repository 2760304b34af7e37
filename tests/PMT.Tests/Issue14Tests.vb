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

End Class
