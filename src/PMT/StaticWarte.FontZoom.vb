' Zooms the fonts of three flex grids on this form from key presses: plus or hash enlarges each by
' a factor of 1.1, and minus or apostrophe shrinks each by the same factor. Each grid is fetched
' through a helper, and its font is replaced by a new one that keeps the name, style and unit.
Namespace PMT
Partial Class StaticWarte
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the four listed characters change anything; any other key exits without setting
    ''' e.Handled.
    ''' </summary>
    Private Sub HandleZoomKeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim fontSize As Single
        Dim keyChar As Char

        keyChar = e.KeyChar

        Select Case keyChar
            Case "+"c, "#"c
                Dim protGrid As C1.Win.C1FlexGrid.C1FlexGrid = GetProtGrid(Me)
                fontSize = protGrid.Font.Size
                ' A 10 pt font becomes 11 pt; a later minus press gives 11 / 1.1 = 10 pt, so one
                ' step up and one down cancel apart from Single rounding.
                fontSize = CSng(fontSize * 1.1)
                ' Font size is read-only, so a whole new Font is built. CSng is needed because
                ' multiplying by the Double 1.1 yields a Double.
                protGrid.Font = New Font(protGrid.Font.Name, fontSize, protGrid.Font.Style, protGrid.Font.Unit)
                e.Handled = True
                protGrid = Nothing

                ' Each grid is scaled from its own current size, so grids with different sizes
                ' keep their ratio.
                Dim grid3 As C1.Win.C1FlexGrid.C1FlexGrid = GetGrid3(Me)
                fontSize = grid3.Font.Size
                fontSize = CSng(fontSize * 1.1)
                grid3.Font = New Font(grid3.Font.Name, fontSize, grid3.Font.Style, grid3.Font.Unit)
                e.Handled = True
                grid3 = Nothing

                Dim grid1 As C1.Win.C1FlexGrid.C1FlexGrid = GetGrid1(Me)
                fontSize = grid1.Font.Size
                fontSize = CSng(fontSize * 1.1)
                grid1.Font = New Font(grid1.Font.Name, fontSize, grid1.Font.Style, grid1.Font.Unit)
                e.Handled = True
                grid1 = Nothing

            Case "-"c, "'"c
                Dim protGrid As C1.Win.C1FlexGrid.C1FlexGrid = GetProtGrid(Me)
                fontSize = protGrid.Font.Size
                ' Dividing by 1.1 rather than multiplying by 0.9 makes shrinking the exact inverse
                ' of growing.
                fontSize = CSng(fontSize / 1.1)
                protGrid.Font = New Font(protGrid.Font.Name, fontSize, protGrid.Font.Style, protGrid.Font.Unit)
                e.Handled = True
                protGrid = Nothing

                Dim grid3 As C1.Win.C1FlexGrid.C1FlexGrid = GetGrid3(Me)
                fontSize = grid3.Font.Size
                fontSize = CSng(fontSize / 1.1)
                grid3.Font = New Font(grid3.Font.Name, fontSize, grid3.Font.Style, grid3.Font.Unit)
                e.Handled = True
                grid3 = Nothing

                Dim grid1 As C1.Win.C1FlexGrid.C1FlexGrid = GetGrid1(Me)
                fontSize = grid1.Font.Size
                fontSize = CSng(fontSize / 1.1)
                grid1.Font = New Font(grid1.Font.Name, fontSize, grid1.Font.Style, grid1.Font.Unit)
                e.Handled = True
                grid1 = Nothing

            Case Else
                Exit Sub
        End Select

    End Sub

End Class
End Namespace
