' Column-chart menu click unchecks the line item, checks the column item, sets ModeIndex to 1 and
' redraws through bild0 or bild2 depending on SelectedChart.
Namespace PMT
Partial Public Class MultRegression
    Inherits System.Windows.Forms.Form

    Private SelectedChart As Integer

    Private Sub OnColumnChartClick(sender As Object, e As EventArgs) Handles ColumnGraphikToolStripMenuItem.Click
        LineGraphikToolStripMenuItem.Checked = False
        ColumnGraphikToolStripMenuItem.Checked = True
        ModeIndex = 1
        ' Only -1 leads to bild2; any other value, including the field's default 0, leads to
        ' bild0.
        If SelectedChart <> -1 Then
            bild0()
        Else
            Dim g As Integer = 1
            bild2()
        End If
    End Sub

    Private Sub OnHelpClicked(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub

End Class
End Namespace
