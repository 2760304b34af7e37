' The flow-line designer: frmMain opened through the launcher's getter, a line drawn on
' its canvas with the mouse, values typed into its property panel, the decomposition calculation
' (frmCalculation) and the simulation (frmSimulation) run through their own buttons.
Public Class FlowLineDesignerTests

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
        LeavePanelsUntouched(f)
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
    ' Handles the dialogs a tested path opens: a dialog of the type the test names is given to its
    ' action (which presses the dialog's buttons) and then closed; any other modal form (message
    ' boxes, the simulation's report window) is closed at once, its texts kept in Seen.
    Private Class DialogCloser
        Private Shared actionTimer, closeTimer As Timer
        Private Shared current As Form
        Public Shared ReadOnly Seen As New List(Of String)
        Public Shared Action As Action(Of Form)
        Public Shared ActionType As Type
        Public Shared ActionFilter As Func(Of Form, Boolean)
        Public Shared Sub Start()
            Seen.Clear()
            Action = Nothing
            ActionType = Nothing
            ActionFilter = Nothing
            If actionTimer IsNot Nothing Then Return
            ' Two timers: the action runs inside one tick, and the other still closes the forms its
            ' dialog opens meanwhile.
            actionTimer = New Timer() With {.Interval = 300}
            AddHandler actionTimer.Tick, AddressOf RunAction
            actionTimer.Start()
            closeTimer = New Timer() With {.Interval = 300}
            AddHandler closeTimer.Tick, AddressOf CloseOthers
            closeTimer.Start()
        End Sub
        ' Other tests' dialogs are left alone: the timers stop when a test closes its form.
        Public Shared Sub [Stop]()
            If actionTimer Is Nothing Then Return
            actionTimer.Dispose()
            closeTimer.Dispose()
            actionTimer = Nothing
            closeTimer = Nothing
        End Sub

        Private Shared Function Pending(form As Form) As Boolean
            Return current Is Nothing AndAlso ((ActionType IsNot Nothing AndAlso ActionType.IsInstanceOfType(form)) OrElse (ActionFilter IsNot Nothing AndAlso ActionFilter(form)))
        End Function
        Private Shared Sub RunAction(sender As Object, e As EventArgs)
            For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                If form.Modal AndAlso Pending(form) Then
                    current = form
                    Try
                        Action(form)
                    Finally
                        current = Nothing
                        ActionType = Nothing
                        ActionFilter = Nothing
                        form.Close()
                    End Try
                End If
            Next
        End Sub
        Private Shared Sub CloseOthers(sender As Object, e As EventArgs)
            For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                If form.Modal AndAlso form IsNot current AndAlso Not Pending(form) Then
                    Seen.Add(form.GetType().Name & "|" & form.Text & "|" & String.Join("|", form.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
                    form.Close()
                End If
            Next
        End Sub
    
    End Class



    ' Clicks the button or menu item, letting a dialog it opens be handled by the action.
    Private Shared Sub WithDialog(Of T As Form)(press As Action, act As Action(Of T))
        DialogCloser.ActionType = GetType(T)
        DialogCloser.Action = Sub(form) act(DirectCast(form, T))
        press()
        Application.DoEvents()
    End Sub

    ' Open's or Save's file dialog (Mono's own form): the file name is typed into its name box and
    ' its accept button pressed.
    Private Shared Sub WithFileDialog(press As Action, path As String, Optional accept As String = "Open")
        DialogCloser.ActionFilter = Function(form) Not TypeOf form Is PMT.frmMain AndAlso form.GetType().Name = "DialogForm"
        DialogCloser.Action = Sub(form)
                                  Dim all = AllControls(form).ToList()
                                  all.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = path
                                  all.OfType(Of Button)().First(Function(c) c.Text = accept).PerformClick()
                              End Sub
        press()
        Application.DoEvents()
    End Sub

    Private Shared Iterator Function AllControls(parent As Control) As IEnumerable(Of Control)
        For Each c As Control In parent.Controls
            Yield c
            For Each d In AllControls(c)
                Yield d
            Next
        Next
    End Function

    ' Closing asks to save a model that is not empty; the test's model is emptied first, so the
    ' form closes (and is disposed) without asking.
    Private Shared Sub Finish(f As PMT.frmMain)
        f.Stations.Clear()
        f.Buffers.Clear()
        f.Close()
        Application.DoEvents()
        DialogCloser.Stop()
    End Sub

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
            Finish(f)
        End Try
    End Sub


    ' Selects the station at (x, y) by a click and types its values into the property panel.
    Private Shared Sub SetStation(f As PMT.frmMain, x As Integer, y As Integer, name As String, rate As String)
        Click(f, x + 20, y + 20)
        Assert.True(f.pnlStationProperties.Visible)
        LeavePanelsUntouched(f)
        f.txtStationPropertiesName.Text = name
        f.txtStationPropertiesServiceRate.Text = rate
        f.btnStationPropertiesAcceptChanges.PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub PropertyPanelSetsStationValuesWithUndoAndRedo()
        Dim f = TwoStationLine()
        Try
            SetStation(f, 208, 96, "A", "2")
            Dim a = f.Stations(0)
            Assert.Equal("A", a.Name)
            Assert.Equal(2D, a.ServiceRate)
            Assert.Equal(0.33D, a.CoefficientOfVariation)
            ' One apply is one undo step: name and rate go back together, and come again on redo.
            f.mnuUndo.PerformClick()
            Assert.Equal("Air flow", a.Name)
            Assert.Equal(1D, a.ServiceRate)
            f.mnuRedo.PerformClick()
            Assert.Equal("A", a.Name)
            Assert.Equal(2D, a.ServiceRate)
            ' Undoing the connection and then the station removes the buffer and station B.
            f.mnuUndo.PerformClick()
            f.mnuUndo.PerformClick()
            Assert.Empty(f.Buffers)
            Assert.Empty(f.Stations(0).SuccessorBuffers)
            f.mnuUndo.PerformClick()
            Assert.Equal(1, f.Stations.Count)
            Assert.Empty(DialogCloser.Seen)
        Finally
            Finish(f)
        End Try
    End Sub

    ' A line A (rate 1) -> buffer of 50 spaces -> B (rate 2): B is hardly ever starved of parts
    ' A sends, and A hardly ever blocked, so the line's throughput is close to A's rate 1.
    Private Shared Function FastLine() As PMT.frmMain
        Dim f = TwoStationLine()
        SetStation(f, 208, 96, "A", "1")
        SetStation(f, 400, 96, "B", "2")
        ' The buffer sits in front of B: x from 304 to 368, y from 96 + 16 to 96 + 32.
        Click(f, 330, 120)
        Assert.True(f.pnlBufferProperties.Visible)
        f.txtBufferPropertiesBufferSpaces.Text = "50"
        f.btnBufferPropertiesAcceptChanges.PerformClick()
        Assert.Equal(50, f.Buffers(0).BufferSpaces)
        Return f
    End Function

    <Fact>
    Public Sub CalculationGivesTheLineThroughput()
        Dim f = FastLine()
        Try
            Dim calc As PMT.Calculation = Nothing
            LeavePanelsUntouched(f)
            WithDialog(Of PMT.frmCalculation)(Sub() f.btnCalculation.PerformClick(),
                Sub(c)
                    c.TabControl1.SelectedTab = c.tabCalculationAuto
                    Application.DoEvents()
                    c.btnStartAutomaticCalculation.PerformClick()
                    calc = Field(Of PMT.Calculation)(c, "Calculation")
                End Sub)
            Assert.NotNull(calc)
            Assert.True(calc.Finished)
            ' The line's throughput is the rate X of its end station B: B (rate 2) works half the time
            ' on A's parts (rate 1) and is starved the other half; the buffer of 50 never blocks A.
            ' X = 2 * (1 - 0.5) = 1, found in the second iteration.
            Assert.Equal(1D, calc.ServiceRates(f.Stations(1)))
            Assert.Equal(2, calc.NumberOfIterations)
            Assert.Contains("      Starving probability = 0.5", calc.LogMessages)
            Assert.Contains("      Blocking probability = 0", calc.LogMessages)
            Assert.Empty(DialogCloser.Seen)
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub SimulationCountsTheFinishedParts()
        Dim f = FastLine()
        Try
            LeavePanelsUntouched(f)
            WithDialog(Of PMT.frmSimulation)(Sub() f.btnSimulation.PerformClick(),
                Sub(s)
                    s.nudSimulationDuration.Value = 1000
                    s.nudResetStatisticsAt.Value = 0
                    s.nudSeed.Value = 1
                    s.tbSpeed.Value = s.tbSpeed.Maximum
                    s.btnStart.PerformClick()
                End Sub)
            ' The run ends at 1000 and shows its report (closed here); the report grid lists the
            ' finished parts of each station.
            Dim grid = Geometry.UiDefaults.C1TableReport
            Dim rows = Enumerable.Range(0, grid.Rows.Count).Select(Function(r) CStr(grid(r, 0))).ToList()
            Assert.Contains("Simulation Time : 1000", rows)
            Assert.Contains("Last Reset : 0", rows)
            ' A (rate 1, variation 0.33) finishes about 1000 parts in 1000 time units, and B, never
            ' faster than A feeds it, as many less the few still on their way.
            Dim finished = rows.IndexOf("Finished Parts")
            Assert.Equal("A", CStr(grid(finished + 2, 0)))
            Dim partsA = CInt(grid(finished + 2, 1)), partsB = CInt(grid(finished + 3, 1))
            Assert.InRange(partsA, 950, 1000)
            Assert.InRange(partsB, partsA - 3, partsA)
            ' The rate column is parts per time: parts / 1000.
            Assert.Equal(partsA / 1000.0, CDbl(grid(finished + 2, 2)), 3)
            ' Station status in percent of the time: A is never starved (first station) and never
            ' blocked (50 spaces); B is starved about half the time.
            Dim status = rows.IndexOf("Station Status")
            Assert.Equal("100.00", CStr(grid(status + 1, 1)))
            Assert.InRange(CDbl(grid(status + 2, 4)), 40.0, 60.0)
            ' The report window was shown (and closed here).
            Assert.Contains(DialogCloser.Seen, Function(t) t.StartsWith("Form|"))
        Finally
            Finish(f)
        End Try
    End Sub


    <Fact>
    Public Sub SavesTheLineAndOpensItAgain()
        Dim f = FastLine()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "flowline-line.pmt")
        Try
            f.dlgSaveAs.FileName = path
            f.mnuSave.PerformClick()
            ' The file holds each station as an Item and each buffer with its two stations' IDs.
            Dim text = IO.File.ReadAllText(path)
            Assert.StartsWith("<PMT>", text)
            Assert.Contains("<Item><ID>1</ID><Name>A</Name><ServiceRate>1</ServiceRate>", text)
            Assert.Contains("<Item><ID>2</ID><Name>B</Name><ServiceRate>2</ServiceRate>", text)
            Assert.Contains("<Buffer><ID>3</ID><PredecessorStationID>1</PredecessorStationID><SuccessorStationID>2</SuccessorStationID><BufferSpaces>50</BufferSpaces><VerticalOffsetPosition>16</VerticalOffsetPosition></Buffer>", text)
            ' An empty model opens without asking; the file comes back as it was drawn.
            f.Stations.Clear()
            f.Buffers.Clear()
            WithFileDialog(Sub() f.mnuOpen.PerformClick(), path)
            Assert.Empty(DialogCloser.Seen)
            Assert.Equal(New String() {"A", "B"}, f.Stations.Select(Function(s) s.Name).ToArray())
            Assert.Equal(New Point(208, 96), f.Stations(0).Position)
            Assert.Equal(New Point(400, 96), f.Stations(1).Position)
            Assert.Equal(2D, f.Stations(1).ServiceRate)
            Assert.Equal(1, f.Buffers.Count)
            Assert.Same(f.Stations(0), f.Buffers(0).PredecessorStation)
            Assert.Same(f.Stations(1), f.Buffers(0).SuccessorStation)
            Assert.Equal(50, f.Buffers(0).BufferSpaces)
            Assert.Equal(16, f.Buffers(0).VerticalOffsetPosition)
            Assert.Equal(3, f.Buffers(0).ID)
            ' Later saves go to the file just opened.
            Assert.Equal(path, f.dlgSaveAs.FileName)
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub SaveWithoutAFileNameAsksForOne()
        Dim f = FastLine()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "flowline-saved-as.pmt")
        Try
            ' No file name chosen yet: Save asks for one in the save dialog and writes the line there.
            IO.File.Delete(path)
            f.dlgSaveAs.FileName = ""
            WithFileDialog(Sub() f.mnuSave.PerformClick(), path, "Save")
            Assert.StartsWith("<PMT>", IO.File.ReadAllText(path))
            Assert.Equal(path, f.dlgSaveAs.FileName)
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub CopiesAndPastesStationsWithTheirBuffers()
        Dim f = FastLine()
        Try
            ' Copy puts the selected stations and the buffers between them on the clipboard, under
            ' a format named by a hidden string (its placeholder here, the key).
            f.mnuSelectAllStations.PerformClick()
            LeavePanelsUntouched(f)
            f.mnuCopy.PerformClick()
            Dim copied = CStr(Clipboard.GetData("94452"))
            Assert.StartsWith("<Item><ID>1</ID><Name>A</Name>", copied)
            Assert.EndsWith("<BufferSpaces>50</BufferSpaces><VerticalOffsetPosition>16</VerticalOffsetPosition></Buffer>", copied)
            ' Paste reads the clipboard's text: copies 16 to the right and down, new IDs after the
            ' highest (3), the buffer relinked between the copies.
            Clipboard.SetText(copied)
            f.mnuPaste.PerformClick()
            Assert.Equal(4, f.Stations.Count)
            Assert.Equal(New Point(224, 112), f.Stations(2).Position)
            Assert.Equal(New Integer() {4, 5}, {f.Stations(2).ID, f.Stations(3).ID})
            Assert.Equal(2, f.Buffers.Count)
            Assert.Same(f.Stations(2), f.Buffers(1).PredecessorStation)
            Assert.Same(f.Stations(3), f.Buffers(1).SuccessorStation)
            Assert.Equal(50, f.Buffers(1).BufferSpaces)
            ' One undo takes the whole paste back.
            f.mnuUndo.PerformClick()
            Assert.Equal(2, f.Stations.Count)
            Assert.Equal(1, f.Buffers.Count)
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub CalculationStepsByHand()
        Dim f = FastLine()
        Try
            Dim calc As PMT.Calculation = Nothing
            Dim states As New List(Of String)
            LeavePanelsUntouched(f)
            WithDialog(Of PMT.frmCalculation)(Sub() f.mnuCalculation.PerformClick(),
                Sub(c)
                    ' The manual page: only Initialize is enabled at first; it sets up the forward pass.
                    c.TabControl1.SelectedTab = c.tabCalculationManual
                    Application.DoEvents()
                    states.Add(c.btnManualCalculationInitialize.Enabled & " " & c.btnManualCalculationForward.Enabled)
                    c.btnManualCalculationInitialize.PerformClick()
                    states.Add(c.btnManualCalculationInitialize.Enabled & " " & c.btnManualCalculationForward.Enabled & " " & c.btnManualCalculationBackward.Enabled)
                    ' One subsystem: one forward step ends the forward pass, one backward step the
                    ' iteration; two iterations reach the exactness.
                    For i = 1 To 2
                        c.btnManualCalculationGoToEnd.PerformClick()
                        states.Add(c.btnManualCalculationForward.Enabled & " " & c.btnManualCalculationBackward.Enabled)
                        c.btnManualCalculationGoToBeginning.PerformClick()
                    Next
                    calc = Field(Of PMT.Calculation)(c, "Calculation")
                End Sub)
            Assert.Equal(New String() {"True False", "False True False", "False True", "False True"}, states.ToArray())
            Assert.True(calc.Finished)
            Assert.Equal(1D, calc.ServiceRates(f.Stations(1)))
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub PrintPreviewShowsTheLine()
        Dim f = FastLine()
        Try
            ' The preview prints on pages as wide as the page's printable width less its margins;
            ' the line (x from 188 to 420) fits on one page.
            LeavePanelsUntouched(f)
            f.mnuPrintPreview.PerformClick()
            Application.DoEvents()
            Dim preview = Application.OpenForms.OfType(Of PrintPreviewDialog)().Single()
            Assert.Same(f.prntDocument, preview.Document)
            Assert.Equal(1, Field(Of Integer)(f, "_needsRefresh"))
            Assert.Equal(1, Field(Of Integer)(f, "_clickCount"))
            preview.Close()
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub DragsAStationAndUndoesTheMove()
        Dim f = TwoStationLine()
        Try
            ' Select A, then drag it by (32, 32): it lands on the grid at (240, 128), its buffer
            ' still in front of B.
            Click(f, 228, 116)
            Mouse(f, "Down", 228, 116)
            Mouse(f, "Move", 260, 148)
            Mouse(f, "Up", 260, 148)
            Assert.Equal(New Point(240, 128), f.Stations(0).Position)
            Assert.Same(f.Stations(0), f.Buffers(0).PredecessorStation)
            f.mnuUndo.PerformClick()
            Assert.Equal(New Point(208, 96), f.Stations(0).Position)
            f.mnuRedo.PerformClick()
            Assert.Equal(New Point(240, 128), f.Stations(0).Position)
        Finally
            Finish(f)
        End Try
    End Sub

#Region "Rules"
    ' The message boxes' captions are hidden strings: their placeholders are the keys.
    Private Shared Function Captions() As String()
        Return DialogCloser.Seen.Select(Function(t) t.Split("|"c)(1)).ToArray()
    End Function

    <Fact>
    Public Sub CalculationNeedsTwoConnectedStationsAndSimulationOne()
        Dim f = Open()
        Try
            f.Stations.Clear()
            f.Buffers.Clear()
            ' No station: the simulation refuses (caption 28842), and so does the calculation (89088).
            LeavePanelsUntouched(f)
            f.btnSimulation.PerformClick()
            f.btnCalculation.PerformClick()
            ' One station: still too few for the calculation.
            AddStation(f, 208, 96)
            LeavePanelsUntouched(f)
            f.btnCalculation.PerformClick()
            ' Two stations without a buffer: not connected (91062).
            AddStation(f, 400, 96)
            LeavePanelsUntouched(f)
            f.btnCalculation.PerformClick()
            Assert.Equal(New String() {"28842", "89088", "89088", "91062"}, Captions())
            Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(x) TypeOf x Is PMT.frmCalculation AndAlso x.Visible)
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub AtMostSixStations()
        Dim f = Open()
        Try
            f.Stations.Clear()
            f.Buffers.Clear()
            For i = 0 To 5
                AddStation(f, 208 + 96 * i, 96)
            Next
            Assert.Equal(6, f.Stations.Count)
            Assert.Empty(DialogCloser.Seen)
            ' The seventh press only shows the message (caption 88716); add mode is not entered.
            LeavePanelsUntouched(f)
            f.btnNewStation.PerformClick()
            Assert.Equal(New String() {"88716"}, Captions())
            Assert.Equal(CheckState.Unchecked, f.btnNewStation.CheckState)
            Assert.Equal(6, f.Stations.Count)
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub DeletingAStationTakesItsBuffersAndUndoBringsThemBack()
        Dim f = TwoStationLine()
        Try
            ' Click B, delete: B and the buffer A -> B go; a single station is deleted without asking.
            Click(f, 420, 116)
            f.mnuDelete.PerformClick()
            Assert.Equal(1, f.Stations.Count)
            Assert.Empty(f.Buffers)
            Assert.Empty(f.Stations(0).SuccessorStations)
            f.mnuUndo.PerformClick()
            Assert.Equal(2, f.Stations.Count)
            Assert.Equal(1, f.Buffers.Count)
            Assert.Same(f.Stations(1), f.Stations(0).SuccessorStations(0))
            Assert.Empty(DialogCloser.Seen)
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub ConnectorsAutoLocateTheBuffersInFrontOfAStation()
        Dim f = Open()
        Try
            f.Stations.Clear()
            f.Buffers.Clear()
            ' A and B both feed C: C's two buffers are stacked 32 apart and centred on C,
            ' (0 - (2 * 32 - 16)) / 2 + 24 = 0 and 32.
            AddStation(f, 208, 32)
            AddStation(f, 208, 160)
            AddStation(f, 400, 96)
            Connect(f, 208, 32, 400, 96)
            Connect(f, 208, 160, 400, 96)
            Assert.Equal(2, f.Buffers.Count)
            Assert.Equal(New Integer() {0, 32}, f.Stations(2).PredecessorBuffers.Select(Function(b) b.VerticalOffsetPosition).OrderBy(Function(v) v).ToArray())
            ' A second connection between the same two stations is refused.
            Connect(f, 208, 32, 400, 96)
            Assert.Equal(2, f.Buffers.Count)
        Finally
            Finish(f)
        End Try
    End Sub
#End Region

End Class
