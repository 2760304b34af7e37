' Handles form key presses to zoom three grids together. Each zoom key rescales the system, result
' and product grids' fonts by the same factor, in that order, from each grid's own current size.
' Other keys are left alone.
Imports C1.Win.C1FlexGrid
Namespace PMT
    Partial Public Class MainForm2
        Inherits Form

        Private Sub HandleZoomKeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
            Dim ro As Single
            Dim symb As Char
            Dim systemGrid, resultGrid, productGrid As C1FlexGrid

            ' Escape (character 27) returns before anything else, leaving the event unhandled.
            If e.KeyChar = Chr(27) Then
                Return
            End If
            ' Zooming depends on the showHelpHints flag; while it is false, no key changes any
            ' grid.
            If Not Geometry.UiDefaults.showHelpHints Then
                Return
            End If

            symb = e.KeyChar

            ' '+' and '#' enlarge: each grid gets a new Font with the same name, style and unit at
            ' 1.1 times the size, so 10 becomes 11 and a second press gives 12.1, compounding.
            If symb = "+"c OrElse symb = "#"c Then
                systemGrid = CType(GetSystemGrid(Me), C1FlexGrid)
                ro = systemGrid.Font.Size
                ro = ro * 1.1
                systemGrid.Font = New Font(systemGrid.Font.Name, ro, systemGrid.Font.Style, systemGrid.Font.Unit)
                ' Setting Handled marks the character as consumed, so it is not processed further.
                e.Handled = True
                systemGrid = Nothing

                resultGrid = CType(GetResultGrid(Me), C1FlexGrid)
                ro = resultGrid.Font.Size
                ro = ro * 1.1
                resultGrid.Font = New Font(resultGrid.Font.Name, ro, resultGrid.Font.Style, resultGrid.Font.Unit)
                e.Handled = True
                resultGrid = Nothing

                ' Because each grid scales from its own size, grids that start at different sizes
                ' keep their ratio.
                productGrid = CType(GetProductGrid(Me), C1FlexGrid)
                ro = productGrid.Font.Size
                ro = ro * 1.1
                productGrid.Font = New Font(productGrid.Font.Name, ro, productGrid.Font.Style, productGrid.Font.Unit)
                e.Handled = True
                productGrid = Nothing
            ElseIf symb = "-"c OrElse symb = "'"c Then
                systemGrid = CType(GetSystemGrid(Me), C1FlexGrid)
                ro = systemGrid.Font.Size
                ro = ro / 1.1
                systemGrid.Font = New Font(systemGrid.Font.Name, ro, systemGrid.Font.Style, systemGrid.Font.Unit)
                e.Handled = True
                systemGrid = Nothing

                resultGrid = CType(GetResultGrid(Me), C1FlexGrid)
                ro = resultGrid.Font.Size
                ro = ro / 1.1
                resultGrid.Font = New Font(resultGrid.Font.Name, ro, resultGrid.Font.Style, resultGrid.Font.Unit)
                e.Handled = True
                resultGrid = Nothing

                productGrid = CType(GetProductGrid(Me), C1FlexGrid)
                ro = productGrid.Font.Size
                ro = ro / 1.1
                productGrid.Font = New Font(productGrid.Font.Name, ro, productGrid.Font.Style, productGrid.Font.Unit)
                e.Handled = True
                productGrid = Nothing
            End If
        End Sub

    End Class
End Namespace
