' Mends of the MRP screen's neighbours (FMSStat, DiagramForm, ExportForm),
' each shown through the module's own form as a person would use it.
Public Class FmsStatDiagramExportTests

    Private Shared Function Field(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    ' The box loses the focus as when the user leaves it (the form's LostFocus wiring runs).
    Private Shared Sub LeaveBox(box As Control)
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, New Object() {EventArgs.Empty})
    End Sub

    ' Opens a form whose Load stops on a hidden example text, as a person who answers the
    ' program's error dialog with Continue: the window stays open and takes typed input.
    Private Shared Function OpenPastLoadError(Of T As Form)(getter As Func(Of Object, Object)) As T
        TestApp.StartWithoutArguments()
        Dim goOn As Threading.ThreadExceptionEventHandler = Sub(s, e)
                                                            End Sub
        AddHandler Application.ThreadException, goOn
        Try
            Dim f = DirectCast(getter(Helpers.FlexGridHelpers.GetDefaultScreen()), T)
            Try
                f.Show()
            Catch ex As Exception
                ' Load parses defaults read from the hidden string pool and stops there.
            End Try
            Application.DoEvents()
            Return f
        Finally
            RemoveHandler Application.ThreadException, goOn
        End Try
    End Function

    ' A left click on a link of a diagram, halfway between its boxes.
    Private Shared Sub LeftClickOnALink(flow As Lassalle.Flow.AddFlow)
        Dim boxes = flow.Items.OfType(Of Lassalle.Flow.ContentItem)().ToList()
        For Each line In flow.Items.OfType(Of Lassalle.Flow.Link)()
            Dim a = line.Points(0), b = line.Points(line.Points.Count - 1)
            Dim p As New PointF((a.X + b.X) / 2, (a.Y + b.Y) / 2)
            If boxes.Any(Function(c) c.Bounds.Contains(p)) Then Continue For
            Dim at As New Point(CInt(p.X) + flow.AutoScrollPosition.X, CInt(p.Y) + flow.AutoScrollPosition.Y)
            GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(flow, New Object() {New MouseEventArgs(MouseButtons.Left, 1, at.X, at.Y, 0)})
            Assert.IsType(Of Lassalle.Flow.Link)(flow.PointedItem)
            Return
        Next
        Assert.True(False, "no link between the boxes")
    End Sub

#Region "FMSStat (FMS, bottleneck analysis)"
    ' Eight stations: machines 1 to 6 (1 time unit, visited with probability 0.1 each), machine 7
    ' (10 time units, probability 0.4, load 4) and the transport station 8 (6 time units, every
    ' trip) with three servers, so a load of 2: machine 7 is the bottleneck.
    <Fact>
    Public Sub FmsBottleneckCountsTheServersOfStationEight()
        Dim f = OpenPastLoadError(Of PMT.FMSStat)(AddressOf Helpers.FlexGridHelpers.GetFmsStatus)
        Try
            f.NPbox.Text = "8"
            LeaveBox(f.NPbox)
            For k = 1 To 8
                f.Controls.Find("TextBox" & k, True)(0).Text = If(k = 7, "10", If(k = 8, "6", "1"))
                f.Controls.Find("TextBox" & (10 + k), True)(0).Text = If(k = 7, "0.4", If(k = 8, "1", "0.1"))
                f.Controls.Find("TextBox" & (20 + k), True)(0).Text = If(k = 8, "3", "1")
            Next
            f.Button1.Text = Helpers.FlexGridHelpers.GetLookupEntry(5418) & Localization.SharedState.StartButtonText
            f.Button1.PerformClick()
            Assert.Equal(7, CInt(Field(f, "_updateCounter")))
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "DiagramForm and ExportForm (one- and two-stage planning)"
    ' A left click on a link of the diagram, not on a caption, leaves the screen working.
    <Fact>
    Public Sub OneStagePlanLeftClickOnALinkIsTakenQuietly()
        TestApp.StartWithoutArguments()
        Dim f As PMT.DiagramForm = DirectCast(Helpers.FlexGridHelpers.GetFrmSnp(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.DiagramForm)
        Try
            f.Show()
            Application.DoEvents()
            LeftClickOnALink(f.AddFlow1)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TwoStagePlanLeftClickOnALinkIsTakenQuietly()
        TestApp.StartWithoutArguments()
        Dim f As PMT.ExportForm = DirectCast(Helpers.FlexGridHelpers.GetFrmSnp2(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.ExportForm)
        Try
            f.Show()
            Application.DoEvents()
            LeftClickOnALink(f.AddFlow1)
        Finally
            f.Close()
        End Try
    End Sub
#End Region

End Class
