' Mends of Uniloc, StochLosHeuristiken and StockPolicyForm, each shown through the module's own
' form as a person would use it.
Public Class UnilocStochLosStockPolicyTests

    Private Shared Function Field(Of T)(target As Object, name As String) As T
        Return CType(target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target), T)
    End Function

    ' The box loses the focus or is left as when the user tabs out of it.
    Private Shared Sub Raise(c As Control, name As String)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    ' Closes the message boxes that open while it runs and counts them.
    Private NotInheritable Class MessageBoxCloser
        Implements IDisposable
        Private ReadOnly _timer As New Timer With {.Interval = 50}
        Public Count As Integer

        Public Sub New()
            AddHandler _timer.Tick, Sub()
                                        For Each m As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                            If m.GetType().Name.Contains("MessageBox") Then
                                                Count += 1
                                                m.Close()
                                            End If
                                        Next
                                    End Sub
            _timer.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _timer.Stop()
            _timer.Dispose()
        End Sub
    End Class

#Region "Uniloc (single-site location)"
    ' Four customers typed, then the first and the fourth x fields are emptied with Backspace.
    Private Shared Function FourPoints() As PMT.Uniloc
        Dim f = Open(Of PMT.Uniloc)(AddressOf Helpers.FlexGridHelpers.GetUnitLocation)
        f.LLK.Text = "4"
        Raise(f.LLK, "OnLeave")
        f.XPK.Text = "100" : f.YPK.Text = "100" : f.C2K.Text = "0" : f.C3K.Text = "1"
        f.TextBox1.Text = "0" : f.TextBox11.Text = "0" : f.TextBox21.Text = "1"
        f.TextBox2.Text = "4" : f.TextBox12.Text = "0" : f.TextBox22.Text = "1"
        f.TextBox3.Text = "0" : f.TextBox13.Text = "3" : f.TextBox23.Text = "1"
        f.TextBox4.Text = "4" : f.TextBox14.Text = "3" : f.TextBox24.Text = "1"
        f.TextBox1.Text = "" : f.TextBox4.Text = ""
        Return f
    End Function

    <Fact>
    Public Sub UnilocEmptiedPointFieldIsLeftWithoutAnError()
        Dim f = FourPoints()
        Try
            Raise(f.TextBox1, "OnLostFocus")
            Assert.Equal(4, Field(Of Integer)(f, "_columnCount"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub UnilocEmptyPointFieldIsRejectedOnCalculate()
        Dim f = FourPoints()
        Try
            f.Button1.PerformClick()
            ' Rejected input: nothing is computed and the inputs stay open.
            Assert.Equal(-1, Field(Of Integer)(f, "_locationCount"))
            Assert.True(f.LLK.Enabled)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub UnilocEmptiedPointCountFallsBackToThree()
        Dim f = Open(Of PMT.Uniloc)(AddressOf Helpers.FlexGridHelpers.GetUnitLocation)
        Try
            f.LLK.Text = ""
            Raise(f.LLK, "OnLeave")
            Assert.Equal(3, Field(Of Integer)(f, "_columnCount"))
            Assert.Equal("3", f.LLK.Text)
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "StochLosHeuristiken (lot sizing under a fill-rate target)"
    <Fact>
    Public Sub StochLosHeuristikenCopiesNothingWhileThePeriodBoxIsEmpty()
        Dim f = Open(Of PMT.StochLosHeuristiken)(AddressOf Helpers.FlexGridHelpers.GetStochLosHeuristiken)
        Try
            f.NPbox.Text = ""
            ' A right click on the overview grid opens the menu for that grid (Mono records the
            ' grid this way before it shows the menu).
            GetType(ContextMenuStrip).GetMethod("SetSourceControl", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.ContextMenuStrip1, New Object() {f.fg1})
            f.ContextMenuStrip1.Show(f.fg1, New Point(2, 2))
            Application.DoEvents()
            Assert.Same(f.fg1, f.ContextMenuStrip1.SourceControl)
            ' Both copy entries (plain and TeX) size the copy from the period box.
            f.KopierenToolStripMenuItem.PerformClick()
            f.TeXFormatInsClipboardToolStripMenuItem.PerformClick()
            f.ContextMenuStrip1.Close()
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StochLosHeuristikenOptimalPlanDropsTheCostOfAFormerLotEnd()
        Dim f = Open(Of PMT.StochLosHeuristiken)(AddressOf Helpers.FlexGridHelpers.GetStochLosHeuristiken)
        Try
            ' Two periods of demand 100 (variation 0.2, fill rate 0.95). A cheap set-up makes a lot
            ' in each period, so period 1 ends a lot and shows its cost.
            f.NPbox.Text = "2"
            f.CVBox.Text = "0.2"
            f.betaziel.Text = "0.95"
            f.sbox.Text = "1"
            f.hbox.Text = "1"
            f.fg3.Rows.Count = Math.Max(f.fg3.Rows.Count, 4)
            f.fg3.Cols.Count = Math.Max(f.fg3.Cols.Count, 12)
            f.fg3(1, 1) = "100"
            f.fg3(2, 1) = "100"
            f.Button1.Text = Helpers.FlexGridHelpers.GetResource(5418) & Localization.SharedState.ButtonCaption
            f.Button1.PerformClick()
            f.OptimierenToolStripMenuItem.PerformClick()
            Dim markers = Field(Of Integer())(f, "Markers")
            Assert.Equal({1, 1}, {markers(1), markers(2)})
            Assert.False(String.IsNullOrEmpty(CStr(f.fg3(1, 10))))
            ' A dear set-up makes one lot for both periods: period 1 no longer ends a lot.
            f.sbox.Text = "100000"
            f.OptimierenToolStripMenuItem.PerformClick()
            Assert.Equal({1, 0}, {markers(1), markers(2)})
            Assert.True(String.IsNullOrEmpty(CStr(f.fg3(1, 10))))
            Assert.False(String.IsNullOrEmpty(CStr(f.fg3(2, 10))))
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "StockPolicyForm ((s,q) policy for a fill rate)"
    <Fact>
    Public Sub StockPolicyStepAfterAStallUsesTheShortageInUnits()
        Dim f = Open(Of PMT.StockPolicyForm)(AddressOf Helpers.FlexGridHelpers.GetSqPolicy)
        Try
            ' The form's defaults (demand 100, deviation 30, lead time 8, holding 0.024, order cost
            ' 120) with a fill rate of 0.6. Step 1: Q = 1000, shortage 0.4 * 1000 = 400 units
            ' (4.71 deviations of 84.85), weight 0.24 for the next step.
            f.ServTextBox.Text = "0.6"
            f.Button1.PerformClick()
            Assert.Equal(1000.0F, Geometry.UiDefaults.OrderQuantity, 1)
            ' Step 2: Q = sqrt(200 * (120 + 0.24 * 400) / 0.024) = 1341.7, shortage 536.7 units =
            ' 6.32 deviations, above 5: the loop stalls with a message.
            Using closer As New MessageBoxCloser()
                f.Button1.PerformClick()
                Application.DoEvents()
                Assert.Equal(1, closer.Count)
            End Using
            Assert.Equal(1341.7F, Geometry.UiDefaults.OrderQuantity, 1)
            ' The user clicks again: Q = sqrt(200 * (120 + 0.24 * 536.7) / 0.024) = 1439.9 (with
            ' the shortage left in deviations, 6.32, it would be 1006).
            Using closer As New MessageBoxCloser()
                f.Button1.PerformClick()
            End Using
            Assert.InRange(Geometry.UiDefaults.OrderQuantity, 1439.0F, 1441.0F)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StockPolicyEmptiedHoldingCostIsWrittenBackAsZero()
        Dim f = Open(Of PMT.StockPolicyForm)(AddressOf Helpers.FlexGridHelpers.GetSqPolicy)
        Try
            f.HoldTextBox.Text = ""
            Raise(f.HoldTextBox, "OnLeave")
            Assert.Equal("0", f.HoldTextBox.Text)
        Finally
            f.Close()
        End Try
    End Sub
#End Region

End Class
