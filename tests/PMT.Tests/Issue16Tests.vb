Imports System.Reflection
Imports C1.Win.C1FlexGrid

' Issue 16: networks, location, routing and transport. Each test opens its form through the
' launcher's getter and drives it through its own menus and buttons. Message boxes on a tested
' path are closed by MessageBoxCloser, so the path runs on.
Public Class Issue16Tests

    ''' <summary>
    ''' Closes every message box that opens while it lives, and keeps their texts.
    ''' </summary>
    Private NotInheritable Class MessageBoxCloser
        Implements IDisposable
        Private ReadOnly _timer As New Timer With {.Interval = 50}
        Public ReadOnly Texts As New List(Of String)

        Public Sub New()
            AddHandler _timer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                            If f.GetType().Name.Contains("MessageBox") Then
                                                Texts.Add(String.Join("|", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
                                                f.Close()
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

    Private Shared Function Field(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public).GetValue(target)
    End Function

    Private Shared Function OpenTrprob() As PMT.TRPROB
        TestApp.StartWithoutArguments()
        Dim f As PMT.TRPROB = DirectCast(Helpers.FlexGridHelpers.GetTrprob(Helpers.FlexGridHelpers.GetDefaultScreen()), PMT.TRPROB)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Types a problem of two suppliers and three customers into the cost grid, as a person would
    ''' (the grid's own numbers show through a hidden format string).
    ''' </summary>
    Private Shared Sub TypeTransportProblem(f As PMT.TRPROB, supply As Integer(), demand As Integer())
        Dim costs = New Integer(,) {{60, 40, 30}, {20, 30, 50}}
        For r = 1 To 2
            For c = 1 To 3
                f.glsys(r, c) = costs(r - 1, c - 1).ToString()
            Next
            f.glsys(r, 4) = supply(r - 1).ToString()
        Next
        For c = 1 To 3
            f.glsys(3, c) = demand(c - 1).ToString()
        Next
    End Sub

    <Fact>
    Public Sub TransportationProblemReadsTheTableAndFindsVogelPenalties()
        Dim f = OpenTrprob()
        Try
            f.Beispiel4ToolStripMenuItem.PerformClick()
            TypeTransportProblem(f, {11, 13}, {6, 4, 14})
            f.Button1.PerformClick()
            Dim costs = DirectCast(Field(f, "CostMatrix"), Integer(,))
            Assert.Equal(60, costs(1, 1))
            Assert.Equal(50, costs(2, 3))
            ' Supply 24 = demand 24: no dummy column, and the solver stands before its first
            ' allocation.
            Assert.Equal(3, CInt(Field(f, "_columnCount")))
            Assert.Equal(1, CInt(Field(f, "_bestValue")))
            ' Vogel penalties: the gap between the two cheapest costs of each row and column.
            Dim w(29) As Integer
            f.Sub6000({0, 1, 2}, {0, 1, 2, 3}, w, 2, 3)
            f.Sub6300({0, 1, 2}, {0, 1, 2, 3}, w, 2, 3)
            Assert.Equal({10, 10, 40, 10, 20}, w.Skip(1).Take(5).ToArray())
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TransportationProblemAddsADummyCustomerForSurplusSupply()
        Dim f = OpenTrprob()
        Try
            f.Beispiel4ToolStripMenuItem.PerformClick()
            TypeTransportProblem(f, {11, 13}, {6, 4, 10})
            Using closer As New MessageBoxCloser()
                f.Button1.PerformClick()
                Application.DoEvents()
                Assert.Single(closer.Texts)
            End Using
            ' 24 supplied, 20 demanded: a fourth customer takes the 4 left over, at cost 9999.
            Assert.Equal("4", f.NBBox.Text)
            Assert.Equal(4, DirectCast(Field(f, "_columnValues"), Integer())(4))
            Assert.Equal(9999, DirectCast(Field(f, "CostMatrix"), Integer(,))(2, 4))
        Finally
            f.Close()
        End Try
    End Sub
End Class
