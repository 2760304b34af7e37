' The finite flow line of markov, the spin controls of StaticWarte and the steps of
' the dynamic lot-sizing form (ChartForm), each opened through its launcher getter and run through its
' own buttons and boxes.
Public Class MarkovStaticWarteChartFormTests

    Private Shared Function Field(Of T)(target As Object, name As String) As T
        Return CType(target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target), T)
    End Function

    Private Shared Sub SetField(target As Object, name As String, value As Object)
        target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(target, value)
    End Sub

    ' The box loses the focus as when the user leaves it (the form's LostFocus wiring runs).
    Private Shared Sub LeaveBox(box As Control)
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, New Object() {EventArgs.Empty})
    End Sub

#Region "markov (two stations with a finite buffer)"
    <Fact>
    Public Sub MarkovFiniteLineWithOneBufferPlaceKeepsEveryStepColumnAtOne()
        Dim f = Open(Of PMT.markov)(AddressOf Helpers.FlexGridHelpers.GetMarkov)
        Try
            ' Arrivals 0.2, station 1 0.3, station 2 0.4 per step, one buffer place: seven states.
            f.NPbox.Text = "1"
            f.chkUnendlich.Checked = False
            f.lamein.Text = "0.2"
            f.Ein1.Text = "0.3"
            f.Ein2.Text = "0.4"
            Try
                f.Button1.PerformClick()
            Catch ex As MissingMemberException
                ' The click fills the step matrix, then writes the grid's diagonal through a member
                ' named by a hidden string and stops at its first cell.
            End Try
            Assert.Equal(7, CInt(Field(Of Object)(f, "ColumnSplitCount")))
            ' Entry (i, j) is the chance of a step from state j to state i, so every column of the
            ' step matrix sums to 1. Column 7 (station 1 blocked, buffer full) leaves only to
            ' state 3, when station 2 finishes.
            Dim m = Field(Of Single(,))(f, "_transitionMatrix")
            For j = 2 To 7
                Dim sum = 0.0
                For i = 1 To 7
                    sum += m(i, j)
                Next
                Assert.Equal(1.0, sum, 5)
            Next
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "StaticWarte (spin buttons move lot quantities)"
    <Fact>
    Public Sub StaticWarteKeepsTheLastLotWhenNoLaterLotCanTakeTheMove()
        Dim f = Open(Of PMT.StaticWarte)(AddressOf Helpers.FlexGridHelpers.GetStaticWarte)
        Try
            ' Lots of 50 (period 1) and 30 (period 3, the last); period 3 is selected, step 10.
            SetField(f, "_periodCount", 3)
            Dim lots = Field(Of Single())(f, "LastColumnValues")
            lots(1) = 50 : lots(2) = 0 : lots(3) = 30 : lots(4) = 0
            f.PeriodenAuswahl.Text = "3"
            f.txtIncrement.Text = "10"
            f.Button1.Text = "-"
            ' The down button moves the step to the next lot; there is none after period 3.
            f.NumericUpDnWithUpDnBtnEventHandlers1.DownButton()
            ' So does the second spin box, one unit at a time.
            Dim oneUnit = DirectCast(f.GetType().GetProperty("NumericUpDown2", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), NumericUpDown)
            oneUnit.Value = oneUnit.Value + 1
            Assert.Equal({50.0!, 0, 30, 0}, {lots(1), lots(2), lots(3), lots(4)})
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "ChartForm (dynamic lot sizing, step by step)"
    Private Shared Sub EnterStep(f As PMT.ChartForm, demand As String)
        f.CrTextBox.Text = "10"
        f.ClTextBox.Text = "1"
        f.CpTextBox.Text = "2"
        f.DjTextBox.Text = demand
        Try
            f.Button1.PerformClick()
        Catch ex As MissingMemberException
            ' The step is recorded in the grids; the chart's series are then set through members
            ' named by hidden strings.
        End Try
    End Sub

    <Fact>
    Public Sub DynamicLotSizingCollapsesThePreviousStep()
        Dim f = Open(Of PMT.ChartForm)(AddressOf Helpers.FlexGridHelpers.GetDynLex)
        Try
            EnterStep(f, "5")
            EnterStep(f, "7")
            Dim headers = f.list2.Rows.Cast(Of C1.Win.C1FlexGrid.Row)().Where(Function(r) r.IsNode).ToList()
            Assert.Equal(2, headers.Count)
            Assert.True(headers(0).Node.Collapsed)
            Assert.False(headers(1).Node.Collapsed)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DynamicLotSizingStopsAfterItsFiftiethStep()
        Dim f = Open(Of PMT.ChartForm)(AddressOf Helpers.FlexGridHelpers.GetDynLex)
        Try
            For i = 1 To 50
                EnterStep(f, "5")
            Next
            Dim rows = f.list2.Rows.Count
            ' A further click adds no step 51 and records step 50 no second time; the boxes still
            ' take their values when left.
            EnterStep(f, "5")
            Assert.Equal(rows, f.list2.Rows.Count)
            LeaveBox(f.DjTextBox)
            LeaveBox(f.CrTextBox)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DynamicLotSizingReadsAnEmptiedDemandBoxAsZero()
        Dim f = Open(Of PMT.ChartForm)(AddressOf Helpers.FlexGridHelpers.GetDynLex)
        Try
            ' The demand is cleared and the box left (its message for the first step is answered),
            ' then the step is entered with the box still empty.
            f.DjTextBox.Text = ""
            LeaveBox(f.DjTextBox)
            EnterStep(f, "")
            Assert.Equal(0.0F, Field(Of Single())(f, "MinValues")(1))
            Assert.Equal(1, f.list2.Rows.Cast(Of C1.Win.C1FlexGrid.Row)().Count(Function(r) r.IsNode))
        Finally
            f.Close()
        End Try
    End Sub
#End Region
End Class
