' Handles help requests and keyboard zooming for the form. F1 help opens either a default topic or
' a path built from FlexGridHelpers, depending on whether those helpers are ready. The plus and
' minus style keys scale the fonts of both Ergeb and List2 by the same factor, then refit their
' columns.
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class MultRegression
    Inherits Form

    Private Sub ShowTopicHelp(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        Dim helpPath As String
        ' When FlexGridHelpers is not ready, the default content topic from UiDefaults is shown
        ' instead of the built path.
        If Not Helpers.FlexGridHelpers.IsReady Then
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic)
        Else
            ' The path is HelpFilePath followed by the ColorNames entry at index 23260.
            helpPath = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23260)
            Help.ShowHelp(Me, helpPath)
        End If
    End Sub

    Private Sub ZoomGridFontOnKeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Dim fontSize As Double
        Dim key As Char
        ' Escape (27) exits without zooming or resizing.
        If e.KeyChar = ChrW(27) Then Exit Sub
        ' Zooming works only while showHelpHints is set.
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub
        key = e.KeyChar
        Select Case key
            Case "+"c, "#"c
                Dim ergebGrid As C1FlexGrid = Ergeb
                fontSize = ergebGrid.Font.Size
                ' Each step multiplies by 1.1, so 10 pt becomes 11 pt, and a later minus step
                ' divides by 1.1 back to 10 pt.
                fontSize *= 1.1
                ergebGrid.Font = New Font(ergebGrid.Font.Name, CSng(fontSize), ergebGrid.Font.Style, ergebGrid.Font.Unit)
                e.Handled = True
                ergebGrid = Nothing
                ' List2 is scaled by the same factor so both grids stay the same size.
                Dim listGrid As C1FlexGrid = List2
                fontSize = listGrid.Font.Size
                fontSize *= 1.1
                listGrid.Font = New Font(listGrid.Font.Name, CSng(fontSize), listGrid.Font.Style, listGrid.Font.Unit)
                e.Handled = True
                listGrid = Nothing
            Case "-"c, "'"c
                Dim ergebGrid As C1FlexGrid = Ergeb
                fontSize = ergebGrid.Font.Size
                fontSize /= 1.1
                ergebGrid.Font = New Font(ergebGrid.Font.Name, CSng(fontSize), ergebGrid.Font.Style, ergebGrid.Font.Unit)
                e.Handled = True
                ergebGrid = Nothing
                Dim listGrid As C1FlexGrid = List2
                fontSize = listGrid.Font.Size
                fontSize /= 1.1
                listGrid.Font = New Font(listGrid.Font.Name, CSng(fontSize), listGrid.Font.Style, listGrid.Font.Unit)
                e.Handled = True
                listGrid = Nothing
        End Select
        ' Runs after every other key as well, including keys that matched no case.
        ResizeColumnsToFit(Nothing, Nothing)
    End Sub
End Class
End Namespace
