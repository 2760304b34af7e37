Imports System.Reflection

' Issue 22: a button whose caption is set under one SharedState name and compared under another
' computes once the two names carry one value.
Public Class Issue22Tests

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

End Class
