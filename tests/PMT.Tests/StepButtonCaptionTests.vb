' A button whose caption is set under one SharedState name and compared under another
' computes once the two names carry one value.
Public Class StepButtonCaptionTests

    Private Shared Function Open(getter As Func(Of Object, Object)) As Form
        TestApp.StartWithoutArguments()
        Dim f As Form = DirectCast(getter(Helpers.FlexGridHelpers.GetDefaultScreen()), Form)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Field(Of T)(o As Object, name As String) As T
        Return CType(o.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o), T)
    End Function

    Private Shared Sub Raise(c As Control, name As String)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub MehrlosComputesFromTheCaptionItsCountBoxSets()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetMehrlos), PMT.Mehrlos)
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
            ' A typed cell gives the button a blanked caption; leaving the count box gives it its start caption.
            Raise(f.NPbox, "OnLostFocus")
            f.Button1.PerformClick()
            ' sqrt(2*50*100 / (2*0.75)) = 81.6497; sqrt(2*40*200 / (1*0.75)) = 146.0593.
            Dim lots = Field(Of Single())(f, "_gains")
            Assert.Equal(81.6497, lots(1), 3)
            Assert.Equal(146.0593, lots(2), 3)
            ' Common cycle sqrt(2*90 / (150 + 150)) = 0.7746; lots 0.7746*100 and 0.7746*200.
            f.Button1.PerformClick()
            Assert.Equal(0.7746, Field(Of Single)(f, "_fillLevel"), 4)
            Assert.Equal(77.46, lots(1), 2)
            Assert.Equal(154.92, lots(2), 2)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Inst1ComputesFromTheCaptionItsCountBoxSets()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetInst1), PMT.Inst1)
        Try
            f.MlTextBox.Text = "3"
            Raise(f.MlTextBox, "OnLeave")
            f.NAggregateBox.Text = "10"
            Raise(f.NAggregateBox, "OnLeave")
            f.cVorbox.Text = "2"
            Raise(f.cVorbox, "OnLeave")
            f.CRepBox.Text = "5"
            Raise(f.CRepBox, "OnLeave")
            ' Failure times 1, 2, 3 with probabilities 0.2, 0.3, 0.5.
            For r = 1 To 3
                f.fgProb(r, 0) = CStr(r)
                f.fgProb(r, 1) = {"0.2", "0.3", "0.5"}(r - 1)
            Next
            f.Button1.PerformClick()
            ' R(1) = 10*0.2 = 2; R(2) = 10*0.5 + 0.2*2 = 5.4; R(3) = 10*1 + 0.2*5.4 + 0.3*2 = 11.68.
            Dim r3 = Field(Of Single())(f, "_resultValues")
            Assert.Equal(New Double() {2, 5.4, 11.68}, r3.Skip(1).Take(3).Select(Function(v) Math.Round(CDbl(v), 4)))
            For i = 1 To 3
                f.Button1.PerformClick()
            Next
            ' Cost per period (5*R(k) + 2*10) / k: 30, 23.5, 26.1333.
            Dim k = Field(Of Single())(f, "_computedValues")
            Assert.Equal(New Double() {30, 23.5, 26.1333}, k.Skip(1).Take(3).Select(Function(v) Math.Round(CDbl(v), 4)))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ZeitReihComputesFromTheCaptionItsOpenSets()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetTimeRange), PMT.ZeitReih)
        Localization.SharedState.SharedSlot001 = Globalization.CultureInfo.CurrentUICulture
        Try
            ' Open stops at its filter (a hidden pool string): the series and caption it would set.
            For i = 1 To 28
                f.Ergeb(i, 1) = CStr(2 * ((i - 1) Mod 4 + 1))
            Next
            f.Button1.Text = Helpers.FlexGridHelpers.BoxInt(5418) & Localization.SharedState.ButtonSuffix
            f.Button1.PerformClick()
            ' Seven seasons of 2, 4, 6, 8: mean 5, variance 30 - 25 = 5.
            Assert.Equal(5.0, Geometry.UiDefaults.SeriesMean, 4)
            Assert.Equal(Math.Sqrt(5), Geometry.UiDefaults.SeriesStandardDeviation, 3)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MainForm6ComputesFromTheCaptionItsTakeoverSets()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetMpm0), PMT.MainForm6)
        ' Closes the backward pass's input box for an end activity.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(d) d.Modal AndAlso d IsNot f).ToList().ForEach(Sub(d) d.Close())
        t.Start()
        Try
            ' The Netzplan menu stops at the editor (a hidden pool name): the caption its takeover sets.
            f.Button1.Text = PMT.MainForm6.LookupString(5418) & Localization.SharedState.ButtonCaption
            For i = 1 To 19
                f.Button1.PerformClick()
                Application.DoEvents()
            Next
            ' Durations 0,3,9,4,7,6,5,0; 2,3,5,6 follow 1; 4 follows 2, 3; 7 follows 5, 6; 8 follows
            ' 4, 7. Floats LS - ES: 0, 6-0, 0, 9-9, 1-0, 2-0, 8-7, 13-13.
            Assert.Equal({"0", "6", "0", "0", "1", "2", "1", "0"}, Enumerable.Range(1, 8).Select(Function(r) CStr(f.ergeb(r, 5))))
        Finally
            t.Stop()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MainForm6NetzplanMenuHandsTheNetworkToTheEditor()
        Dim f = DirectCast(Open(AddressOf Helpers.FlexGridHelpers.GetMpm0), PMT.MainForm6)
        Try
            ' The column spans go to Offsets(p, 2), the durations to Offsets(p, 1); the editor
            ' itself then stops at a hidden member name (README).
            Dim ex = Record.Exception(Sub() f.NetzplanToolStripMenuItem.PerformClick())
            Assert.IsNotType(Of InvalidCastException)(ex)
            Dim o = Geometry.UiDefaults.Offsets
            Assert.Equal(New Single() {0, 3, 9, 4, 7, 6, 5, 0}, Enumerable.Range(1, 8).Select(Function(p) CSng(o(p, 1))).ToArray())
        Finally
            f.Close()
        End Try
    End Sub

End Class
