' Scales the fonts of two grids up or down by a factor of 1.1 on key presses, then resizes a sizer
' row to fit the title grid's new row height.
Namespace PMT
Partial Public Class GanttChartForm2
    Inherits System.Windows.Forms.Form

    Private Sub OnGridKeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Dim fontSize As Single
        ' Escape (character 27) returns before any font or layout change.
        If e.KeyChar = ChrW(27) Then
            Return
        End If
        If Not Geometry.UiDefaults.showHelpHints Then
            Return
        End If
        Select Case e.KeyChar
            ' '+' or '#' enlarges, e.g. 10 points becomes 11; '-' or an apostrophe divides by the
            ' same factor, so the two keys undo each other.
            Case "+"c, "#"c
                With FlexTitleLater
                    fontSize = .Font.Size
                    fontSize = CSng(fontSize * 1.1)
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With FlexBudget
                    fontSize = .Font.Size
                    fontSize = CSng(fontSize * 1.1)
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
            Case "-"c, "'"c
                With FlexTitleLater
                    fontSize = .Font.Size
                    fontSize = CSng(fontSize / 1.1)
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With FlexBudget
                    fontSize = .Font.Size
                    fontSize = CSng(fontSize / 1.1)
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
        End Select
        ' This runs for every key that gets past the checks above, not only the zoom keys.
        Try
            Dim rowHeight As Object = FlexTitleLater.Rows(0).HeightDisplay
            ' For example, a row height of 20 with _rowCount 5 gives 20 * 8 + 3 = 163; any
            ' exception leaves the previous size.
            C1Sizer1.Grid.Rows(1).Size = CInt(CSng(rowHeight) * (_rowCount + 3) + 3)
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
