' Convolves two discrete probability arrays and trims negligible trailing entries; the form
' handlers forward a menu click to the calculate button and raise a label when the button gains
' focus.
Namespace PMT
Partial Public Class rsqtSmehrstufig
    Inherits System.Windows.Forms.Form

    Private Sub Falten(ByVal ProbX() As Double, ByVal ProbY() As Double, ByRef ProbZ() As Double)
        Dim i, k, l As Integer
        Dim n, p As Integer
        Dim m As Integer

        n = ProbX.Length - 1
        p = ProbY.Length - 1
        l = n + p
        Array.Clear(ProbZ, 0, ProbZ.Length)
        ReDim ProbZ(l + 1)
        For i = 0 To n
            For j As Integer = 0 To p
                ' Each product lands at index i + j, so X={0.5,0.5} and Y={0.5,0.5} give
                ' Z={0.25,0.5,0.25,0}.
                k = i + j
                ProbZ(k) = ProbZ(k) + ProbX(i) * ProbY(j)
            Next j
        Next i
        m = ProbZ.Length
        ' Trailing values below 1e-7 are cut, removing that final zero; if all are small, ProbZ
        ' becomes empty.
        While m >= 1 AndAlso ProbZ(m - 1) < 0.0000001
            m -= 1
        End While
        ReDim Preserve ProbZ(m - 1)
    End Sub

    Private Sub BerechnenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs the calculation without sender or event arguments.
        Button1_Click(Nothing, Nothing)
    End Sub

    Private Sub Button1_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim Ks As C1.Win.C1Sizer.C1Sizer
            ' Only the first Label found is raised; exceptions are ignored.
            For Each Ks In Me.Controls.OfType(Of C1.Win.C1Sizer.C1Sizer)()
                Dim tp As TableLayoutPanel
                For Each tp In Ks.Controls.OfType(Of TableLayoutPanel)()
                    For Each Ctr As Control In tp.Controls
                        If TypeOf Ctr Is Label Then
                            Ctr.BringToFront()
                            Exit Sub
                        End If
                    Next
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
