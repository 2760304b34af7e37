' Zooms the fonts of three grid controls on the form from the keyboard. The form's KeyPress
' handler checks two guards first: Escape is ignored, and nothing happens unless
' Geometry.UiDefaults.showHelpHints is set. Then "+" or "#" grows, and "'" or "-" shrinks, the
' font of each grid returned by GetList1, GetList2 and GetList3, in that order.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MainForm
    Inherits Form

    Private Sub HandleZoomKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim fontSize As Single
        Dim keyChar As Char
        Dim enlargeGrid1, enlargeGrid2, enlargeGrid3 As C1FlexGrid
        Dim shrinkGrid1, shrinkGrid2, shrinkGrid3 As C1FlexGrid

        ' Escape returns before any other check, so e.Handled stays False and the key is left
        ' unhandled.
        If e.KeyChar = ChrW(Keys.Escape) Then
            Exit Sub
        End If

        ' Zoom keys work only while this shared flag is True; otherwise every key passes through
        ' unchanged.
        If Not Geometry.UiDefaults.showHelpHints Then
            Exit Sub
        End If

        keyChar = e.KeyChar

        ' Each grid is scaled from its own current size, so grids of different sizes keep their
        ' ratio; for example, 10 pt becomes 11 pt.
        If keyChar = "+"c OrElse keyChar = "#"c Then
            enlargeGrid1 = DirectCast(GetList1(Me), C1FlexGrid)
            fontSize = enlargeGrid1.Font.Size
            fontSize = CSng(fontSize * 1.1)
            ' Font objects are immutable, so a new one is built; name, style and unit are carried
            ' over so that only the size changes.
            enlargeGrid1.Font = New Font(enlargeGrid1.Font.Name, fontSize, enlargeGrid1.Font.Style, enlargeGrid1.Font.Unit)
            e.Handled = True
            enlargeGrid1 = Nothing

            enlargeGrid2 = DirectCast(GetList2(Me), C1FlexGrid)
            fontSize = enlargeGrid2.Font.Size
            fontSize = CSng(fontSize * 1.1)
            enlargeGrid2.Font = New Font(enlargeGrid2.Font.Name, fontSize, enlargeGrid2.Font.Style, enlargeGrid2.Font.Unit)
            e.Handled = True
            enlargeGrid2 = Nothing

            enlargeGrid3 = DirectCast(GetList3(Me), C1FlexGrid)
            fontSize = enlargeGrid3.Font.Size
            fontSize = CSng(fontSize * 1.1)
            enlargeGrid3.Font = New Font(enlargeGrid3.Font.Name, fontSize, enlargeGrid3.Font.Style, enlargeGrid3.Font.Unit)
            e.Handled = True
            enlargeGrid3 = Nothing
        ElseIf keyChar = "'"c OrElse keyChar = "-"c Then
            shrinkGrid1 = DirectCast(GetList1(Me), C1FlexGrid)
            fontSize = shrinkGrid1.Font.Size
            fontSize = CSng(fontSize / 1.1)
            shrinkGrid1.Font = New Font(shrinkGrid1.Font.Name, fontSize, shrinkGrid1.Font.Style, shrinkGrid1.Font.Unit)
            e.Handled = True
            shrinkGrid1 = Nothing

            shrinkGrid2 = DirectCast(GetList2(Me), C1FlexGrid)
            fontSize = shrinkGrid2.Font.Size
            fontSize = CSng(fontSize / 1.1)
            shrinkGrid2.Font = New Font(shrinkGrid2.Font.Name, fontSize, shrinkGrid2.Font.Style, shrinkGrid2.Font.Unit)
            e.Handled = True
            shrinkGrid2 = Nothing

            shrinkGrid3 = DirectCast(GetList3(Me), C1FlexGrid)
            fontSize = shrinkGrid3.Font.Size
            fontSize = CSng(fontSize / 1.1)
            shrinkGrid3.Font = New Font(shrinkGrid3.Font.Name, fontSize, shrinkGrid3.Font.Style, shrinkGrid3.Font.Unit)
            e.Handled = True
            shrinkGrid3 = Nothing
        End If
    End Sub

End Class
End Namespace
