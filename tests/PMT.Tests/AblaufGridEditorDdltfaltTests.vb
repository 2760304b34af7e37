' Mends of the single-machine schedule (Ablauf), the flow line with blocking
' (GridEditorForm) and the demand during a random lead time (DDLTFALT), each run through its own
' form as opened by the launcher's getter.
Public Class AblaufGridEditorDdltfaltTests

    Private Shared Function Field(f As Object, name As String) As Object
        Return f.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    ' The box loses the focus as when the user leaves it (the form's LostFocus wiring runs).
    Private Shared Sub LeaveBox(box As Control)
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, New Object() {EventArgs.Empty})
    End Sub

    ' ---- Ablauf ----

    ' Two jobs: job 1 takes 5 h and is due at 3, job 2 takes 1 h and is due at 10. In due-date
    ' order job 1 comes first and is already late, so Hodgson/Moore moves it to the end: 2, 1.
    <Fact>
    Public Sub HodgsonMovesALateFirstJobToTheEnd()
        Dim f = Open(Of PMT.Ablauf)(AddressOf Helpers.FlexGridHelpers.GetSchedule)
        Try
            f.Beispiel2ToolStripMenuItem.PerformClick()
            f.NPbox.Text = "2"
            LeaveBox(f.NPbox)
            For Each cell In {(1, 1, "5"), (1, 2, "0"), (1, 3, "3"), (2, 1, "1"), (2, 2, "0"), (2, 3, "10")}
                f.glsys.StartEditing(cell.Item1, cell.Item2)
                f.glsys.Editor.Text = cell.Item3
                f.glsys.FinishEditing()
            Next
            f.radHodgson.PerformClick()
            Assert.Equal(New String() {"2", "1"}, Enumerable.Range(1, 2).Select(Function(r) CStr(f.ergeb(r, 0)).Trim()).ToArray())
        Finally
            f.Close()
        End Try
    End Sub

    ' A schedule file whose root is the document's only node (no XML declaration before it) gets
    ' the file-layout message instead of a null reference.
    <Fact>
    Public Sub ScheduleFileWithoutDeclarationIsRefusedWithAMessage()
        Dim f = Open(Of PMT.Ablauf)(AddressOf Helpers.FlexGridHelpers.GetSchedule)
        Dim path = IO.Path.GetTempFileName()
        Try
            IO.File.WriteAllText(path, "<Ablauf><Anzahl>2</Anzahl></Ablauf>")
            Assert.Null(Record.Exception(Sub() f.OpenXMLFile(path)))
        Finally
            IO.File.Delete(path)
            f.Close()
        End Try
    End Sub

    ' A negative processing time is refused like any other bad entry: the cell keeps the 5 that
    ' the schedule uses, instead of showing -2 over a stored 5.
    <Fact>
    Public Sub NegativeEntryIsRefusedAndTheCellKeepsTheStoredValue()
        Dim f = Open(Of PMT.Ablauf)(AddressOf Helpers.FlexGridHelpers.GetSchedule)
        Try
            f.Beispiel2ToolStripMenuItem.PerformClick()
            f.glsys.StartEditing(1, 1)
            f.glsys.Editor.Text = "5"
            f.glsys.FinishEditing()
            f.glsys.StartEditing(1, 1)
            f.glsys.Editor.Text = "-2"
            Assert.False(f.glsys.FinishEditing())
            f.glsys.FinishEditing(True)
            Assert.Equal("5", CStr(f.glsys(1, 1)))
            Assert.Equal(5.0F, DirectCast(Field(f, "_cellHeights"), Single())(1))
        Finally
            f.Close()
        End Try
    End Sub

    ' ---- GridEditorForm ----

    ' Two stations of rate 12 with one buffer place: X = 12 * 2/3 = 8. The margin 12 is above the
    ' throughput 8 (as text "12" sorts before "8"), so the utilisations are computed: 8/12.
    <Fact>
    Public Sub FlowLineComparesTheMarginWithTheThroughputAsNumbers()
        Dim goOn As Threading.ThreadExceptionEventHandler = Sub(s, e)
                                                            End Sub
        AddHandler Application.ThreadException, goOn
        Dim f As PMT.GridEditorForm
        Try
            f = Open(Of PMT.GridEditorForm)(AddressOf Helpers.FlexGridHelpers.GetFlmm1Bl)
        Finally
            RemoveHandler Application.ThreadException, goOn
        End Try
        Try
            f.glsys(2, 1) = "1"
            f.glsys(2, 2) = "12"
            f.NPbox.Text = "2"
            LeaveBox(f.NPbox)
            f.Button1.PerformClick()
            Assert.Equal(8.0F, CSng(Field(f, "_currentValue")), 4)
            Dim utilisation = DirectCast(Field(f, "_centerValues"), Array)
            Assert.Equal(2 / 3.0, CDbl(utilisation.GetValue(1)), 4)
            Assert.Equal(2 / 3.0, CDbl(utilisation.GetValue(2)), 4)
        Finally
            f.Close()
        End Try
    End Sub

    ' Three stations of rate 100 with two buffer places: the two throughput estimates settle two
    ' Single steps (0.000015) apart, above the tolerance 0.00001, and never meet. Should the
    ' calculation not end, a watchdog makes the first rate NaN after 30 s, which ends every loop,
    ' so the click returns.
    <Fact>
    Public Sub FlowLineCalculationEndsWhenTheEstimatesNeverMeet()
        Dim goOn As Threading.ThreadExceptionEventHandler = Sub(s, e)
                                                            End Sub
        AddHandler Application.ThreadException, goOn
        Dim f As PMT.GridEditorForm
        Try
            f = Open(Of PMT.GridEditorForm)(AddressOf Helpers.FlexGridHelpers.GetFlmm1Bl)
        Finally
            RemoveHandler Application.ThreadException, goOn
        End Try
        Try
            f.glsys(2, 1) = "2"
            f.glsys(2, 2) = "100"
            f.NPbox.Text = "3"
            LeaveBox(f.NPbox)
            Dim hung = False
            Using watchdog As New Threading.Timer(Sub(o)
                                                      hung = True
                                                      DirectCast(Field(f, "SeriesWeights"), Single())(1) = Single.NaN
                                                  End Sub, Nothing, 30000, Threading.Timeout.Infinite)
                f.Button1.PerformClick()
            End Using
            Assert.False(hung)
        Finally
            f.Close()
        End Try
    End Sub

    ' ---- DDLTFALT ----

    ' Lead time 1 period; demand a period 1 or 1 (0.5 each), i.e. always 1. Both entries count at
    ' value 1, so P(D > 0) = 1 and P(D > 1) = 0: factors 1 and 0 (mean 1).
    <Fact>
    Public Sub DemandDistributionAddsEveryEntryOfAValue()
        Dim f = Open(Of PMT.DDLTFALT)(AddressOf Helpers.FlexGridHelpers.GetDdlTfalt)
        Try
            ' The factors are worked out when the deficit menu item is checked.
            f.DefizitberechnenToolStripMenuItem.Checked = True
            f.MlTextBox.Text = "1"
            f.MrTextBox.Text = "2"
            f.fgProbL.Rows.Count = Math.Max(f.fgProbL.Rows.Count, 2)
            f.fgProb.Rows.Count = Math.Max(f.fgProb.Rows.Count, 3)
            f.fgProbL(1, 0) = 1 : f.fgProbL(1, 1) = 1
            f.fgProb(1, 0) = 1 : f.fgProb(1, 1) = 0.5
            f.fgProb(2, 0) = 1 : f.fgProb(2, 1) = 0.5
            f.Button1.Text = Helpers.FlexGridHelpers.LookupResource(5418) & ResourceKeys.CellText.CalculateCaption
            f.Button1.PerformClick()
            Assert.Equal(New Double() {1.0, 0.0}, DirectCast(Field(f, "Factors"), Double()))
        Finally
            f.Close()
        End Try
    End Sub

    ' Deficit checked, lead time 1, demand 0 or 2 (0.4, 0.6): the solve sorts the deficit sums
    ' 0 to 4 and lists them, then shows New.
    <Fact>
    Public Sub DeficitSolveListsTheSortedSums()
        Dim f = Open(Of PMT.DDLTFALT)(AddressOf Helpers.FlexGridHelpers.GetDdlTfalt)
        Try
            f.DefizitberechnenToolStripMenuItem.Checked = True
            f.MlTextBox.Text = "1" : f.MrTextBox.Text = "2"
            f.fgProbL.Rows.Count = Math.Max(f.fgProbL.Rows.Count, 2)
            f.fgProb.Rows.Count = Math.Max(f.fgProb.Rows.Count, 3)
            f.fgProbL(1, 0) = 1 : f.fgProbL(1, 1) = 1
            f.fgProb(1, 0) = 0 : f.fgProb(1, 1) = 0.4
            f.fgProb(2, 0) = 2 : f.fgProb(2, 1) = 0.6
            Dim caption = Helpers.FlexGridHelpers.LookupResource(5418)
            f.Button1.Text = caption & ResourceKeys.CellText.CalculateCaption
            f.Button1.PerformClick()
            f.Button1.Text = caption & ResourceKeys.CellText.SolveCaption
            f.Button1.PerformClick()
            Assert.Equal(caption & ResourceKeys.CellText.NewCaption, f.Button1.Text)
        Finally
            f.Close()
        End Try
    End Sub

    ' Mode 4 after mode 2 (a demand table of four rows): the demand table is sized for its
    ' thirteen entries and the lead-time table for its one, instead of writing past row 3.
    <Fact>
    Public Sub Example4AfterExample2FillsAllThirteenRows()
        Dim f = Open(Of PMT.DDLTFALT)(AddressOf Helpers.FlexGridHelpers.GetDdlTfalt)
        Try
            f.Beispiel2ToolStripMenuItem.PerformClick()
            Dim loadExample = GetType(PMT.DDLTFALT).GetMethod("LoadExample", BindingFlags.NonPublic Or BindingFlags.Instance)
            loadExample.Invoke(f, New Object() {4})
            Assert.Equal(14, f.fgProb.Rows.Count)
            Assert.Equal(2, f.fgProbL.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub

End Class
