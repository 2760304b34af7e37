' Mends of StaticUncertainty and StaticWarte, each shown through the module's own
' form as a person would use it.
Public Class StaticUncertaintyStaticWarteTests

    Private Shared Function Field(Of T)(target As Object, name As String) As T
        Return CType(target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target), T)
    End Function

    ' The box loses the focus as when the user tabs out of it (the form's Leave wiring runs).
    Private Shared Sub LeaveBox(box As Control)
        GetType(Control).GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, New Object() {EventArgs.Empty})
    End Sub

    ' Sets StaticWarte to 8 periods, pastes text with Ctrl+V from period 1 down the given column of
    ' its input grid and calculates.
    Private Shared Sub CalculateAfterPasting(f As PMT.StaticWarte, col As Integer, text As String)
        f.NPbox.Text = "8"
        LeaveBox(f.NPbox)
        f.Grid3.Select(1, col)
        Clipboard.SetText(text)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.Grid3, New Object() {New KeyEventArgs(Keys.Control Or Keys.V)})
        f.Button1.PerformClick()
    End Sub

#Region "StaticUncertainty (static-uncertainty strategy)"
    <Fact>
    Public Sub StaticUncertaintyExampleOneKeepsItsSixPeriods()
        Dim f = OpenPastLoadErrors(Of PMT.StaticUncertainty)(AddressOf Helpers.FlexGridHelpers.GetFavoriteForm4)
        Try
            Try
                f.Beispiel1ToolStripMenuItem.PerformClick()
            Catch ex As Exception
                ' The view is rebuilt through a hidden format from the string pool and stops there.
            End Try
            ' Example 1: demands 100, 50, 80, 110, 130, 90 at variation 0.3.
            Assert.Equal(6, Field(Of Integer)(f, "PeriodCount"))
            Assert.Equal(0.3, Field(Of Double)(f, "Bound"), 6)
            Dim demands = Field(Of Double())(f, "BaseValues")
            Assert.Equal({100.0, 50, 80, 110, 130, 90}, {demands(1), demands(2), demands(3), demands(4), demands(5), demands(6)})
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StaticUncertaintyPeriodCountBoxLeftEmptyKeepsTheCount()
        Dim f = OpenPastLoadErrors(Of PMT.StaticUncertainty)(AddressOf Helpers.FlexGridHelpers.GetFavoriteForm4)
        Try
            Dim count = Field(Of Integer)(f, "PeriodCount")
            f.NPbox.Text = ""
            LeaveBox(f.NPbox)
            Assert.Equal(count, Field(Of Integer)(f, "PeriodCount"))
            Assert.Equal(CStr(count), f.NPbox.Text)
        Finally
            f.Close()
        End Try
    End Sub
#End Region

#Region "StaticWarte (waiting-time view)"
    <Fact>
    Public Sub StaticWarteTwelvePeriodsGetOneRowEach()
        Dim f = OpenPastLoadErrors(Of PMT.StaticWarte)(AddressOf Helpers.FlexGridHelpers.GetStaticWarte)
        Try
            f.NPbox.Text = "12"
            LeaveBox(f.NPbox)
            ' One row per period under the header, as the calculation reads them.
            Assert.Equal(13, f.Grid3.Rows.Count)
            Assert.Equal("12", CStr(f.Grid3(12, 0)))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StaticWarteBlankDemandCellReadsAsZero()
        Dim f = OpenPastLoadErrors(Of PMT.StaticWarte)(AddressOf Helpers.FlexGridHelpers.GetStaticWarte)
        Try
            ' A demand column copied with an empty line leaves period 2 blank.
            CalculateAfterPasting(f, 1, "100" & vbCrLf & vbCrLf & "100")
            Assert.Equal(0.0!, Field(Of Single())(f, "FirstColumnValues")(2))
            Assert.False(String.IsNullOrEmpty(f.ToolStripStatusLabel1.Text))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StaticWarteBlankDeviationCellReadsAsZeroWithoutCostFactor()
        Dim f = OpenPastLoadErrors(Of PMT.StaticWarte)(AddressOf Helpers.FlexGridHelpers.GetStaticWarte)
        Try
            ' No cost factor, so column 2 is read as entered; period 2 is left blank there.
            f.CVBox.Text = ""
            CalculateAfterPasting(f, 2, "30" & vbCrLf & vbCrLf & "30")
            Assert.Equal(0.0!, Field(Of Single())(f, "SecondColumnValues")(2))
            Assert.False(String.IsNullOrEmpty(f.ToolStripStatusLabel1.Text))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StaticWarteBlankProductionFlagReadsAsNoProduction()
        Dim f = OpenPastLoadErrors(Of PMT.StaticWarte)(AddressOf Helpers.FlexGridHelpers.GetStaticWarte)
        Try
            ' The production flags of periods 1 to 3 pasted with period 2 left blank.
            CalculateAfterPasting(f, 3, "1" & vbCrLf & vbCrLf & "0")
            Assert.Equal(0, Field(Of Integer())(f, "ThirdColumnCodes")(2))
            Assert.False(String.IsNullOrEmpty(f.ToolStripStatusLabel1.Text))
        Finally
            f.Close()
        End Try
    End Sub
#End Region

End Class
