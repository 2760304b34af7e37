' A KeyPress handler on the form scales the font of the two grids returned by GetGrid1 and
' GetGrid2. "#" or "+" multiplies each grid's font size by 1.1, and "-" or "'" divides it by 1.1.
' Each press builds on the current size, so repeated presses compound.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class FlowGG1
    Inherits Form

    'INTERFACE GERENCIAL_________________________________________________________________________________________________
    Private Sub HandleZoomKeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim tamanho As Single
        Dim tecla As Char
        Dim gradeMaior1 As C1FlexGrid
        Dim gradeMaior2 As C1FlexGrid
        Dim gradeMenor1 As C1FlexGrid
        Dim gradeMenor2 As C1FlexGrid

        ' Escape (character 27) returns at once, so it never reaches the zoom cases and e.Handled
        ' stays false.
        If e.KeyChar = Chr(27) Then Exit Sub
        ' Zooming only happens while showHelpHints is set; otherwise every key passes through
        ' unhandled.
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

        tecla = e.KeyChar
        Select Case tecla
            Case "#"c, "+"c
                'AUMENTAR FONTE DAS GRADES____________________________________________________________________________
                gradeMaior1 = DirectCast(GetGrid1(Me), C1FlexGrid)
                tamanho = gradeMaior1.Font.Size
                ' A 9-point font becomes 9.9, then 10.89 on the next press.
                tamanho = CSng(tamanho * 1.1)
                ' A Font's size cannot be changed in place, so a new Font is built that keeps the
                ' name, style and unit.
                gradeMaior1.Font = New Font(gradeMaior1.Font.Name, tamanho, gradeMaior1.Font.Style, gradeMaior1.Font.Unit)
                e.Handled = True
                gradeMaior1 = Nothing

                gradeMaior2 = DirectCast(GetGrid2(Me), C1FlexGrid)
                tamanho = gradeMaior2.Font.Size
                tamanho = CSng(tamanho * 1.1)
                gradeMaior2.Font = New Font(gradeMaior2.Font.Name, tamanho, gradeMaior2.Font.Style, gradeMaior2.Font.Unit)
                e.Handled = True
                gradeMaior2 = Nothing

            Case "-"c, "'"c
                'DIMINUIR FONTE DAS GRADES____________________________________________________________________________
                gradeMenor1 = DirectCast(GetGrid1(Me), C1FlexGrid)
                tamanho = gradeMenor1.Font.Size
                ' Dividing by 1.1 undoes one enlargement (9.9 back to 9), apart from Single
                ' rounding.
                tamanho = CSng(tamanho / 1.1)
                gradeMenor1.Font = New Font(gradeMenor1.Font.Name, tamanho, gradeMenor1.Font.Style, gradeMenor1.Font.Unit)
                e.Handled = True
                gradeMenor1 = Nothing

                gradeMenor2 = DirectCast(GetGrid2(Me), C1FlexGrid)
                tamanho = gradeMenor2.Font.Size
                tamanho = CSng(tamanho / 1.1)
                gradeMenor2.Font = New Font(gradeMenor2.Font.Name, tamanho, gradeMenor2.Font.Style, gradeMenor2.Font.Unit)
                e.Handled = True
                gradeMenor2 = Nothing
        End Select
    End Sub
End Class
End Namespace
