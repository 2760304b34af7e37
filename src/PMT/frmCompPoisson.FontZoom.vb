' Zooms the List1 and fgProb grids together from form key presses, giving each a new Font that
' keeps the name, style and unit and changes only the size. It acts only while
' Geometry.UiDefaults.showHelpHints is True.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class frmCompPoisson
    Inherits System.Windows.Forms.Form

    Private Sub HandleFontSizeKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim size As Single
        Dim key As Char
        Dim gList As C1.Win.C1FlexGrid.C1FlexGrid
        Dim gProb As C1.Win.C1FlexGrid.C1FlexGrid

        ' Escape (character 27) returns first, leaving e.Handled False.
        If e.KeyChar = ChrW(27) Then
            Exit Sub
        End If

        If Not Geometry.UiDefaults.showHelpHints Then
            Exit Sub
        End If

        key = e.KeyChar

        ' Each step multiplies by 1.1, so a 10-point grid becomes 11 points.
        If key = "+"c OrElse key = "#"c Then
            gList = List1
            size = gList.Font.Size
            size *= 1.1
            gList.Font = New System.Drawing.Font(gList.Font.Name, size, gList.Font.Style, gList.Font.Unit)
            e.Handled = True
            gList = Nothing

            gProb = fgProb
            size = gProb.Font.Size
            size *= 1.1
            gProb.Font = New System.Drawing.Font(gProb.Font.Name, size, gProb.Font.Style, gProb.Font.Unit)
            e.Handled = True
            gProb = Nothing
        ElseIf key = "-"c OrElse key = "'"c Then
            gList = List1
            size = gList.Font.Size
            size /= 1.1
            gList.Font = New System.Drawing.Font(gList.Font.Name, size, gList.Font.Style, gList.Font.Unit)
            e.Handled = True
            gList = Nothing

            gProb = fgProb
            size = gProb.Font.Size
            size /= 1.1
            gProb.Font = New System.Drawing.Font(gProb.Font.Name, size, gProb.Font.Style, gProb.Font.Unit)
            e.Handled = True
            gProb = Nothing
        End If
    End Sub

End Class
End Namespace
