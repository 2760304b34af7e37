Namespace PMT
Partial Public Class GanttChartForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The four option handlers differ only in the view number, 1 through 4, that they pass to
    ''' ApplyGridFormatting.
    ''' </summary>
    Private Sub OnOptionOneSelected(sender As System.Object, e As System.EventArgs) Handles _example1MenuItem.Click
        ApplyGridFormatting(1)
    End Sub

    Private Sub OnOptionTwoSelected(sender As System.Object, e As System.EventArgs) Handles _example2MenuItem.Click
        ApplyGridFormatting(2)
    End Sub

    Private Sub OnOptionThreeSelected(sender As System.Object, e As System.EventArgs) Handles _example3MenuItem.Click
        ApplyGridFormatting(3)
    End Sub

    Private Sub OnOptionFourSelected(sender As System.Object, e As System.EventArgs) Handles _example4MenuItem.Click
        ApplyGridFormatting(4)
    End Sub

End Class
End Namespace
