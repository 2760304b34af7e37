' Draws numeric cells of the glsys grid as bars scaled against a full-scale value stored in each
' column's UserData, with the cell text painted over them; another handler opens help.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Imports C1.Chart.Print
Namespace PMT
Partial Public Class GridEditorForm
    Inherits System.Windows.Forms.Form

    Private Sub DrawGridCell(ByVal a As Object, ByVal b As OwnerDrawCellEventArgs) Handles glsys.OwnerDrawCell
        Try
            Dim myGrid As C1FlexGrid = CType(a, C1FlexGrid)
            ' Columns without a full-scale value and fixed header rows keep default drawing.
            If IsNothing(myGrid.Cols(b.Col).UserData) Then Exit Sub
            If b.Row < myGrid.Rows.Fixed Then Exit Sub
            Dim Val As Double
            ' Text that does not parse as a number in the current culture also falls back to
            ' default drawing.
            If Not Double.TryParse(myGrid.GetDataDisplay(b.Row, b.Col), Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, Val) Then Exit Sub
            Dim rct As System.Drawing.Rectangle = b.Bounds
            Dim FS As Double = CDbl(myGrid.Cols(b.Col).UserData)
            ' Bar width is proportional to value over full scale, e.g. display width 100, value
            ' 30, full scale 60 gives 50 pixels.
            rct.Width = CInt(Math.Floor(myGrid.Cols(b.Col).WidthDisplay * Val / FS))
            b.DrawCell(DrawCellFlags.Background Or DrawCellFlags.Border)
            rct.Inflate(-2, -2)
            b.Graphics.FillRectangle(Brushes.LightGray, rct)
            ' The colored fill sits one pixel inside the gray one, leaving a gray outline.
            rct.Inflate(-1, -1)
            ' Only columns 3, 4 and 5 get a colored fill; other columns show just the gray bar.
            Select Case b.Col
                Case 3
                    b.Graphics.FillRectangle(Brushes.LightCyan, rct)
                Case 4
                    b.Graphics.FillRectangle(Brushes.LightPink, rct)
                Case 5
                    b.Graphics.FillRectangle(Brushes.PaleGreen, rct)
            End Select
            ' Content is drawn last so the text stays above the bar.
            b.DrawCell(DrawCellFlags.Content)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub HandleGridMouseEvent(ByVal a As Object, ByVal b As MouseEventArgs)
    End Sub

    Private Sub OnHelpClick(ByVal a0 As Object, ByVal a1 As EventArgs)
        HilfeAufrufen()
    End Sub

End Class
End Namespace
