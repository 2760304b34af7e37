Imports System.Reflection
Imports C1.Win.C1FlexGrid

' Queueing and flow-line modules (issue 12): each opens through its launcher getter and is run
' through its own buttons and option handlers.
Public Class Issue12Tests

    Private Shared Function Field(f As Object, name As String) As Object
        Return f.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    Private Shared Function Open(Of T As Form)(getter As Func(Of Object, Object)) As T
        TestApp.StartWithoutArguments()
        Dim f = DirectCast(getter(Helpers.FlexGridHelpers.GetDefaultScreen()), T)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' ---- Warte ----

    Private Shared Sub WarteInput(f As PMT.Warte, lambda As String, mu As String, c As String, n As String)
        f.meblambda.Text = lambda
        f.mebmue.Text = mu
        f.ServerCount.Text = c
        f.MaximalCustomerCount.Text = n
    End Sub

    <Fact>
    Public Sub WarteMM1GivesQueueMeasuresAndGeometricChart()
        Dim f = Open(Of PMT.Warte)(AddressOf Helpers.FlexGridHelpers.GetWarte)
        Try
            f.Option2.Checked = True
            WarteInput(f, "2", "4", "1", "10")
            f.Button1.PerformClick()
            ' rho = 0.5: L = 1, Lq = 0.5, W = 0.5, Wq = 0.25, P0 = 0.5.
            Assert.Equal(1.0F, CSng(Field(f, "_deltaTotal")), 4)
            Assert.Equal(0.5F, CSng(Field(f, "_difference")), 4)
            Assert.Equal(0.5F, CSng(Field(f, "_normalizedValue")), 4)
            Assert.Equal(0.25F, CSng(Field(f, "_averageValue")), 4)
            Dim y = f.FlexChart1.Series(0).GetValues(0)
            Assert.Equal(0.5, y(0), 4)
            Assert.Equal(0.25, y(1), 4)
            Assert.Equal(0.125, y(2), 4)
            Assert.Equal(2, f.FlexGrid1.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub WarteMMcAndMG1()
        Dim f = Open(Of PMT.Warte)(AddressOf Helpers.FlexGridHelpers.GetWarte)
        Try
            ' M/M/2, lambda 2, mu 2 (a = 1): P0 = 1/3, Lq = 1/3, L = 4/3.
            f.Option3.Checked = True
            Assert.True(f.ServerCount.Enabled)
            WarteInput(f, "2", "2", "2", "10")
            f.Button1.PerformClick()
            Assert.Equal(1 / 3.0F, CSng(Field(f, "_accumulator")), 4)
            Assert.Equal(1 / 3.0F, CSng(Field(f, "_difference")), 4)
            Assert.Equal(4 / 3.0F, CSng(Field(f, "_deltaTotal")), 4)
            ' M/G/1 (M/D/1: variance 0), lambda 2, mu 4: L = 0.75, Lq = 0.25.
            f.Option4.Checked = True
            Assert.True(f.mebvart.Enabled)
            Assert.False(f.FlexChart1.Visible)
            WarteInput(f, "2", "4", "1", "10")
            f.mebvart.Text = "0"
            f.Button1.PerformClick()
            Assert.Equal(0.75F, CSng(Field(f, "_deltaTotal")), 4)
            Assert.Equal(0.25F, CSng(Field(f, "_difference")), 4)
        Finally
            f.Close()
        End Try
    End Sub

End Class
