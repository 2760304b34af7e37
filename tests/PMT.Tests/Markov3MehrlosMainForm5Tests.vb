' Mends of Markov3, Mehrlos and MainForm5, each run through the module's own
' form as a person uses it.
Public Class Markov3MehrlosMainForm5Tests

    Private Shared Function Field(Of T)(o As Object, name As String) As T
        Return CType(o.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o), T)
    End Function

    Private Shared Sub Raise(c As Control, name As String)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    ' A scale of 0 is refused with its message (answered by the test app); the scale typed before
    ' stays in use.
    <Fact>
    Public Sub Markov3RefusedScaleKeepsTheLastValidOne()
        Dim f = Open(Of PMT.Markov3)(AddressOf Helpers.FlexGridHelpers.GetMarkov3)
        Try
            f.InputBox3.Text = "2"
            Raise(f.InputBox3, "OnLostFocus")
            f.InputBox3.Text = "0"
            Raise(f.InputBox3, "OnLostFocus")
            Assert.Equal(2.0!, Field(Of Single)(f, "Scale"))
        Finally
            f.Close()
        End Try
    End Sub

    ' A product count above 10 is capped with its message; the count in use stays the last valid
    ' one, the one the grid shows.
    <Fact>
    Public Sub MehrlosRefusedCountKeepsTheLastValidOne()
        Dim f = Open(Of PMT.Mehrlos)(AddressOf Helpers.FlexGridHelpers.GetMehrlos)
        Try
            f.NPbox.Text = "3"
            Raise(f.NPbox, "OnLostFocus")
            f.NPbox.Text = "11"
            Raise(f.NPbox, "OnLostFocus")
            Assert.Equal(3, Field(Of Integer)(f, "_maxAllowedValue"))
            Assert.Equal(4, f.glsys.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub

    ' A 0 typed into an empty link cell, then typed again, records the link once.
    <Fact>
    Public Sub MainForm5LinkTypedTwiceIsRecordedOnce()
        Dim f = Open(Of PMT.MainForm5)(AddressOf Helpers.FlexGridHelpers.GetCwvrp)
        Try
            ' A pair of customers with no road between them in the example.
            Dim row = 0, col = 0
            For r = 5 To 2 Step -1
                For c = 2 To 5
                    If r <> c AndAlso Geometry.UiDefaults.Slots(r, c) = 0 Then row = r : col = c
                Next
            Next
            Dim before = Geometry.UiDefaults.LinkCount
            For i = 1 To 2
                f.glsys.StartEditing(row, col)
                f.glsys.Editor.Text = "0"
                f.glsys.FinishEditing()
            Next
            Assert.Equal(before + 1, Geometry.UiDefaults.LinkCount)
        Finally
            f.Close()
        End Try
    End Sub

End Class
