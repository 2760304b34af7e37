' Zooms the text of four C1FlexGrid controls on this form from the keyboard: "+" or "#" multiplies
' each grid's font size by 1.1, and "-" or "'" divides it by 1.1. Escape, and any key pressed
' while Geometry.UiDefaults.showHelpHints is False, leave every font unchanged. Each grid gets the
' same factor, so all four keep the same relative sizes.
Namespace PMT
Partial Public Class ChartGridForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each key press the form's KeyPress event delivers; keys other than the four zoom
    ''' characters fall through the Select Case untouched.
    ''' </summary>
    Private Sub HandleGridKeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim fntSize As Single

        ' Escape (character 27) returns first, so it never changes a font or marks the key
        ' handled.
        If e.KeyChar = ChrW(27) Then Exit Sub
        ' With showHelpHints False, zoom keys are ignored and pass on unhandled.
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

        Select Case e.KeyChar

            ' Example: a 10 pt font becomes 11 pt, and a later "-" divides 11 by 1.1 to get back
            ' to 10 pt, apart from rounding.
            Case "+", "#"
                Dim Col2 As C1.Win.C1FlexGrid.C1FlexGrid = Me.PreviewGrid
                fntSize = CType(Col2.Font.SizeInPoints, Single)
                fntSize = fntSize * 1.1
                ' A new Font is built because a Font's size cannot be changed in place; the name,
                ' style and unit carry over from the old font.
                Col2.Font = New Font(Col2.Font.Name, fntSize, Col2.Font.Style, Col2.Font.Unit)
                ' Handled stops the character reaching the control that has focus.
                e.Handled = True
                Col2 = Nothing

                Dim Col3 As C1.Win.C1FlexGrid.C1FlexGrid = Me.FormatGrid2
                fntSize = CType(Col3.Font.SizeInPoints, Single)
                fntSize = fntSize * 1.1
                Col3.Font = New Font(Col3.Font.Name, fntSize, Col3.Font.Style, Col3.Font.Unit)
                e.Handled = True
                Col3 = Nothing

                Dim Col4 As C1.Win.C1FlexGrid.C1FlexGrid = Me.grdExcel2
                fntSize = CType(Col4.Font.SizeInPoints, Single)
                fntSize = fntSize * 1.1
                Col4.Font = New Font(Col4.Font.Name, fntSize, Col4.Font.Style, Col4.Font.Unit)
                e.Handled = True
                Col4 = Nothing

                Dim Col9 As C1.Win.C1FlexGrid.C1FlexGrid = Me.grdExcel9
                fntSize = CType(Col9.Font.SizeInPoints, Single)
                fntSize = fntSize * 1.1
                Col9.Font = New Font(Col9.Font.Name, fntSize, Col9.Font.Style, Col9.Font.Unit)
                e.Handled = True
                Col9 = Nothing

            ' Dividing instead of subtracting shrinks the size geometrically, so it stays above
            ' zero however often the key is pressed.
            Case "-", "'"
                Dim Col2 As C1.Win.C1FlexGrid.C1FlexGrid = Me.PreviewGrid
                fntSize = CType(Col2.Font.SizeInPoints, Single)
                fntSize = fntSize / 1.1
                Col2.Font = New Font(Col2.Font.Name, fntSize, Col2.Font.Style, Col2.Font.Unit)
                e.Handled = True
                Col2 = Nothing

                Dim Col3 As C1.Win.C1FlexGrid.C1FlexGrid = Me.FormatGrid2
                fntSize = CType(Col3.Font.SizeInPoints, Single)
                fntSize = fntSize / 1.1
                Col3.Font = New Font(Col3.Font.Name, fntSize, Col3.Font.Style, Col3.Font.Unit)
                e.Handled = True
                Col3 = Nothing

                Dim Col4 As C1.Win.C1FlexGrid.C1FlexGrid = Me.grdExcel2
                fntSize = CType(Col4.Font.SizeInPoints, Single)
                fntSize = fntSize / 1.1
                Col4.Font = New Font(Col4.Font.Name, fntSize, Col4.Font.Style, Col4.Font.Unit)
                e.Handled = True
                Col4 = Nothing

                Dim Col9 As C1.Win.C1FlexGrid.C1FlexGrid = Me.grdExcel9
                fntSize = CType(Col9.Font.SizeInPoints, Single)
                fntSize = fntSize / 1.1
                Col9.Font = New Font(Col9.Font.Name, fntSize, Col9.Font.Style, Col9.Font.Unit)
                e.Handled = True
                Col9 = Nothing

        End Select
    End Sub

End Class
End Namespace
