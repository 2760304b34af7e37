' Mends of MainForm (FMS) and StaticDynamic, each shown through the module's
' own form as a person would use it.
Public Class FmsStaticDynamicTests

    Private Shared Function Field(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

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

    ' The box loses the focus as when the user leaves it (the form's LostFocus wiring runs).
    Private Shared Sub LeaveBox(box As Control)
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, New Object() {EventArgs.Empty})
    End Sub

#Region "MainForm (FMS, mean-value analysis)"
    <Fact>
    Public Sub FmsStationCountBoxLeftEmptyKeepsTheLayout()
        Dim f = OpenPastLoadError(Of PMT.MainForm)(AddressOf Helpers.FlexGridHelpers.GetMainForm)
        Try
            f.NPbox.Text = "3"
            LeaveBox(f.NPbox)
            ' The user clears the count and moves on: nothing is laid out again, nothing fails.
            f.NPbox.Text = ""
            LeaveBox(f.NPbox)
            Assert.Equal(3, CInt(Field(f, "SampleCount")))
            Assert.Equal(4, f.List3.Cols.Count)
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "MainForm3 (sequencing on a paced line, VAM heuristic)"
    <Fact>
    Public Sub SequencingHeuristicMergesThePairThatGaveTheLargestColumnGap()
        Dim f = OpenPastLoadError(Of PMT.MainForm3)(AddressOf Helpers.FlexGridHelpers.GetMmsView)
        Try
            If Not f.VAMHeuristikToolStripMenuItem.Checked Then f.VAMHeuristikToolStripMenuItem.PerformClick()
            ' Four orders on two stations of length 60, takt 50. Work of the orders at station 1:
            ' 70, 30, 40, 90; at station 2: 40, 90, 70, 50; typed in the order 1, 2, 3, 4.
            f.NAUF.Text = "4" : f.NMASCH.Text = "2" : f.txtTaktzeit.Text = "50"
            Dim work = New Integer(,) {{70, 30, 40, 90}, {40, 90, 70, 50}}
            For station = 1 To 2
                For order = 1 To 4
                    f.glsys(station, order) = work(station - 1, order - 1).ToString()
                Next
                f.glsys(station, 5) = "60"
            Next
            For order = 1 To 4
                f.glsys(3, order) = order.ToString()
            Next
            Try
                f.Button1.PerformClick()
            Catch ex As MissingMemberException
                ' The chart's series members are named by hidden texts.
            End Try
            ' Round 1 joins orders 1 and 3. Round 2 (clusters 1-3, 2, 4): the largest gap, 10, is
            ' in the column of cluster 1-3, whose nearest is order 2 (overflow 50 against 60 for
            ' order 4), so 2 goes before 1-3; the sequence 2, 1, 3, 4 overflows 80 units.
            Dim sequence = DirectCast(Field(f, "_columnIndices"), Integer())
            Assert.Equal({2, 1, 3, 4}, {sequence(1), sequence(2), sequence(3), sequence(4)})
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "StaticDynamic (static-dynamic strategy)"
    <Fact>
    Public Sub StaticDynamicPasteGoesToTheSelectedCell()
        Dim f = OpenPastLoadError(Of PMT.StaticDynamic)(AddressOf Helpers.FlexGridHelpers.GetStaticDynamic)
        Try
            f.GridThree.Rows.Count = 3
            f.GridThree(1, 1) = "100"
            f.GridThree(2, 1) = "100"
            ' The mouse rests outside the grid; the demand of period 2 is selected and 150 pasted
            ' with Ctrl+V.
            Cursor.Position = New Point(0, 0)
            f.GridThree.Select(2, 1)
            Clipboard.SetText("150")
            GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.GridThree, New Object() {New KeyEventArgs(Keys.Control Or Keys.V)})
            Assert.Equal("150", CStr(f.GridThree(2, 1)))
            Assert.Equal(150.0!, DirectCast(Field(f, "_baseValues"), Single())(2))
            Assert.Equal("100", CStr(f.GridThree(1, 1)))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StaticDynamicChartPrintCancelledPrintsNothing()
        Dim f = OpenPastLoadError(Of PMT.StaticDynamic)(AddressOf Helpers.FlexGridHelpers.GetStaticDynamic)
        ' The print dialog is answered with Cancel (the page setup's message is answered by TestApp).
        Dim t = CancelNextDialog(f)
        Try
            ' Printing, on this machine without printers, would fail.
            f.BildDruckenToolStripMenuItem.PerformClick()
            Assert.False(t.Enabled)
        Finally
            t.Dispose()
            f.Close()
        End Try
    End Sub
#End Region
End Class
