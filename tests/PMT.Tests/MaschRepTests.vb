' MaschRep opens through its own layout routine (MaschRepSelect), whose key filters the
' boxes then run on every key typed.
Public Class MaschRepTests

    <Fact>
    Public Sub MaschRepOpensWithItsExampleAndItsBoxesRefuseLetters()
        TestApp.StartWithoutArguments()
        Dim f = DirectCast(Helpers.FlexGridHelpers.GetMachineReport(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.MaschRep)
        f.Show()
        Application.DoEvents()
        Try
            Assert.Equal(Format(0.4, "0.00"), f.Ein1.Text)
            Assert.Equal(Format(1, "0.00"), f.Ein2.Text)
            Assert.Equal("2", f.Ein3.Text)
            Assert.Equal("5", f.Ein4.Text)
            ' A letter typed into the repairmen box: its KeyPress refuses it with the message.
            Dim letter As New KeyPressEventArgs("a"c)
            GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.Ein3, New Object() {letter})
            Assert.True(letter.Handled)
            Assert.Equal(Localization.SharedState.DigitsOnlyMessage, f.ErrorProvider1.GetError(f.Ein3))
        Finally
            f.Close()
        End Try
    End Sub
End Class
