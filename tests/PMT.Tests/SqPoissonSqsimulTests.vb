' Mends of sqPoisson and sqsimul, each shown through the module's own form as a
' person would use it.
Public Class SqPoissonSqsimulTests

    Private Shared Function Field(Of T)(target As Object, name As String) As T
        Return CType(target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target), T)
    End Function

    Private Shared Sub SetField(target As Object, name As String, value As Object)
        target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(target, value)
    End Sub

#Region "sqPoisson ((s,q) policy, Poisson demand)"
    <Fact>
    Public Sub SqPoissonTakesNegativeInputsWhenTheirSlidersAreSwitchedOn()
        Dim f = OpenPastLoadErrors(Of PMT.sqPoisson)(AddressOf Helpers.FlexGridHelpers.GetSqPoisson)
        Try
            f.PeinTextBox.Text = "-5"
            f.ReorderPointCheckBox.Checked = True
            ' The slider shows, held at its lowest position.
            Assert.True(f.HScrollBar2.Visible)
            Assert.Equal(f.HScrollBar2.Minimum, f.HScrollBar2.Value)
            ' The order-quantity option (checked at Load) switched off and on again.
            f.OrderQuantityCheckBox.Checked = False
            f.OrderQuantityTextBox.Text = "-5"
            f.OrderQuantityCheckBox.Checked = True
            Assert.Equal(f.HScrollBar3.Minimum, f.HScrollBar3.Value)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SqPoissonChartsAMeanOfEightThoughZeroIsBelowTheThreshold()
        Dim f = OpenPastLoadErrors(Of PMT.sqPoisson)(AddressOf Helpers.FlexGridHelpers.GetSqPoisson)
        Try
            ' P(0) = e^-8 < 0.001; the peak P(8) = 8^8 / 8! * e^-8 = 0.1396.
            f.EvrTextBox.Text = "8"
            Dim s = f.FlexChart1.Series(0)
            Assert.Equal(8.0, s.GetValues(1)(8))
            Assert.Equal(0.1396, s.GetValues(0)(8), 4)
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "sqsimul ((s,q) policy with review period)"
    <Fact>
    Public Sub SqSimulWithOrderQuantityZeroEndsTheReview()
        Dim f = OpenPastLoadErrors(Of PMT.sqsimul)(AddressOf Helpers.FlexGridHelpers.GetSqSimul)
        Try
            ' Demand 10 a period (sigma 0), q = 0, s = 15, lead time 1, review every period. The
            ' start click's check of the lead-time table needs a hidden format string, so the test
            ' sets up what it would: one lead time with probability 1, stock q + s = 15.
            f.Text1.Text = "0"
            f.EvR.Text = "10"
            f.SvR.Text = "0"
            f.BMenge.Text = "0"
            f.Bpunkt.Text = "15"
            f.txtReview.Text = "1"
            f.NormalverteilungToolStripMenuItem.PerformClick()
            Field(Of Single())(f, "StepWeights")(1) = 1
            Field(Of Single())(f, "StepRates")(1) = 1
            SetField(f, "_lastColumn", 1)
            SetField(f, "RunIndex", 1)
            SetField(f, "_startTicks", 1L)
            SetField(f, "_gammaShape", 0.000001F)
            SetField(f, "_serviceLevel", 15.0F)
            f.Button1.Text = Helpers.FlexGridHelpers.GetResource(5418) & Localization.SharedState.ContinueCaption
            ' Period 1 leaves 5 in stock, below s: an order of 0 cannot lift the position. Should
            ' the review never end, a watchdog lifts the stock after 30 s so the click returns.
            Dim hung = False
            Using watchdog As New Threading.Timer(Sub(o)
                                                      hung = True
                                                      SetField(f, "_serviceLevel", 1.0E+9F)
                                                  End Sub, Nothing, 30000, Threading.Timeout.Infinite)
                f.Button1.PerformClick()
            End Using
            Assert.False(hung)
            Assert.Equal(1L, Field(Of Long)(f, "_elapsedTicks2"))
            Assert.Equal(5.0!, Field(Of Single)(f, "_serviceLevel"))
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "SSSimul ((s,S) policy)"
    <Fact>
    Public Sub SsSimulWithTheOrderLevelBelowTheReorderPointEndsTheReview()
        Dim f = OpenPastLoadErrors(Of PMT.SSSimul)(AddressOf Helpers.FlexGridHelpers.GetSsSimul)
        Try
            ' Demand 10 a period (sigma 0), S = 10, s = 20, lead time 1. As in sqsimul, the test
            ' sets up what the start click would: one lead time with probability 1, stock
            ' (S + s) / 2 = 15.
            f.Text1.Text = "0"
            f.NormalverteilungToolStripMenuItem.PerformClick()
            f.EvR.Text = "10"
            f.SvR.Text = "0"
            f.BNiveau.Text = "10"
            f.Bpunkt.Text = "20"
            Field(Of Single())(f, "ShortValuesD")(1) = 1
            Field(Of Single())(f, "ShortValuesF")(1) = 1
            SetField(f, "_intValue4", 1)
            SetField(f, "_floatValue13", 0.000001F)
            SetField(f, "_floatValue10", 999999.0F)
            SetField(f, "_floatValue5", 15.0F)
            SetField(f, "_floatValue6", 15.0F)
            f.Button1.Text = Helpers.FlexGridHelpers.GetResource(5418) & ResourceKeys.CellText.NextText
            ' Period 1 leaves 5: one order up to S = 10 (5 units) still leaves the position below
            ' s. Should the review never end, a watchdog lifts the stock after 30 s.
            Dim hung = False
            Using watchdog As New Threading.Timer(Sub(o)
                                                      hung = True
                                                      SetField(f, "_floatValue6", 1.0E+9F)
                                                  End Sub, Nothing, 30000, Threading.Timeout.Infinite)
                f.Button1.PerformClick()
            End Using
            Assert.False(hung)
            Assert.Equal(5.0!, Field(Of Single)(f, "_floatValue6"))
            Assert.Equal(5.0!, Field(Of Single)(f, "_floatValue7"))
        Finally
            f.Close()
        End Try
    End Sub
#End Region

End Class
