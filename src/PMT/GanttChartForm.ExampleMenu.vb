Namespace PMT
Partial Public Class GanttChartForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The four option handlers differ only in the view number, 1 through 4, that they pass to
    ''' LoadExample.
    ''' </summary>
    Private Sub OnExample1Click(sender As System.Object, e As System.EventArgs) Handles _example1MenuItem.Click
        LoadExample(1)
    End Sub

    Private Sub OnExample2Click(sender As System.Object, e As System.EventArgs) Handles _example2MenuItem.Click
        LoadExample(2)
    End Sub

    Private Sub OnExample3Click(sender As System.Object, e As System.EventArgs) Handles _example3MenuItem.Click
        LoadExample(3)
    End Sub

    Private Sub OnExample4Click(sender As System.Object, e As System.EventArgs) Handles _example4MenuItem.Click
        LoadExample(4)
    End Sub

End Class
End Namespace
