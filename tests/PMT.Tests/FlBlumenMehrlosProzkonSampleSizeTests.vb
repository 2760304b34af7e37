' Mends of FLBlumen, Mehrlos, prozkon and SampleSizeForm, each run through
' the module's own form as a person uses it.
Public Class FlBlumenMehrlosProzkonSampleSizeTests

    Private Shared Function Field(Of T)(o As Object, name As String) As T
        Return CType(o.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o), T)
    End Function

    Private Shared Sub Raise(c As Control, name As String)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

#Region "FLBlumen"
    ' Emptying the station count and leaving the box sets the least count, 2, with its message
    ' (answered by the test app) instead of a failed conversion.
    <Fact>
    Public Sub FLBlumenEmptiedStationCountBecomesTwo()
        Dim f = Open(Of PMT.FLBlumen)(AddressOf Helpers.FlexGridHelpers.GetFlBlumen)
        Try
            f.Mstat.Text = ""
            Raise(f.Mstat, "OnLostFocus")
            Assert.Equal(2, CInt(f.Mstat.Text))
        Finally
            f.Close()
        End Try
    End Sub

    ' Copying the chart puts its picture on the clipboard, and the clipboard can still hand it out
    ' (the clipboard keeps the picture it is given, so the copy must not dispose of it).
    <Fact>
    Public Sub FLBlumenCopiesTheChartToTheClipboard()
        Dim f = Open(Of PMT.FLBlumen)(AddressOf Helpers.FlexGridHelpers.GetFlBlumen)
        Try
            Clipboard.Clear()
            f.FlexchartClipboard()
            Assert.True(Clipboard.ContainsImage())
            Clipboard.GetImage()
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "Mehrlos"
    ' The isolated plan's time axis covers the longest cycle, here product 1's: 3.2 * 0.8165.
    <Fact>
    Public Sub MehrlosIsolatedPlanAxisCoversTheFirstProduct()
        Dim f = Open(Of PMT.Mehrlos)(AddressOf Helpers.FlexGridHelpers.GetMehrlos)
        Try
            f.NPbox.Text = "2"
            Raise(f.NPbox, "OnLostFocus")
            f.glsys.Focus()
            ' Demand, production, setup time, setup cost, holding cost.
            Dim rows = {New String() {"100", "400", "0", "50", "2"}, New String() {"200", "800", "0", "40", "1"}}
            For r = 1 To 2
                For c = 1 To 5
                    f.glsys.StartEditing(r, c)
                    f.glsys.Editor.Text = rows(r - 1)(c - 1)
                    f.glsys.FinishEditing()
                Next
            Next
            Raise(f.NPbox, "OnLostFocus")
            f.Button1.PerformClick()
            ' Cycles: lot 81.6497 / demand 100 = 0.8165 and 146.0593 / 200 = 0.7303.
            Assert.Equal(3.2 * 0.816497, Field(Of Single)(f, "_lineWidth"), 3)
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "prozkon"
    ' Two samples of three whose values all lie above 99999: ranges 4 and 1.
    <Fact>
    Public Sub ProzkonRangesOfLargeValues()
        TestApp.StartWithoutArguments()
        Dim path = IO.Path.GetTempFileName()
        IO.File.WriteAllText(path, "7" & vbCrLf & "2;3" & vbCrLf & "100010;100011" & vbCrLf & "100012;100011" & vbCrLf & "100014;100012" & vbCrLf)
        Dim f = DirectCast(Helpers.FlexGridHelpers.GetProzkon(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.prozkon)
        f.Show()
        Application.DoEvents()
        Try
            f.Lesen(path)
            Dim ranges = Field(Of Double())(f, "_resultValues")
            Assert.Equal(4.0, ranges(1), 6)
            Assert.Equal(1.0, ranges(2), 6)
        Finally
            f.Close()
            IO.File.Delete(path)
        End Try
    End Sub

    ' The row under the means holds each sample's range (max minus min), which the R chart
    ' uses, and is labelled so.
    <Fact>
    Public Sub ProzkonLabelsTheRangeRow()
        Dim f = Open(Of PMT.prozkon)(AddressOf Helpers.FlexGridHelpers.GetProzkon)
        Try
            f.NPBox.Text = "2"
            f.Button1.PerformClick()
            Assert.Equal("Spannweite", CStr(f.glsys(4, 0)))
        Finally
            f.Close()
        End Try
    End Sub

    ' Twenty samples of two typed in fill the table; one more click on the add button leaves the
    ' count at 20 and adds no 21st column, so the last sample can still be edited.
    <Fact>
    Public Sub ProzkonStopsAtTwentySamples()
        Dim f = Open(Of PMT.prozkon)(AddressOf Helpers.FlexGridHelpers.GetProzkon)
        Try
            f.NPBox.Text = "2"
            f.Button1.PerformClick()
            For c = 1 To 20
                For r = 1 To 2
                    f.glsys.StartEditing(r, c)
                    f.glsys.Editor.Text = CStr(r + c)
                    f.glsys.FinishEditing()
                Next
                f.Button2.PerformClick()
            Next
            Assert.Equal(21, f.glsys.Cols.Count)
            Assert.True(f.glsys.StartEditing(1, 20))
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "SampleSizeForm"
    ' Lead times listed 2 before 1 are refused: the button shows the invalid state and no bins
    ' are laid out.
    <Fact>
    Public Sub SampleSizeFormRefusesUnorderedLeadTimes()
        Dim f = Open(Of PMT.SampleSizeForm)(AddressOf Helpers.FlexGridHelpers.GetDdlt)
        Try
            f.Nbox.Text = "200"
            f.RadioButton1.PerformClick()
            f.ML.Text = "2"
            f.MR.Text = "1"
            f.ProbabilityGridLeft.Rows.Count = 3
            f.ProbabilityGridLeft(1, 0) = "2" : f.ProbabilityGridLeft(1, 1) = "0.5"
            f.ProbabilityGridLeft(2, 0) = "1" : f.ProbabilityGridLeft(2, 1) = "0.5"
            f.ProbabilityGrid.Rows.Count = 2
            f.ProbabilityGrid(1, 0) = "5" : f.ProbabilityGrid(1, 1) = "1"
            f.Button1.PerformClick()
            Assert.EndsWith("[InvalidSuffix]", f.Button1.Text)
            Assert.Equal(0.0!, Field(Of Single())(f, "Thresholds")(20))
        Finally
            f.Close()
        End Try
    End Sub
#End Region

End Class
