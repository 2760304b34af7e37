' Mends of the flow-line designer (frmMain), markov and the help screen, each
' shown through the module's own form as the program opens it.
Public Class FlowLineMarkovHelpTests

    Private Shared Function Field(f As Object, name As String) As Object
        Return f.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f)
    End Function

    ' The box loses the focus as when the user leaves it (the form's LostFocus wiring runs).
    Private Shared Sub LeaveBox(box As Control)
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, New Object() {EventArgs.Empty})
    End Sub

    ' Presses the control and closes every modal window it opens, returning their type names.
    Private Shared Function ModalsOf(press As Action) As List(Of String)
        Dim seen As New List(Of String)
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each w In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                        seen.Add(w.GetType().Name)
                                        w.Close()
                                    Next
                                End Sub
        closer.Start()
        Try
            press()
            Application.DoEvents()
        Finally
            closer.Dispose()
        End Try
        Return seen
    End Function

#Region "frmMain (flow-line designer)"
    ' A -> B -> D and A -> C -> D: two branches that merge again, no loop.
    <Fact>
    Public Sub MergingBranchesAreNoLoopAndGoToTheCalculation()
        Dim f = Open(Of PMT.frmMain)(AddressOf Helpers.FlexGridHelpers.GetFlowView)
        Try
            f.Stations.Clear()
            f.Buffers.Clear()
            Dim s As New List(Of PMT.Station)
            For i = 0 To 3
                s.Add(New PMT.Station(1D, 0.33D, 0D, 0D, 1D, 0D, False, "S" & i, i + 1, New Point(200 + 150 * i, 100)))
                f.Stations.Add(s(i))
            Next
            f.Buffers.Add(s(0).addSuccessor(s(1), 5))
            f.Buffers.Add(s(0).addSuccessor(s(2), 6))
            f.Buffers.Add(s(1).addSuccessor(s(3), 7))
            f.Buffers.Add(s(2).addSuccessor(s(3), 8))
            Dim shown = ModalsOf(Sub() f.btnCalculation.PerformClick())
            Assert.Equal(New String() {"frmCalculation"}, shown.ToArray())
        Finally
            f.Stations.Clear()
            f.Buffers.Clear()
            f.Close()
        End Try
    End Sub
#End Region

#Region "markov (two stations with a buffer)"
    <Fact>
    Public Sub MarkovEmptyRateBoxKeepsTheRate()
        Dim f = Open(Of PMT.markov)(AddressOf Helpers.FlexGridHelpers.GetMarkov)
        Try
            f.Ein1.Text = "2"
            LeaveBox(f.Ein1)
            f.Ein1.Text = ""
            LeaveBox(f.Ein1)
            Assert.Equal(2.0F, CSng(Field(f, "SecondaryRatio")))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MarkovEmptyBufferBoxCountsAsNoBufferAndFillsTheTable()
        Dim f = Open(Of PMT.markov)(AddressOf Helpers.FlexGridHelpers.GetMarkov)
        Try
            f.NPbox.Text = "1"
            LeaveBox(f.NPbox)
            f.NPbox.Text = ""
            LeaveBox(f.NPbox)
            Assert.Equal("0", f.NPbox.Text)
            Assert.Equal(0, CInt(Field(f, "RetryCount")))
            f.Button1.PerformClick()
            ' No buffer: three states (idle, both busy, blocked) plus the header row.
            Assert.Equal(4, f.glsys.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "frmHilfeKachel (help screen)"
    <Fact>
    Public Sub HelpScreenStartsMaximizedWhenSet()
        Dim before = Geometry.UiDefaults.StartMaximized
        Geometry.UiDefaults.StartMaximized = True
        Try
            TestApp.StartWithoutArguments()
            Dim f = DirectCast(Helpers.FlexGridHelpers.GetHelpTile(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.frmHilfeKachel)
            ' Read as the form's own Load ends: without a window manager the X server keeps every
            ' window at its size, so the state shown afterwards is always Normal.
            Dim afterLoad As FormWindowState
            AddHandler f.Load, Sub() afterLoad = f.WindowState
            Try
                f.Show()
                Application.DoEvents()
                Assert.Equal(FormWindowState.Maximized, afterLoad)
            Finally
                f.Close()
            End Try
        Finally
            Geometry.UiDefaults.StartMaximized = before
        End Try
    End Sub
#End Region

End Class
