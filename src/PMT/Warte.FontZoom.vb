' Zooms the text of both flex grids from the keyboard, rebuilding each grid's font one 10 percent
' step larger or smaller with the same name, style and unit.
Imports Microsoft.VisualBasic.ControlChars
Imports C1.Win.C1FlexGrid
Imports System.Threading.Thread

Imports System.Windows.Forms

Namespace PMT
Partial Public Class Warte
    Inherits System.Windows.Forms.Form


    Private Sub OnGridKeyPressZoom(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles MyBase.KeyPress
        ' Schriftgroesse einstellen
        Dim Size As Single

        ' Escape never zooms and leaves the key unhandled.
        If e.KeyChar = Chr(Keys.Escape) Then
            Exit Sub
        End If

        ' Zooming works only while this help-hints flag is set.
        If Not Geometry.UiDefaults.showHelpHints Then
            Exit Sub
        End If

        Select Case e.KeyChar
            ' For example, a 10 pt font grows to 11 pt, and a shrink key brings it back to 10 pt.
            Case "+"c, "#"c
                With Me.FlexGrid1
                    Size = .Font.Size
                    Size *= 1.1
                    ' A font's size is read-only, so a new Font replaces the old one.
                    .Font = New System.Drawing.Font(.Font.Name, Size, .Font.Style, .Font.Unit)
                End With
                e.Handled = True
                With Me.FlexGrid2
                    Size = .Font.Size
                    Size *= 1.1
                    .Font = New System.Drawing.Font(.Font.Name, Size, .Font.Style, .Font.Unit)
                End With
                e.Handled = True
            Case "-"c, "'"c
                With Me.FlexGrid1
                    Size = .Font.Size
                    ' Dividing rather than subtracting makes shrinking the inverse of growing and
                    ' keeps the size above zero.
                    Size /= 1.1
                    .Font = New System.Drawing.Font(.Font.Name, Size, .Font.Style, .Font.Unit)
                End With
                e.Handled = True
                With Me.FlexGrid2
                    Size = .Font.Size
                    Size /= 1.1
                    .Font = New System.Drawing.Font(.Font.Name, Size, .Font.Style, .Font.Unit)
                End With
                e.Handled = True
        End Select
    End Sub

End Class
End Namespace
