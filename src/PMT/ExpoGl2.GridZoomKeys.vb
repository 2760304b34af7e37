' Form key presses zoom two grids together, enlarging or shrinking both fonts by the same factor.
Namespace PMT
Partial Public Class ExpoGl2
    Inherits System.Windows.Forms.Form

    '============================================================================================================
#Region " Validation des entrées "

    ''' <summary>
    ''' Every key except the four zoom characters is left untouched and not marked handled.
    ''' </summary>
    Private Sub HandleZoomKeyPress(a As Object, b As KeyPressEventArgs) Handles Me.KeyPress
        If b.KeyChar <> ChrW(Keys.Escape) Then
            Select Case b.KeyChar
                Case "#"c, "+"c
                    ' Each grid's font is replaced with one 10% larger, keeping its name, style
                    ' and unit, so a 10-point font becomes 11.
                    Grid1.Font = New System.Drawing.Font(Grid1.Font.Name, CSng(Grid1.Font.Size * 1.1), Grid1.Font.Style, Grid1.Font.Unit)
                    b.Handled = True
                    Grid2.Font = New System.Drawing.Font(Grid2.Font.Name, CSng(Grid2.Font.Size * 1.1), Grid2.Font.Style, Grid2.Font.Unit)
                    b.Handled = True
                Case "'"c, "-"c
                    ' Dividing by 1.1 reverses one zoom-in step, so 11 points goes back to 10.
                    Grid1.Font = New System.Drawing.Font(Grid1.Font.Name, CSng(Grid1.Font.Size / 1.1), Grid1.Font.Style, Grid1.Font.Unit)
                    b.Handled = True
                    Grid2.Font = New System.Drawing.Font(Grid2.Font.Name, CSng(Grid2.Font.Size / 1.1), Grid2.Font.Style, Grid2.Font.Unit)
                    b.Handled = True
            End Select
        End If
    End Sub

#End Region

    '============================================================================================================
End Class
End Namespace
