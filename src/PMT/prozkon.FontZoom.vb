' Lets the user zoom the text of three C1FlexGrid controls on the form from the keyboard. Escape
' and a cleared showHelpHints setting end the handler early. Otherwise "+" or "#" multiply each
' grid's font size by 1.1, and "-" or "'" divide it by 1.1. The three grids come from
' GetSecondList, GetFirstList and GetGlobalSystem, and each result is cast to C1FlexGrid.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class prozkon
    Inherits System.Windows.Forms.Form

    Private Sub HandleGridKeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim fon As Single
        Dim key As Char

        If e.KeyChar = ChrW(27) Then
            'raus
            Exit Sub
        End If

        ' Zooming works only while showHelpHints is set; otherwise no key is marked handled.
        If Not Geometry.UiDefaults.showHelpHints Then
            Exit Sub
        End If

        key = e.KeyChar

        ' Keys other than these four are left unhandled.
        Select Case key
            Case "+"c, "#"c
                ' Each grid is scaled from its own current size, so 10 points becomes 11.
                With CType(GetSecondList(Me), C1FlexGrid)
                    fon = .Font.Size
                    fon = fon * 1.1
                    ' The font is rebuilt with the new size, keeping its name, style and unit.
                    .Font = New System.Drawing.Font(.Font.Name, fon, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With CType(GetFirstList(Me), C1FlexGrid)
                    fon = .Font.Size
                    fon = fon * 1.1
                    .Font = New System.Drawing.Font(.Font.Name, fon, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With CType(GetGlobalSystem(Me), C1FlexGrid)
                    fon = .Font.Size
                    fon = fon * 1.1
                    .Font = New System.Drawing.Font(.Font.Name, fon, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With

            ' Dividing by the same factor undoes one enlarging step, so 11 points returns to 10,
            ' up to floating-point rounding.
            Case "-"c, "'"c
                With CType(GetSecondList(Me), C1FlexGrid)
                    fon = .Font.Size
                    fon = fon / 1.1
                    .Font = New System.Drawing.Font(.Font.Name, fon, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With CType(GetFirstList(Me), C1FlexGrid)
                    fon = .Font.Size
                    fon = fon / 1.1
                    .Font = New System.Drawing.Font(.Font.Name, fon, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With CType(GetGlobalSystem(Me), C1FlexGrid)
                    fon = .Font.Size
                    fon = fon / 1.1
                    .Font = New System.Drawing.Font(.Font.Name, fon, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
        End Select
    End Sub
End Class
End Namespace
