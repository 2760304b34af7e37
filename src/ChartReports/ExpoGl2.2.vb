Namespace PMT
Partial Public Class ExpoGl2
    Inherits System.Windows.Forms.Form

    '============================================================================================================
#Region " Validation des entrées "

    Private Sub HandleZoomKeyPress(a As Object, b As KeyPressEventArgs)
        ' Escape stays unhandled and passes on.
        If b.KeyChar <> ChrW(Keys.Escape) Then
            Select Case b.KeyChar
                Case "#"c, "+"c
                    ' Each press scales by 1.1, so steps compound: 10 pt becomes 11, then 12.1.
                    ' Dividing on zoom out brings the size back.
                    FGG.Font = New Drawing.Font(FGG.Font.Name, CSng(FGG.Font.Size * 1.1), FGG.Font.Style, FGG.Font.Unit)
                    ' Marking the key handled keeps the character from also reaching the grid as
                    ' input.
                    b.Handled = True
                    FGD.Font = New Drawing.Font(FGD.Font.Name, CSng(FGD.Font.Size * 1.1), FGD.Font.Style, FGD.Font.Unit)
                    b.Handled = True
                Case "'"c, "-"c
                    FGG.Font = New Drawing.Font(FGG.Font.Name, CSng(FGG.Font.Size / 1.1), FGG.Font.Style, FGG.Font.Unit)
                    b.Handled = True
                    FGD.Font = New Drawing.Font(FGD.Font.Name, CSng(FGD.Font.Size / 1.1), FGD.Font.Style, FGD.Font.Unit)
                    b.Handled = True
            End Select
        End If
    End Sub

#End Region

    '============================================================================================================
End Class
End Namespace
