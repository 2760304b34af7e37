Imports System.Reflection

' Stochastic inventory simulation (issue 11). Each form is opened through the launcher's getter and
' run through its own buttons and menus. The program writes its numbers with format strings from
' the hidden string pool, which the stand-in answers with placeholders, so the tests read the
' figures where the program keeps them as numbers: fields and chart series.
Public Class Issue11Tests

    Private Shared Function Open(Of T As Form)(getter As Func(Of Object, Object)) As T
        TestApp.StartWithoutArguments()
        Dim f = DirectCast(getter(Helpers.FlexGridHelpers.GetDefaultScreen()), T)
        Try
            f.Show()
        Catch ex As Exception
            ' Load parses defaults read from the hidden string pool and stops there.
        End Try
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Field(Of T)(target As Object, name As String) As T
        Return CType(target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target), T)
    End Function

    Private Shared Sub SetField(target As Object, name As String, value As Object)
        target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(target, value)
    End Sub

#Region "sqsimul ((s,q) policy with review period)"
    ''' <summary>
    ''' The start click checks the lead-time table through a hidden format string, which the
    ''' placeholder pool cannot pass; the test sets up what the start click would (one lead time with
    ''' probability 1, stock q + s, first review in period 1) and presses the button in its
    ''' continue state.
    ''' </summary>
    Private Shared Sub StartSq(f As PMT.sqsimul, mean As String, q As String, s As String, leadTime As Single)
        f.Text1.Text = "0"
        f.EvR.Text = mean
        f.SvR.Text = "0"
        f.BMenge.Text = q
        f.Bpunkt.Text = s
        f.txtReview.Text = "1"
        f.NormalverteilungToolStripMenuItem.PerformClick()
        Field(Of Single())(f, "StepWeights")(1) = leadTime
        Field(Of Single())(f, "StepRates")(1) = 1
        SetField(f, "_lastColumn", 1)
        SetField(f, "RunIndex", 1)
        SetField(f, "_startTicks", 1L)
        SetField(f, "_gammaShape", 0.000001F)
        SetField(f, "_serviceLevel", CSng(Val(q) + Val(s)))
        f.Button1.Text = "_5418" & Localization.SharedState.ContinueCaption
    End Sub

    <Fact>
    Public Sub SqSimulReordersWhenThePositionReachesTheReorderPoint()
        Dim f = Open(Of PMT.sqsimul)(AddressOf Helpers.FlexGridHelpers.GetSqSimul)
        Try
            ' Demand 10 a period (sigma 0), q = 30, s = 15, lead time 1: stock 45 falls to 15 in
            ' period 3, when 30 are ordered (due in period 5: order count L + 1 = 2). An arrival
            ' parses its own box's text back, which the placeholder format strings break, so the
            ' test stops before it.
            StartSq(f, "10", "30", "15", 1)
            For i = 1 To 4
                f.Button1.PerformClick()
            Next
            Assert.Equal(4L, Field(Of Long)(f, "_elapsedTicks2"))
            Assert.Equal(5.0!, Field(Of Single)(f, "_serviceLevel"))
            Assert.Equal(30.0!, Field(Of Single)(f, "_demandVariance"))
            Assert.Equal(40.0!, Field(Of Single)(f, "_peakLoad"))
            Assert.Equal(0.0!, Field(Of Single)(f, "_accumulator"))
            Assert.Equal(35 + 25 + 15 + 5, CInt(Field(Of Single)(f, "_reorderPoint")))
            Assert.Equal(1, Field(Of Integer())(f, "SlotCounts")(1))
            ' Chart: inventory position (without the order just placed), net stock, reorder point.
            Assert.Equal(3, f.FlexChart1.Series.Count)
            Assert.Equal(New Double() {35, 25, 15, 35}, f.FlexChart1.Series(0).GetValues(0))
            Assert.Equal(New Double() {35, 25, 15, 5}, f.FlexChart1.Series(1).GetValues(0))
            Assert.Equal(New Double() {15, 15, 15, 15}, f.FlexChart1.Series(2).GetValues(0))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SqSimulBackordersAndCountsTheServiceLevels()
        Dim f = Open(Of PMT.sqsimul)(AddressOf Helpers.FlexGridHelpers.GetSqSimul)
        Try
            ' Demand 10, q = 10, s = 5, lead time 5: stock 15 gives 5, then -5 and -15; each
            ' review orders until the position (net + on order) is above 5 again.
            StartSq(f, "10", "10", "5", 5)
            For i = 1 To 3
                f.Button1.PerformClick()
            Next
            Assert.Equal(-15.0!, Field(Of Single)(f, "_serviceLevel"))
            Assert.Equal(30.0!, Field(Of Single)(f, "_demandVariance"))
            ' Unserved demand 5 + 10 of 30 (fill rate 0.5), backlog summed 5 + 15, two periods
            ' ending without stock.
            Assert.Equal(15.0!, Field(Of Single)(f, "_accumulator"))
            Assert.Equal(30.0!, Field(Of Single)(f, "_peakLoad"))
            Assert.Equal(20.0!, Field(Of Single)(f, "_shortage"))
            Assert.Equal(2.0!, Field(Of Single)(f, "_lowestLevel"))
            Assert.Equal(New Integer() {4, 5, 6}, Field(Of Integer())(f, "SlotCounts").Skip(1).Take(3))
        Finally
            f.Close()
        End Try
    End Sub
#End Region

End Class
