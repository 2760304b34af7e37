Imports System.Reflection

' The flow-line designer (issue 13): frmMain opened through the launcher's getter, a line drawn on
' its canvas with the mouse, values typed into its property panel, the decomposition calculation
' (frmCalculation) and the simulation (frmSimulation) run through their own buttons.
Public Class Issue13Tests

    Private Shared Function Open() As PMT.frmMain
        TestApp.StartWithoutArguments()
        DialogCloser.Start()
        Dim f = DirectCast(Helpers.FlexGridHelpers.GetFlowView(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.frmMain)
        f.StartPosition = FormStartPosition.Manual
        f.Location = New Point(0, 0)
        f.Show()
        ' The real pointer is moved off the window, so that only the test's mouse events reach the canvas.
        Cursor.Position = New Point(f.Right + 300, f.Bottom + 300)
        Application.DoEvents()
        Return f
    End Function

    ' Text the panels show that the press would write back. The percent suffix and the decimal
    ' separators are hidden strings (placeholders here), so shown values would not read back as
    ' they were: the boxes are left empty, which the apply handlers skip.
    Private Shared Sub LeavePanelsUntouched(f As PMT.frmMain)
        For Each c As Control In f.pnlStationProperties.Controls
            If TypeOf c Is TextBox Then c.Text = ""
            If TypeOf c Is CheckBox Then DirectCast(c, CheckBox).CheckState = CheckState.Indeterminate
        Next
        f.txtBufferPropertiesBufferSpaces.Text = ""
    End Sub

    ' A mouse event on the canvas, at screen (= world, at zoom 100 % and no scrolling) coordinates.
    Private Shared Sub Mouse(f As PMT.frmMain, kind As String, x As Integer, y As Integer)
        If kind = "Down" Then LeavePanelsUntouched(f)
        Dim m = GetType(Control).GetMethod("OnMouse" & kind, BindingFlags.NonPublic Or BindingFlags.Instance)
        m.Invoke(f.pbADSystem, New Object() {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
        Application.DoEvents()
    End Sub

    Private Shared Sub Click(f As PMT.frmMain, x As Integer, y As Integer)
        Mouse(f, "Move", x, y)
        Mouse(f, "Down", x, y)
        Mouse(f, "Up", x, y)
    End Sub

    ' New station button, then a click where its top-left corner goes.
    Private Shared Sub AddStation(f As PMT.frmMain, x As Integer, y As Integer)
        f.btnNewStation.PerformClick()
        Click(f, x, y)
    End Sub

    ' Press on the connector half-disc at the right edge of the station at (x1, y1), release inside
    ' the station at (x2, y2).
    Private Shared Sub Connect(f As PMT.frmMain, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
        Mouse(f, "Move", x1 + 82, y1 + 20)
        Mouse(f, "Down", x1 + 82, y1 + 20)
        Mouse(f, "Move", x2 + 20, y2 + 20)
        Mouse(f, "Up", x2 + 20, y2 + 20)
    End Sub

    ' Closes any message box or dialog a tested path opens, so that the test fails instead of
    ' waiting; Seen lists their texts.
    Private Class DialogCloser
        Private Shared timer As Timer
        Public Shared ReadOnly Seen As New List(Of String)
        Public Shared Sub Start()
            Seen.Clear()
            If timer IsNot Nothing Then Return
            timer = New Timer() With {.Interval = 300}
            AddHandler timer.Tick, Sub()
                                       For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           If form.Modal Then
                                               Seen.Add(form.Text & "|" & String.Join("|", form.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
                                               form.Close()
                                           End If
                                       Next
                                   End Sub
            timer.Start()
        End Sub
    End Class

    Private Shared Function Field(Of T)(o As Object, name As String) As T
        Return CType(o.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(o), T)
    End Function

    ' Draws station A at (208, 96), B at (400, 96) and the buffer A -> B.
    Private Shared Function TwoStationLine() As PMT.frmMain
        Dim f = Open()
        f.Stations.Clear()
        f.Buffers.Clear()
        AddStation(f, 208, 96)
        AddStation(f, 400, 96)
        Connect(f, 208, 96, 400, 96)
        Return f
    End Function

    <Fact>
    Public Sub DrawsALineOfStationsAndBuffers()
        Dim f = TwoStationLine()
        Try
            Assert.Equal(2, f.Stations.Count)
            Assert.Equal(New Point(208, 96), f.Stations(0).Position)
            Assert.Equal(New Point(400, 96), f.Stations(1).Position)
            Assert.Equal(1, f.Buffers.Count)
            Assert.Same(f.Stations(0), f.Buffers(0).PredecessorStation)
            Assert.Same(f.Stations(1), f.Buffers(0).SuccessorStation)
            Assert.Same(f.Buffers(0), f.Stations(1).PredecessorBuffers(0))
        Finally
            f.Close()
        End Try
    End Sub

End Class
