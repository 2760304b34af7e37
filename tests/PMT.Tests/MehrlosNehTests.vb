' Mends of Mehrlos and NEHnonPertub, each run through the module's own form as
' a person uses it.
Public Class MehrlosNehTests

    Private Shared Function Field(Of T)(o As Object, name As String) As T
        Return CType(o.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o), T)
    End Function

#Region "Mehrlos"
    ' Product 1 has no setup cost but needs 150 / 200 = 0.75 of the machine, product 2 needs
    ' 100 / 250 = 0.4: together 1.15, more than the machine has. The common cycle stops with its
    ' message (answered by the test app) instead of planning a negative shortest cycle.
    <Fact>
    Public Sub MehrlosCommonCycleStopsWhenAProductWithoutSetupCostOverloadsTheMachine()
        Dim f = Open(Of PMT.Mehrlos)(AddressOf Helpers.FlexGridHelpers.GetMehrlos)
        Try
            f.NPbox.Text = "2"
            GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.NPbox, New Object() {EventArgs.Empty})
            f.glsys.Focus()
            ' Columns: demand rate, production rate, setup time, setup cost, holding cost.
            Dim rows = {New String() {"150", "200", "1", "0", "2"}, New String() {"100", "250", "1", "40", "1"}}
            For r = 1 To 2
                For c = 1 To 5
                    f.glsys.StartEditing(r, c)
                    f.glsys.Editor.Text = rows(r - 1)(c - 1)
                    f.glsys.FinishEditing()
                Next
            Next
            f.Button1.Text = Helpers.FlexGridHelpers.GetResourceObject(5418) & Localization.SharedState.IndividualLotsCaption
            f.Button1.PerformClick()
            Dim commonCycle As String = Helpers.FlexGridHelpers.GetResourceObject(5418) & Localization.SharedState.CommonCycleCaption
            Assert.Equal(commonCycle, f.Button1.Text)
            f.Button1.PerformClick()
            ' The run stopped early: the caption still names the common cycle and no cycle was set.
            Assert.Equal(commonCycle, f.Button1.Text)
            Assert.Equal(0.0!, Field(Of Single)(f, "_fillLevel"))
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "NEHnonPertub"
    ' A file that is not well-formed XML is rejected with the form's message (answered by the
    ' test app); the form stays usable and does not lay out the grid from it.
    <Fact>
    Public Sub NehOpeningAMalformedFileIsRejected()
        Dim f = Open(Of PMT.NEHnonPertub)(AddressOf Helpers.FlexGridHelpers.GetNehNoPerturb)
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "neh-broken.xml")
        Try
            IO.File.WriteAllText(file, "<a><b></a>")
            f.OpenXMLFile(file)
            Assert.True(Field(Of Boolean)(f, "_loadFailed"))
        Finally
            f.Close()
            IO.File.Delete(file)
        End Try
    End Sub

    ' Example 1 run to its end, then a double click on the first job's bar opens the caption
    ' prompt; cancelling it keeps the bar's caption "4". A double click beside the bars is let be.
    <Fact>
    Public Sub NehCancelledCaptionPromptKeepsTheCaption()
        Dim f = Open(Of PMT.NEHnonPertub)(AddressOf Helpers.FlexGridHelpers.GetNehNoPerturb)
        Dim cancel As Timer = Nothing
        Try
            f.Beispiel1ToolStripMenuItem.PerformClick()
            For i = 1 To 3
                f.Button1.PerformClick()
            Next
            f.TabControl1.SelectedTab = f.TabPage2
            Application.DoEvents()
            Dim op = Enumerable.Range(1, 20).Select(Function(k) f.PomGantt1.Operations(CStr(k))).Where(Function(o) o.Resource = "1").OrderBy(Function(o) o.StartDate).First()
            Assert.Equal("4", op.Caption)
            Dim r = op.Rectangle
            cancel = CancelNextDialog(f)
            GetType(Control).GetMethod("OnMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.PomGantt1, New Object() {New MouseEventArgs(MouseButtons.Left, 2, CInt(r.Left + r.Width / 2), CInt(r.Top + r.Height / 2), 0)})
            Assert.Equal("4", op.Caption)
            ' A double click on the empty chart right of machine 1's last bar hits no job.
            Dim lastBar = Enumerable.Range(1, 20).Select(Function(k) f.PomGantt1.Operations(CStr(k))).Where(Function(o) o.Resource = "1").OrderBy(Function(o) o.StartDate).Last().Rectangle
            GetType(Control).GetMethod("OnMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.PomGantt1, New Object() {New MouseEventArgs(MouseButtons.Left, 2, CInt(lastBar.Right + 10), CInt(r.Top + r.Height / 2), 0)})
            Assert.Equal("4", op.Caption)
        Finally
            If cancel IsNot Nothing Then cancel.Stop()
            f.Close()
        End Try
    End Sub
#End Region

End Class
